<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrendLines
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
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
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
        Me.cmdStartup.Location = New System.Drawing.Point(300, 100)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(94, 30)
        Me.cmdStartup.TabIndex = 0
        Me.cmdStartup.TabStop = False
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'frmTrendLines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(264, 120)
        Me.Controls.Add(Me.cmdStartup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmTrendLines"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Trend Lines"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
End Class
