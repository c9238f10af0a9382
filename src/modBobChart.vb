' Finds sloping and horizontal support and resistance lines from up and down fractals, then
' appends them with chart scaling data to a per-symbol .dat file under tempdatap. One long sub
' runs in fixed sections: setup, fractal requests, up-fractal lines with their parallels,
' horizontal resistance, the mirrored down-fractal passes, then sorting, scanner filters and file
' output. Settings and results travel through shared globals such as H, l, C, the gUF and gDF
' fractal arrays and the gBobChart values. Each section has its own Try, so a caught exception is
' reported and the next section still runs, while chart-level failures jump to L50, which restores
' highs and lows.
Option Strict Off
Option Explicit On
Module modBobChart

    Sub BobCharts()

        ' VB.NET applies the trailing As clause to every name in a Dim list, so each variable in
        ' these grouped declarations takes the type written at the end; for example all four
        ' closest-level variables here are Single.
        Dim ClosestResistance1, ClosestResistance2, ClosestSupport1, ClosestSupport2 As Single
        Dim ChartSwingSize As Integer
        Dim LineLength, j As Long
        Dim MaxLineCount, MinSeparation, TrendArrayCounter, DateBack As Integer
        Dim PriceValue, MiddlePrice As Double
        Dim loops As Long
        Dim Ratio As Single
        ' The arrays dimensioned 1000 below work as one table: entry n of FractalType,
        ' LineXVal1/2, LineYVal1/2, LineColor, LineSlope, YValue0 and LineType2 together describe
        ' one line. Index 0 is never written, so TrendArrayCounter, held to MaxLineCount, runs
        ' from 1 to 1000 and must stay within these bounds.
        Dim FractalType(1000) As String ' Fractal type:  UF for up and DF for down 
        Dim i As Integer
        Dim LineXVal1(1000), LineXVal2(1000) As Integer
        Dim LoopFlag As Boolean
        Dim BarToCheck As Long
        ' LineColor is a String array yet receives Color.ToArgb integers; with Option Strict Off
        ' each value is converted to its decimal text, which is what later goes into the line
        ' records of the .dat file.
        Dim LineColor(1000) As String
        Dim Value2 As Double
        Dim SingleMinSpanSwitch, LargestSpan As Long
        Dim RightBar As Integer
        Dim RightBarPrice, DoItPrice As Single
        Dim ms, ml, mt As Long
        Dim YValue0(1000) As Double
        Dim MaxLineSearch As Integer
        Dim LineYVal1(1000), LineYVal2(1000) As Single
        Dim LineCount4 As Integer = 0
        Dim LeftBar As Integer
        Dim LeftBarPrice As Single
        Dim LineSlope(1000) As Double
        ' SavedHigh and SavedLow keep the real highs and lows while close-only mode overwrites H
        ' and l; they hold indexes up to 2500, so gBarsRequested has to stay within that for both
        ' the save and the restore at L50.
        Dim SavedHigh(2500), SavedLow(2500) As Double
        Dim SecondLargest As Long
        Dim VLineKey As String
        Dim Slope1 As Single
        Dim LineType2(1000) As String
        Dim VTempDate As String = ""
        Dim VLowPrice As String = ""
        Dim ChartsThatFailedScan As String = ""
        Dim ProcName As String
        ProcName = "modBobCharts"
        Dim LineCount3 As Integer = 0
        Dim j2, TempString, TempLineColor, TempFractalType As String
        Dim TempLineXVal1, TempLineXVal2 As Integer
        Dim TempLineYVal1, TempLineYVal2, TempYValue As Single
        Dim TempSlope As Double
        ' BarArray lists the bars a candidate line touches, plus DateBack once sorting starts; the
        ' counter is stopped at 450 so writes stay inside its 500 slots.
        Dim BarArray(500) As Long
        Dim Counter2, k As Long
        Dim m As Integer
        Dim RouteBar As Integer
        Dim InsideBar As Single
        ' MinPriceSeparation, together with PriceSeparation2, defines the touch band: a fractal
        ' within a factor of 1.0002 of the line, above or below, counts as touching it.
        Dim MinPriceSeparation As Single = 1.0002
        Dim PriceSeparation2 As Single = 0.0002
        ' YMaxOnChart and YMinOnChart start at opposite extremes so the first value compared
        ' replaces each; they end as the vertical range written to the file.
        Dim YMaxOnChart As Single = 0
        Dim YMinOnChart As Single = 1000000

        ' This sub puts a single file for each stock into the tempdatap folder that may be selected for viewing.

        ' Build the Up and Down Fractal Arrays.

        VLineKey = " Passed Variables "
        Try

            VLineKey = " Initialize Variables. "
            Dim VReturn As String = vbCrLf
            ' ChartSwingSize sets how far on either side of a fractal bar the endpoint fine-tuning
            ' searches, and also the minimum bar gap that lets that search run.
            ChartSwingSize = gBobChartSwingSize


            ' The closest levels are cleared first, so a run that stores no resistance or no
            ' support line reports 0 for that level.
            gClosestResistance1 = 0
            gClosestSupport1 = 0

            'Bobchart variables.
            LineLength = 2
            ' MaxLineCount matches the 1000-entry line arrays; LineLength is the minimum total
            ' touch count, and MinSeparation the minimum bar distance between an extra touch and
            ' either endpoint.
            MaxLineCount = 1000
            MinSeparation = 1
            MaxLineSearch = gBobChartLines

            TrendArrayCounter = 0
            MinPriceSeparation = 1.0002
            ' PriceSeparation2 is set here to 1.0002, so at run time both separation values are
            ' the same 0.2 percent ratio; prices are multiplied or divided by it to give a small
            ' margin before a bar counts as breaking a line.
            PriceSeparation2 = 1.0002

            ' DateBack is the reference bar that the checks run up to; bar numbers grow into the
            ' past, and each line's current value is taken at bar DateBack - 1, one bar nearer
            ' than the reference.
            DateBack = gBobChartz
            VLineKey = " Handle gBobChartCalledFrom "
            ' Outside the scanner both percentage filters are zeroed, so the support filter near
            ' the end lets every chart through; the resistance filter is applied only for the
            ' scanner in any case.
            If gBobChartCalledFrom = "BobChartScanner" Then
            Else
                gBobChartPercFromSupport = 0
                gBobChartPercFromResistance = 0
            End If
            VLineKey = " Check to see if the start bar > bars available. "
            ' Clamping to gBarsRequested keeps the later bars-back test, which skips fractals
            ' beyond gBobChartBarsBack, within the bars that were loaded.
            If gBobChartBarsBack > gBarsRequested Then
                gBobChartBarsBack = gBarsRequested
            End If
            VLineKey = " Limit the  gBobChartBarsBack to bars with highs under 10 * c(1). "
            If gBobChartCalledFrom = "BobChartScanner" Then
                ' For the scanner, the range is cut just before the first bar, counting back from
                ' bar 1, whose high exceeds ten times the bar 1 close; setting i to 1000000 ends
                ' the For loop at once. Example: a high of 55 at bar 80 with C(1) at 5 leaves
                ' gBobChartBarsBack at 79.
                For i = 1 To gBobChartBarsBack
                    If H(i) > 10 * C(1) Then
                        VTempDate = gSymbol
                        gBobChartBarsBack = i - 1
                        i = 1000000
                    End If
                Next
            End If

            VLineKey = " Define the SavedHigh() and SavedLow() array for lines drawn on close lines. "
            ' In close-only mode H and l are overwritten with the closes, so every high and low
            ' test in this sub works on closing prices; the real values are put back at L50.
            If gTrendlinesOnClose = 1 Then
                For i = 1 To gBarsRequested
                    SavedHigh(i) = H(i)
                    SavedLow(i) = l(i)
                    H(i) = C(i)
                    l(i) = C(i)
                Next
            End If

            VLineKey = " Temporarily Change from log to arithmatic charts if a value is less than 1. "
            ' A symbol like "NGVC' will cause a crash on a normal log chart.
            gMakeLogChart = False
            ' Log mode is kept only when every low within gBobChartBarsBack is at least 1; a
            ' single low under 1 switches this run to arithmetic line values, while gLogCharts
            ' itself is left unchanged.
            If gLogCharts = 1 Then
                gMakeLogChart = True
                For i = 1 To gBobChartBarsBack
                    If l(i) < 1 Then
                        gMakeLogChart = False
                    End If
                Next
            End If

        Catch ex As Exception
            ' Each section's handler builds gE from the sub name, the current VLineKey label and
            ' the exception text, shows it only when gD is 1, and then falls through to the next
            ' section, so a failure in one section does not stop the rest.
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try

            VLineKey = " Build the Up and Down Fractal Arrays. "

            VLineKey = " Make Up Fractal Array Request. "
            ' Both fractal requests go through shared globals, so these settings are assigned
            ' before each call; the results are then read back from gUFBar, gUFVal and
            ' gUpFractalCount, and from gDFBar, gDFVal and gDownFractalCount.
            gFractalz = gBobChartz
            gFractal1RightBarBarsRequired = gBobChartSwingSize
            gSwingSize = gBobChartSwingSize
            gNumFractalsRequred = 359
            Call GetUpFractals()
            Ratio = gUpFractalCount
            VLineKey = " Make Down Fractal Array Request. "
            gFractalz = gBobChartz
            gFractal1RightBarBarsRequired = gBobChartSwingSize
            gSwingSize = gBobChartSwingSize
            gNumFractalsRequred = 359
            Call GetDownFractals()

            Ratio = gDownFractalCount

        Catch ex As Exception
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try

            VLineKey = " Make sure current touch is not counted as the first fractal back. "
            ' When the first up fractal sits within one bar of DateBack it is left out as a left
            ' endpoint by starting ms at 2; otherwise ms starts at 1. Example: DateBack 5 and
            ' gUFBar(1) at 6 give a gap of 1, so loops is 2.
            If gUFBar(1) - DateBack > 1 Then
                loops = 1
            Else
                loops = 2
            End If
            VLineKey = "ms Loop"
            ' Pairs of up fractals are tried with index ms as the left touch and the higher index
            ' ml as the right touch; a pair that is not written as a red resistance line ends at
            ' one of the labels before Next ml, unless a jump to L50 or newspan2 leaves the loops.
            For ms = loops To (gUpFractalCount - 1)
                VLineKey = "ml Loop"
                For ml = ms + 1 To gUpFractalCount
                    VLineKey = " Define the right and left touch bars. "
                    RightBar = gUFBar(ml)
                    RightBarPrice = gUFVal(ml)
                    LeftBar = gUFBar(ms)
                    LeftBarPrice = gUFVal(ms)
                    ' A fractal price of zero or below abandons the whole chart, not just this
                    ' pair: gBobChartFailed is set and the jump to L50 skips all file output.
                    If RightBarPrice <= 0 Or LeftBarPrice <= 0 Then
                        gBobChartFailed = True
                        GoTo L50
                    End If

                    VLineKey = " For debugging a single symbol and single bar. "

                    VLineKey = " Handle Bars Back Requirement. "
                    ' Pairs with either endpoint beyond gBobChartBarsBack are skipped before any
                    ' testing.
                    If LeftBar > gBobChartBarsBack Or RightBar > gBobChartBarsBack Then ' Took out of the Bar Back Range.
                        GoTo L45 '"ml"
                    End If

                    VLineKey = "Initialize Touch Array"
                    BarArray(1) = RightBar ' The right touch.
                    BarArray(2) = LeftBar
                    Counter2 = 2
                    BarToCheck = LeftBar ' Setting to the Left Fractal.
                    VLineKey = "Calculate Slope1"
                    ' The line passes through (RightBar, RightBarPrice) and (LeftBar,
                    ' LeftBarPrice), and its value at bar i is RightBarPrice + Slope1 * (RightBar
                    ' - i). Example: RightBar 40 at 12 and LeftBar 20 at 10 give Slope1 = (10 -
                    ' 12) / 20 = -0.1, so bar 30 gets 12 + (-0.1 * 10) = 11.
                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                    VLineKey = "Fine Tune the Right and Left Touch Bars." ' The reason for this section is that the Fractal on the right is always internal (lower for an up and higher for a down) and the one on the left may be slightly off to acommodate the most up or down fractal bars.
                    ' The endpoints are reloaded from the fractal arrays here, so fine-tuning
                    ' starts from the raw fractals each time.
                    RightBar = gUFBar(ml)
                    RightBarPrice = gUFVal(ml)
                    LeftBar = gUFBar(ms)
                    LeftBarPrice = gUFVal(ms)
                    ' Fine-tuning runs only when the endpoints are more than ChartSwingSize + 1
                    ' bars apart, for example more than 4 bars with a swing size of 3; closer
                    ' pairs keep their raw fractal endpoints.
                    If RightBar - LeftBar > ChartSwingSize + 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i' because it searching below leftbar - swingsize.
                        ' Adjust the right side first.
                        j = 0
                        ' Each pass searches around both endpoints; the loop repeats while a pass
                        ' still moves an endpoint, and stops after 10 passes or as soon as one
                        ' pass changes nothing.
                        Do While j < 10 ' This will only loop 10 times before exiting and handling a much longer line.
                            j = j + 1
                            LoopFlag = False
                            VLineKey = "Adjust right side of trend line."
                            Ratio = gUFBar(ms) - ChartSwingSize
                            If Ratio < 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i'.
                                Ratio = 1
                            End If
                            ' This search covers gUFBar(ms) plus or minus ChartSwingSize, with the
                            ' start held at bar 1 or higher; any high above the current line moves
                            ' LeftBar to that bar and the slope is recomputed at once, so later
                            ' bars in the same scan are tested against the new line.
                            For i = Ratio To gUFBar(ms) + ChartSwingSize
                                If gMakeLogChart = True Then
                                    PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                                Else
                                    PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                                End If

                                ' A projected value below zero drops the pair; the same rule is
                                ' repeated in every later scan of this pass.
                                If PriceValue < 0 Then
                                    GoTo L42 '"ml"
                                End If
                                ' A high above the projected value means the line would cut
                                ' through price at that bar, so the endpoint moves onto that high
                                ' and takes its price.
                                If H(i) > PriceValue Then ' We found a better candidate for the left side of the line.
                                    LeftBar = i
                                    LeftBarPrice = H(i)
                                    ' If moving an endpoint brings the touches closer than
                                    ' ChartSwingSize + 1 bars, the pair is dropped rather than
                                    ' kept as a short line.
                                    If RightBar - LeftBar < ChartSwingSize + 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i'.
                                        GoTo L42 '"ml"
                                    End If
                                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                                    LoopFlag = True
                                End If
                            Next i
                            VLineKey = "Adjust Left side of trend line."
                            ' We will try to adjust the left side next.
                            If gUFBar(ml) + ChartSwingSize > UBound(C) - 1 Then
                                ' When the window around gUFBar(ml) would run past UBound(C) - 1
                                ' the pair is dropped through L40, since the next search reads
                                ' bars up to gUFBar(ml) + ChartSwingSize.
                                GoTo L40
                            End If
                            ' This second search walks from gUFBar(ml) + ChartSwingSize down to
                            ' gUFBar(ml) - ChartSwingSize and moves RightBar to any bar whose high
                            ' is above the current line, recomputing the slope the same way.
                            For i = gUFBar(ml) + ChartSwingSize To gUFBar(ml) - ChartSwingSize Step -1
                                If gMakeLogChart = True Then
                                    PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                                Else
                                    PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                                End If

                                If PriceValue < 0 Then
                                    GoTo L42 '"ml"
                                End If
                                If H(i) > PriceValue Then ' We found a better candidate for the left side of the line.
                                    RightBar = i
                                    RightBarPrice = H(i)
                                    If RightBar - LeftBar < ChartSwingSize + 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i'.
                                        GoTo L42 '"ml"
                                    End If
                                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                                    LoopFlag = True
                                End If
                            Next i
                            ' Done setting to see if line can be improved in 10 iterations.
                            If LoopFlag = False Then  'Only try to improve the line a maximum of 10 times.
                                ' Setting j to 11 makes the Do While test fail, ending fine-tuning
                                ' once a full pass moved neither endpoint.
                                j = 11
                            End If
                        Loop
                    End If ' End of fine tuning the right and left touch bars if the swingsize > bars between fractals.
                    ' The slope is recomputed from the final endpoints so every check below uses
                    ' the fine-tuned line, including when fine-tuning did not run.
                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                    VLineKey = "Re check for line violations."
                    ' Every bar from just inside gUFBar(ml) down to DateBack + 1 must have its
                    ' high at or below the line, with no margin here; one higher bar drops the
                    ' pair. The reference bar DateBack itself is left out.
                    For i = gUFBar(ml) - 1 To DateBack + 1 Step -1 ' Can't use last one due to include action on other stocks.
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                        Else
                            PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                        End If

                        If PriceValue < 0 Then
                            GoTo L42 '"ml"
                        End If
                        If H(i) > PriceValue Then
                            GoTo L42 '"ml"
                        End If
                    Next i

                    VLineKey = " mt Loop "
                    ' Every other up fractal with an index below ml is tested against the line:
                    ' one above the margin rejects the pair, one inside the band counts as an
                    ' extra touch, and one below it is passed over.
                    For mt = 1 To ml - 1 ' Looping on all fractals before the right fractal.
                        ' Making sure ms and ml fractals don't get tested for match.
                        If mt = ms Then
                            GoTo L41 '"mt"
                        End If
                        If mt = ml Then
                            GoTo L41 '"mt"
                        End If

                        VLineKey = " First check for violations (on the line) for UF mt."

                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, gUFBar(mt))
                        Else
                            PriceValue = RightBarPrice + (Slope1 * (RightBar - gUFBar(mt)))
                        End If

                        If PriceValue < 0 Then
                            GoTo L42 '"ml"
                        End If
                        ' This test uses each fractal's recorded price, and the line may be
                        ' exceeded by the 0.2 percent margin before the pair is rejected.
                        If gUFVal(mt) > PriceValue * PriceSeparation2 Then ' The most up fractal for the mt day has already violated the line.
                            GoTo L42 '"ml"
                        End If

                        VLineKey = " If the close on day mt is below this line, skip to next possible mt touch. "
                        ' Example with a line value of 50: a fractal at 50.02 is above 50 * 1.0002
                        ' = 50.01 and was rejected just above, 49.995 lies inside the band from
                        ' about 49.990 to 50.01 and counts as a touch, and 49.9 falls below the
                        ' band and is skipped here.
                        If gUFVal(mt) < PriceValue / MinPriceSeparation Then ' The close is at least 1.0002 % lower than the line.
                            GoTo nextm2 '"mt"

                        End If

                        VLineKey = " Check to see that mt is MinSeparation away from MS and ML. "
                        ' With MinSeparation at 1 these tests only exclude a fractal sitting on
                        ' the same bar as a fine-tuned endpoint.
                        If Math.Abs(RightBar - gUFBar(mt)) < MinSeparation Then GoTo nextm2
                        If Math.Abs(gUFBar(mt) - LeftBar) < MinSeparation Then GoTo nextm2

                        VLineKey = " The close is near the line.  Add one to TouchArrayCounter. "
                        BarToCheck = gUFBar(mt)
                        Counter2 = Counter2 + 1
                        ' More than 450 touches abandons the whole chart through L50, since
                        ' BarArray holds 500 entries.
                        If Counter2 > 450 Then
                            gBobChartFailed = True
                            GoTo L50
                        End If
                        BarArray(Counter2) = gUFBar(mt)
nextm2: ' Selects the next mt fractal.
L41:    ' Continues checking the next day until all mt days have been checked.
                    Next mt
                    VLineKey = " Are there enough touches? "
                    ' The two endpoints already count, so with LineLength at 2 no extra touch is
                    ' needed; a larger LineLength would require that many touches in total.
                    If Counter2 < LineLength Then
                        GoTo L42 '"ml"
                    End If
                    VLineKey = " Check current bars for break. "
                    ' Bars from DateBack + 1 up to just before gUFBar(ms), the stretch between the
                    ' reference bar and the left fractal, must keep their highs within the 1.0002
                    ' margin of the line.
                    For i = DateBack + 1 To gUFBar(ms) - 1 ' must not include present day.
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                        Else
                            PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                        End If

                        If PriceValue < 0 Then
                            GoTo L42 '"ml"
                        End If
                        If H(i) > PriceValue * PriceSeparation2 Then
                            GoTo L42 '"ml"
                        End If
                    Next i
                    VLineKey = "Check MinSpan"
                    ' Pairs whose ml fractal lies on a bar number below 10 are dropped.
                    If gUFBar(ml) < 10 Then ' Drop the line if less than 10 bars.
                        GoTo L43 '"ml"
                    End If
                    VLineKey = "Sort Touch Array"
                    ' DateBack is appended as one more entry so the span checks below include the
                    ' gap from the nearest touch to the reference bar.
                    Counter2 = Counter2 + 1
                    If Counter2 > 450 Then
                        gBobChartFailed = True
                        GoTo L50
                    End If
                    BarArray(Counter2) = DateBack
                    ' This exchange sort orders BarArray ascending, swapping through the Single
                    ' Ratio as a temporary; the span checks rely on neighbouring entries being
                    ' consecutive touch bars.
                    For k = 1 To Counter2
                        For j = k + 1 To Counter2
                            If BarArray(j) < BarArray(k) Then
                                Ratio = BarArray(k)
                                BarArray(k) = BarArray(j)
                                BarArray(j) = Ratio
                            End If
                        Next j
                    Next k
                    VLineKey = "Filter Sloping Line inside straights."
                    ' The line is extended past RightBar by a fifth of its length and no high
                    ' there may rise above it beyond the margin. Example: RightBar 40 and LeftBar
                    ' 20 test bars 41 to 44; if that reach passes UBound(C) the pair is dropped
                    ' outright.
                    Ratio = RightBar + Int((RightBar - LeftBar) * 0.2)
                    If Ratio > UBound(C) Then GoTo L43 ' next ml ' mostly getting rid of the pennants with this statement.
                    ' Using the "i" loop to test for bar values on the line that are higher than the bar's close price. Eliminating all lines that automatically violate the line.
                    For i = RightBar + 1 To Ratio
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                        Else
                            PriceValue = RightBarPrice - (Slope1 * (i - RightBar))
                        End If

                        If PriceValue < 0 Then
                            GoTo L42 '"ml"
                        End If
                        If H(i) > PriceValue * PriceSeparation2 Then GoTo L42
                    Next i
                    VLineKey = " Filter out tiny fractals at the extreme left. "
                    ' Pairs whose right bar number is more than five times their length are
                    ' dropped. Example: RightBar 60 and LeftBar 55 give Int(60 / 5) = 12 and are
                    ' dropped, while RightBar 40 and LeftBar 20 give 2 and stay.
                    Ratio = Int(RightBar / (RightBar - LeftBar))
                    If Ratio > 5 Then GoTo L43 ' next ml
                    VLineKey = "Through out positive slope resistance lines with low after second touch violating the between point low."
                    ' For a line rising toward lower bar numbers, PriceValue takes the lowest low
                    ' strictly between the touches and MiddlePrice the lowest low from just inside
                    ' LeftBar down to DateBack; if the later low is lower, the pair is dropped.
                    ' Both searches start from a ceiling of 10000.
                    If Slope1 > 0 Then
                        PriceValue = 10000
                        MiddlePrice = 10000
                        For i = RightBar - 1 To LeftBar + 1 Step -1
                            If l(i) < PriceValue Then
                                PriceValue = l(i)
                            End If
                        Next i
                        For i = LeftBar - 1 To DateBack Step -1
                            If l(i) < MiddlePrice Then
                                MiddlePrice = l(i)
                            End If
                        Next i
                        If MiddlePrice < PriceValue Then GoTo L43
                    End If
                    VLineKey = " Find largest Span (LongestSpan). "
                    LargestSpan = 0
                    ' LargestSpan is the biggest gap between neighbouring sorted touch bars and j
                    ' remembers the index where it ends, so the next loop can skip exactly that
                    ' gap.
                    For k = 2 To Counter2
                        SingleMinSpanSwitch = BarArray(k) - BarArray(k - 1)
                        If SingleMinSpanSwitch > LargestSpan Then
                            LargestSpan = SingleMinSpanSwitch
                            j = k
                        End If
                    Next k
                    VLineKey = "Find 2nd largest Span (SecondSpan). "
                    SecondLargest = 0
                    ' The second pass skips index j and takes the biggest remaining gap, so a
                    ' second gap equal to the largest still counts in full.
                    For k = 2 To Counter2
                        If k = j Then GoTo nexti ' Skipping the maximum value.
                        SingleMinSpanSwitch = BarArray(k) - BarArray(k - 1)
                        If SingleMinSpanSwitch > SecondLargest Then
                            SecondLargest = SingleMinSpanSwitch
                        End If
nexti:              Next k
                    VLineKey = " Check 2nd Span Percentage "
                    ' Lines whose touches bunch together are dropped: the second largest gap must
                    ' reach a tenth of the largest. Example: bars 5, 20, 22, 60 give gaps 15, 2
                    ' and 38, and 15 passes 3.8; bars 5, 58, 60 give 53 and 2, and 2 fails 5.3.
                    If SecondLargest < 0.1 * LargestSpan Then GoTo L43 ' next ml
                    VLineKey = " Filter out next bar up sloping next bar values that are over 150% of the close. "
                    ' A rising line whose value at bar 0 is above 1.5 times the reference close is
                    ' dropped. Example: with C(DateBack) at 20, a bar 0 value of 31 exceeds 30 and
                    ' the pair is skipped.
                    If Slope1 > 0 Then
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, 0)
                        Else
                            PriceValue = RightBarPrice + (Slope1 * (RightBar - 0))

                        End If

                        If PriceValue < 0 Then
                            GoTo L43 '"ml"
                        End If
                        If PriceValue > 1.5 * C(DateBack) Then
                            GoTo L43 ' next ml'
                        End If
                    End If
                    VLineKey = " Calculate Trendline Value on next bar (bar zero). "
                    ' The value at DateBack - 1 becomes the line's current value, used by the
                    ' later sorts, the closest-level search and the file records.
                    If gMakeLogChart = True Then
                        PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, DateBack - 1)
                    Else
                        PriceValue = RightBarPrice + (Slope1 * (RightBar - (DateBack - 1)))
                    End If

                    If PriceValue < 0 Then
                        GoTo L43 ' next ml
                    End If

                    VLineKey = "Write line found to arrays."
                    TrendArrayCounter = TrendArrayCounter + 1

                    ' Reaching MaxLineCount undoes the increment and jumps to newspan2, ending all
                    ' up-fractal work, horizontal resistance included, and moving on to the
                    ' down-fractal lines.
                    If TrendArrayCounter > MaxLineCount Then
                        TrendArrayCounter = TrendArrayCounter - 1
                        GoTo newspan2
                    End If
                    YValue0(TrendArrayCounter) = PriceValue
                    LineType2(TrendArrayCounter) = "r"
                    LineXVal1(TrendArrayCounter) = RightBar
                    LineYVal1(TrendArrayCounter) = RightBarPrice
                    LineXVal2(TrendArrayCounter) = LeftBar
                    LineYVal2(TrendArrayCounter) = LeftBarPrice
                    LineSlope(TrendArrayCounter) = Slope1
                    FractalType(TrendArrayCounter) = "UF"  ' an up fractal.
                    ' The main resistance line is stored before its parallel is searched for, so a
                    ' parallel that fails its checks below leaves this red line in place and only
                    ' moves on to the next pair.
                    LineColor(TrendArrayCounter) = System.Drawing.Color.Red.ToArgb

                    VLineKey = "Find parallel line."
                    DoItPrice = 0
                    ' DoItPrice becomes the largest distance by which the line lies above a low
                    ' strictly between the touches, in price or, on log charts, as a log
                    ' difference; it starts at 0, so lows above the line add nothing. Example:
                    ' line values 12 and 11.5 over lows 10.8 and 11.2 give 1.2 and 0.3, so
                    ' DoItPrice is 1.2.
                    For i = RightBar - 1 To LeftBar + 1 Step -1
                        If l(i) < 0 Then
                            gBobChartFailed = True
                            GoTo L50
                        End If
                        If gMakeLogChart = True Then
                            Value2 = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                            If Value2 < 0 Then
                                GoTo L42 '"ml"
                            End If
                            PriceValue = Math.Log(Value2) - Math.Log(l(i))

                        Else
                            Value2 = RightBarPrice + (Slope1 * (RightBar - i))
                            If Value2 < 0 Then
                                GoTo L42 '"ml"
                            End If
                            PriceValue = Value2 - l(i)

                        End If

                        If PriceValue > DoItPrice Then
                            DoItPrice = PriceValue
                        End If
                    Next i

                    VLineKey = " Does the Parallel Line violate the price? "
                    ' The parallel, the line shifted down by DoItPrice, must not rise above any
                    ' low from just inside RightBar to DateBack + 1 by more than the 1.0002
                    ' margin; otherwise no parallel is stored for this pair.
                    For i = RightBar - 1 To DateBack + 1 Step -1
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                            If PriceValue < 0 Then
                                GoTo L42 '"ml"
                            End If
                            Value2 = Math.Pow(gBaseE, (Math.Log(PriceValue) - DoItPrice))
                            If Value2 > l(i) * PriceSeparation2 Then
                                GoTo L42 '"ml"
                            End If

                        Else
                            Value2 = RightBarPrice + (Slope1 * (RightBar - i))
                            If Value2 < 0 Then
                                GoTo L42 '"ml"
                            End If
                            If (Value2 - DoItPrice) > l(i) * PriceSeparation2 Then
                                GoTo L42 '"ml"
                            End If
                        End If

                    Next i

                    VLineKey = " Write parallel line found to arrays. "
                    ' The parallel gets its own entry, typed s and drawn blue, with the same slope
                    ' and bar endpoints; reaching the line limit here also jumps to newspan2.
                    TrendArrayCounter = TrendArrayCounter + 1

                    If TrendArrayCounter > MaxLineCount Then
                        TrendArrayCounter = TrendArrayCounter - 1
                        GoTo newspan2
                    End If
                    LineType2(TrendArrayCounter) = "s"
                    LineXVal1(TrendArrayCounter) = RightBar
                    LineXVal2(TrendArrayCounter) = LeftBar
                    If gMakeLogChart = True Then
                        ' On log charts both endpoint prices are shifted by the same log distance
                        ' DoItPrice through gBaseE, matching the log test used just above.
                        LineYVal1(TrendArrayCounter) = (Math.Pow(gBaseE, (Math.Log(RightBarPrice) - DoItPrice)))
                        LineYVal2(TrendArrayCounter) = (Math.Pow(gBaseE, (Math.Log(LeftBarPrice) - DoItPrice)))
                    Else
                        LineYVal1(TrendArrayCounter) = RightBarPrice - DoItPrice
                        LineYVal2(TrendArrayCounter) = LeftBarPrice - DoItPrice
                    End If

                    LineSlope(TrendArrayCounter) = Slope1
                    FractalType(TrendArrayCounter) = "UF"  ' an up fractal.
                    LineColor(TrendArrayCounter) = System.Drawing.Color.Blue.ToArgb

                    ' Set up entry for the closest resistance line.
                    If gMakeLogChart = True Then
                        PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, (DateBack - 1))
                        Value2 = (Math.Pow(gBaseE, (Math.Log(PriceValue) - DoItPrice)))

                    Else
                        ' For arithmetic charts the parallel's current value is the main line's
                        ' value at DateBack - 1 less DoItPrice, written as one expression.
                        Value2 = RightBarPrice - DoItPrice + Slope1 * (RightBar - (DateBack - 1))
                    End If

                    YValue0(TrendArrayCounter) = Value2    ' The value of the line on bar 0.
' These four labels just continue with the next ml, so a rejected pair never touches the line
' arrays.
L45:            'Used to exit if anything is out of range.
L43:            ' Used to skip lines that fail a filter.
L42:            ' Used to exit on line violations.
L40:            ' Used to exit if actual right or left touch is not near the line.
                Next ml
            Next ms
        Catch ex As Exception
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try

            VLineKey = "Check Horizontal Resistace Levels."
            ' Horizontal resistance: an up fractal within the bars-back range becomes a flat red
            ' line from its bar to DateBack when it is above the high of bar DateBack + 1 and no
            ' high from there through its own bar exceeds it.
            For i = 1 To gUpFractalCount
                VLineKey = " Handle Bars Back Requirement. "
                If gUFBar(i) > gBobChartBarsBack Then ' Takes the fractal out of the bar range.
                    GoTo skipme2
                End If

                If gUFVal(i) > H(DateBack + 1) Then
                    ' Next, making sure route from right fractal to today is clear of price.  Then we try to draw a trend line from the most extreme low in this area to the right fractal.
                    For RouteBar = DateBack + 1 To gUFBar(i)
                        If H(RouteBar) > gUFVal(i) Then
                            GoTo skipme2
                        End If
                    Next
                    ' We got past the route to today is clear of price.

                    VLineKey = "Filter Horizontal Line inside straights."
                    ' Bars just older than the fractal, 15 percent of its distance from DateBack,
                    ' must also stay at or below its price. Example: a fractal at bar 45 with
                    ' DateBack 5 checks bars 46 to 51; the range is capped at UBound(C).
                    Ratio = gUFBar(i) + Int((gUFBar(i) - DateBack) * 0.15)
                    If Ratio > UBound(C) Then Ratio = UBound(C)
                    For InsideBar = gUFBar(i) + 1 To Ratio
                        If H(InsideBar) > gUFVal(i) Then
                            GoTo skipme2
                        End If
                    Next InsideBar

                    VLineKey = "Record Horizontal Line Found."
                    ' Horizontal lines store the fractal bar and DateBack as their x values, slope
                    ' 0 and the fractal price as their current value; hitting MaxLineCount skips
                    ' to the down-fractal section.
                    TrendArrayCounter = TrendArrayCounter + 1
                    If TrendArrayCounter > MaxLineCount Then
                        TrendArrayCounter = TrendArrayCounter - 1
                        GoTo newspan2
                    End If
                    LineType2(TrendArrayCounter) = "r"
                    LineXVal1(TrendArrayCounter) = gUFBar(i)
                    LineYVal1(TrendArrayCounter) = gUFVal(i)
                    LineXVal2(TrendArrayCounter) = DateBack
                    LineYVal2(TrendArrayCounter) = gUFVal(i)
                    LineSlope(TrendArrayCounter) = 0
                    LineColor(TrendArrayCounter) = System.Drawing.Color.Red.ToArgb
                    YValue0(TrendArrayCounter) = gUFVal(i)
                    FractalType(TrendArrayCounter) = "UF"  ' an up fractal.
                End If
skipme2:
            Next
        Catch ex As Exception
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
' Both the line-limit jumps and the normal end of the up-fractal work arrive here, and
' down-fractal searching continues from the current TrendArrayCounter, so the 1000-line limit is
' shared by both kinds.
newspan2:

        Try
            VLineKey = " Make sure current touch is not counted as the first fractal back. "
            ' The down-fractal pass mirrors the up-fractal one with lows and reversed comparisons:
            ' lows below the line reject or move endpoints, lines are stored as red support
            ' entries typed s, and their parallels above as blue entries typed r.
            If gDFBar(1) - DateBack > 1 Then
                loops = 1
            Else
                loops = 2
            End If
            VLineKey = "ms Loop"
            For ms = loops To (gDownFractalCount - 1)
                VLineKey = "ml Loop"
                For ml = ms + 1 To gDownFractalCount
                    VLineKey = " Define the right and left touch bars. "
                    RightBar = gDFBar(ml)
                    RightBarPrice = gDFVal(ml)
                    LeftBar = gDFBar(ms)
                    LeftBarPrice = gDFVal(ms)
                    If RightBarPrice <= 0 Or LeftBarPrice <= 0 Then
                        gBobChartFailed = True
                        GoTo L50
                    End If

                    VLineKey = " For debugging a single symbol and single bar. "

                    VLineKey = " Handle Bars Back Requirement. "
                    If LeftBar > gBobChartBarsBack Or RightBar > gBobChartBarsBack Then ' Took out of the Bar Back Range.
                        GoTo ml35 '"ml"
                    End If

                    VLineKey = "Initialize Touch Array"
                    BarArray(1) = RightBar ' The right touch.
                    BarArray(2) = LeftBar
                    Counter2 = 2
                    BarToCheck = LeftBar ' Setting to the Left Fractal.
                    VLineKey = "Calculate Slope1"
                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                    VLineKey = " Fine Tune the Right and Left DF Touch Bars. "
                    ' The reason for this section is that the Fractal on the right is always internal (lower for an up and higher for a down) and the one on the left may be slightly off to acommodate the most up or down fractal bars.
                    RightBar = gDFBar(ml)
                    RightBarPrice = gDFVal(ml)
                    LeftBar = gDFBar(ms)
                    LeftBarPrice = gDFVal(ms)
                    ' Fine-tuning here moves LeftBar, then RightBar, to any bar in the search
                    ' windows whose low is below the current line, with the same 10-pass limit and
                    ' gap rules as for up fractals; a window past UBound(C) - 1 drops the pair
                    ' through ml20.
                    If RightBar - LeftBar > ChartSwingSize + 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i' because it searching below leftbar - swingsize.
                        ' Adjust the right side first.
                        j = 0
                        Do While j < 10 ' This will only loop 10 times before exiting and handling a much longer line.
                            j = j + 1
                            LoopFlag = False
                            VLineKey = "Adjust right side of trend line."
                            Ratio = gDFBar(ms) - ChartSwingSize
                            If Ratio < 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i'.
                                Ratio = 1
                            End If
                            For i = Ratio To gDFBar(ms) + ChartSwingSize
                                If gMakeLogChart = True Then
                                    PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                                Else
                                    PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                                End If

                                If PriceValue < 0 Then
                                    GoTo ml20 '"ml"
                                End If
                                If l(i) < PriceValue Then ' We found a better candidate for the left side of the line.
                                    LeftBar = i
                                    LeftBarPrice = l(i)
                                    If RightBar - LeftBar < ChartSwingSize + 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i'.
                                        GoTo ml20 '"ml"
                                    End If
                                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                                    LoopFlag = True
                                End If
                            Next i
                            VLineKey = "Adjust Left side of trend line."
                            ' We will try to adjust the left side next.
                            If gDFBar(ml) + ChartSwingSize > UBound(C) - 1 Then
                                GoTo ml20 '"ml"
                            End If
                            For i = gDFBar(ml) + ChartSwingSize To gDFBar(ml) - ChartSwingSize Step -1
                                If gMakeLogChart = True Then
                                    PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                                Else
                                    PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                                End If

                                If PriceValue < 0 Then
                                    GoTo ml20 '"ml"
                                End If
                                If l(i) < PriceValue Then ' We found a better candidate for the left side of the line.
                                    RightBar = i
                                    RightBarPrice = l(i)
                                    If RightBar - LeftBar < ChartSwingSize + 1 Then ' Done in order to handle negative bar values in the for/next statement for 'i'.
                                        GoTo ml20 '"ml"
                                    End If
                                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                                    LoopFlag = True
                                End If
                            Next i
                            ' Done setting to see if line can be improved in 10 iterations.
                            If LoopFlag = False Then  'Only try to improve the line a maximum of 10 times.
                                j = 11
                            End If
                        Loop
                    End If ' End of fine tuning the right and left touch bars if the swingsize > bars between fractals.
                    Slope1 = (LeftBarPrice - RightBarPrice) / (RightBar - LeftBar)
                    VLineKey = "Re check for line violations."
                    ' This recheck starts just inside the fine-tuned RightBar and allows the
                    ' 1.0002 margin: a low counts as a break only when it is below line / 1.0002.
                    For i = RightBar - 1 To DateBack + 1 Step -1 ' Can't use last one due to include action on other stocks.
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                        Else
                            PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                        End If

                        If PriceValue < 0 Then
                            GoTo ml20 '"ml"
                        End If
                        If l(i) < PriceValue / PriceSeparation2 Then ' price is lower than the line.
                            GoTo ml20 '"ml"
                        End If
                    Next i

                    VLineKey = "mt Loop"
                    For mt = 1 To ml - 1 ' Looping on all fractals before the right fractal.
                        ' Making sure ms and ml fractals don't get tested for match.
                        If mt = ms Then
                            GoTo mt12 '"mt"
                        End If
                        If mt = ml Then
                            GoTo mt12 '"mt"
                        End If

                        VLineKey = " First check for violations (on the line) for DF mt."

                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, gDFBar(mt))
                        Else
                            PriceValue = RightBarPrice + (Slope1 * (RightBar - gDFBar(mt)))
                        End If

                        If PriceValue < 0 Then
                            GoTo ml20 '"ml"
                        End If
                        ' A down fractal below line / 1.0002 breaks the line and drops the pair,
                        ' one above line * 1.0002 is not a touch, and one between is added as a
                        ' touch. Example: with the line at 50, 49.98 breaks, 50.005 touches and
                        ' 50.1 is skipped.
                        If gDFVal(mt) < PriceValue / PriceSeparation2 Then ' The most down fractal for the mt day has already violated the line.
                            GoTo ml20 '"ml"
                        End If

                        VLineKey = " If the close on day mt is above this line, skip to next possible mt touch. "
                        If gDFVal(mt) > PriceValue * MinPriceSeparation Then ' The close is at least 1.0002 % higher than the line.
                            GoTo mt11 '"mt"

                        End If

                        ' Check to see that mt is MinSeparation away from MS and ML.
                        VLineKey = " Check to see that mt is MinSeparation away from MS and ML. "
                        If Math.Abs(RightBar - gDFBar(mt)) < MinSeparation Then GoTo mt11
                        If Math.Abs(gDFBar(mt) - LeftBar) < MinSeparation Then GoTo mt11

                        VLineKey = " The close is near the line.  Add one to TouchArrayCounter. "
                        BarToCheck = gDFBar(mt)
                        Counter2 = Counter2 + 1
                        If Counter2 > 450 Then
                            gBobChartFailed = True
                            GoTo L50
                        End If
                        BarArray(Counter2) = gDFBar(mt)
mt11: ' Selects the next mt fractal.
mt12:   ' Continues checking the next day until all mt days have been checked.
                    Next mt
                    VLineKey = " Are there enough touches? "
                    If Counter2 < LineLength Then
                        GoTo ml20 '"ml"
                    End If
                    VLineKey = "Check current days for break"
                    ' The stretch from DateBack + 1 to just before the left fractal must keep
                    ' every low at or above the line, within the margin.
                    For i = DateBack + 1 To gDFBar(ms) - 1
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                        Else
                            PriceValue = RightBarPrice + (Slope1 * (RightBar - i))
                        End If

                        If PriceValue < 0 Then
                            GoTo ml20 '"ml"
                        End If
                        If l(i) < PriceValue / PriceSeparation2 Then
                            GoTo ml20 '"ml"
                        End If
                    Next
                    VLineKey = "Check MinSpan"
                    ' As for resistance, a right fractal on a bar number below 10 drops the pair.
                    If gDFBar(ml) < 10 Then ' Drop the line if less than 10 bars.
                        GoTo ml20 '"ml"
                    End If
                    VLineKey = "Sort Touch Array"
                    Counter2 = Counter2 + 1
                    If Counter2 > 450 Then
                        gBobChartFailed = True
                        GoTo L50
                    End If
                    BarArray(Counter2) = DateBack
                    For k = 1 To Counter2
                        For j = k + 1 To Counter2
                            If BarArray(j) < BarArray(k) Then
                                Ratio = BarArray(k)
                                BarArray(k) = BarArray(j)
                                BarArray(j) = Ratio
                            End If
                        Next j
                    Next k

                    VLineKey = "Print Touch Array."
                    VLineKey = "Print Touch Array."
                    VLineKey = "Filter Sloping Line inside straights."

                    ' Checking to see if we need to draw a trend line.
                    Ratio = RightBar + Int((RightBar - LeftBar) * 0.25)
                    ' Support lines are extended by a quarter of their length past RightBar, and
                    ' here the reach is cut at UBound(C) instead of dropping the pair; a low below
                    ' the extended line beyond the margin drops it. Example: RightBar 40 and
                    ' LeftBar 20 test bars 41 to 45.
                    If Ratio > UBound(C) Then Ratio = UBound(C) ' mostly getting rid of the pennants with this statement.
                    ' Using the "i" loop to test for bar values on the line that are lower than the line. Eliminating all lines that automatically violate the line.
                    For i = RightBar + 1 To Ratio
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                        Else
                            PriceValue = RightBarPrice - (Slope1 * (i - RightBar))
                        End If

                        If l(i) < PriceValue / PriceSeparation2 Then
                            GoTo ml20 '"ml"
                        End If
                    Next i
                    VLineKey = " Filter out tiny fractals at the extreme left. "
                    Ratio = Int(RightBar / (RightBar - LeftBar))
                    If Ratio > 5 Then GoTo ml20 '"ml"
                    VLineKey = "Through out negative slope support lines with high after second touch violating the between point high."
                    ' For a line falling toward lower bar numbers, the highest high from just
                    ' inside LeftBar down to DateBack may not exceed the highest high strictly
                    ' between the touches; both searches start from -10000.
                    If Slope1 < 0 Then
                        PriceValue = -10000
                        MiddlePrice = -10000
                        For i = RightBar - 1 To LeftBar + 1 Step -1
                            If H(i) > PriceValue Then
                                PriceValue = H(i)
                            End If
                        Next i
                        For i = LeftBar - 1 To DateBack Step -1
                            If H(i) > MiddlePrice Then
                                MiddlePrice = H(i)
                            End If
                        Next i
                        If MiddlePrice > PriceValue Then GoTo ml20
                    End If

                    VLineKey = " Find largest Span (LongestSpan). "
                    LargestSpan = 0
                    For k = 2 To Counter2
                        SingleMinSpanSwitch = BarArray(k) - BarArray(k - 1)
                        If SingleMinSpanSwitch > LargestSpan Then
                            LargestSpan = SingleMinSpanSwitch
                            j = k
                        End If
                    Next k
                    VLineKey = "Find 2nd largest Span (SecondSpan). "
                    SecondLargest = 0
                    For k = 2 To Counter2
                        If k = j Then GoTo nexti2 ' Skipping the maximum value.
                        SingleMinSpanSwitch = BarArray(k) - BarArray(k - 1)
                        If SingleMinSpanSwitch > SecondLargest Then
                            SecondLargest = SingleMinSpanSwitch
                        End If
nexti2:             Next k
                    VLineKey = " Check 2nd Span Percentage "
                    ' The span rule matches the up-fractal one: the second largest gap between
                    ' sorted touches must reach a tenth of the largest.
                    If SecondLargest < 0.1 * LargestSpan Then GoTo ml20
                    VLineKey = " Filter out next bar values below zero. "
                    ' Support lines get only a non-negative check at bar 0, without the 1.5 times
                    ' close limit used for rising resistance; DoItPrice is cleared here before the
                    ' parallel search.
                    DoItPrice = 0
                    If gMakeLogChart = True Then
                        PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, 0)
                    Else
                        PriceValue = RightBarPrice + (Slope1 * (RightBar - 0))
                    End If

                    If PriceValue < 0 Then
                        GoTo ml20 '"ml"
                    End If
                    VLineKey = " Calculate DF Trendline Value on next bar (bar zero). "
                    If gMakeLogChart = True Then
                        PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, DateBack - 1)
                    Else
                        PriceValue = RightBarPrice + (Slope1 * (RightBar - (DateBack - 1)))
                    End If

                    If PriceValue < 0 Then
                        GoTo ml20 '"ml"
                    End If
                    VLineKey = "Write line found to arrays."
                    TrendArrayCounter = TrendArrayCounter + 1
                    ' Hitting the line limit in the down-fractal pass jumps to newspan, skipping
                    ' horizontal support and going straight to sorting and output.
                    If TrendArrayCounter > MaxLineCount Then
                        TrendArrayCounter = TrendArrayCounter - 1
                        GoTo newspan
                    End If
                    YValue0(TrendArrayCounter) = PriceValue
                    LineType2(TrendArrayCounter) = "s"
                    LineXVal1(TrendArrayCounter) = RightBar
                    LineYVal1(TrendArrayCounter) = RightBarPrice
                    LineXVal2(TrendArrayCounter) = LeftBar
                    LineYVal2(TrendArrayCounter) = LeftBarPrice
                    LineSlope(TrendArrayCounter) = Slope1
                    FractalType(TrendArrayCounter) = "DF"  ' a down fractal.
                    LineColor(TrendArrayCounter) = System.Drawing.Color.Red.ToArgb
                    ' Setup parallel line here.

                    VLineKey = "Find parallel line."
                    DoItPrice = 0
                    ' DoItPrice here is the largest amount by which a high between the touches
                    ' rises above the line, so the parallel sits above the support line; a
                    ' negative low between the touches still abandons the whole chart.
                    For i = RightBar - 1 To LeftBar + 1 Step -1
                        If l(i) < 0 Then
                            gBobChartFailed = True
                            GoTo L50
                        End If
                        If gMakeLogChart = True Then
                            Value2 = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                            If Value2 < 0 Then
                                GoTo ml20 '"ml"
                            End If
                            PriceValue = Math.Log(H(i)) - Math.Log(Value2)

                        Else
                            Value2 = RightBarPrice + (Slope1 * (RightBar - i))
                            If Value2 < 0 Then
                                GoTo ml20 '"ml"
                            End If
                            PriceValue = H(i) - Value2

                        End If

                        If PriceValue > DoItPrice Then
                            DoItPrice = PriceValue
                        End If
                    Next i

                    VLineKey = "Does the Parallel Line violate the price?"
                    ' The raised parallel is rejected when any high from just inside RightBar to
                    ' DateBack + 1 is above it by more than the margin, in which case only the red
                    ' support line remains.
                    For i = RightBar - 1 To DateBack + 1 Step -1
                        If gMakeLogChart = True Then
                            PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, i)
                            If PriceValue < 0 Then
                                GoTo ml20 '"ml"
                            End If
                            Value2 = Math.Pow(gBaseE, (Math.Log(PriceValue) + DoItPrice))
                            If Value2 < H(i) / PriceSeparation2 Then  ' price is higher than the line.
                                GoTo ml20 '"ml"
                            End If

                        Else
                            Value2 = RightBarPrice + (Slope1 * (RightBar - i))
                            If Value2 + DoItPrice < H(i) / PriceSeparation2 Then  ' price is higher than the line.
                                GoTo ml20 '"ml"
                            End If
                        End If
                    Next i
                    VLineKey = "Write parallel line found to arrays."
                    TrendArrayCounter = TrendArrayCounter + 1
                    If TrendArrayCounter > MaxLineCount Then
                        TrendArrayCounter = TrendArrayCounter - 1
                        GoTo newspan
                    End If
                    ' The parallel above a support line is stored as resistance type r, so it
                    ' competes with up-fractal lines in the closest-resistance search.
                    LineType2(TrendArrayCounter) = "r"
                    LineXVal1(TrendArrayCounter) = RightBar
                    LineXVal2(TrendArrayCounter) = LeftBar
                    If gMakeLogChart = True Then
                        LineYVal1(TrendArrayCounter) = (Math.Pow(gBaseE, (Math.Log(RightBarPrice) + DoItPrice)))
                        LineYVal2(TrendArrayCounter) = (Math.Pow(gBaseE, (Math.Log(LeftBarPrice) + DoItPrice)))

                    Else
                        LineYVal1(TrendArrayCounter) = RightBarPrice + DoItPrice
                        LineYVal2(TrendArrayCounter) = LeftBarPrice + DoItPrice
                    End If
                    LineSlope(TrendArrayCounter) = Slope1
                    FractalType(TrendArrayCounter) = "DF"  ' a down fractal.
                    LineColor(TrendArrayCounter) = System.Drawing.Color.Blue.ToArgb

                    ' Set up entry for the closest support line.
                    If gMakeLogChart = True Then
                        PriceValue = LogChartVal(RightBar, RightBarPrice, LeftBar, LeftBarPrice, DateBack - 1)
                        Value2 = (Math.Pow(gBaseE, (Math.Log(PriceValue) + DoItPrice)))

                    Else
                        Value2 = RightBarPrice + DoItPrice + (Slope1 * (RightBar - (DateBack - 1)))  ' Last C(0) value (as of the day of the most recent runed scan, if available) on the trendline.
                    End If
                    YValue0(TrendArrayCounter) = Value2           ' The value of the line on bar 0.

ml20: ' Used to exit on line violations and failed filters.
ml35: 'Used to exit if anything is out of range.
                Next ml
            Next ms
        Catch ex As Exception
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        Try ' for checking low volume support levels.
            VLineKey = "Check Horizontal Resistace Levels."
            ' Horizontal support mirrors horizontal resistance: a down fractal in range, below the
            ' low of DateBack + 1, with no lower low from there through its bar and none in the 15
            ' percent of bars beyond it, becomes a flat red line typed s.
            For i = 1 To gDownFractalCount
                VLineKey = " Handle Bars Back Requirement. "
                If gDFBar(i) > gBobChartBarsBack Then ' Takes the fractal out of the bar range.
                    GoTo skipme
                End If
                ' Next, making sure route from right fractal to today is clear of price.  Then we try to draw a trend line from the most extreme low in this area to the right fractal.
                If gDFVal(i) < l(DateBack + 1) Then
                    ' The route check includes the fractal's own bar and every bar back to
                    ' DateBack + 1; any low below the fractal price drops it.
                    For RouteBar = DateBack + 1 To gDFBar(i)
                        If l(RouteBar) < gDFVal(i) Then
                            GoTo skipme
                        End If
                    Next
                    ' We got past the route to today clear of price.
                    VLineKey = "Filter Horizontal Line inside straights."
                    ' Checking to see if we need to draw a trend line.
                    Ratio = gDFBar(i) + Int((gDFBar(i) - DateBack) * 0.15)
                    If Ratio > UBound(C) Then Ratio = UBound(C)
                    For InsideBar = gDFBar(i) + 1 To Ratio
                        If l(InsideBar) < gDFVal(i) Then
                            GoTo skipme
                        End If
                    Next
                    VLineKey = "Record Horizontal Line Found."
                    TrendArrayCounter = TrendArrayCounter + 1
                    If TrendArrayCounter > MaxLineCount Then
                        TrendArrayCounter = TrendArrayCounter - 1
                        GoTo newspan
                    End If
                    LineType2(TrendArrayCounter) = "s"
                    LineXVal1(TrendArrayCounter) = gDFBar(i)
                    LineYVal1(TrendArrayCounter) = gDFVal(i)
                    LineXVal2(TrendArrayCounter) = DateBack
                    LineYVal2(TrendArrayCounter) = gDFVal(i)
                    LineSlope(TrendArrayCounter) = 0
                    LineColor(TrendArrayCounter) = System.Drawing.Color.Red.ToArgb
                    YValue0(TrendArrayCounter) = gDFVal(i)
                    FractalType(TrendArrayCounter) = "DF"  ' a down fractal.
                End If
skipme:
            Next

        Catch ex As Exception
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
' Every path out of the down-fractal work that does not fail the chart arrives here, with
' TrendArrayCounter holding the number of stored lines.
newspan:

        Try

            VLineKey = " Define Global Trendline Arrays for Custom Scanners. "
            ' When requested, the lines are copied to the global arrays before any sorting, so
            ' gp1, gp2, gj1, gj2, gsr and gLineColor keep storage order with index 0 unused; ReDim
            ' sizes them to TrendArrayCounter, replacing the previous run's contents.
            If gBobChartSaveGlobalTLArrays = True Then
                ReDim gp1(TrendArrayCounter)
                ReDim gp2(TrendArrayCounter)
                ReDim gj1(TrendArrayCounter)
                ReDim gj2(TrendArrayCounter)
                ReDim gsr(TrendArrayCounter)
                ReDim gLineColor(TrendArrayCounter)
                For i = 1 To TrendArrayCounter
                    gp1(i) = LineYVal1(i)
                    gp2(i) = LineYVal2(i)
                    gj1(i) = LineXVal1(i)
                    gj2(i) = LineXVal2(i)
                    gsr(i) = LineType2(i)
                    gLineColor(i) = LineColor(i)
                Next i
            End If
            VLineKey = " Sort Trend Line array for increasing values on bar z to find closest resistance values. "
            ' All nine line arrays are exchange-sorted together by YValue0, ascending, so each
            ' entry's endpoints, type, slope, color and fractal type move with its current value
            ' and stay aligned.
            For m = 1 To TrendArrayCounter - 1
                For j = m + 1 To TrendArrayCounter
                    If YValue0(j) < YValue0(m) Then
                        TempString = LineType2(m)
                        TempLineXVal1 = LineXVal1(m)
                        TempLineYVal1 = LineYVal1(m)
                        TempLineXVal2 = LineXVal2(m)
                        TempLineYVal2 = LineYVal2(m)
                        TempSlope = LineSlope(m)
                        TempLineColor = LineColor(m)
                        TempYValue = YValue0(m)
                        TempFractalType = FractalType(m)
                        LineType2(m) = LineType2(j)
                        LineXVal1(m) = LineXVal1(j)
                        LineYVal1(m) = LineYVal1(j)
                        LineXVal2(m) = LineXVal2(j)
                        LineYVal2(m) = LineYVal2(j)
                        LineSlope(m) = LineSlope(j)
                        LineColor(m) = LineColor(j)
                        YValue0(m) = YValue0(j)
                        FractalType(m) = FractalType(j)
                        LineType2(j) = TempString
                        LineXVal1(j) = TempLineXVal1
                        LineYVal1(j) = TempLineYVal1
                        LineXVal2(j) = TempLineXVal2
                        LineYVal2(j) = TempLineYVal2
                        LineSlope(j) = TempSlope
                        LineColor(j) = TempLineColor
                        YValue0(j) = TempYValue
                        FractalType(j) = TempFractalType
                    End If
                Next j
            Next m

            ' Find Closest Resistance Value on Bar z.
            VLineKey = " Find Closest Resistance Value on Bar z. "
            For i = 1 To TrendArrayCounter
                If LineType2(i) = "r" Then
                    ' ClosestResistance1 is a Single, so comparing it with Nothing compares it
                    ' with 0: the first r entry in ascending order, the one with the smallest
                    ' current value, is taken, and the next r entry sets ClosestResistance2 before
                    ' the loop exits.
                    If ClosestResistance1 = Nothing Then
                        ClosestResistance1 = YValue0(i)
                        gClosestResistanceSlope = LineSlope(i)
                        gClosestResistance1 = ClosestResistance1
                    Else
                        ClosestResistance2 = YValue0(i)
                        Exit For
                    End If
                End If
            Next i

            VLineKey = "Filter for stocks close to resistance."
            If gBobChartCalledFrom = "BobChartScanner" Then
                PriceValue = gBobChartPercFromResistance
                If PriceValue > 0 Then
                    ' A positive gBobChartPercFromResistance passes only charts whose reference
                    ' close is no more than that percent below the closest resistance. Example:
                    ' resistance 50 and 4 percent give 48, so a close of 47.5 fails; having no
                    ' resistance line also fails.
                    If ClosestResistance1 = 0 Or C(DateBack) < (ClosestResistance1 * (100 - PriceValue) / 100) Then
                        gBobChartFailed = True
                        GoTo L50
                    End If
                End If
                ' A negative percentage instead passes only charts that close above the closest
                ' resistance; zero applies no resistance filter.
                If PriceValue < 0 Then
                    If ClosestResistance1 = 0 Or C(DateBack) <= ClosestResistance1 Then
                        gBobChartFailed = True
                        GoTo L50
                    End If
                End If
            End If
            ' Append resistance lines to 'Symbol'.dat file.
            VLineKey = " Append resistance lines to 'Symbol'.dat file. "
            ' The .dat path is built from gAPF, the tempdatap folder and the encoded symbol;
            ' channel 1 is closed first so the append open finds it free, and lines are added
            ' after whatever the file already holds.
            j2 = FileNameEncode(gSymbol)
            VTempDate = gAPF + "\tempdatap\" + j2 + ".dat"
            FileClose(1)
            ' Open the file to add lines to the 'Symbol'.dat file.
            FileOpen(1, VTempDate, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
            Dim Flag As Boolean = True  ' Set true to handle writing any lines.

            ' Now add the Resistance Lines
            VLineKey = " Add  the Resistance Lines "
            LineCount4 = 0
            ' gChartBars starts at 125 bars and grows to the largest start bar LineXVal1 among the
            ' written lines, so the chart width covers every line drawn.
            gChartBars = 125
            For i = 1 To TrendArrayCounter
                If LineType2(i) = "r" Then
                    LineCount4 = LineCount4 + 1
                    ' Only the first gBobChartLines resistance entries in ascending current-value
                    ' order are written; later ones are counted and passed over.
                    If LineCount4 > gBobChartLines Then
                        GoTo nextrline
                    End If
                    If LineXVal1(i) > gChartBars Then
                        gChartBars = LineXVal1(i)
                    End If
                    ' Each record reads line, color, solid, then the start bar and price, then bar
                    ' DateBack - 1 and the line's current value, so a line is drawn from its right
                    ' touch through to the next bar; the endpoint prices also widen the Y range.
                    VTempDate = "line," & LineColor(i) & ",solid," & Format(LineXVal1(i), "0") & "," & Format(LineYVal1(i), "0.0000000000") & "," & Format(DateBack - 1, "0") & "," & Format(YValue0(i), "0.0000000000") & ","
                    PrintLine(1, VTempDate)
                    If YValue0(i) < YMinOnChart Then YMinOnChart = YValue0(i)
                    If YValue0(i) > YMaxOnChart Then YMaxOnChart = YValue0(i)
                    If LineYVal1(i) < YMinOnChart Then YMinOnChart = LineYVal1(i)
                    If LineYVal1(i) > YMaxOnChart Then YMaxOnChart = LineYVal1(i)
                End If
nextrline:
            Next
            FileClose(1)
            ' Sort Trend Line array for decreasing values on bar z to find closest support values.
            VLineKey = " Sort Trend Line array for decreasing values on bar z to find closest support values. "
            ' The same nine-array exchange sort now orders YValue0 descending, so the first s
            ' entry found next has the largest current value of all support lines.
            For m = 1 To TrendArrayCounter - 1
                For j = m + 1 To TrendArrayCounter
                    If YValue0(j) > YValue0(m) Then
                        TempString = LineType2(m)
                        TempLineXVal1 = LineXVal1(m)
                        TempLineYVal1 = LineYVal1(m)
                        TempLineXVal2 = LineXVal2(m)
                        TempLineYVal2 = LineYVal2(m)
                        TempSlope = LineSlope(m)
                        TempLineColor = LineColor(m)
                        TempYValue = YValue0(m)
                        TempFractalType = FractalType(m)
                        LineType2(m) = LineType2(j)
                        LineXVal1(m) = LineXVal1(j)
                        LineYVal1(m) = LineYVal1(j)
                        LineXVal2(m) = LineXVal2(j)
                        LineYVal2(m) = LineYVal2(j)
                        LineSlope(m) = LineSlope(j)
                        LineColor(m) = LineColor(j)
                        YValue0(m) = YValue0(j)
                        FractalType(m) = FractalType(j)
                        LineType2(j) = TempString
                        LineXVal1(j) = TempLineXVal1
                        LineYVal1(j) = TempLineYVal1
                        LineXVal2(j) = TempLineXVal2
                        LineYVal2(j) = TempLineYVal2
                        LineSlope(j) = TempSlope
                        LineColor(j) = TempLineColor
                        YValue0(j) = TempYValue
                        FractalType(j) = TempFractalType
                    End If
                Next j
            Next m

            ' Find Closest Next Bar Support Value on Bar z.
            VLineKey = " Find Closest Next Bar Support Value on Bar z. "
            For i = 1 To TrendArrayCounter
                If LineType2(i) = "s" Then
                    ' As with resistance, the Nothing test is a test against 0, so the first s
                    ' entry in descending order becomes ClosestSupport1 and its slope goes to
                    ' gClosestSupportSlope.
                    If ClosestSupport1 = Nothing Then
                        ClosestSupport1 = YValue0(i)
                        gClosestSupportSlope = LineSlope(i)
                        gClosestSupport1 = ClosestSupport1
                        ' The global keeps the raw value, while the local ClosestSupport1 used by
                        ' the filter below is clamped at 0.
                        If ClosestSupport1 < 0 Then ClosestSupport1 = 0
                        If ClosestSupport2 < 0 Then ClosestSupport2 = 0
                    Else
                        ClosestSupport2 = YValue0(i)
                        Exit For
                    End If
                End If
            Next i

            VLineKey = "Filter for stocks close to support."
            PriceValue = gBobChartPercFromSupport
            ' A positive gBobChartPercFromSupport passes only charts with support above 0 and a
            ' reference close no more than that percent above it. Example: support 20 and 5
            ' percent give 21, so a close of 21.5 fails. Resistance lines already appended stay in
            ' the file when this fails.
            If PriceValue > 0 Then
                If ClosestSupport1 <= 0 Then
                    gBobChartFailed = True
                    GoTo L50
                End If
                If C(DateBack) > (ClosestSupport1 * (PriceValue + 100) / 100) Then
                    gBobChartFailed = True
                    GoTo L50
                End If
            End If
            ' A negative percentage passes only charts closing below the closest support; zero,
            ' which every non-scanner call gets, applies no support filter.
            If PriceValue < 0 Then
                If ClosestSupport1 = 0 Or C(DateBack) >= ClosestSupport1 Then
                    gBobChartFailed = True
                    GoTo L50
                End If
            End If

            ' Append Support lines to 'Symbol'.dat file.
            VLineKey = " Append Support lines to 'Symbol'.dat file. "
            j2 = FileNameEncode(gSymbol)
            VTempDate = gAPF + "\tempdatap\" + j2 + ".dat"
            ' The file is opened again in append mode, so the support lines follow the resistance
            ' lines, then the Y range records, with the subheading last.
            FileClose(1)
            ' Open the file to add lines to the 'Symbol'.dat file.
            FileOpen(1, VTempDate, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
            Flag = True  ' Set true to handle writing any lines.

            ' Now add the Support Lines
            VLineKey = " Add  the Support Lines "
            LineCount3 = 0
            For i = 1 To TrendArrayCounter
                If LineType2(i) = "s" Then
                    LineCount3 = LineCount3 + 1
                    If LineCount3 > gBobChartLines Then
                        GoTo nextsline
                    End If
                    If LineXVal1(i) > gChartBars Then
                        gChartBars = LineXVal1(i)
                    End If
                    VTempDate = "line," & LineColor(i) & ",solid," & Format(LineXVal1(i), "0") & "," & Format(LineYVal1(i), "0.0000000000") & "," & Format(DateBack - 1, "0") & "," & Format(YValue0(i), "0.0000000000") & ","
                    PrintLine(1, VTempDate)
                    If YValue0(i) < YMinOnChart Then YMinOnChart = YValue0(i)
                    If YValue0(i) > YMaxOnChart Then YMaxOnChart = YValue0(i)
                    If LineYVal1(i) < YMinOnChart Then YMinOnChart = LineYVal1(i)
                    If LineYVal1(i) > YMaxOnChart Then YMaxOnChart = LineYVal1(i)
                End If
nextsline:
            Next
            ' The width gets a 15 percent margin and is capped at UBound(C). Example: an oldest
            ' line start at bar 200 gives 230 bars.
            gChartBars = gChartBars * 1.15
            If gChartBars > UBound(C) Then gChartBars = UBound(C)
            VLineKey = " Handle Huge moves that hide current price activity. "
            ' Within the chart width, the first bar whose high exceeds ten times the bar 1 close
            ' cuts the width to the bar before it; setting i to 1000000 ends the loop.
            For i = 1 To gChartBars
                If H(i) > 10 * C(1) Then
                    gChartBars = i - 1 ' Adjusted it to show the peak also.
                    i = 1000000
                End If
            Next
            ' At least 30 bars are kept, and the zoom-out option on frmBobCharts, read only when
            ' gScannerName is BobCharts, overrides the width with all bars.
            If gChartBars < 30 Then gChartBars = 30
            VLineKey = " Handle Bobchart feature to zoom all to all bars. "
            If gScannerName = "BobCharts" Then
                If frmBobCharts.radZoomOut.Checked = True Then
                    gChartBars = UBound(C)
                End If
            End If

            VLineKey = " Check for YMin and YMax on Price Bars. "
            ' Highs and lows of the displayed bars widen the Y range already set by the written
            ' lines' start prices and current values.
            For i = 1 To gChartBars
                ' Finding YMin and YMax.
                If H(i) > YMaxOnChart Then
                    YMaxOnChart = H(i)
                End If
                If l(i) < YMinOnChart Then
                    YMinOnChart = l(i)
                End If
            Next i

            ' Add YMax and YMin to the .Dat file.
            VLineKey = " Add  YMax to the .Dat File."
            ' YMax is padded by 5 percent of the range first and YMin then uses that padded YMax.
            ' Example: a range of 10 to 20 gives YMax 20.5 and YMin 10 - 10.5 * 0.05 = 9.475.
            YMaxOnChart = YMaxOnChart + (YMaxOnChart - YMinOnChart) * 0.05
            VTempDate = "YMax,," & Format(YMaxOnChart, "0.0000000000") & ",nul,nul,nul,nul,"
            PrintLine(1, VTempDate)
            VLineKey = " Add  YMin to the .Dat File."
            YMinOnChart = YMinOnChart - (YMaxOnChart - YMinOnChart) * 0.05
            VTempDate = "YMin,," & Format(YMinOnChart, "0.0000000000") & ",nul,nul,nul,nul,"
            PrintLine(1, VTempDate)
            VLineKey = " Add the BobChart SubHeading Annotation. "

            ' The subheading shows the reference close and the closest support and resistance
            ' globals with trailing zeros removed; gClosestSupport1 keeps its unclamped value, and
            ' 0 is shown when no line of that kind was found.
            VTempDate = "Last = " & RemoveTrailingZeros(Format(C(DateBack), "0.0000000000"))
            VTempDate = VTempDate & "   Sup. = " & RemoveTrailingZeros(Format(gClosestSupport1, "0.0000000000"))
            VTempDate = VTempDate & "   Res. = " & RemoveTrailingZeros(Format(gClosestResistance1, "0.0000000000"))
            ChartsThatFailedScan = VTempDate
            ' The subheading record carries the literal text vbGreen in its color field, whereas
            ' the line records carry ARGB numbers.
            PrintLine(1, "subhead, vbGreen," & ChartsThatFailedScan & ", nul, nul, nul, nul,")
            FileClose(1)
        Catch ex As Exception
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        ' Only a run that gets past every filter clears gBobChartFailed; the jumps to L50 skip
        ' this line and leave it True, while exceptions caught in the sections above do not skip
        ' it.
        gBobChartFailed = False
        FileClose(1)
L50:
        ' Channel 1 is closed again here because the filter jumps to L50 can leave the .dat file
        ' open.
        FileClose(1)
        Try
            VLineKey = " Reset the H() and L() to saved values for lines drawn on close. "
            ' Every exit, the GoTo L50 ones included, comes through here.
            If gTrendlinesOnClose = 1 Then
                ' The restore runs over the same 1 to gBarsRequested range as the save at the
                ' start, putting the real highs and lows back into the shared arrays for code that
                ' runs after this sub.
                For i = 1 To gBarsRequested
                    H(i) = SavedHigh(i)
                    l(i) = SavedLow(i)
                Next
            End If
        Catch ex As Exception
            gE = "Error in sub " + ProcName + vbCrLf + "Section = " + VLineKey + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

End Module
