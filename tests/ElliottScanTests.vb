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

    ' 320 daily bars, newest first, of sym (bars from f) and of NOPE (the zigzag, or nope's bars); scans
    ' both with the Default Settings and setUp's; returns sym's .dat text.
    Private Function Scan(ByVal sym As String, ByVal f As Func(Of Integer, Single()), Optional ByVal setUp As Action = Nothing, Optional ByVal nope As Func(Of Integer, Single()) = Nothing) As String
        gAPF = NewAppFolder()
        For Each s As String In {sym, "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 320
                Dim b() As Single = If(s = sym, f(i), If(nope Is Nothing, Bar(Zig(i)), nope(i)))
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
        Return Joined(i, {1, 7, 12, 22, 27, 37}, {134.5!, 122.5!, 129.5!, 110.5!, 119.5!, 100.5!})
    End Function

    ' The bar of the zigzag or, from bar kb(0) to the last kb, of the lines through mid prices kp.
    Private Function Joined(ByVal i As Integer, ByVal kb() As Integer, ByVal kp() As Single) As Single()
        Dim p As Single = Zig(i)
        For j As Integer = 0 To kb.Length - 2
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

    ' Lows/highs, newest first: wave 2 end 112 (bar 1), wave 1 118, C 110, B 125, A 115, wave 5
    ' 135 (bar 27), wave 4 120 (NOPE 112), wave 3 130, wave 2 100. Wave 3 (30) is the longest
    ' swing and wave 5 the highest top. WAVE2's wave 3 rises over 12 bars, from bar 52 to 40,
    ' and the 5-34 MACD peaks there (15.1; 11.7 at wave 5). NOPE's rises slowly, from bar 150
    ' to 70, and a quick wave 5 from bar 38 has the higher MACD (10.2 to 5.3 at wave 3).
    <Fact>
    Public Sub ElliottScanFindsTheEndOfADownwardWave2OnlyWhereMacdPeaksAtWave3()
        OnUI(Sub()
                 Dim kp() As Single = {112.5!, 117.5!, 110.5!, 124.5!, 115.5!, 134.5!, 120.5!, 129.5!, 100.5!}
                 Dim dat As String = Scan("WAVE2", Function(i) Joined(i, {1, 5, 10, 15, 20, 27, 32, 40, 52}, kp),
                                          Sub()
                                              Forms.frmElliottWave.chkEndDownwardWave5.Checked = False
                                              Forms.frmElliottWave.chkEndUpwardWave5.Checked = False
                                              Forms.frmElliottWave.chkEndDownwardWave2.Checked = True
                                          End Sub,
                                          Function(i) Joined(i, {1, 5, 10, 15, 20, 27, 38, 70, 150}, kp.Select(Function(v, n) If(n = 6, 112.5!, v)).ToArray()))
                 Assert.Contains("subhead, vbGreen,End of Downward Elliott Wave 2", dat)
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
