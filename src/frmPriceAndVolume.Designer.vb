<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceAndVolume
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceAndVolume))
        Me.chkFilters = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMaxVol = New System.Windows.Forms.TextBox()
        Me.txtMinPrice = New System.Windows.Forms.TextBox()
        Me.txtMaxPrice = New System.Windows.Forms.TextBox()
        Me.txtMinVol = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtVolumeSurgePercent = New System.Windows.Forms.TextBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.txtVolumeSurgeBars = New System.Windows.Forms.TextBox()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.txtAverageVolumeBars = New System.Windows.Forms.TextBox()
        Me.chkUseVolumeSurgeFilter = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkFilters
        '
        Me.chkFilters.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilters.Location = New System.Drawing.Point(6, 10)
        Me.chkFilters.Name = "chkFilters"
        Me.chkFilters.Size = New System.Drawing.Size(258, 22)
        Me.chkFilters.TabIndex = 0
        Me.chkFilters.Text = "Use Price and Volume Filters"
        Me.chkFilters.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Only show charts with the current price between"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(336, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Only show charts with average volume between"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(448, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "and"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(446, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "and"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(520, 22)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Number of bars to be used in the average volume calculation. (Default = 30)"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(520, 24)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Number of bars back to look for the volume surge. (Default = 2)"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(520, 22)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Percent volume change required to define a volume surge. (Default = 50)"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtMaxVol)
        Me.Panel1.Controls.Add(Me.txtMinPrice)
        Me.Panel1.Controls.Add(Me.chkFilters)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtMaxPrice)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtMinVol)
        Me.Panel1.Location = New System.Drawing.Point(6, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(590, 108)
        Me.Panel1.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(497, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 18)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Maximum"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(355, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 18)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Minimum"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtMaxVol
        '
        Me.txtMaxVol.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxVol.Location = New System.Drawing.Point(481, 74)
        Me.txtMaxVol.Name = "txtMaxVol"
        Me.txtMaxVol.Size = New System.Drawing.Size(100, 23)
        Me.txtMaxVol.TabIndex = 16
        Me.txtMaxVol.Text = "0"
        '
        'txtMinPrice
        '
        Me.txtMinPrice.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinPrice.Location = New System.Drawing.Point(345, 41)
        Me.txtMinPrice.Name = "txtMinPrice"
        Me.txtMinPrice.Size = New System.Drawing.Size(100, 23)
        Me.txtMinPrice.TabIndex = 13
        Me.txtMinPrice.Text = "0"
        '
        'txtMaxPrice
        '
        Me.txtMaxPrice.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxPrice.Location = New System.Drawing.Point(481, 40)
        Me.txtMaxPrice.Name = "txtMaxPrice"
        Me.txtMaxPrice.Size = New System.Drawing.Size(100, 23)
        Me.txtMaxPrice.TabIndex = 15
        Me.txtMaxPrice.Text = "0"
        '
        'txtMinVol
        '
        Me.txtMinVol.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinVol.Location = New System.Drawing.Point(345, 75)
        Me.txtMinVol.Name = "txtMinVol"
        Me.txtMinVol.Size = New System.Drawing.Size(100, 23)
        Me.txtMinVol.TabIndex = 14
        Me.txtMinVol.Text = "0"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.txtVolumeSurgePercent)
        Me.Panel2.Controls.Add(Me.cmdHelp)
        Me.Panel2.Controls.Add(Me.txtVolumeSurgeBars)
        Me.Panel2.Controls.Add(Me.cmdApply)
        Me.Panel2.Controls.Add(Me.txtAverageVolumeBars)
        Me.Panel2.Controls.Add(Me.chkUseVolumeSurgeFilter)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(6, 124)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(590, 168)
        Me.Panel2.TabIndex = 9
        '
        'txtVolumeSurgePercent
        '
        Me.txtVolumeSurgePercent.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolumeSurgePercent.Location = New System.Drawing.Point(536, 105)
        Me.txtVolumeSurgePercent.Name = "txtVolumeSurgePercent"
        Me.txtVolumeSurgePercent.Size = New System.Drawing.Size(45, 23)
        Me.txtVolumeSurgePercent.TabIndex = 19
        Me.txtVolumeSurgePercent.Text = "50"
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(456, 135)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(58, 28)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'txtVolumeSurgeBars
        '
        Me.txtVolumeSurgeBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolumeSurgeBars.Location = New System.Drawing.Point(535, 74)
        Me.txtVolumeSurgeBars.Name = "txtVolumeSurgeBars"
        Me.txtVolumeSurgeBars.Size = New System.Drawing.Size(46, 23)
        Me.txtVolumeSurgeBars.TabIndex = 18
        Me.txtVolumeSurgeBars.Text = "2"
        '
        'cmdApply
        '
        Me.cmdApply.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.Location = New System.Drawing.Point(518, 135)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(63, 28)
        Me.cmdApply.TabIndex = 12
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'txtAverageVolumeBars
        '
        Me.txtAverageVolumeBars.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAverageVolumeBars.Location = New System.Drawing.Point(535, 42)
        Me.txtAverageVolumeBars.Name = "txtAverageVolumeBars"
        Me.txtAverageVolumeBars.Size = New System.Drawing.Size(46, 23)
        Me.txtAverageVolumeBars.TabIndex = 17
        Me.txtAverageVolumeBars.Text = "30"
        '
        'chkUseVolumeSurgeFilter
        '
        Me.chkUseVolumeSurgeFilter.AutoSize = True
        Me.chkUseVolumeSurgeFilter.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseVolumeSurgeFilter.Location = New System.Drawing.Point(9, 9)
        Me.chkUseVolumeSurgeFilter.Name = "chkUseVolumeSurgeFilter"
        Me.chkUseVolumeSurgeFilter.Size = New System.Drawing.Size(214, 20)
        Me.chkUseVolumeSurgeFilter.TabIndex = 10
        Me.chkUseVolumeSurgeFilter.Text = "Use a Volume Surge Filter"
        Me.chkUseVolumeSurgeFilter.UseVisualStyleBackColor = True
        '
        'frmPriceAndVolume
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Teal
        Me.ClientSize = New System.Drawing.Size(602, 298)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPriceAndVolume"
        Me.Text = "Price and Volume Filters"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkFilters As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents chkUseVolumeSurgeFilter As System.Windows.Forms.CheckBox
    Friend WithEvents txtMinPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtMinVol As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxVol As System.Windows.Forms.TextBox
    Friend WithEvents txtAverageVolumeBars As System.Windows.Forms.TextBox
    Friend WithEvents txtVolumeSurgeBars As System.Windows.Forms.TextBox
    Friend WithEvents txtVolumeSurgePercent As System.Windows.Forms.TextBox
    Protected Friend WithEvents Label9 As System.Windows.Forms.Label
    Protected Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
