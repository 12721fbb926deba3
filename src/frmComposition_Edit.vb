''' <summary>
''' Dialog that collects a composition's name, script, devicelist, result INI, two flags and the
''' domain, user and password, and hands them to clsObj_Composition to save. The two file lists are
''' filled on load without preselecting anything, and the save button follows whether the name box
''' has text. Closing disposes the form.
''' </summary>
Public Class frmComposition_Edit

#Region " FORM & CONTROLS "

    Private Sub frmComposition_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' False fills the lists without selecting the last used entries, the same flag that
        ' RefreshLists in frmMain passes.
        ListScriptConfigFiles(cboScripts, False)
        ListDevicelistFiles(cboDevicelists, False)
    End Sub

    Private Sub frmComposition_Edit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' If the form is reached through its default instance, disposing it on close means the
        ' next use gets a fresh form with empty fields.
        Me.Dispose()
    End Sub

    Private Sub txtCompositionName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompositionName.TextChanged
        ' Save needs a non-empty title, as in frmScript_Edit.
        btnSave.Enabled = (txtCompositionName.Text.Length > 0)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim objComposition As New clsObj_Composition

            objComposition.Name = txtCompositionName.Text
            objComposition.ScriptFile = cboScripts.Text
            objComposition.DeviceFile = cboDevicelists.Text
            objComposition.ReturnINI = txtReturnINI.Text
            ' Both check boxes are stored as the strings "1" and "0", the convention the settings
            ' also use.
            objComposition.WriteCurrentState = IIf(chkWriteCurrentState.Checked, "1", "0")
            objComposition.ResetResultFile = IIf(chkResetResultFile.Checked, "1", "0")
            objComposition.Domain = txtDomain.Text
            objComposition.User = txtUsername.Text
            objComposition.Password = txtPassword.Text

            ' Save runs before Close, so if it throws, the dialog stays open with its entries and
            ' the error is logged and shown.
            objComposition.Save()
            objComposition = Nothing

            Me.Close()
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

End Class
