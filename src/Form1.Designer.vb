<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintIgnitionMap1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintIgnitionMap2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMiscToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBoxFTconnect = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBoxAVRconnect = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBoxSoftwareVer = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelFileName = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.ButtonRead = New System.Windows.Forms.Button()
        Me.LabelRead = New System.Windows.Forms.Label()
        Me.ButtonProgram = New System.Windows.Forms.Button()
        Me.LabelProgram = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabIgnMap1 = New System.Windows.Forms.TabPage()
        Me.GroupBoxIgnMap1 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NrIgnPointsMap1 = New System.Windows.Forms.NumericUpDown()
        Me.ButtonIgn1Plus = New System.Windows.Forms.Button()
        Me.ButtonIgn1Minus = New System.Windows.Forms.Button()
        Me.Label384 = New System.Windows.Forms.Label()
        Me.CopyMap1ToMap2 = New System.Windows.Forms.Button()
        Me.Label275 = New System.Windows.Forms.Label()
        Me.Label276 = New System.Windows.Forms.Label()
        Me.Label277 = New System.Windows.Forms.Label()
        Me.CheckBoxCompareWithMap2 = New System.Windows.Forms.CheckBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabIgnMap2 = New System.Windows.Forms.TabPage()
        Me.GroupBoxIgnMap2 = New System.Windows.Forms.GroupBox()
        Me.Label278 = New System.Windows.Forms.Label()
        Me.NrIgnPointsMap2 = New System.Windows.Forms.NumericUpDown()
        Me.ButtonIgn2Plus = New System.Windows.Forms.Button()
        Me.ButtonIgn2Minus = New System.Windows.Forms.Button()
        Me.Label279 = New System.Windows.Forms.Label()
        Me.CopyMap2ToMap1 = New System.Windows.Forms.Button()
        Me.Label280 = New System.Windows.Forms.Label()
        Me.Label281 = New System.Windows.Forms.Label()
        Me.Label282 = New System.Windows.Forms.Label()
        Me.CheckBoxCompareWithMap1 = New System.Windows.Forms.CheckBox()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Misc = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.StaticAngle = New System.Windows.Forms.NumericUpDown()
        Me.Label283 = New System.Windows.Forms.Label()
        Me.RevLimit1 = New System.Windows.Forms.NumericUpDown()
        Me.Label284 = New System.Windows.Forms.Label()
        Me.RevLimit2 = New System.Windows.Forms.NumericUpDown()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.DelayComp = New System.Windows.Forms.NumericUpDown()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.IgnitionMap = New System.Windows.Forms.NumericUpDown()
        Me.MapSwitch = New System.Windows.Forms.CheckBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Advance = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.KillTime = New System.Windows.Forms.NumericUpDown()
        Me.ChargeBoost = New System.Windows.Forms.CheckBox()
        Me.LabelPulsesPerRev = New System.Windows.Forms.Label()
        Me.PulsesPerRev = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TriggerMode = New System.Windows.Forms.NumericUpDown()
        Me.EnableHighLevelStop = New System.Windows.Forms.CheckBox()
        Me.GroupBoxKickback = New System.Windows.Forms.GroupBox()
        Me.KickbackEnable = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LobeLength = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MinStartingRpm = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StartingRetard = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.ComboGPO1 = New System.Windows.Forms.ComboBox()
        Me.Gpo1Invert = New System.Windows.Forms.CheckBox()
        Me.PanelPJ2 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PanelGpo1Left = New System.Windows.Forms.Panel()
        Me.LabelGpo1Left = New System.Windows.Forms.Label()
        Me.PanelGpo1Center = New System.Windows.Forms.Panel()
        Me.LabelGpo1Center = New System.Windows.Forms.Label()
        Me.PanelGpo1Righ = New System.Windows.Forms.Panel()
        Me.LabelGpo1Right = New System.Windows.Forms.Label()
        Me.Gpo1Rpm1 = New System.Windows.Forms.NumericUpDown()
        Me.Gpo1Rpm2 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.Gpo2Invert = New System.Windows.Forms.CheckBox()
        Me.PanelGpo2Left = New System.Windows.Forms.Panel()
        Me.LabelGpo2Left = New System.Windows.Forms.Label()
        Me.PanelGpo2Center = New System.Windows.Forms.Panel()
        Me.LabelGpo2Center = New System.Windows.Forms.Label()
        Me.PanelGpo2Righ = New System.Windows.Forms.Panel()
        Me.LabelGpo2Right = New System.Windows.Forms.Label()
        Me.Gpo2Rpm1 = New System.Windows.Forms.NumericUpDown()
        Me.Gpo2Rpm2 = New System.Windows.Forms.NumericUpDown()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MonitorToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Size = New System.Drawing.Size(900, 24)
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem1, Me.PageSetupToolStripMenuItem, Me.PrintIgnitionMap1ToolStripMenuItem, Me.PrintIgnitionMap2ToolStripMenuItem, Me.PrintMiscToolStripMenuItem})
        Me.FileToolStripMenuItem.Text = "File"
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Text = "New"
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Text = "Open"
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        '
        'SaveToolStripMenuItem1
        '
        Me.SaveToolStripMenuItem1.Text = "Save"
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        '
        'PageSetupToolStripMenuItem
        '
        Me.PageSetupToolStripMenuItem.Text = "Page setup"
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        '
        'PrintIgnitionMap1ToolStripMenuItem
        '
        Me.PrintIgnitionMap1ToolStripMenuItem.Text = "Print ignition map 1"
        Me.PrintIgnitionMap1ToolStripMenuItem.Name = "PrintIgnitionMap1ToolStripMenuItem"
        '
        'PrintIgnitionMap2ToolStripMenuItem
        '
        Me.PrintIgnitionMap2ToolStripMenuItem.Text = "Print ignition map 2"
        Me.PrintIgnitionMap2ToolStripMenuItem.Name = "PrintIgnitionMap2ToolStripMenuItem"
        '
        'PrintMiscToolStripMenuItem
        '
        Me.PrintMiscToolStripMenuItem.Text = "Print misc"
        Me.PrintMiscToolStripMenuItem.Name = "PrintMiscToolStripMenuItem"
        '
        'MonitorToolStripMenuItem
        '
        Me.MonitorToolStripMenuItem.Text = "Monitor"
        Me.MonitorToolStripMenuItem.Name = "MonitorToolStripMenuItem"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Text = "About"
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxFTconnect)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 30)
        Me.GroupBox2.Size = New System.Drawing.Size(130, 50)
        Me.GroupBox2.Text = "FTDI cable"
        Me.GroupBox2.Name = "GroupBox2"
        '
        'TextBoxFTconnect
        '
        Me.TextBoxFTconnect.BackColor = System.Drawing.Color.Salmon
        Me.TextBoxFTconnect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFTconnect.Location = New System.Drawing.Point(8, 19)
        Me.TextBoxFTconnect.Size = New System.Drawing.Size(114, 22)
        Me.TextBoxFTconnect.Text = "not connected"
        Me.TextBoxFTconnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TextBoxFTconnect.Name = "TextBoxFTconnect"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBoxAVRconnect)
        Me.GroupBox3.Location = New System.Drawing.Point(148, 30)
        Me.GroupBox3.Size = New System.Drawing.Size(130, 50)
        Me.GroupBox3.Text = "Unit"
        Me.GroupBox3.Name = "GroupBox3"
        '
        'TextBoxAVRconnect
        '
        Me.TextBoxAVRconnect.BackColor = System.Drawing.Color.Salmon
        Me.TextBoxAVRconnect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxAVRconnect.Location = New System.Drawing.Point(8, 19)
        Me.TextBoxAVRconnect.Size = New System.Drawing.Size(114, 22)
        Me.TextBoxAVRconnect.Text = "not connected"
        Me.TextBoxAVRconnect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TextBoxAVRconnect.Name = "TextBoxAVRconnect"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBoxSoftwareVer)
        Me.GroupBox4.Location = New System.Drawing.Point(284, 30)
        Me.GroupBox4.Size = New System.Drawing.Size(130, 50)
        Me.GroupBox4.Text = "Software version"
        Me.GroupBox4.Name = "GroupBox4"
        '
        'TextBoxSoftwareVer
        '
        Me.TextBoxSoftwareVer.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxSoftwareVer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSoftwareVer.Location = New System.Drawing.Point(8, 19)
        Me.TextBoxSoftwareVer.Size = New System.Drawing.Size(114, 22)
        Me.TextBoxSoftwareVer.Text = ""
        Me.TextBoxSoftwareVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TextBoxSoftwareVer.Name = "TextBoxSoftwareVer"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelFileName)
        Me.GroupBox1.Location = New System.Drawing.Point(420, 30)
        Me.GroupBox1.Size = New System.Drawing.Size(160, 50)
        Me.GroupBox1.Text = "File"
        Me.GroupBox1.Name = "GroupBox1"
        '
        'LabelFileName
        '
        Me.LabelFileName.BackColor = System.Drawing.Color.Gainsboro
        Me.LabelFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelFileName.Location = New System.Drawing.Point(8, 19)
        Me.LabelFileName.Size = New System.Drawing.Size(144, 22)
        Me.LabelFileName.Text = ""
        Me.LabelFileName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelFileName.Name = "LabelFileName"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.LabelDescription)
        Me.GroupBox7.Location = New System.Drawing.Point(586, 30)
        Me.GroupBox7.Size = New System.Drawing.Size(150, 50)
        Me.GroupBox7.Text = "Description"
        Me.GroupBox7.Name = "GroupBox7"
        '
        'LabelDescription
        '
        Me.LabelDescription.BackColor = System.Drawing.Color.Gainsboro
        Me.LabelDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDescription.Location = New System.Drawing.Point(8, 19)
        Me.LabelDescription.Size = New System.Drawing.Size(134, 22)
        Me.LabelDescription.Text = ""
        Me.LabelDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelDescription.Name = "LabelDescription"
        '
        'ButtonRead
        '
        Me.ButtonRead.Location = New System.Drawing.Point(744, 32)
        Me.ButtonRead.Size = New System.Drawing.Size(70, 23)
        Me.ButtonRead.Text = "Read"
        Me.ButtonRead.Enabled = False
        Me.ButtonRead.Name = "ButtonRead"
        '
        'LabelRead
        '
        Me.LabelRead.BackColor = System.Drawing.Color.Gainsboro
        Me.LabelRead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelRead.Location = New System.Drawing.Point(818, 32)
        Me.LabelRead.Size = New System.Drawing.Size(70, 22)
        Me.LabelRead.Text = "---"
        Me.LabelRead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelRead.Name = "LabelRead"
        '
        'ButtonProgram
        '
        Me.ButtonProgram.Location = New System.Drawing.Point(744, 58)
        Me.ButtonProgram.Size = New System.Drawing.Size(70, 23)
        Me.ButtonProgram.Text = "Program"
        Me.ButtonProgram.Enabled = False
        Me.ButtonProgram.Name = "ButtonProgram"
        '
        'LabelProgram
        '
        Me.LabelProgram.BackColor = System.Drawing.Color.Gainsboro
        Me.LabelProgram.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelProgram.Location = New System.Drawing.Point(818, 58)
        Me.LabelProgram.Size = New System.Drawing.Size(70, 22)
        Me.LabelProgram.Text = "---"
        Me.LabelProgram.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelProgram.Name = "LabelProgram"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(12, 86)
        Me.ProgressBar.Size = New System.Drawing.Size(876, 8)
        Me.ProgressBar.Visible = False
        Me.ProgressBar.Name = "ProgressBar"
        '
        'TabControl
        '
        Me.TabControl.TabPages.Add(Me.TabIgnMap1)
        Me.TabControl.TabPages.Add(Me.TabIgnMap2)
        Me.TabControl.TabPages.Add(Me.Misc)
        Me.TabControl.Location = New System.Drawing.Point(12, 98)
        Me.TabControl.Size = New System.Drawing.Size(876, 500)
        Me.TabControl.Name = "TabControl"
        '
        'TabIgnMap1
        '
        Me.TabIgnMap1.Controls.Add(Me.GroupBoxIgnMap1)
        Me.TabIgnMap1.Controls.Add(Me.CheckBoxCompareWithMap2)
        Me.TabIgnMap1.Controls.Add(Me.Chart1)
        Me.TabIgnMap1.Text = "Ignition map 1"
        Me.TabIgnMap1.Name = "TabIgnMap1"
        '
        'GroupBoxIgnMap1
        '
        Me.GroupBoxIgnMap1.Controls.Add(Me.Label13)
        Me.GroupBoxIgnMap1.Controls.Add(Me.NrIgnPointsMap1)
        Me.GroupBoxIgnMap1.Controls.Add(Me.ButtonIgn1Plus)
        Me.GroupBoxIgnMap1.Controls.Add(Me.ButtonIgn1Minus)
        Me.GroupBoxIgnMap1.Controls.Add(Me.Label384)
        Me.GroupBoxIgnMap1.Controls.Add(Me.CopyMap1ToMap2)
        Me.GroupBoxIgnMap1.Controls.Add(Me.Label275)
        Me.GroupBoxIgnMap1.Controls.Add(Me.Label276)
        Me.GroupBoxIgnMap1.Controls.Add(Me.Label277)
        Me.GroupBoxIgnMap1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxIgnMap1.Size = New System.Drawing.Size(852, 132)
        Me.GroupBoxIgnMap1.Text = "Ignition map #1"
        Me.GroupBoxIgnMap1.Name = "GroupBoxIgnMap1"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 24)
        Me.Label13.Text = "Points in use"
        Me.Label13.Name = "Label13"
        '
        'NrIgnPointsMap1
        '
        Me.NrIgnPointsMap1.Location = New System.Drawing.Point(92, 21)
        Me.NrIgnPointsMap1.Size = New System.Drawing.Size(45, 20)
        Me.NrIgnPointsMap1.Maximum = 15
        Me.NrIgnPointsMap1.Name = "NrIgnPointsMap1"
        '
        'ButtonIgn1Plus
        '
        Me.ButtonIgn1Plus.Location = New System.Drawing.Point(150, 19)
        Me.ButtonIgn1Plus.Size = New System.Drawing.Size(28, 23)
        Me.ButtonIgn1Plus.Text = "+"
        Me.ButtonIgn1Plus.Name = "ButtonIgn1Plus"
        '
        'ButtonIgn1Minus
        '
        Me.ButtonIgn1Minus.Location = New System.Drawing.Point(180, 19)
        Me.ButtonIgn1Minus.Size = New System.Drawing.Size(28, 23)
        Me.ButtonIgn1Minus.Text = "-"
        Me.ButtonIgn1Minus.Name = "ButtonIgn1Minus"
        '
        'Label384
        '
        Me.Label384.AutoSize = True
        Me.Label384.Location = New System.Drawing.Point(212, 24)
        Me.Label384.Text = "all angles"
        Me.Label384.Name = "Label384"
        '
        'CopyMap1ToMap2
        '
        Me.CopyMap1ToMap2.Location = New System.Drawing.Point(690, 19)
        Me.CopyMap1ToMap2.Size = New System.Drawing.Size(150, 23)
        Me.CopyMap1ToMap2.Text = "Copy map 1 to map 2"
        Me.CopyMap1ToMap2.Name = "CopyMap1ToMap2"
        '
        'Label275
        '
        Me.Label275.AutoSize = True
        Me.Label275.Location = New System.Drawing.Point(10, 64)
        Me.Label275.Text = "Point"
        Me.Label275.Name = "Label275"
        '
        'Label276
        '
        Me.Label276.AutoSize = True
        Me.Label276.Location = New System.Drawing.Point(10, 83)
        Me.Label276.Text = "Rpm"
        Me.Label276.Name = "Label276"
        '
        'Label277
        '
        Me.Label277.AutoSize = True
        Me.Label277.Location = New System.Drawing.Point(10, 103)
        Me.Label277.Text = "Angle (deg)"
        Me.Label277.Name = "Label277"
        '
        'CheckBoxCompareWithMap2
        '
        Me.CheckBoxCompareWithMap2.AutoSize = True
        Me.CheckBoxCompareWithMap2.Location = New System.Drawing.Point(10, 144)
        Me.CheckBoxCompareWithMap2.Text = "Compare with map 2"
        Me.CheckBoxCompareWithMap2.Name = "CheckBoxCompareWithMap2"
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Location = New System.Drawing.Point(6, 166)
        Me.Chart1.Size = New System.Drawing.Size(852, 302)
        Me.Chart1.Name = "Chart1"
        '
        'TabIgnMap2
        '
        Me.TabIgnMap2.Controls.Add(Me.GroupBoxIgnMap2)
        Me.TabIgnMap2.Controls.Add(Me.CheckBoxCompareWithMap1)
        Me.TabIgnMap2.Controls.Add(Me.Chart2)
        Me.TabIgnMap2.Text = "Ignition map 2"
        Me.TabIgnMap2.Name = "TabIgnMap2"
        '
        'GroupBoxIgnMap2
        '
        Me.GroupBoxIgnMap2.Controls.Add(Me.Label278)
        Me.GroupBoxIgnMap2.Controls.Add(Me.NrIgnPointsMap2)
        Me.GroupBoxIgnMap2.Controls.Add(Me.ButtonIgn2Plus)
        Me.GroupBoxIgnMap2.Controls.Add(Me.ButtonIgn2Minus)
        Me.GroupBoxIgnMap2.Controls.Add(Me.Label279)
        Me.GroupBoxIgnMap2.Controls.Add(Me.CopyMap2ToMap1)
        Me.GroupBoxIgnMap2.Controls.Add(Me.Label280)
        Me.GroupBoxIgnMap2.Controls.Add(Me.Label281)
        Me.GroupBoxIgnMap2.Controls.Add(Me.Label282)
        Me.GroupBoxIgnMap2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxIgnMap2.Size = New System.Drawing.Size(852, 132)
        Me.GroupBoxIgnMap2.Text = "Ignition map #2"
        Me.GroupBoxIgnMap2.Name = "GroupBoxIgnMap2"
        '
        'Label278
        '
        Me.Label278.AutoSize = True
        Me.Label278.Location = New System.Drawing.Point(10, 24)
        Me.Label278.Text = "Points in use"
        Me.Label278.Name = "Label278"
        '
        'NrIgnPointsMap2
        '
        Me.NrIgnPointsMap2.Location = New System.Drawing.Point(92, 21)
        Me.NrIgnPointsMap2.Size = New System.Drawing.Size(45, 20)
        Me.NrIgnPointsMap2.Maximum = 15
        Me.NrIgnPointsMap2.Name = "NrIgnPointsMap2"
        '
        'ButtonIgn2Plus
        '
        Me.ButtonIgn2Plus.Location = New System.Drawing.Point(150, 19)
        Me.ButtonIgn2Plus.Size = New System.Drawing.Size(28, 23)
        Me.ButtonIgn2Plus.Text = "+"
        Me.ButtonIgn2Plus.Name = "ButtonIgn2Plus"
        '
        'ButtonIgn2Minus
        '
        Me.ButtonIgn2Minus.Location = New System.Drawing.Point(180, 19)
        Me.ButtonIgn2Minus.Size = New System.Drawing.Size(28, 23)
        Me.ButtonIgn2Minus.Text = "-"
        Me.ButtonIgn2Minus.Name = "ButtonIgn2Minus"
        '
        'Label279
        '
        Me.Label279.AutoSize = True
        Me.Label279.Location = New System.Drawing.Point(212, 24)
        Me.Label279.Text = "all angles"
        Me.Label279.Name = "Label279"
        '
        'CopyMap2ToMap1
        '
        Me.CopyMap2ToMap1.Location = New System.Drawing.Point(690, 19)
        Me.CopyMap2ToMap1.Size = New System.Drawing.Size(150, 23)
        Me.CopyMap2ToMap1.Text = "Copy map 2 to map 1"
        Me.CopyMap2ToMap1.Name = "CopyMap2ToMap1"
        '
        'Label280
        '
        Me.Label280.AutoSize = True
        Me.Label280.Location = New System.Drawing.Point(10, 64)
        Me.Label280.Text = "Point"
        Me.Label280.Name = "Label280"
        '
        'Label281
        '
        Me.Label281.AutoSize = True
        Me.Label281.Location = New System.Drawing.Point(10, 83)
        Me.Label281.Text = "Rpm"
        Me.Label281.Name = "Label281"
        '
        'Label282
        '
        Me.Label282.AutoSize = True
        Me.Label282.Location = New System.Drawing.Point(10, 103)
        Me.Label282.Text = "Angle (deg)"
        Me.Label282.Name = "Label282"
        '
        'CheckBoxCompareWithMap1
        '
        Me.CheckBoxCompareWithMap1.AutoSize = True
        Me.CheckBoxCompareWithMap1.Location = New System.Drawing.Point(10, 144)
        Me.CheckBoxCompareWithMap1.Text = "Compare with map 1"
        Me.CheckBoxCompareWithMap1.Name = "CheckBoxCompareWithMap1"
        '
        'Chart2
        '
        ChartArea2.Name = "ChartArea2"
        Me.Chart2.ChartAreas.Add(ChartArea2)
        Series2.Name = "Series2"
        Me.Chart2.Series.Add(Series2)
        Me.Chart2.Location = New System.Drawing.Point(6, 166)
        Me.Chart2.Size = New System.Drawing.Size(852, 302)
        Me.Chart2.Name = "Chart2"
        '
        'Misc
        '
        Me.Misc.Controls.Add(Me.GroupBox9)
        Me.Misc.Controls.Add(Me.GroupBoxKickback)
        Me.Misc.Controls.Add(Me.GroupBox8)
        Me.Misc.Controls.Add(Me.GroupBox23)
        Me.Misc.Text = "Misc"
        Me.Misc.Name = "Misc"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label89)
        Me.GroupBox9.Controls.Add(Me.StaticAngle)
        Me.GroupBox9.Controls.Add(Me.Label283)
        Me.GroupBox9.Controls.Add(Me.RevLimit1)
        Me.GroupBox9.Controls.Add(Me.Label284)
        Me.GroupBox9.Controls.Add(Me.RevLimit2)
        Me.GroupBox9.Controls.Add(Me.Label84)
        Me.GroupBox9.Controls.Add(Me.DelayComp)
        Me.GroupBox9.Controls.Add(Me.Label86)
        Me.GroupBox9.Controls.Add(Me.IgnitionMap)
        Me.GroupBox9.Controls.Add(Me.MapSwitch)
        Me.GroupBox9.Controls.Add(Me.Label82)
        Me.GroupBox9.Controls.Add(Me.Advance)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.KillTime)
        Me.GroupBox9.Controls.Add(Me.ChargeBoost)
        Me.GroupBox9.Controls.Add(Me.LabelPulsesPerRev)
        Me.GroupBox9.Controls.Add(Me.PulsesPerRev)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.TriggerMode)
        Me.GroupBox9.Controls.Add(Me.EnableHighLevelStop)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox9.Size = New System.Drawing.Size(420, 352)
        Me.GroupBox9.Text = "General"
        Me.GroupBox9.Name = "GroupBox9"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(12, 26)
        Me.Label89.Text = "Static angle (deg)"
        Me.Label89.Name = "Label89"
        '
        'StaticAngle
        '
        Me.StaticAngle.Location = New System.Drawing.Point(220, 24)
        Me.StaticAngle.Size = New System.Drawing.Size(90, 20)
        Me.StaticAngle.DecimalPlaces = 1
        Me.StaticAngle.Increment = 0.1D
        Me.StaticAngle.Maximum = 60
        Me.StaticAngle.Name = "StaticAngle"
        '
        'Label283
        '
        Me.Label283.AutoSize = True
        Me.Label283.Location = New System.Drawing.Point(12, 53)
        Me.Label283.Text = "Rev limit 1 (rpm)"
        Me.Label283.Name = "Label283"
        '
        'RevLimit1
        '
        Me.RevLimit1.Location = New System.Drawing.Point(220, 51)
        Me.RevLimit1.Size = New System.Drawing.Size(90, 20)
        Me.RevLimit1.Increment = 100
        Me.RevLimit1.Maximum = 20000
        Me.RevLimit1.Name = "RevLimit1"
        '
        'Label284
        '
        Me.Label284.AutoSize = True
        Me.Label284.Location = New System.Drawing.Point(12, 80)
        Me.Label284.Text = "Rev limit 2 (rpm)"
        Me.Label284.Name = "Label284"
        '
        'RevLimit2
        '
        Me.RevLimit2.Location = New System.Drawing.Point(220, 78)
        Me.RevLimit2.Size = New System.Drawing.Size(90, 20)
        Me.RevLimit2.Increment = 100
        Me.RevLimit2.Maximum = 20000
        Me.RevLimit2.Name = "RevLimit2"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(12, 107)
        Me.Label84.Text = "Delay compensation"
        Me.Label84.Name = "Label84"
        '
        'DelayComp
        '
        Me.DelayComp.Location = New System.Drawing.Point(220, 105)
        Me.DelayComp.Size = New System.Drawing.Size(90, 20)
        Me.DelayComp.Maximum = 255
        Me.DelayComp.Name = "DelayComp"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(12, 134)
        Me.Label86.Text = "Ignition map"
        Me.Label86.Name = "Label86"
        '
        'IgnitionMap
        '
        Me.IgnitionMap.Location = New System.Drawing.Point(220, 132)
        Me.IgnitionMap.Size = New System.Drawing.Size(90, 20)
        Me.IgnitionMap.Maximum = 2
        Me.IgnitionMap.Minimum = 1
        Me.IgnitionMap.Name = "IgnitionMap"
        '
        'MapSwitch
        '
        Me.MapSwitch.AutoSize = True
        Me.MapSwitch.Location = New System.Drawing.Point(12, 159)
        Me.MapSwitch.Text = "Map switch"
        Me.MapSwitch.Name = "MapSwitch"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(12, 188)
        Me.Label82.Text = "Advance (deg)"
        Me.Label82.Name = "Label82"
        '
        'Advance
        '
        Me.Advance.Location = New System.Drawing.Point(220, 186)
        Me.Advance.Size = New System.Drawing.Size(90, 20)
        Me.Advance.DecimalPlaces = 1
        Me.Advance.Increment = 0.1D
        Me.Advance.Maximum = 12.7D
        Me.Advance.Minimum = -12.8D
        Me.Advance.Name = "Advance"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 215)
        Me.Label7.Text = "Kill time"
        Me.Label7.Name = "Label7"
        '
        'KillTime
        '
        Me.KillTime.Location = New System.Drawing.Point(220, 213)
        Me.KillTime.Size = New System.Drawing.Size(90, 20)
        Me.KillTime.Maximum = 255
        Me.KillTime.Name = "KillTime"
        '
        'ChargeBoost
        '
        Me.ChargeBoost.AutoSize = True
        Me.ChargeBoost.Location = New System.Drawing.Point(12, 240)
        Me.ChargeBoost.Text = "Charge boost"
        Me.ChargeBoost.Name = "ChargeBoost"
        '
        'LabelPulsesPerRev
        '
        Me.LabelPulsesPerRev.AutoSize = True
        Me.LabelPulsesPerRev.Location = New System.Drawing.Point(12, 269)
        Me.LabelPulsesPerRev.Text = "Pulses per revolution"
        Me.LabelPulsesPerRev.Name = "LabelPulsesPerRev"
        '
        'PulsesPerRev
        '
        Me.PulsesPerRev.Location = New System.Drawing.Point(220, 267)
        Me.PulsesPerRev.Size = New System.Drawing.Size(90, 20)
        Me.PulsesPerRev.Maximum = 255
        Me.PulsesPerRev.Minimum = 1
        Me.PulsesPerRev.Name = "PulsesPerRev"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 296)
        Me.Label8.Text = "Trigger mode"
        Me.Label8.Name = "Label8"
        '
        'TriggerMode
        '
        Me.TriggerMode.Location = New System.Drawing.Point(220, 294)
        Me.TriggerMode.Size = New System.Drawing.Size(90, 20)
        Me.TriggerMode.Maximum = 255
        Me.TriggerMode.Name = "TriggerMode"
        '
        'EnableHighLevelStop
        '
        Me.EnableHighLevelStop.AutoSize = True
        Me.EnableHighLevelStop.Location = New System.Drawing.Point(12, 321)
        Me.EnableHighLevelStop.Text = "High level stop"
        Me.EnableHighLevelStop.Name = "EnableHighLevelStop"
        '
        'GroupBoxKickback
        '
        Me.GroupBoxKickback.Controls.Add(Me.KickbackEnable)
        Me.GroupBoxKickback.Controls.Add(Me.Label1)
        Me.GroupBoxKickback.Controls.Add(Me.LobeLength)
        Me.GroupBoxKickback.Controls.Add(Me.Label2)
        Me.GroupBoxKickback.Controls.Add(Me.MinStartingRpm)
        Me.GroupBoxKickback.Controls.Add(Me.Label3)
        Me.GroupBoxKickback.Controls.Add(Me.StartingRetard)
        Me.GroupBoxKickback.Location = New System.Drawing.Point(432, 6)
        Me.GroupBoxKickback.Size = New System.Drawing.Size(426, 130)
        Me.GroupBoxKickback.Text = "Kick-back"
        Me.GroupBoxKickback.Name = "GroupBoxKickback"
        '
        'KickbackEnable
        '
        Me.KickbackEnable.AutoSize = True
        Me.KickbackEnable.Location = New System.Drawing.Point(12, 22)
        Me.KickbackEnable.Text = "Enable"
        Me.KickbackEnable.Name = "KickbackEnable"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 52)
        Me.Label1.Text = "Lobe length (deg)"
        Me.Label1.Name = "Label1"
        '
        'LobeLength
        '
        Me.LobeLength.Location = New System.Drawing.Point(220, 50)
        Me.LobeLength.Size = New System.Drawing.Size(90, 20)
        Me.LobeLength.DecimalPlaces = 1
        Me.LobeLength.Enabled = False
        Me.LobeLength.Increment = 0.1D
        Me.LobeLength.Maximum = 90
        Me.LobeLength.Name = "LobeLength"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 78)
        Me.Label2.Text = "Min. starting rpm"
        Me.Label2.Name = "Label2"
        '
        'MinStartingRpm
        '
        Me.MinStartingRpm.Location = New System.Drawing.Point(220, 76)
        Me.MinStartingRpm.Size = New System.Drawing.Size(90, 20)
        Me.MinStartingRpm.Enabled = False
        Me.MinStartingRpm.Increment = 100
        Me.MinStartingRpm.Maximum = 20000
        Me.MinStartingRpm.Name = "MinStartingRpm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 104)
        Me.Label3.Text = "Starting retard (deg)"
        Me.Label3.Name = "Label3"
        '
        'StartingRetard
        '
        Me.StartingRetard.Location = New System.Drawing.Point(220, 102)
        Me.StartingRetard.Size = New System.Drawing.Size(90, 20)
        Me.StartingRetard.DecimalPlaces = 1
        Me.StartingRetard.Enabled = False
        Me.StartingRetard.Increment = 0.1D
        Me.StartingRetard.Maximum = 60
        Me.StartingRetard.Name = "StartingRetard"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ComboGPO1)
        Me.GroupBox8.Controls.Add(Me.Gpo1Invert)
        Me.GroupBox8.Controls.Add(Me.PanelPJ2)
        Me.GroupBox8.Controls.Add(Me.Panel6)
        Me.GroupBox8.Controls.Add(Me.Gpo1Rpm1)
        Me.GroupBox8.Controls.Add(Me.Gpo1Rpm2)
        Me.GroupBox8.Location = New System.Drawing.Point(432, 142)
        Me.GroupBox8.Size = New System.Drawing.Size(426, 116)
        Me.GroupBox8.Text = "GPO1"
        Me.GroupBox8.Name = "GroupBox8"
        '
        'ComboGPO1
        '
        Me.ComboGPO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGPO1.Items.AddRange(New Object() {"Rpm window", "Rpm window + PJ2"})
        Me.ComboGPO1.Location = New System.Drawing.Point(12, 22)
        Me.ComboGPO1.Size = New System.Drawing.Size(160, 21)
        Me.ComboGPO1.Name = "ComboGPO1"
        '
        'Gpo1Invert
        '
        Me.Gpo1Invert.AutoSize = True
        Me.Gpo1Invert.Location = New System.Drawing.Point(190, 24)
        Me.Gpo1Invert.Text = "Invert"
        Me.Gpo1Invert.Name = "Gpo1Invert"
        '
        'PanelPJ2
        '
        Me.PanelPJ2.Controls.Add(Me.Label10)
        Me.PanelPJ2.BackColor = System.Drawing.Color.Khaki
        Me.PanelPJ2.Location = New System.Drawing.Point(270, 20)
        Me.PanelPJ2.Size = New System.Drawing.Size(144, 24)
        Me.PanelPJ2.Visible = False
        Me.PanelPJ2.Name = "PanelPJ2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 5)
        Me.Label10.Text = "Output on PJ2 too"
        Me.Label10.Name = "Label10"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.PanelGpo1Left)
        Me.Panel6.Controls.Add(Me.PanelGpo1Center)
        Me.Panel6.Controls.Add(Me.PanelGpo1Righ)
        Me.Panel6.Location = New System.Drawing.Point(12, 52)
        Me.Panel6.Size = New System.Drawing.Size(402, 24)
        Me.Panel6.Name = "Panel6"
        '
        'PanelGpo1Left
        '
        Me.PanelGpo1Left.Controls.Add(Me.LabelGpo1Left)
        Me.PanelGpo1Left.BackColor = System.Drawing.Color.SkyBlue
        Me.PanelGpo1Left.Location = New System.Drawing.Point(0, 0)
        Me.PanelGpo1Left.Size = New System.Drawing.Size(134, 24)
        Me.PanelGpo1Left.Name = "PanelGpo1Left"
        '
        'LabelGpo1Left
        '
        Me.LabelGpo1Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGpo1Left.Text = "OFF"
        Me.LabelGpo1Left.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGpo1Left.Name = "LabelGpo1Left"
        '
        'PanelGpo1Center
        '
        Me.PanelGpo1Center.Controls.Add(Me.LabelGpo1Center)
        Me.PanelGpo1Center.BackColor = System.Drawing.Color.Salmon
        Me.PanelGpo1Center.Location = New System.Drawing.Point(134, 0)
        Me.PanelGpo1Center.Size = New System.Drawing.Size(134, 24)
        Me.PanelGpo1Center.Name = "PanelGpo1Center"
        '
        'LabelGpo1Center
        '
        Me.LabelGpo1Center.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGpo1Center.Text = "ON"
        Me.LabelGpo1Center.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGpo1Center.Name = "LabelGpo1Center"
        '
        'PanelGpo1Righ
        '
        Me.PanelGpo1Righ.Controls.Add(Me.LabelGpo1Right)
        Me.PanelGpo1Righ.BackColor = System.Drawing.Color.SkyBlue
        Me.PanelGpo1Righ.Location = New System.Drawing.Point(268, 0)
        Me.PanelGpo1Righ.Size = New System.Drawing.Size(134, 24)
        Me.PanelGpo1Righ.Name = "PanelGpo1Righ"
        '
        'LabelGpo1Right
        '
        Me.LabelGpo1Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGpo1Right.Text = "OFF"
        Me.LabelGpo1Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGpo1Right.Name = "LabelGpo1Right"
        '
        'Gpo1Rpm1
        '
        Me.Gpo1Rpm1.Location = New System.Drawing.Point(113, 84)
        Me.Gpo1Rpm1.Size = New System.Drawing.Size(66, 20)
        Me.Gpo1Rpm1.Increment = 100
        Me.Gpo1Rpm1.Maximum = 20000
        Me.Gpo1Rpm1.Name = "Gpo1Rpm1"
        '
        'Gpo1Rpm2
        '
        Me.Gpo1Rpm2.Location = New System.Drawing.Point(247, 84)
        Me.Gpo1Rpm2.Size = New System.Drawing.Size(66, 20)
        Me.Gpo1Rpm2.Increment = 100
        Me.Gpo1Rpm2.Maximum = 20000
        Me.Gpo1Rpm2.Name = "Gpo1Rpm2"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Gpo2Invert)
        Me.GroupBox23.Controls.Add(Me.PanelGpo2Left)
        Me.GroupBox23.Controls.Add(Me.PanelGpo2Center)
        Me.GroupBox23.Controls.Add(Me.PanelGpo2Righ)
        Me.GroupBox23.Controls.Add(Me.Gpo2Rpm1)
        Me.GroupBox23.Controls.Add(Me.Gpo2Rpm2)
        Me.GroupBox23.Location = New System.Drawing.Point(432, 264)
        Me.GroupBox23.Size = New System.Drawing.Size(426, 116)
        Me.GroupBox23.Text = "GPO2"
        Me.GroupBox23.Name = "GroupBox23"
        '
        'Gpo2Invert
        '
        Me.Gpo2Invert.AutoSize = True
        Me.Gpo2Invert.Location = New System.Drawing.Point(12, 22)
        Me.Gpo2Invert.Text = "Invert"
        Me.Gpo2Invert.Name = "Gpo2Invert"
        '
        'PanelGpo2Left
        '
        Me.PanelGpo2Left.Controls.Add(Me.LabelGpo2Left)
        Me.PanelGpo2Left.BackColor = System.Drawing.Color.SkyBlue
        Me.PanelGpo2Left.Location = New System.Drawing.Point(12, 52)
        Me.PanelGpo2Left.Size = New System.Drawing.Size(134, 24)
        Me.PanelGpo2Left.Name = "PanelGpo2Left"
        '
        'LabelGpo2Left
        '
        Me.LabelGpo2Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGpo2Left.Text = "OFF"
        Me.LabelGpo2Left.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGpo2Left.Name = "LabelGpo2Left"
        '
        'PanelGpo2Center
        '
        Me.PanelGpo2Center.Controls.Add(Me.LabelGpo2Center)
        Me.PanelGpo2Center.BackColor = System.Drawing.Color.Salmon
        Me.PanelGpo2Center.Location = New System.Drawing.Point(146, 52)
        Me.PanelGpo2Center.Size = New System.Drawing.Size(134, 24)
        Me.PanelGpo2Center.Name = "PanelGpo2Center"
        '
        'LabelGpo2Center
        '
        Me.LabelGpo2Center.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGpo2Center.Text = "ON"
        Me.LabelGpo2Center.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGpo2Center.Name = "LabelGpo2Center"
        '
        'PanelGpo2Righ
        '
        Me.PanelGpo2Righ.Controls.Add(Me.LabelGpo2Right)
        Me.PanelGpo2Righ.BackColor = System.Drawing.Color.SkyBlue
        Me.PanelGpo2Righ.Location = New System.Drawing.Point(280, 52)
        Me.PanelGpo2Righ.Size = New System.Drawing.Size(134, 24)
        Me.PanelGpo2Righ.Name = "PanelGpo2Righ"
        '
        'LabelGpo2Right
        '
        Me.LabelGpo2Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGpo2Right.Text = "OFF"
        Me.LabelGpo2Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGpo2Right.Name = "LabelGpo2Right"
        '
        'Gpo2Rpm1
        '
        Me.Gpo2Rpm1.Location = New System.Drawing.Point(113, 84)
        Me.Gpo2Rpm1.Size = New System.Drawing.Size(66, 20)
        Me.Gpo2Rpm1.Increment = 100
        Me.Gpo2Rpm1.Maximum = 20000
        Me.Gpo2Rpm1.Name = "Gpo2Rpm1"
        '
        'Gpo2Rpm2
        '
        Me.Gpo2Rpm2.Location = New System.Drawing.Point(247, 84)
        Me.Gpo2Rpm2.Size = New System.Drawing.Size(66, 20)
        Me.Gpo2Rpm2.Increment = 100
        Me.Gpo2Rpm2.Maximum = 20000
        Me.Gpo2Rpm2.Name = "Gpo2Rpm2"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'SaveFileDialog1
        '
        '
        'OpenFileDialog1
        '
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(900, 610)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.LabelProgram)
        Me.Controls.Add(Me.ButtonProgram)
        Me.Controls.Add(Me.LabelRead)
        Me.Controls.Add(Me.ButtonRead)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "DalveLin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxFTconnect As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxAVRconnect As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxSoftwareVer As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonProgram As System.Windows.Forms.Button
    Friend WithEvents LabelProgram As System.Windows.Forms.Label
    Friend WithEvents LabelRead As System.Windows.Forms.Label
    Friend WithEvents ButtonRead As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Label275 As System.Windows.Forms.Label
    Friend WithEvents Label276 As System.Windows.Forms.Label
    Friend WithEvents Label277 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown481 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown482 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown483 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown484 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown485 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown486 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown487 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label278 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown488 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown489 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown490 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown491 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown492 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown493 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown494 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown495 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label279 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown496 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown497 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown498 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown499 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown500 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown501 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown502 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown503 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown504 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label280 As System.Windows.Forms.Label
    Friend WithEvents Label281 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown505 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown506 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown507 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown508 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown509 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown510 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown511 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown512 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label282 As System.Windows.Forms.Label
    Friend WithEvents Label283 As System.Windows.Forms.Label
    Friend WithEvents Label284 As System.Windows.Forms.Label
    Friend WithEvents Label285 As System.Windows.Forms.Label
    Friend WithEvents Label286 As System.Windows.Forms.Label
    Friend WithEvents Label287 As System.Windows.Forms.Label
    Friend WithEvents Label288 As System.Windows.Forms.Label
    Friend WithEvents Label289 As System.Windows.Forms.Label
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents Label290 As System.Windows.Forms.Label
    Friend WithEvents Label291 As System.Windows.Forms.Label
    Friend WithEvents Label292 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown513 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown514 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown515 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown516 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown575 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown576 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label312 As System.Windows.Forms.Label
    Friend WithEvents Label313 As System.Windows.Forms.Label
    Friend WithEvents Label314 As System.Windows.Forms.Label
    Friend WithEvents Label315 As System.Windows.Forms.Label
    Friend WithEvents Label316 As System.Windows.Forms.Label
    Friend WithEvents Label317 As System.Windows.Forms.Label
    Friend WithEvents Label318 As System.Windows.Forms.Label
    Friend WithEvents Label319 As System.Windows.Forms.Label
    Friend WithEvents Label320 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown577 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelProgramProgress As System.Windows.Forms.Label
    Friend WithEvents LabelReadProgress As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelFileName As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonitorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents Misc As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelGpo1Righ As System.Windows.Forms.Panel
    Friend WithEvents LabelGpo1Right As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Gpo1Invert As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PanelGpo1Center As System.Windows.Forms.Panel
    Friend WithEvents LabelGpo1Center As System.Windows.Forms.Label
    Friend WithEvents PanelGpo1Left As System.Windows.Forms.Panel
    Friend WithEvents LabelGpo1Left As System.Windows.Forms.Label
    Friend WithEvents Gpo1Rpm1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBoxKickback As System.Windows.Forms.GroupBox
    Friend WithEvents StartingRetard As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MinStartingRpm As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LobeLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KickbackEnable As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents KillTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ChargeBoost As System.Windows.Forms.CheckBox
    Friend WithEvents Advance As System.Windows.Forms.NumericUpDown
    Friend WithEvents MapSwitch As System.Windows.Forms.CheckBox
    Friend WithEvents StaticAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents IgnitionMap As System.Windows.Forms.NumericUpDown
    Friend WithEvents DelayComp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents TabIgnMap1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxIgnMap1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonIgn1Minus As System.Windows.Forms.Button
    Friend WithEvents Label384 As System.Windows.Forms.Label
    Friend WithEvents ButtonIgn1Plus As System.Windows.Forms.Button
    Friend WithEvents CopyMap1ToMap2 As System.Windows.Forms.Button
    Friend WithEvents NrIgnPointsMap1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents ComboGPO1 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelPJ2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelPulsesPerRev As System.Windows.Forms.Label
    Friend WithEvents PulsesPerRev As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabIgnMap2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxIgnMap2 As System.Windows.Forms.GroupBox
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintIgnitionMap1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintIgnitionMap2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMiscToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxCompareWithMap2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ButtonIgn2Plus As System.Windows.Forms.Button
    Friend WithEvents ButtonIgn2Minus As System.Windows.Forms.Button
    Friend WithEvents CopyMap2ToMap1 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxCompareWithMap1 As System.Windows.Forms.CheckBox
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents RevLimit1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RevLimit2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnableHighLevelStop As System.Windows.Forms.CheckBox
    Friend WithEvents Gpo1Rpm2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Gpo2Rpm1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Gpo2Rpm2 As System.Windows.Forms.NumericUpDown
End Class
