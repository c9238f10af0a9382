<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFibonacci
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFibonacci))
        Me.lblRules = New System.Windows.Forms.Label()
        Me.txtTouchPercent = New System.Windows.Forms.TextBox()
        Me.lblTouchPercent = New System.Windows.Forms.Label()
        Me.cmbHLC8 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard8 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkUseRule8 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC7 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard7 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkUseRule7 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC6 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard6 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkUseRule6 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC5 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard5 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkUseRule5 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC4 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard4 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkUseRule4 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC3 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard3 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkUseRule3 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC2 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkUseRule2 = New System.Windows.Forms.CheckBox()
        Me.cmbHLC1 = New System.Windows.Forms.ComboBox()
        Me.cmbDownWard1 = New System.Windows.Forms.ComboBox()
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
        Me.txtLevel2 = New System.Windows.Forms.TextBox()
        Me.txtLevel3 = New System.Windows.Forms.TextBox()
        Me.txtLevel4 = New System.Windows.Forms.TextBox()
        Me.txtLevel5 = New System.Windows.Forms.TextBox()
        Me.txtLevel6 = New System.Windows.Forms.TextBox()
        Me.txtLevel7 = New System.Windows.Forms.TextBox()
        Me.txtLevel8 = New System.Windows.Forms.TextBox()
        Me.txtLevel1 = New System.Windows.Forms.TextBox()
        Me.chkLastWeek = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRules
        '
        Me.lblRules.AutoSize = True
        Me.lblRules.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRules.Location = New System.Drawing.Point(10, 175)
        Me.lblRules.Name = "lblRules"
        Me.lblRules.Size = New System.Drawing.Size(529, 16)
        Me.lblRules.TabIndex = 182
        Me.lblRules.Text = "Rules  ( The scanner will find charts for all rules created and selected below. )"
        '
        'txtTouchPercent
        '
        Me.txtTouchPercent.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTouchPercent.Location = New System.Drawing.Point(6, 94)
        Me.txtTouchPercent.Name = "txtTouchPercent"
        Me.txtTouchPercent.Size = New System.Drawing.Size(42, 23)
        Me.txtTouchPercent.TabIndex = 181
        Me.txtTouchPercent.Text = "2"
        '
        'lblTouchPercent
        '
        Me.lblTouchPercent.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTouchPercent.Location = New System.Drawing.Point(50, 95)
        Me.lblTouchPercent.Name = "lblTouchPercent"
        Me.lblTouchPercent.Size = New System.Drawing.Size(559, 25)
        Me.lblTouchPercent.TabIndex = 180
        Me.lblTouchPercent.Text = "% from line to be considered a touch.  Based on a total retracement being 100."
        Me.lblTouchPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbHLC8
        '
        Me.cmbHLC8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHLC8.FormattingEnabled = True
        Me.cmbHLC8.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC8.Location = New System.Drawing.Point(117, 380)
        Me.cmbHLC8.Name = "cmbHLC8"
        Me.cmbHLC8.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC8.TabIndex = 179
        Me.cmbHLC8.Text = "Bar Last at"
        '
        'cmbDownWard8
        '
        Me.cmbDownWard8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard8.FormattingEnabled = True
        Me.cmbDownWard8.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard8.Location = New System.Drawing.Point(270, 380)
        Me.cmbDownWard8.Name = "cmbDownWard8"
        Me.cmbDownWard8.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard8.TabIndex = 177
        Me.cmbDownWard8.Text = "Downward Retracement Level"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 383)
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
        Me.chkUseRule8.Location = New System.Drawing.Point(58, 380)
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
        Me.cmbHLC7.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC7.Location = New System.Drawing.Point(117, 354)
        Me.cmbHLC7.Name = "cmbHLC7"
        Me.cmbHLC7.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC7.TabIndex = 174
        Me.cmbHLC7.Text = "Bar Last at"
        '
        'cmbDownWard7
        '
        Me.cmbDownWard7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard7.FormattingEnabled = True
        Me.cmbDownWard7.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard7.Location = New System.Drawing.Point(270, 354)
        Me.cmbDownWard7.Name = "cmbDownWard7"
        Me.cmbDownWard7.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard7.TabIndex = 172
        Me.cmbDownWard7.Text = "Downward Retracement Level"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 357)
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
        Me.chkUseRule7.Location = New System.Drawing.Point(58, 354)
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
        Me.cmbHLC6.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC6.Location = New System.Drawing.Point(117, 328)
        Me.cmbHLC6.Name = "cmbHLC6"
        Me.cmbHLC6.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC6.TabIndex = 169
        Me.cmbHLC6.Text = "Bar Last at"
        '
        'cmbDownWard6
        '
        Me.cmbDownWard6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard6.FormattingEnabled = True
        Me.cmbDownWard6.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard6.Location = New System.Drawing.Point(270, 328)
        Me.cmbDownWard6.Name = "cmbDownWard6"
        Me.cmbDownWard6.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard6.TabIndex = 167
        Me.cmbDownWard6.Text = "Downward Retracement Level"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 331)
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
        Me.chkUseRule6.Location = New System.Drawing.Point(58, 328)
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
        Me.cmbHLC5.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC5.Location = New System.Drawing.Point(117, 302)
        Me.cmbHLC5.Name = "cmbHLC5"
        Me.cmbHLC5.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC5.TabIndex = 164
        Me.cmbHLC5.Text = "Bar Last at"
        '
        'cmbDownWard5
        '
        Me.cmbDownWard5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard5.FormattingEnabled = True
        Me.cmbDownWard5.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard5.Location = New System.Drawing.Point(270, 302)
        Me.cmbDownWard5.Name = "cmbDownWard5"
        Me.cmbDownWard5.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard5.TabIndex = 162
        Me.cmbDownWard5.Text = "Downward Retracement Level"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 305)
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
        Me.chkUseRule5.Location = New System.Drawing.Point(58, 302)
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
        Me.cmbHLC4.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC4.Location = New System.Drawing.Point(117, 276)
        Me.cmbHLC4.Name = "cmbHLC4"
        Me.cmbHLC4.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC4.TabIndex = 159
        Me.cmbHLC4.Text = "Bar Last at"
        '
        'cmbDownWard4
        '
        Me.cmbDownWard4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard4.FormattingEnabled = True
        Me.cmbDownWard4.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard4.Location = New System.Drawing.Point(270, 276)
        Me.cmbDownWard4.Name = "cmbDownWard4"
        Me.cmbDownWard4.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard4.TabIndex = 157
        Me.cmbDownWard4.Text = "Downward Retracement Level"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 279)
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
        Me.chkUseRule4.Location = New System.Drawing.Point(58, 276)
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
        Me.cmbHLC3.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC3.Location = New System.Drawing.Point(117, 250)
        Me.cmbHLC3.Name = "cmbHLC3"
        Me.cmbHLC3.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC3.TabIndex = 154
        Me.cmbHLC3.Text = "Bar Last at"
        '
        'cmbDownWard3
        '
        Me.cmbDownWard3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard3.FormattingEnabled = True
        Me.cmbDownWard3.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard3.Location = New System.Drawing.Point(270, 250)
        Me.cmbDownWard3.Name = "cmbDownWard3"
        Me.cmbDownWard3.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard3.TabIndex = 152
        Me.cmbDownWard3.Text = "Downward Retracement Level"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 253)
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
        Me.chkUseRule3.Location = New System.Drawing.Point(58, 250)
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
        Me.cmbHLC2.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC2.Location = New System.Drawing.Point(117, 224)
        Me.cmbHLC2.Name = "cmbHLC2"
        Me.cmbHLC2.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC2.TabIndex = 149
        Me.cmbHLC2.Text = "Bar Last at"
        '
        'cmbDownWard2
        '
        Me.cmbDownWard2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard2.FormattingEnabled = True
        Me.cmbDownWard2.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard2.Location = New System.Drawing.Point(270, 224)
        Me.cmbDownWard2.Name = "cmbDownWard2"
        Me.cmbDownWard2.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard2.TabIndex = 147
        Me.cmbDownWard2.Text = "Downward Retracement Level"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 227)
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
        Me.chkUseRule2.Location = New System.Drawing.Point(58, 224)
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
        Me.cmbHLC1.Items.AddRange(New Object() {"Bar Anyplace at", "Bar High at", "Bar Low at", "Bar Last at"})
        Me.cmbHLC1.Location = New System.Drawing.Point(117, 198)
        Me.cmbHLC1.Name = "cmbHLC1"
        Me.cmbHLC1.Size = New System.Drawing.Size(145, 24)
        Me.cmbHLC1.TabIndex = 144
        Me.cmbHLC1.Text = "Bar Last at"
        '
        'cmbDownWard1
        '
        Me.cmbDownWard1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDownWard1.FormattingEnabled = True
        Me.cmbDownWard1.Items.AddRange(New Object() {"Downward Retracement Level", "Upward Retracement Level"})
        Me.cmbDownWard1.Location = New System.Drawing.Point(270, 198)
        Me.cmbDownWard1.Name = "cmbDownWard1"
        Me.cmbDownWard1.Size = New System.Drawing.Size(233, 24)
        Me.cmbDownWard1.TabIndex = 142
        Me.cmbDownWard1.Text = "Downward Retracement Level"
        '
        'lblRuleNum
        '
        Me.lblRuleNum.AutoSize = True
        Me.lblRuleNum.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuleNum.Location = New System.Drawing.Point(24, 201)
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
        Me.cmdStartup.Location = New System.Drawing.Point(678, 33)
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
        Me.chkShowAllCharts.Location = New System.Drawing.Point(8, 141)
        Me.chkShowAllCharts.Name = "chkShowAllCharts"
        Me.chkShowAllCharts.Size = New System.Drawing.Size(584, 24)
        Me.chkShowAllCharts.TabIndex = 139
        Me.chkShowAllCharts.Text = "Ignore the scan rules below and show all charts."
        Me.chkShowAllCharts.UseVisualStyleBackColor = True
        '
        'lblTotalBarsInCalculation
        '
        Me.lblTotalBarsInCalculation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalBarsInCalculation.Location = New System.Drawing.Point(50, 40)
        Me.lblTotalBarsInCalculation.Name = "lblTotalBarsInCalculation"
        Me.lblTotalBarsInCalculation.Size = New System.Drawing.Size(554, 24)
        Me.lblTotalBarsInCalculation.TabIndex = 138
        Me.lblTotalBarsInCalculation.Text = "Number of bars to look back to find the max high and lowest low. (2500 max)"
        '
        'txtTotalBarsInCalculation
        '
        Me.txtTotalBarsInCalculation.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalBarsInCalculation.Location = New System.Drawing.Point(6, 36)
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
        Me.chkUseRule1.Location = New System.Drawing.Point(57, 198)
        Me.chkUseRule1.Name = "chkUseRule1"
        Me.chkUseRule1.Size = New System.Drawing.Size(60, 24)
        Me.chkUseRule1.TabIndex = 136
        Me.chkUseRule1.Text = "Use"
        Me.chkUseRule1.UseVisualStyleBackColor = True
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarsBack.Location = New System.Drawing.Point(6, 65)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(42, 23)
        Me.txtBarsBack.TabIndex = 135
        Me.txtBarsBack.Text = "1"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(50, 66)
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
        Me.Label8.Text = "Ramp Fibonacci Retracement Scanner"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkShowSRLines
        '
        Me.chkShowSRLines.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSRLines.Location = New System.Drawing.Point(10, 415)
        Me.chkShowSRLines.Name = "chkShowSRLines"
        Me.chkShowSRLines.Size = New System.Drawing.Size(598, 25)
        Me.chkShowSRLines.TabIndex = 132
        Me.chkShowSRLines.Text = "Show Auto Support and Resistance Lines"
        Me.chkShowSRLines.UseVisualStyleBackColor = True
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(13, 447)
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
        Me.cmdStopScan.Location = New System.Drawing.Point(328, 475)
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
        Me.cmdHelp.Location = New System.Drawing.Point(6, 475)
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
        Me.cmdDefaultSettings.Location = New System.Drawing.Point(64, 475)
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(204, 475)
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
        Me.cmdStartScan.Location = New System.Drawing.Point(424, 475)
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
        Me.cmdClose.Location = New System.Drawing.Point(540, 475)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 30)
        Me.cmdClose.TabIndex = 125
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtLevel2)
        Me.Panel1.Controls.Add(Me.txtLevel3)
        Me.Panel1.Controls.Add(Me.txtLevel4)
        Me.Panel1.Controls.Add(Me.txtLevel5)
        Me.Panel1.Controls.Add(Me.txtLevel6)
        Me.Panel1.Controls.Add(Me.txtLevel7)
        Me.Panel1.Controls.Add(Me.txtLevel8)
        Me.Panel1.Controls.Add(Me.txtLevel1)
        Me.Panel1.Location = New System.Drawing.Point(7, 166)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(595, 244)
        Me.Panel1.TabIndex = 183
        '
        'txtLevel2
        '
        Me.txtLevel2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel2.Location = New System.Drawing.Point(504, 58)
        Me.txtLevel2.Name = "txtLevel2"
        Me.txtLevel2.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel2.TabIndex = 187
        Me.txtLevel2.Text = "38.2"
        '
        'txtLevel3
        '
        Me.txtLevel3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel3.Location = New System.Drawing.Point(504, 84)
        Me.txtLevel3.Name = "txtLevel3"
        Me.txtLevel3.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel3.TabIndex = 185
        Me.txtLevel3.Text = "50"
        '
        'txtLevel4
        '
        Me.txtLevel4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel4.Location = New System.Drawing.Point(504, 109)
        Me.txtLevel4.Name = "txtLevel4"
        Me.txtLevel4.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel4.TabIndex = 188
        Me.txtLevel4.Text = "61.8"
        '
        'txtLevel5
        '
        Me.txtLevel5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel5.Location = New System.Drawing.Point(504, 135)
        Me.txtLevel5.Name = "txtLevel5"
        Me.txtLevel5.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel5.TabIndex = 189
        Me.txtLevel5.Text = "78.6"
        '
        'txtLevel6
        '
        Me.txtLevel6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel6.Location = New System.Drawing.Point(504, 162)
        Me.txtLevel6.Name = "txtLevel6"
        Me.txtLevel6.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel6.TabIndex = 190
        Me.txtLevel6.Text = "100"
        '
        'txtLevel7
        '
        Me.txtLevel7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel7.Location = New System.Drawing.Point(504, 188)
        Me.txtLevel7.Name = "txtLevel7"
        Me.txtLevel7.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel7.TabIndex = 191
        Me.txtLevel7.Text = "150"
        '
        'txtLevel8
        '
        Me.txtLevel8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel8.Location = New System.Drawing.Point(504, 214)
        Me.txtLevel8.Name = "txtLevel8"
        Me.txtLevel8.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel8.TabIndex = 192
        Me.txtLevel8.Text = "161.8"
        '
        'txtLevel1
        '
        Me.txtLevel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLevel1.Location = New System.Drawing.Point(504, 32)
        Me.txtLevel1.Name = "txtLevel1"
        Me.txtLevel1.Size = New System.Drawing.Size(80, 23)
        Me.txtLevel1.TabIndex = 184
        Me.txtLevel1.Text = "23.6"
        '
        'chkLastWeek
        '
        Me.chkLastWeek.AutoSize = True
        Me.chkLastWeek.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLastWeek.Location = New System.Drawing.Point(8, 122)
        Me.chkLastWeek.Name = "chkLastWeek"
        Me.chkLastWeek.Size = New System.Drawing.Size(314, 20)
        Me.chkLastWeek.TabIndex = 184
        Me.chkLastWeek.Text = "Use last week for max high and lowest low."
        Me.chkLastWeek.UseVisualStyleBackColor = True
        '
        'frmFibonacci
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 513)
        Me.Controls.Add(Me.chkLastWeek)
        Me.Controls.Add(Me.lblRules)
        Me.Controls.Add(Me.txtTouchPercent)
        Me.Controls.Add(Me.lblTouchPercent)
        Me.Controls.Add(Me.cmbHLC8)
        Me.Controls.Add(Me.cmbDownWard8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.chkUseRule8)
        Me.Controls.Add(Me.cmbHLC7)
        Me.Controls.Add(Me.cmbDownWard7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkUseRule7)
        Me.Controls.Add(Me.cmbHLC6)
        Me.Controls.Add(Me.cmbDownWard6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkUseRule6)
        Me.Controls.Add(Me.cmbHLC5)
        Me.Controls.Add(Me.cmbDownWard5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkUseRule5)
        Me.Controls.Add(Me.cmbHLC4)
        Me.Controls.Add(Me.cmbDownWard4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkUseRule4)
        Me.Controls.Add(Me.cmbHLC3)
        Me.Controls.Add(Me.cmbDownWard3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkUseRule3)
        Me.Controls.Add(Me.cmbHLC2)
        Me.Controls.Add(Me.cmbDownWard2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkUseRule2)
        Me.Controls.Add(Me.cmbHLC1)
        Me.Controls.Add(Me.cmbDownWard1)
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
        Me.Name = "frmFibonacci"
        Me.Text = "Fibonacci Scanner"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblRules As Label
    Friend WithEvents txtTouchPercent As TextBox
    Friend WithEvents lblTouchPercent As Label
    Friend WithEvents cmbHLC8 As ComboBox
    Friend WithEvents cmbDownWard8 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents chkUseRule8 As CheckBox
    Friend WithEvents cmbHLC7 As ComboBox
    Friend WithEvents cmbDownWard7 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkUseRule7 As CheckBox
    Friend WithEvents cmbHLC6 As ComboBox
    Friend WithEvents cmbDownWard6 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents chkUseRule6 As CheckBox
    Friend WithEvents cmbHLC5 As ComboBox
    Friend WithEvents cmbDownWard5 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents chkUseRule5 As CheckBox
    Friend WithEvents cmbHLC4 As ComboBox
    Friend WithEvents cmbDownWard4 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chkUseRule4 As CheckBox
    Friend WithEvents cmbHLC3 As ComboBox
    Friend WithEvents cmbDownWard3 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkUseRule3 As CheckBox
    Friend WithEvents cmbHLC2 As ComboBox
    Friend WithEvents cmbDownWard2 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkUseRule2 As CheckBox
    Friend WithEvents cmbHLC1 As ComboBox
    Friend WithEvents cmbDownWard1 As ComboBox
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
    Friend WithEvents txtLevel2 As TextBox
    Friend WithEvents txtLevel3 As TextBox
    Friend WithEvents txtLevel4 As TextBox
    Friend WithEvents txtLevel5 As TextBox
    Friend WithEvents txtLevel6 As TextBox
    Friend WithEvents txtLevel7 As TextBox
    Friend WithEvents txtLevel8 As TextBox
    Friend WithEvents txtLevel1 As TextBox
    Friend WithEvents chkLastWeek As CheckBox
End Class
