<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCandles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCandles))
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.chkBullishEngulfing = New System.Windows.Forms.CheckBox()
        Me.chkDoji = New System.Windows.Forms.CheckBox()
        Me.chkBullishEngufingRetest = New System.Windows.Forms.CheckBox()
        Me.chkBearishOriginalFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkBearishInsideFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkBearishOutsideFoxWave = New System.Windows.Forms.CheckBox()
        Me.chkHammer = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.chkBearishEngulfingRetest = New System.Windows.Forms.CheckBox()
        Me.chkHangingMan = New System.Windows.Forms.CheckBox()
        Me.chkBearishEngulfing = New System.Windows.Forms.CheckBox()
        Me.chkResistance3 = New System.Windows.Forms.CheckBox()
        Me.chkResistance2 = New System.Windows.Forms.CheckBox()
        Me.chkResistance1 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNRxBars = New System.Windows.Forms.TextBox()
        Me.chkNRxBearBreak = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkNRxBullBreak = New System.Windows.Forms.CheckBox()
        Me.chkNRx = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkShowSLLines = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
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
        Me.cmdClose.Location = New System.Drawing.Point(512, 463)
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
        Me.cmdStartScan.Location = New System.Drawing.Point(396, 463)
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(176, 463)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(122, 30)
        Me.cmdSaveSettings.TabIndex = 2
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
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
        Me.cmdHelp.Location = New System.Drawing.Point(119, 463)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 30)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(94, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(286, 18)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Check All Candle Patterns to be Used"
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(6, 433)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 19
        Me.lblScanning.Text = "Scanning _"
        '
        'chkBullishEngulfing
        '
        Me.chkBullishEngulfing.Checked = True
        Me.chkBullishEngulfing.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBullishEngulfing.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBullishEngulfing.Location = New System.Drawing.Point(6, 30)
        Me.chkBullishEngulfing.Name = "chkBullishEngulfing"
        Me.chkBullishEngulfing.Size = New System.Drawing.Size(300, 23)
        Me.chkBullishEngulfing.TabIndex = 20
        Me.chkBullishEngulfing.Text = "Bullish Engufing"
        Me.chkBullishEngulfing.UseVisualStyleBackColor = True
        '
        'chkDoji
        '
        Me.chkDoji.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoji.Location = New System.Drawing.Point(6, 145)
        Me.chkDoji.Name = "chkDoji"
        Me.chkDoji.Size = New System.Drawing.Size(300, 23)
        Me.chkDoji.TabIndex = 21
        Me.chkDoji.Text = "Doji"
        Me.chkDoji.UseVisualStyleBackColor = True
        '
        'chkBullishEngufingRetest
        '
        Me.chkBullishEngufingRetest.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBullishEngufingRetest.Location = New System.Drawing.Point(6, 56)
        Me.chkBullishEngufingRetest.Name = "chkBullishEngufingRetest"
        Me.chkBullishEngufingRetest.Size = New System.Drawing.Size(300, 23)
        Me.chkBullishEngufingRetest.TabIndex = 22
        Me.chkBullishEngufingRetest.Text = "Bullish Engufing Retest"
        Me.chkBullishEngufingRetest.UseVisualStyleBackColor = True
        '
        'chkBearishOriginalFoxWave
        '
        Me.chkBearishOriginalFoxWave.Checked = True
        Me.chkBearishOriginalFoxWave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBearishOriginalFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishOriginalFoxWave.Location = New System.Drawing.Point(625, 208)
        Me.chkBearishOriginalFoxWave.Name = "chkBearishOriginalFoxWave"
        Me.chkBearishOriginalFoxWave.Size = New System.Drawing.Size(204, 20)
        Me.chkBearishOriginalFoxWave.TabIndex = 23
        Me.chkBearishOriginalFoxWave.Text = "Bearish Originial Fox Wave"
        Me.chkBearishOriginalFoxWave.UseVisualStyleBackColor = True
        '
        'chkBearishInsideFoxWave
        '
        Me.chkBearishInsideFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishInsideFoxWave.Location = New System.Drawing.Point(623, 150)
        Me.chkBearishInsideFoxWave.Name = "chkBearishInsideFoxWave"
        Me.chkBearishInsideFoxWave.Size = New System.Drawing.Size(192, 21)
        Me.chkBearishInsideFoxWave.TabIndex = 24
        Me.chkBearishInsideFoxWave.Text = "Bearish Inside Fox Wave"
        Me.chkBearishInsideFoxWave.UseVisualStyleBackColor = True
        '
        'chkBearishOutsideFoxWave
        '
        Me.chkBearishOutsideFoxWave.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishOutsideFoxWave.Location = New System.Drawing.Point(624, 97)
        Me.chkBearishOutsideFoxWave.Name = "chkBearishOutsideFoxWave"
        Me.chkBearishOutsideFoxWave.Size = New System.Drawing.Size(216, 20)
        Me.chkBearishOutsideFoxWave.TabIndex = 25
        Me.chkBearishOutsideFoxWave.Text = "Bearish Outside Fox Wave"
        Me.chkBearishOutsideFoxWave.UseVisualStyleBackColor = True
        '
        'chkHammer
        '
        Me.chkHammer.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHammer.Location = New System.Drawing.Point(625, 70)
        Me.chkHammer.Name = "chkHammer"
        Me.chkHammer.Size = New System.Drawing.Size(110, 18)
        Me.chkHammer.TabIndex = 26
        Me.chkHammer.Text = "Hammer"
        Me.chkHammer.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(143, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(189, 20)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Candlestick Scanner"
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
        Me.cmdStopScan.Location = New System.Drawing.Point(300, 463)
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
        Me.cmdStartup.Location = New System.Drawing.Point(624, 314)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 38
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'chkBearishEngulfingRetest
        '
        Me.chkBearishEngulfingRetest.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishEngulfingRetest.Location = New System.Drawing.Point(5, 111)
        Me.chkBearishEngulfingRetest.Name = "chkBearishEngulfingRetest"
        Me.chkBearishEngulfingRetest.Size = New System.Drawing.Size(300, 23)
        Me.chkBearishEngulfingRetest.TabIndex = 42
        Me.chkBearishEngulfingRetest.Text = "Bearish Engulfing Retest"
        Me.chkBearishEngulfingRetest.UseVisualStyleBackColor = True
        '
        'chkHangingMan
        '
        Me.chkHangingMan.Checked = True
        Me.chkHangingMan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHangingMan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHangingMan.Location = New System.Drawing.Point(626, 35)
        Me.chkHangingMan.Name = "chkHangingMan"
        Me.chkHangingMan.Size = New System.Drawing.Size(144, 26)
        Me.chkHangingMan.TabIndex = 41
        Me.chkHangingMan.Text = "Hanging Man"
        Me.chkHangingMan.UseVisualStyleBackColor = True
        '
        'chkBearishEngulfing
        '
        Me.chkBearishEngulfing.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBearishEngulfing.Location = New System.Drawing.Point(6, 87)
        Me.chkBearishEngulfing.Name = "chkBearishEngulfing"
        Me.chkBearishEngulfing.Size = New System.Drawing.Size(300, 23)
        Me.chkBearishEngulfing.TabIndex = 40
        Me.chkBearishEngulfing.Text = "Bearish Engufing"
        Me.chkBearishEngulfing.UseVisualStyleBackColor = True
        '
        'chkResistance3
        '
        Me.chkResistance3.Checked = True
        Me.chkResistance3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResistance3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResistance3.Location = New System.Drawing.Point(625, 128)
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
        Me.chkResistance2.Location = New System.Drawing.Point(625, 182)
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
        Me.chkResistance1.Location = New System.Drawing.Point(627, 238)
        Me.chkResistance1.Name = "chkResistance1"
        Me.chkResistance1.Size = New System.Drawing.Size(169, 18)
        Me.chkResistance1.TabIndex = 43
        Me.chkResistance1.Text = "Resistance Level 1"
        Me.chkResistance1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtNRxBars)
        Me.Panel1.Controls.Add(Me.chkNRxBearBreak)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.chkNRxBullBreak)
        Me.Panel1.Controls.Add(Me.chkNRx)
        Me.Panel1.Controls.Add(Me.chkBearishEngulfing)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.chkBullishEngulfing)
        Me.Panel1.Controls.Add(Me.chkDoji)
        Me.Panel1.Controls.Add(Me.chkBullishEngufingRetest)
        Me.Panel1.Controls.Add(Me.chkBearishEngulfingRetest)
        Me.Panel1.Location = New System.Drawing.Point(6, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 272)
        Me.Panel1.TabIndex = 49
        '
        'txtNRxBars
        '
        Me.txtNRxBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNRxBars.Location = New System.Drawing.Point(137, 179)
        Me.txtNRxBars.Name = "txtNRxBars"
        Me.txtNRxBars.Size = New System.Drawing.Size(28, 23)
        Me.txtNRxBars.TabIndex = 47
        Me.txtNRxBars.Text = "7"
        '
        'chkNRxBearBreak
        '
        Me.chkNRxBearBreak.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNRxBearBreak.Location = New System.Drawing.Point(368, 179)
        Me.chkNRxBearBreak.Name = "chkNRxBearBreak"
        Me.chkNRxBearBreak.Size = New System.Drawing.Size(214, 21)
        Me.chkNRxBearBreak.TabIndex = 50
        Me.chkNRxBearBreak.Text = "Require NRx Bear Breakout"
        Me.chkNRxBearBreak.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(60, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 16)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Where x = "
        '
        'chkNRxBullBreak
        '
        Me.chkNRxBullBreak.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNRxBullBreak.Location = New System.Drawing.Point(167, 180)
        Me.chkNRxBullBreak.Name = "chkNRxBullBreak"
        Me.chkNRxBullBreak.Size = New System.Drawing.Size(198, 20)
        Me.chkNRxBullBreak.TabIndex = 48
        Me.chkNRxBullBreak.Text = "Require NRx Bull Breakout"
        Me.chkNRxBullBreak.UseVisualStyleBackColor = True
        '
        'chkNRx
        '
        Me.chkNRx.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNRx.Location = New System.Drawing.Point(6, 180)
        Me.chkNRx.Name = "chkNRx"
        Me.chkNRx.Size = New System.Drawing.Size(54, 20)
        Me.chkNRx.TabIndex = 46
        Me.chkNRx.Text = "NRx"
        Me.chkNRx.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(53, 321)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(512, 20)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Bars Back.  Look this many bars back to find the patterns. 1 is the default."
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(9, 321)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(30, 22)
        Me.txtBarsBack.TabIndex = 44
        Me.txtBarsBack.Text = "1"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 382)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(563, 40)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Email webmaster@gallanix.example for information about adding new candle patterns."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkShowSLLines
        '
        Me.chkShowSLLines.AutoSize = True
        Me.chkShowSLLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSLLines.Location = New System.Drawing.Point(11, 347)
        Me.chkShowSLLines.Name = "chkShowSLLines"
        Me.chkShowSLLines.Size = New System.Drawing.Size(335, 20)
        Me.chkShowSLLines.TabIndex = 50
        Me.chkShowSLLines.Text = "Show Automatic Support and Resistance Lines"
        Me.chkShowSLLines.UseVisualStyleBackColor = True
        '
        'frmCandles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(583, 501)
        Me.Controls.Add(Me.chkShowSLLines)
        Me.Controls.Add(Me.chkResistance1)
        Me.Controls.Add(Me.chkBearishOriginalFoxWave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkBearishInsideFoxWave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.chkResistance2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkBearishOutsideFoxWave)
        Me.Controls.Add(Me.chkResistance3)
        Me.Controls.Add(Me.chkHangingMan)
        Me.Controls.Add(Me.chkHammer)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdStartScan)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCandles"
        Me.Text = "Candlestick Scanner"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label3 As Label
    Friend WithEvents lblScanning As Label
    Friend WithEvents chkBullishEngulfing As CheckBox
    Friend WithEvents chkDoji As CheckBox
    Friend WithEvents chkBullishEngufingRetest As CheckBox
    Friend WithEvents chkBearishOriginalFoxWave As CheckBox
    Friend WithEvents chkBearishInsideFoxWave As CheckBox
    Friend WithEvents chkBearishOutsideFoxWave As CheckBox
    Friend WithEvents chkHammer As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkBearishEngulfingRetest As CheckBox
    Friend WithEvents chkHangingMan As CheckBox
    Friend WithEvents chkBearishEngulfing As CheckBox
    Friend WithEvents chkResistance3 As CheckBox
    Friend WithEvents chkResistance2 As CheckBox
    Friend WithEvents chkResistance1 As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtBarsBack As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents chkNRxBullBreak As CheckBox
    Friend WithEvents txtNRxBars As TextBox
    Friend WithEvents chkNRx As CheckBox
    Friend WithEvents chkNRxBearBreak As CheckBox
    Friend WithEvents chkShowSLLines As CheckBox
End Class
