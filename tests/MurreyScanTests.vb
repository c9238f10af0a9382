Public Class MurreyScanTests

    ' 300 daily bars, newest first (high = close + 0.5, low = close - 0.5): rising a quarter a day
    ' from bar 300 to a peak close of 129.5 on bar 200, falling a half a day to a trough close of
    ' 90.5 on bar 122, then rising an eighth a day to 105.5 on bar 2. TOUCH closes bar 1 at 110.5.
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"TOUCH", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 300
                Dim cl As Single = 90.5! + (122 - i) * 0.125!
                If i >= 122 Then cl = 129.5! - (200 - i) * 0.5!
                If i >= 200 Then cl = 129.5! - (i - 200) * 0.25!
                If i = 1 And sym = "TOUCH" Then cl = 110.5!
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & cl & "," & cl + 0.5! & "," & cl - 0.5! & "," & cl & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub MurreyScanFindsTheCloseTouchingFourEighths()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("Murrey-Math", "TOUCH", "NOPE")
                 Forms.frmMurreyMath.cmdDefaultSettings.PerformClick() ' closes touching 0, 4, 8 eighths, 2%
                 Forms.frmMurreyMath.cmdStartScan.PerformClick()

                 ' Window 300 bars, swing 15: the only up fractal is bar 200 (high 130), the only
                 ' down fractal bar 122 (low 90). One eighth = (130 - 90) / 8 = 5, a touch is within
                 ' 2% of 40 = 0.8. Levels 0/4/8 eighths = 90, 110, 130: TOUCH's 110.5 touches 110;
                 ' NOPE's 105.625 touches none (nor in the 250 and 200 bar windows, same fractals).
                 Assert.Equal({"TOUCH"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"TOUCH"}, File.ReadAllLines(Path.Combine(gAPF, "output/Murrey-Math.txt")))
                 Dim dat As String = File.ReadAllText(Path.Combine(gAPF, "tempdatap/TOUCH.dat"))
                 Assert.Contains("subhead, vbGreen,Murrey Math Scanner:  Close on bar 1 is Touching 4 8ths., nul,", dat)
                 ' The 4/8 line (blue, -16776961) over bars 300 to 270 and 222 to 1; its label 0.4 eighth above.
                 Assert.Contains("line,-16776961,solid,300,110.0000000000,270,110.0000000000,0,", dat)
                 Assert.Contains("line,-16776961,solid,222,110.0000000000,1,110.0000000000,0,", dat)
                 Assert.Matches("charttext,-16777216,4-8ths,\d+,112.0000000000,", dat)
                 ' 13 labels, -2 to 10 eighths (80 to 140); the chart range is widened to 141 / 79.
                 Assert.Equal(13, Split(dat, "charttext,").Length - 1)
                 Assert.Contains("YMax,,141.0000000000,", dat)
                 Assert.Contains("YMin,,79.0000000000,", dat)
                 Assert.False(File.Exists(Path.Combine(gAPF, "tempdatap/NOPE.dat")))
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
