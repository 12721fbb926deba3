<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEULA
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtEULA = New System.Windows.Forms.TextBox()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.btnDecline = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtEULA
        '
        Me.txtEULA.Location = New System.Drawing.Point(12, 12)
        Me.txtEULA.Multiline = True
        Me.txtEULA.Name = "txtEULA"
        Me.txtEULA.ReadOnly = True
        Me.txtEULA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEULA.Size = New System.Drawing.Size(560, 290)
        Me.txtEULA.TabIndex = 2
        Me.txtEULA.Text = "END USER LICENSE AGREEMENT" & vbCrLf & vbCrLf & _
            "This program is licensed, not sold. You may use it to query devices that you are allowed to administer." & vbCrLf & vbCrLf & _
            "The program is provided ""as is"", without warranty of any kind. The manufacturer is not liable for any damage that arises from its use." & vbCrLf & vbCrLf & _
            "You may not sell, rent or reverse engineer the program." & vbCrLf & vbCrLf & _
            "By clicking ""Accept"" you agree to these terms. If you do not agree, click ""Decline"" and the program ends."
        '
        'btnAccept
        '
        Me.btnAccept.Location = New System.Drawing.Point(326, 314)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(120, 36)
        Me.btnAccept.TabIndex = 0
        Me.btnAccept.Text = "Accept"
        '
        'btnDecline
        '
        Me.btnDecline.Location = New System.Drawing.Point(452, 314)
        Me.btnDecline.Name = "btnDecline"
        Me.btnDecline.Size = New System.Drawing.Size(120, 36)
        Me.btnDecline.TabIndex = 1
        Me.btnDecline.Text = "Decline"
        '
        'frmEULA
        '
        Me.ClientSize = New System.Drawing.Size(584, 362)
        Me.Controls.Add(Me.txtEULA)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnDecline)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEULA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELESCOPIO - License Agreement"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents txtEULA As System.Windows.Forms.TextBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnDecline As System.Windows.Forms.Button
End Class
