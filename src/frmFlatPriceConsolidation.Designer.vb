<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlatPriceConsolidation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFlatPriceConsolidation))
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.lblMinConsolidationBars = New System.Windows.Forms.Label()
        Me.txtMinConsolidationBars = New System.Windows.Forms.TextBox()
        Me.txtPercentRange = New System.Windows.Forms.TextBox()
        Me.lblPercentRange = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkShowSRLines = New System.Windows.Forms.CheckBox()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.chkInsideRange = New System.Windows.Forms.CheckBox()
        Me.chkUpwardBreakout = New System.Windows.Forms.CheckBox()
        Me.chkDownwardBreakout = New System.Windows.Forms.CheckBox()
        Me.chkClose = New System.Windows.Forms.CheckBox()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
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
        Me.cmdStartup.Location = New System.Drawing.Point(640, 12)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 140
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'lblMinConsolidationBars
        '
        Me.lblMinConsolidationBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinConsolidationBars.Location = New System.Drawing.Point(57, 40)
        Me.lblMinConsolidationBars.Name = "lblMinConsolidationBars"
        Me.lblMinConsolidationBars.Size = New System.Drawing.Size(554, 24)
        Me.lblMinConsolidationBars.TabIndex = 138
        Me.lblMinConsolidationBars.Text = "Minimum number of bars in consolidation period."
        '
        'txtMinConsolidationBars
        '
        Me.txtMinConsolidationBars.BackColor = System.Drawing.Color.White
        Me.txtMinConsolidationBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinConsolidationBars.Location = New System.Drawing.Point(13, 36)
        Me.txtMinConsolidationBars.Name = "txtMinConsolidationBars"
        Me.txtMinConsolidationBars.Size = New System.Drawing.Size(42, 23)
        Me.txtMinConsolidationBars.TabIndex = 137
        Me.txtMinConsolidationBars.Text = "30"
        '
        'txtPercentRange
        '
        Me.txtPercentRange.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentRange.Location = New System.Drawing.Point(13, 65)
        Me.txtPercentRange.Name = "txtPercentRange"
        Me.txtPercentRange.Size = New System.Drawing.Size(42, 23)
        Me.txtPercentRange.TabIndex = 135
        Me.txtPercentRange.Text = "5"
        '
        'lblPercentRange
        '
        Me.lblPercentRange.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercentRange.Location = New System.Drawing.Point(57, 66)
        Me.lblPercentRange.Name = "lblPercentRange"
        Me.lblPercentRange.Size = New System.Drawing.Size(559, 25)
        Me.lblPercentRange.TabIndex = 134
        Me.lblPercentRange.Text = "Maximum price percent range during consolidation period."
        Me.lblPercentRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(116, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(406, 25)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Ramp Price Consolidation Scanner"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkShowSRLines
        '
        Me.chkShowSRLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSRLines.Location = New System.Drawing.Point(13, 233)
        Me.chkShowSRLines.Name = "chkShowSRLines"
        Me.chkShowSRLines.Size = New System.Drawing.Size(598, 25)
        Me.chkShowSRLines.TabIndex = 132
        Me.chkShowSRLines.Text = "Show Auto Support and Resistance Lines"
        Me.chkShowSRLines.UseVisualStyleBackColor = True
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(13, 262)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 131
        Me.lblScanning.Text = "Scanning _"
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
        Me.cmdStopScan.Location = New System.Drawing.Point(330, 285)
        Me.cmdStopScan.Name = "cmdStopScan"
        Me.cmdStopScan.Size = New System.Drawing.Size(94, 30)
        Me.cmdStopScan.TabIndex = 130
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
        Me.cmdHelp.Location = New System.Drawing.Point(8, 285)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 30)
        Me.cmdHelp.TabIndex = 129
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(66, 285)
        Me.cmdDefaultSettings.Name = "cmdDefaultSettings"
        Me.cmdDefaultSettings.Size = New System.Drawing.Size(138, 30)
        Me.cmdDefaultSettings.TabIndex = 128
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(206, 285)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(122, 30)
        Me.cmdSaveSettings.TabIndex = 127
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
        Me.cmdStartScan.Location = New System.Drawing.Point(426, 285)
        Me.cmdStartScan.Name = "cmdStartScan"
        Me.cmdStartScan.Size = New System.Drawing.Size(114, 30)
        Me.cmdStartScan.TabIndex = 126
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
        Me.cmdClose.Location = New System.Drawing.Point(542, 285)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 30)
        Me.cmdClose.TabIndex = 125
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'chkInsideRange
        '
        Me.chkInsideRange.AutoSize = True
        Me.chkInsideRange.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInsideRange.Location = New System.Drawing.Point(13, 158)
        Me.chkInsideRange.Name = "chkInsideRange"
        Me.chkInsideRange.Size = New System.Drawing.Size(294, 20)
        Me.chkInsideRange.TabIndex = 187
        Me.chkInsideRange.Text = "Find charts with prices inside the range."
        Me.chkInsideRange.UseVisualStyleBackColor = True
        '
        'chkUpwardBreakout
        '
        Me.chkUpwardBreakout.AutoSize = True
        Me.chkUpwardBreakout.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUpwardBreakout.Location = New System.Drawing.Point(13, 180)
        Me.chkUpwardBreakout.Name = "chkUpwardBreakout"
        Me.chkUpwardBreakout.Size = New System.Drawing.Size(365, 20)
        Me.chkUpwardBreakout.TabIndex = 188
        Me.chkUpwardBreakout.Text = "Find charts with upward breakouts from the range."
        Me.chkUpwardBreakout.UseVisualStyleBackColor = True
        '
        'chkDownwardBreakout
        '
        Me.chkDownwardBreakout.AutoSize = True
        Me.chkDownwardBreakout.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDownwardBreakout.Location = New System.Drawing.Point(13, 202)
        Me.chkDownwardBreakout.Name = "chkDownwardBreakout"
        Me.chkDownwardBreakout.Size = New System.Drawing.Size(384, 20)
        Me.chkDownwardBreakout.TabIndex = 189
        Me.chkDownwardBreakout.Text = "Find charts with downward breakouts from the range."
        Me.chkDownwardBreakout.UseVisualStyleBackColor = True
        '
        'chkClose
        '
        Me.chkClose.AutoSize = True
        Me.chkClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClose.Location = New System.Drawing.Point(14, 123)
        Me.chkClose.Name = "chkClose"
        Me.chkClose.Size = New System.Drawing.Size(325, 20)
        Me.chkClose.TabIndex = 190
        Me.chkClose.Text = "Require a close outside the range for breaks."
        Me.chkClose.UseVisualStyleBackColor = True
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(12, 92)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(42, 23)
        Me.txtBarsBack.TabIndex = 191
        Me.txtBarsBack.Text = "1"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(58, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(559, 25)
        Me.Label1.TabIndex = 192
        Me.Label1.Text = "Look back this many bars to find the pattern.  (1 is the current bar.)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmFlatPriceConsolidation
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 324)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.chkClose)
        Me.Controls.Add(Me.chkDownwardBreakout)
        Me.Controls.Add(Me.chkUpwardBreakout)
        Me.Controls.Add(Me.chkInsideRange)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.lblMinConsolidationBars)
        Me.Controls.Add(Me.txtMinConsolidationBars)
        Me.Controls.Add(Me.txtPercentRange)
        Me.Controls.Add(Me.lblPercentRange)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkShowSRLines)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDefaultSettings)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdStartScan)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmFlatPriceConsolidation"
        Me.Text = "Flat Price Consolidation "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents lblMinConsolidationBars As Label
    Friend WithEvents txtMinConsolidationBars As TextBox
    Friend WithEvents txtPercentRange As TextBox
    Friend WithEvents lblPercentRange As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkShowSRLines As CheckBox
    Friend WithEvents lblScanning As Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkInsideRange As CheckBox
    Friend WithEvents chkUpwardBreakout As CheckBox
    Friend WithEvents chkDownwardBreakout As CheckBox
    Friend WithEvents chkClose As CheckBox
    Friend WithEvents txtBarsBack As TextBox
    Friend WithEvents Label1 As Label
End Class
