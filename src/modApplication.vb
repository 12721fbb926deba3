' Manages three kinds of named configuration files, each kept in its own directory: compositions
' (.dmco), scripts (.dmsc) and device lists (.dmdl). It opens edit forms for them, deletes them
' after a confirmation, and fills combo boxes with the base names of the matching files. A
' composition names a script, a result INI file, credentials and text flags where only "1" counts
' as set. RunComposition loads the composition and then its script, and reads the registry value
' the script names on every machine in the main form's computer list through WMI's StdRegProv,
' writing one entry per machine into the result INI file. That computer list must be filled, for
' example by LoadComputerList, before a run, and result files can be opened with their associated
' program or copied into an Excel workbook. Each routine ends in a catch that hands the exception
' message to the shared error log rather than rethrowing.
Option Explicit On
Module modApplication

#Region "Composition"

    ''' <summary>
    ''' The values are the predefined registry hive handles that StdRegProv expects in its hDefKey
    ''' parameter. RunComposition turns a hive name into one of these with Enum.Parse, so the member
    ''' names must match the hive text stored in script files exactly, since Enum.Parse without an
    ''' ignore-case flag is case-sensitive.
    ''' </summary>
    Enum RegHive As UInt32
        HKEY_CLASSES_ROOT = &H80000000UI
        HKEY_CURRENT_USER = &H80000001UI
        HKEY_LOCAL_MACHINE = &H80000002UI
        HKEY_USERS = &H80000003UI
        HKEY_CURRENT_CONFIG = &H80000005UI
    End Enum

    ''' <summary>
    ''' The values are the standard registry value type codes, e.g. REG_DWORD is 4 and REG_MULTI_SZ
    ''' is 7.
    ''' </summary>
    Enum RegType
        REG_SZ = 1
        REG_EXPAND_SZ = 2
        REG_BINARY = 3
        REG_DWORD = 4
        REG_MULTI_SZ = 7
    End Enum

    ''' <summary>
    ''' Shows the composition editor empty and modal through the form's default instance; the call
    ''' returns only after the user closes the form.
    ''' </summary>
    Sub AddComposition()
        Try
            Dim frm As frmComposition_Edit = My.Forms.frmComposition_Edit
            frm.ShowDialog()
            frm = Nothing

        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the editor prefilled with a stored composition; nothing is shown when the .dmco file
    ''' is missing or when Load returns False.
    ''' </summary>
    Sub EditComposition(strCompositionName As String)
        Try
            Dim strFilePath As String = G_SET_CompositionsDirectory & "\" & strCompositionName & ".dmco"
            If IO.File.Exists(strFilePath) Then
                Dim objComposition = New clsObj_Composition
                If objComposition.Load(strCompositionName) Then
                    Dim frm As frmComposition_Edit = My.Forms.frmComposition_Edit
                    With frm
                        ' Show is modeless and returns at once, so the fields below are filled
                        ' after the form is already visible. The name box is locked so that an
                        ' edit keeps the same file name.
                        .Show()
                        .txtCompositionName.Enabled = False
                        .txtCompositionName.Text = objComposition.Name
                        .cboScripts.Text = objComposition.ScriptFile
                        .txtReturnINI.Text = objComposition.ReturnINI

                        ' The flags are stored as text; only exactly "1" checks the box, and any
                        ' other value, including an empty one, leaves it unchecked.
                        If objComposition.WriteCurrentState = "1" Then
                            .chkWriteCurrentState.Checked = True
                        Else
                            .chkWriteCurrentState.Checked = False
                        End If

                        If objComposition.ResetResultFile = "1" Then
                            .chkResetResultFile.Checked = True

                        Else
                            .chkResetResultFile.Checked = False
                        End If

                        .txtDomain.Text = objComposition.Domain
                        .txtUsername.Text = objComposition.User
                        .txtPassword.Text = objComposition.Password

                        .cboDevicelists.Text = objComposition.DeviceFile
                    End With
                End If

                objComposition = Nothing
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks before touching the file and reports a missing file with its full path instead of
    ''' failing; a "No" answer leaves everything as it is.
    ''' </summary>
    Sub DeleteComposition(strCompositionName As String)
        Try
            Dim strFilePath As String = G_SET_CompositionsDirectory & "\" & strCompositionName & ".dmco"
            If MsgBox("Would you like to delete the selected Composition-File now?", vbQuestion + vbYesNo, G_AppName) = vbYes Then
                If IO.File.Exists(strFilePath) Then
                    IO.File.Delete(strFilePath)
                Else
                    MsgBox("File not found (" & strFilePath & ")", vbCritical, G_AppName)
                End If
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

#End Region

#Region "Script"

    ''' <summary>
    ''' Shows the script editor empty and modal through the form's default instance, returning only
    ''' after the form closes.
    ''' </summary>
    Sub AddScript()
        Try
            Dim frm As frmScript_Edit = My.Forms.frmScript_Edit
            frm.ShowDialog()
            frm = Nothing

        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike EditComposition, this builds a fresh form instance and shows it modally, so every
    ''' field must be set before ShowDialog, which blocks until the user closes the form.
    ''' </summary>
    Sub EditScript(strScriptName As String)
        Try
            Dim strFilePath As String = G_SET_ScriptDirectory & "\" & strScriptName & ".dmsc"
            If IO.File.Exists(strFilePath) Then
                Dim objScript = New clsObj_Script
                If objScript.Load(strScriptName) Then
                    Dim frm As New frmScript_Edit
                    With frm
                        .txtScriptName.Enabled = False
                        .txtScriptName.Text = objScript.Name

                        .cboRegistryKey_Hive.Text = objScript.Reg_Hive
                        .txtRegistryKey_Key.Text = objScript.Reg_Key
                        .txtRegistryKey_Value.Text = objScript.Reg_Value


                        ' Only the exact texts "Registry" and "File" select an option; any other
                        ' Type leaves the option buttons untouched.
                        Select Case objScript.Type
                            Case "Registry"
                                .optType_Registry.Checked = True
                            Case "File"
                                .optType_File.Checked = True
                        End Select

                        ' As with the composition flags, only "1" checks the x86 box.
                        If objScript.Reg_x86 = "1" Then
                            .chkRegistryKey_x86.Checked = True
                        Else
                            .chkRegistryKey_x86.Checked = False
                        End If
                        .ShowDialog()
                    End With
                End If

                objScript = Nothing
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)

        End Try
    End Sub

    ''' <summary>
    ''' Confirms first, then deletes the .dmsc file or reports that it was not found.
    ''' </summary>
    Sub DeleteScript(strScriptName As String)
        Try
            Dim strFilePath As String = G_SET_ScriptDirectory & "\" & strScriptName & ".dmsc"
            If MsgBox("Would you like to delete the selected Script-File now?", vbQuestion + vbYesNo, G_AppName) = vbYes Then
                If IO.File.Exists(strFilePath) Then
                    IO.File.Delete(strFilePath)
                Else
                    MsgBox("File not found (" & strFilePath & ")", vbCritical, G_AppName)
                End If
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

#End Region

#Region "Devicelists"

    ''' <summary>
    ''' Shows the device list editor empty and modal through the form's default instance.
    ''' </summary>
    Sub AddDevicelist()
        Try
            Dim frm As frmDevices_Edit = My.Forms.frmDevices_Edit
            frm.ShowDialog()
            frm = Nothing

        Catch ex As Exception

            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the shared form as editing an existing list, locks the name, loads each line of the
    ''' .dmdl file into the form's list box and shows the item count before opening the form
    ''' modally.
    ''' </summary>
    Sub EditDevicelist(strDevicelistName As String)
        Try
            Dim strFilePath As String = G_SET_DevicelistDirectory & "\" & strDevicelistName & ".dmdl"
            If IO.File.Exists(strFilePath) Then
                Dim frm As frmDevices_Edit = My.Forms.frmDevices_Edit
                With frm
                    .bolEdit = True
                    .txtDevicelistName.Enabled = False
                    .txtDevicelistName.Text = strDevicelistName

                    ' LoadComputerList clears and refills the box only when the file exists, which
                    ' the check above already ensures here.
                    Call LoadComputerList(strDevicelistName, .lstComputers)

                    .lblListCount.Text = RefreshListCounter(.lstComputers)

                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms first, then deletes the .dmdl file or reports that it was not found.
    ''' </summary>
    Sub DeleteDevicelist(strDevicelistName As String)
        Try
            Dim strFilePath As String = G_SET_DevicelistDirectory & "\" & strDevicelistName & ".dmdl"
            If MsgBox("Would you like to delete the selected Devicelist now?", vbQuestion + vbYesNo, G_AppName) = vbYes Then
                If IO.File.Exists(strFilePath) Then
                    IO.File.Delete(strFilePath)
                Else
                    MsgBox("File not found (" & strFilePath & ")", vbCritical, G_AppName)
                End If
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Rebuilds the combo box from the .dmco files in the compositions directory, listing names
    ''' without their extension; a missing directory just leaves the box empty.
    ''' </summary>
    Sub ListCompositionFiles(objCombobox As ComboBox, Optional ByVal bolShowLastSelection As Boolean = False)
        Try
            Dim strFilename As String

            objCombobox.Items.Clear()
            If IO.Directory.Exists(G_SET_CompositionsDirectory) Then
                For Each foundFile As String In IO.Directory.GetFiles(G_SET_CompositionsDirectory)
                    strFilename = IO.Path.GetFileName(foundFile)
                    Dim filExtension = IO.Path.GetExtension(strFilename)
                    ' Files with any other extension are skipped, and "x.dmco" is listed as "x".
                    If filExtension <> ".dmco" Then Continue For

                    strFilename = IO.Path.GetFileNameWithoutExtension(strFilename)

                    objCombobox.Items.Add(strFilename)
                Next
            End If

            ' The main form re-evaluates its buttons after the list changes, even when the list
            ' came out empty.
            frmMain.CheckButtonState()

            ' The last choice is restored only when the remember flag in the user's registry key
            ' reads "1". The stored name is set as text, so a name whose file no longer exists
            ' still appears.
            If bolShowLastSelection Then
                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "RemSUSel", "") = "1" Then
                    objCombobox.Text = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "LastComposition", ""))
                End If
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Works like ListCompositionFiles, but for .dmsc files in the script directory and the
    ''' LastScript registry value.
    ''' </summary>
    Sub ListScriptConfigFiles(objCombobox As ComboBox, Optional ByVal bolShowLastSelection As Boolean = False)
        Try
            Dim strFilename As String

            objCombobox.Items.Clear()
            If IO.Directory.Exists(G_SET_ScriptDirectory) Then
                For Each foundFile As String In IO.Directory.GetFiles(G_SET_ScriptDirectory)
                    strFilename = IO.Path.GetFileName(foundFile)
                    Dim filExtension = IO.Path.GetExtension(strFilename)
                    If filExtension <> ".dmsc" Then Continue For

                    strFilename = IO.Path.GetFileNameWithoutExtension(strFilename)

                    objCombobox.Items.Add(strFilename)
                Next
            End If

            frmMain.CheckButtonState()

            If bolShowLastSelection Then
                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "RemSUSel", "") = "1" Then
                    objCombobox.Text = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "LastScript", ""))
                End If
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Works like ListCompositionFiles, but for .dmdl files and the LastComputerList registry
    ''' value.
    ''' </summary>
    Sub ListDevicelistFiles(objCombobox As ComboBox, Optional ByVal bolShowLastSelection As Boolean = False)
        Try
            Dim strFilename As String

            objCombobox.Items.Clear()
            If IO.Directory.Exists(G_SET_DevicelistDirectory) Then
                For Each foundFile As String In IO.Directory.GetFiles(G_SET_DevicelistDirectory)
                    strFilename = IO.Path.GetFileName(foundFile)
                    Dim filExtension = IO.Path.GetExtension(strFilename)
                    If filExtension <> ".dmdl" Then Continue For

                    strFilename = IO.Path.GetFileNameWithoutExtension(strFilename)

                    objCombobox.Items.Add(strFilename)
                Next
            End If

            ' A fresh device list listing leaves the computers shown on the main form without a
            ' matching selection, so they are cleared until a list is loaded again.
            frmMain.lstComputers.Items.Clear()

            frmMain.CheckButtonState()

            If bolShowLastSelection Then
                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "RemSUSel", "") = "1" Then
                    objCombobox.Text = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "LastComputerList", ""))
                End If
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the add dialog modally and then reads its Result. Any answer other than "cancel", in
    ''' any letter case, is appended as a new entry, and the count label is refreshed.
    ''' </summary>
    Sub AddDevice(objListbox As ListBox, objCounterlabel As Label)
        Try
            Dim strResult As String = ""

            Dim frm As New frmDevices_Add
            frm.ShowDialog()

            strResult = frm.Result()
            If strResult.ToLower <> "cancel" Then
                objListbox.Items.Add(frm.Result())

                objCounterlabel.Text = RefreshListCounter(objListbox)
            End If

            ' A form shown with ShowDialog is only hidden when it closes, so it is disposed here
            ' explicitly.
            frm.Close()
            frm.Dispose()
            frm = Nothing

        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the selected indices from last to first so that each removal shifts only items already
    ''' handled: with 1, 3 and 4 selected, it removes 4, then 3, then 1, and each index is still
    ''' valid when its turn comes.
    ''' </summary>
    Sub RemoveDevice(objListbox As ListBox, objCounterlabel As Label)
        Try
            Dim Slist As ListBox.SelectedIndexCollection = objListbox.SelectedIndices
            For i As Integer = Slist.Count - 1 To 0 Step -1
                Dim index As Integer = Slist(i)
                objListbox.Items.RemoveAt(index)
            Next

            objCounterlabel.Text = RefreshListCounter(objListbox)
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then loads the composition and the script it names; if either fails
    ''' to load, a message is shown and the run stops before anything is written.
    ''' </summary>
    Sub RunComposition(strCompositionName As String)
        Dim objDirectory As IO.DirectoryInfo
        Dim objScope As Management.ManagementScope
        Dim objConnection As New Management.ConnectionOptions
        Dim objINI As clsINIFiles

        Try
            If MsgBox("Run Composition NOW?", vbQuestion + vbYesNo, G_AppName) = vbYes Then
                Dim strDeviceName As String
                Dim strErrorMsg As String

                Dim strScriptFile As String
                Dim strReturnINI As String
                Dim strResetResultFile As String
                Dim strWriteCurrentState As String
                Dim strDomain As String
                Dim strUsername As String
                Dim strPassword As String

                Dim objComposition As New clsObj_Composition
                If objComposition.Load(strCompositionName) Then
                    strScriptFile = objComposition.ScriptFile
                    strReturnINI = objComposition.ReturnINI
                    strResetResultFile = objComposition.ResetResultFile
                    strWriteCurrentState = objComposition.WriteCurrentState
                    strDomain = objComposition.Domain
                    strUsername = objComposition.User
                    strPassword = objComposition.Password
                Else
                    MsgBox("Please select a valid script!", vbExclamation, G_AppName)
                    Exit Sub
                End If

                objComposition = Nothing

                Dim strType As String
                Dim strHive As String
                Dim strKey As String
                Dim strValue As String

                Dim objScript As New clsObj_Script
                If objScript.Load(strScriptFile) Then
                    strType = objScript.Type
                    strHive = objScript.Reg_Hive
                    strKey = objScript.Reg_Key
                    strValue = objScript.Reg_Value
                Else
                    MsgBox("File not found or not valid (" & strScriptFile & ")", vbCritical, G_AppName)
                    Exit Sub
                End If

                objScript = Nothing

                Dim objClass As Management.ManagementClass
                Dim objPath As Management.ManagementPath

                Cursor.Current = Cursors.WaitCursor

                ' This is the WMI registry provider class. The path is built once and a class
                ' bound to it is created for each device's scope below.
                objPath = New Management.ManagementPath("StdRegProv")

                ' When the result file is missing, this creates its folder and an empty file,
                ' disposing the stream at once so the INI writes can open the file. A bad path
                ' ends the run here.
                If IO.File.Exists(strReturnINI) = False Then
                    Try
                        objDirectory = IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strReturnINI))
                        IO.File.Create(strReturnINI).Dispose()
                    Catch ex As Exception
                        MsgBox("Error creating Outputfile (Check Path to INI-File)!", vbCritical, G_AppName)
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End Try
                End If

                ' The reset runs before the header is written, so if the user drops the file, the
                ' new header and results start it afresh.
                If strResetResultFile = "1" Then
                    Call ResetINIFile(strReturnINI)
                End If

                objINI = New clsINIFiles(strReturnINI)

                ' The header records the script, its type and the queried value as hive\key
                ' [value]; for example HKEY_LOCAL_MACHINE, key Software\A and value Ver give
                ' "HKEY_LOCAL_MACHINE\Software\A [Ver]".
                objINI.WriteString("HEADER", "ScriptName", strScriptFile)
                objINI.WriteString("HEADER", "Type", strType)
                objINI.WriteString("HEADER", "RequestedData", strHive & "\" & strKey & " [" & strValue & "]")
                objINI.WriteString("HEADER", "LastExec", DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss"))

                Dim bolAppendDevice As Boolean

                ' The credentials are set once and reused for every remote machine. A non-empty
                ' domain D with user U gives the logon name "D\U"; an empty domain gives just "U".
                objConnection.Impersonation = Management.ImpersonationLevel.Impersonate
                objConnection.EnablePrivileges = True

                If strDomain.Length > 0 Then
                    objConnection.Username = strDomain & "\" & strUsername
                Else
                    objConnection.Username = strUsername
                End If

                objConnection.Password = strPassword

                ' Each device is selected in the list in turn, and the counter shows progress,
                ' e.g. the first of 10 items reads "1 / 10". Refresh repaints the label at once
                ' because the loop keeps the UI thread busy.
                For li_index = 0 To frmMain.lstComputers.Items.Count - 1
                    bolAppendDevice = False
                    strErrorMsg = ""

                    frmMain.lstComputers.SelectedIndex = li_index
                    strDeviceName = frmMain.lstComputers.Items(li_index).ToString

                    frmMain.lblListCount.Text = li_index + 1 & " / " & frmMain.lstComputers.Items.Count
                    frmMain.lblListCount.Refresh()

                    If IsNetworkdeviceOnline(strDeviceName) Then

                        ' The local machine is connected without the credentials because WMI
                        ' rejects explicit user credentials on local connections; the name
                        ' comparison ignores case.
                        If String.Equals(strDeviceName, System.Environment.MachineName, StringComparison.OrdinalIgnoreCase) Then
                            objScope = New Management.ManagementScope("\\" & strDeviceName & "\root\cimv2")
                        Else
                            objScope = New Management.ManagementScope("\\" & strDeviceName & "\root\cimv2", objConnection)
                        End If

                        objClass = New Management.ManagementClass(objScope, objPath, Nothing)

                        Try
                            ' Gets the empty input parameter object of GetStringValue, which is
                            ' filled below and passed to InvokeMethod.
                            Dim objInParams As Management.ManagementBaseObject = objClass.GetMethodParameters("GetStringValue")

                            ' Each hive name of a RegHive member fills the input parameters with
                            ' that member's handle.
                            Select Case strHive
                                Case "HKEY_CLASSES_ROOT", "HKEY_CURRENT_USER", "HKEY_LOCAL_MACHINE", "HKEY_USERS", "HKEY_CURRENT_CONFIG"
                                    objInParams("hDefKey") = [Enum].Parse(GetType(RegHive), strHive)
                                    objInParams("sSubKeyName") = strKey
                                    objInParams("sValueName") = strValue
                            End Select

                            Dim objOutParam As Management.ManagementBaseObject = objClass.InvokeMethod("GetStringValue", objInParams, Nothing)

                            ' A ReturnValue of 0 means the value was read, and its text is stored
                            ' under the device name in the RETURN section. Any other code is kept
                            ' as "Error: " plus the code for the failure handling below.
                            If objOutParam("ReturnValue").ToString = "0" Then
                                objINI.WriteString("RETURN", strDeviceName, objOutParam("sValue").ToString)
                                bolAppendDevice = True
                            Else
                                strErrorMsg = "Error: " & objOutParam("ReturnValue").ToString
                                bolAppendDevice = False
                            End If
                        Catch ex As Exception
                            ' Any exception while connecting or invoking is recorded as "Access
                            ' Denied", and the loop goes on with the next device.
                            strErrorMsg = "Access Denied"
                            bolAppendDevice = False
                        End Try
                    Else
                        strErrorMsg = "Offline"
                        bolAppendDevice = False
                    End If

                    ' For a failed device, a WriteCurrentState of "1" makes the error text
                    ' overwrite that device's entry. Otherwise an entry from an earlier run is
                    ' kept, and an empty entry is written only when GetString returns Nothing.
                    If bolAppendDevice = False Then
                        If strWriteCurrentState = "1" Then
                            objINI.WriteString("RETURN", strDeviceName, strErrorMsg)
                        Else
                            Dim strString As String = ""
                            strString = objINI.GetString("RETURN", strDeviceName, "")

                            If strString Is Nothing Then
                                objINI.WriteString("RETURN", strDeviceName, "")
                            End If
                        End If
                    End If
                Next

                objINI = Nothing
                objScope = Nothing
                objConnection = Nothing
                objPath = Nothing
                objClass = Nothing

                ' Offers to open the result file with the program associated with its extension.
                If MsgBox("Process finished. Would you like to open Result-File?", vbYesNo + vbInformation, G_AppName) = vbYes Then
                    If IO.File.Exists(strReturnINI) Then
                        Process.Start(strReturnINI)
                    Else
                        MsgBox("File not found (" & strReturnINI & ")", vbCritical, G_AppName)
                    End If
                End If

                ' Clears the selection left on the last device processed.
                frmMain.lstComputers.SelectedItems.Clear()
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
            objINI = Nothing
        Finally
            ' The Finally block runs on every exit, including the Exit Sub paths above, so the
            ' wait cursor is always reset.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list box with one item per line of the .dmdl file, read with the shared encoding.
    ''' Blank lines become empty items, and a missing file leaves the box unchanged.
    ''' </summary>
    Sub LoadComputerList(strDevicelist As String, objListbox As ListBox)
        Try
            Dim strFilePath As String = G_SET_DevicelistDirectory & "\" & strDevicelist & ".dmdl"
            If IO.File.Exists(strFilePath) Then
                objListbox.Items.Clear()

                Dim srReader As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(strFilePath, cnfEncoding)
                ' Peek returns -1 at the end of the stream, which ends the loop after the last
                ' line.
                Do Until srReader.Peek() < 0
                    objListbox.Items.Add(srReader.ReadLine)
                Loop
                srReader.Close()
                srReader = Nothing
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a target name, defaulting to the INI file's name with .xlsx (e.g. "result.ini"
    ''' becomes "result.xlsx"). It then starts a hidden Excel through late-bound COM and copies each
    ''' "key=value" line into columns A to C.
    ''' </summary>
    Sub ExportINI2Excel(strINIFile As String)
        Dim objSaveDialog As New SaveFileDialog
        Dim objExcel As Object = Nothing
        Try
            With objSaveDialog
                .Filter = "Excel File|*.xlsx"
                .Title = "Save as Excel File"
                .RestoreDirectory = True
                .FileName = IO.Path.GetFileNameWithoutExtension(strINIFile) & ".xlsx"

                If .ShowDialog() = DialogResult.OK Then
                    Dim strFilePath As String = .FileName

                    Cursor.Current = Cursors.WaitCursor

                    objExcel = CreateObject("Excel.Application")
                    Dim xlWB As Object = objExcel.Workbooks.Add
                    Dim xlWS As Object = xlWB.Worksheets(1)

                    xlWS.Application.Visible = False

                    Dim lngCount As Long = 1

                    Dim strLines() As String = System.IO.File.ReadAllLines(strINIFile)
                    For Each strLine In strLines
                        If strLine.Contains("=") Then
                            ' Column A gets the text before the first "=" and column C all the
                            ' text after it.
                            Dim strSplitLineArray As String() = strLine.Split({"="c}, 2)
                            Dim strLeft As String = strSplitLineArray(0)
                            Dim strRight As String = strSplitLineArray(1)

                            ' A line "PC1=a=b" fills A with "PC1", B with "=" and C with "a=b".
                            xlWS.range("A" & lngCount).Value = strLeft
                            xlWS.range("B" & lngCount).Value = "="
                            xlWS.range("C" & lngCount).Value = strRight
                        End If
                        lngCount = lngCount + 1
                    Next

                    xlWS.Columns("A").ColumnWidth = 20
                    xlWS.Columns("B").ColumnWidth = 5
                    xlWS.Columns("C").ColumnWidth = 40

                    ' Alerts are turned off during SaveAs so that an existing file at the chosen
                    ' path is overwritten without Excel's prompt, and are turned back on
                    ' afterwards.
                    objExcel.DisplayAlerts = False
                    xlWB.SaveAs(strFilePath)
                    objExcel.DisplayAlerts = True

                    xlWS = Nothing
                    xlWB = Nothing
                    objExcel.Quit()
                    ' Clearing objExcel after Quit keeps the Finally block from quitting a second
                    ' time.
                    objExcel = Nothing

                    MsgBox("Export finished.", vbInformation, G_AppName)
                End If
            End With
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)

        Finally
            ' An export that failed before its Quit still ends the hidden Excel.
            If objExcel IsNot Nothing Then objExcel.Quit()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file with the program associated with its extension, or reports that it is
    ''' missing.
    ''' </summary>
    Sub ShowResultfile(strFilePath As String)
        Try
            If IO.File.Exists(strFilePath) Then
                Process.Start(strFilePath)
            Else
                MsgBox("File not found", vbCritical, G_AppName)
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks only when the file exists; answering "No" keeps the file and its existing entries for
    ''' the next run.
    ''' </summary>
    Sub ResetINIFile(strFilePath As String)
        Try
            If IO.File.Exists(strFilePath) Then
                If MsgBox("Delete/drop result-file bevor run the script again?", vbQuestion + vbYesNo, G_AppName) = vbYes Then
                    IO.File.Delete(strFilePath)
                End If
            End If
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try

    End Sub

End Module
