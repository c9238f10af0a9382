Imports System.Windows.Forms.DataVisualization.Charting

Public Class FoxWaveScanTests

    ' 60 daily bars, newest first, a zigzag falling toward bar 1: mid p = 96 + 0.4 * i, plus 5 on bars
    ' 5, 15, 25.. and less 5 on bars 10, 20, 30..; high = p + 0.5, low = p - 0.5, close = p.
    ' FOX's bar 5 is 104 (not 103) and bars 4 to 1 fall straight to a close of 90.9.
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"FOX", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 60
                Dim p As Double = 96 + 0.4 * i + 5 - 2 * Math.Abs(i Mod 10 - 5)
                If sym = "FOX" And i <= 5 Then p = 90.9 + (i - 1) * 3.275
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & Format(p, "0.000") & "," & Format(p + 0.5, "0.000") & "," & Format(p - 0.5, "0.000") & "," & Format(p, "0.000") & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub FoxWaveScanFindsTheBullishOriginalFoxWave()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("FoxWave", "FOX", "NOPE")
                 Forms.frmFoxWave.cmdDefaultSettings.PerformClick() ' retrace 50-150 %, 1.0 % from target, swings 2 to 21
                 Forms.frmFoxWave.cmdStartScan.PerformClick()

                 ' Swing 2 fractals: highs on bars 5, 15, 25.. lows on 10, 20, 30..: C = H5 104.5, B = L10 94.5,
                 ' A = H15 107.5, X = L20 98.5, H25 111.5. B < X, A < H25, C in 94.5 + 13 * (50..150 %) = 101..114.
                 ' Slope X-B = -4 / 10 = -0.4; offset = 104.5 - (107.5 - 0.4 * 10) = 1; support at bar 1 =
                 ' 98.5 - 0.4 * 19 = 90.9 = C(1). NOPE's close 93.4 is not within 1 % of 90.9.
                 Assert.Equal({"FOX"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"FOX"}, Forms.RampForm1.lstSymbolsFound.Items.Cast(Of String).ToArray())
                 Assert.Equal({"FOX"}, File.ReadAllLines(Path.Combine(gAPF, "output/FoxWave.txt")))
                 ' Labels sit 1 % of the 60-bar range (90.4 to 123.5) below lows, 5 % above highs.
                 Dim rows As List(Of String()) = File.ReadAllLines(Path.Combine(gAPF, "tempdatap/FOX.dat")).Select(Function(s) Split(s, ",")).ToList()
                 Assert.Equal({"X@20=98.169", "A@15=109.155", "B@10=94.169", "C@5=106.155"},
                              rows.Where(Function(f) f(0) = "charttext").Select(Function(f) f(2) & "@" & f(3) & "=" & Format(Val(f(4)), "0.000")).ToArray())
                 ' Support X-B and 1 either side, resistance through A and C, to bar -4; the 50 % and 150 % levels.
                 Assert.Equal({"20:98.5>-4:88.9", "20:99.5>-4:89.9", "20:97.5>-4:87.9", "15:107.5>-4:99.9", "15:108.5>-4:100.9", "10:101.0>-4:101.0", "10:114.0>-4:114.0"},
                              rows.Where(Function(f) f(0) = "line").Select(Function(f) f(3) & ":" & Format(Val(f(4)), "0.0") & ">" & f(5) & ":" & Format(Val(f(6)), "0.0")).ToArray())
                 Dim chart As Chart = Forms.frmPatChart.Chart1
                 Assert.Contains("Bulish Original Fox Wave", chart.ChartAreas(0).AxisX.Title)
                 Assert.Equal({"X", "A", "B", "C"}, chart.Annotations.OfType(Of TextAnnotation).Select(Function(t) t.Text).Where(Function(t) Len(t) = 1).ToArray())
                 Dim support As LineAnnotation = chart.Annotations.OfType(Of LineAnnotation).First(Function(a) a.LineDashStyle = ChartDashStyle.Dash)
                 Assert.Equal({98.5, 88.9, 24.0}, {support.Y, support.Y + support.Height, support.Width}.Select(Function(v) Math.Round(v, 3)).ToArray())
                 CloseAllScanners()
             End Sub)
    End Sub

    <Fact>
    Public Sub ALoopedScanOfNoSymbolsStillLetsTheLoopBoxBeUnticked()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 File.WriteAllText(Path.Combine(gAPF, "RTSymbols.txt"), "")   ' real-time data, no time frame ticked
                 LoadScannerWithSymbols("FoxWave", "FOX")
                 Dim box As CheckBox = Forms.RampForm1.chkLoop
                 Dim unticked As Boolean = False
                 Dim t As New Timer With {.Interval = 300}
                 AddHandler t.Tick, Sub()
                                        t.Stop()
                                        unticked = True
                                        box.Checked = False
                                    End Sub
                 ' Should the scan never pump messages, this thread unticks the box after 20 s.
                 Dim watchdog As New System.Threading.Thread(Sub()
                                                                 System.Threading.Thread.Sleep(20000)
                                                                 box.Checked = False
                                                             End Sub)
                 watchdog.IsBackground = True
                 Try
                     gRealTimeData = True
                     box.Checked = True
                     t.Start()
                     watchdog.Start()
                     Forms.frmFoxWave.cmdStartScan.PerformClick()
                     Assert.True(unticked)
                 Finally
                     gRealTimeData = False
                     box.Checked = False
                     CloseAllScanners()
                 End Try
             End Sub)
    End Sub

End Class
