Partial Class frmFoxWave
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoxWave))
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtLastPivotRetraceMax = New System.Windows.Forms.TextBox()
        Me.txtLastPivotRetraceMin = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblLastPivotRetracemntLevel = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.chkBullishOriginalFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkBullishInsideFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkBullishOutsideFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkBearishOriginalFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkBearishInsideFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkBearishOutsideFoxWave = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.Button1ForRamp2 = New Button1ForRamp.Button1ForRamp()
        Me.Button1ForRamp3 = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.cmbMaxSwingSize = New System.Windows.Forms.ComboBox()
        Me.chkSupport3 = New System.Windows.Forms.CheckBox()
        Me.chkSupport2 = New System.Windows.Forms.CheckBox()
        Me.chkSupport1 = New System.Windows.Forms.CheckBox()
        Me.chkResistance3 = New System.Windows.Forms.CheckBox()
        Me.chkResistance2 = New System.Windows.Forms.CheckBox()
        Me.chkResistance1 = New System.Windows.Forms.CheckBox()
        Me.cmbMinSwingSize = New System.Windows.Forms.ComboBox()
        Me.cmbRequiredPercFromTarget = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdClose.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdClose.Location = New System.Drawing.Point(542, 327)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 30)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdStartScan
        '
        Me.cmdStartScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdStartScan.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStartScan.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdStartScan.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStartScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStartScan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdStartScan.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdStartScan.Location = New System.Drawing.Point(426, 327)
        Me.cmdStartScan.Name = "cmdStartScan"
        Me.cmdStartScan.Size = New System.Drawing.Size(114, 30)
        Me.cmdStartScan.TabIndex = 1
        Me.cmdStartScan.Text = "Start Scan"
        Me.cmdStartScan.UseVisualStyleBackColor = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSaveSettings.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSaveSettings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSaveSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSaveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSaveSettings.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSaveSettings.Location = New System.Drawing.Point(206, 327)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(122, 30)
        Me.cmdSaveSettings.TabIndex = 2
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'cmdDefaultSettings
        '
        Me.cmdDefaultSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdDefaultSettings.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdDefaultSettings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdDefaultSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdDefaultSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDefaultSettings.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdDefaultSettings.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(66, 327)
        Me.cmdDefaultSettings.Name = "cmdDefaultSettings"
        Me.cmdDefaultSettings.Size = New System.Drawing.Size(138, 30)
        Me.cmdDefaultSettings.TabIndex = 3
        Me.cmdDefaultSettings.Text = "Default Settings"
        Me.cmdDefaultSettings.UseVisualStyleBackColor = False
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdHelp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHelp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdHelp.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdHelp.Location = New System.Drawing.Point(8, 327)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 30)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 249)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 21)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Minimum Swing Size"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 277)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Maximum Swing Size"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(818, 81)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 23)
        Me.TextBox1.TabIndex = 7
        '
        'txtLastPivotRetraceMax
        '
        Me.txtLastPivotRetraceMax.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastPivotRetraceMax.Location = New System.Drawing.Point(362, 213)
        Me.txtLastPivotRetraceMax.Name = "txtLastPivotRetraceMax"
        Me.txtLastPivotRetraceMax.Size = New System.Drawing.Size(36, 23)
        Me.txtLastPivotRetraceMax.TabIndex = 8
        Me.txtLastPivotRetraceMax.Text = "150"
        '
        'txtLastPivotRetraceMin
        '
        Me.txtLastPivotRetraceMin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastPivotRetraceMin.Location = New System.Drawing.Point(274, 213)
        Me.txtLastPivotRetraceMin.Name = "txtLastPivotRetraceMin"
        Me.txtLastPivotRetraceMin.Size = New System.Drawing.Size(38, 23)
        Me.txtLastPivotRetraceMin.TabIndex = 9
        Me.txtLastPivotRetraceMin.Text = "50"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(166, 18)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Find Bullish Patterns"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 18)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Find Bearish Patterns"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(244, 247)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(262, 34)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Current Price Percent from the target line to be considered a touch."
        '
        'lblLastPivotRetracemntLevel
        '
        Me.lblLastPivotRetracemntLevel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastPivotRetracemntLevel.Location = New System.Drawing.Point(9, 216)
        Me.lblLastPivotRetracemntLevel.Name = "lblLastPivotRetracemntLevel"
        Me.lblLastPivotRetracemntLevel.Size = New System.Drawing.Size(265, 18)
        Me.lblLastPivotRetracemntLevel.TabIndex = 13
        Me.lblLastPivotRetracemntLevel.Text = "Last Pivot Percent Retracement.  Min:"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(320, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 18)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Max:"
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(819, 107)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 23)
        Me.TextBox4.TabIndex = 15
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(819, 133)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 23)
        Me.TextBox5.TabIndex = 16
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(819, 159)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 23)
        Me.TextBox6.TabIndex = 17
        '
        'TextBox7
        '
        Me.TextBox7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(819, 186)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(100, 23)
        Me.TextBox7.TabIndex = 18
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(10, 303)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 19
        Me.lblScanning.Text = "Scanning _"
        '
        'chkBullishOriginalFoxWave
        '
        Me.chkBullishOriginalFoxWave.Checked = True
        Me.chkBullishOriginalFoxWave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBullishOriginalFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBullishOriginalFoxWave.Location = New System.Drawing.Point(6, 30)
        Me.chkBullishOriginalFoxWave.Name = "chkBullishOriginalFoxWave"
        Me.chkBullishOriginalFoxWave.Size = New System.Drawing.Size(194, 22)
        Me.chkBullishOriginalFoxWave.TabIndex = 20
        Me.chkBullishOriginalFoxWave.Text = "Bullish Original Fox Wave"
        Me.chkBullishOriginalFoxWave.UseVisualStyleBackColor = True
        '
        'chkBullishInsideFoxWave
        '
        Me.chkBullishInsideFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBullishInsideFoxWave.Location = New System.Drawing.Point(203, 29)
        Me.chkBullishInsideFoxWave.Name = "chkBullishInsideFoxWave"
        Me.chkBullishInsideFoxWave.Size = New System.Drawing.Size(190, 21)
        Me.chkBullishInsideFoxWave.TabIndex = 21
        Me.chkBullishInsideFoxWave.Text = "Bullish Inside Fox Wave"
        Me.chkBullishInsideFoxWave.UseVisualStyleBackColor = True
        '
        'chkBullishOutsideFoxWave
        '
        Me.chkBullishOutsideFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBullishOutsideFoxWave.Location = New System.Drawing.Point(396, 30)
        Me.chkBullishOutsideFoxWave.Name = "chkBullishOutsideFoxWave"
        Me.chkBullishOutsideFoxWave.Size = New System.Drawing.Size(196, 22)
        Me.chkBullishOutsideFoxWave.TabIndex = 22
        Me.chkBullishOutsideFoxWave.Text = "Bullish Outside Fox Wave"
        Me.chkBullishOutsideFoxWave.UseVisualStyleBackColor = True
        '
        'chkBearishOriginalFoxWave
        '
        Me.chkBearishOriginalFoxWave.Checked = True
        Me.chkBearishOriginalFoxWave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBearishOriginalFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishOriginalFoxWave.Location = New System.Drawing.Point(5, 30)
        Me.chkBearishOriginalFoxWave.Name = "chkBearishOriginalFoxWave"
        Me.chkBearishOriginalFoxWave.Size = New System.Drawing.Size(204, 20)
        Me.chkBearishOriginalFoxWave.TabIndex = 23
        Me.chkBearishOriginalFoxWave.Text = "Bearish Originial Fox Wave"
        Me.chkBearishOriginalFoxWave.UseVisualStyleBackColor = True
        '
        'chkBearishInsideFoxWave
        '
        Me.chkBearishInsideFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishInsideFoxWave.Location = New System.Drawing.Point(212, 29)
        Me.chkBearishInsideFoxWave.Name = "chkBearishInsideFoxWave"
        Me.chkBearishInsideFoxWave.Size = New System.Drawing.Size(192, 21)
        Me.chkBearishInsideFoxWave.TabIndex = 24
        Me.chkBearishInsideFoxWave.Text = "Bearish Inside Fox Wave"
        Me.chkBearishInsideFoxWave.UseVisualStyleBackColor = True
        '
        'chkBearishOutsideFoxWave
        '
        Me.chkBearishOutsideFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishOutsideFoxWave.Location = New System.Drawing.Point(406, 30)
        Me.chkBearishOutsideFoxWave.Name = "chkBearishOutsideFoxWave"
        Me.chkBearishOutsideFoxWave.Size = New System.Drawing.Size(216, 20)
        Me.chkBearishOutsideFoxWave.TabIndex = 25
        Me.chkBearishOutsideFoxWave.Text = "Bearish Outside Fox Wave"
        Me.chkBearishOutsideFoxWave.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox7.Location = New System.Drawing.Point(812, 226)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(110, 18)
        Me.CheckBox7.TabIndex = 26
        Me.CheckBox7.Text = "CheckBox7"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(211, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 20)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "FoxWave Scanner"
        '
        'cmdStopScan
        '
        Me.cmdStopScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdStopScan.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStopScan.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdStopScan.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStopScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStopScan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdStopScan.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdStopScan.Location = New System.Drawing.Point(330, 327)
        Me.cmdStopScan.Name = "cmdStopScan"
        Me.cmdStopScan.Size = New System.Drawing.Size(94, 30)
        Me.cmdStopScan.TabIndex = 35
        Me.cmdStopScan.Text = "Stop Scan"
        Me.cmdStopScan.UseVisualStyleBackColor = False
        '
        'Button1ForRamp2
        '
        Me.Button1ForRamp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button1ForRamp2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1ForRamp2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.Button1ForRamp2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button1ForRamp2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1ForRamp2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Button1ForRamp2.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button1ForRamp2.Location = New System.Drawing.Point(894, 258)
        Me.Button1ForRamp2.Name = "Button1ForRamp2"
        Me.Button1ForRamp2.Size = New System.Drawing.Size(150, 26)
        Me.Button1ForRamp2.TabIndex = 36
        Me.Button1ForRamp2.Text = "Button1ForRamp2"
        Me.Button1ForRamp2.UseVisualStyleBackColor = False
        '
        'Button1ForRamp3
        '
        Me.Button1ForRamp3.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button1ForRamp3.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1ForRamp3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.Button1ForRamp3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button1ForRamp3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1ForRamp3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Button1ForRamp3.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button1ForRamp3.Location = New System.Drawing.Point(654, 286)
        Me.Button1ForRamp3.Name = "Button1ForRamp3"
        Me.Button1ForRamp3.Size = New System.Drawing.Size(150, 26)
        Me.Button1ForRamp3.TabIndex = 37
        Me.Button1ForRamp3.Text = "Button1ForRamp3"
        Me.Button1ForRamp3.UseVisualStyleBackColor = False
        '
        'cmdStartup
        '
        Me.cmdStartup.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdStartup.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStartup.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdStartup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStartup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStartup.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdStartup.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdStartup.Location = New System.Drawing.Point(652, 322)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 38
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'RadioButton1
        '
        Me.RadioButton1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(926, 32)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(118, 20)
        Me.RadioButton1.TabIndex = 27
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(925, 59)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(118, 20)
        Me.RadioButton2.TabIndex = 28
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "RadioButton2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.Location = New System.Drawing.Point(925, 84)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(118, 20)
        Me.RadioButton3.TabIndex = 29
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "RadioButton3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(925, 108)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(118, 20)
        Me.RadioButton4.TabIndex = 30
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "RadioButton4"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton5.Location = New System.Drawing.Point(925, 133)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(118, 20)
        Me.RadioButton5.TabIndex = 31
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "RadioButton5"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton6.Location = New System.Drawing.Point(925, 158)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(118, 20)
        Me.RadioButton6.TabIndex = 32
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "RadioButton6"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton7.Location = New System.Drawing.Point(925, 185)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(118, 20)
        Me.RadioButton7.TabIndex = 34
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "RadioButton7"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'cmbMaxSwingSize
        '
        Me.cmbMaxSwingSize.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMaxSwingSize.FormattingEnabled = True
        Me.cmbMaxSwingSize.Items.AddRange(New Object() {"1", "2", "3", "5", "8", "13", "21"})
        Me.cmbMaxSwingSize.Location = New System.Drawing.Point(162, 273)
        Me.cmbMaxSwingSize.Name = "cmbMaxSwingSize"
        Me.cmbMaxSwingSize.Size = New System.Drawing.Size(50, 24)
        Me.cmbMaxSwingSize.TabIndex = 39
        Me.cmbMaxSwingSize.Text = "21"
        '
        'chkSupport3
        '
        Me.chkSupport3.Checked = True
        Me.chkSupport3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSupport3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSupport3.Location = New System.Drawing.Point(396, 56)
        Me.chkSupport3.Name = "chkSupport3"
        Me.chkSupport3.Size = New System.Drawing.Size(152, 18)
        Me.chkSupport3.TabIndex = 42
        Me.chkSupport3.Text = "Support Level 3"
        Me.chkSupport3.UseVisualStyleBackColor = True
        '
        'chkSupport2
        '
        Me.chkSupport2.Checked = True
        Me.chkSupport2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSupport2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSupport2.Location = New System.Drawing.Point(202, 55)
        Me.chkSupport2.Name = "chkSupport2"
        Me.chkSupport2.Size = New System.Drawing.Size(144, 18)
        Me.chkSupport2.TabIndex = 41
        Me.chkSupport2.Text = "Support Level 2"
        Me.chkSupport2.UseVisualStyleBackColor = True
        '
        'chkSupport1
        '
        Me.chkSupport1.Checked = True
        Me.chkSupport1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSupport1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSupport1.Location = New System.Drawing.Point(6, 56)
        Me.chkSupport1.Name = "chkSupport1"
        Me.chkSupport1.Size = New System.Drawing.Size(151, 18)
        Me.chkSupport1.TabIndex = 40
        Me.chkSupport1.Text = "Support Level 1"
        Me.chkSupport1.UseVisualStyleBackColor = True
        '
        'chkResistance3
        '
        Me.chkResistance3.Checked = True
        Me.chkResistance3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResistance3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResistance3.Location = New System.Drawing.Point(406, 55)
        Me.chkResistance3.Name = "chkResistance3"
        Me.chkResistance3.Size = New System.Drawing.Size(163, 18)
        Me.chkResistance3.TabIndex = 45
        Me.chkResistance3.Text = "Resistance Level 3"
        Me.chkResistance3.UseVisualStyleBackColor = True
        '
        'chkResistance2
        '
        Me.chkResistance2.Checked = True
        Me.chkResistance2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResistance2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResistance2.Location = New System.Drawing.Point(212, 56)
        Me.chkResistance2.Name = "chkResistance2"
        Me.chkResistance2.Size = New System.Drawing.Size(173, 18)
        Me.chkResistance2.TabIndex = 44
        Me.chkResistance2.Text = "Resistance Level 2"
        Me.chkResistance2.UseVisualStyleBackColor = True
        '
        'chkResistance1
        '
        Me.chkResistance1.Checked = True
        Me.chkResistance1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResistance1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResistance1.Location = New System.Drawing.Point(5, 56)
        Me.chkResistance1.Name = "chkResistance1"
        Me.chkResistance1.Size = New System.Drawing.Size(169, 18)
        Me.chkResistance1.TabIndex = 43
        Me.chkResistance1.Text = "Resistance Level 1"
        Me.chkResistance1.UseVisualStyleBackColor = True
        '
        'cmbMinSwingSize
        '
        Me.cmbMinSwingSize.CausesValidation = False
        Me.cmbMinSwingSize.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMinSwingSize.FormattingEnabled = True
        Me.cmbMinSwingSize.Items.AddRange(New Object() {"1", "2", "3", "5", "8", "13", "21"})
        Me.cmbMinSwingSize.Location = New System.Drawing.Point(162, 246)
        Me.cmbMinSwingSize.Name = "cmbMinSwingSize"
        Me.cmbMinSwingSize.Size = New System.Drawing.Size(50, 24)
        Me.cmbMinSwingSize.TabIndex = 46
        Me.cmbMinSwingSize.Text = "1"
        '
        'cmbRequiredPercFromTarget
        '
        Me.cmbRequiredPercFromTarget.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRequiredPercFromTarget.FormattingEnabled = True
        Me.cmbRequiredPercFromTarget.Items.AddRange(New Object() {".01", ".1", ".5", "1.0", "2.0", "3.0", "4.0", "5.0"})
        Me.cmbRequiredPercFromTarget.Location = New System.Drawing.Point(512, 259)
        Me.cmbRequiredPercFromTarget.Name = "cmbRequiredPercFromTarget"
        Me.cmbRequiredPercFromTarget.Size = New System.Drawing.Size(50, 24)
        Me.cmbRequiredPercFromTarget.TabIndex = 48
        Me.cmbRequiredPercFromTarget.Text = "1.0"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkSupport1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.chkBullishOriginalFoxWave)
        Me.Panel1.Controls.Add(Me.chkBullishInsideFoxWave)
        Me.Panel1.Controls.Add(Me.chkBullishOutsideFoxWave)
        Me.Panel1.Controls.Add(Me.chkSupport2)
        Me.Panel1.Controls.Add(Me.chkSupport3)
        Me.Panel1.Location = New System.Drawing.Point(6, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 84)
        Me.Panel1.TabIndex = 49
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.chkBearishOriginalFoxWave)
        Me.Panel2.Controls.Add(Me.chkBearishInsideFoxWave)
        Me.Panel2.Controls.Add(Me.chkBearishOutsideFoxWave)
        Me.Panel2.Controls.Add(Me.chkResistance1)
        Me.Panel2.Controls.Add(Me.chkResistance3)
        Me.Panel2.Controls.Add(Me.chkResistance2)
        Me.Panel2.Location = New System.Drawing.Point(6, 122)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(600, 84)
        Me.Panel2.TabIndex = 50
        '
        'frmFoxWave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 360)
        Me.Controls.Add(Me.txtLastPivotRetraceMin)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmbRequiredPercFromTarget)
        Me.Controls.Add(Me.cmbMinSwingSize)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbMaxSwingSize)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.Button1ForRamp3)
        Me.Controls.Add(Me.Button1ForRamp2)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.lblLastPivotRetracemntLevel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLastPivotRetraceMax)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDefaultSettings)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdStartScan)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmFoxWave"
        Me.Text = "Ramp9"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
