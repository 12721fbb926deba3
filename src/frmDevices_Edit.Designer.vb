<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevices_Edit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDevicelistName = New System.Windows.Forms.Label()
        Me.txtDevicelistName = New System.Windows.Forms.TextBox()
        Me.lstComputers = New System.Windows.Forms.ListBox()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.btnAddDevice = New System.Windows.Forms.Button()
        Me.btnRemoveDevice = New System.Windows.Forms.Button()
        Me.btnScanDomain = New System.Windows.Forms.Button()
        Me.chkIgnoreServers = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDevicelistName
        '
        Me.lblDevicelistName.Location = New System.Drawing.Point(12, 15)
        Me.lblDevicelistName.Name = "lblDevicelistName"
        Me.lblDevicelistName.Size = New System.Drawing.Size(60, 20)
        Me.lblDevicelistName.Text = "Title"
        '
        'txtDevicelistName
        '
        Me.txtDevicelistName.Location = New System.Drawing.Point(80, 12)
        Me.txtDevicelistName.Name = "txtDevicelistName"
        Me.txtDevicelistName.Size = New System.Drawing.Size(250, 22)
        '
        'lstComputers
        '
        Me.lstComputers.Location = New System.Drawing.Point(12, 46)
        Me.lstComputers.Name = "lstComputers"
        Me.lstComputers.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstComputers.Size = New System.Drawing.Size(318, 264)
        '
        'lblListCount
        '
        Me.lblListCount.Location = New System.Drawing.Point(12, 316)
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Size = New System.Drawing.Size(318, 20)
        '
        'btnAddDevice
        '
        Me.btnAddDevice.Location = New System.Drawing.Point(340, 46)
        Me.btnAddDevice.Name = "btnAddDevice"
        Me.btnAddDevice.Size = New System.Drawing.Size(140, 28)
        Me.btnAddDevice.Text = "Add device"
        '
        'btnRemoveDevice
        '
        Me.btnRemoveDevice.Location = New System.Drawing.Point(340, 80)
        Me.btnRemoveDevice.Name = "btnRemoveDevice"
        Me.btnRemoveDevice.Size = New System.Drawing.Size(140, 28)
        Me.btnRemoveDevice.Text = "Remove"
        '
        'btnScanDomain
        '
        Me.btnScanDomain.Location = New System.Drawing.Point(340, 130)
        Me.btnScanDomain.Name = "btnScanDomain"
        Me.btnScanDomain.Size = New System.Drawing.Size(140, 28)
        Me.btnScanDomain.Text = "Scan domain"
        '
        'chkIgnoreServers
        '
        Me.chkIgnoreServers.Location = New System.Drawing.Point(340, 162)
        Me.chkIgnoreServers.Name = "chkIgnoreServers"
        Me.chkIgnoreServers.Size = New System.Drawing.Size(140, 24)
        Me.chkIgnoreServers.Text = "Ignore servers"
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(234, 346)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 36)
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(360, 346)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 36)
        Me.btnClose.Text = "Close"
        '
        'frmDevices_Edit
        '
        Me.ClientSize = New System.Drawing.Size(494, 394)
        Me.Controls.Add(Me.lblDevicelistName)
        Me.Controls.Add(Me.txtDevicelistName)
        Me.Controls.Add(Me.lstComputers)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.btnAddDevice)
        Me.Controls.Add(Me.btnRemoveDevice)
        Me.Controls.Add(Me.btnScanDomain)
        Me.Controls.Add(Me.chkIgnoreServers)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDevices_Edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELESCOPIO - Edit Devicelist"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblDevicelistName As System.Windows.Forms.Label
    Friend WithEvents txtDevicelistName As System.Windows.Forms.TextBox
    Friend WithEvents lstComputers As System.Windows.Forms.ListBox
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents btnAddDevice As System.Windows.Forms.Button
    Friend WithEvents btnRemoveDevice As System.Windows.Forms.Button
    Friend WithEvents btnScanDomain As System.Windows.Forms.Button
    Friend WithEvents chkIgnoreServers As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
