' Scans a list of symbols for a chosen technical index condition and builds a chart for each
' symbol that meets it. The click handler checks the form's options and empties the tempdatap
' folder and the output files. For each symbol it loads history through LoadHistDataArrays, fills
' indexvalue with one of five index series, and tests up to 20 of the lowest-numbered bars against
' the ticked criteria. On the first bar that passes, it writes a .dat annotation file and numbered
' bottom-chart line files, then calls MakeChart. All file work shares file number 1, and the scan
' restarts from Loop_01 while RampForm1's loop box stays checked.
Partial Public Class frmIndexScanner
    Inherits System.Windows.Forms.Form

    '--------------------- cmdStartIndexScan_Click --------------------------
    Private Sub cmdStartIndexScan_Click(sender As Object, e As EventArgs) Handles cmdStartIndexScan.Click

        ' Bar indexes grow toward older bars. Each change compares bar Y with bar Y+1, and the
        ' recursive averages run from a high index down to 1. So index 1 is the most recent bar,
        ' and the bars-back loop tests bars from 1 upward.
        Dim Y As Integer
        Dim k As Integer
        Dim TI As Integer
        Dim x As Integer
        ' ChDis is the bar under test in the bars-back loop. The MDI peak and trough searches also
        ' read it as the starting value for their bar variables, so it holds whatever value it had
        ' when the previous symbol finished.
        Dim ChDis As Integer
        Dim RSImix As Single = 0
        Dim RSImiy As Single = 0
        ' Arrays sized 2510 hold one value per bar for the MACD branch, which can use up to 2500
        ' bars plus the extra index reads at Y+1. Arrays sized 1000 serve the calculations capped
        ' at 210 bars.
        Dim avgGain(2510) As Single
        Dim avgLoss(2510) As Single
        Dim openclose As Single = 0
        Dim BottomChartYMax As Integer = 100
        Dim BottomChartYMin As Integer = 0
        Dim Back As Integer = 0
        Dim Back2 As Integer = 0
        Dim CCIarray(1000) As Single
        Dim CenterLineValue As Integer = 50
        Dim SMADeviation As Single = 0
        Dim Onfile As String
        Dim highestCloseValue As Single = 0
        Dim highestCloseBar As Integer = 0
        Dim HighStoch As Single = 0
        Dim highestMACD As Single = 0
        Dim MainChartHi As Single = 0
        Dim highestBar As Integer
        Dim highestValue As Single
        Dim highestMACDBar As Single
        Dim highestMACDValue As Single
        ' indexvalue is the one series that every scan test and chart output reads. The index
        ' branch chosen below fills it from bar 1 up to the bar kept in SavebarNumber. Entries
        ' above that keep whatever an earlier symbol or pass left in them, because the array lives
        ' for the whole click.
        Dim indexvalue(2510) As Single
        Dim macdDiff As Single = 0
        ' SavebarNumber is the highest bar holding a value computed for the current symbol. The
        ' divergence searches in the bars-back loop stop there so they do not read stale entries.
        Dim SavebarNumber As Integer = 0
        Dim IndexString As String = ""
        Dim stochrange As Integer = 0
        Dim RSIPeriod As Integer = 0
        Dim LU As String = ""
        Dim SP As String = ""
        Dim m1 As Integer = 0
        Dim m3 As Integer = 0
        Dim YC As Single = 0
        Dim YP As Single = 0
        Dim z As Integer = 0
        Dim lineValue As Integer = 0
        Dim LongMA(2510) As Single
        Dim y3 As Integer
        Dim lowestCloseValue As Single = 0
        Dim lowestCloseBar As Integer = 0
        Dim lowestBar As Integer
        Dim lowestValue As Single
        Dim LowStoch As Single = 0
        Dim lowestMACD As Single = 0
        Dim MainChartLo As Single = 0
        Dim lowestMACDBar As Single
        Dim lowestMACDValue As Single
        Dim avgPeriod As Integer = 0
        Dim MACDDiv(2510) As Single
        Dim mdiarray(2510) As Single
        Dim HJY(2510) As Single
        Dim matchingLineValue As Integer = 0
        Dim MeanDeviation As Single = 0
        Dim filternewhigh As Boolean = False
        Dim filternewlow As Boolean = False
        Dim avgPeriod2 As Integer = 0
        Dim SymbolsFound As Integer = 0
        Dim FSi As String
        Dim closeDiff As Single = 0
        Dim stochSlow As Integer = 14
        Dim RSIArray(2510) As Single
        Dim StartBar As Integer = 0
        Dim RSIsmoothedArray(2510) As Single
        ' DP is rewritten before each step. When an exception is caught, the error text can then
        ' name the section that was running.
        Dim DP As String = "dims"
        Dim Multiplier As Single = 0
        Dim ShortMA(2510) As Single
        Dim stochSlowD As Integer = 4
        Dim stochKSlow As Integer = 4
        Dim RSImult As Integer
        Dim KString As String
        Dim IO As String
        Dim StochRaw(1000) As Single
        Dim SMA_D(1000) As Single
        Dim StochKsmoothed(1000) As Single
        Dim ChartHeaderLine As String = ""
        Dim section As String = "frmIndexScanner cmdStartIndexScan_Click"
        Dim TotalDeviation As Single = 0
        Dim FSKname As String = ""
        Dim ColorString As String = ""
        Dim HD As String = ""
        Dim prsi As Single = 0
        Dim lineStart As Single = 0
        Dim lineEnd As Single = 0
        Dim Dsma As Double
        Dim Ksma As Double
        Dim sumGain As Double
        Dim sumLoss As Double
        Dim changeGain As Double
        Dim changeLoss As Double
        Dim RS As Double
        Dim rsiValue As Double
        Dim funX As Double
        Dim funY As Double
        Dim RSI_RS As Double
        Dim hammer As Double
        ' NoZeroArray is set when a crossing test on a 50-centred index asks for a level at or
        ' below zero; the handler then stops before scanning.
        Dim NoZeroArray As Boolean = False
        Dim trun As String
        ' cu is the vertical offset added to a horizontal line's value to place its text label. It
        ' is 8 for the 0 to 100 indexes and is recomputed from the bottom-chart range for the
        ' zero-centred ones.
        Dim cu As Integer = 8
        Dim BarsBack As Integer = 0
        Dim TypicalPrice(1000) As Single
        Dim TypicalPriceMA(1000) As Single
        Dim weight As Integer = 0
        Dim NewchartHi As Single = 0
        Dim NewchartLo As Single = 0
        ' Liner is the number of bars written to each bottom-chart line file. It is also the bar
        ' count passed to the chart and support-line routines.
        Dim Liner As Integer
        Dim MDIRecord As String = ""
        Dim MDIString As String = ""

        Try

            DP = " Initialize Variables. "

            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()

            ' ChDis starts at 1, so on the first symbol the MDI searches seed their lowest and
            ' highest bar from bar 1.
            ChDis = 1
            Dim ScanResultsText As String = vbCrLf
            gAbort = False
            Onfile = "No Results Found"
            ' A filter box holding zero or non-numeric text is blanked here. Later, the Val = 0
            ' tests switch that filter off, and the blank-text tests keep its label off the chart.
            If Val(txtBullFirstMin.Text) = 0 Then txtBullFirstMin.Text = ""
            If Val(txtBullFirstMax.Text) = 0 Then txtBullFirstMax.Text = ""
            If Val(txtBullCurrentMin.Text) = 0 Then txtBullCurrentMin.Text = ""
            If Val(txtBullCurrentMax.Text) = 0 Then txtBullCurrentMax.Text = ""

            If Val(txtBearFirstMin.Text) = 0 Then txtBearFirstMin.Text = ""
            If Val(txtBearFirstMax.Text) = 0 Then txtBearFirstMax.Text = ""
            If Val(txtBearCurrentMin.Text) = 0 Then txtBearCurrentMin.Text = ""
            If Val(txtBearCurrentMax.Text) = 0 Then txtBearCurrentMax.Text = ""

            ' The options are tested in order and the last checked one wins. If none is checked,
            ' IndexString stays empty and no index branch below fills indexvalue.
            If radStochastics.Checked Then IndexString = "Stochastics"
            If radRSI.Checked Then IndexString = "RSI"
            If radCCI.Checked Then IndexString = "CCI"
            If radMACD_Index.Checked Then IndexString = "MACD Index"
            If radMACD_Div_Index.Checked Then IndexString = "MDI"

            DP = " Handle 50 center line indexes. "
            ' Stochastics, RSI and MACD Index sit between 0 and 100 with 50 in the middle, so a
            ' crossing level of zero or below cannot be met. Asking for one shows a message and
            ' returns before any files are touched.
            If IndexString = "Stochastics" Or IndexString = "RSI" Or IndexString = "MACD Index" Then
                CenterLineValue = 50
                NoZeroArray = False
                If chkCrossingDown.Checked = True And Val(txtDownThroughValue.Text) <= 0 Then NoZeroArray = True
                If chkCrossingUp.Checked = True And Val(txtUpThroughValue.Text) <= 0 Then NoZeroArray = True
            End If
            If NoZeroArray Then
                MsgBox("You have requested a zero crossing.  The zero line For an index Is usually 50.  Ask instead For a crossing at a value Of 50.")
                Return
            End If

            DP = " Handle Zero center line indexes. "
            ' CCI and MDI swing around zero. Their centre value drives the divergence searches and
            ' the mirrored line values drawn for Under, Over and crossing hits.
            If IndexString = "CCI" Or IndexString = "MDI" Then CenterLineValue = 0
        Catch ex As Exception
            ' An exception here is reported only through gE and an optional message box. Execution
            ' then continues into Loop_01 with whatever settings were made before the failure.
            gE = "Error In Sub " & section & vbCrLf & "Section = " & DP & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

' Loop_01 is the restart point when the loop checkbox is still set at the end. Each pass clears
' the chart list, temporary files and report files before scanning again.
Loop_01:

        Try
            DP = " Clear frmPatChart.lstSymbols "
            frmPatChart.lstSymbols.Items.Clear()

            DP = " Check To see If a symbol exist "
            ' The scan returns at once when RampForm1 has no symbols or its first entry is empty
            ' text.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Return

            DP = " Delete all tempdatap files. "
            ' Dir with the Directory attribute returns the folder name when tempdatap exists. A
            ' missing folder is created. An existing one with at least one file is emptied so
            ' charts from earlier scans are not mixed with this one.
            trun = Dir(gAPF & "\tempdatap", FileAttribute.Directory)
            If UCase(trun) <> "TEMPDATAP" Then
                MkDir(gAPF & "\tempdatap")
            Else
                If Dir(gAPF & "\tempdatap\", FileAttribute.Normal) <> "" Then Kill(gAPF & "\tempdatap\*.*")
            End If

            DP = " Kill Symbols Found File. "
            ' Every file in this handler uses file number 1. Closing it first releases any handle
            ' a previous step or an earlier error left open, so the next FileOpen on number 1 can
            ' succeed.
            FileClose(1)
            KString = gAPF & "\output\" & gScannerName & ".txt"
            IO = Dir(KString, FileAttribute.Normal)
            If IO <> "" Then Kill(KString)
            ' For an MDI scan the report is recreated with one header row. Its eleven setting
            ' columns match the eleven short/long MACD pairs tried for each symbol below, and rows
            ' are appended per symbol.
            If radMACD_Div_Index.Checked Then
                DP = " Delete the old MDI-Report.csv file. "
                KString = gAPF & "\output\MDI-Report.csv"
                IO = Dir(KString, FileAttribute.Normal)
                If IO <> "" Then Kill(KString)
                DP = " Start a New MDI-Report.csv file. "
                FileClose(1)
                FileOpen(1, KString, OpenMode.Append)
                KString = "Symbol, MDI, (3 - 12), (4 - 16), (5 - 20), (6 - 24), (7 - 28), (8 - 32), (9 - 36), (10 - 40), (11 - 44), (12 - 48), (13 - 52)"
                PrintLine(1, KString)
                FileClose(1)
            End If

            DP = " Load the symbol array. "
            ' The symbol loop below reads gSymbolArray from index 1 to gSymbolCount after this
            ' call.
            LoadGlobalSymbolsArray()


        Catch ex As Exception
            gE = "Error in sub " & section & vbCrLf & "Section = " & DP & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try

            ' An exception inside this loop ends the scan of the remaining symbols, because the
            ' Catch sits outside the For. Control then goes to the loop-repeat check at the end.
            For SymbolLoop As Long = 1 To gSymbolCount
                gSymbol = gSymbolArray(SymbolLoop)

                RampForm1.ProgressBar1.Minimum = 0
                RampForm1.ProgressBar1.Maximum = 100
                ' The bar shows the share of symbols reached. For example, symbol 3 of 8 gives
                ' 37.5, which CInt rounds to 38.
                RampForm1.ProgressBar1.Value = CInt(SymbolLoop / gSymbolCount * 100)

                ChartHeaderLine = ""
                DP = " Display the symbol And index number. "
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
                ' DoEvents lets the window repaint the new labels and run pending events before
                ' gAbort is checked. Without it the form would not update during a long scan.
                Application.DoEvents()

                DP = " Check for Abort Command. "
                ' Exit Sub here also skips the loop-repeat check at the end, so an abort stops a
                ' looping scan as well.
                If gAbort = True Then
                    Onfile = "Scan Stopped"
                    Exit Sub
                End If

                DP = "Initialize Variables"
                ' Liner is reset to 150 before any chart is built. This value is only a starting
                ' point for the symbol.
                Liner = 300

                DP = " List of Required Global Values for data call. "
                DP = "GetChartData"
                gSymbolIndex = SymbolLoop
                gCompanyName = ""
                ' The history request asks for 1000 bars. gSymbolIndex, gPeriod and the other
                ' globals set here are inputs that LoadHistDataArrays reads.
                gBarsRequested = 1000
                gPeriod = GetTimeFrame(gSymbol)
                ' gE is set to "0" before loading, so any other value after the call marks a
                ' failed load for this symbol.
                gE = "0"
                LoadHistDataArrays()

                DP = " Skip Symbol if a historical data error was returned. "
                ' Failed or skipped symbols jump past the bars-back loop to the end-of-symbol
                ' step, so no chart files are written for them.
                If gE <> "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo BypassChartMaker
                End If
                DP = " Skip Symbol if less than 300 bars were returned. "
                ' gBarsRequested is read again after the load. Fewer than 210 bars skips the
                ' symbol, since the Stochastics, simple RSI and CCI branches read bars up to 210.
                If gBarsRequested < 210 Then GoTo BypassChartMaker

                ' Stochastics is built in three passes over 210 bars: raw %K, a first average,
                ' then a second average that becomes indexvalue. With settings 14, 3, 3 the passes
                ' fill bars 1–196, 1–193 and 1–190, and SavebarNumber ends at 190.
                If radStochastics.Checked Then
                    DP = " Calculate Raw Unsmoothed Stochastic "
                    BarsBack = 210
                    stochSlow = Val(txtStochSet1.Text)
                    stochSlowD = Val(txtStochSet2.Text)
                    stochKSlow = Val(txtStochSet3.Text)
                    stochrange = stochSlow + stochSlowD + stochKSlow
                    ' Each raw value looks at stochSlow bars, from bar Y toward older bars.
                    ' LowStoch starts at 32000 and HighStoch at 0, so values of L above 32000 or H
                    ' below 0 would not register.
                    For Y = 1 To (BarsBack - stochSlow)
                        LowStoch = 32000
                        'Find the highest and lowest price over the Y to Y + stochSlow bars.
                        HighStoch = 0
                        For TI = Y To (Y + stochSlow - 1)
                            If L(TI) < LowStoch Then LowStoch = L(TI)
                            If H(TI) > HighStoch Then HighStoch = H(TI)
                        Next TI
                        ' Calculate the Raw Unsmoothed Stochastic value for bar Y. 
                        If HighStoch = LowStoch Then
                            StochRaw(Y) = 0
                        Else
                            StochRaw(Y) = ((C(Y) - LowStoch) / (HighStoch - LowStoch)) * 100
                        End If
                    Next Y


                    DP = " Smooth Stochastic First Time. "
                    ' Stopping stochSlowD bars earlier keeps the averaging window inside the range
                    ' of raw values filled above.
                    For Y = 1 To (BarsBack - stochSlow - stochSlowD)
                        ' Calculate the Simple Moving Average of the Raw Unsmoothed Stochastic. 
                        Dsma = 0
                        For TI = Y To (Y + stochSlowD - 1)
                            Dsma = Dsma + StochRaw(TI)
                        Next TI
                        ' The following is the bar of the SMA for "D"
                        SMA_D(Y) = Dsma / stochSlowD
                    Next Y

                    DP = " Smooth Stochastic 2nd time to make a Signal Line. "
                    ' The second average reads SMA_D over stochKSlow bars. Its last bar becomes
                    ' SavebarNumber, which bounds the divergence searches.
                    For Y = 1 To (BarsBack - stochSlow - stochSlowD - stochKSlow)
                        ' Calculate the Simple Moving Average of the "D" line. 
                        Ksma = 0
                        For TI = Y To (Y + stochKSlow - 1)
                            Ksma = Ksma + SMA_D(TI)
                        Next TI
                        ' The following is the bar of the SMA for "K".
                        StochKsmoothed(Y) = Ksma / stochKSlow
                        indexvalue(Y) = StochKsmoothed(Y)
                        SavebarNumber = Y
                    Next Y
                End If

                ' RSI has two base methods: Wilder-smoothed over the whole history, or a plain sum
                ' over a 210-bar span. Either result can then get an extra simple average from the
                ' second setting.
                If radRSI.Checked Then
                    DP = " Calculate Wilder's RSI "
                    ' StartBar leaves room for one RSI period of older bars. With 1000 bars and
                    ' period 14 it is 986. The symbol is skipped when this falls under 210.
                    StartBar = CInt(gBarsRequested - Val(txtRSISet1.Text))
                    RSIPeriod = CInt(Val(txtRSISet1.Text))
                    If StartBar < 210 Then GoTo BypassChartMaker

                    If radSmoothedRSI.Checked Then

                        DP = " Calculate The base bar moving averages for a RSI with Wilders Smoothing. "
                        sumGain = 0
                        sumLoss = 0
                        ' The seed sums gains and losses over the period's bars, oldest first.
                        ' With StartBar 986 and period 14, k runs from 999 down to 986 and reads
                        ' up to C(1000). Equal closes add nothing to either sum.
                        For k = StartBar + RSIPeriod - 1 To StartBar Step -1
                            If C(k) > C(k + 1) Then sumGain = sumGain + (C(k) - C(k + 1))
                            If C(k) < C(k + 1) Then sumLoss = sumLoss + (C(k + 1) - C(k))
                        Next k
                        avgGain(StartBar) = sumGain / RSIPeriod
                        avgLoss(StartBar) = sumLoss / RSIPeriod

                        DP = "Calculate the exponential average gain array for the RSI with Wilders Smoothing. "
                        ' Wilder's recursion keeps (period − 1) parts of the previous average and
                        ' adds one part of the new change. For example, with period 14, a previous
                        ' average gain of 1.0 and a change of 2 give (13 + 2) / 14 ≈ 1.0714. A
                        ' drop counts as a zero gain.
                        For Y = StartBar - 1 To 1 Step -1
                            changeGain = C(Y) - C(Y + 1)
                            If changeGain < 0 Then changeGain = 0
                            avgGain(Y) = ((avgGain(Y + 1) * (RSIPeriod - 1)) + changeGain) / RSIPeriod
                        Next Y

                        DP = "Calculate the exponential average loss array for the RSI with Wilders Smoothing. "
                        ' The loss average uses the same recursion with the change reversed, so a
                        ' rise counts as a zero loss.
                        For Y = StartBar - 1 To 1 Step -1
                            changeLoss = C(Y + 1) - C(Y)
                            If changeLoss < 0 Then changeLoss = 0
                            avgLoss(Y) = ((avgLoss(Y + 1) * (RSIPeriod - 1)) + changeLoss) / RSIPeriod
                        Next Y

                        DP = " Build the smoothed RSI array. "
                        For Y = StartBar To 1 Step -1
                            ' With an average gain of 2 and an average loss of 1, RS is 2 and the
                            ' RSI is 100 − 100/3 ≈ 66.67.
                            RSImix = avgGain(Y)
                            RSImiy = avgLoss(Y)
                            ' The loss average is floored at 0.00001 so that a run with no losses
                            ' gives a very large RS and an RSI just under 100, instead of a
                            ' division by zero.
                            If RSImiy < 0.00001 Then RSImiy = 0.00001
                            ' Calculate the Relative Strength.
                            RS = RSImix / RSImiy
                            ' Calculate the RSI.
                            rsiValue = 100 - (100 / (1 + RS))
                            RSIArray(Y) = rsiValue
                            indexvalue(Y) = rsiValue
                        Next
                        ' The smoothed RSI is valid from bar 1 to StartBar, so divergence searches
                        ' may run that far back.
                        SavebarNumber = StartBar

                    End If

                    ' The simple RSI recomputes the sums over a fresh window for every bar, with
                    ' no carry-over. With period 14, StartBar is 196, and the first window reads
                    ' C(209) against C(210).
                    If radSimpleRSI.Checked Then

                        DP = "Calculate a Simple Wilder's RSI without Wilders Smoothing. "
                        BarsBack = 210
                        StartBar = CInt(BarsBack - Val(txtRSISet1.Text))
                        RSIPeriod = CInt(Val(txtRSISet1.Text))
                        'Build the simple RSI Array.
                        For Y = StartBar To 1 Step -1
                            funX = 0
                            funY = 0
                            For k = (Y + RSIPeriod - 1) To Y Step -1
                                weight = 1
                                If C(k) > C(k + 1) Then funX = funX + (weight * (C(k) - C(k + 1)))
                                If C(k) < C(k + 1) Then funY = funY + (weight * (C(k + 1) - C(k)))
                            Next k
                            ' Check for divide by zero error.
                            If funY = 0 Then funY = 0.001
                            ' When there were no losses, funY is set to 0.001. For example, total
                            ' gains of 5 then give RS = 5000 and an RSI of about 99.98.
                            RSI_RS = funX / funY
                            RSIArray(Y) = 100 - (100 / (1 + RSI_RS))
                            indexvalue(Y) = RSIArray(Y)
                        Next
                        SavebarNumber = StartBar

                    End If

                    DP = " Smooth RSI with RSI 2nd Setting. "
                    ' A second setting above 1 replaces indexvalue with a simple average of
                    ' RSImult RSI values, from bar Y toward older bars. With setting 3 and
                    ' StartBar 196, bars 1–193 are filled and SavebarNumber becomes 193.
                    If Val(txtRSISet2.Text) > 1 Then
                        RSImult = CInt(Val(txtRSISet2.Text))
                        SavebarNumber = StartBar - RSImult
                        For Y = StartBar - RSImult To 1 Step -1
                            funX = 0
                            For TI = Y + RSImult - 1 To Y Step -1
                                funX = funX + RSIArray(TI)
                            Next
                            RSIsmoothedArray(Y) = funX / RSImult
                            indexvalue(Y) = RSIsmoothedArray(Y)
                        Next
                    End If

                End If

                ' CCI compares each bar's typical price with its moving average, scaled by the
                ' mean absolute deviation and the constant 0.015, over a span of 210 bars.
                If radCCI.Checked Then

                    DP = " Calculate the CCI Array. "
                    BarsBack = 210

                    'Calculate the Typical Price Array.
                    DP = " Calculate the TypicalPrice Array. "
                    For Y = 1 To BarsBack
                        TypicalPrice(Y) = (H(Y) + L(Y) + C(Y)) / 3
                    Next

                    'Calculate the TypicalPrice MA Array.
                    DP = " Calculate the TypicalPrice MA Array. "
                    avgPeriod = CInt(Val(txtCCISet1.Text))
                    avgPeriod2 = BarsBack
                    ' The moving averages come back in gMovingAverageArray. They are copied out at
                    ' once because later calls to GetMovingAverageArray reuse the same global.
                    GetMovingAverageArray(avgPeriod2, avgPeriod, "simple", "HLC/3")
                    For Y = 1 To BarsBack
                        TypicalPriceMA(Y) = gMovingAverageArray(Y)
                    Next

                    DP = " Claculate the CCI Array. "
                    ' The loop stops avgPeriod bars short of 210 so the deviation window stays
                    ' inside the typical-price array. With period 20, bars 1–190 are filled.
                    For Y = 1 To BarsBack - avgPeriod

                        DP = " Claculate the Mean Deviation. "
                        TotalDeviation = 0
                        ' Loop to calculate the deviationtotal value.
                        For k = Y To (Y + avgPeriod - 1)
                            ' Every price in the window is measured against the one average for
                            ' bar Y, not against each bar's own average.
                            SMADeviation = TypicalPrice(k) - TypicalPriceMA(Y)
                            TotalDeviation = TotalDeviation + Math.Abs(SMADeviation)
                        Next k
                        MeanDeviation = TotalDeviation / avgPeriod

                        DP = " Claculate the CCI "
                        ' For example, a typical price of 105, an average of 100 and a mean
                        ' deviation of 4 give 5 / 0.06 ≈ 83.33. A zero mean deviation divides by
                        ' zero in floating point, which gives an infinity or NaN rather than an
                        ' exception.
                        CCIarray(Y) = (TypicalPrice(Y) - TypicalPriceMA(Y)) / (0.015 * MeanDeviation)
                        indexvalue(Y) = CCIarray(Y)
                        SavebarNumber = Y
                    Next
                End If

                ' The MACD Index uses up to 2500 bars, fewer when the history is shorter. The
                ' simple branch bases its averaging length on this span.
                If radMACD_Index.Checked Then

                    BarsBack = 2500
                    If gBarsRequested < 2500 Then BarsBack = gBarsRequested

                    DP = " Create the Exponential MA Arrays for the MACD "
                    ' The exponential branch seeds each average at bar avgPeriod2 and recurses
                    ' toward bar 1. avgPeriod2 leaves room past the long period for the seed's
                    ' window.
                    If radMACDExponential.Checked Then
                        gMACD1 = CInt(Val(txtMACDSet1.Text))
                        gMACD2 = CInt(Val(txtMACDSet2.Text))
                        avgPeriod2 = gBarsRequested - gMACD2 - 1
                        ' The smoothing factor is 2 / (period + 1). A short period of 12 gives
                        ' about 0.1538, and the long period is recomputed before its pass.
                        Multiplier = 2 / (1 + gMACD1)

                        DP = " Short Exp. MA "
                        ShortMA(avgPeriod2) = GetSimpleMovingAvg(avgPeriod2, gMACD1, "close")
                        For Y = avgPeriod2 - 1 To 1 Step -1
                            ' Each step moves the previous average toward the new C value by the
                            ' factor. With a previous 100, a C of 110 and a factor of 0.1538, the
                            ' result is about 101.54.
                            ShortMA(Y) = ((C(Y) - ShortMA(Y + 1)) * Multiplier) + ShortMA(Y + 1)
                        Next

                        DP = " Long Exp. MA "
                        Multiplier = 2 / (1 + gMACD2)
                        LongMA(avgPeriod2) = GetSimpleMovingAvg(avgPeriod2, gMACD2, "close")
                        For Y = avgPeriod2 - 1 To 1 Step -1
                            LongMA(Y) = ((C(Y) - LongMA(Y + 1)) * Multiplier) + LongMA(Y + 1)
                        Next
                    End If

                    DP = " Create the Simple MA Arrays for the Simple MACD "
                    ' The simple branch calls GetMovingAverageArray twice. avgPeriod2 is left at
                    ' BarsBack minus the long period, so the MACD loop below covers only bars
                    ' where both averages were filled.
                    If radMACDSimple.Checked Then

                        DP = " Calculate the Simple MA Array the first MACD Setting. "

                        DP = " Build the ShortMA array. "
                        avgPeriod = CInt(Val(txtMACDSet1.Text))
                        avgPeriod2 = BarsBack - avgPeriod
                        GetMovingAverageArray(avgPeriod2, avgPeriod, "simple", "close")
                        For Y = 1 To avgPeriod2
                            ShortMA(Y) = gMovingAverageArray(Y)
                        Next

                        DP = " Build the LongMA array. "
                        avgPeriod = CInt(Val(txtMACDSet2.Text))
                        avgPeriod2 = BarsBack - avgPeriod
                        GetMovingAverageArray(avgPeriod2, avgPeriod, "simple", "close")
                        For Y = 1 To avgPeriod2
                            LongMA(Y) = gMovingAverageArray(Y)
                        Next

                    End If

                    DP = " Build the MACD array. "
                    ' The MACD line is the short average minus the long average. Its last valid
                    ' bar becomes SavebarNumber.
                    For Y = 1 To avgPeriod2
                        MACDDiv(Y) = ShortMA(Y) - LongMA(Y)
                        indexvalue(Y) = MACDDiv(Y)
                        SavebarNumber = avgPeriod2
                    Next

                    DP = " Find the highest and lowest MACD Values. "
                    ' The extremes start at ±10000. If every MACD value is negative, highestMACD
                    ' stays at −10000, and if every value is positive, lowestMACD stays at 10000.
                    highestMACD = -10000
                    lowestMACD = 10000
                    For Y = 1 To avgPeriod2
                        If MACDDiv(Y) > highestMACD Then highestMACD = MACDDiv(Y)
                        If MACDDiv(Y) < lowestMACD Then lowestMACD = MACDDiv(Y)
                    Next Y

                    DP = " Build the MACD Index array. "
                    ' Positive values are scaled against the highest MACD into 50–100, and
                    ' negative ones against the lowest into 0–50. With a highest of 2, a value of
                    ' 1 maps to 75. With a lowest of −4, a value of −2 maps to 25. A value of
                    ' exactly zero maps to 0.
                    For Y = 1 To avgPeriod2
                        If MACDDiv(Y) = 0 Then HJY(Y) = 0
                        If MACDDiv(Y) > 0 Then HJY(Y) = 50 + ((MACDDiv(Y) / highestMACD) * 50)
                        If MACDDiv(Y) < 0 Then HJY(Y) = 50 - ((MACDDiv(Y) / lowestMACD) * 50)
                        indexvalue(Y) = HJY(Y)
                    Next Y

                End If

                ' MDI counts MACD divergences over eleven simple-average settings. Each bar scores
                ' +1 per bullish hit and −1 per bearish hit, and one report row is written per
                ' symbol.
                If radMACD_Div_Index.Checked Then
                    MDIRecord = ""
                    BarsBack = 1000
                    If gBarsRequested < 1000 Then BarsBack = gBarsRequested
                    ' The scores are cleared for this symbol's bars because the array keeps values
                    ' across symbols.
                    For Y = 1 To BarsBack
                        mdiarray(Y) = 0
                    Next Y

                    'Test each of the 11 MDI settings.
                    For x = 3 To 13

                        'Calculate the long MACD setting.
                        y3 = x * 4

                        'Start strings for MDI database record output.
                        MDIString = ""

                        DP = " Calculate the Simple MA Array the first MACD Setting. "

                        DP = " Build the ShortMA array. "
                        ' Each pass uses a short period of x and a long period of 4x, so passes x
                        ' = 3 to 13 match the header columns (3 - 12) to (13 - 52). The MACD is
                        ' rebuilt from scratch on every pass.
                        avgPeriod = x
                        avgPeriod2 = BarsBack - avgPeriod
                        GetMovingAverageArray(avgPeriod2, avgPeriod, "simple", "close")
                        For Y = 1 To avgPeriod2
                            ShortMA(Y) = gMovingAverageArray(Y)
                        Next

                        DP = " Build the LongMA array. "
                        avgPeriod = y3
                        avgPeriod2 = BarsBack - avgPeriod
                        GetMovingAverageArray(avgPeriod2, avgPeriod, "simple", "close")
                        For Y = 1 To avgPeriod2
                            LongMA(Y) = gMovingAverageArray(Y)
                        Next

                        DP = " Build the MACD array. "
                        For Y = 1 To avgPeriod2
                            MACDDiv(Y) = ShortMA(Y) - LongMA(Y)
                        Next

                        DP = " Test each Bar for Bullish Divergence. "
                        ' Stopping 60 bars short of the last MACD bar leaves room for the searches
                        ' that run older from each tested bar.
                        For Y = 1 To (avgPeriod2 - 60)

                            DP = " Find the lowest MACD Value and Bar. "
                            ' Starting at bar Y, the search walks older bars while the MACD stays
                            ' at or below zero and keeps the lowest value. It stops at the first
                            ' positive value.
                            lowestMACDValue = 10000
                            lowestMACDBar = ChDis
                            For k = Y To avgPeriod2
                                If MACDDiv(k) > 0 Then Exit For
                                If MACDDiv(k) < lowestMACDValue Then
                                    lowestMACDValue = MACDDiv(k)
                                    lowestMACDBar = k
                                End If
                            Next k

                            DP = " The lowest point must be over 4 bars back. "
                            ' The trough must sit at least four bars older than Y, so a dip at or
                            ' next to the tested bar does not count.
                            If lowestMACDBar >= (Y + 4) Then

                                DP = " Find the lowest close price bar. "
                                lowestCloseValue = 10000
                                ' The lowest C is taken over the trough bar and the four older
                                ' bars, skipping indexes past avgPeriod2.
                                For k = CInt(lowestMACDBar) To CInt(lowestMACDBar + 4)
                                    If k > avgPeriod2 Then Continue For
                                    If C(k) < lowestCloseValue Then
                                        lowestCloseValue = C(k)
                                        lowestCloseBar = k
                                    End If
                                Next k

                                DP = " Find the closing price change. "
                                closeDiff = C(Y) - lowestCloseValue

                                DP = " Find the macd change. "
                                macdDiff = MACDDiv(Y) - lowestMACDValue

                                DP = " Filters for Bullish Divergence. "
                                ' A bullish hit needs C at bar Y below that trough-area low while
                                ' the MACD at Y is above its trough. For example, C 48 against 50
                                ' with MACD −0.2 against −0.9 scores +1.
                                If closeDiff < 0 Then
                                    If macdDiff > 0 Then
                                        mdiarray(Y) = mdiarray(Y) + 1
                                        DP = " Set MDIString value to +1 for current bar (j = 1)"
                                        ' MDIString records this setting's result for bar 1 only,
                                        ' which becomes one report column.
                                        If Y = 1 Then MDIString = "+1"

                                    End If
                                End If
                            End If

                            DP = " Test for Bearish MACD Divergence. "

                            DP = " Find the highest MACD Value and Bar. "
                            ' The peak search mirrors the trough search. It walks older bars while
                            ' the MACD stays at or above zero and stops at the first negative
                            ' value.
                            highestMACDValue = -1000
                            highestMACDBar = ChDis
                            For k = Y To avgPeriod2
                                If MACDDiv(k) < 0 Then Exit For
                                If MACDDiv(k) > highestMACDValue Then
                                    highestMACDValue = MACDDiv(k)
                                    highestMACDBar = k
                                End If
                            Next k

                            DP = " The Highest point must be over 4 bars back. "
                            ' Continue For skips the bearish test for this bar. The bullish score
                            ' already added for Y stays.
                            If highestMACDBar < (Y + 4) Then Continue For

                            DP = " Find the highest close price bar. "
                            highestCloseValue = -10000
                            For k = CInt(highestMACDBar) To CInt(highestMACDBar + 4)
                                If k > avgPeriod2 Then Continue For
                                If C(k) > highestCloseValue Then
                                    highestCloseValue = C(k)
                                    highestCloseBar = k
                                End If
                            Next k

                            DP = " Find the closing price change. "
                            closeDiff = C(Y) - highestCloseValue

                            DP = " Find the IndexLine change. "
                            macdDiff = MACDDiv(Y) - highestMACDValue

                            DP = " Check for Bearish MACD Divergence. "
                            ' A bearish hit needs C at bar Y above the peak-area high while the
                            ' MACD at Y is below its peak, and it subtracts 1.
                            If closeDiff > 0 Then
                                If macdDiff < 0 Then
                                    mdiarray(Y) = mdiarray(Y) - 1
                                    DP = " Set MDIString value to -1 for current bar (j = 1)"
                                    ' When bar 1 scores both ways on one setting, this "-1"
                                    ' replaces the earlier "+1" in its report column.
                                    If Y = 1 Then MDIString = "-1"

                                End If
                            End If

                        Next Y

                        DP = " Add blank, +1 or -1 to MDIRecord for MDI-Report.csv"
                        ' Each setting adds one column, which is blank when bar 1 had no hit, so a
                        ' row always has eleven setting fields.
                        MDIRecord = MDIRecord & MDIString & ","

                    Next x
                    ' After the loop, avgPeriod2 holds the last pass's value, BarsBack − 52.
                    ' Multiplying by 9 spreads the −11 to +11 net score to −99 to +99, inside the
                    ' fixed −100 to 100 chart range.
                    For Y = 1 To avgPeriod2
                        indexvalue(Y) = mdiarray(Y) * 9
                        SavebarNumber = avgPeriod2
                    Next Y

                    DP = " Print  MDI-Report.csv file. "
                    ' Row layout: symbol, bar 1's scaled score, then the eleven setting columns.
                    MDIRecord = gSymbol & "," & Format((mdiarray(1) * 9), "0.00") & "," & MDIRecord

                    FileClose(1)
                    FileOpen(1, gAPF & "\output\MDI-Report.csv", OpenMode.Append)
                    PrintLine(1, MDIRecord)
                    FileClose(1)

                End If

                ' The bars-back box is limited to 1–20. The changed text stays in the box.
                If Val(txtBarsBack.Text) > 20 Then txtBarsBack.Text = 20
                If Val(txtBarsBack.Text) < 1 Then txtBarsBack.Text = 1

                ' Bars are tested from 1 upward. The first bar that passes a test builds the chart
                ' and leaves this loop, so a symbol gets at most one chart, for its most recent
                ' matching bar.
                For ChDis = 1 To Val(txtBarsBack.Text)

                    DP = " Initializing in bars Back Loop. "
                    Dim datagood As Boolean = False
                    ChartHeaderLine = ""
                    DP = " Show all charts. "
                    ' With show-all ticked, every loaded symbol is charted at bar 1 with the index
                    ' name as its header, and no criteria are tested.
                    If (chkShowAllCharts.Checked) Then
                        ChartHeaderLine = IndexString
                    Else

                        DP = " Test values under a line. "
                        If chkValueUnder.Checked Then
                            ' The tests run in order — under, over, crossing up, crossing down,
                            ' bullish, bearish — and the first one met sets the header and jumps
                            ' to chart building.
                            If indexvalue(ChDis) < Val(txtUnderValue.Text) Then
                                ChartHeaderLine = IndexString & " Under " & txtUnderValue.Text & " on Bar " & Trim(Str(ChDis))
                                GoTo Label4
                            End If
                        End If

                        DP = " Test values over a line. "
                        If chkValueOver.Checked Then
                            If indexvalue(ChDis) > Val(txtOverValue.Text) Then
                                ChartHeaderLine = IndexString & " Over " & txtOverValue.Text & " on Bar " & Trim(Str(ChDis))
                                GoTo Label4
                            End If
                        End If

                        DP = " Test values crossing up through a line. "
                        If chkCrossingUp.Checked Then
                            ' A crossing up needs the older bar at or below the level and this bar
                            ' above it. For example, with level 30, bar 2 at 28 and bar 1 at 32
                            ' match on bar 1.
                            If indexvalue(ChDis + 1) <= Val(txtUpThroughValue.Text) Then
                                If indexvalue(ChDis) > Val(txtUpThroughValue.Text) Then
                                    ChartHeaderLine = IndexString & " Crossed Up Through " & txtUpThroughValue.Text & " on Bar " & Trim(Str(ChDis))
                                    GoTo Label4
                                End If
                            End If
                        End If

                        DP = " Test values crossing down through a line. "
                        If chkCrossingDown.Checked Then
                            If indexvalue(ChDis + 1) >= Val(txtDownThroughValue.Text) Then
                                If indexvalue(ChDis) < Val(txtDownThroughValue.Text) Then
                                    ChartHeaderLine = IndexString & " Crossed Down Through " & txtDownThroughValue.Text & " on Bar " & Trim(Str(ChDis))
                                    GoTo Label4
                                End If
                            End If
                        End If

                        DP = " Test for Bullish Divergence. "
                        ' Bullish divergence looks for an index trough at or below the centre
                        ' line, at least four bars older than ChDis. Price must then be lower at
                        ' ChDis than near that trough while the index is higher.
                        If (chkBullishDivergence.Checked) Then

                            DP = " Find the lowest index line Value and Bar. "
                            lowestValue = 10000
                            lowestBar = ChDis
                            ' The search walks older bars up to SavebarNumber and stops at the
                            ' first value above the centre line. lowestBar stays at ChDis when
                            ' ChDis itself is above the line.
                            For Y = ChDis To SavebarNumber
                                If indexvalue(Y) > CenterLineValue Then Exit For
                                If indexvalue(Y) < lowestValue Then
                                    lowestValue = indexvalue(Y)
                                    lowestBar = Y
                                End If
                            Next Y

                            DP = " The lowest point must be over 4 bars back. "
                            ' Every failed check jumps to Label1, so the bearish test still runs
                            ' for this bar.
                            If lowestBar < (ChDis + 4) Then GoTo Label1

                            DP = " Check if Index First Value is below required min value "
                            ' Each bound applies only when its box holds a nonzero value. The
                            ' first pair limits the trough value and the second pair limits the
                            ' value at ChDis.
                            If Not Val(txtBullFirstMin.Text) = 0 Then
                                If lowestValue < Val(txtBullFirstMin.Text) Then GoTo Label1
                            End If

                            DP = " Check if Index First Value is above required max value "
                            If Not Val(txtBullFirstMax.Text) = 0 Then
                                If lowestValue > Val(txtBullFirstMax.Text) Then GoTo Label1
                            End If

                            DP = " Check if Index Current Value is below required min value "
                            If Not Val(txtBullCurrentMin.Text) = 0 Then
                                If indexvalue(ChDis) < Val(txtBullCurrentMin.Text) Then GoTo Label1
                            End If

                            DP = " Check if Index Current Value is above required max value "
                            If Not Val(txtBullCurrentMax.Text) = 0 Then
                                If indexvalue(ChDis) > Val(txtBullCurrentMax.Text) Then GoTo Label1
                            End If

                            DP = " Find the lowest close price bar. "
                            lowestCloseValue = 10000
                            ' lowestCloseBar is kept for the chart markers drawn later. It is not
                            ' updated when no C within the range is under 10000.
                            For Y = lowestBar To (lowestBar + 4)
                                If Y > SavebarNumber Then Continue For
                                If C(Y) < lowestCloseValue Then
                                    lowestCloseValue = C(Y)
                                    lowestCloseBar = Y
                                End If
                            Next Y

                            DP = " Is the current bar a new low? "
                            ' The new-low filter fails when any bar from ChDis to lowestCloseBar
                            ' has an L below L(ChDis).
                            If chkMDINewLow.Checked Then
                                filternewlow = True
                                For Y = ChDis To lowestCloseBar
                                    If L(ChDis) > L(Y) Then filternewlow = False
                                Next Y
                                If filternewlow = False Then GoTo Label1
                            End If

                            DP = " Is the current bar a Hammer? "
                            ' The part of the H-to-L span below the lower of O and C must be at
                            ' least 40%. For example, H 110, L 100, O 108 and C 109 give (108 −
                            ' 100) / 10 = 0.8, which passes.
                            If chkMDIHammer.Checked Then
                                openclose = C(ChDis)
                                If O(ChDis) < C(ChDis) Then openclose = O(ChDis)
                                hammer = (openclose - L(ChDis)) / (H(ChDis) - L(ChDis))
                                If hammer < 0.4 Then GoTo Label1
                            End If

                            DP = " Find the closing price change. "
                            closeDiff = C(ChDis) - lowestCloseValue

                            DP = " Find the IndexLine change. "
                            macdDiff = indexvalue(ChDis) - lowestValue

                            DP = " Filters for Bullish Divergence. "
                            ' For example, C(ChDis) 47 against a trough-area low of 50, with the
                            ' index at 35 against a trough of 22, sets the bullish header.
                            If closeDiff < 0 Then
                                If macdDiff > 0 Then
                                    ChartHeaderLine = IndexString & " Bullish Divergence  on Bar " & Trim(Str(ChDis))
                                    GoTo Label4
                                End If
                            End If

                        End If
' Bearish divergence mirrors the bullish test: an index peak at or above the centre line at least
' four bars older than ChDis, with price higher but the index lower at ChDis.
Label1:
                        DP = " Test for Bearish Divergence. "
                        If chkBearishDivergence.Checked Then

                            DP = " Find the highest index line Value and Bar. "
                            highestValue = -1000
                            highestBar = ChDis
                            ' The search stops at the first value below the centre line.
                            ' highestBar stays at ChDis when the search finds nothing older.
                            For Y = ChDis To SavebarNumber
                                If indexvalue(Y) < CenterLineValue Then Exit For
                                If indexvalue(Y) > highestValue Then
                                    highestValue = indexvalue(Y)
                                    highestBar = Y
                                End If
                            Next Y

                            DP = " The Highest point must be over 4 bars back. "
                            If highestBar < (ChDis + 4) Then GoTo Label2

                            DP = " Bear-Check if Index First Value is below required min value "
                            If Not Val(txtBearFirstMin.Text) = 0 Then
                                If highestValue < Val(txtBearFirstMin.Text) Then GoTo Label2
                            End If

                            DP = " Bear-Check if Index First Value is above required max value "
                            If Not Val(txtBearFirstMax.Text) = 0 Then
                                If highestValue > Val(txtBearFirstMax.Text) Then GoTo Label2
                            End If

                            DP = " Bear-Check if Index Current Value is below required min value "
                            If Not Val(txtBearCurrentMin.Text) = 0 Then
                                If indexvalue(ChDis) < Val(txtBearCurrentMin.Text) Then GoTo Label2
                            End If

                            DP = " Bear-Check if Index Current Value is above required max value "
                            If Not Val(txtBearCurrentMax.Text) = 0 Then
                                If indexvalue(ChDis) > Val(txtBearCurrentMax.Text) Then GoTo Label2
                            End If

                            DP = " Find the highest close price bar. "
                            highestCloseValue = -10000
                            For Y = highestBar To (highestBar + 4)
                                If Y > SavebarNumber Then Continue For
                                If C(Y) > highestCloseValue Then
                                    highestCloseValue = C(Y)
                                    highestCloseBar = Y
                                End If
                            Next Y

                            DP = " Is the current bar a new high? "
                            ' The new-high filter fails when any bar from ChDis to highestCloseBar
                            ' has an H above H(ChDis).
                            If chkMDINewHigh.Checked Then
                                filternewhigh = True
                                For Y = ChDis To highestCloseBar
                                    If H(ChDis) < H(Y) Then filternewhigh = False
                                Next Y
                                If filternewhigh = False Then GoTo Label2
                            End If


                            DP = " Is the current bar a Shooting Star? "
                            ' The part of the span above the higher of O and C must be at least
                            ' 40%. For example, H 110, L 100, O 101 and C 102 give (110 − 102) /
                            ' 10 = 0.8, which passes.
                            If chkMDIShootingStar.Checked Then
                                openclose = C(ChDis)
                                If O(ChDis) > C(ChDis) Then openclose = O(ChDis)
                                hammer = (H(ChDis) - openclose) / (H(ChDis) - L(ChDis))
                                If hammer < 0.4 Then GoTo Label2
                            End If

                            DP = " Find the closing price change. "
                            closeDiff = C(ChDis) - highestCloseValue

                            DP = " Find the IndexLine change. "
                            macdDiff = indexvalue(ChDis) - highestValue

                            DP = " Filters for Bearish Divergence. "
                            If closeDiff > 0 Then
                                If macdDiff < 0 Then
                                    ChartHeaderLine = IndexString & " Bearish Divergence  on Bar " & Trim(Str(ChDis))
                                    GoTo Label4
                                End If
                            End If

                        End If
' Reaching here means no test passed for this bar, so the loop moves on to the next bar.
Label2:
                        GoTo NextChartDis
                    End If

' Chart building starts here with ChartHeaderLine set. The text of the header decides which
' annotation blocks below run.
Label4:

                    DP = " Find YMax and YMin over the data window. "
                    ' The price range covers up to 150 bars and is widened by 5% at each end. For
                    ' example, an H of 110 and an L of 100 give 110.5, then 100 − 0.05 × 10.5 =
                    ' 99.475, because the low uses the already-widened high.
                    MainChartHi = 0
                    MainChartLo = 100000
                    Liner = 150
                    If Liner > UBound(C) Then Liner = UBound(C)
                    For Y = 1 To Liner
                        If H(Y) > MainChartHi Then MainChartHi = H(Y)
                        If L(Y) < MainChartLo Then MainChartLo = L(Y)
                    Next
                    NewchartHi = MainChartHi
                    NewchartLo = MainChartLo
                    '5% offset of from highest and lowest
                    NewchartHi = NewchartHi + (0.05) * (NewchartHi - NewchartLo)
                    NewchartLo = NewchartLo - (0.05) * (NewchartHi - NewchartLo)

                    DP = " Find BottomChartYMax and BottomChartYMin over the data window. "
                    MainChartHi = 0
                    MainChartLo = 100000
                    Liner = 150
                    If Liner > UBound(C) Then Liner = UBound(C)
                    ' The bottom range is the rounded extreme of indexvalue over the same bars.
                    ' CInt uses banker's rounding, so 87.5 becomes 88.
                    For Y = 1 To Liner
                        If indexvalue(Y) > MainChartHi Then MainChartHi = indexvalue(Y)
                        If indexvalue(Y) < MainChartLo Then MainChartLo = indexvalue(Y)
                    Next
                    BottomChartYMax = CInt(MainChartHi)
                    BottomChartYMin = CInt(MainChartLo)
                    ' The 0–100 indexes and MDI replace the measured range with fixed bounds. Only
                    ' CCI keeps the data-driven range.
                    If IndexString = "Stochastics" Or IndexString = "RSI" Or IndexString = "MACD Index" Then
                        BottomChartYMax = 100
                        BottomChartYMin = 0
                    End If

                    If IndexString = "MDI" Then
                        BottomChartYMax = 100
                        BottomChartYMin = -100
                    End If

                    DP = " Open pattern's Symbol.dat file. "
                    ' The .dat annotation file is opened for append. A second bar of the same
                    ' symbol cannot reach here because the bars-back loop exits after one chart.
                    FSKname = FileNameEncode(gSymbol)
                    KString = gAPF & "\tempdatap\" & FSKname & ".dat"
                    FileClose(1)
                    FileOpen(1, KString, OpenMode.Append)

                    DP = " Add SubHeading Annotation. "
                    KString = ChartHeaderLine
                    ' The annotation rows are comma-separated: a keyword, a colour or empty field,
                    ' then values, with "nul" in fields not used.
                    PrintLine(1, "subhead, vbGreen," & KString & ", nul, nul, nul, nul,")

                    DP = " Add  YMax to the .Dat File."
                    KString = "YMax,," & Format(NewchartHi, "0.0000000000") & ",nul,nul,nul,nul,"
                    PrintLine(1, KString)

                    DP = " Add  YMin to the .Dat File. "
                    KString = "YMin,," & Format(NewchartLo, "0.0000000000") & ",nul,nul,nul,nul,"
                    PrintLine(1, KString)

                    DP = " Add  BottomChartYMax to the .Dat File."
                    KString = "BottomChartYMax,," & Format(BottomChartYMax, "0.0000000000") & ",nul,nul,nul,nul,"
                    PrintLine(1, KString)

                    DP = " Add  BottomChartYMin to the .Dat File. "
                    KString = "BottomChartYMin,," & Format(BottomChartYMin, "0.0000000000") & ",nul,nul,nul,nul,"
                    PrintLine(1, KString)

                    DP = " Add Top Vertical Line at bar z. "
                    SP = "solid"
                    LU = Color.Gray.ToArgb
                    m1 = ChDis
                    ' A gray marker runs from 2.5% of the range above H(ChDis) to 5% below the
                    ' chart top. It is written only when its start lies between the bar's H and
                    ' that end.
                    YC = H(ChDis) + ((NewchartHi - NewchartLo) * 0.025)
                    m3 = ChDis
                    YP = NewchartHi - ((NewchartHi - NewchartLo) * 0.05)
                    If (YC > H(ChDis)) And (YC < YP) Then
                        KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",0,"
                        PrintLine(1, KString)
                        If YP < NewchartLo Then NewchartLo = YP
                        If YP > NewchartHi Then NewchartHi = YP
                    End If


                    DP = " Add Bottom Vertical Line at bar z. "
                    SP = "solid"
                    LU = Color.Gray.ToArgb
                    m1 = ChDis
                    ' The lower marker mirrors the upper one, running from below L(ChDis) down
                    ' toward 5% above the chart bottom.
                    YC = L(ChDis) - ((NewchartHi - NewchartLo) * 0.025)
                    m3 = ChDis
                    YP = NewchartLo + ((NewchartHi - NewchartLo) * 0.05)
                    If (YC < L(ChDis)) And (YC > YP) Then
                        KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",0,"
                        PrintLine(1, KString)
                        If YP < NewchartLo Then NewchartLo = YP
                        If YP > NewchartHi Then NewchartHi = YP
                    End If

                    FileClose(1)
                    ' z numbers this chart's line files from 1 and restarts for each chart, so the
                    ' files for one symbol are numbered in the order written.
                    z = 0
                    gBottomChartYLabel = IndexString

                    DP = " Output the index Line. "
                    z = z + 1
                    ' Each line file holds a name, the word "line", an ARGB colour, then one value
                    ' per bar for Liner bars.
                    FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                    FileClose(1)
                    FileOpen(1, FSi, OpenMode.Output)

                    PrintLine(1, IndexString)
                    PrintLine(1, "line")
                    PrintLine(1, CStr(Color.Red.ToArgb))
                    For Y = 1 To Liner
                        ' Values of exactly 100 are written as 99.9, and the change is also stored
                        ' back into indexvalue.
                        If indexvalue(Y) = 100 Then indexvalue(Y) = 99.9
                        PrintLine(1, Format((indexvalue(Y)), "0.0000000000"))
                    Next
                    FileClose(1)


                    ' Print a center Line at 50 or 0.
                    DP = " Output the index center Line. "
                    ' The centre line file repeats 50 or 0 for every bar.
                    z = z + 1
                    FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                    FileClose(1)
                    FileOpen(1, FSi, OpenMode.Output)

                    PrintLine(1, "Center Line")
                    PrintLine(1, "line")
                    PrintLine(1, CStr(Color.Black.ToArgb))
                    For Y = 1 To Liner
                        PrintLine(1, Format(CenterLineValue, "0"))
                    Next
                    FileClose(1)

                    DP = " Print Under and Over Chart Line Data. "
                    ' The search is case-sensitive, so only headers from the Under and Over tests
                    ' match these words.
                    Back = InStr(1, ChartHeaderLine, "Under", vbBinaryCompare)
                    Back2 = InStr(1, ChartHeaderLine, "Over", vbBinaryCompare)

                    If Back > 0 Or Back2 > 0 Then

                        If Back > 0 Then lineValue = CInt(Val(txtUnderValue.Text))
                        If Back2 > 0 Then lineValue = CInt(Val(txtOverValue.Text))

                        DP = " Define the MatchLineValue and Text Offset for Under and Over scan. "
                        ' The matching line mirrors the level around the centre. For example, RSI
                        ' under 30 gives 70, and CCI over 100 gives −100. For CCI with a bottom
                        ' range of −150 to 200, cu is 0.08 × 350 = 28.
                        If CenterLineValue = 0 Then
                            matchingLineValue = lineValue * -1
                            cu = CInt(0.08 * (BottomChartYMax - BottomChartYMin))
                            KString = KString
                        Else
                            matchingLineValue = 100 - lineValue
                            cu = 8
                        End If

                        DP = " Make Horizontal Line at LineValue. "
                        ' Two extra line files are added, one for the requested level and one for
                        ' its mirror, in gray.
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value")
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Gray.ToArgb))

                        For Y = 1 To Liner
                            PrintLine(1, Format(lineValue, "0"))
                        Next
                        FileClose(1)


                        DP = " Make Horizontal Line at MatchingLineValue.  "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Matching Line")
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Gray.ToArgb))
                        For Y = 1 To Liner
                            PrintLine(1, Format(matchingLineValue, "0"))
                        Next
                        FileClose(1)

                        DP = " Open the Symbol.DAT anotation file. "
                        FSKname = FileNameEncode(gSymbol)
                        KString = gAPF & "\tempdatap\" & FSKname & ".dat"
                        FileClose(1)
                        FileOpen(1, KString, OpenMode.Append)

                        DP = " Label the Horizontal Line at LineValue. "
                        HD = Format(lineValue, "0")
                        ColorString = Color.Black.ToArgb
                        prsi = 2
                        ' Each label sits cu units above its line. prsi, the value 2, fills the
                        ' label's position field.
                        lineStart = lineValue + cu
                        KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                        PrintLine(1, KString)

                        DP = " Label the Horizontal Line at MatchingLineValue. "
                        HD = Format(matchingLineValue, "0")
                        ColorString = Color.Black.ToArgb
                        prsi = 2
                        lineEnd = matchingLineValue + cu
                        KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineEnd, "0.0000000000") & ",nul, nul,1,"
                        PrintLine(1, KString)

                        DP = " Add Index Top Vertical Threshhold Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        ' The threshold markers at ChDis lie on the bottom chart: one from 7% of
                        ' its range above the index value up to the top bound, and one from 7%
                        ' below down to the bottom bound. Each is written only when it fits inside
                        ' those bounds.
                        YC = indexvalue(ChDis) + (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMax
                        If (YC > indexvalue(ChDis)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If


                        DP = " Add Index Bottom Vertical threshold Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        YC = indexvalue(ChDis) - (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMin
                        If (YC < indexvalue(ChDis)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If
                        FileClose(1)
                    End If

                    DP = " Print Crossed Up and Crossed Down Chart Line Data. "
                    ' Crossing headers get the same pair of level lines, labels and ChDis markers
                    ' as the Under and Over headers.
                    Back = InStr(1, ChartHeaderLine, "Crossed Down", vbBinaryCompare)
                    Back2 = InStr(1, ChartHeaderLine, "Crossed Up", vbBinaryCompare)
                    If Back > 0 Or Back2 > 0 Then

                        If Back > 0 Then lineValue = CInt(Val(txtDownThroughValue.Text))
                        If Back2 > 0 Then lineValue = CInt(Val(txtUpThroughValue.Text))

                        DP = " Define the MatchLineValue and Text Offset for crossing scan. "
                        If CenterLineValue = 0 Then
                            matchingLineValue = lineValue * -1
                            cu = CInt(0.08 * (BottomChartYMax - BottomChartYMin))
                            KString = KString
                        Else
                            matchingLineValue = 100 - lineValue
                            cu = 8
                        End If

                        DP = " Make Horizontal Crossing Line at LineValue. "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value")
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Gray.ToArgb))

                        For Y = 1 To Liner
                            PrintLine(1, Format(lineValue, "0"))
                        Next
                        FileClose(1)


                        DP = " Make Horizontal Crossing Line at MatchingLineValue.  "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Matching Line")
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Gray.ToArgb))
                        For Y = 1 To Liner
                            PrintLine(1, Format(matchingLineValue, "0"))
                        Next
                        FileClose(1)


                        DP = " Label the Horizontal Crossing Line at LineValue. "
                        FSKname = FileNameEncode(gSymbol)
                        KString = gAPF & "\tempdatap\" & FSKname & ".dat"
                        FileClose(1)
                        FileOpen(1, KString, OpenMode.Append)

                        DP = " Label the Horizontal Crossing Line at LineValue. "
                        HD = Format(lineValue, "0")
                        ColorString = Color.Black.ToArgb
                        prsi = 2
                        lineStart = lineValue + cu
                        KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                        PrintLine(1, KString)

                        DP = " Label the Horizontal Crossing Line at MatchingLineValue. "
                        HD = Format(matchingLineValue, "0")
                        ColorString = Color.Black.ToArgb
                        prsi = 2
                        lineEnd = matchingLineValue + cu
                        KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineEnd, "0.0000000000") & ",nul, nul,1,"
                        PrintLine(1, KString)

                        DP = " Add Index Top Vertical Crossing Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        YC = indexvalue(ChDis) + (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMax
                        If (YC > indexvalue(ChDis)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If


                        DP = " Add Index Bottom Vertical Crossing Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        YC = indexvalue(ChDis) - (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMin
                        If (YC < indexvalue(ChDis)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If
                        FileClose(1)
                    End If


                    ' ===============================================================================================================
                    DP = " Print Bullish Divergence Lines. "
                    ' A bullish header adds markers at lowestCloseBar on both price and index,
                    ' markers at ChDis on the index, fixed reference lines, and threshold lines
                    ' for the bounds in use.
                    Back = InStr(1, ChartHeaderLine, "Bullish Divergence", vbBinaryCompare)
                    If Back > 0 Then

                        FSKname = FileNameEncode(gSymbol)
                        KString = gAPF & "\tempdatap\" & FSKname & ".dat"
                        FileClose(1)
                        FileOpen(1, KString, OpenMode.Append)

                        DP = " Add Price Top Vertical Bull Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        ' lowestCloseBar still holds the value from the divergence test that just
                        ' passed for this bar.
                        m1 = lowestCloseBar
                        YC = H(lowestCloseBar) + ((NewchartHi - NewchartLo) * 0.025)
                        m3 = lowestCloseBar
                        YP = NewchartHi - ((NewchartHi - NewchartLo) * 0.05)
                        If (YC > H(lowestCloseBar)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",0,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        DP = " Add Price Bottom Vertical Bull Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = lowestCloseBar
                        YC = L(lowestCloseBar) - ((NewchartHi - NewchartLo) * 0.025)
                        m3 = lowestCloseBar
                        YP = NewchartLo + ((NewchartHi - NewchartLo) * 0.05)
                        If (YC < L(lowestCloseBar)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",0,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        DP = " Add Index Top Vertical Bull Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = lowestCloseBar
                        YC = indexvalue(lowestCloseBar) + (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = lowestCloseBar
                        YP = BottomChartYMax
                        If (YC > indexvalue(lowestCloseBar)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If


                        DP = " Add Index Bottom Vertical Bull Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = lowestCloseBar
                        YC = indexvalue(lowestCloseBar) - (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = lowestCloseBar
                        YP = BottomChartYMin
                        If (YC < indexvalue(lowestCloseBar)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        ' The ChDis markers show the bar that completed the divergence, beside the
                        ' markers at the older trough.
                        DP = " Add Index Top Vertical Bull Div z Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        YC = indexvalue(ChDis) + (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMax
                        If (YC > indexvalue(ChDis)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If


                        DP = " Add Index Bottom Vertical Bull Div z Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        YC = indexvalue(ChDis) - (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMin
                        If (YC < indexvalue(ChDis)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        FileClose(1)

                        'Print the 0 Line
                        DP = " Make Horizontal Line at 0. "
                        ' Four black reference lines are written at 0, −1, 100 and 101.
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))

                        For Y = 1 To Liner
                            PrintLine(1, "0")
                        Next
                        FileClose(1)

                        'Print the -1 Line
                        DP = " Make Horizontal Line at 0. "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))
                        For Y = 1 To Liner
                            PrintLine(1, "-1")
                        Next
                        FileClose(1)

                        'Print the 100 Line
                        DP = " Make Horizontal Line at 100. "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))

                        For Y = 1 To Liner
                            PrintLine(1, "100")
                        Next
                        FileClose(1)

                        'Print the 101 Line
                        DP = " Make Horizontal Line at 100. "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))
                        For Y = 1 To Liner
                            PrintLine(1, "101")
                        Next
                        FileClose(1)


                        DP = " Make Horizontal Line at txtBullFirstMin. "
                        ' Threshold lines are drawn only for positive bounds: blue for the trough
                        ' bounds and red for the current-value bounds.
                        If Val(txtBullFirstMin.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Blue.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBullFirstMin.Text), "0"))
                            Next
                            FileClose(1)
                        End If

                        DP = " Make Horizontal Line at txtBullFirstMax. "
                        If Val(txtBullFirstMax.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Blue.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBullFirstMax.Text), "0"))
                            Next
                            FileClose(1)
                        End If

                        DP = " Make Horizontal Line at txtBullCurrentMin. "
                        If Val(txtBullCurrentMin.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Red.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBullCurrentMin.Text), "0"))
                            Next
                            FileClose(1)
                        End If


                        DP = " Make Horizontal Line at txtBullCurrentMax. "
                        If Val(txtBullCurrentMax.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Red.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBullCurrentMax.Text), "0"))
                            Next
                            FileClose(1)
                        End If

                        DP = " Label the Horizontal lines for Divergence scan requirements. "
                        FSKname = FileNameEncode(gSymbol)
                        KString = gAPF & "\tempdatap\" & FSKname & ".dat"
                        FileClose(1)
                        FileOpen(1, KString, OpenMode.Append)

                        DP = " Label the Horizontal Line at txtBullFirstMin. "
                        ' Labels go only to boxes that are not blank. Boxes whose value was zero
                        ' were blanked at the start, so they get no label.
                        If Not txtBullFirstMin.Text = "" Then
                            HD = txtBullFirstMin.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If

                        DP = " Label the Horizontal Line at txtBullFirstMax. "
                        If Not txtBullFirstMax.Text = "" Then
                            HD = txtBullFirstMax.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If

                        DP = " Label the Horizontal Line at txtBullCurrentMin. "
                        If Not txtBullCurrentMin.Text = "" Then
                            HD = txtBullCurrentMin.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If

                        DP = " Label the Horizontal Line at txtBullCurrentMax. "
                        If Not txtBullCurrentMax.Text = "" Then
                            HD = txtBullCurrentMax.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If
                        FileClose(1)

                    End If
                    ' ===============================================================================================================
                    DP = " Print Bearish Divergence Verticle Lines. "
                    ' A bearish header draws the same set of markers at highestCloseBar and ChDis,
                    ' plus the same reference and threshold lines from the bearish bounds.
                    Back = InStr(1, ChartHeaderLine, "Bearish Divergence", vbBinaryCompare)

                    If Back > 0 Then

                        FSKname = FileNameEncode(gSymbol)
                        KString = gAPF & "\tempdatap\" & FSKname & ".dat"
                        FileClose(1)
                        FileOpen(1, KString, OpenMode.Append)

                        DP = " Add Price Top Vertical Bear Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        ' highestCloseBar comes from the bearish test that just passed for this
                        ' bar.
                        m1 = highestCloseBar
                        YC = H(highestCloseBar) + ((NewchartHi - NewchartLo) * 0.025)
                        m3 = highestCloseBar
                        YP = NewchartHi - ((NewchartHi - NewchartLo) * 0.05)
                        If (YC > H(highestCloseBar)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",0,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        DP = " Add Price Bottom Vertical Bear Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = highestCloseBar
                        YC = L(highestCloseBar) - ((NewchartHi - NewchartLo) * 0.025)
                        m3 = highestCloseBar
                        YP = NewchartLo + ((NewchartHi - NewchartLo) * 0.05)
                        If (YC < L(highestCloseBar)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",0,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        DP = " Add Index Top Vertical Bear Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = highestCloseBar
                        YC = indexvalue(highestCloseBar) + (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = highestCloseBar
                        YP = BottomChartYMax
                        If (YC > indexvalue(highestCloseBar)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If


                        DP = " Add Index Bottom Vertical Bear Div Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = highestCloseBar
                        YC = indexvalue(highestCloseBar) - (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = highestCloseBar
                        YP = BottomChartYMin
                        If (YC < indexvalue(highestCloseBar)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        DP = " Add Index Top Vertical Bear Div z Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        YC = indexvalue(ChDis) + (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMax
                        If (YC > indexvalue(ChDis)) And (YC < YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If


                        DP = " Add Index Bottom Vertical Bear Div z Line. "
                        SP = "solid"
                        LU = Color.Gray.ToArgb
                        m1 = ChDis
                        YC = indexvalue(ChDis) - (0.07 * (BottomChartYMax - BottomChartYMin))
                        m3 = ChDis
                        YP = BottomChartYMin
                        If (YC < indexvalue(ChDis)) And (YC > YP) Then
                            KString = "line," & LU & "," & SP & "," & Format(m1, "0") & "," & Format(YC, "0.0000000000") & "," & Format(m3, "0") & "," & Format(YP, "0.0000000000") & ",1,"
                            PrintLine(1, KString)
                            If YP < NewchartLo Then NewchartLo = YP
                            If YP > NewchartHi Then NewchartHi = YP
                        End If

                        FileClose(1)

                        'Print the 0 Line
                        DP = " Make Horizontal Line at 0. "
                        ' These reference lines continue z from the markers above, so file numbers
                        ' stay unique within this chart.
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))

                        For Y = 1 To Liner
                            PrintLine(1, "0")
                        Next
                        FileClose(1)

                        'Print the -1 Line
                        DP = " Make Horizontal Line at 0. "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))
                        For Y = 1 To Liner
                            PrintLine(1, "-1")
                        Next
                        FileClose(1)

                        'Print the 100 Line
                        DP = " Make Horizontal Line at 100. "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))

                        For Y = 1 To Liner
                            PrintLine(1, "100")
                        Next
                        FileClose(1)

                        'Print the 101 Line
                        DP = " Make Horizontal Line at 100. "
                        z = z + 1
                        FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                        FileClose(1)
                        FileOpen(1, FSi, OpenMode.Output)
                        PrintLine(1, "Line Value " & Format(z, "0"))
                        PrintLine(1, "line")
                        PrintLine(1, CStr(Color.Black.ToArgb))
                        For Y = 1 To Liner
                            PrintLine(1, "101")
                        Next
                        FileClose(1)

                        ' Blue lines mark the peak bounds and red lines mark the current-value
                        ' bounds, each drawn only when its bound is positive.
                        DP = " Make Horizontal Line at txtBearFirstMin. "
                        If Val(txtBearFirstMin.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Blue.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBearFirstMin.Text), "0"))
                            Next
                            FileClose(1)
                        End If

                        DP = " Make Horizontal Line at txtBearFirstMax. "
                        If Val(txtBearFirstMax.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Blue.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBearFirstMax.Text), "0"))
                            Next
                            FileClose(1)
                        End If

                        DP = " Make Horizontal Line at txtBearCurrentMin. "
                        If Val(txtBearCurrentMin.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Red.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBearCurrentMin.Text), "0"))
                            Next
                            FileClose(1)
                        End If


                        DP = " Make Horizontal Line at txtBearCurrentMax. "
                        If Val(txtBearCurrentMax.Text) > 0 Then
                            z = z + 1
                            FSi = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(z)) & ".txt"
                            FileClose(1)
                            FileOpen(1, FSi, OpenMode.Output)
                            PrintLine(1, "Line Value " & Format(z, "0"))
                            PrintLine(1, "line")
                            PrintLine(1, CStr(Color.Red.ToArgb))
                            For Y = 1 To Liner
                                PrintLine(1, Format(Val(txtBearCurrentMax.Text), "0"))
                            Next
                            FileClose(1)
                        End If

                        DP = " Label the Horizontal lines for Bearish Divergence scan requirements. "
                        FSKname = FileNameEncode(gSymbol)
                        KString = gAPF & "\tempdatap\" & FSKname & ".dat"
                        FileClose(1)
                        FileOpen(1, KString, OpenMode.Append)

                        ' These labels are appended to the .dat file still open on file number 1.
                        DP = " Label the Horizontal Line at txtBearFirstMin. "
                        If Not txtBearFirstMin.Text = "" Then
                            HD = txtBearFirstMin.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If

                        DP = " Label the Horizontal Line at txtBearFirstMax. "
                        If Not txtBearFirstMax.Text = "" Then
                            HD = txtBearFirstMax.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If

                        DP = " Label the Horizontal Line at txtBearCurrentMin. "
                        If Not txtBearCurrentMin.Text = "" Then
                            HD = txtBearCurrentMin.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If

                        DP = " Label the Horizontal Line at txtBearCurrentMax. "
                        If Not txtBearCurrentMax.Text = "" Then
                            HD = txtBearCurrentMax.Text
                            lineValue = CInt(Val(HD))
                            ColorString = Color.Black.ToArgb
                            prsi = 2
                            lineStart = lineValue + cu
                            KString = "charttext," & ColorString & "," & HD & "," & Format(prsi, "0") & "," & Format(lineStart, "0.0000000000") & ",nul, nul,1,"
                            PrintLine(1, KString)
                        End If

                    End If
                    ' ===============================================================================================================
                    DP = " Call BobCharts "
                    ' The support and resistance routine is given this chart's bar count.
                    ' gBobChartBarsBack is saved in Back first and restored afterwards, so other
                    ' callers keep their setting.
                    If chkShowSRLines.Checked Then

                        Back = gBobChartBarsBack
                        gBobChartSaveGlobalTLArrays = False
                        gBobChartFailed = False
                        gBobChartSwingSize = gBobChartSwingSize
                        gBobChartBarsBack = Liner
                        gBobChartLines = gBobChartLines
                        gBobChartPercFromSupport = 0
                        gBobChartPercFromResistance = 0
                        gBobChartz = 1
                        gBobChartCalledFrom = gScannerName
                        BobCharts()
                        gBobChartBarsBack = Back
                    End If

                    DP = " Make the Chart. "
                    ' The chart gets at least 40 bars.
                    If Liner < 40 Then Liner = 40
                    gChartBars = Liner

                    ' The symbol is listed on the pattern chart form and counted for the finish
                    ' message.
                    frmPatChart.lstSymbols.Items.Add(gSymbol)
                    SymbolsFound = SymbolsFound + 1

                    ' MakeChart is called after every annotation and line file for this symbol has
                    ' been written to tempdatap.
                    MakeChart()

                    ' The jump leaves the bars-back loop, so no older bar of this symbol is
                    ' tested.
                    GoTo BypassChartMaker
NextChartDis:
                Next ChDis

                DP = " End Symbol Loop. "
BypassChartMaker:
                ' The finish message appears only after the last symbol and only when at least one
                ' chart was made.
                If SymbolLoop = gSymbolCount And SymbolsFound > 0 Then frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(SymbolsFound)) & " Found"

            Next SymbolLoop


        Catch ex As Exception
            ' An exception raised while scanning symbols is reported in the same way as in setup.
            ' Control then falls through to the loop check.
            gE = "Error in sub " & section & vbCrLf & "Section = " & DP & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        DP = " Loop "
        Application.DoEvents()
        ' An abort set during DoEvents ends the handler before a repeat pass.
        If gAbort = True Then Exit Sub
        ' While RampForm1's loop box is ticked, the whole scan runs again from Loop_01 with fresh
        ' files and report.
        If RampForm1.chkLoop.Checked Then GoTo Loop_01

    End Sub

End Class
