Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDoubleBottom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDoubleBottom))
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.chkShowMA = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.cmbMaxSwingSize = New System.Windows.Forms.ComboBox()
        Me.cmbMinSwingSize = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkPotentialBottom = New System.Windows.Forms.CheckBox()
        Me.chkConfirmeBottom = New System.Windows.Forms.CheckBox()
        Me.chkTriggeredBottom = New System.Windows.Forms.CheckBox()
        Me.chkPotentialTop = New System.Windows.Forms.CheckBox()
        Me.chkConfirmedTop = New System.Windows.Forms.CheckBox()
        Me.chkTriggeredTop = New System.Windows.Forms.CheckBox()
        Me.chkShowPriceLines = New System.Windows.Forms.CheckBox()
        Me.chkShowStopLine = New System.Windows.Forms.CheckBox()
        Me.chkShowSRLines = New System.Windows.Forms.CheckBox()
        Me.chkShowPatternLines = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkRespectMA = New System.Windows.Forms.CheckBox()
        Me.txtMABars = New System.Windows.Forms.TextBox()
        Me.radExpMA = New System.Windows.Forms.RadioButton()
        Me.radSimpleMA = New System.Windows.Forms.RadioButton()
        Me.lblMABars = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.radExpMACD = New System.Windows.Forms.RadioButton()
        Me.radSimpleMACD = New System.Windows.Forms.RadioButton()
        Me.txtMACD3 = New System.Windows.Forms.TextBox()
        Me.txtMACD2 = New System.Windows.Forms.TextBox()
        Me.txtMACD1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkMACDDivRequired = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkShowMACDLine = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMinRetracePerc = New System.Windows.Forms.TextBox()
        Me.txtMaxRetracePerc = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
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
        Me.cmdClose.Location = New System.Drawing.Point(541, 574)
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
        Me.cmdStartScan.Location = New System.Drawing.Point(425, 574)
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(205, 574)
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(65, 574)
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
        Me.cmdHelp.Location = New System.Drawing.Point(7, 574)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(55, 30)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(640, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 25)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Minimum Swing Size"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(856, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 25)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Maximum Swing Size"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(638, 208)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(36, 23)
        Me.txtBarsBack.TabIndex = 8
        Me.txtBarsBack.Text = "12"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(676, 207)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(356, 25)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Look this many bars back to find the end of leg 3."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(10, 550)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(168, 19)
        Me.lblScanning.TabIndex = 19
        Me.lblScanning.Text = "Scanning _"
        '
        'chkShowMA
        '
        Me.chkShowMA.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowMA.Location = New System.Drawing.Point(10, 383)
        Me.chkShowMA.Name = "chkShowMA"
        Me.chkShowMA.Size = New System.Drawing.Size(242, 25)
        Me.chkShowMA.TabIndex = 26
        Me.chkShowMA.Text = "Show the Moving Average Line."
        Me.chkShowMA.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(119, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(364, 25)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Double Bottom and Top Scanner"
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
        Me.cmdStopScan.Location = New System.Drawing.Point(329, 574)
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
        Me.cmdStartup.Location = New System.Drawing.Point(636, 68)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 38
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'cmbMaxSwingSize
        '
        Me.cmbMaxSwingSize.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMaxSwingSize.FormattingEnabled = True
        Me.cmbMaxSwingSize.Items.AddRange(New Object() {"1", "2", "3", "5", "8", "13", "21"})
        Me.cmbMaxSwingSize.Location = New System.Drawing.Point(1010, 165)
        Me.cmbMaxSwingSize.Name = "cmbMaxSwingSize"
        Me.cmbMaxSwingSize.Size = New System.Drawing.Size(50, 24)
        Me.cmbMaxSwingSize.TabIndex = 39
        Me.cmbMaxSwingSize.Text = "13"
        '
        'cmbMinSwingSize
        '
        Me.cmbMinSwingSize.CausesValidation = False
        Me.cmbMinSwingSize.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMinSwingSize.FormattingEnabled = True
        Me.cmbMinSwingSize.Items.AddRange(New Object() {"1", "2", "3", "5", "8", "13", "21"})
        Me.cmbMinSwingSize.Location = New System.Drawing.Point(789, 165)
        Me.cmbMinSwingSize.Name = "cmbMinSwingSize"
        Me.cmbMinSwingSize.Size = New System.Drawing.Size(50, 24)
        Me.cmbMinSwingSize.TabIndex = 46
        Me.cmbMinSwingSize.Text = "2"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(202, 25)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Find:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPotentialBottom
        '
        Me.chkPotentialBottom.Checked = True
        Me.chkPotentialBottom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPotentialBottom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPotentialBottom.Location = New System.Drawing.Point(11, 66)
        Me.chkPotentialBottom.Name = "chkPotentialBottom"
        Me.chkPotentialBottom.Size = New System.Drawing.Size(161, 25)
        Me.chkPotentialBottom.TabIndex = 52
        Me.chkPotentialBottom.Text = "Potential Bottom"
        Me.chkPotentialBottom.UseVisualStyleBackColor = True
        '
        'chkConfirmeBottom
        '
        Me.chkConfirmeBottom.Checked = True
        Me.chkConfirmeBottom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkConfirmeBottom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConfirmeBottom.Location = New System.Drawing.Point(203, 66)
        Me.chkConfirmeBottom.Name = "chkConfirmeBottom"
        Me.chkConfirmeBottom.Size = New System.Drawing.Size(169, 25)
        Me.chkConfirmeBottom.TabIndex = 53
        Me.chkConfirmeBottom.Text = "Confirmed Bottom"
        Me.chkConfirmeBottom.UseVisualStyleBackColor = True
        '
        'chkTriggeredBottom
        '
        Me.chkTriggeredBottom.Checked = True
        Me.chkTriggeredBottom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTriggeredBottom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTriggeredBottom.Location = New System.Drawing.Point(396, 67)
        Me.chkTriggeredBottom.Name = "chkTriggeredBottom"
        Me.chkTriggeredBottom.Size = New System.Drawing.Size(168, 25)
        Me.chkTriggeredBottom.TabIndex = 54
        Me.chkTriggeredBottom.Text = "Triggered Bottom"
        Me.chkTriggeredBottom.UseVisualStyleBackColor = True
        '
        'chkPotentialTop
        '
        Me.chkPotentialTop.Checked = True
        Me.chkPotentialTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPotentialTop.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPotentialTop.Location = New System.Drawing.Point(11, 94)
        Me.chkPotentialTop.Name = "chkPotentialTop"
        Me.chkPotentialTop.Size = New System.Drawing.Size(161, 25)
        Me.chkPotentialTop.TabIndex = 56
        Me.chkPotentialTop.Text = "Potential Top"
        Me.chkPotentialTop.UseVisualStyleBackColor = True
        '
        'chkConfirmedTop
        '
        Me.chkConfirmedTop.Checked = True
        Me.chkConfirmedTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkConfirmedTop.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConfirmedTop.Location = New System.Drawing.Point(203, 94)
        Me.chkConfirmedTop.Name = "chkConfirmedTop"
        Me.chkConfirmedTop.Size = New System.Drawing.Size(169, 25)
        Me.chkConfirmedTop.TabIndex = 57
        Me.chkConfirmedTop.Text = "Confirmed Top"
        Me.chkConfirmedTop.UseVisualStyleBackColor = True
        '
        'chkTriggeredTop
        '
        Me.chkTriggeredTop.Checked = True
        Me.chkTriggeredTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTriggeredTop.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTriggeredTop.Location = New System.Drawing.Point(396, 94)
        Me.chkTriggeredTop.Name = "chkTriggeredTop"
        Me.chkTriggeredTop.Size = New System.Drawing.Size(168, 25)
        Me.chkTriggeredTop.TabIndex = 58
        Me.chkTriggeredTop.Text = "Triggered Top"
        Me.chkTriggeredTop.UseVisualStyleBackColor = True
        '
        'chkShowPriceLines
        '
        Me.chkShowPriceLines.Checked = True
        Me.chkShowPriceLines.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowPriceLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowPriceLines.Location = New System.Drawing.Point(10, 463)
        Me.chkShowPriceLines.Name = "chkShowPriceLines"
        Me.chkShowPriceLines.Size = New System.Drawing.Size(224, 25)
        Me.chkShowPriceLines.TabIndex = 60
        Me.chkShowPriceLines.Text = "Show Price Reference Lines."
        Me.chkShowPriceLines.UseVisualStyleBackColor = True
        '
        'chkShowStopLine
        '
        Me.chkShowStopLine.Checked = True
        Me.chkShowStopLine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowStopLine.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowStopLine.Location = New System.Drawing.Point(10, 490)
        Me.chkShowStopLine.Name = "chkShowStopLine"
        Me.chkShowStopLine.Size = New System.Drawing.Size(150, 25)
        Me.chkShowStopLine.TabIndex = 61
        Me.chkShowStopLine.Text = "Show a Stop Line."
        Me.chkShowStopLine.UseVisualStyleBackColor = True
        '
        'chkShowSRLines
        '
        Me.chkShowSRLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSRLines.Location = New System.Drawing.Point(10, 517)
        Me.chkShowSRLines.Name = "chkShowSRLines"
        Me.chkShowSRLines.Size = New System.Drawing.Size(342, 25)
        Me.chkShowSRLines.TabIndex = 62
        Me.chkShowSRLines.Text = "Show Automatic Support and Resistance Lines."
        Me.chkShowSRLines.UseVisualStyleBackColor = True
        '
        'chkShowPatternLines
        '
        Me.chkShowPatternLines.Checked = True
        Me.chkShowPatternLines.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowPatternLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowPatternLines.Location = New System.Drawing.Point(10, 436)
        Me.chkShowPatternLines.Name = "chkShowPatternLines"
        Me.chkShowPatternLines.Size = New System.Drawing.Size(192, 25)
        Me.chkShowPatternLines.TabIndex = 66
        Me.chkShowPatternLines.Text = "Show Pattern Lines."
        Me.chkShowPatternLines.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(640, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 25)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Pattern Size Range"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 356)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(280, 25)
        Me.Label11.TabIndex = 70
        Me.Label11.Text = "Show these lines"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.chkRespectMA)
        Me.Panel1.Controls.Add(Me.txtMABars)
        Me.Panel1.Controls.Add(Me.radExpMA)
        Me.Panel1.Controls.Add(Me.radSimpleMA)
        Me.Panel1.Controls.Add(Me.lblMABars)
        Me.Panel1.Location = New System.Drawing.Point(8, 182)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(542, 85)
        Me.Panel1.TabIndex = 71
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(280, 25)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "Moving Average Line Requirements"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRespectMA
        '
        Me.chkRespectMA.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRespectMA.Location = New System.Drawing.Point(4, 30)
        Me.chkRespectMA.Name = "chkRespectMA"
        Me.chkRespectMA.Size = New System.Drawing.Size(500, 25)
        Me.chkRespectMA.TabIndex = 73
        Me.chkRespectMA.Text = "Require that the comfirming close is beyond a moving average line."
        Me.chkRespectMA.UseVisualStyleBackColor = True
        '
        'txtMABars
        '
        Me.txtMABars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMABars.Location = New System.Drawing.Point(72, 59)
        Me.txtMABars.Name = "txtMABars"
        Me.txtMABars.Size = New System.Drawing.Size(38, 23)
        Me.txtMABars.TabIndex = 69
        Me.txtMABars.Text = "21"
        '
        'radExpMA
        '
        Me.radExpMA.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radExpMA.Location = New System.Drawing.Point(214, 58)
        Me.radExpMA.Name = "radExpMA"
        Me.radExpMA.Size = New System.Drawing.Size(118, 25)
        Me.radExpMA.TabIndex = 72
        Me.radExpMA.Text = "Exponential"
        Me.radExpMA.UseVisualStyleBackColor = True
        '
        'radSimpleMA
        '
        Me.radSimpleMA.Checked = True
        Me.radSimpleMA.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSimpleMA.Location = New System.Drawing.Point(128, 58)
        Me.radSimpleMA.Name = "radSimpleMA"
        Me.radSimpleMA.Size = New System.Drawing.Size(74, 25)
        Me.radSimpleMA.TabIndex = 71
        Me.radSimpleMA.TabStop = True
        Me.radSimpleMA.Text = "Simple"
        Me.radSimpleMA.UseVisualStyleBackColor = True
        '
        'lblMABars
        '
        Me.lblMABars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMABars.Location = New System.Drawing.Point(4, 58)
        Me.lblMABars.Name = "lblMABars"
        Me.lblMABars.Size = New System.Drawing.Size(62, 25)
        Me.lblMABars.TabIndex = 70
        Me.lblMABars.Text = "MA Bars"
        Me.lblMABars.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.radExpMACD)
        Me.Panel2.Controls.Add(Me.radSimpleMACD)
        Me.Panel2.Controls.Add(Me.txtMACD3)
        Me.Panel2.Controls.Add(Me.txtMACD2)
        Me.Panel2.Controls.Add(Me.txtMACD1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.chkMACDDivRequired)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(8, 271)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(542, 84)
        Me.Panel2.TabIndex = 72
        '
        'radExpMACD
        '
        Me.radExpMACD.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radExpMACD.Location = New System.Drawing.Point(333, 57)
        Me.radExpMACD.Name = "radExpMACD"
        Me.radExpMACD.Size = New System.Drawing.Size(133, 25)
        Me.radExpMACD.TabIndex = 82
        Me.radExpMACD.Text = "Exponential"
        Me.radExpMACD.UseVisualStyleBackColor = True
        '
        'radSimpleMACD
        '
        Me.radSimpleMACD.Checked = True
        Me.radSimpleMACD.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSimpleMACD.Location = New System.Drawing.Point(247, 57)
        Me.radSimpleMACD.Name = "radSimpleMACD"
        Me.radSimpleMACD.Size = New System.Drawing.Size(76, 25)
        Me.radSimpleMACD.TabIndex = 81
        Me.radSimpleMACD.TabStop = True
        Me.radSimpleMACD.Text = "Simple"
        Me.radSimpleMACD.UseVisualStyleBackColor = True
        '
        'txtMACD3
        '
        Me.txtMACD3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMACD3.Location = New System.Drawing.Point(202, 57)
        Me.txtMACD3.Name = "txtMACD3"
        Me.txtMACD3.Size = New System.Drawing.Size(35, 23)
        Me.txtMACD3.TabIndex = 80
        Me.txtMACD3.Text = "1"
        '
        'txtMACD2
        '
        Me.txtMACD2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMACD2.Location = New System.Drawing.Point(164, 57)
        Me.txtMACD2.Name = "txtMACD2"
        Me.txtMACD2.Size = New System.Drawing.Size(35, 23)
        Me.txtMACD2.TabIndex = 79
        Me.txtMACD2.Text = "34"
        '
        'txtMACD1
        '
        Me.txtMACD1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMACD1.Location = New System.Drawing.Point(126, 57)
        Me.txtMACD1.Name = "txtMACD1"
        Me.txtMACD1.Size = New System.Drawing.Size(35, 23)
        Me.txtMACD1.TabIndex = 78
        Me.txtMACD1.Text = "5"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(2, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 25)
        Me.Label10.TabIndex = 77
        Me.Label10.Text = "MACD Settings:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMACDDivRequired
        '
        Me.chkMACDDivRequired.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMACDDivRequired.Location = New System.Drawing.Point(3, 28)
        Me.chkMACDDivRequired.Name = "chkMACDDivRequired"
        Me.chkMACDDivRequired.Size = New System.Drawing.Size(508, 25)
        Me.chkMACDDivRequired.TabIndex = 76
        Me.chkMACDDivRequired.Text = "Require Confirming MACD Divergence"
        Me.chkMACDDivRequired.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(280, 25)
        Me.Label7.TabIndex = 75
        Me.Label7.Text = "MACD Divergence Requiremenmts"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkShowMACDLine
        '
        Me.chkShowMACDLine.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowMACDLine.Location = New System.Drawing.Point(10, 409)
        Me.chkShowMACDLine.Name = "chkShowMACDLine"
        Me.chkShowMACDLine.Size = New System.Drawing.Size(242, 25)
        Me.chkShowMACDLine.TabIndex = 73
        Me.chkShowMACDLine.Text = "Show the MACD Line."
        Me.chkShowMACDLine.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 125)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(358, 25)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "Second Bottom or Top Retracement"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMinRetracePerc
        '
        Me.txtMinRetracePerc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinRetracePerc.Location = New System.Drawing.Point(159, 155)
        Me.txtMinRetracePerc.Name = "txtMinRetracePerc"
        Me.txtMinRetracePerc.Size = New System.Drawing.Size(36, 23)
        Me.txtMinRetracePerc.TabIndex = 75
        Me.txtMinRetracePerc.Text = "75"
        '
        'txtMaxRetracePerc
        '
        Me.txtMaxRetracePerc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxRetracePerc.Location = New System.Drawing.Point(361, 155)
        Me.txtMaxRetracePerc.Name = "txtMaxRetracePerc"
        Me.txtMaxRetracePerc.Size = New System.Drawing.Size(31, 23)
        Me.txtMaxRetracePerc.TabIndex = 76
        Me.txtMaxRetracePerc.Text = "125"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(9, 153)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(150, 25)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "Minimum Percent"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(201, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(157, 25)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "Maximum Percent"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDoubleBottom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 610)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtMaxRetracePerc)
        Me.Controls.Add(Me.txtMinRetracePerc)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chkShowMACDLine)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkShowPatternLines)
        Me.Controls.Add(Me.chkShowSRLines)
        Me.Controls.Add(Me.chkShowStopLine)
        Me.Controls.Add(Me.chkShowPriceLines)
        Me.Controls.Add(Me.chkPotentialTop)
        Me.Controls.Add(Me.chkConfirmedTop)
        Me.Controls.Add(Me.chkTriggeredTop)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkPotentialBottom)
        Me.Controls.Add(Me.chkConfirmeBottom)
        Me.Controls.Add(Me.chkTriggeredBottom)
        Me.Controls.Add(Me.cmbMinSwingSize)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbMaxSwingSize)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.chkShowMA)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtBarsBack)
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
        Me.Name = "frmDoubleBottom"
        Me.Text = "Double Bottom and Top Scanner"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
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
    Friend WithEvents txtBarsBack As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblScanning As System.Windows.Forms.Label
    Friend WithEvents chkShowMA As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmbMaxSwingSize As System.Windows.Forms.ComboBox
    Protected WithEvents cmbMinSwingSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkPotentialBottom As System.Windows.Forms.CheckBox
    Friend WithEvents chkConfirmeBottom As System.Windows.Forms.CheckBox
    Friend WithEvents chkTriggeredBottom As System.Windows.Forms.CheckBox
    Friend WithEvents chkPotentialTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkConfirmedTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkTriggeredTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowPriceLines As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowStopLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSRLines As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowPatternLines As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkRespectMA As System.Windows.Forms.CheckBox
    Friend WithEvents txtMABars As System.Windows.Forms.TextBox
    Friend WithEvents radExpMA As System.Windows.Forms.RadioButton
    Friend WithEvents radSimpleMA As System.Windows.Forms.RadioButton
    Friend WithEvents lblMABars As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkMACDDivRequired As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents radExpMACD As System.Windows.Forms.RadioButton
    Friend WithEvents radSimpleMACD As System.Windows.Forms.RadioButton
    Friend WithEvents txtMACD3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMACD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMACD1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkShowMACDLine As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMinRetracePerc As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxRetracePerc As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
