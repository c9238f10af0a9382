' Main window jobs: Put Symbols Found, Binance time frames and RTSymbols.txt, About, Install Full
' Versions, and the end of the free trial.
Public Class MainWindowJobTests

    ' A click on a main window button. RampForm1 stays unshown: its first Show runs its startup
    ' (trial message and all), which belongs to the start test, so the handler is run as a click
    ' runs it.
    Private Sub Click(ByVal b As Control)
        ' Button.PerformClick does nothing when the control can't be selected, and a button on a
        ' form that was never shown can't be, so the protected OnClick is called by reflection to
        ' raise the Click event all the same.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub PutSymbolsFoundFillsTheScanListWithoutTheTimeFrames()
        OnUI(Sub()
                 Dim f = Forms.RampForm1
                 ' RampForm1 is one shared instance across tests, so the found list is emptied
                 ' first to hold only the three entries below.
                 f.lstSymbolsFound.Items.Clear()
                 f.lstSymbolsFound.Items.AddRange({"BTCUSDT_1 DAY", "BTCUSDT_60 MIN", "ETHUSDT_1 DAY"})
                 Click(f.cmdPutSymbolsFound)
                 ' Each entry is symbol_timeframe. The handler keeps the part before the
                 ' underscore and drops repeats, so BTCUSDT_1 DAY and BTCUSDT_60 MIN give one
                 ' BTCUSDT and the count is 2, not 3.
                 Assert.Equal({"BTCUSDT", "ETHUSDT"}, f.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal("Symbols Found in Last Scan", f.lblSymbolListName.Text)
                 Assert.Equal("There are 2 symbols in this list.", f.lblSymbolCount.Text)
                 ' Emptied again so later tests, such as the trial test that expects no found
                 ' symbols, start from an empty list.
                 f.lstSymbolsFound.Items.Clear()
             End Sub)
    End Sub

    <Fact>
    Public Sub BinanceTimeFramesAndASymbolListMakeTheRTSymbolsFile()
        OnUI(Sub()
                 Dim f = Forms.RampForm1
                 ' gDayZero is a global shared with other tests, so it is kept here and put back
                 ' in Finally.
                 Dim dayZero As Date = gDayZero
                 gAPF = NewAppFolder()
                 Directory.CreateDirectory(Path.Combine(gAPF, "Symbol-Lists"))
                 File.WriteAllLines(Path.Combine(gAPF, "Symbol-Lists/Pairs.txt"), {"ethusdt", "BTCUSDT"})
                 gSymbolListName = "Pairs"
                 gDayZero = Now.AddDays(-5)   ' the standard lists were downloaded before
                 DismissMessageBoxes()
                 Try
                     ' The data source at index 3 is the one this test expects to lock 10 Min and
                     ' pre-check 1 Day once Select Time Frames runs.
                     f.cmbSelectDataSource.SelectedIndex = 3
                     Click(f.cmdSelectTimeFrames)
                     Assert.False(f.chk10Min.Enabled)
                     Assert.True(f.chk1Day.Checked)   ' Binance's default time frame
                     f.chk60Min.Checked = True
                     Click(f.cmdSelectRTSymbols)
                     ' After Select RT Symbols, the time frame boxes are locked, so the choice of
                     ' 60 Min and 1 Day is fixed before the list is written.
                     Assert.False(f.chk60Min.Enabled)
                     Forms.frmSymbolLists.Button1ForRamp7.PerformClick()
                     ' The list file had ethusdt before BTCUSDT, yet the output is upper-cased and
                     ' BTCUSDT comes first. Each symbol gets one line per checked time frame, with
                     ' 60 MIN before 1 DAY.
                     Assert.Equal({"BTCUSDT_60 MIN", "BTCUSDT_1 DAY", "ETHUSDT_60 MIN", "ETHUSDT_1 DAY"},
                                  File.ReadAllLines(Path.Combine(gAPF, "RTSymbols.txt")))
                 Finally
                     ' The checks, the source and gDayZero are restored even on failure, since
                     ' RampForm1 and the globals carry over into other tests.
                     f.chk60Min.Checked = False
                     f.chk1Day.Checked = False
                     f.cmbSelectDataSource.SelectedIndex = 0
                     gDayZero = dayZero
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheReleaseAndCloses()
        OnUI(Sub()
                 gReleaseNumber = "9015"   ' as the splash sets it
                 Forms.RampForm1.AboutToolStripMenuItem.PerformClick()
                 Assert.True(IsOpen("frmAbout"))
                 Assert.Equal("9015", Forms.frmAbout.lblReleaseNo.Text)
                 Forms.frmAbout.cmdClose.PerformClick()
                 Assert.False(IsOpen("frmAbout"))
             End Sub)
    End Sub

    <Fact>
    Public Sub InstallFullVersionsShowsTheInstallPage()
        OnUI(Sub()
                 Forms.RampForm1.InstallFullVersionsToolStripMenuItem.PerformClick()
                 Dim b As WebBrowser = Forms.frmInstall.WebBrowser1
                 ' The page loads asynchronously, so the document isn't ready right after the
                 ' click. PumpUntil keeps polling with a limit of 20 until the browser reports
                 ' Complete.
                 Assert.True(PumpUntil(Function() b.ReadyState = WebBrowserReadyState.Complete AndAlso b.Document IsNot Nothing, 20))
                 Assert.Contains("Ramp 8 and Ramp 9 read data from more providers", b.Document.Body.InnerHtml)
                 Forms.frmInstall.cmdCancel.PerformClick()
                 Assert.False(IsOpen("frmInstall"))
             End Sub)
    End Sub

    <Fact>
    Public Sub ScanOnTrialRunElevenChartsNothingAndShowsTheOffers()
        OnUI(Sub()
                 ' Both globals are kept and restored in Finally so the forced trial state doesn't
                 ' leak into later tests.
                 Dim level As String = gLevel, runNumber As Long = gRunNumber
                 gAPF = NewAppFolder()
                 WriteEngulfingSymbols(gAPF)
                 Forms.RampForm1.lstSymbols.Items.Clear()
                 Forms.RampForm1.lstSymbols.Items.Add("ENG")
                 DismissMessageBoxes()
                 DialogsSeen.Clear()
                 Try
                     gLevel = "Bronze" : gRunNumber = 11
                     gScannerName = "Candles"
                     LoadScannerForm()
                     Forms.frmCandles.chkBullishEngulfing.Checked = True
                     Forms.frmCandles.cmdStartScan.PerformClick()
                     ' Exactly these two messages, in this order. The Bronze level with run 11 is
                     ' past the ten runs the first message names.
                     Assert.Equal({"Your 10 free trial runs have expired.", "You can use the Special Offers Window to subscribe with a discount."}, DialogsSeen.ToArray())
                     Assert.True(IsOpen("frmWebPage1"))
                     Assert.False(IsOpen("frmCandles"))
                     Assert.True(gAbort)
                     ' None of the scan's outputs exist, which shows it stopped before any symbol
                     ' was read or charted.
                     Assert.Empty(Directory.GetFiles(Path.Combine(gAPF, "Chart-Images")))
                     Assert.False(File.Exists(Path.Combine(gAPF, "tempdatap/ENG.csv")))
                     Assert.False(File.Exists(Path.Combine(gAPF, "output/Candles.txt")))
                     Assert.Equal(0, Forms.RampForm1.lstSymbolsFound.Items.Count)
                 Finally
                     gLevel = level : gRunNumber = runNumber
                     CloseAllScanners()
                 End Try
             End Sub)
    End Sub

End Class
