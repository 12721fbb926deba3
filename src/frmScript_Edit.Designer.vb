<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScript_Edit
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScript_Edit))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pnlFooter_Buttons = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtScriptName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBrowse_Registry = New System.Windows.Forms.Button()
        Me.txtRegistryKey_Value = New System.Windows.Forms.TextBox()
        Me.txtRegistryKey_Key = New System.Windows.Forms.TextBox()
        Me.cboRegistryKey_Hive = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkRegistryKey_x86 = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.grpDataType = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.optType_File = New System.Windows.Forms.RadioButton()
        Me.optType_Registry = New System.Windows.Forms.RadioButton()
        Me.tabRequest_Registry = New System.Windows.Forms.TabPage()
        Me.tabRequest_File = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lbl_Title = New System.Windows.Forms.Label()
        Me.pnlFooter.SuspendLayout()
        Me.pnlFooter_Buttons.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.grpDataType.SuspendLayout()
        Me.tabRequest_Registry.SuspendLayout()
        Me.tabRequest_File.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlFooter.Controls.Add(Me.pnlFooter_Buttons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 458)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(684, 60)
        Me.pnlFooter.TabIndex = 204
        '
        'pnlFooter_Buttons
        '
        Me.pnlFooter_Buttons.Controls.Add(Me.btnSave)
        Me.pnlFooter_Buttons.Controls.Add(Me.btnClose)
        Me.pnlFooter_Buttons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlFooter_Buttons.Location = New System.Drawing.Point(226, 0)
        Me.pnlFooter_Buttons.Name = "pnlFooter_Buttons"
        Me.pnlFooter_Buttons.Size = New System.Drawing.Size(458, 60)
        Me.pnlFooter_Buttons.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.btnSave.Enabled = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(200, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 36)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(326, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 36)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'txtScriptName
        '
        Me.txtScriptName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScriptName.Location = New System.Drawing.Point(77, 88)
        Me.txtScriptName.Name = "txtScriptName"
        Me.txtScriptName.Size = New System.Drawing.Size(290, 22)
        Me.txtScriptName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(20, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 16)
        Me.Label1.TabIndex = 210
        Me.Label1.Text = "Title"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnBrowse_Registry)
        Me.GroupBox1.Controls.Add(Me.txtRegistryKey_Value)
        Me.GroupBox1.Controls.Add(Me.txtRegistryKey_Key)
        Me.GroupBox1.Controls.Add(Me.cboRegistryKey_Hive)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkRegistryKey_x86)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(639, 266)
        Me.GroupBox1.TabIndex = 223
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Registry Data"
        '
        'btnBrowse_Registry
        '
        Me.btnBrowse_Registry.BackColor = System.Drawing.Color.White
        Me.btnBrowse_Registry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse_Registry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse_Registry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.btnBrowse_Registry.Location = New System.Drawing.Point(590, 108)
        Me.btnBrowse_Registry.Name = "btnBrowse_Registry"
        Me.btnBrowse_Registry.Size = New System.Drawing.Size(28, 28)
        Me.btnBrowse_Registry.TabIndex = 221
        Me.btnBrowse_Registry.Text = "..."
        Me.btnBrowse_Registry.UseVisualStyleBackColor = False
        '
        'txtRegistryKey_Value
        '
        Me.txtRegistryKey_Value.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRegistryKey_Value.Location = New System.Drawing.Point(23, 165)
        Me.txtRegistryKey_Value.Name = "txtRegistryKey_Value"
        Me.txtRegistryKey_Value.Size = New System.Drawing.Size(253, 22)
        Me.txtRegistryKey_Value.TabIndex = 6
        '
        'txtRegistryKey_Key
        '
        Me.txtRegistryKey_Key.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRegistryKey_Key.Location = New System.Drawing.Point(23, 111)
        Me.txtRegistryKey_Key.Name = "txtRegistryKey_Key"
        Me.txtRegistryKey_Key.Size = New System.Drawing.Size(561, 22)
        Me.txtRegistryKey_Key.TabIndex = 5
        '
        'cboRegistryKey_Hive
        '
        Me.cboRegistryKey_Hive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegistryKey_Hive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRegistryKey_Hive.FormattingEnabled = True
        Me.cboRegistryKey_Hive.Location = New System.Drawing.Point(23, 54)
        Me.cboRegistryKey_Hive.Name = "cboRegistryKey_Hive"
        Me.cboRegistryKey_Hive.Size = New System.Drawing.Size(253, 24)
        Me.cboRegistryKey_Hive.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(20, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 16)
        Me.Label4.TabIndex = 220
        Me.Label4.Text = "Registry-Value"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(20, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 16)
        Me.Label3.TabIndex = 219
        Me.Label3.Text = "Registry-Key"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(20, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.TabIndex = 218
        Me.Label2.Text = "Registry-Hive"
        '
        'chkRegistryKey_x86
        '
        Me.chkRegistryKey_x86.AutoSize = True
        Me.chkRegistryKey_x86.Enabled = False
        Me.chkRegistryKey_x86.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRegistryKey_x86.Location = New System.Drawing.Point(23, 231)
        Me.chkRegistryKey_x86.Name = "chkRegistryKey_x86"
        Me.chkRegistryKey_x86.Size = New System.Drawing.Size(148, 20)
        Me.chkRegistryKey_x86.TabIndex = 7
        Me.chkRegistryKey_x86.Text = "x86-Key (Syswow64)"
        Me.chkRegistryKey_x86.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabRequest_Registry)
        Me.TabControl1.Controls.Add(Me.tabRequest_File)
        Me.TabControl1.Location = New System.Drawing.Point(13, 135)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(659, 307)
        Me.TabControl1.TabIndex = 225
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.grpDataType)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 25)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(651, 278)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'grpDataType
        '
        Me.grpDataType.Controls.Add(Me.Label9)
        Me.grpDataType.Controls.Add(Me.optType_File)
        Me.grpDataType.Controls.Add(Me.optType_Registry)
        Me.grpDataType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.grpDataType.Location = New System.Drawing.Point(6, 6)
        Me.grpDataType.Name = "grpDataType"
        Me.grpDataType.Size = New System.Drawing.Size(639, 266)
        Me.grpDataType.TabIndex = 229
        Me.grpDataType.TabStop = False
        Me.grpDataType.Text = "Data Type"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(20, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 225
        Me.Label9.Text = "Type"
        '
        'optType_File
        '
        Me.optType_File.AutoSize = True
        Me.optType_File.Enabled = False
        Me.optType_File.ForeColor = System.Drawing.Color.Black
        Me.optType_File.Location = New System.Drawing.Point(129, 59)
        Me.optType_File.Name = "optType_File"
        Me.optType_File.Size = New System.Drawing.Size(116, 20)
        Me.optType_File.TabIndex = 6
        Me.optType_File.Text = "File Information"
        Me.optType_File.UseVisualStyleBackColor = True
        '
        'optType_Registry
        '
        Me.optType_Registry.AutoSize = True
        Me.optType_Registry.ForeColor = System.Drawing.Color.Black
        Me.optType_Registry.Location = New System.Drawing.Point(129, 36)
        Me.optType_Registry.Name = "optType_Registry"
        Me.optType_Registry.Size = New System.Drawing.Size(108, 20)
        Me.optType_Registry.TabIndex = 5
        Me.optType_Registry.Text = "Registry Data"
        Me.optType_Registry.UseVisualStyleBackColor = True
        '
        'tabRequest_Registry
        '
        Me.tabRequest_Registry.Controls.Add(Me.GroupBox1)
        Me.tabRequest_Registry.Location = New System.Drawing.Point(4, 25)
        Me.tabRequest_Registry.Name = "tabRequest_Registry"
        Me.tabRequest_Registry.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRequest_Registry.Size = New System.Drawing.Size(651, 278)
        Me.tabRequest_Registry.TabIndex = 2
        Me.tabRequest_Registry.Text = "Registry Data"
        Me.tabRequest_Registry.UseVisualStyleBackColor = True
        '
        'tabRequest_File
        '
        Me.tabRequest_File.Controls.Add(Me.GroupBox2)
        Me.tabRequest_File.Location = New System.Drawing.Point(4, 25)
        Me.tabRequest_File.Name = "tabRequest_File"
        Me.tabRequest_File.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRequest_File.Size = New System.Drawing.Size(651, 278)
        Me.tabRequest_File.TabIndex = 3
        Me.tabRequest_File.Text = "File Data"
        Me.tabRequest_File.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(639, 266)
        Me.GroupBox2.TabIndex = 224
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "File Information"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(20, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(306, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "This option is currently not available in this version."
        '
        'lbl_Title
        '
        Me.lbl_Title.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lbl_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Title.ForeColor = System.Drawing.Color.White
        Me.lbl_Title.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(684, 60)
        Me.lbl_Title.TabIndex = 226
        Me.lbl_Title.Text = "Edit Script"
        Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmScript_Edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(684, 518)
        Me.Controls.Add(Me.lbl_Title)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtScriptName)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScript_Edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TELESCOPIO"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter_Buttons.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.grpDataType.ResumeLayout(False)
        Me.grpDataType.PerformLayout()
        Me.tabRequest_Registry.ResumeLayout(False)
        Me.tabRequest_File.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter_Buttons As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtScriptName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRegistryKey_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtRegistryKey_Key As System.Windows.Forms.TextBox
    Friend WithEvents cboRegistryKey_Hive As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkRegistryKey_x86 As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabRequest_Registry As System.Windows.Forms.TabPage
    Friend WithEvents tabRequest_File As System.Windows.Forms.TabPage
    Friend WithEvents optType_File As System.Windows.Forms.RadioButton
    Friend WithEvents optType_Registry As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpDataType As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse_Registry As System.Windows.Forms.Button
    Friend WithEvents lbl_Title As System.Windows.Forms.Label
End Class
