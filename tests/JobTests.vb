<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test a job, run through the main window as a user runs it.
''' </summary>
Public Class JobTests

    ''' <summary>A script, a devicelist and a composition that ties them to a result file.</summary>
    Public Shared Sub Fixture(ByVal ParamArray arrDevices As String())
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\TelescopioTest").SetValue("Version", "1.2.3")
        ' A script is an INI file; its CONFIG section names the request type and the hive, key and
        ' value to read.
        WriteData("scripts/Version.dmsc", "[CONFIG]", "Type=Registry", "Reg_Hive=HKEY_LOCAL_MACHINE", "Reg_Key=SOFTWARE\TelescopioTest", "Reg_Value=Version")
        ' The devicelist holds one device name per line.
        WriteData("devicelist/Office.dmdl", arrDevices)
        ' ReturnINI lies in the test's own data folder, so no two tests share a result file;
        ' WriteCurrentState=1 makes a failed read replace an earlier answer, as RunTests shows.
        WriteData("compositions/Inventory.dmco", "[CONFIG]", "ScriptFile=Version", "DeviceFile=Office", "ReturnINI=" & DataFolder & "/result.ini", "WriteCurrentState=1")
    End Sub

    ''' <summary>
    ''' Queues an answer for the next frmDevices_Add: it types the name and confirms. Answers are
    ''' used in the order they are queued, so the calls must follow the order in which the forms
    ''' open.
    ''' </summary>
    Private Shared Sub AnswerAddDevice(ByVal strName As String)
        UI.Answer(Of frmDevices_Add)(Sub(f)
                                         f.txtDeviceName.Text = strName
                                         f.btnOK.PerformClick()
                                     End Sub)
    End Sub

    <Fact>
    Public Sub Start()
        UI.Run(Sub()
                   Fixture("PC1", "PC2")
                   Dim strScriptDirectory As String = G_SET_ScriptDirectory
                   ' Deleting the directory lets the assert after Main show that Main creates it
                   ' again.
                   IO.Directory.Delete(strScriptDirectory, True)
                   ' Cleared, so the lists that Main fills can only come from the data folder that
                   ' the settings file names.
                   G_SET_Datafolder = Nothing
                   G_SET_CompositionsDirectory = Nothing
                   G_SET_DevicelistDirectory = Nothing
                   ' The EULA answer is queued first, as that form opens before the main window.
                   UI.Answer(Of frmEULA)(Sub(f) f.btnAccept.PerformClick())
                   UI.Answer(Of frmMain)(Sub(f)
                                             ' By the time the main window shows, the splash
                                             ' screen must be closed.
                                             Assert.Empty(Application.OpenForms.OfType(Of frmSplash))
                                             Assert.Equal({"Inventory"}, f.cboCompositions.Items.Cast(Of String))
                                             Assert.Equal({"Office"}, f.cboDevicelists.Items.Cast(Of String))
                                             ' Closing the main window lets Main return, so the
                                             ' asserts below can run.
                                             f.Close()
                                         End Sub)
                   modGeneral.Main()
                   Assert.True(IO.Directory.Exists(strScriptDirectory))
                   ' UI.Fresh deletes Software\MeltaVia before each test, so this "1" can only
                   ' come from accepting the EULA in this run.
                   Assert.Equal("1", My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "EULA", ""))
               End Sub)
    End Sub

    <Fact>
    Public Sub Scripts()
        UI.Run(Sub()
                   Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\TelescopioTest").SetValue("Version", "1.2.3")
                   Program.frmMain.Show()
                   UI.Answer(Of frmScript_Edit)(Sub(f)
                                                   f.txtScriptName.Text = "Version"
                                                   f.TabControl1.SelectedTab = f.tabRequest_Registry
                                                   f.btnBrowse_Registry.PerformClick()
                                                   f.btnSave.PerformClick()
                                               End Sub)
                   UI.Answer(Of frmRegistryMirror)(Sub(f)
                                                       Dim objNode As TreeNode = f.tvwRegistry.Nodes(0)
                                                       For Each strPart As String In {"SOFTWARE", "TelescopioTest"}
                                                           objNode = objNode.Nodes.Cast(Of TreeNode).First(Function(n) String.Equals(n.Text, strPart, StringComparison.OrdinalIgnoreCase))
                                                       Next
                                                       f.tvwRegistry.SelectedNode = objNode
                                                       f.lstValues.SelectedItem = "Version"
                                                       f.btnOK.PerformClick()
                                                   End Sub)
                   ' The queued answers run while the form opened by this click is shown.
                   Program.frmMain.btnScriptNew.PerformClick()
                   ' Selecting the saved script is needed before it can be edited or deleted.
                   Program.frmMain.cboScripts.Text = "Version"
                   Assert.Contains("Reg_Key=SOFTWARE\TelescopioTest", ReadData("scripts/Version.dmsc"), StringComparison.OrdinalIgnoreCase)
                   Assert.Contains("Reg_Value=Version", ReadData("scripts/Version.dmsc"))

                   UI.Answer(Of frmScript_Edit)(Sub(f)
                                                   ' Editing loads the saved value back into the form,
                                                   ' so the change below replaces Version.
                                                   Assert.Equal("Version", f.txtRegistryKey_Value.Text)
                                                   f.txtRegistryKey_Value.Text = "Build"
                                                   f.btnSave.PerformClick()
                                               End Sub)
                   Program.frmMain.btnScriptEdit.PerformClick()
                   Assert.Contains("Reg_Value=Build", ReadData("scripts/Version.dmsc"))

                   ' The delete asks for confirmation first; Yes lets it go ahead.
                   UI.AnswerMsgBox("Yes")
                   Program.frmMain.btnScriptDelete.PerformClick()
                   Assert.False(IO.File.Exists(DataFolder & "/scripts/Version.dmsc"))
                   ' With its only script gone, the list has no entries.
                   Assert.Empty(Program.frmMain.cboScripts.Items)
               End Sub)
    End Sub

    <Fact>
    Public Sub Devicelists()
        UI.Run(Sub()
                   Program.frmMain.Show()
                   UI.Answer(Of frmDevices_Edit)(Sub(f)
                                                     f.txtDevicelistName.Text = "Office"
                                                     ' Each click opens frmDevices_Add, answered in turn
                                                     ' by the two AnswerAddDevice calls queued below,
                                                     ' with PC1 and then PC2.
                                                     f.btnAddDevice.PerformClick()
                                                     f.btnAddDevice.PerformClick()
                                                     Assert.Equal("0 / 2", f.lblListCount.Text)
                                                     f.lstComputers.SelectedIndex = 0
                                                     ' Removing the first entry leaves only PC2, which is
                                                     ' all the saved file holds.
                                                     f.btnRemoveDevice.PerformClick()
                                                     f.btnSave.PerformClick()
                                                 End Sub)
                   AnswerAddDevice("PC1")
                   AnswerAddDevice("PC2")
                   Program.frmMain.btnDevicelistNew.PerformClick()
                   ' Carriage returns are dropped so that the check holds whether lines end in
                   ' CRLF or LF.
                   Assert.Equal("PC2" & vbLf, ReadData("devicelist/Office.dmdl").Replace(vbCr, ""))
                   Program.frmMain.cboDevicelists.Text = "Office"
                   Assert.Equal({"PC2"}, Program.frmMain.lstComputers.Items.Cast(Of String))

                   UI.Answer(Of frmDevices_Edit)(Sub(f)
                                                     Assert.Equal({"PC2"}, f.lstComputers.Items.Cast(Of String))
                                                     ' This click opens the form answered with PC3 below;
                                                     ' the saved list then keeps PC2 and adds PC3.
                                                     f.btnAddDevice.PerformClick()
                                                     f.btnSave.PerformClick()
                                                 End Sub)
                   AnswerAddDevice("PC3")
                   Program.frmMain.btnDevicelistEdit.PerformClick()
                   Assert.Equal({"PC2", "PC3"}, Program.frmMain.lstComputers.Items.Cast(Of String))

                   UI.AnswerMsgBox("Yes")
                   Program.frmMain.btnDevicelistDelete.PerformClick()
                   Assert.False(IO.File.Exists(DataFolder & "/devicelist/Office.dmdl"))
                   ' With the selected devicelist deleted, the main window's device list is empty.
                   Assert.Empty(Program.frmMain.lstComputers.Items)
               End Sub)
    End Sub

    <Fact>
    Public Sub Compositions()
        UI.Run(Sub()
                   Fixture("PC1")
                   ' The composition file is removed, so that the composition is made through the
                   ' form while the script and devicelist it ties together still exist.
                   IO.File.Delete(DataFolder & "/compositions/Inventory.dmco")
                   Program.frmMain.Show()
                   UI.Answer(Of frmComposition_Edit)(Sub(f)
                                                         f.txtCompositionName.Text = "Inventory"
                                                         f.cboScripts.Text = "Version"
                                                         f.cboDevicelists.Text = "Office"
                                                         f.txtReturnINI.Text = DataFolder & "/result.ini"
                                                         f.chkWriteCurrentState.Checked = True
                                                         f.txtUsername.Text = "admin"
                                                         ' The password is saved with the composition; the
                                                         ' asserts below show that the file does not hold it
                                                         ' as plain text and that it can be read back.
                                                         f.txtPassword.Text = "Secret1"
                                                         f.btnSave.PerformClick()
                                                     End Sub)
                   Program.frmMain.btnCompositionNew.PerformClick()
                   Program.frmMain.cboCompositions.Text = "Inventory"
                   Assert.Equal("Office", Program.frmMain.cboDevicelists.Text)
                   Dim strFile As String = ReadData("compositions/Inventory.dmco")
                   Assert.Contains("ScriptFile=Version", strFile)
                   Assert.Contains("WriteCurrentState=1", strFile)
                   Assert.DoesNotContain("Secret1", strFile)

                   ' No answer is queued, so the form stays open after the click and is reached
                   ' through its default instance.
                   Program.frmMain.btnCompositionEdit.PerformClick()
                   With Program.frmComposition_Edit
                       ' The edit form shows the password as it was typed, not as it is stored in
                       ' the file.
                       Assert.Equal("Secret1", .txtPassword.Text)
                       Assert.Equal("Version", .cboScripts.Text)
                       Assert.False(.chkResetResultFile.Checked)
                       .txtPassword.Text = "Secret2"
                       .btnSave.PerformClick()
                   End With
                   Dim objComposition As New clsObj_Composition
                   ' Load returns True for an existing composition, and its Password gives the new
                   ' text, not its stored form.
                   Assert.True(objComposition.Load("Inventory"))
                   Assert.Equal("Secret2", objComposition.Password)

                   UI.AnswerMsgBox("Yes")
                   Program.frmMain.btnCompositionDelete.PerformClick()
                   Assert.False(IO.File.Exists(DataFolder & "/compositions/Inventory.dmco"))
                   ' With the composition gone, Run is disabled.
                   Assert.False(Program.frmMain.btnRun.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Settings()
        UI.Run(Sub()
                   Dim strNewFolder As String = DataFolder & "-new"
                   ' The new data folder must exist before it is saved; its devicelist subfolder
                   ' is created by saving the settings.
                   IO.Directory.CreateDirectory(strNewFolder)
                   IO.File.WriteAllText(strNewFolder & "/scripts.dmdl", "")
                   Program.frmMain.Show()
                   UI.Answer(Of frmSettings)(Sub(f)
                                                 f.txtDataFolder.Text = strNewFolder
                                                 f.chkRemSUSel.Checked = True
                                                 f.chkListAutoSort.Checked = True
                                                 f.btnSave.PerformClick()
                                             End Sub)
                   Program.frmMain.mnuSettings.PerformClick()
                   ' The data folder is kept in the settings file under the program folder, the
                   ' file that UI.Fresh rewrites for each test.
                   Assert.Contains("DataFolder=" & strNewFolder, IO.File.ReadAllText(G_AppPath & "/data/settings.ini"))
                   Assert.True(IO.Directory.Exists(strNewFolder & "/devicelist"))
                   ' RemSUSel is kept in the user's registry as "1".
                   Assert.Equal("1", My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "RemSUSel", ""))
                   ' Automatic sorting shows in the main window's device list as Sorted.
                   Assert.True(Program.frmMain.lstComputers.Sorted)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitRemembersTheLastSelection()
        UI.Run(Sub()
                   Fixture("PC1")
                   ' With RemSUSel set to "1", exiting stores the current selection in the
                   ' registry.
                   My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "RemSUSel", "1")
                   Program.frmMain.Show()
                   Program.frmMain.cboCompositions.Text = "Inventory"
                   Program.frmMain.cboScripts.Text = "Version"
                   Program.frmMain.mnuExit.PerformClick()
                   Assert.True(Program.frmMain.IsDisposed Or Program.frmMain.Visible = False)
                   Assert.Equal("Office", My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "LastComputerList", ""))

                   ' A new protocol object is made, as UI.Fresh does at the start of a test,
                   ' before the main window is shown again.
                   objProtocol = New clsProtocol
                   ' A closed and disposed default form is made anew when the My.Forms default
                   ' instance is reached, so this shows a fresh window that reads the stored
                   ' selection.
                   Program.frmMain.Show()
                   Assert.Equal("Inventory", Program.frmMain.cboCompositions.Text)
                   Assert.Equal("Version", Program.frmMain.cboScripts.Text)
                   ' The restored composition also brings back its devicelist, Office, with its
                   ' one device.
                   Assert.Equal({"PC1"}, Program.frmMain.lstComputers.Items.Cast(Of String))
               End Sub)
    End Sub

End Class
