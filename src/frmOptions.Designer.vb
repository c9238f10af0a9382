<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.chkClickSound = New System.Windows.Forms.CheckBox()
        Me.cmdApply = New Button1ForRamp.Button1ForRamp()
        Me.cmdCancel = New Button1ForRamp.Button1ForRamp()
        Me.chkReportErrors = New System.Windows.Forms.CheckBox()
        Me.chkOnClose = New System.Windows.Forms.CheckBox()
        Me.txtBarsBack = New System.Windows.Forms.TextBox()
        Me.lblDaysBack = New System.Windows.Forms.Label()
        Me.chkLogCharts = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtImageWidth = New System.Windows.Forms.TextBox()
        Me.txtImageHeight = New System.Windows.Forms.TextBox()
        Me.chkCSVReport = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkClickSound
        '
        Me.chkClickSound.AutoSize = True
        Me.chkClickSound.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkClickSound.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClickSound.Location = New System.Drawing.Point(14, 90)
        Me.chkClickSound.Name = "chkClickSound"
        Me.chkClickSound.Size = New System.Drawing.Size(235, 20)
        Me.chkClickSound.TabIndex = 0
        Me.chkClickSound.Text = "3.   Turn on Button Click Sound"
        Me.chkClickSound.UseVisualStyleBackColor = False
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdApply.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdApply.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdApply.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdApply.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdApply.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdApply.Location = New System.Drawing.Point(502, 241)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(84, 26)
        Me.cmdApply.TabIndex = 1
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = False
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
        Me.cmdCancel.Location = New System.Drawing.Point(393, 242)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(102, 26)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkReportErrors
        '
        Me.chkReportErrors.AutoSize = True
        Me.chkReportErrors.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkReportErrors.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReportErrors.Location = New System.Drawing.Point(14, 59)
        Me.chkReportErrors.Name = "chkReportErrors"
        Me.chkReportErrors.Size = New System.Drawing.Size(458, 20)
        Me.chkReportErrors.TabIndex = 3
        Me.chkReportErrors.Text = "2.   Report All Errors (Leave this unchecked. For Debugging only)"
        Me.chkReportErrors.UseVisualStyleBackColor = False
        '
        'chkOnClose
        '
        Me.chkOnClose.AutoSize = True
        Me.chkOnClose.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkOnClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnClose.Location = New System.Drawing.Point(13, 178)
        Me.chkOnClose.Name = "chkOnClose"
        Me.chkOnClose.Size = New System.Drawing.Size(433, 20)
        Me.chkOnClose.TabIndex = 5
        Me.chkOnClose.Text = "6.   Draw Trendlines on Closing Prices (normally not checked)"
        Me.chkOnClose.UseVisualStyleBackColor = False
        '
        'txtBarsBack
        '
        Me.txtBarsBack.Location = New System.Drawing.Point(12, 211)
        Me.txtBarsBack.Name = "txtBarsBack"
        Me.txtBarsBack.Size = New System.Drawing.Size(32, 20)
        Me.txtBarsBack.TabIndex = 7
        Me.txtBarsBack.Text = "0"
        '
        'lblDaysBack
        '
        Me.lblDaysBack.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDaysBack.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaysBack.Location = New System.Drawing.Point(46, 212)
        Me.lblDaysBack.Name = "lblDaysBack"
        Me.lblDaysBack.Size = New System.Drawing.Size(550, 18)
        Me.lblDaysBack.TabIndex = 8
        Me.lblDaysBack.Text = "7. Run all scans as if it were this many bars in the past.  (0 for the current bar" &
    ".)"
        '
        'chkLogCharts
        '
        Me.chkLogCharts.AutoSize = True
        Me.chkLogCharts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkLogCharts.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLogCharts.Location = New System.Drawing.Point(14, 120)
        Me.chkLogCharts.Name = "chkLogCharts"
        Me.chkLogCharts.Size = New System.Drawing.Size(299, 20)
        Me.chkLogCharts.TabIndex = 9
        Me.chkLogCharts.Text = "4.   Use logarithmic charts for trendlines."
        Me.chkLogCharts.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(30, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "1.   Output image size in pixels."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(256, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Width:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(364, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Height:"
        '
        'txtImageWidth
        '
        Me.txtImageWidth.Location = New System.Drawing.Point(307, 28)
        Me.txtImageWidth.Name = "txtImageWidth"
        Me.txtImageWidth.Size = New System.Drawing.Size(44, 20)
        Me.txtImageWidth.TabIndex = 13
        Me.txtImageWidth.Text = "600"
        '
        'txtImageHeight
        '
        Me.txtImageHeight.Location = New System.Drawing.Point(420, 28)
        Me.txtImageHeight.Name = "txtImageHeight"
        Me.txtImageHeight.Size = New System.Drawing.Size(42, 20)
        Me.txtImageHeight.TabIndex = 14
        Me.txtImageHeight.Text = "480"
        '
        'chkCSVReport
        '
        Me.chkCSVReport.AutoSize = True
        Me.chkCSVReport.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCSVReport.Location = New System.Drawing.Point(14, 150)
        Me.chkCSVReport.Name = "chkCSVReport"
        Me.chkCSVReport.Size = New System.Drawing.Size(412, 20)
        Me.chkCSVReport.TabIndex = 15
        Me.chkCSVReport.Text = "5.   Create the .CSV scan report files in the output folder."
        Me.chkCSVReport.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(595, 277)
        Me.Controls.Add(Me.chkCSVReport)
        Me.Controls.Add(Me.txtImageHeight)
        Me.Controls.Add(Me.txtImageWidth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkLogCharts)
        Me.Controls.Add(Me.lblDaysBack)
        Me.Controls.Add(Me.txtBarsBack)
        Me.Controls.Add(Me.chkOnClose)
        Me.Controls.Add(Me.chkReportErrors)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.chkClickSound)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.Text = "Ramp Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkClickSound As System.Windows.Forms.CheckBox
    Friend WithEvents cmdApply As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdCancel As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkReportErrors As CheckBox
    Friend WithEvents chkOnClose As CheckBox
    Friend WithEvents txtBarsBack As TextBox
    Friend WithEvents lblDaysBack As Label
    Friend WithEvents chkLogCharts As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtImageWidth As TextBox
    Friend WithEvents txtImageHeight As TextBox
    Friend WithEvents chkCSVReport As CheckBox
End Class
