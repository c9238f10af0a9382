Public Class CSVFilesScanTests

    ' 800 daily bars, newest first (bar i dated 1 June 2024 - i days).
    ' HIT rises 0.10 a bar over its newest 100 bars and 0.12 a bar before that.
    ' SPK rises 0.10 a bar, with bar 10 spiked 68 above the line.
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"HIT", "SPK"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 800
                Dim d As String = Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd")
                Dim cl As Double = 200 - 0.1 * i
                If sym = "HIT" Then cl = cl - 0.02 * Math.Max(0, i - 100)
                If sym = "SPK" And i = 10 Then cl = cl + 68
                cl = Math.Round(cl, 2)
                r.Add(d & "," & cl & "," & cl + 0.5 & "," & cl - 0.5 & "," & cl & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    ' MACD = SMA5 - SMA34 of closes (main.vb: gMACD1 5, gMACD2 34, simple). A line rising d a
    ' bar gives 14.5 * d. MI = MACD / (largest |MACD| over 750 bars) * 50 + 50; a hit is MI(1) > 80
    ' or < 20 (bands 20). HIT: MACD(1) = 1.45, largest 1.74 (bars 100 on): MI = 91.7, a hit.
    ' SPK: the spike adds 68/5 - 68/34 = 11.6 to bars 6-10 (13.05, the largest) and -2 to bars
    ' 1-5: MI(1) = -0.55 / 13.05 * 50 + 50 = 47.9, no hit. Its bar 10 rose 68.1 / 198.9 = 34.24%
    ' (over 20%), so it gets a CSV block; row 10: MI(10) 100, best rise 69 / 198 = 34.85% at bar
    ' 10 (vs bar 20), worst drop (199.1 - 267) / 267 = -25.43% at bar 9 (vs bar 10).
    <Fact>
    Public Sub CSVFilesScanWritesTheMacdIndexAndSpikeFiles()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("CSVFiles", "HIT", "SPK")
                 Forms.frmCSVFiles.cmdStartScan.PerformClick()

                 Assert.Equal({"HIT"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"Symbol, MACD Index (MI),", "HIT,91.7,"}, File.ReadAllLines(Path.Combine(gAPF, "output/MI-MACD-Index.csv")))
                 Dim csv() As String = File.ReadAllLines(Path.Combine(gAPF, "_RJalrovel.csv"))
                 Assert.Equal("Symbol,Days Back,Daily Change,MACD Index,Max Spike,Max Spike Date,Max Drop,Max Drop Date,", csv(0))
                 Assert.Equal("SPK,10,34.24,100.0,34.85,20240522,-25.43,20240523,", csv(10))
                 Assert.DoesNotContain(csv, Function(s) s.StartsWith("HIT"))
                 Assert.Contains("subhead, vbGreen, MACD Index = 91.7,", File.ReadAllText(Path.Combine(gAPF, "tempdatap/HIT.dat")))
                 Assert.Contains("MACD Index = 91.7", Forms.frmPatChart.Chart1.ChartAreas(0).AxisX.Title)
                 CloseAllScanners()
             End Sub)
    End Sub

    ' A Bars back box left empty counts as 100 from the first symbol on.
    <Fact>
    Public Sub AnEmptyBarsBackGivesTheFirstSymbolTheMacdIndexOf100()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("CSVFiles", "HIT", "SPK")
                 Dim mi As String = Path.Combine(gAPF, "output/MI-MACD-Index.csv")
                 Forms.frmCSVFiles.txtBarsBack.Text = "100"
                 Forms.frmCSVFiles.cmdStartScan.PerformClick()
                 Dim with100() As String = File.ReadAllLines(mi)
                 Forms.frmCSVFiles.txtBarsBack.Text = ""
                 Forms.frmCSVFiles.cmdStartScan.PerformClick()
                 Assert.Equal(with100, File.ReadAllLines(mi))
                 Assert.Equal("100", Forms.frmCSVFiles.txtBarsBack.Text)
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
