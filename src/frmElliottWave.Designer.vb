<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmElliottWave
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmElliottWave))
        Me.cmdClose = New Global.Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Global.Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Global.Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Global.Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Global.Button1ForRamp.Button1ForRamp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLeg1Min = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLeg3Min = New System.Windows.Forms.TextBox()
        Me.txtLeg3Max = New System.Windows.Forms.TextBox()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.chkAutoSPLines = New System.Windows.Forms.CheckBox()
        Me.chkEndUpwardWave2 = New System.Windows.Forms.CheckBox()
        Me.chkUpwardWave5Failure = New System.Windows.Forms.CheckBox()
        Me.chkDownwardWave5Failure = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Global.Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Global.Button1ForRamp.Button1ForRamp()
        Me.chkEndDownwardWave5 = New System.Windows.Forms.CheckBox()
        Me.chkEndUpwardWave5 = New System.Windows.Forms.CheckBox()
        Me.chkEndDownwardWave2 = New System.Windows.Forms.CheckBox()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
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
        Me.cmdClose.Location = New System.Drawing.Point(538, 287)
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
        Me.cmdStartScan.Location = New System.Drawing.Point(422, 287)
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(202, 287)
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(62, 287)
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
        Me.cmdHelp.Location = New System.Drawing.Point(4, 287)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 30)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(421, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 27)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Minimum"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(508, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 25)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Maximum"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLeg1Min
        '
        Me.txtLeg1Min.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeg1Min.Location = New System.Drawing.Point(424, 44)
        Me.txtLeg1Min.Name = "txtLeg1Min"
        Me.txtLeg1Min.Size = New System.Drawing.Size(60, 23)
        Me.txtLeg1Min.TabIndex = 7
        Me.txtLeg1Min.Text = "0.01"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(415, 25)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Minimum Price percentage change for each wave segment."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(414, 25)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Leg 3 price change as a percent of leg 1."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLeg3Min
        '
        Me.txtLeg3Min.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeg3Min.Location = New System.Drawing.Point(425, 72)
        Me.txtLeg3Min.Name = "txtLeg3Min"
        Me.txtLeg3Min.Size = New System.Drawing.Size(60, 23)
        Me.txtLeg3Min.TabIndex = 15
        Me.txtLeg3Min.Text = "80"
        '
        'txtLeg3Max
        '
        Me.txtLeg3Max.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeg3Max.Location = New System.Drawing.Point(506, 72)
        Me.txtLeg3Max.Name = "txtLeg3Max"
        Me.txtLeg3Max.Size = New System.Drawing.Size(60, 23)
        Me.txtLeg3Max.TabIndex = 16
        Me.txtLeg3Max.Text = "200"
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(6, 263)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 19
        Me.lblScanning.Text = "Scanning _"
        '
        'chkAutoSPLines
        '
        Me.chkAutoSPLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoSPLines.Location = New System.Drawing.Point(5, 222)
        Me.chkAutoSPLines.Name = "chkAutoSPLines"
        Me.chkAutoSPLines.Size = New System.Drawing.Size(421, 25)
        Me.chkAutoSPLines.TabIndex = 20
        Me.chkAutoSPLines.Text = "Include Automatic Support and Resistance Lines."
        Me.chkAutoSPLines.UseVisualStyleBackColor = True
        '
        'chkEndUpwardWave2
        '
        Me.chkEndUpwardWave2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEndUpwardWave2.Location = New System.Drawing.Point(286, 160)
        Me.chkEndUpwardWave2.Name = "chkEndUpwardWave2"
        Me.chkEndUpwardWave2.Size = New System.Drawing.Size(310, 25)
        Me.chkEndUpwardWave2.TabIndex = 23
        Me.chkEndUpwardWave2.Text = "End of upward wave 2."
        Me.chkEndUpwardWave2.UseVisualStyleBackColor = True
        '
        'chkUpwardWave5Failure
        '
        Me.chkUpwardWave5Failure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUpwardWave5Failure.Location = New System.Drawing.Point(287, 130)
        Me.chkUpwardWave5Failure.Name = "chkUpwardWave5Failure"
        Me.chkUpwardWave5Failure.Size = New System.Drawing.Size(311, 25)
        Me.chkUpwardWave5Failure.TabIndex = 24
        Me.chkUpwardWave5Failure.Text = "Upward wave 5 failure."
        Me.chkUpwardWave5Failure.UseVisualStyleBackColor = True
        '
        'chkDownwardWave5Failure
        '
        Me.chkDownwardWave5Failure.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDownwardWave5Failure.Location = New System.Drawing.Point(4, 130)
        Me.chkDownwardWave5Failure.Name = "chkDownwardWave5Failure"
        Me.chkDownwardWave5Failure.Size = New System.Drawing.Size(276, 25)
        Me.chkDownwardWave5Failure.TabIndex = 25
        Me.chkDownwardWave5Failure.Text = "Downward wave 5 failure."
        Me.chkDownwardWave5Failure.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(354, 30)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Elliott Wave Scanner"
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
        Me.cmdStopScan.Location = New System.Drawing.Point(326, 287)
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
        Me.cmdStartup.Location = New System.Drawing.Point(624, 14)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 38
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'chkEndDownwardWave5
        '
        Me.chkEndDownwardWave5.Checked = True
        Me.chkEndDownwardWave5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEndDownwardWave5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEndDownwardWave5.Location = New System.Drawing.Point(5, 100)
        Me.chkEndDownwardWave5.Name = "chkEndDownwardWave5"
        Me.chkEndDownwardWave5.Size = New System.Drawing.Size(275, 25)
        Me.chkEndDownwardWave5.TabIndex = 45
        Me.chkEndDownwardWave5.Text = "End of downward wave 5."
        Me.chkEndDownwardWave5.UseVisualStyleBackColor = True
        '
        'chkEndUpwardWave5
        '
        Me.chkEndUpwardWave5.Checked = True
        Me.chkEndUpwardWave5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEndUpwardWave5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEndUpwardWave5.Location = New System.Drawing.Point(288, 100)
        Me.chkEndUpwardWave5.Name = "chkEndUpwardWave5"
        Me.chkEndUpwardWave5.Size = New System.Drawing.Size(310, 25)
        Me.chkEndUpwardWave5.TabIndex = 44
        Me.chkEndUpwardWave5.Text = "End of upward wave 5."
        Me.chkEndUpwardWave5.UseVisualStyleBackColor = True
        '
        'chkEndDownwardWave2
        '
        Me.chkEndDownwardWave2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEndDownwardWave2.Location = New System.Drawing.Point(4, 160)
        Me.chkEndDownwardWave2.Name = "chkEndDownwardWave2"
        Me.chkEndDownwardWave2.Size = New System.Drawing.Size(276, 25)
        Me.chkEndDownwardWave2.TabIndex = 43
        Me.chkEndDownwardWave2.Text = "End of downward wave 2."
        Me.chkEndDownwardWave2.UseVisualStyleBackColor = True
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(4, 194)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(38, 23)
        Me.txtBarsBack.TabIndex = 46
        Me.txtBarsBack.Text = "20"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 197)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(383, 16)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Look this many bars back to find the completed pattern."
        '
        'frmElliottWave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 326)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.chkEndDownwardWave5)
        Me.Controls.Add(Me.chkAutoSPLines)
        Me.Controls.Add(Me.chkDownwardWave5Failure)
        Me.Controls.Add(Me.chkEndUpwardWave5)
        Me.Controls.Add(Me.chkUpwardWave5Failure)
        Me.Controls.Add(Me.chkEndUpwardWave2)
        Me.Controls.Add(Me.chkEndDownwardWave2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.txtLeg3Max)
        Me.Controls.Add(Me.txtLeg3Min)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLeg1Min)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDefaultSettings)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdStartScan)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmElliottWave"
        Me.Text = "Ramp9"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtLeg1Min As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtLeg3Min As TextBox
    Friend WithEvents txtLeg3Max As TextBox
    Friend WithEvents lblScanning As Label
    Friend WithEvents chkAutoSPLines As CheckBox
    Friend WithEvents chkEndUpwardWave2 As CheckBox
    Friend WithEvents chkUpwardWave5Failure As CheckBox
    Friend WithEvents chkDownwardWave5Failure As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkEndDownwardWave5 As CheckBox
    Friend WithEvents chkEndUpwardWave5 As CheckBox
    Friend WithEvents chkEndDownwardWave2 As CheckBox
    Friend WithEvents txtBarsBack As TextBox
    Friend WithEvents Label4 As Label
End Class
