<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebPage1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebPage1))
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.cmdOpenBrowser = New Button1ForRamp.Button1ForRamp()
        Me.cmdSelectScan = New Button1ForRamp.Button1ForRamp()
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
        Me.cmdClose.Location = New System.Drawing.Point(366, 230)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(98, 26)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(6, 6)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(454, 218)
        Me.WebBrowser1.TabIndex = 1
        '
        'cmdOpenBrowser
        '
        Me.cmdOpenBrowser.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdOpenBrowser.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdOpenBrowser.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdOpenBrowser.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdOpenBrowser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOpenBrowser.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdOpenBrowser.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdOpenBrowser.Location = New System.Drawing.Point(148, 230)
        Me.cmdOpenBrowser.Name = "cmdOpenBrowser"
        Me.cmdOpenBrowser.Size = New System.Drawing.Size(212, 26)
        Me.cmdOpenBrowser.TabIndex = 2
        Me.cmdOpenBrowser.Text = "Use your coupons now."
        Me.cmdOpenBrowser.UseVisualStyleBackColor = False
        '
        'cmdSelectScan
        '
        Me.cmdSelectScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSelectScan.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSelectScan.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSelectScan.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSelectScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectScan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSelectScan.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSelectScan.Location = New System.Drawing.Point(4, 230)
        Me.cmdSelectScan.Name = "cmdSelectScan"
        Me.cmdSelectScan.Size = New System.Drawing.Size(134, 26)
        Me.cmdSelectScan.TabIndex = 3
        Me.cmdSelectScan.Text = "Select a Scan"
        Me.cmdSelectScan.UseVisualStyleBackColor = False
        '
        'frmWebPage1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(471, 261)
        Me.Controls.Add(Me.cmdSelectScan)
        Me.Controls.Add(Me.cmdOpenBrowser)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.cmdClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWebPage1"
        Me.Text = "Special Offers"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents cmdOpenBrowser As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSelectScan As Button1ForRamp.Button1ForRamp
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebPageOutput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebPageOutput))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(6, 6)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(682, 396)
        Me.WebBrowser1.TabIndex = 0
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
        Me.cmdClose.Location = New System.Drawing.Point(610, 410)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 28)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(130, 416)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(358, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Web Page Output  ---  Scroll down to see all charts."
        '
        'frmWebPageOutput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Teal
        Me.ClientSize = New System.Drawing.Size(695, 439)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWebPageOutput"
        Me.Text = "Web Page Output"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label1 As Label
End Class
