<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComposition_Edit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCompositionName = New System.Windows.Forms.Label()
        Me.txtCompositionName = New System.Windows.Forms.TextBox()
        Me.lblScripts = New System.Windows.Forms.Label()
        Me.cboScripts = New System.Windows.Forms.ComboBox()
        Me.lblDevicelists = New System.Windows.Forms.Label()
        Me.cboDevicelists = New System.Windows.Forms.ComboBox()
        Me.lblReturnINI = New System.Windows.Forms.Label()
        Me.txtReturnINI = New System.Windows.Forms.TextBox()
        Me.chkWriteCurrentState = New System.Windows.Forms.CheckBox()
        Me.chkResetResultFile = New System.Windows.Forms.CheckBox()
        Me.lblDomain = New System.Windows.Forms.Label()
        Me.txtDomain = New System.Windows.Forms.TextBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompositionName
        '
        Me.lblCompositionName.Location = New System.Drawing.Point(12, 15)
        Me.lblCompositionName.Name = "lblCompositionName"
        Me.lblCompositionName.Size = New System.Drawing.Size(120, 20)
        Me.lblCompositionName.Text = "Title"
        '
        'txtCompositionName
        '
        Me.txtCompositionName.Location = New System.Drawing.Point(140, 12)
        Me.txtCompositionName.Name = "txtCompositionName"
        Me.txtCompositionName.Size = New System.Drawing.Size(300, 22)
        '
        'lblScripts
        '
        Me.lblScripts.Location = New System.Drawing.Point(12, 47)
        Me.lblScripts.Name = "lblScripts"
        Me.lblScripts.Size = New System.Drawing.Size(120, 20)
        Me.lblScripts.Text = "Script"
        '
        'cboScripts
        '
        Me.cboScripts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScripts.Location = New System.Drawing.Point(140, 44)
        Me.cboScripts.Name = "cboScripts"
        Me.cboScripts.Size = New System.Drawing.Size(300, 24)
        '
        'lblDevicelists
        '
        Me.lblDevicelists.Location = New System.Drawing.Point(12, 79)
        Me.lblDevicelists.Name = "lblDevicelists"
        Me.lblDevicelists.Size = New System.Drawing.Size(120, 20)
        Me.lblDevicelists.Text = "Devicelist"
        '
        'cboDevicelists
        '
        Me.cboDevicelists.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDevicelists.Location = New System.Drawing.Point(140, 76)
        Me.cboDevicelists.Name = "cboDevicelists"
        Me.cboDevicelists.Size = New System.Drawing.Size(300, 24)
        '
        'lblReturnINI
        '
        Me.lblReturnINI.Location = New System.Drawing.Point(12, 111)
        Me.lblReturnINI.Name = "lblReturnINI"
        Me.lblReturnINI.Size = New System.Drawing.Size(120, 20)
        Me.lblReturnINI.Text = "Result file"
        '
        'txtReturnINI
        '
        Me.txtReturnINI.Location = New System.Drawing.Point(140, 108)
        Me.txtReturnINI.Name = "txtReturnINI"
        Me.txtReturnINI.Size = New System.Drawing.Size(300, 22)
        '
        'chkWriteCurrentState
        '
        Me.chkWriteCurrentState.Location = New System.Drawing.Point(140, 138)
        Me.chkWriteCurrentState.Name = "chkWriteCurrentState"
        Me.chkWriteCurrentState.Size = New System.Drawing.Size(300, 24)
        Me.chkWriteCurrentState.Text = "Write the current state of failed devices"
        '
        'chkResetResultFile
        '
        Me.chkResetResultFile.Location = New System.Drawing.Point(140, 164)
        Me.chkResetResultFile.Name = "chkResetResultFile"
        Me.chkResetResultFile.Size = New System.Drawing.Size(300, 24)
        Me.chkResetResultFile.Text = "Reset the result file before a run"
        '
        'lblDomain
        '
        Me.lblDomain.Location = New System.Drawing.Point(12, 201)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.Size = New System.Drawing.Size(120, 20)
        Me.lblDomain.Text = "Domain"
        '
        'txtDomain
        '
        Me.txtDomain.Location = New System.Drawing.Point(140, 198)
        Me.txtDomain.Name = "txtDomain"
        Me.txtDomain.Size = New System.Drawing.Size(300, 22)
        '
        'lblUsername
        '
        Me.lblUsername.Location = New System.Drawing.Point(12, 233)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(120, 20)
        Me.lblUsername.Text = "User"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(140, 230)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(300, 22)
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(12, 265)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(120, 20)
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(140, 262)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(300, 22)
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(194, 300)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 36)
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(320, 300)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 36)
        Me.btnClose.Text = "Close"
        '
        'frmComposition_Edit
        '
        Me.ClientSize = New System.Drawing.Size(454, 348)
        Me.Controls.Add(Me.lblCompositionName)
        Me.Controls.Add(Me.txtCompositionName)
        Me.Controls.Add(Me.lblScripts)
        Me.Controls.Add(Me.cboScripts)
        Me.Controls.Add(Me.lblDevicelists)
        Me.Controls.Add(Me.cboDevicelists)
        Me.Controls.Add(Me.lblReturnINI)
        Me.Controls.Add(Me.txtReturnINI)
        Me.Controls.Add(Me.chkWriteCurrentState)
        Me.Controls.Add(Me.chkResetResultFile)
        Me.Controls.Add(Me.lblDomain)
        Me.Controls.Add(Me.txtDomain)
        Me.Controls.Add(Me.lblUsername)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComposition_Edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELESCOPIO - Edit Composition"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblCompositionName As System.Windows.Forms.Label
    Friend WithEvents txtCompositionName As System.Windows.Forms.TextBox
    Friend WithEvents lblScripts As System.Windows.Forms.Label
    Friend WithEvents cboScripts As System.Windows.Forms.ComboBox
    Friend WithEvents lblDevicelists As System.Windows.Forms.Label
    Friend WithEvents cboDevicelists As System.Windows.Forms.ComboBox
    Friend WithEvents lblReturnINI As System.Windows.Forms.Label
    Friend WithEvents txtReturnINI As System.Windows.Forms.TextBox
    Friend WithEvents chkWriteCurrentState As System.Windows.Forms.CheckBox
    Friend WithEvents chkResetResultFile As System.Windows.Forms.CheckBox
    Friend WithEvents lblDomain As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
