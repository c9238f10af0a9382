''' <summary>
''' Exercises program start in two ways. Two tests drive frmSplash in-process on the UI thread
''' against a fresh app-data folder from NewAppData. Three start the built executable under mono as
''' its own process, with APPDATA pointed at a new temp folder, and steer its windows with xdotool.
''' Those three depend on WithServedFile, which replaces what is served for a path while its action
''' runs. RampForm1 is hidden at the end because the other test classes use it as an unshown form.
''' </summary>
Public Class StartTests


    <Fact>
    Public Sub FreeTrialStartReachesTheMainWindowWithTheListAndScanner()
        OnUI(Sub()
                 Dim appData As String = NewAppData()
                 gDataSource = "internet1"   ' as at a fresh start; other tests load text files
                 Forms.RampForm1.lstSymbols.Items.Clear()
                 DismissMessageBoxes()
                 DialogsSeen.Clear()
                 Forms.frmSplash.Show()
                 ' The Run Free Trial label turns enabled only when the splash has finished its
                 ' start checks, so the test polls for it with a limit of 20.
                 Assert.True(PumpUntil(Function() Forms.frmSplash.lblRunRampRT.Enabled, 20), "splash")
                 Assert.Equal("Bronze", gLevel)
                 Assert.Equal(1, gl)
                 Assert.Equal("Run Free Trial  (Click Here)", Forms.frmSplash.lblRunRampRT.Text)
                 For Each folder As String In {"Symbol-Lists", "Saved-Scans\Data", "Scanner-Settings", "output", "Chart-Images"}
                     Assert.True(Directory.Exists(Path.Combine(appData, "Ramp9Lite", folder.Replace("\", "/"))), folder)
                 Next
                 Assert.Equal("1", File.ReadAllLines(Path.Combine(appData, "RegServers/users/winserversL.dat"))(0))

                 ' The user clicks "Run Free Trial".
                 GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmSplash.lblRunRampRT, {EventArgs.Empty})
                 Assert.True(File.Exists(Path.Combine(appData, "Ramp9Lite/Sticky.bin")), "Sticky")
                 ' The trial message comes later, so it is polled for; on failure, the dialogs
                 ' seen are listed, joined by "|".
                 Assert.True(PumpUntil(Function() DialogsSeen.Contains("You are in free trial run 1 of 10."), 30), String.Join("|", DialogsSeen))
                 Assert.True(Forms.RampForm1.Visible)
                 Assert.False(IsOpen("frmSplash"), "splash open")
                 Assert.Equal(10, Forms.RampForm1.lstSymbols.Items.Count)
                 Assert.Equal("AAPL", Forms.RampForm1.lstSymbols.Items(0))
                 Assert.True(IsOpen("frmCandles"), "candles")
                 CloseAllScanners()
                 ' Hidden again so the main window tests find RampForm1 unshown, as their Click
                 ' helper expects.
                 Forms.RampForm1.Hide()
             End Sub)
    End Sub

    <Fact>
    Public Sub LoginWithANameAndPasswordIsRefusedAndRunsTheTrial()
        OnUI(Sub()
                 Dim appData As String = NewAppData()
                 Forms.frmSplash.Show()
                 Forms.frmSplash.txtUserName.Text = "someone"
                 Forms.frmSplash.txtPassword.Text = "secret"
                 ' The limit is 40 here, since the sign-ins are tried and refused before the label
                 ' is enabled.
                 Assert.True(PumpUntil(Function() Forms.frmSplash.lblRunRampRT.Enabled, 40))
                 Assert.Equal("Bronze", gLevel)
                 Assert.Equal("Bronze Login Success", Forms.frmSplash.TextBox1.Text)
                 ' Both the Gold and the Silver sign-in were asked and refused.
                 Assert.Contains("Ramp Silver Login", File.ReadAllText(Path.Combine(appData, "Ramp9Lite/Login-Check.html")))
                 Assert.False(File.Exists(Path.Combine(appData, "RegServers/users/WinServL.dat")))
                 Forms.frmSplash.Close()
             End Sub)
    End Sub

    ' Starts the program as its own process on a fresh %APPDATA%.
    Private Function StartProgram(ByVal appData As String) As Process
        ' UseShellExecute must be False for EnvironmentVariables to apply, which lets APPDATA
        ' point the program at a private folder.
        Dim p As New ProcessStartInfo("mono", """" & RepoPath("src/bin/Debug/net48/Ramp9Lite.exe") & """") With {.UseShellExecute = False}
        p.EnvironmentVariables("APPDATA") = appData
        Return Process.Start(p)
    End Function

    Private Function Xdo(ByVal args As String) As String
        Dim p As Process, o As String
        ' A window that closes while a search walks the window tree ends xdotool with an X error
        ' (exit code 1; a timeout gives 124): that search is run again.
        Do
            ' timeout ends a hung xdotool after 60 seconds with exit code 124, and standard output
            ' is read to get window ids.
            p = Process.Start(New ProcessStartInfo("timeout", "60 xdotool " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            o = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        Loop While p.ExitCode = 1 AndAlso args.StartsWith("search --sync")
        Return o.Trim()
    End Function

    ' Clicks Run Free Trial on the started program's splash; returns its trial message box, or ""
    ' when none comes.
    Private Function RunFreeTrial() As String
        Dim splash As String = Xdo("search --sync --onlyvisible --name ""^Ramp9-Lite Release 9015 Server Login$""")
        ' The fixed pause gives the splash time to enable its Run Free Trial label before the
        ' click.
        Threading.Thread.Sleep(4000)
        Xdo("windowraise " & splash)   ' above the windows other tests left open
        Xdo("mousemove --window " & splash & " 275 64 click 1")
        ' search --sync waits for a visible window titled exactly Ramp9Lite, the trial message
        ' box, and returns its id; a timeout leaves "".
        Return Xdo("search --sync --onlyvisible --name ""^Ramp9Lite$""")
    End Function

    ' The click sound cannot be downloaded: the start still reads the symbol list and reaches the
    ' trial message.
    <Fact>
    Public Sub AFailedClickSoundDownloadDoesNotStopTheStart()
        ' A GUID-named temp folder gives each run an app-data folder of its own.
        Dim appData As String = Path.Combine(Path.GetTempPath(), "r9wav-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(appData)
        Dim wav As String = RepoPath("stubs/WebStandIn/data/www.vendor-downloads.example/install-R9/download-files/Click.wav")
        ' Renaming the file makes the download fail; Finally renames it back even when an
        ' assertion fails.
        File.Move(wav, wav & ".off")
        Dim p As Process = StartProgram(appData)
        Try
            Assert.NotEqual("", RunFreeTrial())
            Assert.True(File.Exists(Path.Combine(appData, "Ramp9Lite/Symbol-Lists/SP-500.txt")))
        Finally
            ' Killed if still running, so the process doesn't outlive the test.
            If Not p.HasExited Then p.Kill()
            File.Move(wav & ".off", wav)
        End Try
    End Sub

    ' Replaces a file the web stand-in serves while work() runs.
    <Fact>
    Public Sub KillCodeOnTheProductPageEndsTheProgram()
        Dim appData As String = Path.Combine(Path.GetTempPath(), "r9kill-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(appData)
        WithServedFile("www.product-site.example/install-R9/KCode.html", "<html><body>code KCode9L</body></html>",
                       Sub()
                           Dim p As Process = StartProgram(appData)
                           ' The program is expected to end on its own within 30 seconds once it
                           ' reads the served code.
                           Dim ended As Boolean = p.WaitForExit(30000)
                           If Not ended Then p.Kill()
                           Assert.True(ended)
                       End Sub)
        ' Checked after the served file is restored: the ended program left no Ramp9Lite folder in
        ' its app data.
        Assert.False(Directory.Exists(Path.Combine(appData, "Ramp9Lite")))
    End Sub

    <Fact>
    Public Sub AReleaseMoreThanTenNewerShowsTheUpdateWindow()
        Dim appData As String = Path.Combine(Path.GetTempPath(), "r9rel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(appData)
        ' The served release 9026 is 11 above the 9015 in the splash title, which is more than
        ' ten.
        WithServedFile("www.vendor-downloads.example/install-R9-Lite/webversion.txt", """Rel=9026"",",
                       Sub()
                           Dim p As Process = StartProgram(appData)
                           Try
                               ' Run Free Trial, then OK on the trial message.
                               Dim box As String = RunFreeTrial()
                               ' Return dismisses the trial message so that the start continues on
                               ' to the update window.
                               Xdo("windowfocus " & box & " key Return")
                               Assert.NotEqual("", Xdo("search --sync --onlyvisible --name ""^Update Ramp9-Lite$"""))
                           Finally
                               If Not p.HasExited Then p.Kill()
                           End Try
                       End Sub)
    End Sub

End Class
