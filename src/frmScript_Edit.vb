''' <summary>
''' Edits a registry- or file-type script definition and saves it through clsObj_Script. Choosing a
''' type option swaps which request tab is shown. The registry browse button opens frmRegistryMirror
''' modally and copies its three-part result into the hive, key and value fields. Save is enabled
''' only while the name box has text; saving closes the form, and closing passes
''' frmComposition_Edit.cboScripts to ListScriptConfigFiles before disposing.
''' </summary>
Public Class frmScript_Edit

    ''' <summary>
    ''' Upper bound 2 gives three slots, read as hive, key and value; slot 0 holds "cancel" when the
    ''' browse dialog was canceled.
    ''' </summary>
    Dim arrFormResult(2) As String

#Region " FORM & CONTROLS "

    ''' <summary>
    ''' Function for checking which option was checked.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckOpt_Registry()

        ' Removing both tabs first keeps at most one request tab visible and stops repeated
        ' toggles from adding duplicates; with neither option checked, no request tab remains.
        TabControl1.TabPages.RemoveByKey("tabRequest_Registry")
        TabControl1.TabPages.RemoveByKey("tabRequest_File")

        If optType_Registry.Checked = True Then

            TabControl1.TabPages.Add(Me.tabRequest_Registry)

        ElseIf optType_File.Checked = True Then

            TabControl1.TabPages.Add(Me.tabRequest_File)

        Else

        End If

    End Sub

    Private Sub frmEditScript_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ListScriptConfigFiles(frmComposition_Edit.cboScripts, False)
        Me.Dispose()

    End Sub

    Private Sub frmEditScript_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cboRegistryKey_Hive.Items.Add("HKEY_LOCAL_MACHINE")
        cboRegistryKey_Hive.SelectedIndex = 0

        ' Checking this option raises CheckedChanged when its state changes, which shows the
        ' registry tab on open.
        optType_Registry.Checked = True

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnSave.Click

        Try

            Dim objScript As New clsObj_Script

            objScript.Name = txtScriptName.Text
            ' The registry fields are copied whatever type is chosen, so a File script still
            ' carries them.
            objScript.Reg_Hive = cboRegistryKey_Hive.Text
            objScript.Reg_Key = txtRegistryKey_Key.Text
            objScript.Reg_Value = txtRegistryKey_Value.Text
            If optType_Registry.Checked = True Then
                objScript.Type = "Registry"

            ElseIf optType_File.Checked = True Then
                objScript.Type = "File"


            Else

            End If


            ' The flag is stored as the string "1" or "0", not as a Boolean.
            If chkRegistryKey_x86.Checked = True Then
                objScript.Reg_x86 = "1"
            Else
                objScript.Reg_x86 = "0"
            End If

            objScript.Save()
            objScript = Nothing


            Me.Close()

        Catch ex As Exception
            ' Any failure while building or saving is logged, and the form stays open because
            ' Close is skipped.
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        End Try

    End Sub

    Private Sub btnBrowse_INI_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub txtScriptName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtScriptName.TextChanged

        ' Any non-empty text counts, so a name of only spaces still enables Save.
        If txtScriptName.Text.Length > 0 Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If

    End Sub

    Private Sub optType_Registry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optType_Registry.CheckedChanged

        CheckOpt_Registry()

    End Sub

    Private Sub optType_File_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optType_File.CheckedChanged

        ' Switching options raises CheckedChanged on both buttons, so the tab rebuild runs twice
        ' with the same final result.
        CheckOpt_Registry()

    End Sub

    Private Sub btnBrowse_Registry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnBrowse_Registry.Click

        Try

            frmRegistryMirror.ShowDialog()
            arrFormResult = frmRegistryMirror.Result

            ' The comparison ignores case, so "Cancel" also counts as canceled.
            If (arrFormResult(0).ToLower = "cancel") Then
                'Canceled Form
            Else
                cboRegistryKey_Hive.Text = arrFormResult(0)
                txtRegistryKey_Key.Text = arrFormResult(1)
                txtRegistryKey_Value.Text = arrFormResult(2)
            End If


            ' Disposing the default instance means the next browse creates a fresh dialog instead
            ' of reusing old state.
            frmRegistryMirror.Close()
            frmRegistryMirror.Dispose()

        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        End Try

    End Sub

    Private Sub frmScript_Edit_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Me.Dispose()
    End Sub
#End Region

End Class
