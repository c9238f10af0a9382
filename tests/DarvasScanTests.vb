Public Class DarvasScanTests

    ' 300 daily bars, newest first (bar 1 = 20240531), highs 101 and lows 99 with a dip to 98 at bar 40.
    ' BOX: bar 30 makes a new high of 110 on double volume, bars 29-21 range 104-107 with a low of 102
    ' at bar 25, bar 20 breaks out to 115 and bars 19-1 climb (close of bar 1 = 134).
    ' NOPE: the same, but bar 200 has a high of 112, so bar 30 is no 250-bar high.
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"BOX", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 300
                Dim o As Single = 100, h As Single = 101, lo As Single = 99, cl As Single = 100 + (i Mod 3) * 0.25!, v As Integer = 10000
                If i = 40 Then lo = 98
                If i = 200 And sym = "NOPE" Then h = 112
                If i >= 21 And i <= 29 Then o = 105 : h = 107 : lo = If(i = 25, 102, 104) : cl = 105 + (i Mod 3) * 0.25!
                If i = 30 Then o = 106 : h = 110 : lo = 105 : cl = 109 : v = 20000
                If i = 20 Then o = 107 : h = 115 : lo = 106 : cl = 114
                If i < 20 Then lo = 112 + (20 - i) : h = lo + 4 : o = lo + 1 : cl = lo + 3
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & o & "," & h & "," & lo & "," & cl & "," & v)
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub DarvasScanFindsTheBullishBoxAndWritesItsLinesAndReport()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("DarvasBoxes", "BOX", "NOPE")
                 gCSVReport = True
                 Forms.frmDarvasBoxes.cmdStartScan.PerformClick()
                 gCSVReport = False

                 Assert.Equal({"BOX"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"BOX"}, Forms.RampForm1.lstSymbolsFound.Items.Cast(Of String).ToArray())
                 Assert.Equal({"BOX"}, File.ReadAllLines(Path.Combine(gAPF, "output/DarvasBoxes.txt")))
                 ' Up fractal (2 lower highs each side) at bar 30, higher than bars 31-280: top 110.
                 ' Oldest down fractal after it: bar 25, bottom 102. First bar above 110 after it: bar 20.
                 ' Volume 20000 against the 15-bar average 10667 is over 125 percent: a blue box.
                 Dim blue As String = CStr(Drawing.Color.Blue.ToArgb())
                 Assert.Equal({"subhead, vbGreen,Bullish Darvas Box , nul, nul, nul, nul,",
                               "YMax,,135.0000000000,nul,nul,nul,nul,", "YMin,,99.0000000000,nul,nul,nul,nul,",
                               "line," & blue & ",solid,30,102.0000000000,30,110.0000000000,0,",
                               "line," & blue & ",solid,30,110.0000000000,20,110.0000000000,0,",
                               "line," & blue & ",solid,20,102.0000000000,20,110.0000000000,0,",
                               "line," & blue & ",solid,30,102.0000000000,20,102.0000000000,0,"},
                              File.ReadAllLines(Path.Combine(gAPF, "tempdatap/BOX.dat")))
                 Assert.False(File.Exists(Path.Combine(gAPF, "tempdatap/NOPE.dat")))
                 ' CSV report: symbol, type, 0, box top, newest close, newest date.
                 Dim csv() As String = File.ReadAllLines(Directory.GetFiles(Path.Combine(gAPF, "output"), "Darvas-*.csv").Single())
                 Assert.Equal(2, csv.Length)
                 Assert.StartsWith("BOX,DarvBullHL,0.0000000000,110.0000000000,134.0000000000,31-MAY-2024,", csv(1))
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
