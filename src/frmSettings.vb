''' <summary>
''' Settings dialog for the data folder, the RemSUSel flag and automatic list sorting. The folder is
''' set in G_SET_Datafolder and written through WriteSettings. The two flags are stored as "1" or
''' "0" under the current user's registry key, and ListAutoSort is also kept in G_SET_ListAutoSort
''' for the forms that read it.
''' </summary>
Public Class frmSettings

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDataFolder.Text = G_SET_Datafolder
        ' A missing value gives "" here, and a missing key gives Nothing; only "1" checks the box.
        chkRemSUSel.Checked = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "RemSUSel", "") = "1")
        chkListAutoSort.Checked = (G_SET_ListAutoSort = "1")
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim objFolderDialog As New FolderBrowserDialog
        objFolderDialog.SelectedPath = txtDataFolder.Text
        ' Cancelling the folder dialog keeps the path already in the box.
        If objFolderDialog.ShowDialog() = DialogResult.OK Then txtDataFolder.Text = objFolderDialog.SelectedPath
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' If WriteSettings throws, the two flags are left unsaved and the dialog stays open
            ' with the error shown.
            G_SET_Datafolder = txtDataFolder.Text
            WriteSettings()

            G_SET_ListAutoSort = IIf(chkListAutoSort.Checked, "1", "0")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "RemSUSel", IIf(chkRemSUSel.Checked, "1", "0"))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\MeltaVia\Telescopio", "ListAutoSort", G_SET_ListAutoSort)

            Me.Close()
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing makes the next use of the default instance load the current values again.
        Me.Dispose()
    End Sub

End Class
