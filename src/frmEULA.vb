''' <summary>
''' Agreement dialog whose public Result tells the caller, after closing, whether Accept was
''' pressed; other ways of closing leave it unchanged.
''' </summary>
Public Class frmEULA

    ''' <summary>
    ''' True when the agreement was accepted.
    ''' </summary>
    Public Result As Boolean = False

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Result = True
        Me.Close()
    End Sub

    Private Sub btnDecline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecline.Click
        Result = False
        Me.Close()
    End Sub

End Class
