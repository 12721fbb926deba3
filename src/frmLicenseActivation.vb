''' <summary>
''' Activation dialog. Activate passes the typed key to ContactLicenseServer and stores its Boolean
''' answer as "1" or "0". The caller reads that through Result after the form closes.
''' </summary>
Public Class frmLicenseActivation

    Private strResult As String = "0"

    ''' <summary>
    ''' "1" when the license server accepted the key, else "0".
    ''' </summary>
    Public Function Result() As String
        Return strResult
    End Function

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            ' If the call throws, the error is logged and shown, the form stays open and Result
            ' keeps its previous value.
            strResult = IIf(ContactLicenseServer(True, txtLicenseKey.Text), "1", "0")
            Me.Close()
        Catch ex As Exception
            objProtocol.ErrorLog(ex.Message, CallingFunctionName, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        strResult = "0"
        Me.Close()
    End Sub

End Class
