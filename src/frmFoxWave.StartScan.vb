' Scans each symbol in the global symbol array for fox wave patterns and charts every symbol where
' an enabled pattern lines up with the close at bar index 1. The patterns are bearish or bullish,
' in original, outside and inside forms, and each is built from alternating up and down fractal
' pivots. For each symbol the handler loads price arrays through LoadHistDataArrays, then works
' through each swing size in the chosen range. For each size it fills the up and down fractal
' arrays and tries the six enabled tests in a fixed order. The first test that passes appends a
' subheading, point labels, projected lines and YMax/YMin records to the symbol's .dat file under
' tempdatap, then sets gChartBars and calls MakeChart. Prices, fractal bars and fractal values all
' pass through shared globals (C, H, l, gUFBar, gDFBar, gUFVal, gDFVal), so the order load,
' fractals, tests, chart must be kept, and with the loop box checked the whole pass repeats until
' gAbort is set.
Partial Public Class frmFoxWave
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for the scan button; it returns nothing and leaves its results as side
    ''' effects: a .dat file per matching symbol in tempdatap, the matching symbol names in
    ''' frmPatChart.lstSymbols, and a MakeChart call for each. The work is split into Try blocks
    ''' whose Catch reports the current Section text, so an exception inside the symbol loop costs
    ''' only that symbol and the scan carries on with the next one.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click
        Dim mysymbol As String = ""
        Dim msg As String
        Dim i As Long
        Dim j As Integer
        Dim response As Integer
        Dim chartMaximum As Integer = 0
        ' Section is overwritten before each step and copied into gE by every Catch, so a reported
        ' error names the step that threw rather than just the handler.
        Dim Section As String = "dims"
        Dim y1 As Single
        Dim y2 As Single
        ' llDuration starts each symbol at 125, is replaced on each swing-size pass by twice the
        ' bar of the oldest up fractal (capped at UBound(C)), and finally becomes gChartBars with
        ' a floor of 40.
        Dim llDuration As Integer
        Dim noBars As Long
        Dim Symbol1 As String
        Dim Symbol2 As String
        Dim ErrorTitle As String = "frmFoxWave.cmdStartScan_Click"
        Dim folder As String
        Dim intPos As Integer
        Dim yMax As Single = 0
        ' yMin starts at 100000 so the first low below that replaces it; both extremes are reset
        ' before every swing-size pass, filled from the data window, and then widened by the end
        ' value of each line drawn.
        Dim yMin As Single = 100000
        Dim fYMax As Single = 0
        Dim fYMin As Single = 0
        Dim yMaxOffset As Single = 0
        Dim yMinOffset As Single = 0
        Dim strTargetSymbol As String = 0
        Dim strAnnotation As String = ""
        Dim strLine As String = ""
        Dim annotation As String = ""
        Dim strColor As String = ""
        Dim intBar As Integer
        Dim dValue As Single
        Dim strPattern As String = ""
        Dim symbol As String = ""
        Dim TestFoundIndex As Integer
        Dim targetValue As Single

        Dim blnPatternFound As Boolean = False
        Dim ylimit As Single = 0
        Dim xlimit As Single = 0
        Dim blnMinimumOK As Boolean = False
        Dim slope As Single = 0
        ' offset keeps its sign and is used to place the second blue line of each pattern;
        ' targetOffset is its absolute value and sets the spacing of the three target levels
        ' around the projected line.
        Dim offset As Single = 1
        Dim blnTargetSymbolFound As Boolean = False
        ' NumberSymbolsFound is set to 0 only here, so when the loop box sends control back to
        ' label1 it keeps counting across passes and the finished-scan text shows the running
        ' total.
        Dim NumberSymbolsFound As Integer = 0

        Dim CandidateFile As String

        Dim targetValue1 As Single = 0
        Dim targetValue2 As Single = 0
        Dim xRequestedPercFromTarget As Single = 0
        Dim targetOffset As Single = 0

        Dim maxSwingSize As Integer = 0
        Dim minSwingSize As Integer = 0
        Dim swingSizeLoop As Integer = 2

        ' Resets the shared abort flag and the ramp form's lists before any pass runs; an
        ' exception here is reported but the handler still goes on to label1.
        Try 'Initialize Variables. 
            Section = " Initialize Variables. "
            symbol = "Jane Sample"
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()
            j = 1
            msg = vbCrLf
            ' Cleared at the start so that only a change made to gAbort during this scan, picked
            ' up through the DoEvents calls, can stop it.
            gAbort = False
            Symbol1 = "No Results Found"
            ' Restores the neutral background, undoing the Pink set when a previous scan finished
            ' with results.
            frmPatChart.lblScanning.BackColor = System.Drawing.Color.WhiteSmoke
        Catch ex As Exception
            ' gE is always filled with the handler name, the step and the exception text; it is
            ' only shown in a message box when gD equals 1, otherwise the failure is silent.
            gE = "Error in sub " & ErrorTitle & vbCrLf &
            "Section = " & Section & vbCrLf &
            "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If
        End Try



' Restart point for loop mode: everything from here to the end of the symbol loop runs again on
' each pass, including clearing the results list, emptying tempdatap and reloading the symbol
' array.
label1:

        Try ' Clear frmPatChart.lstSymbols 
            Section = " Clear frmPatChart.lstSymbols "
            ' Emptied on every pass so the list holds only symbols matched in the current pass.
            frmPatChart.lstSymbols.Items.Clear()

            ' OrElse means Items(0) is read only when the list has at least one entry; a list
            ' whose first entry is blank ends the scan the same way as an empty one.
            Section = " Check to see if a symbol exist "
            ' An empty list ends the scan.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub

            Section = " Delete all tempdatap files. "
            ' Dir with vbDirectory returns the folder name when it exists and an empty string when
            ' it does not, and UCase makes the name match case-insensitive. A missing folder is
            ' created; an existing one has all its files deleted, because the .dat files below are
            ' opened in Append mode and would otherwise keep records from the previous pass.
            folder = Dir(gAPF & "\tempdatap", vbDirectory)
            If Not UCase(folder) = "TEMPDATAP" Then
                MkDir(gAPF & "\tempdatap")
            Else
                ' Dir on the folder path with a trailing backslash returns the first file name or
                ' an empty string, so the wildcard Kill is only attempted when there is at least
                ' one file to remove.
                If Not Dir(gAPF & "\tempdatap\", vbNormal) = "" Then
                    Kill(gAPF & "\tempdatap\*.*")
                End If
            End If

            Section = " Kill Symbols Found File. "
            ' File number 1 is reused for every .dat append in this handler; closing it here
            ' releases anything still held open on that number before files are deleted and
            ' reopened.
            FileClose(1)

            ' The output file is named after gScannerName under the output folder and is deleted
            ' if present; nothing later in this handler writes it again.
            Dim strFile As String = gAPF & "\output\" & gScannerName & ".txt"
            Dim Result As String = Dir(strFile, vbNormal)
            If Not Result = "" Then Kill(strFile)

            'load the symbol array

            Section = " Load the symbol array. "
            ' The symbol loop reads gSymbolCount and gSymbolArray right after this call, so it has
            ' to run before the loop on every pass.
            Call LoadGlobalSymbolsArray()
        Catch ex As Exception
            gE = "Error in sub " & ErrorTitle & vbCrLf &
            "Section = " & Section & vbCrLf &
            "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

        ' Each symbol gets its own Try: Exit Try is used throughout as skip this symbol, and an
        ' exception loses only the current symbol. gSymbolArray is read from index 1, so the loop
        ' does not run at all when gSymbolCount is 0.
        For i = 1 To gSymbolCount
            Try 'Begin Symbol Loop. 

                gSymbol = gSymbolArray(i)
                RampForm1.ProgressBar1.Minimum = 0
                RampForm1.ProgressBar1.Maximum = 100
                ' Progress is the share of symbols reached, as a whole percent: symbol 3 of 12
                ' gives 3 / 12 * 100 = 25, and the last symbol gives exactly 100, so the value
                ' never leaves the 0 to 100 range set above.
                RampForm1.ProgressBar1.Value = CInt(((i / gSymbolCount) * 100))

                Section = " Display the symbol and index number. "
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                ' The chart form's caption is only updated while that form is in Normal state;
                ' minimized or maximized, it keeps its previous text.
                If (frmPatChart.WindowState = FormWindowState.Normal) Then
                    frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
                End If
                ' Lets the labels repaint and queued UI events run, which is how a change to
                ' gAbort made during the scan can be seen by the check below.
                Application.DoEvents()

                Section = " Check for Abort Command. "
                If gAbort = True Then
                    Symbol1 = "Scan Stopped"
                    ' Exit Sub leaves the whole handler, so a pending loop pass is also dropped
                    ' and the finished-scan label is not set.
                    Exit Sub
                End If

                Section = "Initialize Variables"
                Symbol2 = ""
                llDuration = 125

                Section = " List of Required Global Values for data call. "
                REM******************************************************************************************************************
                REM
                REM List of Required Global Values for data call, 
                REM
                REM gSymbolIndex
                REM gSymbol
                REM gCompanyName
                REM gBarsRequested
                REM gPeriod
                REM*****************************************************************************************************************
                Section = "GetChartData"

                ' The five globals listed above must be in place before LoadHistDataArrays runs.
                ' gBarsRequested is set back to 1000 for every symbol, so a cap or count left by
                ' the previous symbol does not carry over, and gPeriod comes from GetTimeFrame for
                ' this symbol.
                gSymbolIndex = i
                gCompanyName = ""
                gBarsRequested = 1000
                gPeriod = GetTimeFrame(gSymbol)
                ' gE doubles as the error text of the Catch blocks, so it is reset to the success
                ' marker "0" before the load; any other value afterwards means the load reported a
                ' problem.
                gE = "0"
                LoadHistDataArrays()

                REM ************************************************************************************************************************
                REM
                REM END DATA CALL
                REM
                REM ************************************************************************************************************************

                REM Skip Symbol if a historical data error was returned.
                Section = " Skip Symbol if a historical data error was returned. "
                ' Exit Try jumps past the rest of this symbol's work to the finished-scan check
                ' and on to the next symbol; a gSymbol of "skipped" is treated the same as an
                ' error.
                If Not gE = "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    Exit Try
                End If

                REM Skip Symbol if less than 50 bars were returned.
                Section = " Skip Symbol if less than 50 bars were returned. "
                ' The value checked is whatever gBarsRequested holds after LoadHistDataArrays, so
                ' fewer than 50 bars at this point skips the symbol.
                If gBarsRequested < 50 Then Exit Try

                REM Limit number of bars to 2500.
                Section = " Limit number of bars to 2500. "
                ' Caps the bar count, for example 3000 becomes 2500; values from 50 to 2500 pass
                ' through unchanged.
                If gBarsRequested > 2500 Then gBarsRequested = 2500

                noBars = gBarsRequested

                Section = " Temporarily Change from log to arithmatic charts if a value is less than 1. "
                ' gMakeLogChart is recomputed for each symbol: it follows gLogCharts unless any
                ' low in bars 1 to min(UBound(C), 1000) is below 1. With UBound(C) = 600 the loop
                ' checks lows 1 to 600; with 2500 it checks only the first 1000. The l array must
                ' be at least as long as C for this loop.
                gMakeLogChart = False
                If gLogCharts = 1 Then
                    gMakeLogChart = True
                    If UBound(C) > 1000 Then
                        chartMaximum = 1000
                    Else
                        chartMaximum = UBound(C)
                    End If

                    For response = 1 To chartMaximum
                        If l(response) < 1 Then
                            gMakeLogChart = False
                        End If
                    Next
                End If

                ' Next test with different swing sizes.
                Section = " Swing Size Loop. "
                ' Val reads the leading number in the combo text and returns 0 for text that does
                ' not start with one, which the clamps below then raise.
                minSwingSize = Val(cmbMinSwingSize.Text)
                maxSwingSize = Val(cmbMaxSwingSize.Text)

                ' Swing sizes are kept at 2 or more and the range is never inverted: a minimum of
                ' "1" and an empty maximum become 2 and 2, a single pass.
                If minSwingSize < 2 Then minSwingSize = 2
                If maxSwingSize < minSwingSize Then maxSwingSize = minSwingSize

                ' Each swing size gets its own fractal set and runs the tests again; the first
                ' size that produces a match charts the symbol and Exit Try skips all larger
                ' sizes.
                For swingSizeLoop = minSwingSize To maxSwingSize
                    gSwingSize = swingSizeLoop

                    Section = " Reference,  Global Fractal Variables "

                    Section = " Make Up Fractal Array Request. "
                    ' The request globals are filled in before each fractal call; both calls ask
                    ' for at least five fractals with two bars required to the right of the first.
                    gFractalz = 1 'Set for up fractals, uses price extremes.
                    gFractal1RightBarBarsRequired = 2
                    gNumFractalsRequred = 5
                    Call GetUpFractals()

                    ' With fewer than five up fractals this swing size is abandoned; the tests
                    ' below read indices up to 3 of the fractal arrays, which this minimum covers.
                    If Not gUpFractalCount >= gNumFractalsRequred Then
                        Continue For
                    End If

                    Section = " Make Down Fractal Array Request. "
                    gFractalz = 1 'Set for down fractals, uses price extremes.
                    gFractal1RightBarBarsRequired = 2
                    gNumFractalsRequred = 5
                    Call GetDownFractals()

                    ' Same rule for down fractals; both counts must reach five before any pattern
                    ' test runs.
                    If Not gDownFractalCount >= gNumFractalsRequred Then
                        Continue For
                    End If

                    Section = " Find YMax and YMin over the data window. "
                    yMax = 0
                    yMin = 100000
                    ' The window runs from bar 1 to twice the bar of the oldest up fractal, capped
                    ' at the array size: gUFBar(5) = 70 gives 140 bars, cut to 100 when UBound(C)
                    ' is 100. The same value later sets the chart width.
                    llDuration = gUFBar(gUpFractalCount) * 2
                    If llDuration > UBound(C) Then llDuration = UBound(C)
                    For response = 1 To llDuration
                        If (H(response) > yMax) Then yMax = H(response)
                        If (l(response) < yMin) Then yMin = l(response)
                    Next response
                    ' fYMax and fYMin keep the data-window range for the label offsets, while yMax
                    ' and yMin go on to be widened by the projected lines.
                    fYMax = yMax
                    fYMin = yMin

                    ' Label offsets scale with the window's range: a range of 20 gives yMaxOffset
                    ' = -0.2 and yMinOffset = 1.0. Lows get yMaxOffset, so their labels sit
                    ' slightly below the low; highs get yMinOffset, so theirs sit above the high.
                    yMaxOffset = -0.01 * (fYMax - fYMin)
                    yMinOffset = 0.05 * (fYMax - fYMin)

                    ' The six tests run in a fixed order and a later one is reached only if every
                    ' earlier enabled test failed, since a pass jumps to continue1. Each test
                    ' checks pivot order, the last pivot's retrace, a trend slope with a parallel
                    ' offset, pivot levels, and finally the close against the chosen targets.
                    Section = " Test 1 = Bearish Original Fox Wave. "
                    If chkBearishOriginalFoxWave.Checked Then

                        Section = " Check the Test 1 Fractal Order. "
                        blnPatternFound = False
                        ' Test 1 needs the bar numbers to alternate as gDFBar(1) < gUFBar(1) <
                        ' gDFBar(2) < gUFBar(2) < gDFBar(3); any break in the chain leaves
                        ' blnPatternFound False.
                        If gDFBar(1) < gUFBar(1) Then
                            If gUFBar(1) < gDFBar(2) Then
                                If gDFBar(2) < gUFBar(2) Then
                                    If gUFBar(2) < gDFBar(3) Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Check the Test 1 Last Pivot Level. "
                        If blnPatternFound = True Then
                            ' The low of the last down fractal must sit inside a retrace window
                            ' measured down from gUFVal(1) toward gDFVal(2). With gUFVal(1) = 110,
                            ' gDFVal(2) = 100, a minimum of 38 and a maximum of 62, ylimit = 106.2
                            ' and xlimit = 103.8. A minimum larger than the maximum makes the
                            ' window empty, so the test cannot pass.
                            ylimit = gUFVal(1) - (gUFVal(1) - gDFVal(2)) * Val(txtLastPivotRetraceMin.Text) / 100
                            xlimit = gUFVal(1) - (gUFVal(1) - gDFVal(2)) * Val(txtLastPivotRetraceMax.Text) / 100
                            If gDFVal(1) >= xlimit And gDFVal(1) <= ylimit Then
                                blnPatternFound = True
                            Else
                                blnPatternFound = False
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the  Test 1 Slope and Offset. "
                            ' Slope is the price change per bar along the line joining the highs
                            ' at gUFBar(2) and gUFBar(1), measured toward the lower bar index. The
                            ' order check guarantees gUFBar(2) > gUFBar(1), so the divisor is
                            ' positive. Highs of 105 at bar 10 and 101 at bar 30 give (105 - 101)
                            ' / 20 = 0.2.
                            slope = (H(gUFBar(1)) - H(gUFBar(2))) / (gUFBar(2) - gUFBar(1))
                            ' Offset is the value at gDFBar(1) of the line through the low at
                            ' gDFBar(2) with this slope, minus the actual low at gDFBar(1). With
                            ' slope 0.2, l(gDFBar(2)) = 100 at bar 20 and l(gDFBar(1)) = 101 at
                            ' bar 8: 100 + 0.2 * 12 - 101 = 1.4.
                            offset = l(gDFBar(2)) + slope * (gDFBar(2) - gDFBar(1)) - l(gDFBar(1))
                            If offset < 0 Then
                                targetOffset = offset * -1
                            Else
                                targetOffset = offset
                            End If

                            Section = " Check all Test 1 Fractal Levels. "
                            blnPatternFound = False
                            ' The level check replaces the earlier flag, but it only runs when
                            ' order and retrace have already passed: the last up fractal must be
                            ' above the one before it, and the second down fractal above the
                            ' third.
                            If gUFVal(1) > gUFVal(2) Then
                                If gDFVal(2) > gDFVal(3) Then
                                    blnPatternFound = True
                                End If
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the Requested Test 1 Target Levels. "
                            ' The three targets are the upper line's value at bar index 1, found
                            ' by carrying H(gUFBar(2)) forward (gUFBar(2) - 1) bars, and that
                            ' value shifted down and up by targetOffset. With H = 101 at bar 30,
                            ' slope 0.2 and targetOffset 1.4: targetValue = 106.8, targetValue1 =
                            ' 105.4, targetValue2 = 108.2.
                            targetValue1 = H(gUFBar(2)) + (gUFBar(2) - 1) * slope - targetOffset
                            targetValue = H(gUFBar(2)) + (gUFBar(2) - 1) * slope
                            targetValue2 = H(gUFBar(2)) + (gUFBar(2) - 1) * slope + targetOffset


                            Section = " Check the Requested Test 1 Target Levels. "
                            blnPatternFound = False
                            ' The allowed band is a percentage of each target: with targetValue =
                            ' 106.8 and 2 percent, the band is 2.136, so C(1) must lie between
                            ' 104.664 and 108.936. The checked boxes are combined as or: any one
                            ' checked level whose band holds the close passes the test.
                            If chkResistance1.Checked = True Then
                                xRequestedPercFromTarget = targetValue1 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue1 - xRequestedPercFromTarget And C(1) <= targetValue1 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkResistance2.Checked = True Then
                                xRequestedPercFromTarget = targetValue * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue - xRequestedPercFromTarget And C(1) <= targetValue + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkResistance3.Checked = True Then
                                xRequestedPercFromTarget = targetValue2 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue2 - xRequestedPercFromTarget And C(1) <= targetValue2 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            Section = " Show All Charts if no Target Levels are Selected. "
                            ' With no resistance level checked the close is not tested at all, and
                            ' the pattern passes on its fractal conditions alone.
                            If chkResistance1.Checked = False Then
                                If chkResistance2.Checked = False Then
                                    If chkResistance3.Checked = False Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Add Test 1 Annotations to the .dat File. "
                        If blnPatternFound = True Then

                            ' The .dat path is the encoded symbol name under tempdatap. Number 1
                            ' is closed first and then reopened in Append mode, so a previous
                            ' record set for the same symbol is extended rather than replaced.
                            strTargetSymbol = FileNameEncode(gSymbol)
                            Dim TempChartData As String = gAPF & "\tempdatap\" & strTargetSymbol & ".dat"
                            FileClose(1)
                            FileOpen(1, TempChartData, OpenMode.Append)

                            Dim FoundSymbol As Boolean = True

                            ' Add subheading. 

                            Section = " Add the  Test 1 SubHeading Annotation. "
                            strPattern = "Bearish Original Fox Wave "
                            ' The subheading record carries the pattern name followed by
                            ' placeholder fields, keeping the same field layout as the other
                            ' records.
                            PrintLine(1, "subhead, vbGreen," & strPattern & ", nul, nul, nul, nul,")

                            'UPPER TEXT X 
                            Section = " Add Test 1 Text Annotations. "
                            ' Labels X, A, B and C mark gUFBar(2), gDFBar(2), gUFBar(1) and
                            ' gDFBar(1), the four pivots checked by the order test. Each charttext
                            ' record holds color, text, bar and price, with highs raised by
                            ' yMinOffset and lows moved by yMaxOffset.
                            strAnnotation = "X"
                            ' ToArgb gives an Integer, and assigning it to a String stores its
                            ' decimal text, which is what appears in the record.
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(2)
                            dValue = H(gUFBar(2)) + yMinOffset

                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT A 
                            strAnnotation = "A"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(2)
                            dValue = l(gDFBar(2)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT B
                            strAnnotation = "B"

                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(1)
                            dValue = H(gUFBar(1)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT C
                            strAnnotation = "C"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(1)
                            dValue = l(gDFBar(1)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            ' Add Horizontal TARGET Line 2.
                            Section = " Add  Test 1 Target Line 2 Annotations. "

                            ' Each line record holds color, style, start bar, start price, end bar
                            ' (intPos), end price and a trailing 0. The value at bar b of a line
                            ' starting at bar p is start + (p - b) * slope, so the end bar -4
                            ' gives (p - 1 + 5) * slope. This first red line runs along the upper
                            ' slope from the high at gUFBar(2).
                            strLine = "dashed"
                            strColor = Color.Red.ToArgb
                            intBar = gUFBar(2)

                            dValue = H(gUFBar(2))
                            intPos = -4
                            y2 = H(gUFBar(2)) + (gUFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            ' Every line's end price widens yMax or yMin, so the YMax/YMin records
                            ' written last cover the projected lines as well as the price window.
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 1. 
                            Section = " Add  Test 1 Target Line 1 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = H(gUFBar(2)) - targetOffset

                            intPos = -4
                            y2 = H(gUFBar(2)) + (gUFBar(2) - 1 + 5) * slope - targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 3. 
                            Section = " Add  Test 1 Target Line 3 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = H(gUFBar(2)) + targetOffset

                            intPos = -4
                            y2 = H(gUFBar(2)) + (gUFBar(2) - 1 + 5) * slope + targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2
                            ' Add the Low Fox Wave Test 1 Line 1.
                            Section = " Add Fox Wave  Test 1 Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            ' The blue lines start at the low of gDFBar(2) and use the slope of
                            ' the upper highs, so they run parallel to the red target lines.
                            intBar = gDFBar(2)

                            dValue = l(gDFBar(2))
                            intPos = -4
                            y2 = l(gDFBar(2)) + (gDFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Low Fox Wave Test 1  Line 2. 
                            Section = " Add Fox Wave  Test 1  Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb

                            ' The signed offset is used here, not targetOffset. l(gDFBar(2)) -
                            ' offset equals l(gDFBar(1)) - slope * (gDFBar(2) - gDFBar(1)), the
                            ' value at gDFBar(2) of the parallel through the low at gDFBar(1), so
                            ' the line passes through point C. With the numbers above: 100 - 1.4 =
                            ' 98.6 = 101 - 0.2 * 12.
                            dValue = l(gDFBar(2)) - offset
                            intPos = -4
                            y2 = l(gDFBar(2)) + (gDFBar(2) - 1 + 5) * slope - offset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 1 Horizontal Line 1.
                            Section = " Add Fox Wave Test 1 Horizontal Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gUFBar(1)

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"

                            ' The gray lines are flat (y2 = y1) from gUFBar(1) to bar -4 and mark
                            ' the retrace window on the chart. They are computed from H and l at
                            ' the pivot bars rather than from gUFVal and gDFVal; this one is at
                            ' the minimum retrace.
                            y1 = H(gUFBar(1)) - (H(gUFBar(1)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMin.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 1 Horizontal Line 2.
                            Section = " Add Fox Wave Test 1 Horizontal Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gUFBar(1)

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"

                            ' Second gray line at the maximum retrace; with the values 110, 100
                            ' and 62 it sits at 103.8, the lower edge of the window checked
                            ' earlier.
                            y1 = H(gUFBar(1)) - (H(gUFBar(1)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMax.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add YMax

                            Section = " Add  Test 1 YMax to the .Dat File."
                            ' YMax and YMin are written after every line has widened them, so the
                            ' chart's vertical range covers both the data window and every
                            ' projected end point.
                            CandidateFile = "YMax,," & Format(yMax, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            ' Add YMin

                            Section = " Add  Test 1 YMin to the .Dat File."
                            CandidateFile = "YMin,," & Format(yMin, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            ' Closing number 1 flushes the records to disk before charting; every
                            ' .dat write in this handler opens and closes number 1 this way.
                            FileClose(1)

                            ' Jumping to continue1 skips tests 2 to 6 for this swing size, so each
                            ' symbol gets at most one pattern block per pass.
                            GoTo continue1
                        End If

                    End If


                    Section = " Test 2 = Bullish Original Fox Wave. "
                    ' Test 2 mirrors Test 1 for a bullish wave: the pivots start with an up
                    ' fractal, and the targets hang off the line through the down fractal lows and
                    ' are checked against the support boxes.
                    If chkBullishOriginalFoxWave.Checked Then

                        Section = " Check the Test 2 Fractal Order. "
                        blnPatternFound = False
                        ' Required order: gUFBar(1) < gDFBar(1) < gUFBar(2) < gDFBar(2) <
                        ' gUFBar(3).
                        If gUFBar(1) < gDFBar(1) Then
                            If gDFBar(1) < gUFBar(2) Then
                                If gUFBar(2) < gDFBar(2) Then
                                    If gDFBar(2) < gUFBar(3) Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Check the Test 2 Last Pivot Level. "
                        If blnPatternFound = True Then
                            ' The last up fractal must sit in a window measured up from gDFVal(1)
                            ' toward gUFVal(2): with 100, 110, a minimum of 38 and a maximum of
                            ' 62, xlimit = 103.8 and ylimit = 106.2, and gUFVal(1) must lie
                            ' between them.
                            ylimit = gDFVal(1) + (gUFVal(2) - gDFVal(1)) * Val(txtLastPivotRetraceMax.Text) / 100
                            xlimit = gDFVal(1) + (gUFVal(2) - gDFVal(1)) * Val(txtLastPivotRetraceMin.Text) / 100
                            If gUFVal(1) >= xlimit And gUFVal(1) <= ylimit Then
                                blnPatternFound = True
                            Else
                                blnPatternFound = False
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the  Test 2 Slope and Offset. "
                            ' Slope joins the lows at gDFBar(2) and gDFBar(1); the order check
                            ' makes gDFBar(2) - gDFBar(1) positive. Lows of 96 at bar 12 and 94 at
                            ' bar 32 give (96 - 94) / 20 = 0.1.
                            slope = (l(gDFBar(1)) - l(gDFBar(2))) / (gDFBar(2) - gDFBar(1))
                            ' Offset is the high at gUFBar(1) minus the value at gUFBar(1) of the
                            ' parallel through the high at gUFBar(2). With H(gUFBar(2)) = 104 at
                            ' bar 22, H(gUFBar(1)) = 107 at bar 5 and slope 0.1: 107 - (104 + 1.7)
                            ' = 1.3.
                            offset = H(gUFBar(1)) - (H(gUFBar(2)) + slope * (gUFBar(2) - gUFBar(1)))
                            If offset < 0 Then
                                targetOffset = offset * -1
                            Else
                                targetOffset = offset
                            End If

                            Section = " Check all Test 2 Fractal Levels. "
                            blnPatternFound = False
                            ' Level rule for Test 2: the last down fractal is below the one before
                            ' it, and the second up fractal is below the third.
                            If gDFVal(1) < gDFVal(2) Then
                                If gUFVal(2) < gUFVal(3) Then
                                    blnPatternFound = True
                                End If
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the Requested Test 2 Target Levels. "
                            ' Targets project the lower line from gDFBar(2) to bar index 1. With l
                            ' = 94 at bar 32, slope 0.1 and targetOffset 1.3: targetValue = 97.1,
                            ' targetValue1 = 98.4 (above), targetValue2 = 95.8 (below). The shift
                            ' directions are the reverse of Test 1.
                            targetValue1 = l(gDFBar(2)) + (gDFBar(2) - 1) * slope + targetOffset
                            targetValue = l(gDFBar(2)) + (gDFBar(2) - 1) * slope
                            targetValue2 = l(gDFBar(2)) + (gDFBar(2) - 1) * slope - targetOffset

                            Section = " Check the Requested Test 2 Target Levels. "

                            blnPatternFound = False
                            ' Support boxes use the same percentage band and or logic as the
                            ' resistance checks; with none checked the close is not tested.
                            If chkSupport1.Checked Then
                                xRequestedPercFromTarget = targetValue1 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue1 - xRequestedPercFromTarget And C(1) <= targetValue1 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkSupport2.Checked Then
                                xRequestedPercFromTarget = targetValue * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue - xRequestedPercFromTarget And C(1) <= targetValue + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkSupport3.Checked Then
                                xRequestedPercFromTarget = targetValue2 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue2 - xRequestedPercFromTarget And C(1) <= targetValue2 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            Section = " Show All Charts if no Target Levels are Selected. "
                            If chkSupport1.Checked = False Then
                                If chkSupport2.Checked = False Then
                                    If chkSupport3.Checked = False Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Add Test 2 Annotations to the .dat File. "
                        If blnPatternFound = True Then

                            ' Same open and append sequence as Test 1; a pass here writes the
                            ' block for the bullish original wave.
                            strTargetSymbol = FileNameEncode(gSymbol)
                            Dim TempChartData As String = gAPF & "\tempdatap\" & strTargetSymbol & ".dat"
                            FileClose(1)
                            FileOpen(1, TempChartData, OpenMode.Append)

                            ' Add subheading. 
                            Dim FoundSymbol As Boolean = True
                            Section = " Add the  Test 2 SubHeading Annotation. "
                            strPattern = "Bulish Original Fox Wave "
                            PrintLine(1, "subhead, vbGreen," & strPattern & ", nul, nul, nul, nul,")

                            'LOWER TEXT X 
                            Section = " Add Test 2 Text Annotations. "
                            ' Label placement is the reverse of Test 1: X at the low of gDFBar(2),
                            ' A at the high of gUFBar(2), B at the low of gDFBar(1) and C at the
                            ' high of gUFBar(1).
                            strAnnotation = "X"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(2)
                            dValue = l(gDFBar(2)) + yMaxOffset

                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT A 
                            strAnnotation = "A"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(2)
                            dValue = H(gUFBar(2)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT B
                            strAnnotation = "B"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(1)
                            dValue = l(gDFBar(1)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT C
                            strAnnotation = "C"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(1)
                            dValue = H(gUFBar(1)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            ' Add Horizontal TARGET Line 2.
                            Section = " Add  Test 2 Target Line 2 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb
                            ' Red target lines start at the low of gDFBar(2) and follow the lower
                            ' slope; the end price at bar -4 is (gDFBar(2) - 1 + 5) bars of slope
                            ' beyond the start.
                            intBar = gDFBar(2)

                            dValue = l(gDFBar(2))
                            intPos = -4
                            y2 = l(gDFBar(2)) + (gDFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 1. 
                            Section = " Add  Test 2 Target Line 1 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = l(gDFBar(2)) + targetOffset

                            intPos = -4
                            y2 = l(gDFBar(2)) + (gDFBar(2) - 1 + 5) * slope + targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 3. 
                            Section = " Add  Test 2 Target Line 3 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = l(gDFBar(2)) - targetOffset

                            intPos = -4
                            y2 = l(gDFBar(2)) + (gDFBar(2) - 1 + 5) * slope - targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Upper Fox Wave Test 2 Line 1.
                            Section = " Add Fox Wave  Test 2 Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            ' The blue lines start at the high of gUFBar(2) and use the lower
                            ' line's slope, giving a channel above the targets.
                            intBar = gUFBar(2)

                            dValue = H(gUFBar(2))
                            intPos = -4
                            y2 = H(gUFBar(2)) + (gUFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Upper Fox Wave Test 2  Line 2. 
                            Section = " Add Fox Wave  Test 2  Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            intBar = gUFBar(2)

                            ' H(gUFBar(2)) + offset equals H(gUFBar(1)) - slope * (gUFBar(2) -
                            ' gUFBar(1)), the value at gUFBar(2) of the parallel through the high
                            ' at gUFBar(1), so this blue line passes through point C.
                            dValue = H(gUFBar(2)) + offset
                            intPos = -4
                            y2 = H(gUFBar(2)) + (gUFBar(2) - 1 + 5) * slope + offset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 2 Horizontal Line 1.
                            Section = " Add Fox Wave Test 2 Horizontal Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gDFBar(1)

                            ' Gray retrace lines start at gDFBar(1) and are measured up from its
                            ' low toward the high of gUFBar(2), matching the window used in the
                            ' Test 2 pivot check.
                            y1 = l(gDFBar(1)) + (H(gUFBar(2)) - l(gDFBar(1))) * Val(txtLastPivotRetraceMin.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 2 Horizontal Line 2.
                            Section = " Add Fox Wave Test 2 Horizontal Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gDFBar(1)

                            y1 = l(gDFBar(1)) + (H(gUFBar(2)) - l(gDFBar(1))) * Val(txtLastPivotRetraceMax.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add YMax

                            Section = " Add  Test 2 YMax to the .Dat File."
                            CandidateFile = "YMax,," & Format(yMax, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            ' Add YMin

                            Section = " Add  Test 2 YMin to the .Dat File."
                            CandidateFile = "YMin,," & Format(yMin, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            FileClose(1)

                            ' A pass here also skips every later test for this swing size.
                            GoTo continue1
                        End If
                    End If


                    Section = " Test 3 = Bearish Outside Fox Wave. "
                    ' Test 3 adds a fifth pivot and draws its targets from a line joining a high
                    ' to a low rather than two highs.
                    If chkBearishOutsideFoxWave.Checked = True Then

                        Section = " Check the Test 3 Fractal Order. "
                        blnPatternFound = False
                        ' Required order: gDFBar(1) < gUFBar(1) < gDFBar(2) < gUFBar(2) <
                        ' gDFBar(3) < gUFBar(3).
                        If gDFBar(1) < gUFBar(1) Then
                            If gUFBar(1) < gDFBar(2) Then
                                If gDFBar(2) < gUFBar(2) Then
                                    If gUFBar(2) < gDFBar(3) Then
                                        If gDFBar(3) < gUFBar(3) Then
                                            blnPatternFound = True
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        Section = " Check the Test 3 Last Pivot Level. "
                        If blnPatternFound = True Then
                            ' Same retrace window as Test 1, measured down from gUFVal(1) toward
                            ' gDFVal(2).
                            ylimit = gUFVal(1) - (gUFVal(1) - gDFVal(2)) * Val(txtLastPivotRetraceMin.Text) / 100
                            xlimit = gUFVal(1) - (gUFVal(1) - gDFVal(2)) * Val(txtLastPivotRetraceMax.Text) / 100
                            If gDFVal(1) >= xlimit And gDFVal(1) <= ylimit Then
                                blnPatternFound = True
                            Else
                                blnPatternFound = False
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the  Test 3 Slope and Offset. "
                            ' Slope joins the high at gUFBar(1) to the low at gDFBar(3); the order
                            ' check makes gDFBar(3) - gUFBar(1) positive. A high of 108 at bar 6
                            ' and a low of 98 at bar 46 give 10 / 40 = 0.25.
                            slope = (H(gUFBar(1)) - l(gDFBar(3))) / (gDFBar(3) - gUFBar(1))
                            ' Same offset formula as Test 1, using this high-to-low slope: the
                            ' value at gDFBar(1) of the line through the low at gDFBar(2), minus
                            ' the low at gDFBar(1).
                            offset = l(gDFBar(2)) + slope * (gDFBar(2) - gDFBar(1)) - l(gDFBar(1))
                            If offset < 0 Then
                                targetOffset = offset * -1
                            Else
                                targetOffset = offset
                            End If

                            Section = " Check all Test 3 Fractal Levels. "
                            blnPatternFound = False
                            ' Level rule for Test 3: the second down fractal is below the third,
                            ' the last up fractal is below the second, and the last up fractal
                            ' stays above the third down fractal.
                            If gDFVal(2) < gDFVal(3) Then
                                If gUFVal(1) < gUFVal(2) Then
                                    If gUFVal(1) > gDFVal(3) Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If


                        If blnPatternFound = True Then
                            Section = " Calculate the Requested Test 3 Target Levels. "
                            ' Targets project the slope line from the low at gDFBar(3) to bar
                            ' index 1. With 98 at bar 46 and slope 0.25: targetValue = 98 + 45 *
                            ' 0.25 = 109.25, with targetValue1 below and targetValue2 above by
                            ' targetOffset.
                            targetValue1 = l(gDFBar(3)) + (gDFBar(3) - 1) * slope - targetOffset
                            targetValue = l(gDFBar(3)) + (gDFBar(3) - 1) * slope
                            targetValue2 = l(gDFBar(3)) + (gDFBar(3) - 1) * slope + targetOffset
                            Section = " Check the Requested Test 3 Target Levels. "
                            blnPatternFound = False

                            ' The resistance boxes are shared with Test 1, so the same checked
                            ' levels and band apply to both bearish tests.
                            If chkResistance1.Checked = True Then
                                xRequestedPercFromTarget = targetValue1 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue1 - xRequestedPercFromTarget And C(1) <= targetValue1 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkResistance2.Checked = True Then
                                xRequestedPercFromTarget = targetValue * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue - xRequestedPercFromTarget And C(1) <= targetValue + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkResistance3.Checked = True Then
                                xRequestedPercFromTarget = targetValue2 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue2 - xRequestedPercFromTarget And C(1) <= targetValue2 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            Section = " Show All Charts if no Target Levels are Selected. "
                            If chkResistance1.Checked = False Then
                                If chkResistance2.Checked = False Then
                                    If chkResistance3.Checked = False Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Add Test 3 Annotations to the .dat File. "
                        If blnPatternFound = True Then

                            strTargetSymbol = FileNameEncode(gSymbol)
                            Dim TempChartData As String = gAPF & "\tempdatap\" & strTargetSymbol & ".dat"
                            FileClose(1)
                            FileOpen(1, TempChartData, OpenMode.Append)

                            ' Add subheading. 
                            Dim FoundSymbol As Boolean = True
                            Section = " Add the  Test 3 SubHeading Annotation. "
                            strPattern = "Bearish Outside Fox Wave "
                            PrintLine(1, "subhead, vbGreen," & strPattern & ", nul, nul, nul, nul,")

                            'TEXT X 
                            Section = " Add Test 3 Text Annotations. "
                            strAnnotation = "X"
                            annotation = Color.Black.ToArgb
                            ' Five labels: X at the low of gDFBar(3), then A, B, C and D at
                            ' gUFBar(2), gDFBar(2), gUFBar(1) and gDFBar(1), alternating high,
                            ' low, high, low.
                            TestFoundIndex = gDFBar(3)
                            dValue = l(gDFBar(3)) + yMaxOffset

                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT A 
                            strAnnotation = "A"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(2)
                            dValue = H(gUFBar(2)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT B
                            strAnnotation = "B"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(2)
                            dValue = l(gDFBar(2)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT C
                            strAnnotation = "C"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(1)
                            dValue = H(gUFBar(1)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT D
                            strAnnotation = "D"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(1)
                            dValue = l(gDFBar(1)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            ' Add Horizontal TARGET Line 2.
                            Section = " Add  Test 3 Target Line 2 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb
                            ' Red target lines start at gDFBar(3), the X pivot, and follow the
                            ' high-to-low slope past bar index 1 to bar -4.
                            intBar = gDFBar(3)

                            dValue = l(gDFBar(3))
                            intPos = -4
                            y2 = l(gDFBar(3)) + (gDFBar(3) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 1. 
                            Section = " Add  Test 3 Target Line 1 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = l(gDFBar(3)) - targetOffset

                            intPos = -4
                            y2 = l(gDFBar(3)) + (gDFBar(3) - 1 + 5) * slope - targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 3. 
                            Section = " Add  Test 3 Target Line 3 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = l(gDFBar(3)) + targetOffset

                            intPos = -4
                            y2 = l(gDFBar(3)) + (gDFBar(3) - 1 + 5) * slope + targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Low Fox Wave Test 3 Line 1.
                            Section = " Add Fox Wave  Test 3 Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            ' Blue lines run from gDFBar(2) with the same slope; the second is the
                            ' parallel through the low at gDFBar(1), as in Test 1.
                            intBar = gDFBar(2)

                            dValue = l(gDFBar(2))
                            intPos = -4
                            y2 = l(gDFBar(2)) + (gDFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Low Fox Wave Test 3  Line 2. 
                            Section = " Add Fox Wave  Test 3  Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb

                            dValue = l(gDFBar(2)) - offset
                            intPos = -4
                            ' y2 is built from dValue here, which equals l(gDFBar(2)) - offset
                            ' plus the projection, the same value Test 1 writes out in full.
                            y2 = dValue + (gDFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 3 Horizontal Line 1.
                            Section = " Add Fox Wave Test 3 Horizontal Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gUFBar(1)

                            ' Gray retrace lines at gUFBar(1), measured down from its high toward
                            ' the low of gDFBar(2), as in Test 1.
                            y1 = H(gUFBar(1)) - (H(gUFBar(1)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMin.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 3 Horizontal Line 2.
                            Section = " Add Fox Wave Test 3 Horizontal Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gUFBar(1)

                            y1 = H(gUFBar(1)) - (H(gUFBar(1)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMax.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add YMax

                            Section = " Add  Test 3 YMax to the .Dat File."
                            CandidateFile = "YMax,," & Format(yMax, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            ' Add YMin

                            Section = " Add  Test 3 YMin to the .Dat File."
                            CandidateFile = "YMin,," & Format(yMin, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            FileClose(1)

                            GoTo continue1

                        End If


                    End If

                    Section = " Test 4 = Bullish Outside Fox Wave. "
                    ' Test 4 mirrors Test 3 for the bullish side, with the target line running
                    ' from a low to the high at gUFBar(3).
                    If chkBullishOutsideFoxWave.Checked = True Then

                        Section = " Check the Test 4 Fractal Order. "
                        blnPatternFound = False
                        ' Required order: gUFBar(1) < gDFBar(1) < gUFBar(2) < gDFBar(2) <
                        ' gUFBar(3) < gDFBar(3).
                        If gUFBar(1) < gDFBar(1) Then
                            If gDFBar(1) < gUFBar(2) Then
                                If gUFBar(2) < gDFBar(2) Then
                                    If gDFBar(2) < gUFBar(3) Then
                                        If gUFBar(3) < gDFBar(3) Then
                                            blnPatternFound = True
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        Section = " Check the Test 4 Last Pivot Level. "
                        If blnPatternFound = True Then
                            ' Same retrace window as Test 2, measured up from gDFVal(1) toward
                            ' gUFVal(2).
                            ylimit = gDFVal(1) + (gUFVal(2) - gDFVal(1)) * Val(txtLastPivotRetraceMax.Text) / 100
                            xlimit = gDFVal(1) + (gUFVal(2) - gDFVal(1)) * Val(txtLastPivotRetraceMin.Text) / 100
                            If gUFVal(1) >= xlimit And gUFVal(1) <= ylimit Then
                                blnPatternFound = True
                            Else
                                blnPatternFound = False
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the  Test 4 Slope and Offset. "
                            ' Slope joins the low at gDFBar(1) to the high at gUFBar(3); the
                            ' divisor gUFBar(3) - gDFBar(1) is positive by the order check. A low
                            ' of 92 at bar 7 and a high of 102 at bar 47 give (92 - 102) / 40 =
                            ' -0.25.
                            slope = (l(gDFBar(1)) - H(gUFBar(3))) / (gUFBar(3) - gDFBar(1))
                            ' Same offset formula as Test 2: the high at gUFBar(1) minus the value
                            ' there of the parallel through the high at gUFBar(2).
                            offset = H(gUFBar(1)) - (H(gUFBar(2)) + slope * (gUFBar(2) - gUFBar(1)))
                            If offset < 0 Then
                                targetOffset = offset * -1
                            Else
                                targetOffset = offset
                            End If

                            Section = " Check all Test 4 Fractal Levels. "
                            blnPatternFound = False
                            ' Level rule for Test 4: the second up fractal is above the third, the
                            ' last down fractal is above the second, and the last down fractal
                            ' stays below the third up fractal.
                            If gUFVal(2) > gUFVal(3) Then
                                If gDFVal(1) > gDFVal(2) Then
                                    If gDFVal(1) < gUFVal(3) Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If


                        If blnPatternFound = True Then
                            Section = " Calculate the Requested Test 4 Target Levels. "
                            ' Targets project from the high at gUFBar(3) to bar index 1. With 102
                            ' at bar 47 and slope -0.25: 102 + 46 * -0.25 = 90.5; targetValue1 is
                            ' raised and targetValue2 lowered by targetOffset.
                            targetValue1 = H(gUFBar(3)) + (gUFBar(3) - 1) * slope + targetOffset
                            targetValue = H(gUFBar(3)) + (gUFBar(3) - 1) * slope
                            targetValue2 = H(gUFBar(3)) + (gUFBar(3) - 1) * slope - targetOffset

                            Section = " Check the Requested Test 4 Target Levels. "
                            blnPatternFound = False
                            If chkSupport1.Checked Then
                                xRequestedPercFromTarget = targetValue1 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue1 - xRequestedPercFromTarget And C(1) <= targetValue1 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkSupport2.Checked Then
                                xRequestedPercFromTarget = targetValue * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue - xRequestedPercFromTarget And C(1) <= targetValue + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkSupport3.Checked Then
                                xRequestedPercFromTarget = targetValue2 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue2 - xRequestedPercFromTarget And C(1) <= targetValue2 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            Section = " Show All Charts if no Target Levels are Selected. "
                            If chkSupport1.Checked = False Then
                                If chkSupport2.Checked = False Then
                                    If chkSupport3.Checked = False Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Add Test 4 Annotations to the .dat File. "
                        If blnPatternFound = True Then

                            strTargetSymbol = FileNameEncode(gSymbol)
                            Dim TempChartData As String = gAPF & "\tempdatap\" & strTargetSymbol & ".dat"
                            FileClose(1)
                            FileOpen(1, TempChartData, OpenMode.Append)

                            ' Add subheading. 
                            Dim FoundSymbol As Boolean = True
                            Section = " Add the  Test 4 SubHeading Annotation. "
                            strPattern = "Bullish Outside Fox Wave "
                            PrintLine(1, "subhead, vbGreen," & strPattern & ", nul, nul, nul, nul,")

                            'UPPER TEXT X 
                            Section = " Add Test 4 Text Annotations. "
                            strAnnotation = "X"
                            annotation = Color.Black.ToArgb
                            ' Labels X at the high of gUFBar(3), then A, B, C and D at gDFBar(2),
                            ' gUFBar(2), gDFBar(1) and gUFBar(1).
                            TestFoundIndex = gUFBar(3)
                            dValue = H(gUFBar(3)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT A 
                            strAnnotation = "A"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(2)
                            dValue = l(gDFBar(2)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT B
                            strAnnotation = "B"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(2)
                            dValue = H(gUFBar(2)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)
                            'LOWER TEXT C
                            strAnnotation = "C"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(1)
                            dValue = l(gDFBar(1)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT D
                            strAnnotation = "D"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(1)
                            dValue = H(gUFBar(1)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            ' Add Horizontal TARGET Line 2.
                            Section = " Add  Test 4 Target Line 2 Annotations. "
                            strLine = "dashed"
                            strColor = Color.Red.ToArgb
                            ' Red target lines start at gUFBar(3), the X pivot, and run with the
                            ' low-to-high slope to bar -4.
                            intBar = gUFBar(3)

                            dValue = H(gUFBar(3))
                            intPos = -4
                            y2 = H(gUFBar(3)) + (gUFBar(3) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 1. 
                            Section = " Add  Test 4 Target Line 1 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = H(gUFBar(3)) + targetOffset

                            intPos = -4
                            y2 = H(gUFBar(3)) + (gUFBar(3) - 1 + 5) * slope + targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 3. 
                            Section = " Add  Test 4 Target Line 3 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = H(gUFBar(3)) - targetOffset

                            intPos = -4
                            y2 = H(gUFBar(3)) + (gUFBar(3) - 1 + 5) * slope - targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Upper Fox Wave Test 4 Line 1.
                            Section = " Add Fox Wave  Test 4 Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            ' Blue lines start at the high of gUFBar(2); the second is shifted by
                            ' the signed offset, giving the parallel through the high at
                            ' gUFBar(1).
                            intBar = gUFBar(2)

                            dValue = H(gUFBar(2))
                            intPos = -4
                            y2 = H(gUFBar(2)) + (gUFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Upper Fox Wave Test 4  Line 2. 
                            Section = " Add Fox Wave  Test 4  Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            intBar = gUFBar(2)

                            dValue = H(gUFBar(2)) + offset
                            intPos = -4
                            y2 = dValue + (gUFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 4 Horizontal Line 1.
                            Section = " Add Fox Wave Test 4 Horizontal Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            ' Gray retrace lines at gDFBar(1), measured up from its low toward the
                            ' high of gUFBar(2), as in Test 2.
                            intBar = gDFBar(1)

                            y1 = l(gDFBar(1)) + (H(gUFBar(2)) - l(gDFBar(1))) * Val(txtLastPivotRetraceMin.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 4 Horizontal Line 2.
                            Section = " Add Fox Wave Test 4 Horizontal Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gDFBar(1)

                            y1 = l(gDFBar(1)) + (H(gUFBar(2)) - l(gDFBar(1))) * Val(txtLastPivotRetraceMax.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add YMax

                            Section = " Add  Test 4 YMax to the .Dat File."
                            CandidateFile = "YMax,," & Format(yMax, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            ' Add YMin

                            Section = " Add  Test 4 YMin to the .Dat File."
                            CandidateFile = "YMin,," & Format(yMin, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            FileClose(1)

                            GoTo continue1

                        End If


                    End If

                    Section = " Test 5 = Bullish Outside Fox Wave. "
                    ' This block is gated by the bearish inside check box and writes the Bearish
                    ' Inside Fox Wave block. It uses the four-pivot order of Test 1, but its trend
                    ' line runs through two down fractal lows.
                    If chkBearishInsideFoxWave.Checked = True Then

                        Section = " Check the Test 5 Fractal Order. "
                        blnPatternFound = False
                        If gDFBar(1) < gUFBar(1) Then
                            If gUFBar(1) < gDFBar(2) Then
                                If gDFBar(2) < gUFBar(2) Then
                                    If gUFBar(2) < gDFBar(3) Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Check the Test 5 Last Pivot Level. "
                        If blnPatternFound = True Then
                            ' Here the last up fractal must sit in a window measured up from
                            ' gDFVal(2) toward gUFVal(2): with 100 and 110, a minimum of 38 and a
                            ' maximum of 62, gUFVal(1) must lie between 103.8 and 106.2.
                            ylimit = gDFVal(2) + (gUFVal(2) - gDFVal(2)) * Val(txtLastPivotRetraceMax.Text) / 100
                            xlimit = gDFVal(2) + (gUFVal(2) - gDFVal(2)) * Val(txtLastPivotRetraceMin.Text) / 100
                            If gUFVal(1) >= xlimit And gUFVal(1) <= ylimit Then
                                blnPatternFound = True
                            Else
                                blnPatternFound = False
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the  Test 5 Slope and Offset. "
                            ' Slope joins the lows at gDFBar(3) and gDFBar(2); the divisor
                            ' gDFBar(3) - gDFBar(2) is positive by the order check.
                            slope = (l(gDFBar(2)) - l(gDFBar(3))) / (gDFBar(3) - gDFBar(2))
                            ' Offset is the value at gUFBar(1) of the parallel through the high at
                            ' gUFBar(2), minus the high at gUFBar(1). A positive value means the
                            ' last high falls short of that parallel.
                            offset = H(gUFBar(2)) + slope * (gUFBar(2) - gUFBar(1)) - H(gUFBar(1))
                            If offset < 0 Then
                                targetOffset = offset * -1
                            Else
                                targetOffset = offset
                            End If

                            Section = " Check all Test 5 Fractal Levels. "
                            blnPatternFound = False
                            ' Beyond the usual level order, the last down fractal must sit below
                            ' the second by more than targetOffset: with gDFVal(2) = 100 and
                            ' targetOffset = 1.5, gDFVal(1) has to be under 98.5.
                            If gDFVal(2) > gDFVal(3) Then
                                If gDFVal(2) < gUFVal(2) Then
                                    If gDFVal(1) < gDFVal(2) - targetOffset Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If


                        If blnPatternFound = True Then
                            Section = " Calculate the Requested Test 5 Target Levels. "
                            ' Targets project the low line from gDFBar(3) to bar index 1 and are
                            ' checked against the resistance boxes, with targetValue1 lowered and
                            ' targetValue2 raised by targetOffset.
                            targetValue1 = l(gDFBar(3)) + (gDFBar(3) - 1) * slope - targetOffset
                            targetValue = l(gDFBar(3)) + (gDFBar(3) - 1) * slope
                            targetValue2 = l(gDFBar(3)) + (gDFBar(3) - 1) * slope + targetOffset

                            Section = " Check the Requested Test 5 Target Levels. "
                            blnPatternFound = False
                            If chkResistance1.Checked Then
                                xRequestedPercFromTarget = targetValue1 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue1 - xRequestedPercFromTarget And C(1) <= targetValue1 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkResistance2.Checked Then
                                xRequestedPercFromTarget = targetValue * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue - xRequestedPercFromTarget And C(1) <= targetValue + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkResistance3.Checked Then
                                xRequestedPercFromTarget = targetValue2 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue2 - xRequestedPercFromTarget And C(1) <= targetValue2 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            Section = " Show All Charts if no Target Levels are Selected. "
                            If chkResistance1.Checked = False Then
                                If chkResistance2.Checked = False Then
                                    If chkResistance3.Checked = False Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If


                        Section = " Add Test 5 Annotations to the .dat File. "
                        If blnPatternFound = True Then

                            strTargetSymbol = FileNameEncode(gSymbol)
                            Dim TempChartData As String = gAPF & "\tempdatap\" & strTargetSymbol & ".dat"
                            FileClose(1)
                            FileOpen(1, TempChartData, OpenMode.Append)

                            ' Add subheading. 
                            Dim FoundSymbol As Boolean = True
                            Section = " Add the  Test 5 SubHeading Annotation. "
                            strPattern = "Bearish Inside Fox Wave "
                            PrintLine(1, "subhead, vbGreen," & strPattern & ", nul, nul, nul, nul,")

                            'LOWER TEXT X 
                            Section = " Add Test 5 Text Annotations. "
                            strAnnotation = "X"
                            annotation = Color.Black.ToArgb
                            ' Labels follow the Test 3 layout: X at the low of gDFBar(3), then A,
                            ' B, C and D at gUFBar(2), gDFBar(2), gUFBar(1) and gDFBar(1).
                            TestFoundIndex = gDFBar(3)
                            dValue = l(gDFBar(3)) + yMaxOffset

                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT A 
                            strAnnotation = "A"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(2)
                            dValue = H(gUFBar(2)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT B
                            strAnnotation = "B"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(2)
                            dValue = l(gDFBar(2)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)
                            'UPPER TEXT C
                            strAnnotation = "C"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(1)
                            dValue = H(gUFBar(1)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT D
                            strAnnotation = "D"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(1)
                            dValue = l(gDFBar(1)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            ' Add Horizontal TARGET Line 2.
                            Section = " Add  Test 5 Target Line 2 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb
                            intBar = gDFBar(3)

                            dValue = l(gDFBar(3))
                            intPos = -4
                            y2 = l(gDFBar(3)) + (gDFBar(3) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 1. 
                            Section = " Add  Test 5 Target Line 1 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = l(gDFBar(3)) - targetOffset

                            intPos = -4
                            y2 = l(gDFBar(3)) + (gDFBar(3) - 1 + 5) * slope - targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 3. 
                            Section = " Add  Test 5 Target Line 3 Annotations. "
                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = l(gDFBar(3)) + targetOffset

                            intPos = -4
                            y2 = l(gDFBar(3)) + (gDFBar(3) - 1 + 5) * slope + targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Upper Fox Wave Test 5 Line 1.
                            Section = " Add Fox Wave  Test 5 Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            ' The blue start bar is set once for both blue lines; the second line
                            ' reuses intBar unchanged.
                            intBar = gUFBar(2)

                            dValue = H(gUFBar(2))
                            intPos = -4
                            y2 = H(gUFBar(2)) + (gUFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Upper Fox Wave Test 5  Line 2. 
                            Section = " Add Fox Wave  Test 5  Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb

                            ' H(gUFBar(2)) - offset equals H(gUFBar(1)) - slope * (gUFBar(2) -
                            ' gUFBar(1)), the value at gUFBar(2) of the parallel through the high
                            ' at gUFBar(1), so this line passes through point C.
                            dValue = H(gUFBar(2)) - offset
                            intPos = -4
                            y2 = dValue + (gUFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 5 Horizontal Line 1.
                            Section = " Add Fox Wave Test 5 Horizontal Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gDFBar(2)

                            ' Gray retrace lines start at gDFBar(2) and are measured up from its
                            ' low toward the high of gUFBar(2), the same span as the Test 5 pivot
                            ' window.
                            y1 = l(gDFBar(2)) + (H(gUFBar(2)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMin.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 5 Horizontal Line 2.
                            Section = " Add Fox Wave Test 5 Horizontal Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gDFBar(2)

                            y1 = l(gDFBar(2)) + (H(gUFBar(2)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMax.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add YMax

                            Section = " Add  Test 5 YMax to the .Dat File."
                            CandidateFile = "YMax,," & Format(yMax, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            ' Add YMin

                            Section = " Add  Test 5 YMin to the .Dat File."
                            CandidateFile = "YMin,," & Format(yMin, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            FileClose(1)

                            GoTo continue1


                        End If

                    End If

                    Section = " Test 6 = Bullish Outside Fox Wave. "
                    ' This block is gated by the bullish inside check box and writes the Bullish
                    ' Inside Fox Wave block. It uses the Test 2 order, with its trend line through
                    ' two up fractal highs.
                    If chkBullishInsideFoxWave.Checked = True Then

                        Section = " Check the Test 6 Fractal Order. "

                        blnPatternFound = False

                        If gUFBar(1) < gDFBar(1) Then
                            If gDFBar(1) < gUFBar(2) Then
                                If gUFBar(2) < gDFBar(2) Then
                                    If gDFBar(2) < gUFBar(3) Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Check the Test 6 Last Pivot Level. "
                        If blnPatternFound = True Then
                            ' The last down fractal must sit in a window measured down from
                            ' gUFVal(2) toward gDFVal(2): with 110 and 100, a minimum of 38 and a
                            ' maximum of 62, gDFVal(1) must lie between 103.8 and 106.2.
                            ylimit = gUFVal(2) - (gUFVal(2) - gDFVal(2)) * Val(txtLastPivotRetraceMin.Text) / 100
                            xlimit = gUFVal(2) - (gUFVal(2) - gDFVal(2)) * Val(txtLastPivotRetraceMax.Text) / 100
                            If gDFVal(1) >= xlimit And gDFVal(1) <= ylimit Then
                                blnPatternFound = True
                            Else
                                blnPatternFound = False
                            End If
                        End If

                        If blnPatternFound = True Then
                            Section = " Calculate the  Test 6 Slope and Offset. "
                            ' Slope joins the highs at gUFBar(3) and gUFBar(2); the divisor is
                            ' positive because the order check places gUFBar(3) after gDFBar(2),
                            ' which comes after gUFBar(2).
                            slope = (H(gUFBar(2)) - H(gUFBar(3))) / (gUFBar(3) - gUFBar(2))
                            ' Offset is the low at gDFBar(1) minus the value at gDFBar(1) of the
                            ' parallel through the low at gDFBar(2).
                            offset = l(gDFBar(1)) - (l(gDFBar(2)) + slope * (gDFBar(2) - gDFBar(1)))

                            If offset < 0 Then
                                targetOffset = offset * -1
                            Else
                                targetOffset = offset
                            End If

                            Section = " Check all Test 6 Fractal Levels. "
                            blnPatternFound = False
                            If gUFVal(2) < gUFVal(3) Then
                                If gUFVal(2) > gDFVal(2) Then
                                    ' The last up fractal must clear the second by more than
                                    ' targetOffset: with gUFVal(2) = 110 and targetOffset = 1.5,
                                    ' gUFVal(1) has to exceed 111.5.
                                    If gUFVal(1) > gUFVal(2) + targetOffset Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If


                        If blnPatternFound = True Then
                            Section = " Calculate the Requested Test 6 Target Levels. "
                            ' Targets project the high line from gUFBar(3) to bar index 1 and use
                            ' the support boxes, with targetValue1 raised and targetValue2 lowered
                            ' by targetOffset.
                            targetValue1 = H(gUFBar(3)) + (gUFBar(3) - 1) * slope + targetOffset
                            targetValue = H(gUFBar(3)) + (gUFBar(3) - 1) * slope
                            targetValue2 = H(gUFBar(3)) + (gUFBar(3) - 1) * slope - targetOffset

                            Section = " Check the Requested Test 6 Target Levels. "
                            blnPatternFound = False
                            If chkSupport1.Checked = True Then
                                xRequestedPercFromTarget = targetValue1 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue1 - xRequestedPercFromTarget And C(1) <= targetValue1 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkSupport2.Checked = True Then
                                xRequestedPercFromTarget = targetValue * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue - xRequestedPercFromTarget And C(1) <= targetValue + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            If chkSupport3.Checked = True Then
                                xRequestedPercFromTarget = targetValue2 * Val(cmbRequiredPercFromTarget.Text) / 100
                                If C(1) >= targetValue2 - xRequestedPercFromTarget And C(1) <= targetValue2 + xRequestedPercFromTarget Then
                                    blnPatternFound = True
                                End If
                            End If

                            Section = " Show All Charts if no Target Levels are Selected. "
                            If chkSupport1.Checked = False Then
                                If chkSupport2.Checked = False Then
                                    If chkSupport3.Checked = False Then
                                        blnPatternFound = True
                                    End If
                                End If
                            End If
                        End If

                        Section = " Add Test 6 Annotations to the .dat File. "
                        If blnPatternFound = True Then

                            strTargetSymbol = FileNameEncode(gSymbol)
                            Dim TempChartData As String = gAPF & "\tempdatap\" & strTargetSymbol & ".dat"
                            FileClose(1)
                            FileOpen(1, TempChartData, OpenMode.Append)

                            ' Add subheading. 
                            Dim FoundSymbol As Boolean = True
                            Section = " Add the  Test 6 SubHeading Annotation. "
                            strPattern = "Bullish Inside Fox Wave "
                            PrintLine(1, "subhead, vbGreen," & strPattern & ", nul, nul, nul, nul,")

                            'UPPER TEXT X 
                            Section = " Add Test 6 Text Annotations. "
                            strAnnotation = "X"
                            annotation = Color.Black.ToArgb
                            ' Labels follow the Test 4 layout: X at the high of gUFBar(3), then A,
                            ' B, C and D at gDFBar(2), gUFBar(2), gDFBar(1) and gUFBar(1).
                            TestFoundIndex = gUFBar(3)
                            dValue = H(gUFBar(3)) + yMinOffset

                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'LOWER TEXT A 
                            strAnnotation = "A"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(2)
                            dValue = l(gDFBar(2)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT B
                            strAnnotation = "B"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(2)
                            dValue = H(gUFBar(2)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)
                            'LOWER TEXT C
                            strAnnotation = "C"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gDFBar(1)
                            dValue = l(gDFBar(1)) + yMaxOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            'UPPER TEXT D
                            strAnnotation = "D"
                            annotation = Color.Black.ToArgb
                            TestFoundIndex = gUFBar(1)
                            dValue = H(gUFBar(1)) + yMinOffset
                            strLine = "charttext," & annotation & "," & strAnnotation & "," & Format(TestFoundIndex, "0") & "," & Format(dValue, "0.0000000000") & ",nul, nul,"
                            PrintLine(1, strLine)

                            ' Add Horizontal TARGET Line 2.
                            Section = " Add  Test 6 Target Line 2 Annotations. "
                            strLine = "dashed"
                            strColor = Color.Red.ToArgb
                            intBar = gUFBar(3)

                            dValue = H(gUFBar(3))
                            intPos = -4
                            y2 = H(gUFBar(3)) + (gUFBar(3) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 1. 
                            Section = " Add  Test 6 Target Line 1 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = H(gUFBar(3)) + targetOffset

                            intPos = -4
                            y2 = H(gUFBar(3)) + (gUFBar(3) - 1 + 5) * slope + targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add Horizontal TARGET Line 3. 
                            Section = " Add  Test 6 Target Line 3 Annotations. "

                            strLine = "dashed"
                            strColor = Color.Red.ToArgb

                            dValue = H(gUFBar(3)) - targetOffset

                            intPos = -4
                            y2 = H(gUFBar(3)) + (gUFBar(3) - 1 + 5) * slope - targetOffset

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Low Fox Wave Test 6 Line 1.
                            Section = " Add Fox Wave  Test 6 Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb
                            intBar = gDFBar(2)

                            dValue = l(gDFBar(2))
                            intPos = -4
                            y2 = l(gDFBar(2)) + (gDFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Low Fox Wave Test 6  Line 2. 
                            Section = " Add Fox Wave  Test 6  Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Blue.ToArgb

                            ' l(gDFBar(2)) + offset equals l(gDFBar(1)) - slope * (gDFBar(2) -
                            ' gDFBar(1)), the value at gDFBar(2) of the parallel through the low
                            ' at gDFBar(1), so the line passes through point C.
                            dValue = l(gDFBar(2)) + offset
                            intPos = -4
                            y2 = dValue + (gDFBar(2) - 1 + 5) * slope

                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(dValue, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)

                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 6 Horizontal Line 1.
                            Section = " Add Fox Wave Test 6 Horizontal Line 1 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gUFBar(2)

                            ' Gray retrace lines at gUFBar(2), measured down from its high toward
                            ' the low of gDFBar(2), the span used by the Test 6 pivot window.
                            y1 = H(gUFBar(2)) - (H(gUFBar(2)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMin.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add the Fox Wave Test 6 Horizontal Line 2.
                            Section = " Add Fox Wave Test 6 Horizontal Line 2 Annotations. "
                            strLine = "solid"
                            strColor = Color.Gray.ToArgb
                            intBar = gUFBar(2)

                            y1 = H(gUFBar(2)) - (H(gUFBar(2)) - l(gDFBar(2))) * Val(txtLastPivotRetraceMax.Text) / 100
                            intPos = -4
                            y2 = y1
                            CandidateFile = "line," & strColor & "," & strLine & "," & Format(intBar, "0") & "," & Format(y1, "0.0000000000") & "," & Format(intPos, "0") & "," & Format(y2, "0.0000000000") & ",0,"
                            PrintLine(1, CandidateFile)
                            If y2 < yMin Then yMin = y2
                            If y2 > yMax Then yMax = y2

                            ' Add YMax

                            Section = " Add  Test 6 YMax to the .Dat File."
                            CandidateFile = "YMax,," & Format(yMax, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            ' Add YMin

                            Section = " Add  Test 6 YMin to the .Dat File."
                            CandidateFile = "YMin,," & Format(yMin, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, CandidateFile)

                            FileClose(1)

                            GoTo continue1

                        End If

                    End If

                    ' Reached when no enabled test passed for this swing size, so the loop tries
                    ' the next size; after the last size the symbol ends without a chart.
                    Continue For

' Shared landing point for all six tests once a .dat block has been written and closed.
continue1:
                    Section = " Charting "
                    Section = " Make the Chart. "
                    ' Chart width has a floor of 40 bars: a window of 30 bars is charted as 40,
                    ' while 140 stays 140.
                    If llDuration < 40 Then llDuration = 40
                    gChartBars = llDuration
                    ' The symbol is listed and counted only here, so a symbol appears at most once
                    ' per pass however many swing sizes or tests could match. MakeChart runs after
                    ' gChartBars is set and the .dat file is closed.
                    frmPatChart.lstSymbols.Items.Add(gSymbol)
                    NumberSymbolsFound = NumberSymbolsFound + 1
                    MakeChart()
                    ' Exit Try leaves the swing-size loop as well, so no larger swing size is
                    ' tried for a symbol that has already been charted.
                    Exit Try

                Next swingSizeLoop

                Section = " End Symbol Loop. "
            Catch ex As Exception
                ' Because this Catch sits inside the For loop, control continues with the next
                ' symbol after the error is reported.
                gE = "Error in sub " & ErrorTitle & vbCrLf &
                "Section = " & Section & vbCrLf &
                "Error = " & ex.ToString
                If gD = 1 Then
                    MsgBox(gE)
                End If
            End Try
            ' The finished-scan text appears only after the last symbol and only when at least one
            ' symbol matched; with no matches the label keeps its last Scanning text.
            If i = gSymbolCount And NumberSymbolsFound > 0 Then
                frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(NumberSymbolsFound)) & " Found"
                frmPatChart.lblScanning.BackColor = System.Drawing.Color.Pink
            End If
        Next

        Section = " Loop "
        ' A final DoEvents lets an abort request made during the last symbol reach gAbort before
        ' loop mode decides whether to start again.
        Application.DoEvents()
        If gAbort = True Then Exit Sub
        ' Loop mode jumps back to label1, which clears the results list, empties tempdatap and
        ' reloads the symbol array before the next pass.
        If RampForm1.chkLoop.Checked Then GoTo label1
    End Sub
End Class
