Public Class BobChartsScanTests

    ' 80 daily bars, newest first, zigzagging 2 a bar between closes 90 and 110 (high = close + 1,
    ' low = close - 1). SR has a trough on bar 1 (close 90), TOP a peak (close 110).
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"SR", "TOP"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 80
                Dim d As String = Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd")
                Dim p As Single = 90 + 2 * Math.Abs(((i + If(sym = "SR", 9, 19)) Mod 20) - 10)
                r.Add(d & "," & p & "," & p + 1 & "," & p - 1 & "," & p & "," & (1000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub BobChartsScanFindsTheSymbolNearItsSupport()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("BobCharts", "SR", "TOP")
                 ' Show only closes at most 2% above the closest support.
                 Forms.frmBobCharts.txt_max_dist_from_Support.Text = "2"
                 Forms.frmBobCharts.cmdStartBobChartScan.PerformClick()

                 ' Swing 3: up fractals are the peaks (high 111), down fractals the troughs (low 89).
                 ' Every pair of equal peaks gives a flat resistance at 111 whose parallel through
                 ' the lowest low between them is support at 89 (and the troughs the same); each
                 ' peak/trough clear of price to bar 2 is a flat level too. So support 89 and
                 ' resistance 111 on the next bar. SR: 90 <= 89 * 1.02 passes; TOP: 110 fails.
                 Assert.Equal({"SR"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"SR"}, File.ReadAllLines(Path.Combine(gAPF, "output/BobCharts.txt")))
                 Dim rows() As String = File.ReadAllLines(Path.Combine(gAPF, "output/SRData.csv"))
                 Assert.Equal(2, rows.Length)
                 Assert.Equal({"SR", "90.0000000000", "89.0000000000", "111.0000000000"}, Split(rows(1), ",").Take(4).ToArray())
                 ' The .dat gets 3 resistance then 3 support lines (3 lines to show), each ending
                 ' on bar 0 at its value, and the caption.
                 Dim dat() As String = File.ReadAllLines(Path.Combine(gAPF, "tempdatap/SR.dat"))
                 Assert.Equal({111.0, 111.0, 111.0, 89.0, 89.0, 89.0}, dat.Where(Function(s) s.StartsWith("line,")).Select(Function(s) Val(Split(s, ",")(6))).ToArray())
                 Assert.Contains(dat, Function(s) s.Contains("Last = 90   Sup. = 89   Res. = 111"))
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
