Partial Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    'NOTE: THE FOLLOWING PROCEDURE IS REQUIRED BY THE WINDOWS FORM DESIGNER
    'IT CAN BE MODIFIED USING THE WINDOWS FORM DESIGNER.  
    'DO NOT MODIFY IT USING THE CODE EDITOR.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GARVEVEL_APP))
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea9 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea11 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series11 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea7 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea12 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series12 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea13 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series13 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea8 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series14 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button_USB = New System.Windows.Forms.Button()
        Me.Button_SETTINGS = New System.Windows.Forms.Button()
        Me.Button_Download = New System.Windows.Forms.Button()
        Me.Label_Status1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckBoxAlt = New System.Windows.Forms.CheckBox()
        Me.Label_altm = New System.Windows.Forms.Label()
        Me.Chart_ALT = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CheckBoxPRE = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chart_PRE = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.CheckBoxTMP = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Chart_TMP = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CheckBoxSPE = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chart_VEL = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CheckBoxACC = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Chart_ACC = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.CheckBoxBAT = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Chart_BAT = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Chart_SIG = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label_Vdes = New System.Windows.Forms.Label()
        Me.Label_Vasc = New System.Windows.Forms.Label()
        Me.Label_Tdes = New System.Windows.Forms.Label()
        Me.Label_Tasc = New System.Windows.Forms.Label()
        Me.Label_ALmax = New System.Windows.Forms.Label()
        Me.Button_PLOT = New System.Windows.Forms.Button()
        Me.TextBox_Xmax = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox_Xmin = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox_SetUp = New System.Windows.Forms.TextBox()
        Me.TextBox_FilterFactor = New System.Windows.Forms.TextBox()
        Me.TextBox_ID = New System.Windows.Forms.TextBox()
        Me.TextBox_fn = New System.Windows.Forms.TextBox()
        Me.Label_1 = New System.Windows.Forms.Label()
        Me.Label_2 = New System.Windows.Forms.Label()
        Me.Label_4 = New System.Windows.Forms.Label()
        Me.Label_3 = New System.Windows.Forms.Label()
        Me.Label_5 = New System.Windows.Forms.Label()
        Me.Button_ResetAll = New System.Windows.Forms.Button()
        Me.Button_screenshot = New System.Windows.Forms.Button()
        Me.Button_open = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button_signature = New System.Windows.Forms.Button()
        Me.Button_open_sig = New System.Windows.Forms.Button()
        Me.Label_SetupTime = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ProgressBar_Main = New System.Windows.Forms.ProgressBar()
        Me.Label_DeviceID = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape9 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape10 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label_Fw = New System.Windows.Forms.Label()
        Me.Label_boot = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label_rev = New System.Windows.Forms.Label()
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Sleep = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Chart_ALT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Chart_PRE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.Chart_TMP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.Chart_VEL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.Chart_ACC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.Chart_BAT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.Chart_SIG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Button_USB
        '
        Me.Button_USB.BackColor = System.Drawing.Color.Brown
        Me.Button_USB.Enabled = False
        Me.Button_USB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_USB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_USB.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button_USB.Location = New System.Drawing.Point(5, 6)
        Me.Button_USB.Name = "Button_USB"
        Me.Button_USB.Size = New System.Drawing.Size(84, 48)
        Me.Button_USB.TabIndex = 99
        Me.Button_USB.TabStop = False
        Me.Button_USB.Text = "USB IS NOT CONNECTED"
        Me.Button_USB.UseVisualStyleBackColor = False
        '
        'Button_SETTINGS
        '
        Me.Button_SETTINGS.Enabled = False
        Me.Button_SETTINGS.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_SETTINGS.Location = New System.Drawing.Point(62, 121)
        Me.Button_SETTINGS.Name = "Button_SETTINGS"
        Me.Button_SETTINGS.Size = New System.Drawing.Size(99, 23)
        Me.Button_SETTINGS.TabIndex = 4
        Me.Button_SETTINGS.Text = "READ SETTINGS"
        Me.ToolTip1.SetToolTip(Me.Button_SETTINGS, "Click to read the device settings.")
        Me.Button_SETTINGS.UseVisualStyleBackColor = True
        '
        'Button_Download
        '
        Me.Button_Download.Enabled = False
        Me.Button_Download.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_Download.Location = New System.Drawing.Point(5, 64)
        Me.Button_Download.Name = "Button_Download"
        Me.Button_Download.Size = New System.Drawing.Size(99, 23)
        Me.Button_Download.TabIndex = 0
        Me.Button_Download.Text = "DL MEMORY"
        Me.ToolTip1.SetToolTip(Me.Button_Download, "Click to download and save the memory flight data into a file.")
        Me.Button_Download.UseVisualStyleBackColor = True
        '
        'Label_Status1
        '
        Me.Label_Status1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Status1.ForeColor = System.Drawing.Color.Red
        Me.Label_Status1.Location = New System.Drawing.Point(29, 240)
        Me.Label_Status1.Name = "Label_Status1"
        Me.Label_Status1.Size = New System.Drawing.Size(173, 20)
        Me.Label_Status1.TabIndex = 99
        Me.Label_Status1.Text = "EVENT"
        Me.Label_Status1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(232, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(772, 606)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Navy
        Me.TabPage1.Controls.Add(Me.CheckBoxAlt)
        Me.TabPage1.Controls.Add(Me.Label_altm)
        Me.TabPage1.Controls.Add(Me.Chart_ALT)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(764, 577)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ALTITUDE"
        '
        'CheckBoxAlt
        '
        Me.CheckBoxAlt.AutoSize = True
        Me.CheckBoxAlt.BackColor = System.Drawing.Color.White
        Me.CheckBoxAlt.Location = New System.Drawing.Point(662, 2)
        Me.CheckBoxAlt.Name = "CheckBoxAlt"
        Me.CheckBoxAlt.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxAlt.TabIndex = 100
        Me.CheckBoxAlt.TabStop = False
        Me.CheckBoxAlt.Text = "Extended Chart"
        Me.ToolTip1.SetToolTip(Me.CheckBoxAlt, resources.GetString("CheckBoxAlt.ToolTip"))
        Me.CheckBoxAlt.UseVisualStyleBackColor = False
        '
        'Label_altm
        '
        Me.Label_altm.AutoSize = True
        Me.Label_altm.BackColor = System.Drawing.SystemColors.Info
        Me.Label_altm.Location = New System.Drawing.Point(2, 0)
        Me.Label_altm.Name = "Label_altm"
        Me.Label_altm.Size = New System.Drawing.Size(59, 13)
        Me.Label_altm.TabIndex = 99
        Me.Label_altm.Text = "Altitude (m)"
        '
        'Chart_ALT
        '
        ChartArea6.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea6.AxisX.LabelStyle.Format = "{N2}"
        ChartArea6.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea6.AxisY.IsStartedFromZero = False
        ChartArea6.Name = "ALT"
        ChartArea6.Position.Auto = False
        ChartArea6.Position.Height = 92.0!
        ChartArea6.Position.Width = 94.0!
        ChartArea6.Position.X = 3.0!
        ChartArea6.Position.Y = 3.0!
        Me.Chart_ALT.ChartAreas.Add(ChartArea6)
        Me.Chart_ALT.Location = New System.Drawing.Point(0, 0)
        Me.Chart_ALT.Name = "Chart_ALT"
        Series6.BorderWidth = 2
        Series6.ChartArea = "ALT"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series6.Name = "ALT"
        Series6.SmartLabelStyle.MinMovingDistance = 10.0R
        Me.Chart_ALT.Series.Add(Series6)
        Me.Chart_ALT.Size = New System.Drawing.Size(768, 582)
        Me.Chart_ALT.TabIndex = 32
        Me.Chart_ALT.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Navy
        Me.TabPage2.Controls.Add(Me.CheckBoxPRE)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Chart_PRE)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(764, 577)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "PRESSURE"
        '
        'CheckBoxPRE
        '
        Me.CheckBoxPRE.AutoSize = True
        Me.CheckBoxPRE.BackColor = System.Drawing.Color.White
        Me.CheckBoxPRE.Location = New System.Drawing.Point(662, 2)
        Me.CheckBoxPRE.Name = "CheckBoxPRE"
        Me.CheckBoxPRE.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxPRE.TabIndex = 101
        Me.CheckBoxPRE.TabStop = False
        Me.CheckBoxPRE.Text = "Extended Chart"
        Me.ToolTip1.SetToolTip(Me.CheckBoxPRE, resources.GetString("CheckBoxPRE.ToolTip"))
        Me.CheckBoxPRE.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Info
        Me.Label4.Location = New System.Drawing.Point(2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "Pressure (kPa)"
        '
        'Chart_PRE
        '
        ChartArea9.AxisX.LabelStyle.Format = "{N2}"
        ChartArea9.AxisY.IsStartedFromZero = False
        ChartArea9.Name = "PRE"
        ChartArea9.Position.Auto = False
        ChartArea9.Position.Height = 92.0!
        ChartArea9.Position.Width = 94.0!
        ChartArea9.Position.X = 3.0!
        ChartArea9.Position.Y = 3.0!
        Me.Chart_PRE.ChartAreas.Add(ChartArea9)
        Me.Chart_PRE.Location = New System.Drawing.Point(0, 0)
        Me.Chart_PRE.Name = "Chart_PRE"
        Series9.BorderWidth = 2
        Series9.ChartArea = "PRE"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series9.Name = "PRE"
        Me.Chart_PRE.Series.Add(Series9)
        Me.Chart_PRE.Size = New System.Drawing.Size(768, 582)
        Me.Chart_PRE.TabIndex = 34
        Me.Chart_PRE.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Navy
        Me.TabPage6.Controls.Add(Me.CheckBoxTMP)
        Me.TabPage6.Controls.Add(Me.Label12)
        Me.TabPage6.Controls.Add(Me.Chart_TMP)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(764, 577)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "TEMPERATURE"
        '
        'CheckBoxTMP
        '
        Me.CheckBoxTMP.AutoSize = True
        Me.CheckBoxTMP.BackColor = System.Drawing.Color.White
        Me.CheckBoxTMP.Location = New System.Drawing.Point(662, 2)
        Me.CheckBoxTMP.Name = "CheckBoxTMP"
        Me.CheckBoxTMP.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxTMP.TabIndex = 101
        Me.CheckBoxTMP.TabStop = False
        Me.CheckBoxTMP.Text = "Extended Chart"
        Me.ToolTip1.SetToolTip(Me.CheckBoxTMP, resources.GetString("CheckBoxTMP.ToolTip"))
        Me.CheckBoxTMP.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Info
        Me.Label12.Location = New System.Drawing.Point(2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 13)
        Me.Label12.TabIndex = 99
        Me.Label12.Text = "Temperature (C)"
        '
        'Chart_TMP
        '
        ChartArea11.AxisX.LabelStyle.Format = "{N2}"
        ChartArea11.AxisY.IsStartedFromZero = False
        ChartArea11.Name = "TMP"
        ChartArea11.Position.Auto = False
        ChartArea11.Position.Height = 92.0!
        ChartArea11.Position.Width = 94.0!
        ChartArea11.Position.X = 3.0!
        ChartArea11.Position.Y = 3.0!
        Me.Chart_TMP.ChartAreas.Add(ChartArea11)
        Me.Chart_TMP.Location = New System.Drawing.Point(0, 0)
        Me.Chart_TMP.Name = "Chart_TMP"
        Series11.BorderWidth = 2
        Series11.ChartArea = "TMP"
        Series11.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series11.Name = "TMP"
        Me.Chart_TMP.Series.Add(Series11)
        Me.Chart_TMP.Size = New System.Drawing.Size(768, 582)
        Me.Chart_TMP.TabIndex = 37
        Me.Chart_TMP.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Navy
        Me.TabPage3.Controls.Add(Me.CheckBoxSPE)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Chart_VEL)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(764, 577)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "SPEED"
        '
        'CheckBoxSPE
        '
        Me.CheckBoxSPE.AutoSize = True
        Me.CheckBoxSPE.BackColor = System.Drawing.Color.White
        Me.CheckBoxSPE.Location = New System.Drawing.Point(662, 2)
        Me.CheckBoxSPE.Name = "CheckBoxSPE"
        Me.CheckBoxSPE.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxSPE.TabIndex = 101
        Me.CheckBoxSPE.TabStop = False
        Me.CheckBoxSPE.Text = "Extended Chart"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSPE, resources.GetString("CheckBoxSPE.ToolTip"))
        Me.CheckBoxSPE.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Info
        Me.Label5.Location = New System.Drawing.Point(2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 99
        Me.Label5.Text = "Speed (m/sec)"
        '
        'Chart_VEL
        '
        ChartArea12.AxisX.LabelStyle.Format = "{N2}"
        ChartArea12.AxisY.IsStartedFromZero = False
        ChartArea12.Name = "VEL"
        ChartArea12.Position.Auto = False
        ChartArea12.Position.Height = 92.0!
        ChartArea12.Position.Width = 94.0!
        ChartArea12.Position.X = 3.0!
        ChartArea12.Position.Y = 3.0!
        Me.Chart_VEL.ChartAreas.Add(ChartArea12)
        Me.Chart_VEL.Location = New System.Drawing.Point(0, 0)
        Me.Chart_VEL.Name = "Chart_VEL"
        Series12.BorderWidth = 2
        Series12.ChartArea = "VEL"
        Series12.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series12.Name = "VEL"
        Me.Chart_VEL.Series.Add(Series12)
        Me.Chart_VEL.Size = New System.Drawing.Size(768, 582)
        Me.Chart_VEL.TabIndex = 35
        Me.Chart_VEL.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Navy
        Me.TabPage4.Controls.Add(Me.CheckBoxACC)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.Chart_ACC)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(764, 577)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ACCELERATION"
        '
        'CheckBoxACC
        '
        Me.CheckBoxACC.AutoSize = True
        Me.CheckBoxACC.BackColor = System.Drawing.Color.White
        Me.CheckBoxACC.Location = New System.Drawing.Point(662, 2)
        Me.CheckBoxACC.Name = "CheckBoxACC"
        Me.CheckBoxACC.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxACC.TabIndex = 101
        Me.CheckBoxACC.TabStop = False
        Me.CheckBoxACC.Text = "Extended Chart"
        Me.ToolTip1.SetToolTip(Me.CheckBoxACC, resources.GetString("CheckBoxACC.ToolTip"))
        Me.CheckBoxACC.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Info
        Me.Label6.Location = New System.Drawing.Point(2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Acceleration (g)"
        '
        'Chart_ACC
        '
        ChartArea7.AxisX.LabelStyle.Format = "{N2}"
        ChartArea7.AxisY.IsStartedFromZero = False
        ChartArea7.Name = "ACC"
        ChartArea7.Position.Auto = False
        ChartArea7.Position.Height = 92.0!
        ChartArea7.Position.Width = 94.0!
        ChartArea7.Position.X = 3.0!
        ChartArea7.Position.Y = 3.0!
        Me.Chart_ACC.ChartAreas.Add(ChartArea7)
        Me.Chart_ACC.Location = New System.Drawing.Point(0, 0)
        Me.Chart_ACC.Name = "Chart_ACC"
        Series7.BorderWidth = 2
        Series7.ChartArea = "ACC"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series7.Name = "ACC"
        Me.Chart_ACC.Series.Add(Series7)
        Me.Chart_ACC.Size = New System.Drawing.Size(768, 582)
        Me.Chart_ACC.TabIndex = 36
        Me.Chart_ACC.TabStop = False
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.CheckBoxBAT)
        Me.TabPage7.Controls.Add(Me.Label8)
        Me.TabPage7.Controls.Add(Me.Chart_BAT)
        Me.TabPage7.Location = New System.Drawing.Point(4, 25)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(764, 577)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "BATTERY"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'CheckBoxBAT
        '
        Me.CheckBoxBAT.AutoSize = True
        Me.CheckBoxBAT.BackColor = System.Drawing.Color.White
        Me.CheckBoxBAT.Location = New System.Drawing.Point(662, 2)
        Me.CheckBoxBAT.Name = "CheckBoxBAT"
        Me.CheckBoxBAT.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxBAT.TabIndex = 101
        Me.CheckBoxBAT.TabStop = False
        Me.CheckBoxBAT.Text = "Extended Chart"
        Me.ToolTip1.SetToolTip(Me.CheckBoxBAT, resources.GetString("CheckBoxBAT.ToolTip"))
        Me.CheckBoxBAT.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Info
        Me.Label8.Location = New System.Drawing.Point(2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 100
        Me.Label8.Text = "Voltage"
        '
        'Chart_BAT
        '
        ChartArea8.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea8.AxisX.LabelStyle.Format = "{N2}"
        ChartArea8.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea8.AxisY.IsStartedFromZero = False
        ChartArea8.Name = "BAT"
        ChartArea8.Position.Auto = False
        ChartArea8.Position.Height = 92.0!
        ChartArea8.Position.Width = 94.0!
        ChartArea8.Position.X = 3.0!
        ChartArea8.Position.Y = 3.0!
        Me.Chart_BAT.ChartAreas.Add(ChartArea8)
        Me.Chart_BAT.Location = New System.Drawing.Point(0, 0)
        Me.Chart_BAT.Name = "Chart_BAT"
        Series8.BorderWidth = 2
        Series8.ChartArea = "BAT"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series8.Name = "BAT"
        Series8.SmartLabelStyle.MinMovingDistance = 10.0R
        Me.Chart_BAT.Series.Add(Series8)
        Me.Chart_BAT.Size = New System.Drawing.Size(768, 582)
        Me.Chart_BAT.TabIndex = 33
        Me.Chart_BAT.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Navy
        Me.TabPage5.Controls.Add(Me.Chart_SIG)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(764, 577)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "SIGNATURE"
        '
        'Chart_SIG
        '
        ChartArea13.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea13.AxisX.LabelStyle.Format = "{N2}"
        ChartArea13.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea13.AxisY.IsStartedFromZero = False
        ChartArea13.Name = "SIG"
        ChartArea13.Position.Auto = False
        ChartArea13.Position.Height = 92.0!
        ChartArea13.Position.Width = 94.0!
        ChartArea13.Position.X = 3.0!
        ChartArea13.Position.Y = 3.0!
        Me.Chart_SIG.ChartAreas.Add(ChartArea13)
        Legend1.Alignment = System.Drawing.StringAlignment.Center
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend1.Name = "Legend1"
        Legend1.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Wide
        Me.Chart_SIG.Legends.Add(Legend1)
        Me.Chart_SIG.Location = New System.Drawing.Point(0, 0)
        Me.Chart_SIG.Name = "Chart_SIG"
        Me.Chart_SIG.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Bright
        Series13.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
        Series13.ChartArea = "SIG"
        Series13.Legend = "Legend1"
        Series13.LegendText = "FLIGHT"
        Series13.Name = "SIG1"
        Series13.SmartLabelStyle.MinMovingDistance = 10.0R
        Series14.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        Series14.ChartArea = "SIG"
        Series14.Legend = "Legend1"
        Series14.LegendText = "SIGNATURE"
        Series14.Name = "SIG2"
        Me.Chart_SIG.Series.Add(Series13)
        Me.Chart_SIG.Series.Add(Series14)
        Me.Chart_SIG.Size = New System.Drawing.Size(768, 582)
        Me.Chart_SIG.TabIndex = 33
        Me.Chart_SIG.TabStop = False
        '
        'Label_Vdes
        '
        Me.Label_Vdes.AutoSize = True
        Me.Label_Vdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Vdes.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Vdes.Location = New System.Drawing.Point(117, 407)
        Me.Label_Vdes.Name = "Label_Vdes"
        Me.Label_Vdes.Size = New System.Drawing.Size(44, 15)
        Me.Label_Vdes.TabIndex = 99
        Me.Label_Vdes.Text = "Vdes ="
        Me.ToolTip1.SetToolTip(Me.Label_Vdes, resources.GetString("Label_Vdes.ToolTip"))
        '
        'Label_Vasc
        '
        Me.Label_Vasc.AutoSize = True
        Me.Label_Vasc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Vasc.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Vasc.Location = New System.Drawing.Point(117, 353)
        Me.Label_Vasc.Name = "Label_Vasc"
        Me.Label_Vasc.Size = New System.Drawing.Size(43, 15)
        Me.Label_Vasc.TabIndex = 99
        Me.Label_Vasc.Text = "Vasc ="
        Me.ToolTip1.SetToolTip(Me.Label_Vasc, resources.GetString("Label_Vasc.ToolTip"))
        '
        'Label_Tdes
        '
        Me.Label_Tdes.AutoSize = True
        Me.Label_Tdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Tdes.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Tdes.Location = New System.Drawing.Point(117, 380)
        Me.Label_Tdes.Name = "Label_Tdes"
        Me.Label_Tdes.Size = New System.Drawing.Size(44, 15)
        Me.Label_Tdes.TabIndex = 99
        Me.Label_Tdes.Text = "Tdes ="
        Me.ToolTip1.SetToolTip(Me.Label_Tdes, "Descending time.")
        '
        'Label_Tasc
        '
        Me.Label_Tasc.AutoSize = True
        Me.Label_Tasc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Tasc.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Tasc.Location = New System.Drawing.Point(117, 326)
        Me.Label_Tasc.Name = "Label_Tasc"
        Me.Label_Tasc.Size = New System.Drawing.Size(43, 15)
        Me.Label_Tasc.TabIndex = 99
        Me.Label_Tasc.Text = "Tasc ="
        Me.ToolTip1.SetToolTip(Me.Label_Tasc, "Time to apogee.")
        '
        'Label_ALmax
        '
        Me.Label_ALmax.AutoSize = True
        Me.Label_ALmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ALmax.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ALmax.Location = New System.Drawing.Point(117, 299)
        Me.Label_ALmax.Name = "Label_ALmax"
        Me.Label_ALmax.Size = New System.Drawing.Size(48, 15)
        Me.Label_ALmax.TabIndex = 99
        Me.Label_ALmax.Text = "Amax ="
        Me.ToolTip1.SetToolTip(Me.Label_ALmax, "Maximum altitude.")
        '
        'Button_PLOT
        '
        Me.Button_PLOT.Location = New System.Drawing.Point(131, 211)
        Me.Button_PLOT.Name = "Button_PLOT"
        Me.Button_PLOT.Size = New System.Drawing.Size(90, 23)
        Me.Button_PLOT.TabIndex = 10
        Me.Button_PLOT.Text = "PLOT"
        Me.ToolTip1.SetToolTip(Me.Button_PLOT, "Press to plot the chart for the corresponding metrics.")
        Me.Button_PLOT.UseVisualStyleBackColor = True
        '
        'TextBox_Xmax
        '
        Me.TextBox_Xmax.Location = New System.Drawing.Point(48, 213)
        Me.TextBox_Xmax.Name = "TextBox_Xmax"
        Me.TextBox_Xmax.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Xmax.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.TextBox_Xmax, resources.GetString("TextBox_Xmax.ToolTip"))
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label19.Location = New System.Drawing.Point(7, 217)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 99
        Me.Label19.Text = "Xmax="
        '
        'TextBox_Xmin
        '
        Me.TextBox_Xmin.Location = New System.Drawing.Point(48, 184)
        Me.TextBox_Xmin.Name = "TextBox_Xmin"
        Me.TextBox_Xmin.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Xmin.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.TextBox_Xmin, resources.GetString("TextBox_Xmin.ToolTip"))
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label14.Location = New System.Drawing.Point(7, 188)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 13)
        Me.Label14.TabIndex = 99
        Me.Label14.Text = "Xmin="
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'TextBox_SetUp
        '
        Me.TextBox_SetUp.Enabled = False
        Me.TextBox_SetUp.Location = New System.Drawing.Point(26, 314)
        Me.TextBox_SetUp.Name = "TextBox_SetUp"
        Me.TextBox_SetUp.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_SetUp.TabIndex = 99
        Me.TextBox_SetUp.TabStop = False
        Me.TextBox_SetUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox_SetUp, "Idle time in minutes,  allowed for preparing the rocket. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No" &
                " actions or commands will be taken/executed. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mi" &
                "n 0 - max 100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'TextBox_FilterFactor
        '
        Me.TextBox_FilterFactor.Location = New System.Drawing.Point(175, 184)
        Me.TextBox_FilterFactor.Name = "TextBox_FilterFactor"
        Me.TextBox_FilterFactor.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_FilterFactor.TabIndex = 8
        Me.TextBox_FilterFactor.Text = "2"
        Me.ToolTip1.SetToolTip(Me.TextBox_FilterFactor, resources.GetString("TextBox_FilterFactor.ToolTip"))
        '
        'TextBox_ID
        '
        Me.TextBox_ID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox_ID.Enabled = False
        Me.TextBox_ID.Location = New System.Drawing.Point(26, 356)
        Me.TextBox_ID.MaxLength = 4
        Me.TextBox_ID.Name = "TextBox_ID"
        Me.TextBox_ID.ReadOnly = True
        Me.TextBox_ID.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_ID.TabIndex = 99
        Me.TextBox_ID.TabStop = False
        Me.TextBox_ID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox_ID, "Unique Device ID.   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ex" &
                "ample:  ""7C4Q"" or ""25A1"" etc. ")
        '
        'TextBox_fn
        '
        Me.TextBox_fn.Enabled = False
        Me.TextBox_fn.Location = New System.Drawing.Point(26, 402)
        Me.TextBox_fn.Name = "TextBox_fn"
        Me.TextBox_fn.Size = New System.Drawing.Size(48, 20)
        Me.TextBox_fn.TabIndex = 99
        Me.TextBox_fn.TabStop = False
        Me.TextBox_fn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox_fn, "Total number of flights recorded in memory." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use" &
                "d as a flight serial number. ")
        '
        'Label_1
        '
        Me.Label_1.AutoSize = True
        Me.Label_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_1.Location = New System.Drawing.Point(165, 299)
        Me.Label_1.Name = "Label_1"
        Me.Label_1.Size = New System.Drawing.Size(59, 15)
        Me.Label_1.TabIndex = 99
        Me.Label_1.Text = "0000.0 m"
        Me.ToolTip1.SetToolTip(Me.Label_1, "Maximum altitude.")
        '
        'Label_2
        '
        Me.Label_2.AutoSize = True
        Me.Label_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_2.Location = New System.Drawing.Point(165, 326)
        Me.Label_2.Name = "Label_2"
        Me.Label_2.Size = New System.Drawing.Size(54, 15)
        Me.Label_2.TabIndex = 99
        Me.Label_2.Text = "000.00 s"
        Me.ToolTip1.SetToolTip(Me.Label_2, "Time to apogee.")
        '
        'Label_4
        '
        Me.Label_4.AutoSize = True
        Me.Label_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_4.Location = New System.Drawing.Point(165, 380)
        Me.Label_4.Name = "Label_4"
        Me.Label_4.Size = New System.Drawing.Size(54, 15)
        Me.Label_4.TabIndex = 99
        Me.Label_4.Text = "000.00 s"
        Me.ToolTip1.SetToolTip(Me.Label_4, "Descending time.")
        '
        'Label_3
        '
        Me.Label_3.AutoSize = True
        Me.Label_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_3.Location = New System.Drawing.Point(165, 353)
        Me.Label_3.Name = "Label_3"
        Me.Label_3.Size = New System.Drawing.Size(61, 15)
        Me.Label_3.TabIndex = 99
        Me.Label_3.Text = "000.0 m/s"
        Me.ToolTip1.SetToolTip(Me.Label_3, "Average ascending speed.")
        '
        'Label_5
        '
        Me.Label_5.AutoSize = True
        Me.Label_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_5.Location = New System.Drawing.Point(165, 407)
        Me.Label_5.Name = "Label_5"
        Me.Label_5.Size = New System.Drawing.Size(61, 15)
        Me.Label_5.TabIndex = 99
        Me.Label_5.Text = "000.0 m/s"
        Me.ToolTip1.SetToolTip(Me.Label_5, "Average descending speed.")
        '
        'Button_ResetAll
        '
        Me.Button_ResetAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_ResetAll.Location = New System.Drawing.Point(5, 152)
        Me.Button_ResetAll.Name = "Button_ResetAll"
        Me.Button_ResetAll.Size = New System.Drawing.Size(99, 23)
        Me.Button_ResetAll.TabIndex = 5
        Me.Button_ResetAll.Text = "RESET APP"
        Me.ToolTip1.SetToolTip(Me.Button_ResetAll, "Will reset the application.")
        Me.Button_ResetAll.UseVisualStyleBackColor = True
        '
        'Button_screenshot
        '
        Me.Button_screenshot.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_screenshot.Location = New System.Drawing.Point(124, 152)
        Me.Button_screenshot.Name = "Button_screenshot"
        Me.Button_screenshot.Size = New System.Drawing.Size(99, 23)
        Me.Button_screenshot.TabIndex = 6
        Me.Button_screenshot.Text = "SCREENSHOT"
        Me.ToolTip1.SetToolTip(Me.Button_screenshot, "Takes a screenshot of the application area.")
        Me.Button_screenshot.UseVisualStyleBackColor = True
        '
        'Button_open
        '
        Me.Button_open.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_open.Location = New System.Drawing.Point(124, 64)
        Me.Button_open.Name = "Button_open"
        Me.Button_open.Size = New System.Drawing.Size(99, 23)
        Me.Button_open.TabIndex = 1
        Me.Button_open.Text = "OPEN FLIGHT"
        Me.ToolTip1.SetToolTip(Me.Button_open, "Open flight data file to display the flight graphs.")
        Me.Button_open.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Location = New System.Drawing.Point(5, 435)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(218, 174)
        Me.RichTextBox1.TabIndex = 11
        Me.RichTextBox1.Text = "               PLACE FOR COMMENTS"
        Me.ToolTip1.SetToolTip(Me.RichTextBox1, "Place your comments here. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The commen" &
                "t won’t be saved anywhere but you can use " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "it fo" &
                "r entering remarks of memos for screenshots.")
        '
        'Button_signature
        '
        Me.Button_signature.Enabled = False
        Me.Button_signature.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_signature.Location = New System.Drawing.Point(5, 92)
        Me.Button_signature.Name = "Button_signature"
        Me.Button_signature.Size = New System.Drawing.Size(99, 23)
        Me.Button_signature.TabIndex = 2
        Me.Button_signature.Text = "DL SIGNATURE"
        Me.ToolTip1.SetToolTip(Me.Button_signature, "Click to download the signature data into a file.")
        Me.Button_signature.UseVisualStyleBackColor = True
        '
        'Button_open_sig
        '
        Me.Button_open_sig.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_open_sig.Location = New System.Drawing.Point(124, 92)
        Me.Button_open_sig.Name = "Button_open_sig"
        Me.Button_open_sig.Size = New System.Drawing.Size(99, 23)
        Me.Button_open_sig.TabIndex = 3
        Me.Button_open_sig.Text = "OPEN SIGNATURE"
        Me.ToolTip1.SetToolTip(Me.Button_open_sig, "Open signature data to display the graph.")
        Me.Button_open_sig.UseVisualStyleBackColor = True
        '
        'Label_SetupTime
        '
        Me.Label_SetupTime.AutoSize = True
        Me.Label_SetupTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_SetupTime.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label_SetupTime.Location = New System.Drawing.Point(13, 299)
        Me.Label_SetupTime.Name = "Label_SetupTime"
        Me.Label_SetupTime.Size = New System.Drawing.Size(75, 13)
        Me.Label_SetupTime.TabIndex = 99
        Me.Label_SetupTime.Text = "SET-UP TIME"
        Me.Label_SetupTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label25.Location = New System.Drawing.Point(128, 188)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 13)
        Me.Label25.TabIndex = 99
        Me.Label25.Text = "Filter1="
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar_Main
        '
        Me.ProgressBar_Main.Location = New System.Drawing.Point(5, 263)
        Me.ProgressBar_Main.Name = "ProgressBar_Main"
        Me.ProgressBar_Main.Size = New System.Drawing.Size(216, 23)
        Me.ProgressBar_Main.Step = 20
        Me.ProgressBar_Main.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar_Main.TabIndex = 99
        '
        'Label_DeviceID
        '
        Me.Label_DeviceID.AutoSize = True
        Me.Label_DeviceID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_DeviceID.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label_DeviceID.Location = New System.Drawing.Point(28, 341)
        Me.Label_DeviceID.Name = "Label_DeviceID"
        Me.Label_DeviceID.Size = New System.Drawing.Size(44, 13)
        Me.Label_DeviceID.TabIndex = 99
        Me.Label_DeviceID.Text = "MAV ID"
        Me.Label_DeviceID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape9, Me.RectangleShape10, Me.RectangleShape6, Me.RectangleShape5, Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1007, 612)
        Me.ShapeContainer1.TabIndex = 51
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape9
        '
        Me.RectangleShape9.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape9.Location = New System.Drawing.Point(109, 293)
        Me.RectangleShape9.Name = "RectangleShape9"
        Me.RectangleShape9.Size = New System.Drawing.Size(118, 136)
        '
        'RectangleShape10
        '
        Me.RectangleShape10.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape10.Location = New System.Drawing.Point(-4, 177)
        Me.RectangleShape10.Name = "RectangleShape10"
        Me.RectangleShape10.Size = New System.Drawing.Size(231, 116)
        '
        'RectangleShape6
        '
        Me.RectangleShape6.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape6.Location = New System.Drawing.Point(-3, -3)
        Me.RectangleShape6.Name = "RectangleShape6"
        Me.RectangleShape6.Size = New System.Drawing.Size(230, 63)
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape5.Location = New System.Drawing.Point(-2, 293)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(229, 136)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape2.Location = New System.Drawing.Point(-1, -1)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(228, 178)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape1.Location = New System.Drawing.Point(-2, -3)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(229, 619)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Crimson
        Me.Label1.Location = New System.Drawing.Point(94, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 15)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Firmware:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Crimson
        Me.Label2.Location = New System.Drawing.Point(94, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "Bootloader:"
        '
        'Label_Fw
        '
        Me.Label_Fw.AutoSize = True
        Me.Label_Fw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Fw.ForeColor = System.Drawing.Color.Crimson
        Me.Label_Fw.Location = New System.Drawing.Point(164, 6)
        Me.Label_Fw.Name = "Label_Fw"
        Me.Label_Fw.Size = New System.Drawing.Size(38, 15)
        Me.Label_Fw.TabIndex = 99
        Me.Label_Fw.Text = "00.00"
        '
        'Label_boot
        '
        Me.Label_boot.AutoSize = True
        Me.Label_boot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_boot.ForeColor = System.Drawing.Color.Crimson
        Me.Label_boot.Location = New System.Drawing.Point(164, 22)
        Me.Label_boot.Name = "Label_boot"
        Me.Label_boot.Size = New System.Drawing.Size(38, 15)
        Me.Label_boot.TabIndex = 99
        Me.Label_boot.Text = "00.00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label3.Location = New System.Drawing.Point(24, 387)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 99
        Me.Label3.Text = "FLIGHT#"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'Timer3
        '
        Me.Timer3.Interval = 500
        '
        'Timer4
        '
        Me.Timer4.Interval = 500
        '
        'Timer5
        '
        Me.Timer5.Interval = 500
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Crimson
        Me.Label7.Location = New System.Drawing.Point(94, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 15)
        Me.Label7.TabIndex = 99
        Me.Label7.Text = "Revision:"
        '
        'Label_rev
        '
        Me.Label_rev.AutoSize = True
        Me.Label_rev.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_rev.ForeColor = System.Drawing.Color.Crimson
        Me.Label_rev.Location = New System.Drawing.Point(164, 38)
        Me.Label_rev.Name = "Label_rev"
        Me.Label_rev.Size = New System.Drawing.Size(38, 15)
        Me.Label_rev.TabIndex = 99
        Me.Label_rev.Text = "00.00"
        '
        'Timer6
        '
        Me.Timer6.Interval = 500
        '
        'Timer_Sleep
        '
        Me.Timer_Sleep.Interval = 1
        '
        'GARVEVEL_APP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(1007, 612)
        Me.Controls.Add(Me.Label_rev)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label_5)
        Me.Controls.Add(Me.Label_3)
        Me.Controls.Add(Me.Label_4)
        Me.Controls.Add(Me.Label_2)
        Me.Controls.Add(Me.Label_1)
        Me.Controls.Add(Me.Button_open_sig)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.TextBox_fn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button_signature)
        Me.Controls.Add(Me.Button_open)
        Me.Controls.Add(Me.Button_screenshot)
        Me.Controls.Add(Me.Label_boot)
        Me.Controls.Add(Me.Label_Fw)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_ID)
        Me.Controls.Add(Me.Label_DeviceID)
        Me.Controls.Add(Me.ProgressBar_Main)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBox_FilterFactor)
        Me.Controls.Add(Me.Button_ResetAll)
        Me.Controls.Add(Me.TextBox_SetUp)
        Me.Controls.Add(Me.Label_SetupTime)
        Me.Controls.Add(Me.Label_Vasc)
        Me.Controls.Add(Me.Label_Tdes)
        Me.Controls.Add(Me.Label_Tasc)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label_ALmax)
        Me.Controls.Add(Me.Label_Vdes)
        Me.Controls.Add(Me.TextBox_Xmin)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Button_PLOT)
        Me.Controls.Add(Me.TextBox_Xmax)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label_Status1)
        Me.Controls.Add(Me.Button_Download)
        Me.Controls.Add(Me.Button_SETTINGS)
        Me.Controls.Add(Me.Button_USB)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1023, 651)
        Me.MinimumSize = New System.Drawing.Size(1023, 651)
        Me.Name = "GARVEVEL_APP"
        Me.Text = "MAV User v1.02"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.Chart_ALT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.Chart_PRE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.Chart_TMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.Chart_VEL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.Chart_ACC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.Chart_BAT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.Chart_SIG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
