Public Class frmDevices_Add

    Private strResult As String = "cancel"

    ''' <summary>
    ''' The device name, or "cancel" when no device is to be added.
    ''' </summary>
    Public Function Result() As String
        Return strResult
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        strResult = txtDeviceName.Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        strResult = "cancel"
        Me.Close()
    End Sub

End Class
