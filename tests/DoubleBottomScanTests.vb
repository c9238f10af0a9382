Public Class DoubleBottomScanTests

    ' 100 daily bars, newest first, H = mid + 0.5, L = mid - 0.5, O = C = mid.
    ' WBOT, old to new: a falling zigzag (tops 146 bar 31, 143 bar 24; bottoms 136 bar 34, 133 bar 27),
    ' the W's left bottom L 100 (bar 18), middle peak H 119 (bar 12), right low L 98 (bar 7), then a
    ' small W: peak H 105 (bar 4), low L 99 (bar 2) and bar 1 (O 99.5 H 106 L 99 C 105.5) above 105.
    ' NOPE: an even sawtooth (equal tops and bottoms), neither a W nor an M.
    ' With top, WBOT is written upside down (250 less each price) as MTOP, an M.
    Private Sub WriteSymbols(ByVal folder As String, Optional ByVal top As Boolean = False)
        Dim px() As Integer = {2, 4, 7, 12, 18, 24}
        Dim py() As Single = {99.5!, 104.5!, 98.5!, 118.5!, 100.5!, 142.5!}
        For Each sym As String In {"WBOT", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 100
                Dim d As String = Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd")
                Dim m As Single = 100 + 3 * Math.Abs((i Mod 8) - 4)
                If sym = "WBOT" And i >= 24 Then
                    m = 142.5! + 3 * ((i - 24) \ 7) - 3 * Math.Min((i - 24) Mod 7, 3) + 3 * Math.Max((i - 24) Mod 7 - 3, 0)
                ElseIf sym = "WBOT" And i >= 2 Then
                    Dim k As Integer = 0
                    While px(k + 1) <= i : k += 1 : End While
                    m = py(k) + (py(k + 1) - py(k)) * (i - px(k)) / (px(k + 1) - px(k))
                End If
                Dim s As String = m & "," & (m + 0.5!) & "," & (m - 0.5!) & "," & m
                If sym = "WBOT" And i = 1 Then s = "99.5,106,99,105.5"
                If top Then
                    Dim v() As Single = s.Split(","c).Select(Function(x) 250 - CSng(Val(x))).ToArray()
                    s = v(0) & "," & v(2) & "," & v(1) & "," & v(3)   ' upside down the low is the high
                End If
                r.Add(d & "," & s & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, If(top And sym = "WBOT", "MTOP", sym) & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    <Fact>
    Public Sub DoubleBottomScanFindsThePotentialWAndKeepsOnlyItsLines()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF)
                 LoadScannerWithSymbols("DoubleBottom", "WBOT", "NOPE")
                 ' Swing 2, bars back 1 to 3 see the small W (4, 7, 12, 18 / 105 > 98 < 100): right low
                 ' 99 in (96.25, 99.75], but bar 1 breaks 105 below the 21-bar MA of closes (2257 / 21
                 ' = 107.48), so with the MA rule it is no class and its lines are taken back.
                 Forms.frmDoubleBottom.chkRespectMA.Checked = True
                 Forms.frmDoubleBottom.cmdStartScan.PerformClick()

                 ' Bars back 7: peak 119 (bar 12), bottoms 100 (bar 18) and 98 (bar 7) in (95.25, 104.75],
                 ' left top 143 (bar 24); no high above 119 since bar 7: Potential, target 119 + 21 = 140.
                 Assert.Equal({"WBOT"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal({"WBOT"}, Forms.RampForm1.lstSymbolsFound.Items.Cast(Of String).ToArray())
                 Assert.Equal({"WBOT"}, File.ReadAllLines(Path.Combine(gAPF, "output/DoubleBottom.txt")))
                 Dim dat() As String = File.ReadAllLines(Path.Combine(gAPF, "tempdatap/WBOT.dat"))
                 Dim found As String = "Potential Double Bottom - Close = 98.5000000000 - Target = 140.0000000000"
                 Assert.Contains("subhead, vbGreen," & found & ", nul, nul, nul, nul,", dat)
                 Assert.StartsWith(found, Forms.frmPatChart.Chart1.ChartAreas(0).AxisX.Title)
                 Dim red As String = "line," & System.Drawing.Color.Red.ToArgb & ",solid,"
                 For Each w As String In {"24,143.0000000000,18,100.0000000000", "18,100.0000000000,12,119.0000000000", "12,119.0000000000,7,98.0000000000"}
                     Assert.Single(dat, red & w & ",0,")
                 Next
                 Assert.DoesNotContain(dat, Function(x) x.Contains(",4,105.0000000000"))
                 CloseAllScanners()
             End Sub)
    End Sub

    <Fact>
    Public Sub DivergenceRequiredKeepsAnMWhoseRightTopClosesHigherOnALowerMacd()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteSymbols(gAPF, True)
                 LoadScannerWithSymbols("DoubleBottom", "MTOP", "NOPE")
                 Dim f As frmDoubleBottom = Forms.frmDoubleBottom
                 f.cmdDefaultSettings.PerformClick()
                 f.chkPotentialBottom.Checked = False
                 f.chkConfirmeBottom.Checked = False
                 f.chkTriggeredBottom.Checked = False
                 f.chkRespectMA.Checked = True
                 f.chkMACDDivRequired.Checked = True
                 f.cmdStartScan.PerformClick()

                 ' WBOT's W upside down: tops 150 (bar 18) and 152 (bar 7). The 5-34 MACD peaks at 29.6
                 ' on bar 16, where closes reach 149.5; the right top closes at 151.5 with MACD 20.1.
                 Assert.Equal({"MTOP"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Contains("subhead, vbGreen,Potential Double Top - Close = 151.5000000000 - Target = 110.0000000000, nul, nul, nul, nul,",
                                 File.ReadAllLines(Path.Combine(gAPF, "tempdatap/MTOP.dat")))
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
