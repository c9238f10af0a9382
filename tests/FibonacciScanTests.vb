Public Class FibonacciScanTests

    ' 300 daily bars, newest first, high = mid + 0.5, low = mid - 0.5. The mid falls 0.2 a bar from
    ' 101.3 (bar 300) to 80.5 (bar 196, low 80), rises 0.25 a bar to 119.5 (bar 40, high 120), then
    ' falls toward bar 1: 0.4 a bar for FIB (mid 103.9), 0.15 a bar for NOPE (mid 113.65).
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"FIB", "NOPE"}
            Dim fall As Single = If(sym = "FIB", 0.4!, 0.15!)
            Dim r As New List(Of String)
            For i As Integer = 1 To 300
                Dim m As Single = If(i < 40, 119.5! - (40 - i) * fall, If(i <= 196, 119.5! - (i - 40) * 0.25!, 80.5! + (i - 196) * 0.2!))
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & m & "," & m + 0.5! & "," & m - 0.5! & "," & m & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub FibonacciScanFindsTheRetraceTo38Point2()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("Fibonacci", "FIB", "NOPE")
                 Forms.frmFibonacci.cmdDefaultSettings.PerformClick() ' rules 1-3: 23.6, 38.2, 50 down, bar anyplace, 2 % touch, bar 1
                 Forms.frmFibonacci.cmdStartScan.PerformClick()

                 ' The only up fractal is bar 40 (120), the only down fractal bar 196 (80): swing 40,
                 ' window 300 bars. Touch = 2 % of 40 = 0.8. 23.6: 110.56 +- 0.8, FIB's bar 1 (103.4 to
                 ' 104.4) misses; 38.2: 120 - 0.382 * 40 = 104.72 +- 0.8, hit, and every high from bar
                 ' 1 to 40 stays above the 48.2 overshoot (100.72). NOPE's bar 1 (113.15 to 114.15)
                 ' touches none of 110.56, 104.72, 100.
                 Assert.Equal({"FIB"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"FIB"}, File.ReadAllLines(Path.Combine(gAPF, "output/Fibonacci.txt")))
                 Dim dat As List(Of String()) = File.ReadAllLines(Path.Combine(gAPF, "tempdatap/FIB.dat")).Select(Function(s) Split(s, ",")).ToList()
                 Assert.Equal("Bar Anyplace at 38.2 Pecent  Downward Retracement", dat(0)(2))
                 ' Labels sit 4 % of the swing (1.6) above their lines: 0 at the high, 100 at the low,
                 ' 50 at 100, and the level hit at 104.72.
                 Dim labels = dat.Where(Function(f) f(0) = "charttext").ToList()
                 Assert.Equal({"0", "100", "50", "38.2"}, labels.Select(Function(f) f(2)).ToArray())
                 Assert.Equal({121.6, 81.6, 101.6, 106.32}, labels.Select(Function(f) Math.Round(Val(f(4)), 3)).ToArray())
                 ' The level line: bars 300 to 270 and 222 to 1 at 104.72.
                 Dim level = dat.Where(Function(f) f(0) = "line" AndAlso Math.Abs(Val(f(4)) - 104.72) < 0.001 AndAlso Math.Abs(Val(f(6)) - 104.72) < 0.001).ToList()
                 Assert.Equal({"300,270", "222,1"}, level.Select(Function(f) f(3) & "," & f(5)).ToArray())
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
