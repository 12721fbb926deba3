<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAppName = New System.Windows.Forms.Label()
        Me.lblAppVersion = New System.Windows.Forms.Label()
        Me.lblAppCopyright = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblAppName
        '
        Me.lblAppName.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold)
        Me.lblAppName.ForeColor = System.Drawing.Color.White
        Me.lblAppName.Location = New System.Drawing.Point(20, 40)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(410, 40)
        Me.lblAppName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAppVersion
        '
        Me.lblAppVersion.ForeColor = System.Drawing.Color.White
        Me.lblAppVersion.Location = New System.Drawing.Point(20, 90)
        Me.lblAppVersion.Name = "lblAppVersion"
        Me.lblAppVersion.Size = New System.Drawing.Size(410, 20)
        Me.lblAppVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAppCopyright
        '
        Me.lblAppCopyright.ForeColor = System.Drawing.Color.White
        Me.lblAppCopyright.Location = New System.Drawing.Point(20, 160)
        Me.lblAppCopyright.Name = "lblAppCopyright"
        Me.lblAppCopyright.Size = New System.Drawing.Size(410, 20)
        Me.lblAppCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSplash
        '
        Me.BackColor = System.Drawing.Color.FromArgb(0, 100, 170)
        Me.ClientSize = New System.Drawing.Size(450, 200)
        Me.Controls.Add(Me.lblAppName)
        Me.Controls.Add(Me.lblAppVersion)
        Me.Controls.Add(Me.lblAppCopyright)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblAppName As System.Windows.Forms.Label
    Friend WithEvents lblAppVersion As System.Windows.Forms.Label
    Friend WithEvents lblAppCopyright As System.Windows.Forms.Label
End Class
