<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAroonLines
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAroonLines))
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.chkShowSRLines = New System.Windows.Forms.CheckBox()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkGreenCrossRedUp = New System.Windows.Forms.CheckBox()
        Me.chkRedCrossGreenUp = New System.Windows.Forms.CheckBox()
        Me.chkRule3 = New System.Windows.Forms.CheckBox()
        Me.txtGreenLevel = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbGreen = New System.Windows.Forms.ComboBox()
        Me.cmbRed = New System.Windows.Forms.ComboBox()
        Me.txtRedLevel = New System.Windows.Forms.TextBox()
        Me.txtAroonLineNumBars = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkShowAllCharts = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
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
        Me.cmdStopScan.Location = New System.Drawing.Point(327, 271)
        Me.cmdStopScan.Name = "cmdStopScan"
        Me.cmdStopScan.Size = New System.Drawing.Size(94, 30)
        Me.cmdStopScan.TabIndex = 41
        Me.cmdStopScan.Text = "Stop Scan"
        Me.cmdStopScan.UseVisualStyleBackColor = False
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
        Me.cmdHelp.Location = New System.Drawing.Point(5, 271)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 30)
        Me.cmdHelp.TabIndex = 40
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(63, 271)
        Me.cmdDefaultSettings.Name = "cmdDefaultSettings"
        Me.cmdDefaultSettings.Size = New System.Drawing.Size(138, 30)
        Me.cmdDefaultSettings.TabIndex = 39
        Me.cmdDefaultSettings.Text = "Default Settings"
        Me.cmdDefaultSettings.UseVisualStyleBackColor = False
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(203, 271)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(122, 30)
        Me.cmdSaveSettings.TabIndex = 38
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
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
        Me.cmdStartScan.Location = New System.Drawing.Point(423, 271)
        Me.cmdStartScan.Name = "cmdStartScan"
        Me.cmdStartScan.Size = New System.Drawing.Size(114, 30)
        Me.cmdStartScan.TabIndex = 37
        Me.cmdStartScan.Text = "Start Scan"
        Me.cmdStartScan.UseVisualStyleBackColor = False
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
        Me.cmdClose.Location = New System.Drawing.Point(539, 271)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 30)
        Me.cmdClose.TabIndex = 36
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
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
        Me.cmdStartup.Location = New System.Drawing.Point(632, 204)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 42
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(120, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(349, 25)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Ramp Aroon Lines Scanner"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(8, 71)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(36, 23)
        Me.txtBarsBack.TabIndex = 58
        Me.txtBarsBack.Text = "1"
        '
        'chkShowSRLines
        '
        Me.chkShowSRLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSRLines.Location = New System.Drawing.Point(11, 214)
        Me.chkShowSRLines.Name = "chkShowSRLines"
        Me.chkShowSRLines.Size = New System.Drawing.Size(598, 25)
        Me.chkShowSRLines.TabIndex = 57
        Me.chkShowSRLines.Text = "Show Auto Support and Resistance Lines"
        Me.chkShowSRLines.UseVisualStyleBackColor = True
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(12, 243)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 56
        Me.lblScanning.Text = "Scanning _"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(48, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(559, 25)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Search this many bars back to find the pattern. (1 is the current Bar.)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkGreenCrossRedUp
        '
        Me.chkGreenCrossRedUp.AutoSize = True
        Me.chkGreenCrossRedUp.Checked = True
        Me.chkGreenCrossRedUp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGreenCrossRedUp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGreenCrossRedUp.Location = New System.Drawing.Point(10, 131)
        Me.chkGreenCrossRedUp.Name = "chkGreenCrossRedUp"
        Me.chkGreenCrossRedUp.Size = New System.Drawing.Size(374, 20)
        Me.chkGreenCrossRedUp.TabIndex = 59
        Me.chkGreenCrossRedUp.Text = "Find green line crossing up through red line. (Bullish)"
        Me.chkGreenCrossRedUp.UseVisualStyleBackColor = True
        '
        'chkRedCrossGreenUp
        '
        Me.chkRedCrossGreenUp.AutoSize = True
        Me.chkRedCrossGreenUp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRedCrossGreenUp.Location = New System.Drawing.Point(10, 159)
        Me.chkRedCrossGreenUp.Name = "chkRedCrossGreenUp"
        Me.chkRedCrossGreenUp.Size = New System.Drawing.Size(381, 20)
        Me.chkRedCrossGreenUp.TabIndex = 60
        Me.chkRedCrossGreenUp.Text = "Find red line crossing up through green line. (Bearish)"
        Me.chkRedCrossGreenUp.UseVisualStyleBackColor = True
        '
        'chkRule3
        '
        Me.chkRule3.AutoSize = True
        Me.chkRule3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRule3.Location = New System.Drawing.Point(11, 188)
        Me.chkRule3.Name = "chkRule3"
        Me.chkRule3.Size = New System.Drawing.Size(65, 20)
        Me.chkRule3.TabIndex = 61
        Me.chkRule3.Text = "Green"
        Me.chkRule3.UseVisualStyleBackColor = True
        '
        'txtGreenLevel
        '
        Me.txtGreenLevel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGreenLevel.Location = New System.Drawing.Point(255, 185)
        Me.txtGreenLevel.Name = "txtGreenLevel"
        Me.txtGreenLevel.Size = New System.Drawing.Size(36, 23)
        Me.txtGreenLevel.TabIndex = 62
        Me.txtGreenLevel.Text = "50"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(294, 187)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 16)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "and red"
        '
        'cmbGreen
        '
        Me.cmbGreen.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGreen.FormattingEnabled = True
        Me.cmbGreen.Items.AddRange(New Object() {"at or above", "at or below", "crossing up through", "crossing down through"})
        Me.cmbGreen.Location = New System.Drawing.Point(72, 185)
        Me.cmbGreen.Name = "cmbGreen"
        Me.cmbGreen.Size = New System.Drawing.Size(179, 24)
        Me.cmbGreen.TabIndex = 64
        Me.cmbGreen.Text = "crossing up through"
        '
        'cmbRed
        '
        Me.cmbRed.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRed.FormattingEnabled = True
        Me.cmbRed.Items.AddRange(New Object() {"at or above", "at or below", "crossing up through", "crossing down through"})
        Me.cmbRed.Location = New System.Drawing.Point(353, 184)
        Me.cmbRed.Name = "cmbRed"
        Me.cmbRed.Size = New System.Drawing.Size(178, 24)
        Me.cmbRed.TabIndex = 65
        Me.cmbRed.Text = "crossing down through"
        '
        'txtRedLevel
        '
        Me.txtRedLevel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRedLevel.Location = New System.Drawing.Point(534, 184)
        Me.txtRedLevel.Name = "txtRedLevel"
        Me.txtRedLevel.Size = New System.Drawing.Size(36, 23)
        Me.txtRedLevel.TabIndex = 66
        Me.txtRedLevel.Text = "50"
        '
        'txtAroonLineNumBars
        '
        Me.txtAroonLineNumBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAroonLineNumBars.Location = New System.Drawing.Point(8, 42)
        Me.txtAroonLineNumBars.Name = "txtAroonLineNumBars"
        Me.txtAroonLineNumBars.Size = New System.Drawing.Size(36, 23)
        Me.txtAroonLineNumBars.TabIndex = 67
        Me.txtAroonLineNumBars.Text = "25"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(50, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(554, 24)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Number of bars to use in Aroon Line formula (usually 25)."
        '
        'chkShowAllCharts
        '
        Me.chkShowAllCharts.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAllCharts.Location = New System.Drawing.Point(10, 102)
        Me.chkShowAllCharts.Name = "chkShowAllCharts"
        Me.chkShowAllCharts.Size = New System.Drawing.Size(584, 24)
        Me.chkShowAllCharts.TabIndex = 69
        Me.chkShowAllCharts.Text = "Show all charts."
        Me.chkShowAllCharts.UseVisualStyleBackColor = True
        '
        'frmAroonLines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(608, 307)
        Me.Controls.Add(Me.chkShowAllCharts)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAroonLineNumBars)
        Me.Controls.Add(Me.txtRedLevel)
        Me.Controls.Add(Me.cmbRed)
        Me.Controls.Add(Me.cmbGreen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGreenLevel)
        Me.Controls.Add(Me.chkRule3)
        Me.Controls.Add(Me.chkRedCrossGreenUp)
        Me.Controls.Add(Me.chkGreenCrossRedUp)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.chkShowSRLines)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDefaultSettings)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdStartScan)
        Me.Controls.Add(Me.cmdClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAroonLines"
        Me.Text = "Ramp Aroon Line Scanner"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label8 As Label
    Friend WithEvents txtBarsBack As TextBox
    Friend WithEvents chkShowSRLines As CheckBox
    Friend WithEvents lblScanning As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents chkGreenCrossRedUp As CheckBox
    Friend WithEvents chkRedCrossGreenUp As CheckBox
    Friend WithEvents chkRule3 As CheckBox
    Friend WithEvents txtGreenLevel As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbGreen As ComboBox
    Friend WithEvents cmbRed As ComboBox
    Friend WithEvents txtRedLevel As TextBox
    Friend WithEvents txtAroonLineNumBars As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkShowAllCharts As CheckBox
End Class
