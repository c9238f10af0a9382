<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailSetup))
        Me.chkEmailAlerts = New System.Windows.Forms.CheckBox()
        Me.lblSendFrom = New System.Windows.Forms.Label()
        Me.txtSendFrom = New System.Windows.Forms.TextBox()
        Me.lblSendTo = New System.Windows.Forms.Label()
        Me.txtSendTo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSendTo2 = New System.Windows.Forms.TextBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtEmailSubject = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.lblMailServer = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMailServerName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMailServerUserName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtMailServerPassword = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdSendTestMessage = New Button1ForRamp.Button1ForRamp()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEmailAlerts
        '
        Me.chkEmailAlerts.AutoSize = True
        Me.chkEmailAlerts.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailAlerts.Location = New System.Drawing.Point(7, 546)
        Me.chkEmailAlerts.Name = "chkEmailAlerts"
        Me.chkEmailAlerts.Size = New System.Drawing.Size(307, 20)
        Me.chkEmailAlerts.TabIndex = 47
        Me.chkEmailAlerts.Text = "Email All Images Found as Individual Alerts"
        Me.chkEmailAlerts.UseVisualStyleBackColor = True
        '
        'lblSendFrom
        '
        Me.lblSendFrom.AutoSize = True
        Me.lblSendFrom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendFrom.Location = New System.Drawing.Point(8, 33)
        Me.lblSendFrom.Name = "lblSendFrom"
        Me.lblSendFrom.Size = New System.Drawing.Size(179, 16)
        Me.lblSendFrom.TabIndex = 48
        Me.lblSendFrom.Text = "Send From Email Address:"
        '
        'txtSendFrom
        '
        Me.txtSendFrom.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSendFrom.Location = New System.Drawing.Point(9, 49)
        Me.txtSendFrom.Name = "txtSendFrom"
        Me.txtSendFrom.Size = New System.Drawing.Size(336, 23)
        Me.txtSendFrom.TabIndex = 49
        Me.txtSendFrom.Text = "your-gmail-user-name@gmail.com"
        '
        'lblSendTo
        '
        Me.lblSendTo.AutoSize = True
        Me.lblSendTo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendTo.Location = New System.Drawing.Point(8, 77)
        Me.lblSendTo.Name = "lblSendTo"
        Me.lblSendTo.Size = New System.Drawing.Size(186, 16)
        Me.lblSendTo.TabIndex = 50
        Me.lblSendTo.Text = "Send To Email Address #1:"
        '
        'txtSendTo
        '
        Me.txtSendTo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSendTo.Location = New System.Drawing.Point(8, 93)
        Me.txtSendTo.Name = "txtSendTo"
        Me.txtSendTo.Size = New System.Drawing.Size(336, 23)
        Me.txtSendTo.TabIndex = 51
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 121)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 16)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Send To Email Address #2:"
        '
        'txtSendTo2
        '
        Me.txtSendTo2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSendTo2.Location = New System.Drawing.Point(8, 137)
        Me.txtSendTo2.Name = "txtSendTo2"
        Me.txtSendTo2.Size = New System.Drawing.Size(336, 23)
        Me.txtSendTo2.TabIndex = 54
        '
        'lblSubject
        '
        Me.lblSubject.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.Location = New System.Drawing.Point(6, 30)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(158, 20)
        Me.lblSubject.TabIndex = 55
        Me.lblSubject.Text = "Test Message Subject"
        '
        'txtEmailSubject
        '
        Me.txtEmailSubject.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailSubject.Location = New System.Drawing.Point(167, 28)
        Me.txtEmailSubject.Name = "txtEmailSubject"
        Me.txtEmailSubject.Size = New System.Drawing.Size(181, 23)
        Me.txtEmailSubject.TabIndex = 56
        Me.txtEmailSubject.Text = "Test Message from Ramp"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(149, 19)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Test Message Body"
        '
        'txtMessage
        '
        Me.txtMessage.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(166, 55)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessage.Size = New System.Drawing.Size(182, 23)
        Me.txtMessage.TabIndex = 58
        Me.txtMessage.Text = "Test Message from Ramp"
        '
        'lblMailServer
        '
        Me.lblMailServer.AutoSize = True
        Me.lblMailServer.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailServer.Location = New System.Drawing.Point(63, 6)
        Me.lblMailServer.Name = "lblMailServer"
        Me.lblMailServer.Size = New System.Drawing.Size(217, 16)
        Me.lblMailServer.TabIndex = 59
        Me.lblMailServer.Text = "My Outgoing Mail Server Info"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Mail Server Name:"
        '
        'txtMailServerName
        '
        Me.txtMailServerName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMailServerName.Location = New System.Drawing.Point(9, 47)
        Me.txtMailServerName.Name = "txtMailServerName"
        Me.txtMailServerName.Size = New System.Drawing.Size(334, 23)
        Me.txtMailServerName.TabIndex = 61
        Me.txtMailServerName.Text = "smtp.gmail.com"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 16)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "Email User Name:"
        '
        'txtMailServerUserName
        '
        Me.txtMailServerUserName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMailServerUserName.Location = New System.Drawing.Point(9, 96)
        Me.txtMailServerUserName.Name = "txtMailServerUserName"
        Me.txtMailServerUserName.Size = New System.Drawing.Size(334, 23)
        Me.txtMailServerUserName.TabIndex = 63
        Me.txtMailServerUserName.Text = "your-gmail-user-name@gmail.com"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 16)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Email Password:"
        '
        'txtMailServerPassword
        '
        Me.txtMailServerPassword.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMailServerPassword.Location = New System.Drawing.Point(9, 141)
        Me.txtMailServerPassword.Name = "txtMailServerPassword"
        Me.txtMailServerPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMailServerPassword.Size = New System.Drawing.Size(333, 23)
        Me.txtMailServerPassword.TabIndex = 65
        Me.txtMailServerPassword.Text = "password"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtMailServerPassword)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtMailServerUserName)
        Me.Panel1.Controls.Add(Me.lblMailServer)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtMailServerName)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Location = New System.Drawing.Point(4, 187)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(354, 172)
        Me.Panel1.TabIndex = 68
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtSendTo)
        Me.Panel2.Controls.Add(Me.lblSendTo)
        Me.Panel2.Controls.Add(Me.lblSendFrom)
        Me.Panel2.Controls.Add(Me.txtSendFrom)
        Me.Panel2.Controls.Add(Me.txtSendTo2)
        Me.Panel2.Location = New System.Drawing.Point(4, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(354, 169)
        Me.Panel2.TabIndex = 69
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(67, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(229, 18)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "To and From Email Addresses"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.cmdSendTestMessage)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.lblSubject)
        Me.Panel3.Controls.Add(Me.txtMessage)
        Me.Panel3.Controls.Add(Me.txtEmailSubject)
        Me.Panel3.Location = New System.Drawing.Point(4, 366)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(354, 126)
        Me.Panel3.TabIndex = 70
        '
        'cmdSendTestMessage
        '
        Me.cmdSendTestMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSendTestMessage.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSendTestMessage.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSendTestMessage.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSendTestMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSendTestMessage.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSendTestMessage.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSendTestMessage.Location = New System.Drawing.Point(181, 86)
        Me.cmdSendTestMessage.Name = "cmdSendTestMessage"
        Me.cmdSendTestMessage.Size = New System.Drawing.Size(166, 28)
        Me.cmdSendTestMessage.TabIndex = 59
        Me.cmdSendTestMessage.Text = "Send Test Message"
        Me.cmdSendTestMessage.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(85, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Send a Test Message"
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
        Me.cmdHelp.Location = New System.Drawing.Point(6, 572)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(90, 26)
        Me.cmdHelp.TabIndex = 60
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = False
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
        Me.cmdSaveSettings.Location = New System.Drawing.Point(100, 572)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(126, 26)
        Me.cmdSaveSettings.TabIndex = 71
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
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
        Me.cmdClose.Location = New System.Drawing.Point(230, 571)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(128, 26)
        Me.cmdClose.TabIndex = 72
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 499)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(342, 42)
        Me.Label5.TabIndex = 73
        Me.Label5.Text = "Set the image size under ""Tools/Options"".  Use option number 5."
        '
        'frmEmailSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 608)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.chkEmailAlerts)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmEmailSetup"
        Me.Text = "Ramp Email Setup"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkEmailAlerts As CheckBox
    Friend WithEvents lblSendFrom As Label
    Friend WithEvents txtSendFrom As TextBox
    Friend WithEvents lblSendTo As Label
    Friend WithEvents txtSendTo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtSendTo2 As TextBox
    Friend WithEvents lblSubject As Label
    Friend WithEvents txtEmailSubject As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtMessage As TextBox
    Friend WithEvents lblMailServer As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtMailServerName As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtMailServerUserName As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtMailServerPassword As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdSendTestMessage As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label5 As Label
End Class
