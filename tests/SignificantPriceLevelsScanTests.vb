Public Class SignificantPriceLevelsScanTests

    ' Daily bars, newest first, close = 100 + p, high = close + 1, low = close - 1. To bar 225 p
    ' zigzags 0.5 a bar between 0 (bars 25, 125, 225) and 25 (bars 75, 175); older bars climb
    ' 0.5 a bar. LVL has 700 bars, SHORT only the newest 200.
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"LVL", "SHORT"}
            Dim r As New List(Of String)
            For i As Integer = 1 To If(sym = "LVL", 700, 200)
                Dim cl As Single = 100 + 0.5! * If(i > 225, i - 225, Math.Abs(((i + 25) Mod 100) - 50))
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & cl & "," & cl + 1 & "," & cl - 1 & "," & cl & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub SignificantPriceLevelsScanDrawsTheTwiceTouchedHigh()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("Significant-Price-Levels", "LVL", "SHORT") ' defaults: 2500 bars, 1 pass, touch 1.5%, no S/L lines
                 Forms.frmSignificantPriceLevels.cmdStartScan.PerformClick()

                 ' SHORT has under 250 bars: skipped. Swing-50 fractals of LVL: up at bars 75 and
                 ' 175 (high 126), down at 125 and 225 (low 99). Each high is within 1.5% of the
                 ' other (2 touches, the first wins ties), the lows are 21% away; the touch furthest
                 ' back is bar 175. So blue (best sum) and black (most touches) lines from bar 175
                 ' at 126, 126 * 1.015 = 127.89 and 126 / 1.015 = 124.138. Scores (smaller side's
                 ' summed % drops over the smaller count): up 75 over 74 bars < up 175 over 100;
                 ' down 125 over 124 < down 225 over 224: red lines at H(175) = 126 and L(225) = 99.
                 Assert.Equal({"LVL"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"LVL"}, File.ReadAllLines(Path.Combine(gAPF, "output/Significant-Price-Levels.txt")))
                 Dim lines = File.ReadAllLines(Path.Combine(gAPF, "tempdatap/LVL.dat")).Where(Function(s) s.StartsWith("line,")).Select(Function(s) Split(s, ",")).ToList()
                 Dim blue As String = Drawing.Color.Blue.ToArgb, black As String = Drawing.Color.Black.ToArgb, red As String = Drawing.Color.Red.ToArgb
                 Assert.Equal({blue, blue, blue, black, black, black, red, red}, lines.Select(Function(f) f(1)).ToArray())
                 Assert.Equal({175, 175, 175, 175, 175, 175, 175, 225}, lines.Select(Function(f) CInt(f(3))).ToArray())
                 Dim want() As Double = {126, 127.89, 124.138, 126, 127.89, 124.138, 126, 99}
                 For k As Integer = 0 To 7
                     Assert.Equal(want(k), Val(lines(k)(4)), 2)
                     Assert.Equal(lines(k)(4), lines(k)(6)) ' flat: ends on bar 1 at the same price
                 Next
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
