<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSymbolLists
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
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.txtSymbolList = New System.Windows.Forms.TextBox()
        Me.ListTempSorter = New System.Windows.Forms.ListBox()
        Me.lblSelectList = New System.Windows.Forms.Label()
        Me.lblEdit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdNew = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveList = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveListAs = New Button1ForRamp.Button1ForRamp()
        Me.cmdDelete = New Button1ForRamp.Button1ForRamp()
        Me.cmdUpdateStandardSymLists = New Button1ForRamp.Button1ForRamp()
        Me.cmdBrowseSymbolLists = New Button1ForRamp.Button1ForRamp()
        Me.Button1ForRamp7 = New Button1ForRamp.Button1ForRamp()
        Me.cmdRenameList = New Button1ForRamp.Button1ForRamp()
        Me.cmdCancel = New Button1ForRamp.Button1ForRamp()
        Me.SuspendLayout()
        '
        'List1
        '
        Me.List1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.FormattingEnabled = True
        Me.List1.ItemHeight = 16
        Me.List1.Location = New System.Drawing.Point(137, 28)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(185, 308)
        Me.List1.Sorted = True
        Me.List1.TabIndex = 0
        '
        'txtSymbolList
        '
        Me.txtSymbolList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSymbolList.Location = New System.Drawing.Point(330, 28)
        Me.txtSymbolList.Multiline = True
        Me.txtSymbolList.Name = "txtSymbolList"
        Me.txtSymbolList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSymbolList.Size = New System.Drawing.Size(278, 277)
        Me.txtSymbolList.TabIndex = 1
        '
        'ListTempSorter
        '
        Me.ListTempSorter.FormattingEnabled = True
        Me.ListTempSorter.Location = New System.Drawing.Point(862, 14)
        Me.ListTempSorter.Name = "ListTempSorter"
        Me.ListTempSorter.Size = New System.Drawing.Size(162, 303)
        Me.ListTempSorter.Sorted = True
        Me.ListTempSorter.TabIndex = 2
        '
        'lblSelectList
        '
        Me.lblSelectList.AutoSize = True
        Me.lblSelectList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSelectList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectList.Location = New System.Drawing.Point(138, 9)
        Me.lblSelectList.Name = "lblSelectList"
        Me.lblSelectList.Size = New System.Drawing.Size(186, 16)
        Me.lblSelectList.TabIndex = 5
        Me.lblSelectList.Text = "Select a Symbol List Below"
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblEdit.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.Location = New System.Drawing.Point(382, 8)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(183, 16)
        Me.lblEdit.TabIndex = 6
        Me.lblEdit.Text = "Add or Edit Symbols Below"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(609, 339)
        Me.Label1.TabIndex = 14
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdNew.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdNew.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdNew.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdNew.Location = New System.Drawing.Point(10, 29)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(120, 26)
        Me.cmdNew.TabIndex = 15
        Me.cmdNew.Text = "New List"
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'cmdSaveList
        '
        Me.cmdSaveList.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSaveList.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSaveList.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSaveList.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSaveList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSaveList.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSaveList.Location = New System.Drawing.Point(10, 60)
        Me.cmdSaveList.Name = "cmdSaveList"
        Me.cmdSaveList.Size = New System.Drawing.Size(120, 26)
        Me.cmdSaveList.TabIndex = 16
        Me.cmdSaveList.Text = "Save List"
        Me.cmdSaveList.UseVisualStyleBackColor = False
        '
        'cmdSaveListAs
        '
        Me.cmdSaveListAs.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSaveListAs.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSaveListAs.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSaveListAs.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSaveListAs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveListAs.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSaveListAs.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSaveListAs.Location = New System.Drawing.Point(10, 91)
        Me.cmdSaveListAs.Name = "cmdSaveListAs"
        Me.cmdSaveListAs.Size = New System.Drawing.Size(120, 26)
        Me.cmdSaveListAs.TabIndex = 17
        Me.cmdSaveListAs.Text = "Save List As"
        Me.cmdSaveListAs.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdDelete.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdDelete.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdDelete.Location = New System.Drawing.Point(11, 153)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(119, 26)
        Me.cmdDelete.TabIndex = 18
        Me.cmdDelete.Text = "Delete List"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdUpdateStandardSymLists
        '
        Me.cmdUpdateStandardSymLists.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdUpdateStandardSymLists.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdUpdateStandardSymLists.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdUpdateStandardSymLists.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdUpdateStandardSymLists.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUpdateStandardSymLists.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdUpdateStandardSymLists.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdUpdateStandardSymLists.Location = New System.Drawing.Point(11, 184)
        Me.cmdUpdateStandardSymLists.Name = "cmdUpdateStandardSymLists"
        Me.cmdUpdateStandardSymLists.Size = New System.Drawing.Size(119, 80)
        Me.cmdUpdateStandardSymLists.TabIndex = 19
        Me.cmdUpdateStandardSymLists.Text = "Download" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Updated" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Standard" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Symbol Lists"
        Me.cmdUpdateStandardSymLists.UseVisualStyleBackColor = False
        '
        'cmdBrowseSymbolLists
        '
        Me.cmdBrowseSymbolLists.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdBrowseSymbolLists.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdBrowseSymbolLists.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdBrowseSymbolLists.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdBrowseSymbolLists.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBrowseSymbolLists.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdBrowseSymbolLists.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdBrowseSymbolLists.Location = New System.Drawing.Point(11, 269)
        Me.cmdBrowseSymbolLists.Name = "cmdBrowseSymbolLists"
        Me.cmdBrowseSymbolLists.Size = New System.Drawing.Size(119, 66)
        Me.cmdBrowseSymbolLists.TabIndex = 20
        Me.cmdBrowseSymbolLists.Text = "Browse" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Symbol List" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Folder"
        Me.cmdBrowseSymbolLists.UseVisualStyleBackColor = False
        '
        'Button1ForRamp7
        '
        Me.Button1ForRamp7.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button1ForRamp7.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1ForRamp7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.Button1ForRamp7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button1ForRamp7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1ForRamp7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Button1ForRamp7.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button1ForRamp7.Location = New System.Drawing.Point(498, 312)
        Me.Button1ForRamp7.Name = "Button1ForRamp7"
        Me.Button1ForRamp7.Size = New System.Drawing.Size(110, 26)
        Me.Button1ForRamp7.TabIndex = 22
        Me.Button1ForRamp7.Text = "Use this List"
        Me.Button1ForRamp7.UseVisualStyleBackColor = False
        '
        'cmdRenameList
        '
        Me.cmdRenameList.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdRenameList.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdRenameList.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdRenameList.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdRenameList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRenameList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdRenameList.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdRenameList.Location = New System.Drawing.Point(10, 122)
        Me.cmdRenameList.Name = "cmdRenameList"
        Me.cmdRenameList.Size = New System.Drawing.Size(120, 26)
        Me.cmdRenameList.TabIndex = 23
        Me.cmdRenameList.Text = "Rename List"
        Me.cmdRenameList.UseVisualStyleBackColor = False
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
        Me.cmdCancel.Location = New System.Drawing.Point(406, 312)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 26)
        Me.cmdCancel.TabIndex = 24
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmSymbolLists
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Teal
        Me.ClientSize = New System.Drawing.Size(619, 349)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdRenameList)
        Me.Controls.Add(Me.Button1ForRamp7)
        Me.Controls.Add(Me.cmdBrowseSymbolLists)
        Me.Controls.Add(Me.cmdUpdateStandardSymLists)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdSaveListAs)
        Me.Controls.Add(Me.cmdSaveList)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.lblEdit)
        Me.Controls.Add(Me.lblSelectList)
        Me.Controls.Add(Me.ListTempSorter)
        Me.Controls.Add(Me.txtSymbolList)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSymbolLists"
        Me.Text = "Select, Edit and or Create a Symbol Lists"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents List1 As ListBox
    Friend WithEvents txtSymbolList As TextBox
    Friend WithEvents ListTempSorter As ListBox
    Friend WithEvents lblSelectList As Label
    Friend WithEvents lblEdit As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdNew As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveList As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveListAs As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDelete As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdUpdateStandardSymLists As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdBrowseSymbolLists As Button1ForRamp.Button1ForRamp
    Friend WithEvents Button1ForRamp7 As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdRenameList As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdCancel As Button1ForRamp.Button1ForRamp
End Class
