Public Class ElliottScanTests

    ' Older bars zigzag every 3 bars between about 102 and 106, 0.1 higher each leg further back:
    ' only swing sizes up to 5 find the 10 up and 10 down fractals the scan needs.
    Private Function Zig(ByVal i As Integer) As Single
        Dim k As Func(Of Integer, Single) = Function(j) 104 + 0.1! * j + If(j Mod 2 = 0, 2, -2)
        Return k(i \ 3) + (k(i \ 3 + 1) - k(i \ 3)) * (i Mod 3) / 3
    End Function

    ' Bars of a price p: open, high, low, close.
    Private Function Bar(ByVal p As Single) As Single()
        Return {p - 0.25!, p + 0.5!, p - 0.5!, p + 0.25!}
    End Function

    ' 320 daily bars, newest first, of sym (bars from f) and of NOPE (the zigzag alone); scans
    ' both with the Default Settings and setUp's; returns sym's .dat text.
    Private Function Scan(ByVal sym As String, ByVal f As Func(Of Integer, Single()), Optional ByVal setUp As Action = Nothing) As String
        gAPF = NewAppFolder()
        For Each s As String In {sym, "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 320
                Dim b() As Single = If(s = sym, f(i), Bar(Zig(i)))
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & String.Join(",", b) & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(gAPF, s & ".txt"), r)
        Next
        UseTextFolder(gAPF)
        LoadScannerWithSymbols("ElliottWave", sym, "NOPE")
        Forms.frmElliottWave.cmdDefaultSettings.PerformClick()
        If setUp IsNot Nothing Then setUp()
        Forms.frmElliottWave.cmdStartScan.PerformClick()
        Assert.Equal({sym}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
        Assert.Equal({sym}, File.ReadAllLines(Path.Combine(gAPF, "output/ElliottWave.txt")))
        Return File.ReadAllText(Path.Combine(gAPF, "tempdatap/" & sym & ".dat"))
    End Function

    ' The .dat line from (x1, y1) to (x2, y2), black unless red.
    Private Function Ln(ByVal x1 As Integer, ByVal y1 As Single, ByVal x2 As Integer, ByVal y2 As Single, Optional ByVal red As Boolean = False) As String
        Return "line," & If(red, Drawing.Color.Red, Drawing.Color.Black).ToArgb & ",solid," & x1 & "," & Format(y1, "0.0000000000") & "," & x2 & "," & Format(y2, "0.0000000000") & ",0,"
    End Function

    ' Lows/highs: wave 0 100 (bar 37), 1: 120 (27), 2: 110 (22), 3: 130 (12), 4: 122 (7),
    ' 5: 135 (bar 1). Legs 1 and 3 are 20 (100%), leg 2 is 50% of leg 1, leg 4 40% of leg
    ' 3, leg 5 13 (65% of leg 1, not over leg 3), 135 >= 130; older lows stay over 100.
    Private Function WaveBar(ByVal i As Integer) As Single()
        Dim kb() As Integer = {1, 7, 12, 22, 27, 37}
        Dim kp() As Single = {134.5!, 122.5!, 129.5!, 110.5!, 119.5!, 100.5!}
        Dim p As Single = Zig(i)
        For j As Integer = 0 To 4
            If i >= kb(j) And i <= kb(j + 1) Then p = kp(j) + (kp(j + 1) - kp(j)) * (i - kb(j)) / (kb(j + 1) - kb(j))
        Next
        Return Bar(p)
    End Function

    <Fact>
    Public Sub ElliottScanFindsTheEndOfAnUpwardWave5()
        OnUI(Sub()
                 Dim dat As String = Scan("WAVE", AddressOf WaveBar)
                 Assert.Contains("subhead, vbGreen,End of Upward Wave 5, nul", dat)
                 For Each s As String In {Ln(1, 135, 7, 122), Ln(7, 122, 12, 130), Ln(12, 130, 22, 110), Ln(22, 110, 27, 120), Ln(27, 120, 37, 100)}
                     Assert.Contains(s, dat)
                 Next
                 CloseAllScanners()
             End Sub)
    End Sub

    ' Bars 22, 31, 40 span 94-106, 92-108, 80-120 (fillers 99-101): each is an up and a
    ' down fractal, as both failure tests need at once. Legs 1 are 28, legs 3 14 (50%:
    ' Leg3 Min 40; at 80 no data passes both). Bars 21-2 rise under 106; bar 1 (105/93)
    ' goes under the wave 4 low 94: Downward rejected (line 622), Upward confirmed on
    ' bar 1 (bar 2 closes over the 20-bar EMA, bar 1 trades higher).
    Private Function FailBar(ByVal i As Integer) As Single()
        If i = 1 Then Return {104, 105, 93, 93.5!}
        Dim w As Single = If(i = 22, 6, If(i = 31, 8, 20))
        If i = 22 Or i = 31 Or i = 40 Then Return {100, 100 + w, 100 - w, 100}
        If i > 22 And i < 40 Then Return {100, 101, 99, 100 + If(i Mod 2 = 0, 0.5!, -0.5!)}
        Return Bar(If(i > 40, Zig(i), 104 - (i - 2) * 0.45!))
    End Function

    <Fact>
    Public Sub ElliottScanFindsAnUpwardWave5FailureWhereTheDownwardOneIsRejected()
        OnUI(Sub()
                 Dim dat As String = Scan("FAIL", AddressOf FailBar, Sub()
                                                                  Forms.frmElliottWave.chkDownwardWave5Failure.Checked = True
                                                                  Forms.frmElliottWave.chkUpwardWave5Failure.Checked = True
                                                                  Forms.frmElliottWave.txtLeg3Min.Text = "40"
                                                                  End Sub)
                 Assert.Contains("subhead, vbGreen,Failed Upward Wave 5 on Bar 1, nul", dat)
                 For Each s As String In {Ln(22, 94, 1, 94, True), Ln(1, 105, 22, 94), Ln(22, 94, 22, 106), Ln(22, 106, 31, 92), Ln(31, 92, 31, 108), Ln(31, 108, 40, 80)}
                     Assert.Contains(s, dat)
                 Next
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
