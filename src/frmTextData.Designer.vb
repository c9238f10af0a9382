<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextData))
        Me.lblDataFolder = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdSelectDataFolder = New Button1ForRamp.Button1ForRamp()
        Me.lstFileNames = New System.Windows.Forms.ListBox()
        Me.lstLineList = New System.Windows.Forms.ListBox()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.Combo3 = New System.Windows.Forms.ComboBox()
        Me.Combo4 = New System.Windows.Forms.ComboBox()
        Me.Combo5 = New System.Windows.Forms.ComboBox()
        Me.Combo6 = New System.Windows.Forms.ComboBox()
        Me.Combo7 = New System.Windows.Forms.ComboBox()
        Me.Combo8 = New System.Windows.Forms.ComboBox()
        Me.cmbFirstRow = New System.Windows.Forms.ComboBox()
        Me.cmbDateFormat = New System.Windows.Forms.ComboBox()
        Me.cmbNumFields = New System.Windows.Forms.ComboBox()
        Me.cmbAscend = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCommaCount = New System.Windows.Forms.Label()
        Me.cmdOpenFiles = New Button1ForRamp.Button1ForRamp()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.SuspendLayout()
        '
        'lblDataFolder
        '
        Me.lblDataFolder.Location = New System.Drawing.Point(7, 47)
        Me.lblDataFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDataFolder.Name = "lblDataFolder"
        Me.lblDataFolder.Size = New System.Drawing.Size(408, 45)
        Me.lblDataFolder.TabIndex = 0
        Me.lblDataFolder.Text = "lblDataFolder"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(434, 11)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Files"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 94)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(301, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "The first few lines of data are shown below."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 267)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(244, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Enter the order that data is stored."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 325)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Start on row number."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 353)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 20)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Select a date format."
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 379)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(210, 36)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Number of data fields in each record or line of text."
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 421)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(210, 40)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Are the dates in ascending or descending order?"
        '
        'cmdSelectDataFolder
        '
        Me.cmdSelectDataFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSelectDataFolder.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSelectDataFolder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSelectDataFolder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSelectDataFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectDataFolder.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSelectDataFolder.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSelectDataFolder.Location = New System.Drawing.Point(6, 9)
        Me.cmdSelectDataFolder.Name = "cmdSelectDataFolder"
        Me.cmdSelectDataFolder.Size = New System.Drawing.Size(410, 28)
        Me.cmdSelectDataFolder.TabIndex = 8
        Me.cmdSelectDataFolder.Text = "Select the directory that contains the text data files."
        Me.cmdSelectDataFolder.UseVisualStyleBackColor = False
        '
        'lstFileNames
        '
        Me.lstFileNames.FormattingEnabled = True
        Me.lstFileNames.ItemHeight = 16
        Me.lstFileNames.Location = New System.Drawing.Point(431, 33)
        Me.lstFileNames.Name = "lstFileNames"
        Me.lstFileNames.Size = New System.Drawing.Size(146, 68)
        Me.lstFileNames.TabIndex = 9
        '
        'lstLineList
        '
        Me.lstLineList.FormattingEnabled = True
        Me.lstLineList.ItemHeight = 16
        Me.lstLineList.Location = New System.Drawing.Point(7, 112)
        Me.lstLineList.Name = "lstLineList"
        Me.lstLineList.Size = New System.Drawing.Size(569, 148)
        Me.lstLineList.TabIndex = 10
        '
        'Combo1
        '
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo1.Location = New System.Drawing.Point(7, 289)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(68, 24)
        Me.Combo1.TabIndex = 11
        '
        'Combo2
        '
        Me.Combo2.FormattingEnabled = True
        Me.Combo2.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo2.Location = New System.Drawing.Point(79, 289)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.Size = New System.Drawing.Size(68, 24)
        Me.Combo2.TabIndex = 12
        '
        'Combo3
        '
        Me.Combo3.FormattingEnabled = True
        Me.Combo3.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo3.Location = New System.Drawing.Point(151, 289)
        Me.Combo3.Name = "Combo3"
        Me.Combo3.Size = New System.Drawing.Size(68, 24)
        Me.Combo3.TabIndex = 13
        '
        'Combo4
        '
        Me.Combo4.FormattingEnabled = True
        Me.Combo4.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo4.Location = New System.Drawing.Point(223, 289)
        Me.Combo4.Name = "Combo4"
        Me.Combo4.Size = New System.Drawing.Size(68, 24)
        Me.Combo4.TabIndex = 14
        '
        'Combo5
        '
        Me.Combo5.FormattingEnabled = True
        Me.Combo5.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo5.Location = New System.Drawing.Point(294, 290)
        Me.Combo5.Name = "Combo5"
        Me.Combo5.Size = New System.Drawing.Size(68, 24)
        Me.Combo5.TabIndex = 15
        '
        'Combo6
        '
        Me.Combo6.FormattingEnabled = True
        Me.Combo6.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo6.Location = New System.Drawing.Point(366, 290)
        Me.Combo6.Name = "Combo6"
        Me.Combo6.Size = New System.Drawing.Size(68, 24)
        Me.Combo6.TabIndex = 16
        '
        'Combo7
        '
        Me.Combo7.FormattingEnabled = True
        Me.Combo7.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo7.Location = New System.Drawing.Point(439, 290)
        Me.Combo7.Name = "Combo7"
        Me.Combo7.Size = New System.Drawing.Size(68, 24)
        Me.Combo7.TabIndex = 17
        '
        'Combo8
        '
        Me.Combo8.FormattingEnabled = True
        Me.Combo8.Items.AddRange(New Object() {"Date", "Open", "High", "Low", "Close", "Volume", "Skip"})
        Me.Combo8.Location = New System.Drawing.Point(511, 291)
        Me.Combo8.Name = "Combo8"
        Me.Combo8.Size = New System.Drawing.Size(68, 24)
        Me.Combo8.TabIndex = 18
        '
        'cmbFirstRow
        '
        Me.cmbFirstRow.FormattingEnabled = True
        Me.cmbFirstRow.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cmbFirstRow.Location = New System.Drawing.Point(175, 325)
        Me.cmbFirstRow.Name = "cmbFirstRow"
        Me.cmbFirstRow.Size = New System.Drawing.Size(85, 24)
        Me.cmbFirstRow.TabIndex = 19
        '
        'cmbDateFormat
        '
        Me.cmbDateFormat.FormattingEnabled = True
        Me.cmbDateFormat.Items.AddRange(New Object() {"yymmdd", "yyyymmdd", "mmddyy", "ddmmyy", "mmddyyyy", "ddmmyyyy", "mm/dd/yy", "dd/mm/yy", "mm/dd/yyyy", "dd/mm/yyyy"})
        Me.cmbDateFormat.Location = New System.Drawing.Point(174, 351)
        Me.cmbDateFormat.Name = "cmbDateFormat"
        Me.cmbDateFormat.Size = New System.Drawing.Size(130, 24)
        Me.cmbDateFormat.TabIndex = 20
        '
        'cmbNumFields
        '
        Me.cmbNumFields.FormattingEnabled = True
        Me.cmbNumFields.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12"})
        Me.cmbNumFields.Location = New System.Drawing.Point(219, 385)
        Me.cmbNumFields.Name = "cmbNumFields"
        Me.cmbNumFields.Size = New System.Drawing.Size(85, 24)
        Me.cmbNumFields.TabIndex = 21
        '
        'cmbAscend
        '
        Me.cmbAscend.FormattingEnabled = True
        Me.cmbAscend.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.cmbAscend.Location = New System.Drawing.Point(220, 427)
        Me.cmbAscend.Name = "cmbAscend"
        Me.cmbAscend.Size = New System.Drawing.Size(100, 24)
        Me.cmbAscend.TabIndex = 22
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(321, 323)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 55)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "A comma is the only allowed data delimiter. All fields on each record line must b" &
    "e separated by commas."
        '
        'lblCommaCount
        '
        Me.lblCommaCount.Location = New System.Drawing.Point(321, 387)
        Me.lblCommaCount.Name = "lblCommaCount"
        Me.lblCommaCount.Size = New System.Drawing.Size(250, 49)
        Me.lblCommaCount.TabIndex = 24
        '
        'cmdOpenFiles
        '
        Me.cmdOpenFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdOpenFiles.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdOpenFiles.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdOpenFiles.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdOpenFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOpenFiles.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdOpenFiles.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdOpenFiles.Location = New System.Drawing.Point(373, 444)
        Me.cmdOpenFiles.Name = "cmdOpenFiles"
        Me.cmdOpenFiles.Size = New System.Drawing.Size(100, 28)
        Me.cmdOpenFiles.TabIndex = 25
        Me.cmdOpenFiles.Text = "Apply"
        Me.cmdOpenFiles.UseVisualStyleBackColor = False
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
        Me.cmdClose.Location = New System.Drawing.Point(479, 444)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(94, 28)
        Me.cmdClose.TabIndex = 26
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'frmTextData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 477)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOpenFiles)
        Me.Controls.Add(Me.lblCommaCount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbAscend)
        Me.Controls.Add(Me.cmbNumFields)
        Me.Controls.Add(Me.cmbDateFormat)
        Me.Controls.Add(Me.cmbFirstRow)
        Me.Controls.Add(Me.Combo8)
        Me.Controls.Add(Me.Combo7)
        Me.Controls.Add(Me.Combo6)
        Me.Controls.Add(Me.Combo5)
        Me.Controls.Add(Me.Combo4)
        Me.Controls.Add(Me.Combo3)
        Me.Controls.Add(Me.Combo2)
        Me.Controls.Add(Me.Combo1)
        Me.Controls.Add(Me.lstLineList)
        Me.Controls.Add(Me.lstFileNames)
        Me.Controls.Add(Me.cmdSelectDataFolder)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblDataFolder)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTextData"
        Me.Text = "TextData"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDataFolder As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents cmdSelectDataFolder As Button1ForRamp.Button1ForRamp
    Friend WithEvents lstFileNames As ListBox
    Friend WithEvents lstLineList As ListBox
    Friend WithEvents Combo1 As ComboBox
    Friend WithEvents Combo2 As ComboBox
    Friend WithEvents Combo3 As ComboBox
    Friend WithEvents Combo4 As ComboBox
    Friend WithEvents Combo5 As ComboBox
    Friend WithEvents Combo6 As ComboBox
    Friend WithEvents Combo7 As ComboBox
    Friend WithEvents Combo8 As ComboBox
    Friend WithEvents cmbFirstRow As ComboBox
    Friend WithEvents cmbDateFormat As ComboBox
    Friend WithEvents cmbNumFields As ComboBox
    Friend WithEvents cmbAscend As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblCommaCount As Label
    Friend WithEvents cmdOpenFiles As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
End Class
