''' <summary>
''' Keeps the email alert settings in global variables and shows them in this form's controls. On
''' load, the sender, recipients and server fields are filled from the globals, and empty globals
''' are skipped. Saving copies every control back, including the subject and message. Sending a test
''' message saves first, then calls SendMessage and judges the result by gE. Each handler catches
''' its own exceptions, builds a report in gE and shows it only when gD is 1.
''' </summary>
Public Class frmEmailSetup

    Private Sub cmdSendTestMessage_Click(sender As Object, e As EventArgs) Handles cmdSendTestMessage.Click

        Dim myPart1 As String = "dims"
        Dim myProc As String = "cmdSendTestMessage_Click"
        ' myPart1 names the section of the sub, and it is placed in the error report if an
        ' exception occurs.
        myPart1 = " Send Test Message. "

        Try
            ClickSound()

            ' Runs the save handler first, so SendMessage works from what is typed on the form now
            ' rather than from older global values.
            cmdSaveSettings.PerformClick()

            ' Resetting gE here stops an error left over from an earlier call from being read as a
            ' failure of this send.
            gE = "0"
            SendMessage()

            ' SendMessage keeps a failed send's error in gE and does not throw, so gE tells the
            ' two outcomes apart.
            If gE = "0" Then MsgBox("Test Message Sent") Else MsgBox("Test Message Failed")

        Catch myErr As Exception
            ' The report carries the sub and section names; when gD is not 1 it stays in gE
            ' without being shown.
            gE = "Error in sub " & myProc & vbCrLf &
          "Section = " & myPart1 & vbCrLf &
          "Error = " & myErr.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub frmEmailSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '----------------------------------------
        ' This sub is called when the form loads.
        '----------------------------------------

        Dim myProc As String = "frmEmailSetup_Load"
        Dim myPart1 As String = "dims"

        Try

            ' Places the form beside the right edge of RampForm1, with their top edges aligned.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top

            gEmailAttachmentFileName = ""
            chkEmailAlerts.Checked = gSendEmailAlerts

            ' A blank global leaves the text box as it is, so only saved values overwrite it.
            If gFromEmailAddress <> "" Then txtSendFrom.Text = gFromEmailAddress
            If gToEmailAddress1 <> "" Then txtSendTo.Text = gToEmailAddress1
            If gToEmailAddress2 <> "" Then txtSendTo2.Text = gToEmailAddress2

            If gEmailServer <> "" Then txtMailServerName.Text = gEmailServer
            If gEMailServerUserName <> "" Then txtMailServerUserName.Text = gEMailServerUserName
            If gEMailServerPassword <> "" Then txtMailServerPassword.Text = gEMailServerPassword

        Catch myErr As Exception
            gE = "Error in sub " & myProc & vbCrLf &
               "Section = " & myPart1 & vbCrLf &
               "Error = " & myErr.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click

        '-------------------------------------------------------------------
        ' This sub is called when a user clicks the Save Settings button.
        ' It saves the current form settings to the program variables.
        '-------------------------------------------------------------------

        Dim myProc As String = "frmEmailSetup_cmdSaveSettings_Click"
        Dim myPart1 As String = "dims"

        Try

            ClickSound()

            gSendEmailAlerts = chkEmailAlerts.Checked
            gFromEmailAddress = txtSendFrom.Text
            gToEmailAddress1 = txtSendTo.Text
            gToEmailAddress2 = txtSendTo2.Text

            gEmailServer = txtMailServerName.Text
            gEMailServerUserName = txtMailServerUserName.Text
            gEMailServerPassword = txtMailServerPassword.Text

            ' Subject and message are saved here but are not filled in on load, so they keep
            ' whatever the boxes already hold.
            gEmailSubject = txtEmailSubject.Text
            gEmailMessage = txtMessage.Text

            ' No attachment name is left set after a save, so a test message that follows a save
            ' has an empty attachment name.
            gEmailAttachmentFileName = ""


        Catch myErr As Exception
            gE = "Error in sub " & myProc & vbCrLf &
               "Section = " & myPart1 & vbCrLf &
               "Error = " & myErr.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ClickSound()
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim myPart1 As String
        Dim myProc As String = "cmdHelp_Click"
        myPart1 = " Go to Help Page. "
        Try
            Dim myLink = "http://www.help-site.example/help-files-for-Ramp9/Email-Setup-Instructions.html"
            ClickSound()
            ' OpenFolderOrPage with a URL opens it in the default browser.
            OpenFolderOrPage(myLink)
        Catch myErr As Exception
            gE = "Error in sub " & myProc & vbCrLf &
          "Section = " & myPart1 & vbCrLf &
          "Error = " & myErr.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

End Class
