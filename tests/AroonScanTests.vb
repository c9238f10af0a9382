Imports System.Windows.Forms.DataVisualization.Charting

Public Class AroonScanTests

    ' 320 daily bars, newest first, falling a dime a day toward bar 1 (high = close + 0.5, low =
    ' close - 0.5). UP's newest bar jumps to a high of 104.5, above the highs of bars 2 to 26.
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"UP", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 320
                Dim cl As Single = 100 + i * 0.1!
                Dim o As Single = cl + 0.05!
                Dim h As Single = cl + 0.5!
                Dim lo As Single = cl - 0.5!
                If i = 1 And sym = "UP" Then o = 100.2! : cl = 104 : h = 104.5! : lo = 100
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & o & "," & h & "," & lo & "," & cl & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub AroonScanFindsGreenCrossingUpThroughRed()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("Aroon-Lines", "UP", "NOPE")
                 Forms.frmAroonLines.cmdDefaultSettings.PerformClick() ' 25 bars, 1 bar back, green up through red
                 Forms.frmAroonLines.cmdStartScan.PerformClick()

                 ' Aroon over 25 bars, G = (25 - bars since the window's high) * 4, R likewise for the low.
                 ' Bar 2 (both): high is 25 bars back, low on bar 2: G = 0 < R = 100.
                 ' Bar 1 of UP: high on bar 1, low on bar 2: G = 100 >= R = 96, a cross.
                 ' Bar 1 of NOPE: G = 0, R = 100, no cross.
                 Assert.Equal({"UP"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"UP"}, File.ReadAllLines(Path.Combine(gAPF, "output/Aroon-Lines.txt")))
                 Assert.Contains("subhead, vbGreen,Aroon green crossed up through red on bar 1,", File.ReadAllText(Path.Combine(gAPF, "tempdatap/UP.dat")))
                 ' The bottom chart's newest points: green 0 -> 100 (written as 1, 99.9), red 100 -> 96 (99, 96).
                 Dim lines As List(Of Series) = Forms.frmPatChart.Chart1.Series.Cast(Of Series).Where(Function(s) s.ChartArea = "Bottom").ToList()
                 Dim green As Series = lines.First(Function(s) s.Name = "Green Line")
                 Dim red As Series = lines.First(Function(s) s.Name = "Red Line")
                 Dim n As Integer = green.Points.Count
                 Assert.Equal(150, n)
                 Assert.Equal(1.0, green.Points(n - 2).YValues(0), 3)
                 Assert.Equal(99.9, green.Points(n - 1).YValues(0), 3)
                 Assert.Equal(99.0, red.Points(n - 2).YValues(0), 3)
                 Assert.Equal(96.0, red.Points(n - 1).YValues(0), 3)
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
