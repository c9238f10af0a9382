<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSignificantPriceLevels
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSignificantPriceLevels))
		Me.cmdStartup = New Button1ForRamp.Button1ForRamp
		Me.cmdStopScan = New Button1ForRamp.Button1ForRamp
		Me.cmdHelp = New Button1ForRamp.Button1ForRamp
		Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp
		Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp
		Me.cmdStartScan = New Button1ForRamp.Button1ForRamp
		Me.cmdClose = New Button1ForRamp.Button1ForRamp
		Me.lblScanning = New System.Windows.Forms.Label
		Me.txtMaxBarsBack = New System.Windows.Forms.TextBox
		Me.txtBarZ = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.chkShowSLLines = New System.Windows.Forms.CheckBox
		Me.CheckBox1 = New System.Windows.Forms.CheckBox
		Me.CheckBox2 = New System.Windows.Forms.CheckBox
		Me.CheckBox3 = New System.Windows.Forms.CheckBox
		Me.CheckBox4 = New System.Windows.Forms.CheckBox
		Me.txtTouchPerc = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Button1ForRamp1 = New Button1ForRamp.Button1ForRamp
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
		Me.cmdStartup.Location = New System.Drawing.Point(620, 222)
		Me.cmdStartup.Name = "cmdStartup"
		Me.cmdStartup.Size = New System.Drawing.Size(74, 34)
		Me.cmdStartup.TabIndex = 0
		Me.cmdStartup.Text = "Startup"
		Me.cmdStartup.UseVisualStyleBackColor = False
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
		Me.cmdStopScan.Location = New System.Drawing.Point(326, 264)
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
		Me.cmdHelp.Location = New System.Drawing.Point(4, 264)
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
		Me.cmdDefaultSettings.Location = New System.Drawing.Point(62, 264)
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
		Me.cmdSaveSettings.Location = New System.Drawing.Point(202, 264)
		Me.cmdSaveSettings.Name = "cmdSaveSettings"
		Me.cmdSaveSettings.Size = New System.Drawing.Size(122, 30)
		Me.cmdSaveSettings.TabIndex = 38
		Me.cmdSaveSettings.Text = "Save Settings"
		Me.cmdSaveSettings.UseVisualStyleBackColor = False
		'
		'cmdStartScan
		'
		Me.cmdStartScan.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.cmdStartScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.cmdStartScan.FlatAppearance.BorderColor = System.Drawing.Color.Black
		Me.cmdStartScan.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
		Me.cmdStartScan.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
		Me.cmdStartScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdStartScan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
		Me.cmdStartScan.ForeColor = System.Drawing.Color.DarkBlue
		Me.cmdStartScan.Location = New System.Drawing.Point(422, 264)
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
		Me.cmdClose.Location = New System.Drawing.Point(538, 264)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(62, 30)
		Me.cmdClose.TabIndex = 36
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'lblScanning
		'
		Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblScanning.Location = New System.Drawing.Point(7, 238)
		Me.lblScanning.Name = "lblScanning"
		Me.lblScanning.Size = New System.Drawing.Size(168, 19)
		Me.lblScanning.TabIndex = 42
		Me.lblScanning.Text = "Scanning _"
		'
		'txtMaxBarsBack
		'
		Me.txtMaxBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMaxBarsBack.Location = New System.Drawing.Point(8, 38)
		Me.txtMaxBarsBack.Name = "txtMaxBarsBack"
		Me.txtMaxBarsBack.Size = New System.Drawing.Size(50, 23)
		Me.txtMaxBarsBack.TabIndex = 43
		Me.txtMaxBarsBack.Text = "2500"
		'
		'txtBarZ
		'
		Me.txtBarZ.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBarZ.Location = New System.Drawing.Point(8, 66)
		Me.txtBarZ.Name = "txtBarZ"
		Me.txtBarZ.Size = New System.Drawing.Size(50, 23)
		Me.txtBarZ.TabIndex = 44
		Me.txtBarZ.Text = "1"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(68, 42)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(450, 16)
		Me.Label1.TabIndex = 45
		Me.Label1.Text = "Maximum bars back to look for significant price levels.  (2500 max)"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(68, 70)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(434, 16)
		Me.Label2.TabIndex = 46
		Me.Label2.Text = "Bars back to look for price level touches.  (1 is the current bar.)"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(124, 12)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(347, 23)
		Me.Label3.TabIndex = 47
		Me.Label3.Text = "Significant Price Level Scanner"
		'
		'chkShowSLLines
		'
		Me.chkShowSLLines.AutoSize = True
		Me.chkShowSLLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowSLLines.Location = New System.Drawing.Point(9, 216)
		Me.chkShowSLLines.Name = "chkShowSLLines"
		Me.chkShowSLLines.Size = New System.Drawing.Size(338, 20)
		Me.chkShowSLLines.TabIndex = 48
		Me.chkShowSLLines.Text = "Show automatic support and resisatance lines."
		Me.chkShowSLLines.UseVisualStyleBackColor = True
		'
		'CheckBox1
		'
		Me.CheckBox1.AutoSize = True
		Me.CheckBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CheckBox1.Location = New System.Drawing.Point(9, 148)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Size = New System.Drawing.Size(300, 20)
		Me.CheckBox1.TabIndex = 49
		Me.CheckBox1.Text = "Show the most significant historical high."
		Me.CheckBox1.UseVisualStyleBackColor = True
		'
		'CheckBox2
		'
		Me.CheckBox2.AutoSize = True
		Me.CheckBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CheckBox2.Location = New System.Drawing.Point(9, 168)
		Me.CheckBox2.Name = "CheckBox2"
		Me.CheckBox2.Size = New System.Drawing.Size(295, 20)
		Me.CheckBox2.TabIndex = 50
		Me.CheckBox2.Text = "Show the most significant historical low."
		Me.CheckBox2.UseVisualStyleBackColor = True
		'
		'CheckBox3
		'
		Me.CheckBox3.AutoSize = True
		Me.CheckBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CheckBox3.Location = New System.Drawing.Point(9, 189)
		Me.CheckBox3.Name = "CheckBox3"
		Me.CheckBox3.Size = New System.Drawing.Size(342, 20)
		Me.CheckBox3.TabIndex = 51
		Me.CheckBox3.Text = "Show frequently touched historical price levels."
		Me.CheckBox3.UseVisualStyleBackColor = True
		'
		'CheckBox4
		'
		Me.CheckBox4.AutoSize = True
		Me.CheckBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CheckBox4.Location = New System.Drawing.Point(9, 126)
		Me.CheckBox4.Name = "CheckBox4"
		Me.CheckBox4.Size = New System.Drawing.Size(214, 20)
		Me.CheckBox4.TabIndex = 52
		Me.CheckBox4.Text = "Show charts for all symbols."
		Me.CheckBox4.UseVisualStyleBackColor = True
		'
		'txtTouchPerc
		'
		Me.txtTouchPerc.Location = New System.Drawing.Point(8, 94)
		Me.txtTouchPerc.Name = "txtTouchPerc"
		Me.txtTouchPerc.Size = New System.Drawing.Size(50, 20)
		Me.txtTouchPerc.TabIndex = 53
		Me.txtTouchPerc.Text = "1.5"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(68, 92)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(336, 13)
		Me.Label4.TabIndex = 54
		Me.Label4.Text = "Maximum percent from a line to be considered a touch. (Default is 1.5)"
		'
		'Button1ForRamp1
		'
		Me.Button1ForRamp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
		Me.Button1ForRamp1.FlatAppearance.BorderColor = System.Drawing.Color.Black
		Me.Button1ForRamp1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
		Me.Button1ForRamp1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
		Me.Button1ForRamp1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Button1ForRamp1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
		Me.Button1ForRamp1.ForeColor = System.Drawing.Color.DarkBlue
		Me.Button1ForRamp1.Location = New System.Drawing.Point(134, 234)
		Me.Button1ForRamp1.Name = "Button1ForRamp1"
		Me.Button1ForRamp1.Size = New System.Drawing.Size(462, 24)
		Me.Button1ForRamp1.TabIndex = 55
		Me.Button1ForRamp1.Text = "Temp Junk Code for trenline scanner support line code."
		Me.Button1ForRamp1.UseVisualStyleBackColor = False
		'
		'frmSignificantPriceLevels
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(604, 300)
		Me.Controls.Add(Me.Button1ForRamp1)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.txtTouchPerc)
		Me.Controls.Add(Me.CheckBox4)
		Me.Controls.Add(Me.CheckBox3)
		Me.Controls.Add(Me.CheckBox2)
		Me.Controls.Add(Me.CheckBox1)
		Me.Controls.Add(Me.chkShowSLLines)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtBarZ)
		Me.Controls.Add(Me.txtMaxBarsBack)
		Me.Controls.Add(Me.lblScanning)
		Me.Controls.Add(Me.cmdStopScan)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdDefaultSettings)
		Me.Controls.Add(Me.cmdSaveSettings)
		Me.Controls.Add(Me.cmdStartScan)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdStartup)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmSignificantPriceLevels"
		Me.Text = "Significant Price Level Scanner"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
	Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
	Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
	Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
	Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
	Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
	Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
	Friend WithEvents lblScanning As System.Windows.Forms.Label
	Friend WithEvents txtMaxBarsBack As System.Windows.Forms.TextBox
	Friend WithEvents txtBarZ As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents chkShowSLLines As System.Windows.Forms.CheckBox
	Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
	Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
	Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
	Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
	Friend WithEvents txtTouchPerc As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Button1ForRamp1 As Button1ForRamp.Button1ForRamp
#End Region
End Class
