<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBobCharts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBobCharts))
        Me.cmdStartBobChartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtStartDay = New System.Windows.Forms.TextBox()
        Me.txtSymbol = New System.Windows.Forms.TextBox()
        Me.txt_max_dist_from_resistance = New System.Windows.Forms.TextBox()
        Me.cmbPalNumLines = New System.Windows.Forms.ComboBox()
        Me.cmbPALSwingSize = New System.Windows.Forms.ComboBox()
        Me.txt_max_dist_from_Support = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdResetDefaults = New Button1ForRamp.Button1ForRamp()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSummaryBars = New System.Windows.Forms.TextBox()
        Me.radZoomOut = New System.Windows.Forms.RadioButton()
        Me.radZoomIn = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.radBetterVolumeBars = New System.Windows.Forms.RadioButton()
        Me.radNoVolumeBars = New System.Windows.Forms.RadioButton()
        Me.radShowVolume = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdStartBobChartScan
        '
        Me.cmdStartBobChartScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdStartBobChartScan.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStartBobChartScan.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdStartBobChartScan.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStartBobChartScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStartBobChartScan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdStartBobChartScan.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdStartBobChartScan.Location = New System.Drawing.Point(205, 480)
        Me.cmdStartBobChartScan.Name = "cmdStartBobChartScan"
        Me.cmdStartBobChartScan.Size = New System.Drawing.Size(100, 33)
        Me.cmdStartBobChartScan.TabIndex = 0
        Me.cmdStartBobChartScan.Text = "Start Scan"
        Me.cmdStartBobChartScan.UseVisualStyleBackColor = False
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
        Me.cmdStartup.Location = New System.Drawing.Point(406, 8)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(78, 28)
        Me.cmdStartup.TabIndex = 1
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(290, 22)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Number of Bars to Analyze:  100 to 2500"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(284, 22)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Number of Trendlines to Show:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 22)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Swing (Pivot Point) Size:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(180, 38)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Optional BobChart Filters   Show Only:"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(70, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 36)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "% from Support            (-1 for breakdowns)"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(70, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(160, 37)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "% from Resistance        (-1 for Breakouts)"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(110, 372)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(266, 71)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Enter a single symbol or leave this blank to see BobCharts for all of the symbols" &
    " in your list. Then, click the Start Scan button below."
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(365, 26)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Automatic Support and Resistance Lines"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtStartDay
        '
        Me.txtStartDay.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDay.Location = New System.Drawing.Point(302, 60)
        Me.txtStartDay.Name = "txtStartDay"
        Me.txtStartDay.Size = New System.Drawing.Size(68, 23)
        Me.txtStartDay.TabIndex = 11
        Me.txtStartDay.Text = "2500"
        Me.txtStartDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSymbol
        '
        Me.txtSymbol.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSymbol.Location = New System.Drawing.Point(8, 373)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(98, 23)
        Me.txtSymbol.TabIndex = 12
        '
        'txt_max_dist_from_resistance
        '
        Me.txt_max_dist_from_resistance.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_max_dist_from_resistance.Location = New System.Drawing.Point(13, 98)
        Me.txt_max_dist_from_resistance.Name = "txt_max_dist_from_resistance"
        Me.txt_max_dist_from_resistance.Size = New System.Drawing.Size(47, 23)
        Me.txt_max_dist_from_resistance.TabIndex = 13
        '
        'cmbPalNumLines
        '
        Me.cmbPalNumLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPalNumLines.FormattingEnabled = True
        Me.cmbPalNumLines.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbPalNumLines.Location = New System.Drawing.Point(302, 87)
        Me.cmbPalNumLines.Name = "cmbPalNumLines"
        Me.cmbPalNumLines.Size = New System.Drawing.Size(68, 24)
        Me.cmbPalNumLines.TabIndex = 14
        Me.cmbPalNumLines.Text = "3"
        '
        'cmbPALSwingSize
        '
        Me.cmbPALSwingSize.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPALSwingSize.FormattingEnabled = True
        Me.cmbPALSwingSize.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cmbPALSwingSize.Location = New System.Drawing.Point(302, 116)
        Me.cmbPALSwingSize.Name = "cmbPALSwingSize"
        Me.cmbPALSwingSize.Size = New System.Drawing.Size(68, 24)
        Me.cmbPALSwingSize.TabIndex = 15
        Me.cmbPALSwingSize.Text = "3"
        '
        'txt_max_dist_from_Support
        '
        Me.txt_max_dist_from_Support.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_max_dist_from_Support.Location = New System.Drawing.Point(13, 52)
        Me.txt_max_dist_from_Support.Name = "txt_max_dist_from_Support"
        Me.txt_max_dist_from_Support.Size = New System.Drawing.Size(47, 23)
        Me.txt_max_dist_from_Support.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(365, 20)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "BobCharts"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.MintCream
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txt_max_dist_from_Support)
        Me.Panel1.Controls.Add(Me.txt_max_dist_from_resistance)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(44, 224)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(284, 144)
        Me.Panel1.TabIndex = 20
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
        Me.cmdHelp.Location = New System.Drawing.Point(6, 480)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(60, 33)
        Me.cmdHelp.TabIndex = 21
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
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
        Me.cmdClose.Location = New System.Drawing.Point(309, 480)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 33)
        Me.cmdClose.TabIndex = 22
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(70, 480)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(130, 33)
        Me.cmdSaveSettings.TabIndex = 23
        Me.cmdSaveSettings.Text = "Save Setttings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'cmdResetDefaults
        '
        Me.cmdResetDefaults.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdResetDefaults.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdResetDefaults.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdResetDefaults.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdResetDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResetDefaults.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdResetDefaults.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdResetDefaults.Location = New System.Drawing.Point(127, 443)
        Me.cmdResetDefaults.Name = "cmdResetDefaults"
        Me.cmdResetDefaults.Size = New System.Drawing.Size(244, 33)
        Me.cmdResetDefaults.TabIndex = 24
        Me.cmdResetDefaults.Text = "Reset Default Values"
        Me.cmdResetDefaults.UseVisualStyleBackColor = False
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(7, 445)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(115, 29)
        Me.lblScanning.TabIndex = 25
        Me.lblScanning.Text = "Symbol"
        Me.lblScanning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(406, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 16)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Summary Bars"
        '
        'txtSummaryBars
        '
        Me.txtSummaryBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSummaryBars.Location = New System.Drawing.Point(406, 72)
        Me.txtSummaryBars.Name = "txtSummaryBars"
        Me.txtSummaryBars.Size = New System.Drawing.Size(66, 23)
        Me.txtSummaryBars.TabIndex = 27
        Me.txtSummaryBars.Text = "0"
        '
        'radZoomOut
        '
        Me.radZoomOut.AutoSize = True
        Me.radZoomOut.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radZoomOut.Location = New System.Drawing.Point(7, 171)
        Me.radZoomOut.Name = "radZoomOut"
        Me.radZoomOut.Size = New System.Drawing.Size(268, 20)
        Me.radZoomOut.TabIndex = 28
        Me.radZoomOut.Text = "Zoom out to show all historical bars."
        Me.radZoomOut.UseVisualStyleBackColor = True
        '
        'radZoomIn
        '
        Me.radZoomIn.AutoSize = True
        Me.radZoomIn.Checked = True
        Me.radZoomIn.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radZoomIn.Location = New System.Drawing.Point(7, 145)
        Me.radZoomIn.Name = "radZoomIn"
        Me.radZoomIn.Size = New System.Drawing.Size(276, 20)
        Me.radZoomIn.TabIndex = 29
        Me.radZoomIn.TabStop = True
        Me.radZoomIn.Text = "Zoom in to see significant trend lines."
        Me.radZoomIn.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.radBetterVolumeBars)
        Me.Panel2.Controls.Add(Me.radNoVolumeBars)
        Me.Panel2.Controls.Add(Me.radShowVolume)
        Me.Panel2.Location = New System.Drawing.Point(5, 194)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(361, 26)
        Me.Panel2.TabIndex = 35
        '
        'radBetterVolumeBars
        '
        Me.radBetterVolumeBars.AutoSize = True
        Me.radBetterVolumeBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radBetterVolumeBars.Location = New System.Drawing.Point(266, 3)
        Me.radBetterVolumeBars.Name = "radBetterVolumeBars"
        Me.radBetterVolumeBars.Size = New System.Drawing.Size(96, 20)
        Me.radBetterVolumeBars.TabIndex = 35
        Me.radBetterVolumeBars.Text = "Better Vol."
        Me.radBetterVolumeBars.UseVisualStyleBackColor = True
        Me.radBetterVolumeBars.Visible = False
        '
        'radNoVolumeBars
        '
        Me.radNoVolumeBars.AutoSize = True
        Me.radNoVolumeBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radNoVolumeBars.Location = New System.Drawing.Point(154, 4)
        Me.radNoVolumeBars.Name = "radNoVolumeBars"
        Me.radNoVolumeBars.Size = New System.Drawing.Size(105, 20)
        Me.radNoVolumeBars.TabIndex = 34
        Me.radNoVolumeBars.Text = "No Vol. Bars"
        Me.radNoVolumeBars.UseVisualStyleBackColor = True
        '
        'radShowVolume
        '
        Me.radShowVolume.AutoSize = True
        Me.radShowVolume.BackColor = System.Drawing.SystemColors.Control
        Me.radShowVolume.Checked = True
        Me.radShowVolume.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radShowVolume.Location = New System.Drawing.Point(2, 3)
        Me.radShowVolume.Name = "radShowVolume"
        Me.radShowVolume.Size = New System.Drawing.Size(146, 20)
        Me.radShowVolume.TabIndex = 33
        Me.radShowVolume.TabStop = True
        Me.radShowVolume.Text = "Show Volume Bars"
        Me.radShowVolume.UseVisualStyleBackColor = False
        '
        'frmBobCharts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 516)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.radZoomIn)
        Me.Controls.Add(Me.radZoomOut)
        Me.Controls.Add(Me.txtSummaryBars)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.cmdResetDefaults)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbPALSwingSize)
        Me.Controls.Add(Me.cmbPalNumLines)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.txtStartDay)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.cmdStartBobChartScan)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBobCharts"
        Me.Text = "BobCharts"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdStartBobChartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtStartDay As TextBox
    Friend WithEvents txtSymbol As TextBox
    Friend WithEvents txt_max_dist_from_resistance As TextBox
    Friend WithEvents cmbPalNumLines As ComboBox
    Friend WithEvents cmbPALSwingSize As ComboBox
    Friend WithEvents txt_max_dist_from_Support As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdResetDefaults As Button1ForRamp.Button1ForRamp
    Friend WithEvents lblScanning As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtSummaryBars As TextBox
    Friend WithEvents radZoomOut As RadioButton
    Friend WithEvents radZoomIn As RadioButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents radBetterVolumeBars As RadioButton
    Friend WithEvents radNoVolumeBars As RadioButton
    Friend WithEvents radShowVolume As RadioButton
End Class
