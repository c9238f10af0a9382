Public Class FlatPriceScanTests

    ' 260 daily bars, newest first (high = close + 0.5, low = close - 0.5). FLAT: bars 2 to 41 hold
    ' closes 100 to 101 (100 + (i Mod 5) * 0.25), older bars sit near 90, and bar 1 jumps to a high
    ' of 104.5. NOPE trends, a quarter a day lower toward bar 1, with the same bar 1.
    Private Sub WriteSymbols(ByVal folder As String)
        For Each sym As String In {"FLAT", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 260
                Dim cl As Single = 100 + (i Mod 5) * 0.25!
                If sym = "FLAT" And i > 41 Then cl = cl - 10
                If sym = "NOPE" Then cl = 100 + i * 0.25!
                Dim o As Single = cl - 0.25!
                Dim h As Single = cl + 0.5!
                Dim lo As Single = cl - 0.5!
                If i = 1 Then o = 101 : cl = 104 : h = 104.5! : lo = 100.75!
                r.Add(Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & o & "," & h & "," & lo & "," & cl & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub FlatPriceScanFindsAnUpwardBreakFromTheRange()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("FlatPriceConsolidation", "FLAT", "NOPE")
                 Forms.frmFlatPriceConsolidation.cmdDefaultSettings.PerformClick() ' 30 bars, 5 %, 1 bar back, inside and both breaks
                 Forms.frmFlatPriceConsolidation.cmdStartScan.PerformClick()

                 ' FLAT, bars 2 to 31: top 101.5 (bar 4), bottom 99.5 (bar 5): 2 / 100.5 = 2.0 % <= 5 %.
                 ' Bars 32 to 41 stay inside, bar 42 (low 90) does not: the range spans bars 41 to 2.
                 ' Bar 1's high 104.5 > 101.5: an upward break over 41 - 1 = 40 bars.
                 ' NOPE, bars 2 to 31 (and 1 to 30): 108.25 - 100 (108 - 100) is about 8 % > 5 %: no range.
                 ' YMax over bars 1 to 200: 104.5 + 5 % of (104.5 - 89.5) = 105.25.
                 Assert.Equal({"FLAT"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"FLAT"}, Forms.RampForm1.lstSymbolsFound.Items.Cast(Of String).ToArray())
                 Assert.Equal({"FLAT"}, File.ReadAllLines(Path.Combine(gAPF, "output/FlatPriceConsolidation.txt")))
                 Dim blue As String = Drawing.Color.Blue.ToArgb().ToString()
                 Dim dat() As String = File.ReadAllLines(Path.Combine(gAPF, "tempdatap/FLAT.dat"))
                 Assert.Equal("subhead, vbGreen,Upward break from %2.0 range over 40 bars, nul, nul, nul, nul,", dat(0))
                 Assert.Equal("line," & blue & ",,41,101.5000000000,1,101.5000000000,0,", dat(1))
                 Assert.Equal("line," & blue & ",,41,99.5000000000,1,99.5000000000,0,", dat(2))
                 Assert.Equal("YMax,,105.2500000000,nul,nul,nul,nul,", dat(3))
                 Assert.False(File.Exists(Path.Combine(gAPF, "tempdatap/NOPE.dat")))
                 CloseAllScanners()
             End Sub)
    End Sub

    <Fact>
    Public Sub FlatPriceScanFindsARangeThatHoldsPastTheHundredExtraBars()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 ' FLAT's closes of 100 to 101 on all 260 bars, bar 1 too.
                 File.WriteAllLines(Path.Combine(gAPF, "FLAT.txt"), Enumerable.Range(1, 260).Select(
                     Function(i) Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd") & "," & (99.75! + (i Mod 5) * 0.25!) & "," & (100.5! + (i Mod 5) * 0.25!) & "," & (99.5! + (i Mod 5) * 0.25!) & "," & (100 + (i Mod 5) * 0.25!) & ",5000"))
                 UseTextFolder(gAPF)
                 LoadScannerWithSymbols("FlatPriceConsolidation", "FLAT")
                 Forms.frmFlatPriceConsolidation.cmdDefaultSettings.PerformClick()
                 Forms.frmFlatPriceConsolidation.cmdStartScan.PerformClick()
                 ' Bars 1 to 30 span 99.5 to 101.5, 2.0 %, and bars 31 to 130 all stay inside.
                 Assert.Equal({"FLAT"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal("subhead, vbGreen,In %2.0 range over 30 bars, nul, nul, nul, nul,", File.ReadLines(Path.Combine(gAPF, "tempdatap/FLAT.dat")).First())
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
