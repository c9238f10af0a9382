<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMurreyMath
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMurreyMath))
        Me.lblRules = New System.Windows.Forms.Label()
        Me.txtTouchPercent = New System.Windows.Forms.TextBox()
        Me.lblTouchPercent = New System.Windows.Forms.Label()
        Me.cmbHLC8 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel8 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing8 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkUseRule8 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC7 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel7 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing7 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkUseRule7 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC6 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel6 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing6 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkUseRule6 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC5 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel5 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing5 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkUseRule5 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC4 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel4 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing4 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkUseRule4 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC3 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel3 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing3 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkUseRule3 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC2 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel2 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkUseRule2 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC1 = New System.Windows.Forms.ComboBox()
        Me.cmbLevel1 = New System.Windows.Forms.ComboBox()
        Me.cmbCrossing1 = New System.Windows.Forms.ComboBox()
        Me.lblRuleNum = New System.Windows.Forms.Label()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.chkShowAllCharts = New System.Windows.Forms.CheckBox()
        Me.lblTotalBarsInCalculation = New System.Windows.Forms.Label()
        Me.txtTotalBarsInCalculation = New System.Windows.Forms.TextBox()
        Me.chkUseRule1 = New System.Windows.Forms.CheckBox()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkShowSRLines = New System.Windows.Forms.CheckBox()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.cmdStopScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.cmdDefaultSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdStartScan = New Button1ForRamp.Button1ForRamp()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'lblRules
        '
        Me.lblRules.AutoSize = True
        Me.lblRules.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRules.Location = New System.Drawing.Point(10, 167)
        Me.lblRules.Name = "lblRules"
        Me.lblRules.Size = New System.Drawing.Size(547, 16)
        Me.lblRules.TabIndex = 182
        Me.lblRules.Text = "Rules:  ( Select any and or all rules that you would like to use to show a chart." &
    " )"
        '
        'txtTouchPercent
        '
        Me.txtTouchPercent.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTouchPercent.Location = New System.Drawing.Point(6, 101)
        Me.txtTouchPercent.Name = "txtTouchPercent"
        Me.txtTouchPercent.Size = New System.Drawing.Size(42, 23)
        Me.txtTouchPercent.TabIndex = 181
        Me.txtTouchPercent.Text = "2"
        '
        'lblTouchPercent
        '
        Me.lblTouchPercent.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTouchPercent.Location = New System.Drawing.Point(50, 102)
        Me.lblTouchPercent.Name = "lblTouchPercent"
        Me.lblTouchPercent.Size = New System.Drawing.Size(559, 25)
        Me.lblTouchPercent.TabIndex = 180
        Me.lblTouchPercent.Text = "% from line to be considered a touch. (Based on 100% being 0-8ths to 8-8ths)"
        Me.lblTouchPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbHLC8
        '
        Me.cmbHLC8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC8.FormattingEnabled = True
        Me.cmbHLC8.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC8.Location = New System.Drawing.Point(127, 372)
        Me.cmbHLC8.Name = "cmbHLC8"
        Me.cmbHLC8.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC8.TabIndex = 179
        Me.cmbHLC8.Text = "Bar Last"
        '
        'cmbLevel8
        '
        Me.cmbLevel8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel8.FormattingEnabled = True
        Me.cmbLevel8.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel8.Location = New System.Drawing.Point(455, 372)
        Me.cmbLevel8.Name = "cmbLevel8"
        Me.cmbLevel8.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel8.TabIndex = 178
        Me.cmbLevel8.Text = "8 8ths"
        '
        'cmbCrossing8
        '
        Me.cmbCrossing8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing8.FormattingEnabled = True
        Me.cmbCrossing8.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing8.Location = New System.Drawing.Point(243, 372)
        Me.cmbCrossing8.Name = "cmbCrossing8"
        Me.cmbCrossing8.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing8.TabIndex = 177
        Me.cmbCrossing8.Text = "Crossing Up Through"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(40, 375)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 16)
        Me.Label9.TabIndex = 176
        Me.Label9.Text = "8"
        '
        'chkUseRule8
        '
        Me.chkUseRule8.Checked = True
        Me.chkUseRule8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule8.Location = New System.Drawing.Point(74, 372)
        Me.chkUseRule8.Name = "chkUseRule8"
        Me.chkUseRule8.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule8.TabIndex = 175
        Me.chkUseRule8.Text = "Use"
        Me.chkUseRule8.UseVisualStyleBackColor = True
        '
        'cmbHLC7
        '
        Me.cmbHLC7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC7.FormattingEnabled = True
        Me.cmbHLC7.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC7.Location = New System.Drawing.Point(127, 346)
        Me.cmbHLC7.Name = "cmbHLC7"
        Me.cmbHLC7.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC7.TabIndex = 174
        Me.cmbHLC7.Text = "Bar Last"
        '
        'cmbLevel7
        '
        Me.cmbLevel7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel7.FormattingEnabled = True
        Me.cmbLevel7.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel7.Location = New System.Drawing.Point(455, 346)
        Me.cmbLevel7.Name = "cmbLevel7"
        Me.cmbLevel7.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel7.TabIndex = 173
        Me.cmbLevel7.Text = "8 8ths"
        '
        'cmbCrossing7
        '
        Me.cmbCrossing7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing7.FormattingEnabled = True
        Me.cmbCrossing7.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing7.Location = New System.Drawing.Point(243, 346)
        Me.cmbCrossing7.Name = "cmbCrossing7"
        Me.cmbCrossing7.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing7.TabIndex = 172
        Me.cmbCrossing7.Text = "Crossing Up Through"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(40, 349)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 171
        Me.Label6.Text = "7"
        '
        'chkUseRule7
        '
        Me.chkUseRule7.Checked = True
        Me.chkUseRule7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule7.Location = New System.Drawing.Point(74, 346)
        Me.chkUseRule7.Name = "chkUseRule7"
        Me.chkUseRule7.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule7.TabIndex = 170
        Me.chkUseRule7.Text = "Use"
        Me.chkUseRule7.UseVisualStyleBackColor = True
        '
        'cmbHLC6
        '
        Me.cmbHLC6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC6.FormattingEnabled = True
        Me.cmbHLC6.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC6.Location = New System.Drawing.Point(127, 320)
        Me.cmbHLC6.Name = "cmbHLC6"
        Me.cmbHLC6.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC6.TabIndex = 169
        Me.cmbHLC6.Text = "Bar Last"
        '
        'cmbLevel6
        '
        Me.cmbLevel6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel6.FormattingEnabled = True
        Me.cmbLevel6.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel6.Location = New System.Drawing.Point(455, 320)
        Me.cmbLevel6.Name = "cmbLevel6"
        Me.cmbLevel6.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel6.TabIndex = 168
        Me.cmbLevel6.Text = "8 8ths"
        '
        'cmbCrossing6
        '
        Me.cmbCrossing6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing6.FormattingEnabled = True
        Me.cmbCrossing6.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing6.Location = New System.Drawing.Point(243, 320)
        Me.cmbCrossing6.Name = "cmbCrossing6"
        Me.cmbCrossing6.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing6.TabIndex = 167
        Me.cmbCrossing6.Text = "Crossing Up Through"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(40, 323)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 166
        Me.Label5.Text = "6"
        '
        'chkUseRule6
        '
        Me.chkUseRule6.Checked = True
        Me.chkUseRule6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule6.Location = New System.Drawing.Point(74, 320)
        Me.chkUseRule6.Name = "chkUseRule6"
        Me.chkUseRule6.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule6.TabIndex = 165
        Me.chkUseRule6.Text = "Use"
        Me.chkUseRule6.UseVisualStyleBackColor = True
        '
        'cmbHLC5
        '
        Me.cmbHLC5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC5.FormattingEnabled = True
        Me.cmbHLC5.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC5.Location = New System.Drawing.Point(127, 294)
        Me.cmbHLC5.Name = "cmbHLC5"
        Me.cmbHLC5.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC5.TabIndex = 164
        Me.cmbHLC5.Text = "Bar Last"
        '
        'cmbLevel5
        '
        Me.cmbLevel5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel5.FormattingEnabled = True
        Me.cmbLevel5.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel5.Location = New System.Drawing.Point(455, 294)
        Me.cmbLevel5.Name = "cmbLevel5"
        Me.cmbLevel5.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel5.TabIndex = 163
        Me.cmbLevel5.Text = "8 8ths"
        '
        'cmbCrossing5
        '
        Me.cmbCrossing5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing5.FormattingEnabled = True
        Me.cmbCrossing5.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing5.Location = New System.Drawing.Point(243, 294)
        Me.cmbCrossing5.Name = "cmbCrossing5"
        Me.cmbCrossing5.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing5.TabIndex = 162
        Me.cmbCrossing5.Text = "Crossing Up Through"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(40, 297)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 161
        Me.Label4.Text = "5"
        '
        'chkUseRule5
        '
        Me.chkUseRule5.Checked = True
        Me.chkUseRule5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule5.Location = New System.Drawing.Point(74, 294)
        Me.chkUseRule5.Name = "chkUseRule5"
        Me.chkUseRule5.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule5.TabIndex = 160
        Me.chkUseRule5.Text = "Use"
        Me.chkUseRule5.UseVisualStyleBackColor = True
        '
        'cmbHLC4
        '
        Me.cmbHLC4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC4.FormattingEnabled = True
        Me.cmbHLC4.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC4.Location = New System.Drawing.Point(127, 268)
        Me.cmbHLC4.Name = "cmbHLC4"
        Me.cmbHLC4.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC4.TabIndex = 159
        Me.cmbHLC4.Text = "Bar Last"
        '
        'cmbLevel4
        '
        Me.cmbLevel4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel4.FormattingEnabled = True
        Me.cmbLevel4.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel4.Location = New System.Drawing.Point(455, 268)
        Me.cmbLevel4.Name = "cmbLevel4"
        Me.cmbLevel4.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel4.TabIndex = 158
        Me.cmbLevel4.Text = "8 8ths"
        '
        'cmbCrossing4
        '
        Me.cmbCrossing4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing4.FormattingEnabled = True
        Me.cmbCrossing4.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing4.Location = New System.Drawing.Point(243, 268)
        Me.cmbCrossing4.Name = "cmbCrossing4"
        Me.cmbCrossing4.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing4.TabIndex = 157
        Me.cmbCrossing4.Text = "Crossing Up Through"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 271)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 156
        Me.Label3.Text = "4"
        '
        'chkUseRule4
        '
        Me.chkUseRule4.Checked = True
        Me.chkUseRule4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule4.Location = New System.Drawing.Point(74, 268)
        Me.chkUseRule4.Name = "chkUseRule4"
        Me.chkUseRule4.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule4.TabIndex = 155
        Me.chkUseRule4.Text = "Use"
        Me.chkUseRule4.UseVisualStyleBackColor = True
        '
        'cmbHLC3
        '
        Me.cmbHLC3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC3.FormattingEnabled = True
        Me.cmbHLC3.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC3.Location = New System.Drawing.Point(127, 242)
        Me.cmbHLC3.Name = "cmbHLC3"
        Me.cmbHLC3.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC3.TabIndex = 154
        Me.cmbHLC3.Text = "Bar Last"
        '
        'cmbLevel3
        '
        Me.cmbLevel3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel3.FormattingEnabled = True
        Me.cmbLevel3.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel3.Location = New System.Drawing.Point(455, 242)
        Me.cmbLevel3.Name = "cmbLevel3"
        Me.cmbLevel3.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel3.TabIndex = 153
        Me.cmbLevel3.Text = "8 8ths"
        '
        'cmbCrossing3
        '
        Me.cmbCrossing3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing3.FormattingEnabled = True
        Me.cmbCrossing3.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing3.Location = New System.Drawing.Point(243, 242)
        Me.cmbCrossing3.Name = "cmbCrossing3"
        Me.cmbCrossing3.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing3.TabIndex = 152
        Me.cmbCrossing3.Text = "Crossing Up Through"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 245)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "3"
        '
        'chkUseRule3
        '
        Me.chkUseRule3.Checked = True
        Me.chkUseRule3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule3.Location = New System.Drawing.Point(74, 242)
        Me.chkUseRule3.Name = "chkUseRule3"
        Me.chkUseRule3.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule3.TabIndex = 150
        Me.chkUseRule3.Text = "Use"
        Me.chkUseRule3.UseVisualStyleBackColor = True
        '
        'cmbHLC2
        '
        Me.cmbHLC2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC2.FormattingEnabled = True
        Me.cmbHLC2.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC2.Location = New System.Drawing.Point(127, 216)
        Me.cmbHLC2.Name = "cmbHLC2"
        Me.cmbHLC2.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC2.TabIndex = 149
        Me.cmbHLC2.Text = "Bar Last"
        '
        'cmbLevel2
        '
        Me.cmbLevel2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel2.FormattingEnabled = True
        Me.cmbLevel2.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel2.Location = New System.Drawing.Point(455, 216)
        Me.cmbLevel2.Name = "cmbLevel2"
        Me.cmbLevel2.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel2.TabIndex = 148
        Me.cmbLevel2.Text = "8 8ths"
        '
        'cmbCrossing2
        '
        Me.cmbCrossing2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing2.FormattingEnabled = True
        Me.cmbCrossing2.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing2.Location = New System.Drawing.Point(243, 216)
        Me.cmbCrossing2.Name = "cmbCrossing2"
        Me.cmbCrossing2.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing2.TabIndex = 147
        Me.cmbCrossing2.Text = "Crossing Up Through"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 219)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 146
        Me.Label1.Text = "2"
        '
        'chkUseRule2
        '
        Me.chkUseRule2.Checked = True
        Me.chkUseRule2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule2.Location = New System.Drawing.Point(74, 216)
        Me.chkUseRule2.Name = "chkUseRule2"
        Me.chkUseRule2.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule2.TabIndex = 145
        Me.chkUseRule2.Text = "Use"
        Me.chkUseRule2.UseVisualStyleBackColor = True
        '
        'cmbHLC1
        '
        Me.cmbHLC1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC1.FormattingEnabled = True
        Me.cmbHLC1.Items.AddRange(New Object() {"Bar High", "Bar Low", "Bar Last"})
        Me.cmbHLC1.Location = New System.Drawing.Point(127, 190)
        Me.cmbHLC1.Name = "cmbHLC1"
        Me.cmbHLC1.Size = New System.Drawing.Size(102, 24)
        Me.cmbHLC1.TabIndex = 144
        Me.cmbHLC1.Text = "Bar Last"
        '
        'cmbLevel1
        '
        Me.cmbLevel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLevel1.FormattingEnabled = True
        Me.cmbLevel1.Items.AddRange(New Object() {"-2 8ths", "-1 8ths", "0 8ths", "1 8th", "2 8ths", "3 8ths", "4 8ths", "5 8ths", "6 8ths", "7 8ths", "8 8ths", "9 8ths", "10 8ths"})
        Me.cmbLevel1.Location = New System.Drawing.Point(455, 190)
        Me.cmbLevel1.Name = "cmbLevel1"
        Me.cmbLevel1.Size = New System.Drawing.Size(102, 24)
        Me.cmbLevel1.TabIndex = 143
        Me.cmbLevel1.Text = "8 8ths"
        '
        'cmbCrossing1
        '
        Me.cmbCrossing1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCrossing1.FormattingEnabled = True
        Me.cmbCrossing1.Items.AddRange(New Object() {"Above", "Below", "Touching", "Crossing Up Through", "Crossing Down Through"})
        Me.cmbCrossing1.Location = New System.Drawing.Point(243, 190)
        Me.cmbCrossing1.Name = "cmbCrossing1"
        Me.cmbCrossing1.Size = New System.Drawing.Size(198, 24)
        Me.cmbCrossing1.TabIndex = 142
        Me.cmbCrossing1.Text = "Crossing Up Through"
        '
        'lblRuleNum
        '
        Me.lblRuleNum.AutoSize = True
        Me.lblRuleNum.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuleNum.Location = New System.Drawing.Point(40, 193)
        Me.lblRuleNum.Name = "lblRuleNum"
        Me.lblRuleNum.Size = New System.Drawing.Size(16, 16)
        Me.lblRuleNum.TabIndex = 141
        Me.lblRuleNum.Text = "1"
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
        Me.cmdStartup.Location = New System.Drawing.Point(632, 156)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 140
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'chkShowAllCharts
        '
        Me.chkShowAllCharts.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAllCharts.Location = New System.Drawing.Point(28, 128)
        Me.chkShowAllCharts.Name = "chkShowAllCharts"
        Me.chkShowAllCharts.Size = New System.Drawing.Size(584, 24)
        Me.chkShowAllCharts.TabIndex = 139
        Me.chkShowAllCharts.Text = "Ignore the scan rules below and show all charts."
        Me.chkShowAllCharts.UseVisualStyleBackColor = True
        '
        'lblTotalBarsInCalculation
        '
        Me.lblTotalBarsInCalculation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalBarsInCalculation.Location = New System.Drawing.Point(50, 47)
        Me.lblTotalBarsInCalculation.Name = "lblTotalBarsInCalculation"
        Me.lblTotalBarsInCalculation.Size = New System.Drawing.Size(554, 24)
        Me.lblTotalBarsInCalculation.TabIndex = 138
        Me.lblTotalBarsInCalculation.Text = "Total numer of bars to look back to find the max high and lowest low. (2500 max)"
        '
        'txtTotalBarsInCalculation
        '
        Me.txtTotalBarsInCalculation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalBarsInCalculation.Location = New System.Drawing.Point(6, 43)
        Me.txtTotalBarsInCalculation.Name = "txtTotalBarsInCalculation"
        Me.txtTotalBarsInCalculation.Size = New System.Drawing.Size(42, 23)
        Me.txtTotalBarsInCalculation.TabIndex = 137
        Me.txtTotalBarsInCalculation.Text = "2500"
        '
        'chkUseRule1
        '
        Me.chkUseRule1.Checked = True
        Me.chkUseRule1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRule1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseRule1.Location = New System.Drawing.Point(73, 190)
        Me.chkUseRule1.Name = "chkUseRule1"
        Me.chkUseRule1.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule1.TabIndex = 136
        Me.chkUseRule1.Text = "Use"
        Me.chkUseRule1.UseVisualStyleBackColor = True
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(6, 72)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(42, 23)
        Me.txtBarsBack.TabIndex = 135
        Me.txtBarsBack.Text = "1"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(50, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(559, 25)
        Me.Label7.TabIndex = 134
        Me.Label7.Text = "Search this many bars back to find the pattern. (1 is the current Bar.)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(118, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(349, 25)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Ramp Murrey Math Scanner"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkShowSRLines
        '
        Me.chkShowSRLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSRLines.Location = New System.Drawing.Point(10, 407)
        Me.chkShowSRLines.Name = "chkShowSRLines"
        Me.chkShowSRLines.Size = New System.Drawing.Size(598, 25)
        Me.chkShowSRLines.TabIndex = 132
        Me.chkShowSRLines.Text = "Show Auto Support and Resistance Lines"
        Me.chkShowSRLines.UseVisualStyleBackColor = True
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(13, 439)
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
        Me.cmdStopScan.Location = New System.Drawing.Point(328, 467)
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
        Me.cmdHelp.Location = New System.Drawing.Point(6, 467)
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(64, 467)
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(204, 467)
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
        Me.cmdStartScan.Location = New System.Drawing.Point(424, 467)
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
        Me.cmdClose.Location = New System.Drawing.Point(540, 467)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 30)
        Me.cmdClose.TabIndex = 125
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(5, 158)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(598, 244)
        Me.Panel1.TabIndex = 183
        '
        'frmMurreyMath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 504)
        Me.Controls.Add(Me.lblRules)
        Me.Controls.Add(Me.txtTouchPercent)
        Me.Controls.Add(Me.lblTouchPercent)
        Me.Controls.Add(Me.cmbHLC8)
        Me.Controls.Add(Me.cmbLevel8)
        Me.Controls.Add(Me.cmbCrossing8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.chkUseRule8)
        Me.Controls.Add(Me.cmbHLC7)
        Me.Controls.Add(Me.cmbLevel7)
        Me.Controls.Add(Me.cmbCrossing7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkUseRule7)
        Me.Controls.Add(Me.cmbHLC6)
        Me.Controls.Add(Me.cmbLevel6)
        Me.Controls.Add(Me.cmbCrossing6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkUseRule6)
        Me.Controls.Add(Me.cmbHLC5)
        Me.Controls.Add(Me.cmbLevel5)
        Me.Controls.Add(Me.cmbCrossing5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkUseRule5)
        Me.Controls.Add(Me.cmbHLC4)
        Me.Controls.Add(Me.cmbLevel4)
        Me.Controls.Add(Me.cmbCrossing4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkUseRule4)
        Me.Controls.Add(Me.cmbHLC3)
        Me.Controls.Add(Me.cmbLevel3)
        Me.Controls.Add(Me.cmbCrossing3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkUseRule3)
        Me.Controls.Add(Me.cmbHLC2)
        Me.Controls.Add(Me.cmbLevel2)
        Me.Controls.Add(Me.cmbCrossing2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkUseRule2)
        Me.Controls.Add(Me.cmbHLC1)
        Me.Controls.Add(Me.cmbLevel1)
        Me.Controls.Add(Me.cmbCrossing1)
        Me.Controls.Add(Me.lblRuleNum)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.chkShowAllCharts)
        Me.Controls.Add(Me.lblTotalBarsInCalculation)
        Me.Controls.Add(Me.txtTotalBarsInCalculation)
        Me.Controls.Add(Me.chkUseRule1)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkShowSRLines)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.cmdStopScan)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDefaultSettings)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdStartScan)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMurreyMath"
        Me.Text = "Murry Math Scanner"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRules As Label
    Friend WithEvents txtTouchPercent As TextBox
    Friend WithEvents lblTouchPercent As Label
    Friend WithEvents cmbHLC8 As ComboBox
    Friend WithEvents cmbLevel8 As ComboBox
    Friend WithEvents cmbCrossing8 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents chkUseRule8 As CheckBox
    Friend WithEvents cmbHLC7 As ComboBox
    Friend WithEvents cmbLevel7 As ComboBox
    Friend WithEvents cmbCrossing7 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkUseRule7 As CheckBox
    Friend WithEvents cmbHLC6 As ComboBox
    Friend WithEvents cmbLevel6 As ComboBox
    Friend WithEvents cmbCrossing6 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents chkUseRule6 As CheckBox
    Friend WithEvents cmbHLC5 As ComboBox
    Friend WithEvents cmbLevel5 As ComboBox
    Friend WithEvents cmbCrossing5 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents chkUseRule5 As CheckBox
    Friend WithEvents cmbHLC4 As ComboBox
    Friend WithEvents cmbLevel4 As ComboBox
    Friend WithEvents cmbCrossing4 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chkUseRule4 As CheckBox
    Friend WithEvents cmbHLC3 As ComboBox
    Friend WithEvents cmbLevel3 As ComboBox
    Friend WithEvents cmbCrossing3 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkUseRule3 As CheckBox
    Friend WithEvents cmbHLC2 As ComboBox
    Friend WithEvents cmbLevel2 As ComboBox
    Friend WithEvents cmbCrossing2 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkUseRule2 As CheckBox
    Friend WithEvents cmbHLC1 As ComboBox
    Friend WithEvents cmbLevel1 As ComboBox
    Friend WithEvents cmbCrossing1 As ComboBox
    Friend WithEvents lblRuleNum As Label
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkShowAllCharts As CheckBox
    Friend WithEvents lblTotalBarsInCalculation As Label
    Friend WithEvents txtTotalBarsInCalculation As TextBox
    Friend WithEvents chkUseRule1 As CheckBox
    Friend WithEvents txtBarsBack As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkShowSRLines As CheckBox
    Friend WithEvents lblScanning As Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents Panel1 As Panel
End Class
