<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDataFolder = New System.Windows.Forms.Label()
        Me.txtDataFolder = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.chkRemSUSel = New System.Windows.Forms.CheckBox()
        Me.chkListAutoSort = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDataFolder
        '
        Me.lblDataFolder.Location = New System.Drawing.Point(12, 12)
        Me.lblDataFolder.Name = "lblDataFolder"
        Me.lblDataFolder.Size = New System.Drawing.Size(400, 20)
        Me.lblDataFolder.Text = "Data folder"
        '
        'txtDataFolder
        '
        Me.txtDataFolder.Location = New System.Drawing.Point(12, 34)
        Me.txtDataFolder.Name = "txtDataFolder"
        Me.txtDataFolder.Size = New System.Drawing.Size(400, 22)
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(418, 31)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 28)
        Me.btnBrowse.Text = "..."
        '
        'chkRemSUSel
        '
        Me.chkRemSUSel.Location = New System.Drawing.Point(12, 70)
        Me.chkRemSUSel.Name = "chkRemSUSel"
        Me.chkRemSUSel.Size = New System.Drawing.Size(400, 24)
        Me.chkRemSUSel.Text = "Remember the last selection"
        '
        'chkListAutoSort
        '
        Me.chkListAutoSort.Location = New System.Drawing.Point(12, 98)
        Me.chkListAutoSort.Name = "chkListAutoSort"
        Me.chkListAutoSort.Size = New System.Drawing.Size(400, 24)
        Me.chkListAutoSort.Text = "Sort device lists"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(200, 136)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 36)
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(326, 136)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 36)
        Me.btnClose.Text = "Close"
        '
        'frmSettings
        '
        Me.ClientSize = New System.Drawing.Size(460, 184)
        Me.Controls.Add(Me.lblDataFolder)
        Me.Controls.Add(Me.txtDataFolder)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.chkRemSUSel)
        Me.Controls.Add(Me.chkListAutoSort)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELESCOPIO - Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblDataFolder As System.Windows.Forms.Label
    Friend WithEvents txtDataFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents chkRemSUSel As System.Windows.Forms.CheckBox
    Friend WithEvents chkListAutoSort As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
