''' <summary>
''' Main window. Three combo boxes pick a composition, a script and a devicelist, and the list box
''' shows the computers of the chosen devicelist. The buttons pass the selected names to the shared
''' add, edit, delete, run, show and export routines. After each change to the files, RefreshLists
''' reloads all three lists, restores the current choices and recalculates the buttons through
''' CheckButtonState. Selecting a composition switches the devicelist to the one it names, which
''' reloads the computers. On closing, the three current names are written to the registry.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Set once at load, so Export stays disabled for the whole session if Excel was not found
    ''' then.
    ''' </summary>
    Private bolExcelInstalled As Boolean = False

#Region " FORM & CONTROLS "

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = G_AppName & " " & G_AppVersion
            lstComputers.Sorted = (G_SET_ListAutoSort = "1")
            bolExcelInstalled = IsExcelInstalled()

            ' True asks the list routines for the last saved selections, so the current, still
            ' empty texts are not put back.
            RefreshLists(True)

            ' The splash screen stays up until the main window has finished loading.
            If IsFormLoaded(frmSplash) Then frmSplash.Close()
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The three names are written on every close, even when a box is empty.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "LastComposition", cboCompositions.Text)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "LastScript", cboScripts.Text)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "LastComputerList", cboDevicelists.Text)
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Edit, Delete, Run, Show and Export are enabled only when their list has a selection.
    ''' </summary>
    Public Sub CheckButtonState()
        btnCompositionEdit.Enabled = (cboCompositions.SelectedIndex >= 0)
        btnCompositionDelete.Enabled = btnCompositionEdit.Enabled
        btnRun.Enabled = btnCompositionEdit.Enabled
        btnShowResult.Enabled = btnCompositionEdit.Enabled
        ' Export needs both a selected composition and Excel found at load.
        btnExport.Enabled = btnCompositionEdit.Enabled And bolExcelInstalled

        btnScriptEdit.Enabled = (cboScripts.SelectedIndex >= 0)
        btnScriptDelete.Enabled = btnScriptEdit.Enabled

        btnDevicelistEdit.Enabled = (cboDevicelists.SelectedIndex >= 0)
        btnDevicelistDelete.Enabled = btnDevicelistEdit.Enabled
    End Sub

    ''' <summary>
    ''' Fills the three lists again; the selections are kept unless the last ones of the settings
    ''' are asked for.
    ''' </summary>
    Private Sub RefreshLists(ByVal bolShowLastSelection As Boolean)
        ' The texts are taken first because refilling the lists can clear or change the
        ' selections.
        Dim strComposition As String = cboCompositions.Text
        Dim strScript As String = cboScripts.Text
        Dim strDevicelist As String = cboDevicelists.Text

        ListScriptConfigFiles(cboScripts, bolShowLastSelection)
        ListDevicelistFiles(cboDevicelists, bolShowLastSelection)
        ListCompositionFiles(cboCompositions, bolShowLastSelection)

        If bolShowLastSelection = False Then
            cboScripts.Text = strScript
            ' Compositions are restored before devicelists. Selecting a composition sets the
            ' devicelist to its own, and the next line then puts back the devicelist the user had.
            cboCompositions.Text = strComposition
            cboDevicelists.Text = strDevicelist
        End If
        ' Counter and buttons are updated last, once all selections have settled.
        lblListCount.Text = RefreshListCounter(lstComputers)
        CheckButtonState()
    End Sub

    Private Function SelectedComposition() As clsObj_Composition
        ' Each call loads a new object from the file, so values saved by the edit dialog are seen
        ' at once.
        Dim objComposition As New clsObj_Composition
        objComposition.Load(cboCompositions.Text)
        Return objComposition
    End Function

    Private Sub cboCompositions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompositions.SelectedIndexChanged
        ' A composition brings its devicelist along
        If cboCompositions.SelectedIndex >= 0 Then cboDevicelists.Text = SelectedComposition().DeviceFile
        CheckButtonState()
    End Sub

    Private Sub cboScripts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboScripts.SelectedIndexChanged
        CheckButtonState()
    End Sub

    Private Sub cboDevicelists_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDevicelists.SelectedIndexChanged
        ' Only a real selection loads computers; when the selection is cleared the box keeps what
        ' it shows, but the counter and buttons are still recomputed.
        If cboDevicelists.SelectedIndex >= 0 Then LoadComputerList(cboDevicelists.Text, lstComputers)
        lblListCount.Text = RefreshListCounter(lstComputers)
        CheckButtonState()
    End Sub

    Private Sub btnCompositionNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompositionNew.Click
        ' Each add, edit and delete handler refreshes the lists afterwards, so new or removed
        ' files appear while the other choices stay as they were.
        AddComposition()
        RefreshLists(False)
    End Sub

    Private Sub btnCompositionEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompositionEdit.Click
        EditComposition(cboCompositions.Text)
        RefreshLists(False)
    End Sub

    Private Sub btnCompositionDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompositionDelete.Click
        DeleteComposition(cboCompositions.Text)
        RefreshLists(False)
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        RunComposition(cboCompositions.Text)
    End Sub

    Private Sub btnShowResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowResult.Click
        ' The result INI path is read from the composition file at the moment of the click.
        ShowResultfile(SelectedComposition().ReturnINI)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ExportINI2Excel(SelectedComposition().ReturnINI)
    End Sub

    Private Sub btnScriptNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptNew.Click
        AddScript()
        RefreshLists(False)
    End Sub

    Private Sub btnScriptEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptEdit.Click
        EditScript(cboScripts.Text)
        RefreshLists(False)
    End Sub

    Private Sub btnScriptDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptDelete.Click
        DeleteScript(cboScripts.Text)
        RefreshLists(False)
    End Sub

    Private Sub btnDevicelistNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevicelistNew.Click
        AddDevicelist()
        RefreshLists(False)
    End Sub

    Private Sub btnDevicelistEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevicelistEdit.Click
        EditDevicelist(cboDevicelists.Text)
        RefreshLists(False)
    End Sub

    Private Sub btnDevicelistDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevicelistDelete.Click
        DeleteDevicelist(cboDevicelists.Text)
        RefreshLists(False)
    End Sub

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        frmSettings.ShowDialog()
        ' Sorting is applied again before the refresh because the settings dialog may have changed
        ' ListAutoSort.
        lstComputers.Sorted = (G_SET_ListAutoSort = "1")
        RefreshLists(False)
    End Sub

    Private Sub mnuActivateLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActivateLicense.Click
        CheckLicense(True)
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        CloseApp()
    End Sub
#End Region

End Class
