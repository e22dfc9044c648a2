<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMonitor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelRpm = New System.Windows.Forms.Label()
        Me.TimerMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelRpm)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(196, 76)
        Me.GroupBox1.Text = "Engine rpm"
        '
        'LabelRpm
        '
        Me.LabelRpm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelRpm.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.LabelRpm.Name = "LabelRpm"
        Me.LabelRpm.Text = "---"
        Me.LabelRpm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerMonitor
        '
        Me.TimerMonitor.Enabled = True
        Me.TimerMonitor.Interval = 250
        '
        'FormMonitor
        '
        Me.ClientSize = New System.Drawing.Size(220, 100)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormMonitor"
        Me.Text = "Monitor"
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelRpm As System.Windows.Forms.Label
    Friend WithEvents TimerMonitor As System.Windows.Forms.Timer
End Class
