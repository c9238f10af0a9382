<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstall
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstall))
        Me.cmdCancel = New Button1ForRamp.Button1ForRamp()
        Me.cmdInstallRamp9 = New Button1ForRamp.Button1ForRamp()
        Me.cmdInstallRamp8 = New Button1ForRamp.Button1ForRamp()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdCancel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdCancel.Location = New System.Drawing.Point(797, 510)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(82, 26)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdInstallRamp9
        '
        Me.cmdInstallRamp9.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdInstallRamp9.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdInstallRamp9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdInstallRamp9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdInstallRamp9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInstallRamp9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdInstallRamp9.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdInstallRamp9.Location = New System.Drawing.Point(638, 510)
        Me.cmdInstallRamp9.Name = "cmdInstallRamp9"
        Me.cmdInstallRamp9.Size = New System.Drawing.Size(150, 26)
        Me.cmdInstallRamp9.TabIndex = 1
        Me.cmdInstallRamp9.Text = "Install Ramp 9"
        Me.cmdInstallRamp9.UseVisualStyleBackColor = False
        '
        'cmdInstallRamp8
        '
        Me.cmdInstallRamp8.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdInstallRamp8.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdInstallRamp8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdInstallRamp8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdInstallRamp8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInstallRamp8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdInstallRamp8.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdInstallRamp8.Location = New System.Drawing.Point(492, 510)
        Me.cmdInstallRamp8.Name = "cmdInstallRamp8"
        Me.cmdInstallRamp8.Size = New System.Drawing.Size(138, 26)
        Me.cmdInstallRamp8.TabIndex = 2
        Me.cmdInstallRamp8.Text = "Install Ramp 8"
        Me.cmdInstallRamp8.UseVisualStyleBackColor = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(8, 4)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(872, 500)
        Me.WebBrowser1.TabIndex = 3
        '
        'frmInstall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 543)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.cmdInstallRamp8)
        Me.Controls.Add(Me.cmdInstallRamp9)
        Me.Controls.Add(Me.cmdCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInstall"
        Me.Text = "Install Full Versions of Ramp 8 and or Ramp 9"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdInstallRamp9 As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdInstallRamp8 As Button1ForRamp.Button1ForRamp
    Friend WithEvents WebBrowser1 As WebBrowser
End Class
