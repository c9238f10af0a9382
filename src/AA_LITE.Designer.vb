<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AA_LITE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AA_LITE))
        Me.cmdLater = New Button1ForRamp.Button1ForRamp()
        Me.cmdInstall = New Button1ForRamp.Button1ForRamp()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdLater
        '
        Me.cmdLater.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdLater.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdLater.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdLater.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdLater.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLater.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdLater.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdLater.Location = New System.Drawing.Point(357, 114)
        Me.cmdLater.Name = "cmdLater"
        Me.cmdLater.Size = New System.Drawing.Size(131, 27)
        Me.cmdLater.TabIndex = 1
        Me.cmdLater.Text = "Ask me later"
        Me.cmdLater.UseVisualStyleBackColor = False
        '
        'cmdInstall
        '
        Me.cmdInstall.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdInstall.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdInstall.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdInstall.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdInstall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInstall.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdInstall.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdInstall.Location = New System.Drawing.Point(12, 113)
        Me.cmdInstall.Name = "cmdInstall"
        Me.cmdInstall.Size = New System.Drawing.Size(339, 28)
        Me.cmdInstall.TabIndex = 2
        Me.cmdInstall.Text = "Install the latest Ramp9-Lite release."
        Me.cmdInstall.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(476, 94)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = "TextBox1"
        '
        'AA_LITE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 151)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdInstall)
        Me.Controls.Add(Me.cmdLater)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AA_LITE"
        Me.Text = "Update Ramp9-Lite"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdLater As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdInstall As Button1ForRamp.Button1ForRamp
    Friend WithEvents TextBox1 As TextBox
End Class
