<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDarvasBoxes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDarvasBoxes))
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFractalCode = New System.Windows.Forms.TextBox()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.txtBarsToDefineHighOrLow = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblLastPivotRetracemntLevel = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtVolumePercent = New System.Windows.Forms.TextBox()
        Me.txtAverageVolumeBars = New System.Windows.Forms.TextBox()
        Me.txtBoxMaxHeight = New System.Windows.Forms.TextBox()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.chkShowAllHistBoxes = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.chkShowSLLines = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.radClose = New System.Windows.Forms.RadioButton()
        Me.radHL = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.radBearish = New System.Windows.Forms.RadioButton()
        Me.radBullish = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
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
        Me.cmdClose.Location = New System.Drawing.Point(536, 364)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 30)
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
        Me.cmdStartScan.Location = New System.Drawing.Point(434, 364)
        Me.cmdStartScan.Name = "cmdStartScan"
        Me.cmdStartScan.Size = New System.Drawing.Size(100, 30)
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(208, 364)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(124, 30)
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(64, 364)
        Me.cmdDefaultSettings.Name = "cmdDefaultSettings"
        Me.cmdDefaultSettings.Size = New System.Drawing.Size(142, 30)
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
        Me.cmdHelp.Location = New System.Drawing.Point(2, 364)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(59, 30)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(60, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(489, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Lower bars on the right to confirm a high point."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(60, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(488, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Percent above average volume for a new high or low to form a blue box."
        '
        'txtFractalCode
        '
        Me.txtFractalCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFractalCode.Location = New System.Drawing.Point(7, 87)
        Me.txtFractalCode.Name = "txtFractalCode"
        Me.txtFractalCode.Size = New System.Drawing.Size(50, 23)
        Me.txtFractalCode.TabIndex = 7
        Me.txtFractalCode.Text = "2"
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(8, 58)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(50, 23)
        Me.txtBarsBack.TabIndex = 8
        Me.txtBarsBack.Text = "100"
        '
        'txtBarsToDefineHighOrLow
        '
        Me.txtBarsToDefineHighOrLow.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsToDefineHighOrLow.Location = New System.Drawing.Point(8, 30)
        Me.txtBarsToDefineHighOrLow.Name = "txtBarsToDefineHighOrLow"
        Me.txtBarsToDefineHighOrLow.Size = New System.Drawing.Size(50, 23)
        Me.txtBarsToDefineHighOrLow.TabIndex = 9
        Me.txtBarsToDefineHighOrLow.Text = "250"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(59, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(488, 19)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Number of bars used for calculating the average volume."
        '
        'lblLastPivotRetracemntLevel
        '
        Me.lblLastPivotRetracemntLevel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastPivotRetracemntLevel.Location = New System.Drawing.Point(60, 61)
        Me.lblLastPivotRetracemntLevel.Name = "lblLastPivotRetracemntLevel"
        Me.lblLastPivotRetracemntLevel.Size = New System.Drawing.Size(489, 19)
        Me.lblLastPivotRetracemntLevel.TabIndex = 13
        Me.lblLastPivotRetracemntLevel.Text = "Look this many bars back to construct Darvas Boxes."
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(60, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(489, 19)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Bars required to define a new high or low.  (250 is a 52 week high or low)"
        '
        'txtVolumePercent
        '
        Me.txtVolumePercent.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolumePercent.Location = New System.Drawing.Point(7, 124)
        Me.txtVolumePercent.Name = "txtVolumePercent"
        Me.txtVolumePercent.Size = New System.Drawing.Size(50, 23)
        Me.txtVolumePercent.TabIndex = 15
        Me.txtVolumePercent.Text = "25"
        '
        'txtAverageVolumeBars
        '
        Me.txtAverageVolumeBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAverageVolumeBars.Location = New System.Drawing.Point(7, 161)
        Me.txtAverageVolumeBars.Name = "txtAverageVolumeBars"
        Me.txtAverageVolumeBars.Size = New System.Drawing.Size(50, 23)
        Me.txtAverageVolumeBars.TabIndex = 16
        Me.txtAverageVolumeBars.Text = "15"
        '
        'txtBoxMaxHeight
        '
        Me.txtBoxMaxHeight.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxMaxHeight.Location = New System.Drawing.Point(7, 190)
        Me.txtBoxMaxHeight.Name = "txtBoxMaxHeight"
        Me.txtBoxMaxHeight.Size = New System.Drawing.Size(50, 23)
        Me.txtBoxMaxHeight.TabIndex = 17
        Me.txtBoxMaxHeight.Text = "20"
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(4, 340)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 19
        Me.lblScanning.Text = "Scanning _"
        '
        'chkShowAllHistBoxes
        '
        Me.chkShowAllHistBoxes.Checked = True
        Me.chkShowAllHistBoxes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowAllHistBoxes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAllHistBoxes.Location = New System.Drawing.Point(7, 219)
        Me.chkShowAllHistBoxes.Name = "chkShowAllHistBoxes"
        Me.chkShowAllHistBoxes.Size = New System.Drawing.Size(361, 22)
        Me.chkShowAllHistBoxes.TabIndex = 20
        Me.chkShowAllHistBoxes.Text = "Show all historical Darvas Boxes for back testing."
        Me.chkShowAllHistBoxes.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(205, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(193, 20)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Darvas Box Scanner"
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
        Me.cmdStopScan.Location = New System.Drawing.Point(334, 364)
        Me.cmdStopScan.Name = "cmdStopScan"
        Me.cmdStopScan.Size = New System.Drawing.Size(98, 30)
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
        Me.cmdStartup.Location = New System.Drawing.Point(729, 309)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 38
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'chkShowSLLines
        '
        Me.chkShowSLLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSLLines.Location = New System.Drawing.Point(7, 247)
        Me.chkShowSLLines.Name = "chkShowSLLines"
        Me.chkShowSLLines.Size = New System.Drawing.Size(361, 20)
        Me.chkShowSLLines.TabIndex = 40
        Me.chkShowSLLines.Text = "Show Automatic Support and Resistance Lines"
        Me.chkShowSLLines.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(59, 193)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(488, 19)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Maximum box height as percent of  price."
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.radClose)
        Me.Panel3.Controls.Add(Me.radHL)
        Me.Panel3.Location = New System.Drawing.Point(7, 272)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(376, 28)
        Me.Panel3.TabIndex = 52
        '
        'radClose
        '
        Me.radClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radClose.Location = New System.Drawing.Point(228, 4)
        Me.radClose.Name = "radClose"
        Me.radClose.Size = New System.Drawing.Size(170, 20)
        Me.radClose.TabIndex = 29
        Me.radClose.Text = "Use Closing Prices"
        Me.radClose.UseVisualStyleBackColor = True
        '
        'radHL
        '
        Me.radHL.Checked = True
        Me.radHL.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radHL.Location = New System.Drawing.Point(10, 4)
        Me.radHL.Name = "radHL"
        Me.radHL.Size = New System.Drawing.Size(176, 20)
        Me.radHL.TabIndex = 28
        Me.radHL.TabStop = True
        Me.radHL.Text = "Use Highs and Lows"
        Me.radHL.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.radBearish)
        Me.Panel4.Controls.Add(Me.radBullish)
        Me.Panel4.Location = New System.Drawing.Point(7, 304)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(376, 30)
        Me.Panel4.TabIndex = 53
        '
        'radBearish
        '
        Me.radBearish.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radBearish.Location = New System.Drawing.Point(228, 4)
        Me.radBearish.Name = "radBearish"
        Me.radBearish.Size = New System.Drawing.Size(118, 20)
        Me.radBearish.TabIndex = 31
        Me.radBearish.Text = "Bearish"
        Me.radBearish.UseVisualStyleBackColor = True
        '
        'radBullish
        '
        Me.radBullish.Checked = True
        Me.radBullish.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radBullish.Location = New System.Drawing.Point(10, 4)
        Me.radBullish.Name = "radBullish"
        Me.radBullish.Size = New System.Drawing.Size(124, 20)
        Me.radBullish.TabIndex = 30
        Me.radBullish.TabStop = True
        Me.radBullish.Text = "Bullish"
        Me.radBullish.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(60, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(488, 19)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Boxes formed by high volume breakouts are blue.  Others are are red."
        '
        'frmDarvasBoxes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 401)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.chkShowSLLines)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtBarsToDefineHighOrLow)
        Me.Controls.Add(Me.chkShowAllHistBoxes)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.txtBoxMaxHeight)
        Me.Controls.Add(Me.txtAverageVolumeBars)
        Me.Controls.Add(Me.txtVolumePercent)
        Me.Controls.Add(Me.lblLastPivotRetracemntLevel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.txtFractalCode)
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
        Me.Name = "frmDarvasBoxes"
        Me.Text = "Darvas Box Scanner"
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFractalCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBarsBack As System.Windows.Forms.TextBox
    Friend WithEvents txtBarsToDefineHighOrLow As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLastPivotRetracemntLevel As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtVolumePercent As System.Windows.Forms.TextBox
    Friend WithEvents txtAverageVolumeBars As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxMaxHeight As System.Windows.Forms.TextBox
    Friend WithEvents lblScanning As System.Windows.Forms.Label
    Friend WithEvents chkShowAllHistBoxes As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkShowSLLines As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents radClose As System.Windows.Forms.RadioButton
    Friend WithEvents radHL As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents radBearish As System.Windows.Forms.RadioButton
    Friend WithEvents radBullish As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
