Partial Class frmIndexScanner
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndexScanner))
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartIndexScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.txtOverValue = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.chkValueOver = New System.Windows.Forms.CheckBox()
        Me.chkValueUnder = New System.Windows.Forms.CheckBox()
        Me.chkBullishDivergence = New System.Windows.Forms.CheckBox()
        Me.chkShowSRLines = New System.Windows.Forms.CheckBox()
        Me.chkCrossingDown = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.chkCrossingUp = New System.Windows.Forms.CheckBox()
        Me.chkBearishDivergence = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.radMACD_Div_Index = New System.Windows.Forms.RadioButton()
        Me.radMACD_Index = New System.Windows.Forms.RadioButton()
        Me.radStochastics = New System.Windows.Forms.RadioButton()
        Me.radRSI = New System.Windows.Forms.RadioButton()
        Me.radCCI = New System.Windows.Forms.RadioButton()
        Me.txtUnderValue = New System.Windows.Forms.TextBox()
        Me.txtUpThroughValue = New System.Windows.Forms.TextBox()
        Me.txtDownThroughValue = New System.Windows.Forms.TextBox()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.chkShowAllCharts = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBullFirstMax = New System.Windows.Forms.TextBox()
        Me.txtBullCurrentMin = New System.Windows.Forms.TextBox()
        Me.txtBullCurrentMax = New System.Windows.Forms.TextBox()
        Me.txtBullFirstMin = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkMDINewLow = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtBearFirstMax = New System.Windows.Forms.TextBox()
        Me.txtBearCurrentMin = New System.Windows.Forms.TextBox()
        Me.txtBearCurrentMax = New System.Windows.Forms.TextBox()
        Me.txtBearFirstMin = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkMDINewHigh = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblStochSettings = New System.Windows.Forms.Label()
        Me.lblRSISettings = New System.Windows.Forms.Label()
        Me.lblCCISettings = New System.Windows.Forms.Label()
        Me.txtMACDSet1 = New System.Windows.Forms.TextBox()
        Me.txtMACDSet2 = New System.Windows.Forms.TextBox()
        Me.txtMACDSet3 = New System.Windows.Forms.TextBox()
        Me.txtRSISet2 = New System.Windows.Forms.TextBox()
        Me.txtStochSet1 = New System.Windows.Forms.TextBox()
        Me.txtStochSet2 = New System.Windows.Forms.TextBox()
        Me.txtStochSet3 = New System.Windows.Forms.TextBox()
        Me.txtRSISet1 = New System.Windows.Forms.TextBox()
        Me.txtCCISet1 = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.radSmoothedRSI = New System.Windows.Forms.RadioButton()
        Me.radSimpleRSI = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.radMACDExponential = New System.Windows.Forms.RadioButton()
        Me.radMACDSimple = New System.Windows.Forms.RadioButton()
        Me.chkMDIHammer = New System.Windows.Forms.CheckBox()
        Me.chkMDIShootingStar = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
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
        Me.cmdClose.Location = New System.Drawing.Point(544, 527)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 30)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdStartIndexScan
        '
        Me.cmdStartIndexScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdStartIndexScan.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStartIndexScan.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdStartIndexScan.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStartIndexScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStartIndexScan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdStartIndexScan.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdStartIndexScan.Location = New System.Drawing.Point(428, 527)
        Me.cmdStartIndexScan.Name = "cmdStartIndexScan"
        Me.cmdStartIndexScan.Size = New System.Drawing.Size(114, 30)
        Me.cmdStartIndexScan.TabIndex = 1
        Me.cmdStartIndexScan.Text = "Start Scan"
        Me.cmdStartIndexScan.UseVisualStyleBackColor = False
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(208, 527)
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(68, 527)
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
        Me.cmdHelp.Location = New System.Drawing.Point(10, 527)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 30)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'txtOverValue
        '
        Me.txtOverValue.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverValue.Location = New System.Drawing.Point(130, 180)
        Me.txtOverValue.Name = "txtOverValue"
        Me.txtOverValue.Size = New System.Drawing.Size(36, 23)
        Me.txtOverValue.TabIndex = 8
        Me.txtOverValue.Text = "80"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(49, 449)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(559, 25)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Search this many bars back to Find the pattern. (1 is the current Bar.)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(12, 503)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 19
        Me.lblScanning.Text = "Scanning _"
        '
        'chkValueOver
        '
        Me.chkValueOver.Checked = True
        Me.chkValueOver.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkValueOver.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkValueOver.Location = New System.Drawing.Point(10, 179)
        Me.chkValueOver.Name = "chkValueOver"
        Me.chkValueOver.Size = New System.Drawing.Size(108, 25)
        Me.chkValueOver.TabIndex = 20
        Me.chkValueOver.Text = "Value Over:"
        Me.chkValueOver.UseVisualStyleBackColor = True
        '
        'chkValueUnder
        '
        Me.chkValueUnder.Checked = True
        Me.chkValueUnder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkValueUnder.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkValueUnder.Location = New System.Drawing.Point(10, 208)
        Me.chkValueUnder.Name = "chkValueUnder"
        Me.chkValueUnder.Size = New System.Drawing.Size(114, 25)
        Me.chkValueUnder.TabIndex = 21
        Me.chkValueUnder.Text = "Value Under:"
        Me.chkValueUnder.UseVisualStyleBackColor = True
        '
        'chkBullishDivergence
        '
        Me.chkBullishDivergence.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBullishDivergence.Location = New System.Drawing.Point(10, 239)
        Me.chkBullishDivergence.Name = "chkBullishDivergence"
        Me.chkBullishDivergence.Size = New System.Drawing.Size(184, 25)
        Me.chkBullishDivergence.TabIndex = 23
        Me.chkBullishDivergence.Text = "Bullish Divergence"
        Me.chkBullishDivergence.UseVisualStyleBackColor = True
        '
        'chkShowSRLines
        '
        Me.chkShowSRLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSRLines.Location = New System.Drawing.Point(10, 477)
        Me.chkShowSRLines.Name = "chkShowSRLines"
        Me.chkShowSRLines.Size = New System.Drawing.Size(598, 25)
        Me.chkShowSRLines.TabIndex = 24
        Me.chkShowSRLines.Text = "Show Auto Support and Resistance Lines"
        Me.chkShowSRLines.UseVisualStyleBackColor = True
        '
        'chkCrossingDown
        '
        Me.chkCrossingDown.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCrossingDown.Location = New System.Drawing.Point(195, 179)
        Me.chkCrossingDown.Name = "chkCrossingDown"
        Me.chkCrossingDown.Size = New System.Drawing.Size(195, 25)
        Me.chkCrossingDown.TabIndex = 26
        Me.chkCrossingDown.Text = "Crossing Down Through:"
        Me.chkCrossingDown.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(116, 1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(349, 25)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Ramp Index Scanner"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.cmdStopScan.Location = New System.Drawing.Point(332, 527)
        Me.cmdStopScan.Name = "cmdStopScan"
        Me.cmdStopScan.Size = New System.Drawing.Size(94, 30)
        Me.cmdStopScan.TabIndex = 35
        Me.cmdStopScan.Text = "Stop Scan"
        Me.cmdStopScan.UseVisualStyleBackColor = False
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
        Me.cmdStartup.Location = New System.Drawing.Point(670, 48)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 38
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'chkCrossingUp
        '
        Me.chkCrossingUp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCrossingUp.Location = New System.Drawing.Point(195, 207)
        Me.chkCrossingUp.Name = "chkCrossingUp"
        Me.chkCrossingUp.Size = New System.Drawing.Size(187, 25)
        Me.chkCrossingUp.TabIndex = 40
        Me.chkCrossingUp.Text = "Crossing Up Through:"
        Me.chkCrossingUp.UseVisualStyleBackColor = True
        '
        'chkBearishDivergence
        '
        Me.chkBearishDivergence.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishDivergence.Location = New System.Drawing.Point(10, 346)
        Me.chkBearishDivergence.Name = "chkBearishDivergence"
        Me.chkBearishDivergence.Size = New System.Drawing.Size(156, 25)
        Me.chkBearishDivergence.TabIndex = 43
        Me.chkBearishDivergence.Text = "Bearish Divergence"
        Me.chkBearishDivergence.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.radMACD_Div_Index)
        Me.Panel1.Controls.Add(Me.radMACD_Index)
        Me.Panel1.Controls.Add(Me.radStochastics)
        Me.Panel1.Controls.Add(Me.radRSI)
        Me.Panel1.Controls.Add(Me.radCCI)
        Me.Panel1.Location = New System.Drawing.Point(4, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(188, 148)
        Me.Panel1.TabIndex = 49
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 25)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Select an Indicator"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'radMACD_Div_Index
        '
        Me.radMACD_Div_Index.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMACD_Div_Index.Location = New System.Drawing.Point(6, 122)
        Me.radMACD_Div_Index.Name = "radMACD_Div_Index"
        Me.radMACD_Div_Index.Size = New System.Drawing.Size(196, 25)
        Me.radMACD_Div_Index.TabIndex = 77
        Me.radMACD_Div_Index.Text = "MACD Divergence Index"
        Me.radMACD_Div_Index.UseVisualStyleBackColor = True
        '
        'radMACD_Index
        '
        Me.radMACD_Index.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMACD_Index.Location = New System.Drawing.Point(6, 98)
        Me.radMACD_Index.Name = "radMACD_Index"
        Me.radMACD_Index.Size = New System.Drawing.Size(119, 25)
        Me.radMACD_Index.TabIndex = 76
        Me.radMACD_Index.Text = "MACD Index"
        Me.radMACD_Index.UseVisualStyleBackColor = True
        '
        'radStochastics
        '
        Me.radStochastics.Checked = True
        Me.radStochastics.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radStochastics.Location = New System.Drawing.Point(6, 21)
        Me.radStochastics.Name = "radStochastics"
        Me.radStochastics.Size = New System.Drawing.Size(118, 25)
        Me.radStochastics.TabIndex = 73
        Me.radStochastics.TabStop = True
        Me.radStochastics.Text = "Stochastics"
        Me.radStochastics.UseVisualStyleBackColor = True
        '
        'radRSI
        '
        Me.radRSI.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radRSI.Location = New System.Drawing.Point(6, 46)
        Me.radRSI.Name = "radRSI"
        Me.radRSI.Size = New System.Drawing.Size(118, 25)
        Me.radRSI.TabIndex = 74
        Me.radRSI.Text = "RSI"
        Me.radRSI.UseVisualStyleBackColor = True
        '
        'radCCI
        '
        Me.radCCI.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radCCI.Location = New System.Drawing.Point(6, 71)
        Me.radCCI.Name = "radCCI"
        Me.radCCI.Size = New System.Drawing.Size(118, 26)
        Me.radCCI.TabIndex = 75
        Me.radCCI.Text = "CCI"
        Me.radCCI.UseVisualStyleBackColor = True
        '
        'txtUnderValue
        '
        Me.txtUnderValue.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnderValue.Location = New System.Drawing.Point(130, 209)
        Me.txtUnderValue.Name = "txtUnderValue"
        Me.txtUnderValue.Size = New System.Drawing.Size(36, 23)
        Me.txtUnderValue.TabIndex = 51
        Me.txtUnderValue.Text = "20"
        '
        'txtUpThroughValue
        '
        Me.txtUpThroughValue.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUpThroughValue.Location = New System.Drawing.Point(389, 210)
        Me.txtUpThroughValue.Name = "txtUpThroughValue"
        Me.txtUpThroughValue.Size = New System.Drawing.Size(36, 23)
        Me.txtUpThroughValue.TabIndex = 52
        Me.txtUpThroughValue.Text = "20"
        '
        'txtDownThroughValue
        '
        Me.txtDownThroughValue.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDownThroughValue.Location = New System.Drawing.Point(389, 181)
        Me.txtDownThroughValue.Name = "txtDownThroughValue"
        Me.txtDownThroughValue.Size = New System.Drawing.Size(36, 23)
        Me.txtDownThroughValue.TabIndex = 53
        Me.txtDownThroughValue.Text = "80"
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(9, 450)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(36, 23)
        Me.txtBarsBack.TabIndex = 54
        Me.txtBarsBack.Text = "1"
        '
        'chkShowAllCharts
        '
        Me.chkShowAllCharts.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAllCharts.Location = New System.Drawing.Point(676, 92)
        Me.chkShowAllCharts.Name = "chkShowAllCharts"
        Me.chkShowAllCharts.Size = New System.Drawing.Size(240, 25)
        Me.chkShowAllCharts.TabIndex = 55
        Me.chkShowAllCharts.Text = "Show All Charts"
        Me.chkShowAllCharts.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtBullFirstMax)
        Me.Panel2.Controls.Add(Me.txtBullCurrentMin)
        Me.Panel2.Controls.Add(Me.txtBullCurrentMax)
        Me.Panel2.Controls.Add(Me.txtBullFirstMin)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.chkMDINewLow)
        Me.Panel2.Location = New System.Drawing.Point(160, 246)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(452, 97)
        Me.Panel2.TabIndex = 56
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(308, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(129, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Min. Current Value"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(42, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Min. Index Value at First Low"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(309, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Max. Current Value"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(42, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(204, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Max. Index Value at First Low"
        '
        'txtBullFirstMax
        '
        Me.txtBullFirstMax.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBullFirstMax.Location = New System.Drawing.Point(4, 47)
        Me.txtBullFirstMax.Name = "txtBullFirstMax"
        Me.txtBullFirstMax.Size = New System.Drawing.Size(34, 23)
        Me.txtBullFirstMax.TabIndex = 4
        '
        'txtBullCurrentMin
        '
        Me.txtBullCurrentMin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBullCurrentMin.Location = New System.Drawing.Point(269, 21)
        Me.txtBullCurrentMin.Name = "txtBullCurrentMin"
        Me.txtBullCurrentMin.Size = New System.Drawing.Size(34, 23)
        Me.txtBullCurrentMin.TabIndex = 3
        '
        'txtBullCurrentMax
        '
        Me.txtBullCurrentMax.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBullCurrentMax.Location = New System.Drawing.Point(269, 47)
        Me.txtBullCurrentMax.Name = "txtBullCurrentMax"
        Me.txtBullCurrentMax.Size = New System.Drawing.Size(34, 23)
        Me.txtBullCurrentMax.TabIndex = 2
        '
        'txtBullFirstMin
        '
        Me.txtBullFirstMin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBullFirstMin.Location = New System.Drawing.Point(4, 21)
        Me.txtBullFirstMin.Name = "txtBullFirstMin"
        Me.txtBullFirstMin.Size = New System.Drawing.Size(34, 23)
        Me.txtBullFirstMin.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(359, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Optional Bullish Divergence Index Value Requirements"
        '
        'chkMDINewLow
        '
        Me.chkMDINewLow.AutoSize = True
        Me.chkMDINewLow.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMDINewLow.Location = New System.Drawing.Point(5, 74)
        Me.chkMDINewLow.Name = "chkMDINewLow"
        Me.chkMDINewLow.Size = New System.Drawing.Size(216, 20)
        Me.chkMDINewLow.TabIndex = 60
        Me.chkMDINewLow.Text = "Current bar is a pattern low."
        Me.chkMDINewLow.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.txtBearFirstMax)
        Me.Panel3.Controls.Add(Me.txtBearCurrentMin)
        Me.Panel3.Controls.Add(Me.txtBearCurrentMax)
        Me.Panel3.Controls.Add(Me.txtBearFirstMin)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.chkMDINewHigh)
        Me.Panel3.Location = New System.Drawing.Point(159, 351)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(452, 97)
        Me.Panel3.TabIndex = 57
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(308, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(129, 16)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Min. Current Value"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(42, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(202, 16)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Min. Index Value at First High"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(309, 51)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(133, 16)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Max. Current Value"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(42, 51)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(206, 16)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Max. Index Value at First High"
        '
        'txtBearFirstMax
        '
        Me.txtBearFirstMax.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBearFirstMax.Location = New System.Drawing.Point(4, 47)
        Me.txtBearFirstMax.Name = "txtBearFirstMax"
        Me.txtBearFirstMax.Size = New System.Drawing.Size(34, 23)
        Me.txtBearFirstMax.TabIndex = 12
        '
        'txtBearCurrentMin
        '
        Me.txtBearCurrentMin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBearCurrentMin.Location = New System.Drawing.Point(269, 21)
        Me.txtBearCurrentMin.Name = "txtBearCurrentMin"
        Me.txtBearCurrentMin.Size = New System.Drawing.Size(34, 23)
        Me.txtBearCurrentMin.TabIndex = 11
        '
        'txtBearCurrentMax
        '
        Me.txtBearCurrentMax.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBearCurrentMax.Location = New System.Drawing.Point(269, 47)
        Me.txtBearCurrentMax.Name = "txtBearCurrentMax"
        Me.txtBearCurrentMax.Size = New System.Drawing.Size(34, 23)
        Me.txtBearCurrentMax.TabIndex = 10
        '
        'txtBearFirstMin
        '
        Me.txtBearFirstMin.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBearFirstMin.Location = New System.Drawing.Point(4, 21)
        Me.txtBearFirstMin.Name = "txtBearFirstMin"
        Me.txtBearFirstMin.Size = New System.Drawing.Size(34, 23)
        Me.txtBearFirstMin.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(285, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Optional Bearish Divergence Requirements"
        '
        'chkMDINewHigh
        '
        Me.chkMDINewHigh.AutoSize = True
        Me.chkMDINewHigh.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMDINewHigh.Location = New System.Drawing.Point(5, 74)
        Me.chkMDINewHigh.Name = "chkMDINewHigh"
        Me.chkMDINewHigh.Size = New System.Drawing.Size(221, 20)
        Me.chkMDINewHigh.TabIndex = 58
        Me.chkMDINewHigh.Text = "Current bar is a pattern high."
        Me.chkMDINewHigh.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(193, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(158, 25)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "MACD Settings:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStochSettings
        '
        Me.lblStochSettings.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStochSettings.Location = New System.Drawing.Point(192, 40)
        Me.lblStochSettings.Name = "lblStochSettings"
        Me.lblStochSettings.Size = New System.Drawing.Size(158, 25)
        Me.lblStochSettings.TabIndex = 67
        Me.lblStochSettings.Text = "Stochastics Settings:"
        Me.lblStochSettings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRSISettings
        '
        Me.lblRSISettings.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRSISettings.Location = New System.Drawing.Point(192, 65)
        Me.lblRSISettings.Name = "lblRSISettings"
        Me.lblRSISettings.Size = New System.Drawing.Size(158, 25)
        Me.lblRSISettings.TabIndex = 64
        Me.lblRSISettings.Text = "RSI Settings:"
        Me.lblRSISettings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCCISettings
        '
        Me.lblCCISettings.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCISettings.Location = New System.Drawing.Point(192, 90)
        Me.lblCCISettings.Name = "lblCCISettings"
        Me.lblCCISettings.Size = New System.Drawing.Size(158, 27)
        Me.lblCCISettings.TabIndex = 65
        Me.lblCCISettings.Text = "CCI Settings:"
        Me.lblCCISettings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMACDSet1
        '
        Me.txtMACDSet1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMACDSet1.Location = New System.Drawing.Point(486, 120)
        Me.txtMACDSet1.Name = "txtMACDSet1"
        Me.txtMACDSet1.Size = New System.Drawing.Size(40, 23)
        Me.txtMACDSet1.TabIndex = 85
        Me.txtMACDSet1.Text = "5"
        '
        'txtMACDSet2
        '
        Me.txtMACDSet2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMACDSet2.Location = New System.Drawing.Point(529, 120)
        Me.txtMACDSet2.Name = "txtMACDSet2"
        Me.txtMACDSet2.Size = New System.Drawing.Size(40, 23)
        Me.txtMACDSet2.TabIndex = 84
        Me.txtMACDSet2.Text = "34"
        '
        'txtMACDSet3
        '
        Me.txtMACDSet3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMACDSet3.Location = New System.Drawing.Point(572, 120)
        Me.txtMACDSet3.Name = "txtMACDSet3"
        Me.txtMACDSet3.Size = New System.Drawing.Size(40, 23)
        Me.txtMACDSet3.TabIndex = 83
        Me.txtMACDSet3.Text = "1"
        '
        'txtRSISet2
        '
        Me.txtRSISet2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRSISet2.Location = New System.Drawing.Point(530, 66)
        Me.txtRSISet2.Name = "txtRSISet2"
        Me.txtRSISet2.Size = New System.Drawing.Size(40, 23)
        Me.txtRSISet2.TabIndex = 78
        Me.txtRSISet2.Text = "4"
        '
        'txtStochSet1
        '
        Me.txtStochSet1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStochSet1.Location = New System.Drawing.Point(485, 39)
        Me.txtStochSet1.Name = "txtStochSet1"
        Me.txtStochSet1.Size = New System.Drawing.Size(40, 23)
        Me.txtStochSet1.TabIndex = 77
        Me.txtStochSet1.Text = "15"
        '
        'txtStochSet2
        '
        Me.txtStochSet2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStochSet2.Location = New System.Drawing.Point(529, 39)
        Me.txtStochSet2.Name = "txtStochSet2"
        Me.txtStochSet2.Size = New System.Drawing.Size(40, 23)
        Me.txtStochSet2.TabIndex = 79
        Me.txtStochSet2.Text = "4"
        '
        'txtStochSet3
        '
        Me.txtStochSet3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStochSet3.Location = New System.Drawing.Point(572, 40)
        Me.txtStochSet3.Name = "txtStochSet3"
        Me.txtStochSet3.Size = New System.Drawing.Size(40, 23)
        Me.txtStochSet3.TabIndex = 80
        Me.txtStochSet3.Text = "4"
        '
        'txtRSISet1
        '
        Me.txtRSISet1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRSISet1.Location = New System.Drawing.Point(486, 66)
        Me.txtRSISet1.Name = "txtRSISet1"
        Me.txtRSISet1.Size = New System.Drawing.Size(40, 23)
        Me.txtRSISet1.TabIndex = 81
        Me.txtRSISet1.Text = "14"
        '
        'txtCCISet1
        '
        Me.txtCCISet1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCISet1.Location = New System.Drawing.Point(486, 93)
        Me.txtCCISet1.Name = "txtCCISet1"
        Me.txtCCISet1.Size = New System.Drawing.Size(40, 23)
        Me.txtCCISet1.TabIndex = 82
        Me.txtCCISet1.Text = "20"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.radSmoothedRSI)
        Me.Panel4.Controls.Add(Me.radSimpleRSI)
        Me.Panel4.Location = New System.Drawing.Point(304, 64)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(180, 26)
        Me.Panel4.TabIndex = 88
        '
        'radSmoothedRSI
        '
        Me.radSmoothedRSI.AutoSize = True
        Me.radSmoothedRSI.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSmoothedRSI.Location = New System.Drawing.Point(78, 3)
        Me.radSmoothedRSI.Name = "radSmoothedRSI"
        Me.radSmoothedRSI.Size = New System.Drawing.Size(92, 20)
        Me.radSmoothedRSI.TabIndex = 88
        Me.radSmoothedRSI.Text = "Smoothed"
        Me.radSmoothedRSI.UseVisualStyleBackColor = True
        '
        'radSimpleRSI
        '
        Me.radSimpleRSI.Checked = True
        Me.radSimpleRSI.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSimpleRSI.Location = New System.Drawing.Point(4, 3)
        Me.radSimpleRSI.Name = "radSimpleRSI"
        Me.radSimpleRSI.Size = New System.Drawing.Size(68, 20)
        Me.radSimpleRSI.TabIndex = 87
        Me.radSimpleRSI.TabStop = True
        Me.radSimpleRSI.Text = "Simple"
        Me.radSimpleRSI.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.radMACDExponential)
        Me.Panel5.Controls.Add(Me.radMACDSimple)
        Me.Panel5.Location = New System.Drawing.Point(304, 118)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(180, 26)
        Me.Panel5.TabIndex = 89
        '
        'radMACDExponential
        '
        Me.radMACDExponential.AutoSize = True
        Me.radMACDExponential.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMACDExponential.Location = New System.Drawing.Point(78, 3)
        Me.radMACDExponential.Name = "radMACDExponential"
        Me.radMACDExponential.Size = New System.Drawing.Size(101, 20)
        Me.radMACDExponential.TabIndex = 89
        Me.radMACDExponential.Text = "Exponential"
        Me.radMACDExponential.UseVisualStyleBackColor = True
        '
        'radMACDSimple
        '
        Me.radMACDSimple.AutoSize = True
        Me.radMACDSimple.Checked = True
        Me.radMACDSimple.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMACDSimple.Location = New System.Drawing.Point(4, 3)
        Me.radMACDSimple.Name = "radMACDSimple"
        Me.radMACDSimple.Size = New System.Drawing.Size(68, 20)
        Me.radMACDSimple.TabIndex = 88
        Me.radMACDSimple.TabStop = True
        Me.radMACDSimple.Text = "Simple"
        Me.radMACDSimple.UseVisualStyleBackColor = True
        '
        'chkMDIHammer
        '
        Me.chkMDIHammer.AutoSize = True
        Me.chkMDIHammer.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMDIHammer.Location = New System.Drawing.Point(677, 118)
        Me.chkMDIHammer.Name = "chkMDIHammer"
        Me.chkMDIHammer.Size = New System.Drawing.Size(190, 20)
        Me.chkMDIHammer.TabIndex = 90
        Me.chkMDIHammer.Text = "Current Bar is a Hammer."
        Me.chkMDIHammer.UseVisualStyleBackColor = True
        '
        'chkMDIShootingStar
        '
        Me.chkMDIShootingStar.AutoSize = True
        Me.chkMDIShootingStar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMDIShootingStar.Location = New System.Drawing.Point(679, 140)
        Me.chkMDIShootingStar.Name = "chkMDIShootingStar"
        Me.chkMDIShootingStar.Size = New System.Drawing.Size(229, 20)
        Me.chkMDIShootingStar.TabIndex = 91
        Me.chkMDIShootingStar.Text = "Current bar is a Shooting Star."
        Me.chkMDIShootingStar.UseVisualStyleBackColor = True
        '
        'frmIndexScanner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 564)
        Me.Controls.Add(Me.chkMDIShootingStar)
        Me.Controls.Add(Me.chkMDIHammer)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.txtMACDSet1)
        Me.Controls.Add(Me.txtMACDSet2)
        Me.Controls.Add(Me.txtMACDSet3)
        Me.Controls.Add(Me.txtRSISet2)
        Me.Controls.Add(Me.txtStochSet1)
        Me.Controls.Add(Me.txtStochSet2)
        Me.Controls.Add(Me.txtStochSet3)
        Me.Controls.Add(Me.txtRSISet1)
        Me.Controls.Add(Me.txtCCISet1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblStochSettings)
        Me.Controls.Add(Me.lblRSISettings)
        Me.Controls.Add(Me.lblCCISettings)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.chkShowAllCharts)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.txtDownThroughValue)
        Me.Controls.Add(Me.chkShowSRLines)
        Me.Controls.Add(Me.chkBullishDivergence)
        Me.Controls.Add(Me.txtUpThroughValue)
        Me.Controls.Add(Me.chkBearishDivergence)
        Me.Controls.Add(Me.txtUnderValue)
        Me.Controls.Add(Me.chkCrossingUp)
        Me.Controls.Add(Me.chkValueOver)
        Me.Controls.Add(Me.chkValueUnder)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.chkCrossingDown)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.txtOverValue)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDefaultSettings)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdStartIndexScan)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmIndexScanner"
        Me.Text = "Ramp Index Scanner"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
