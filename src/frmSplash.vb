Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAppName.Text = G_AppName
        lblAppVersion.Text = "Version " & G_AppVersion
        lblAppCopyright.Text = G_AppCopyright
    End Sub

End Class
