Public Class IndexScannerScanTests

    ' 250 daily bars, newest first (high = close + 0.5, low = close - 0.5). NOPE zigzags 100/101.
    ' UNDER falls 3 a bar from bar 250 to bar 60 (close 2 + 3i), then to bar 1 goes down 5 into
    ' each odd bar and up 1 into each even one (close 62 + 2i, less 3 on odd bars).
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"UNDER", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 250
                Dim cl As Single = 100 + (i Mod 2)
                If sym = "UNDER" Then cl = If(i > 60, 2 + 3 * i, 62 + 2 * i - 3 * (i Mod 2))
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & cl & "," & cl + 0.5! & "," & cl - 0.5! & "," & cl & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub IndexScanFindsRsiUnderItsLevelAndReportsTheMdi()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("Index-Scanner", "UNDER", "NOPE")
                 Forms.frmIndexScanner.cmdDefaultSettings.PerformClick() ' simple RSI 14, smoothed 4; under 20, over 80; 1 bar back
                 Forms.frmIndexScanner.radRSI.Checked = True
                 Forms.frmIndexScanner.cmdStartIndexScan.PerformClick()

                 ' Simple RSI = 100 * gains / (gains + losses) over the 14 changes into bars Y..Y+13,
                 ' the index is the mean of RSI(Y..Y+3). UNDER bars 1-46: 7 gains of 1, 7 losses of 5:
                 ' 100 * 7 / 42 = 16.67 < 20; bars 59 on only lose: 0. NOPE: 7 of each: 50, neither.
                 Dim tmp As String = Path.Combine(gAPF, "tempdatap/UNDER")
                 Assert.Equal({"UNDER"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"UNDER"}, File.ReadAllLines(Path.Combine(gAPF, "output/Index-Scanner.txt")))
                 Assert.Contains("subhead, vbGreen,RSI Under 20 on Bar 1,", File.ReadAllText(tmp & ".dat"))
                 Dim rsi() As String = File.ReadAllLines(tmp & "-BotChartLine-1.txt")
                 Assert.Equal({"RSI", "line"}, rsi.Take(2).ToArray())
                 Assert.Equal(153, rsi.Length) ' 150 bars
                 Assert.Equal(16.6667, Val(rsi(3)), 4)
                 Assert.Equal(0.0, Val(rsi(152)), 4)
                 Assert.Equal("50", File.ReadAllLines(tmp & "-BotChartLine-2.txt")(3))  ' center line
                 Assert.Equal({"Line Value", "20"}, File.ReadAllLines(tmp & "-BotChartLine-3.txt").Where(Function(s, n) n = 0 Or n = 3).ToArray())
                 Assert.Equal({"Matching Line", "80"}, File.ReadAllLines(tmp & "-BotChartLine-4.txt").Where(Function(s, n) n = 0 Or n = 3).ToArray())
                 Assert.False(File.Exists(tmp & "-BotChartLine-5.txt"))
                 Assert.False(File.Exists(Path.Combine(gAPF, "output/MDI-Report.csv"))) ' only the MDI index writes it

                 ' The same symbols through the MDI index (MACD x - 4x, x = 3..13, simple MAs).
                 ' UNDER: bars 1-4 lie where both averages are on the slow fall (MACD about -3x),
                 ' the 3-a-bar fall behind it goes to -4.5x, all below 0, and bar 1 closes lowest:
                 ' a bullish divergence (+1) for all 11, MDI 11 * 9 = 99 > 80. NOPE: MACD(1) is 0
                 ' (x even) or > 0 then < 0 on bar 2 (x odd): no trough or peak 4 bars back, MDI 0.
                 Forms.frmIndexScanner.radMACD_Div_Index.Checked = True
                 Forms.frmIndexScanner.chkValueUnder.Checked = False
                 Forms.frmIndexScanner.cmdStartIndexScan.PerformClick()
                 Assert.Equal({"UNDER"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Dim rows() As String = File.ReadAllLines(Path.Combine(gAPF, "output/MDI-Report.csv"))
                 Assert.Equal(3, rows.Length)
                 Assert.Equal("UNDER,99.00," & String.Concat(Enumerable.Repeat("+1,", 11)), rows(1))
                 Assert.Equal("NOPE,0.00," & New String(","c, 11), rows(2))
                 CloseAllScanners()
             End Sub)
    End Sub

    ' With no saved settings the form starts on Stochastics, as Default Settings has it.
    <Fact>
    Public Sub AFreshIndexScanUsesStochastics()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("Index-Scanner", "UNDER", "NOPE")
                 Forms.frmIndexScanner.cmdStartIndexScan.PerformClick()
                 Assert.Equal({"UNDER"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Contains("Stochastics Under 20 on Bar 1", File.ReadAllText(Path.Combine(gAPF, "tempdatap/UNDER.dat")))
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
