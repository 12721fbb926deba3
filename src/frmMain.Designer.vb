<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuActivateLicense = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCompositions = New System.Windows.Forms.Label()
        Me.cboCompositions = New System.Windows.Forms.ComboBox()
        Me.btnCompositionNew = New System.Windows.Forms.Button()
        Me.btnCompositionEdit = New System.Windows.Forms.Button()
        Me.btnCompositionDelete = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnShowResult = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.lblScripts = New System.Windows.Forms.Label()
        Me.cboScripts = New System.Windows.Forms.ComboBox()
        Me.btnScriptNew = New System.Windows.Forms.Button()
        Me.btnScriptEdit = New System.Windows.Forms.Button()
        Me.btnScriptDelete = New System.Windows.Forms.Button()
        Me.lblDevicelists = New System.Windows.Forms.Label()
        Me.cboDevicelists = New System.Windows.Forms.ComboBox()
        Me.btnDevicelistNew = New System.Windows.Forms.Button()
        Me.btnDevicelistEdit = New System.Windows.Forms.Button()
        Me.btnDevicelistDelete = New System.Windows.Forms.Button()
        Me.lstComputers = New System.Windows.Forms.ListBox()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMenu})
        Me.mnuMain.Name = "mnuMain"
        '
        'mnuMenu
        '
        Me.mnuMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettings, Me.mnuActivateLicense, Me.mnuExit})
        Me.mnuMenu.Name = "mnuMenu"
        Me.mnuMenu.Text = "Menu"
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Text = "Settings"
        '
        'mnuActivateLicense
        '
        Me.mnuActivateLicense.Name = "mnuActivateLicense"
        Me.mnuActivateLicense.Text = "Activate license"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "Exit"
        '
        'lblCompositions
        '
        Me.lblCompositions.Location = New System.Drawing.Point(12, 36)
        Me.lblCompositions.Name = "lblCompositions"
        Me.lblCompositions.Size = New System.Drawing.Size(300, 20)
        Me.lblCompositions.Text = "Compositions"
        '
        'cboCompositions
        '
        Me.cboCompositions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompositions.Location = New System.Drawing.Point(12, 56)
        Me.cboCompositions.Name = "cboCompositions"
        Me.cboCompositions.Size = New System.Drawing.Size(300, 24)
        '
        'btnCompositionNew
        '
        Me.btnCompositionNew.Location = New System.Drawing.Point(12, 86)
        Me.btnCompositionNew.Name = "btnCompositionNew"
        Me.btnCompositionNew.Size = New System.Drawing.Size(96, 28)
        Me.btnCompositionNew.Text = "New"
        '
        'btnCompositionEdit
        '
        Me.btnCompositionEdit.Location = New System.Drawing.Point(114, 86)
        Me.btnCompositionEdit.Name = "btnCompositionEdit"
        Me.btnCompositionEdit.Size = New System.Drawing.Size(96, 28)
        Me.btnCompositionEdit.Text = "Edit"
        '
        'btnCompositionDelete
        '
        Me.btnCompositionDelete.Location = New System.Drawing.Point(216, 86)
        Me.btnCompositionDelete.Name = "btnCompositionDelete"
        Me.btnCompositionDelete.Size = New System.Drawing.Size(96, 28)
        Me.btnCompositionDelete.Text = "Delete"
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(12, 120)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(96, 28)
        Me.btnRun.Text = "Run"
        '
        'btnShowResult
        '
        Me.btnShowResult.Location = New System.Drawing.Point(114, 120)
        Me.btnShowResult.Name = "btnShowResult"
        Me.btnShowResult.Size = New System.Drawing.Size(96, 28)
        Me.btnShowResult.Text = "Show result"
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(216, 120)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(96, 28)
        Me.btnExport.Text = "Export"
        '
        'lblScripts
        '
        Me.lblScripts.Location = New System.Drawing.Point(12, 166)
        Me.lblScripts.Name = "lblScripts"
        Me.lblScripts.Size = New System.Drawing.Size(300, 20)
        Me.lblScripts.Text = "Scripts"
        '
        'cboScripts
        '
        Me.cboScripts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScripts.Location = New System.Drawing.Point(12, 186)
        Me.cboScripts.Name = "cboScripts"
        Me.cboScripts.Size = New System.Drawing.Size(300, 24)
        '
        'btnScriptNew
        '
        Me.btnScriptNew.Location = New System.Drawing.Point(12, 216)
        Me.btnScriptNew.Name = "btnScriptNew"
        Me.btnScriptNew.Size = New System.Drawing.Size(96, 28)
        Me.btnScriptNew.Text = "New"
        '
        'btnScriptEdit
        '
        Me.btnScriptEdit.Location = New System.Drawing.Point(114, 216)
        Me.btnScriptEdit.Name = "btnScriptEdit"
        Me.btnScriptEdit.Size = New System.Drawing.Size(96, 28)
        Me.btnScriptEdit.Text = "Edit"
        '
        'btnScriptDelete
        '
        Me.btnScriptDelete.Location = New System.Drawing.Point(216, 216)
        Me.btnScriptDelete.Name = "btnScriptDelete"
        Me.btnScriptDelete.Size = New System.Drawing.Size(96, 28)
        Me.btnScriptDelete.Text = "Delete"
        '
        'lblDevicelists
        '
        Me.lblDevicelists.Location = New System.Drawing.Point(12, 262)
        Me.lblDevicelists.Name = "lblDevicelists"
        Me.lblDevicelists.Size = New System.Drawing.Size(300, 20)
        Me.lblDevicelists.Text = "Devicelists"
        '
        'cboDevicelists
        '
        Me.cboDevicelists.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDevicelists.Location = New System.Drawing.Point(12, 282)
        Me.cboDevicelists.Name = "cboDevicelists"
        Me.cboDevicelists.Size = New System.Drawing.Size(300, 24)
        '
        'btnDevicelistNew
        '
        Me.btnDevicelistNew.Location = New System.Drawing.Point(12, 312)
        Me.btnDevicelistNew.Name = "btnDevicelistNew"
        Me.btnDevicelistNew.Size = New System.Drawing.Size(96, 28)
        Me.btnDevicelistNew.Text = "New"
        '
        'btnDevicelistEdit
        '
        Me.btnDevicelistEdit.Location = New System.Drawing.Point(114, 312)
        Me.btnDevicelistEdit.Name = "btnDevicelistEdit"
        Me.btnDevicelistEdit.Size = New System.Drawing.Size(96, 28)
        Me.btnDevicelistEdit.Text = "Edit"
        '
        'btnDevicelistDelete
        '
        Me.btnDevicelistDelete.Location = New System.Drawing.Point(216, 312)
        Me.btnDevicelistDelete.Name = "btnDevicelistDelete"
        Me.btnDevicelistDelete.Size = New System.Drawing.Size(96, 28)
        Me.btnDevicelistDelete.Text = "Delete"
        '
        'lstComputers
        '
        Me.lstComputers.Location = New System.Drawing.Point(330, 36)
        Me.lstComputers.Name = "lstComputers"
        Me.lstComputers.Size = New System.Drawing.Size(250, 304)
        '
        'lblListCount
        '
        Me.lblListCount.Location = New System.Drawing.Point(330, 346)
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Size = New System.Drawing.Size(250, 20)
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(594, 376)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.lblCompositions)
        Me.Controls.Add(Me.cboCompositions)
        Me.Controls.Add(Me.btnCompositionNew)
        Me.Controls.Add(Me.btnCompositionEdit)
        Me.Controls.Add(Me.btnCompositionDelete)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnShowResult)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lblScripts)
        Me.Controls.Add(Me.cboScripts)
        Me.Controls.Add(Me.btnScriptNew)
        Me.Controls.Add(Me.btnScriptEdit)
        Me.Controls.Add(Me.btnScriptDelete)
        Me.Controls.Add(Me.lblDevicelists)
        Me.Controls.Add(Me.cboDevicelists)
        Me.Controls.Add(Me.btnDevicelistNew)
        Me.Controls.Add(Me.btnDevicelistEdit)
        Me.Controls.Add(Me.btnDevicelistDelete)
        Me.Controls.Add(Me.lstComputers)
        Me.Controls.Add(Me.lblListCount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.mnuMain
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELESCOPIO"
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuActivateLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCompositions As System.Windows.Forms.Label
    Friend WithEvents cboCompositions As System.Windows.Forms.ComboBox
    Friend WithEvents btnCompositionNew As System.Windows.Forms.Button
    Friend WithEvents btnCompositionEdit As System.Windows.Forms.Button
    Friend WithEvents btnCompositionDelete As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnShowResult As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents lblScripts As System.Windows.Forms.Label
    Friend WithEvents cboScripts As System.Windows.Forms.ComboBox
    Friend WithEvents btnScriptNew As System.Windows.Forms.Button
    Friend WithEvents btnScriptEdit As System.Windows.Forms.Button
    Friend WithEvents btnScriptDelete As System.Windows.Forms.Button
    Friend WithEvents lblDevicelists As System.Windows.Forms.Label
    Friend WithEvents cboDevicelists As System.Windows.Forms.ComboBox
    Friend WithEvents btnDevicelistNew As System.Windows.Forms.Button
    Friend WithEvents btnDevicelistEdit As System.Windows.Forms.Button
    Friend WithEvents btnDevicelistDelete As System.Windows.Forms.Button
    Friend WithEvents lstComputers As System.Windows.Forms.ListBox
    Friend WithEvents lblListCount As System.Windows.Forms.Label
End Class
