<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistryMirror
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tvwRegistry = New System.Windows.Forms.TreeView()
        Me.lstValues = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tvwRegistry
        '
        Me.tvwRegistry.HideSelection = False
        Me.tvwRegistry.Location = New System.Drawing.Point(12, 12)
        Me.tvwRegistry.Name = "tvwRegistry"
        Me.tvwRegistry.Size = New System.Drawing.Size(400, 380)
        '
        'lstValues
        '
        Me.lstValues.Location = New System.Drawing.Point(420, 12)
        Me.lstValues.Name = "lstValues"
        Me.lstValues.Size = New System.Drawing.Size(252, 380)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(446, 404)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 32)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(562, 404)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 32)
        Me.btnCancel.Text = "Cancel"
        '
        'frmRegistryMirror
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(684, 448)
        Me.Controls.Add(Me.tvwRegistry)
        Me.Controls.Add(Me.lstValues)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistryMirror"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELESCOPIO - Registry"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents tvwRegistry As System.Windows.Forms.TreeView
    Friend WithEvents lstValues As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
