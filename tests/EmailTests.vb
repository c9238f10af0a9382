' E-mail settings and alerts, delivered to the SMTP stand-in (stubs/SMTP/setup.sh) on localhost.
Public Class EmailTests

    ' The messages the SMTP stand-in has stored for an address.
    Private Function MailTo(ByVal address As String) As String()
        Return Directory.GetFiles(RepoPath("stubs/SMTP/run/mail/new")).Select(Function(f) File.ReadAllText(f)).Where(Function(m) m.Contains(address)).ToArray()
    End Function

    ' Turns e-mail off again for the tests that chart after this one.
    Private Sub EmailOff()
        gSendEmailAlerts = False
        gFromEmailAddress = "" : gToEmailAddress1 = "" : gToEmailAddress2 = "" : gEmailServer = ""
        gEMailServerUserName = "" : gEMailServerPassword = "" : gEmailSubject = "" : gEmailMessage = ""
    End Sub

    ' Email Settings filled in for the mail stand-in on localhost, then Send Test Message; the
    ' message boxes shown are kept in DialogsSeen.
    Private Function SendTestMessage(ByVal sendFrom As String, ByVal sendTo As String) As frmEmailSetup
        gAPF = NewAppFolder()
        DismissMessageBoxes()
        DialogsSeen.Clear()
        Forms.RampForm1.EmailSettingsToolStripMenuItem.PerformClick()
        Dim f As frmEmailSetup = Forms.frmEmailSetup
        f.txtSendFrom.Text = sendFrom
        f.txtSendTo.Text = sendTo
        f.txtMailServerName.Text = "localhost"
        f.txtMailServerUserName.Text = "me"
        f.cmdSendTestMessage.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub SavedSettingsComeBackAtStartAndTheTestMessageIsDelivered()
        Dim sendTo As String = "t" & Guid.NewGuid().ToString("N") & "@ramp.example"
        Dim days As Integer = gDaysPerBar   ' the start reads it from the days-per-bar box
        OnUI(Sub()
                 Try
                     Dim f As frmEmailSetup = SendTestMessage("alerts@ramp.example", sendTo)
                     Assert.True(PumpUntil(Function() DialogsSeen.Contains("Test Message Sent"), 10), String.Join("|", DialogsSeen))
                     Dim m() As String = MailTo(sendTo)
                     Assert.Single(m)
                     Assert.Contains("Subject: Test Message from Ramp", m(0))
                     Assert.Contains("From: alerts@ramp.example", m(0))
                     f.cmdClose.PerformClick()

                     ' File > Save Global Settings, then a start reads them back and the form shows them.
                     Forms.RampForm1.SaveSettingsToolStripMenuItem.PerformClick()
                     EmailOff()
                     LoadGlobalSettings()
                     Forms.RampForm1.EmailSettingsToolStripMenuItem.PerformClick()
                     f = Forms.frmEmailSetup
                     Assert.Equal({"alerts@ramp.example", sendTo, "localhost", "me"},
                                  {f.txtSendFrom.Text, f.txtSendTo.Text, f.txtMailServerName.Text, f.txtMailServerUserName.Text})
                     f.Close()
                 Finally
                     EmailOff()
                     gDaysPerBar = days
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptyFromAddressOrAFailedSendIsReportedAndNothingIsSent()
        Dim sendTo As String = "f" & Guid.NewGuid().ToString("N") & "@ramp.example"
        OnUI(Sub()
                 Try
                     Dim f As frmEmailSetup = SendTestMessage("", sendTo)
                     Assert.True(PumpUntil(Function() DialogsSeen.Contains("No 'from' email address assigned"), 10), String.Join("|", DialogsSeen))
                     Assert.Empty(MailTo(sendTo))
                     ' A server name that does not resolve: the send fails and the test send says so.
                     DialogsSeen.Clear()
                     f.txtSendFrom.Text = "alerts@ramp.example"
                     f.txtMailServerName.Text = "smtp.nosuch.invalid"
                     f.cmdSendTestMessage.PerformClick()
                     Assert.True(PumpUntil(Function() DialogsSeen.Contains("Test Message Failed"), 30), String.Join("|", DialogsSeen))
                     Assert.DoesNotContain("Test Message Sent", DialogsSeen)
                     Assert.Empty(MailTo(sendTo))
                     f.Close()
                 Finally
                     EmailOff()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub AScanMailsEachChartImageOnce()
        Dim sendTo As String = "a" & Guid.NewGuid().ToString("N") & "@ramp.example"
        OnUI(Sub()
                 Try
                     gAPF = NewAppFolder()
                     WriteEngulfingSymbols(gAPF)
                     gSendEmailAlerts = True
                     gFromEmailAddress = "alerts@ramp.example" : gToEmailAddress1 = sendTo : gEmailServer = "localhost"
                     LoadScannerWithSymbols("Candles", "ENG")
                     Forms.frmCandles.chkBullishEngulfing.Checked = True
                     Forms.frmCandles.cmdStartScan.PerformClick()
                     Dim m() As String = MailTo(sendTo)
                     Assert.Single(m)
                     ' The attachment is the chart's JPEG.
                     Dim image As String = Directory.GetFiles(Path.Combine(gAPF, "Chart-Images"), "ENG*.jpeg").Single()
                     Dim attached As String = m(0).Split({"filename=""" & Path.GetFileName(image) & """"}, StringSplitOptions.None)(1)
                     Assert.Equal(File.ReadAllBytes(image), Convert.FromBase64String(attached.Substring(0, attached.IndexOf("-"))))
                     ' The same chart plotted again is not sent again.
                     Forms.frmCandles.cmdStartScan.PerformClick()
                     Assert.Equal({"ENG"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                     Assert.Single(MailTo(sendTo))
                     Assert.Single(File.ReadAllLines(Path.Combine(gAPF, "ImageIDs.txt")))
                     CloseAllScanners()
                 Finally
                     EmailOff()
                 End Try
             End Sub)
    End Sub

End Class
