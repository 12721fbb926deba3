<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystem
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrDelay = New System.Windows.Forms.Timer(Me.components)
        '
        'frmSystem
        '
        Me.Name = "frmSystem"
        Me.ShowInTaskbar = False
    End Sub
    Friend WithEvents tmrDelay As System.Windows.Forms.Timer
End Class
