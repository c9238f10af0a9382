Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Each test runs its body on the UI thread through OnUI and points gAPF at a new folder from
''' NewAppFolder. Price files must be written before the scanner is loaded or a chart is made,
''' because both read from that folder.
''' </summary>
Public Class ChartTests


    <Fact>
    Public Sub CandlesScanFindsChartsAndSavesTheEngulfingSymbol()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteEngulfingSymbols(gAPF)
                 ' Two symbols go in, and only ENG has the bullish engulfing pattern, so NOPE
                 ' checks that the scan rejects as well as finds.
                 LoadScannerWithSymbols("Candles", "ENG", "NOPE")
                 Forms.frmCandles.chkBullishEngulfing.Checked = True
                 Forms.frmCandles.cmdStartScan.PerformClick()

                 Assert.Equal({"ENG"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Contains("ENG", File.ReadAllText(Path.Combine(gAPF, "output/Candles.txt")))
                 ' Exactly one JPEG whose name starts with ENG shows that the scan saved one image
                 ' per symbol found and none for NOPE.
                 Assert.Single(Directory.GetFiles(Path.Combine(gAPF, "Chart-Images"), "ENG*.jpeg"))
                 ' The newest candle is the file's bar 1: high, low, open, close.
                 Dim candles As Series = Forms.frmPatChart.Chart1.Series.Cast(Of Series).First(Function(s) s.ChartType = SeriesChartType.Candlestick)
                 ' The chart's points run oldest to newest, so the last index holds bar 1.
                 Dim newest As DataPoint = candles.Points(candles.Points.Count - 1)
                 Assert.Equal({103.5, 99.0, 99.5, 103.0}, newest.YValues)
                 CloseAllScanners()
             End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptySymbolListFindsNothing()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteEngulfingSymbols(gAPF)
                 LoadScannerWithSymbols("Candles", "ENG")
                 Forms.frmCandles.chkBullishEngulfing.Checked = True
                 Forms.frmCandles.cmdStartScan.PerformClick()
                 ' The first scan on the full list finds ENG, so the later count of zero comes
                 ' from the emptied list and not from a scan that finds nothing.
                 Assert.Equal(1, Forms.RampForm1.lstSymbolsFound.Items.Count)
                 ' The same scan on an emptied list does not rescan the last one.
                 Forms.RampForm1.lstSymbols.Items.Clear()
                 Forms.frmCandles.cmdStartScan.PerformClick()
                 ' Both the found list and the chart's list are empty, so nothing from the earlier
                 ' scan is carried over.
                 Assert.Equal(0, Forms.RampForm1.lstSymbolsFound.Items.Count)
                 Assert.Equal(0, Forms.frmPatChart.lstSymbols.Items.Count)
                 CloseAllScanners()
             End Sub)
    End Sub

    <Fact>
    Public Sub InternetExplorerViewShowsThePageOfTheChartsFound()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteEngulfingSymbols(gAPF)
                 ' The browser box is checked before the scanner loads and cleared right after the
                 ' scan, so only this scan writes the page.
                 Forms.RampForm1.chkShowWebBrowser.Checked = True
                 LoadScannerWithSymbols("Candles", "ENG", "NOPE")
                 Forms.frmCandles.chkBullishEngulfing.Checked = True
                 Forms.frmCandles.cmdStartScan.PerformClick()
                 Forms.RampForm1.chkShowWebBrowser.Checked = False
                 Dim page As String = File.ReadAllText(Path.Combine(gAPF, "output/Web-View.html"))
                 ' The image path is relative to the output folder, one level up into
                 ' Chart-Images.
                 Assert.Contains("<img src='../Chart-Images/ENG", page)
                 Assert.DoesNotContain("NOPE", page)
                 ' The browser shows the same page, with the image name made from ENG and the
                 ' pattern.
                 Assert.Contains("ENG-Bullish-Engufing", Forms.frmWebPageOutput.WebBrowser1.Document.Body.InnerHtml)
                 ' Closing the page window stops a scan.
                 gAbort = False
                 Forms.frmWebPageOutput.cmdClose.PerformClick()
                 Assert.True(gAbort)
                 CloseAllScanners()
             End Sub)
    End Sub

    <Fact>
    Public Sub GoChartsATypedSymbolWithItsSupportAndResistance()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteEngulfingSymbols(gAPF)
                 ' GoChart reads these globals directly, so they must be set before the click.
                 gBobChartSwingSize = 2 : gBobChartBarsBack = 1000 : gBobChartLines = 3   ' as no BobCharts scan has set them
                 Forms.frmPatChart.Show()
                 Forms.frmPatChart.txtBobChartSymbol.Text = "ENG"
                 Forms.frmPatChart.cmdGo.PerformClick()
                 Assert.Equal({"ENG"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                 ' 103.5 is ENG's newest high, the resistance level.
                 Assert.Contains("Sup. = 99.25   Res. = 103.5", Forms.frmPatChart.Chart1.ChartAreas(0).AxisX.Title)
                 ' At least two line annotations, one for support and one for resistance.
                 Assert.True(Forms.frmPatChart.Chart1.Annotations.OfType(Of LineAnnotation).Count() >= 2)
                 Forms.frmPatChart.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub AReplotKeepsEachSymbolsOneMptLine()
        OnUI(Sub()
                 ' gShowMPT is a global read by every later chart, so the Finally turns it off
                 ' even when an assert fails.
                 Try
                     gAPF = NewAppFolder()
                     WriteEngulfingSymbols(gAPF)
                     ' BIG is ENG at ten times the price, and it is loaded last.
                     File.WriteAllLines(Path.Combine(gAPF, "BIG.txt"), File.ReadAllLines(Path.Combine(gAPF, "ENG.txt")).Select(
                         Function(s) String.Join(",", s.Split(","c).Select(Function(v, n) If(n >= 1 And n <= 4, CStr(Val(v) * 10), v)))))
                     gShowMPT = True
                     LoadScannerWithSymbols("Candles", "ENG", "BIG")
                     Forms.frmCandles.chkBullishEngulfing.Checked = True
                     Forms.frmCandles.cmdStartScan.PerformClick()
                     Assert.Equal({"ENG", "BIG"}, Forms.frmPatChart.lstSymbols.Items.Cast(Of String).ToArray())
                     ' MPT files are found by their first line, not by their name, so the lookup
                     ' ignores other top-chart line files for the same symbol.
                     Dim mpt As Func(Of String, String()) = Function(sym) Directory.GetFiles(Path.Combine(gAPF, "tempdatap"), sym & "-TopChartLine-*.txt").Where(Function(p) File.ReadLines(p).First() = "MPT").ToArray()
                     Dim found() As String = mpt("ENG")
                     Assert.Single(found)
                     ' A color reset replots BIG, the symbol on screen, with its one MPT line.
                     Forms.frmPatChart.ResetDefaultColorsToolStripMenuItem.PerformClick()
                     ' One file and one series named MPT after the replot means the replot did not
                     ' add a second line.
                     Assert.Single(mpt("BIG"))
                     Assert.Single(Forms.frmPatChart.Chart1.Series.Cast(Of Series).Where(Function(x) x.Name = "MPT"))
                     Forms.frmPatChart.lstSymbols.SelectedIndex = 0
                     Forms.frmPatChart.ResetDefaultColorsToolStripMenuItem.PerformClick()
                     ' Comparing the exact paths shows that replotting ENG kept its one file and
                     ' wrote no new one.
                     Assert.Equal(found, mpt("ENG"))
                     CloseAllScanners()
                 Finally
                     gShowMPT = False
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub A2500BarChartDrawsItsMptLineShiftedTenBars()
        OnUI(Sub()
                 Try
                     gAPF = NewAppFolder()
                     File.WriteAllLines(Path.Combine(gAPF, "LONG.txt"), Enumerable.Range(1, 2500).Select(
                         Function(i) Format(New Date(2024, 1, 1).AddDays(-i), "yyyyMMdd") & ",100,102,98," & (101 + i Mod 5) & ",1000"))
                     UseTextFolder(gAPF)
                     gShowMPT = True
                     gMACD1 = 10
                     gScannerName = "Candles"
                     gSymbol = "LONG"
                     gBarsRequested = 2500
                     LoadHistDataArrays()
                     ' gChartBars is set to all 2500 bars, so the point count below is not capped
                     ' by the 125-bar default.
                     gChartBars = gBarsRequested
                     MakeChart()
                     ' 2510 is the 2500 bars plus the ten-bar shift, with gMACD1 at 10.
                     Assert.Equal(2510, Forms.frmPatChart.Chart1.Series.Cast(Of Series).First(Function(x) x.Name = "MPT").Points.Count)
                     Forms.frmPatChart.Close()
                 Finally
                     gShowMPT = False
                     ' These restore the values the other tests expect, 5 for gMACD1 and 125 for
                     ' gChartBars.
                     gMACD1 = 5
                     gChartBars = 125
                 End Try
             End Sub)
    End Sub

    ' The pixel whose axis value is nearest to v.
    Private Function PixelAt(ByVal a As Axis, ByVal v As Double, ByVal size As Integer) As Integer
        ' Every pixel from 0 to size - 1 is converted to an axis value, and the closest one is
        ' kept. OrderBy is stable, so a tie goes to the lower pixel.
        Return Enumerable.Range(0, size).OrderBy(Function(p) Math.Abs(a.PixelPositionToValue(p) - v)).First()
    End Function

    <Fact>
    Public Sub MouseReadoutShowsTheDateAndPriceUnderThePointer()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 WriteEngulfingSymbols(gAPF)
                 gScannerName = "Candles"   ' MakeChart as the Candles scan calls it
                 gSymbol = "ENG"
                 LoadHistDataArrays()
                 MakeChart()
                 Dim chart As Chart = Forms.frmPatChart.Chart1
                 Dim n As Integer = chart.Series.Cast(Of Series).First(Function(s) s.ChartType = SeriesChartType.Candlestick).Points.Count
                 ' An x value of n points at the last candle, bar 1, dated 20240531.
                 Dim x As Integer = PixelAt(chart.ChartAreas(0).AxisX, n, chart.Width)
                 ' 103 is the newest close, so the price readout should round to it.
                 Dim y As Integer = PixelAt(chart.ChartAreas(0).AxisY, 103, chart.Height)
                 ' OnMouseMove is protected on Control, so it is called through reflection to
                 ' raise MouseMove at (x, y) without a real pointer.
                 GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chart, {New MouseEventArgs(MouseButtons.None, 0, x, y, 0)})
                 ' The readout holds the date and the price separated by two spaces.
                 Dim readout() As String = Split(Forms.frmPatChart.lblXY.Text, "  ")
                 Assert.Equal(DateMDYString(20240531), readout(0))
                 ' Precision 0 compares after rounding to whole numbers, which allows for the
                 ' pixel step of the y axis.
                 Assert.Equal(103.0, Val(readout(1)), 0)

                 ' Show Crosshairs: the lines follow the pointer, and unchecking takes them away.
                 Dim f As frmPatChart = Forms.frmPatChart
                 f.ShowCrosshairsToolStripMenuItem.PerformClick()
                 GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chart, {New MouseEventArgs(MouseButtons.None, 0, x, y, 0)})
                 ' PumpUntil keeps polling until both crosshair labels are visible or the limit of
                 ' 5 runs out. The result is asserted so that a timeout fails the test.
                 Assert.True(PumpUntil(Function() f.lblCrossHor.Visible And f.lblCrossVert.Visible, 5))
                 ' A second click turns crosshairs off, so the flag returns to 0, the labels hide
                 ' and the cursor goes back to the default.
                 f.ShowCrosshairsToolStripMenuItem.PerformClick()
                 Assert.Equal(0, gCrosshairs)
                 Assert.False(f.lblCrossHor.Visible Or f.lblCrossVert.Visible)
                 Assert.Equal(Cursors.Default, f.Cursor)
                 Forms.frmPatChart.Close()
             End Sub)
    End Sub

End Class
