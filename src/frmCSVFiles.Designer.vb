<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCSVFiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCSVFiles))
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.chkOverBoughtandOverSold = New System.Windows.Forms.CheckBox()
        Me.cmdOpenOutputFolder = New Button1ForRamp.Button1ForRamp()
        Me.txtHighThreshold = New System.Windows.Forms.TextBox()
        Me.txtLowThreshold = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.Panel1 = New System.Windows.Forms.Panel()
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
        Me.cmdClose.Location = New System.Drawing.Point(479, 183)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.cmdStartScan.Location = New System.Drawing.Point(362, 183)
        Me.cmdStartScan.Name = "cmdStartScan"
        Me.cmdStartScan.Size = New System.Drawing.Size(114, 26)
        Me.cmdStartScan.TabIndex = 1
        Me.cmdStartScan.Text = "Create .CSV Files"
        Me.cmdStartScan.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdStartScan.UseVisualStyleBackColor = False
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
        Me.cmdHelp.Location = New System.Drawing.Point(8, 183)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 26)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(14, 157)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 21)
        Me.lblScanning.TabIndex = 19
        Me.lblScanning.Text = "Scanning _"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(88, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(366, 20)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Create .CSV Output Files"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.cmdStartup.Location = New System.Drawing.Point(588, 14)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 38
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'chkOverBoughtandOverSold
        '
        Me.chkOverBoughtandOverSold.Checked = True
        Me.chkOverBoughtandOverSold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOverBoughtandOverSold.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverBoughtandOverSold.Location = New System.Drawing.Point(7, 3)
        Me.chkOverBoughtandOverSold.Name = "chkOverBoughtandOverSold"
        Me.chkOverBoughtandOverSold.Size = New System.Drawing.Size(352, 21)
        Me.chkOverBoughtandOverSold.TabIndex = 50
        Me.chkOverBoughtandOverSold.Text = "Create MACD Index (MI) Spreadsheet."
        Me.chkOverBoughtandOverSold.UseVisualStyleBackColor = True
        '
        'cmdOpenOutputFolder
        '
        Me.cmdOpenOutputFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdOpenOutputFolder.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdOpenOutputFolder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdOpenOutputFolder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdOpenOutputFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOpenOutputFolder.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdOpenOutputFolder.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdOpenOutputFolder.Location = New System.Drawing.Point(66, 183)
        Me.cmdOpenOutputFolder.Name = "cmdOpenOutputFolder"
        Me.cmdOpenOutputFolder.Size = New System.Drawing.Size(167, 26)
        Me.cmdOpenOutputFolder.TabIndex = 51
        Me.cmdOpenOutputFolder.Text = "Open Output Folder"
        Me.cmdOpenOutputFolder.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdOpenOutputFolder.UseVisualStyleBackColor = False
        '
        'txtHighThreshold
        '
        Me.txtHighThreshold.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHighThreshold.Location = New System.Drawing.Point(298, 29)
        Me.txtHighThreshold.Name = "txtHighThreshold"
        Me.txtHighThreshold.Size = New System.Drawing.Size(43, 23)
        Me.txtHighThreshold.TabIndex = 52
        Me.txtHighThreshold.Text = "20"
        '
        'txtLowThreshold
        '
        Me.txtLowThreshold.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLowThreshold.Location = New System.Drawing.Point(298, 54)
        Me.txtLowThreshold.Name = "txtLowThreshold"
        Me.txtLowThreshold.Size = New System.Drawing.Size(42, 23)
        Me.txtLowThreshold.TabIndex = 53
        Me.txtLowThreshold.Text = "20"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(271, 16)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "OverBought Top % Band (20% default)."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(275, 16)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Oversold Bottom % Band (20% Default)."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(362, 16)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Bars back to use for index calculations (750 Default)."
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(386, 81)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(50, 23)
        Me.txtBarsBack.TabIndex = 57
        Me.txtBarsBack.Text = "750"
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(236, 183)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(122, 26)
        Me.cmdSaveSettings.TabIndex = 58
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtBarsBack)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtLowThreshold)
        Me.Panel1.Controls.Add(Me.txtHighThreshold)
        Me.Panel1.Controls.Add(Me.chkOverBoughtandOverSold)
        Me.Panel1.Location = New System.Drawing.Point(8, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 113)
        Me.Panel1.TabIndex = 59
        '
        'frmCSVFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 216)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdOpenOutputFolder)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdStartScan)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCSVFiles"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Ramp9"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents lblScanning As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkOverBoughtandOverSold As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOpenOutputFolder As Button1ForRamp.Button1ForRamp
    Friend WithEvents txtHighThreshold As System.Windows.Forms.TextBox
    Friend WithEvents txtLowThreshold As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBarsBack As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
