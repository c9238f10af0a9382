''' <summary>
''' Scans every symbol in the main form's list for price bars that meet up to eight user-defined
''' rules against Murrey Math eighth levels, and writes a chart file of those levels for each symbol
''' that passes. Settings live in a name,value text file that cmdStartup_Click reads when the form
''' loads and SaveSettings rewrites. The scan copies the rule controls into the four per-rule
''' arrays, then for each symbol loads history, picks a high and low fractal bracket and tests the
''' rules at each bars-back offset. On the first match it appends drawing records to a temp .dat
''' file and calls MakeChart; errors go to gE and show only when gD is 1.
''' </summary>
Public Class frmMurreyMath
    ''' <summary>
    ''' Per-rule arrays indexed 1 to 8, with slot 0 never used; cmdStartScan_Click copies the
    ''' checkbox and the three combo texts of each rule row into them before any symbol is scanned,
    ''' and the rule loop and the FoundIt subheading read them by the rule index Kto1.
    ''' </summary>
    Dim gfUseRule(8) As Boolean
    ''' <summary>
    ''' Holds the bar price choice of each rule; the rule loop compares it with "Bar Last", "Bar
    ''' High" and "Bar Low" to pick the C, H or L arrays.
    ''' </summary>
    Dim gfHLC(8) As String
    ''' <summary>
    ''' Holds the comparison text of each rule, matched against "Touching", "Above", "Below" and the
    ''' two crossing texts.
    ''' </summary>
    Dim gfCrossing(8) As String
    ''' <summary>
    ''' Holds the level text of each rule, from "-2 8ths" to "10 8ths", which the rule loop maps to
    ''' a step count N from 0 to 12.
    ''' </summary>
    Dim gfLevel(8) As String

    ''' <summary>
    ''' Sets gAbort first so a scan that is still running stops at its next abort check, then saves
    ''' the current settings through the Save button's handler before closing the form.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim lProc As String = "frmMurreyMath.cmdClose_Click"
        Dim lSect As String = "dims"
        Try

            gAbort = True
            cmdSaveSettings.PerformClick()
            Me.Close()

        Catch ex As Exception
            ' Each handler in this form reports errors the same way: the procedure name, the last
            ' lSect step label and the exception text go into the global gE, and a message box
            ' appears only when gD is 1; otherwise the error passes silently and execution
            ' continues after the Try block.
            gE = "Error in sub " & lProc & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ''' <summary>
    ''' Runs from the form's Load event; it docks the form beside RampForm1, registers this
    ''' scanner's names in globals, restores control values from the settings file and then rewrites
    ''' that file. Reading and saving share file number 1, so the order matters: SaveSettings closes
    ''' number 1 before reopening it for output.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click

        Dim lProc As String = "frmMurreyMath.cmdStartup_Click"
        Dim lSect As String = "dims"
        Dim ln As String = ""
        Dim L As Long = 0
        Dim v As String = ""
        Dim N As String = ""
        Try

            lSect = " Handle scan name and screen position. "
            ' Places the form flush against the right edge of RampForm1, at the same top.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top
            ' These globals tell shared code which scanner is active; gScannerName also names the
            ' output file that the scan deletes on each pass.
            gScannerFormName = "frmMurreyMath"
            gScannerName = "Murrey-Math"


            lSect = " Handle Alt Keys "
            ' KeyPreview lets the form's KeyDown handler see Alt+S even when a child control has
            ' focus.
            Me.KeyPreview = True



            lSect = " Read Saved Scan Settings "
            v = gAPF & "\Scanner-Settings\Murrey-Math.txt"
            ' Dir returns an empty string when the file is absent, so a first run skips the read
            ' and falls through to SaveSettings, which creates the file from the designer
            ' defaults.
            N = Dir(v, FileAttribute.Normal)
            If N <> "" Then
                ' Closes file number 1 in case another routine left it open, since FileOpen raises
                ' an error on a file number already in use.
                FileClose(1)
                FileOpen(1, v, OpenMode.Input)

                Do Until EOF(1)
                    ln = LineInput(1)

                    ' Each line is expected as name,value. Lines of two characters or fewer are
                    ' skipped, and the split is at the first comma, so a value may contain commas;
                    ' a comma in the first position (L = 1) means an empty name and the line is
                    ' ignored. For example "txtBarsBack,5" gives v = "txtBarsBack" and N = "5".
                    If Len(ln) > 2 Then
                        L = InStr(1, ln, ",")
                        If L > 1 Then
                            v = Microsoft.VisualBasic.Left(ln, L - 1)
                            N = Microsoft.VisualBasic.Right(ln, Len(ln) - L)

                            ' An empty value leaves the control at its designer setting, and a
                            ' name that matches none of the tests below is ignored.
                            If Len(N) > 0 Then

                                lSect = " Handle Text Values. "
                                If v = "txtTotalBarsInCalculation" Then txtTotalBarsInCalculation.Text = N
                                If v = "txtBarsBack" Then txtBarsBack.Text = N
                                If v = "txtTouchPercent" Then txtTouchPercent.Text = N

                                lSect = " Handle Combo Box Values. "
                                ' Val turns the saved index text back into a number; a saved -1
                                ' clears the selection, while an index past the end of the item
                                ' list throws, which the Catch reports and which stops reading the
                                ' remaining lines.
                                If v = "cmbHLC1" Then cmbHLC1.SelectedIndex = Val(N)
                                If v = "cmbHLC2" Then cmbHLC2.SelectedIndex = Val(N)
                                If v = "cmbHLC3" Then cmbHLC3.SelectedIndex = Val(N)
                                If v = "cmbHLC4" Then cmbHLC4.SelectedIndex = Val(N)
                                If v = "cmbHLC5" Then cmbHLC5.SelectedIndex = Val(N)
                                If v = "cmbHLC6" Then cmbHLC6.SelectedIndex = Val(N)
                                If v = "cmbHLC7" Then cmbHLC7.SelectedIndex = Val(N)
                                If v = "cmbHLC8" Then cmbHLC8.SelectedIndex = Val(N)

                                If v = "cmbCrossing1" Then cmbCrossing1.SelectedIndex = Val(N)
                                If v = "cmbCrossing2" Then cmbCrossing2.SelectedIndex = Val(N)
                                If v = "cmbCrossing3" Then cmbCrossing3.SelectedIndex = Val(N)
                                If v = "cmbCrossing4" Then cmbCrossing4.SelectedIndex = Val(N)
                                If v = "cmbCrossing5" Then cmbCrossing5.SelectedIndex = Val(N)
                                If v = "cmbCrossing6" Then cmbCrossing6.SelectedIndex = Val(N)
                                If v = "cmbCrossing7" Then cmbCrossing7.SelectedIndex = Val(N)
                                If v = "cmbCrossing8" Then cmbCrossing8.SelectedIndex = Val(N)

                                If v = "cmbLevel1" Then cmbLevel1.SelectedIndex = Val(N)
                                If v = "cmbLevel2" Then cmbLevel2.SelectedIndex = Val(N)
                                If v = "cmbLevel3" Then cmbLevel3.SelectedIndex = Val(N)
                                If v = "cmbLevel4" Then cmbLevel4.SelectedIndex = Val(N)
                                If v = "cmbLevel5" Then cmbLevel5.SelectedIndex = Val(N)
                                If v = "cmbLevel6" Then cmbLevel6.SelectedIndex = Val(N)
                                If v = "cmbLevel7" Then cmbLevel7.SelectedIndex = Val(N)
                                If v = "cmbLevel8" Then cmbLevel8.SelectedIndex = Val(N)


                                lSect = " Handle Check Box Values. "
                                ' CheckState values are stored in numeric form, 0 unchecked, 1
                                ' checked, 2 indeterminate, and Val converts them back.
                                If v = "chkShowAllCharts" Then chkShowAllCharts.CheckState = Val(N)
                                If v = "chkUseRule1" Then chkUseRule1.CheckState = Val(N)
                                If v = "chkUseRule2" Then chkUseRule2.CheckState = Val(N)
                                If v = "chkUseRule3" Then chkUseRule3.CheckState = Val(N)
                                If v = "chkUseRule4" Then chkUseRule4.CheckState = Val(N)
                                If v = "chkUseRule5" Then chkUseRule5.CheckState = Val(N)
                                If v = "chkUseRule6" Then chkUseRule6.CheckState = Val(N)
                                If v = "chkUseRule7" Then chkUseRule7.CheckState = Val(N)
                                If v = "chkUseRule8" Then chkUseRule8.CheckState = Val(N)
                                If v = "chkShowSRLines" Then chkShowSRLines.CheckState = Val(N)

                            End If
                        End If
                    End If
                Loop
            End If

            lSect = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' SaveSettings closes the input file before opening the same path for output and then
            ' writes every key, so a file with missing keys or unknown lines comes out complete
            ' and in the standard order.
            SaveSettings()

        Catch ex As Exception
            gE = "Error in sub " & lProc & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Runs after the Try block whether or not an exception occurred, so file number 1 is not
        ' left open after a failed read.
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Overwrites the settings file with one name,value line per control, 37 lines in all, using
    ''' exactly the names cmdStartup_Click looks for; the two routines must change together when a
    ''' control is added or renamed. The Scanner-Settings folder under gAPF must already exist,
    ''' otherwise FileOpen raises an error that the Catch reports.
    ''' </summary>
    Private Sub SaveSettings()

        Dim lProc As String = "frmMurreyMath.SaveSettings"
        Dim lSect As String = "dims"
        Dim lFn As String = ""
        Dim ln As String = ""


        Try

            lSect = " Save data to DoubleBottom-Settings.txt "
            lFn = gAPF & "\Scanner-Settings\Murrey-Math.txt"
            FileClose(1)
            ' Output mode truncates the file, so nothing from an earlier save survives.
            FileOpen(1, lFn, OpenMode.Output)


            lSect = " Handle Text Values. "
            ' Text box contents are written raw; a value containing a comma still reads back whole
            ' because cmdStartup_Click splits only at the first comma.
            ln = "txtTotalBarsInCalculation" & "," & txtTotalBarsInCalculation.Text
            PrintLine(1, ln)

            ln = "txtBarsBack" & "," & txtBarsBack.Text
            PrintLine(1, ln)

            ln = "txtTouchPercent" & "," & txtTouchPercent.Text
            PrintLine(1, ln)


            lSect = " Handle Combo Box Values. "
            ' Str puts a leading space before non-negative numbers, which Trim removes; a combo
            ' with no selection is written as -1.
            ln = "cmbHLC1" & "," & Trim(Str(cmbHLC1.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbHLC2" & "," & Trim(Str(cmbHLC2.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbHLC3" & "," & Trim(Str(cmbHLC3.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbHLC4" & "," & Trim(Str(cmbHLC4.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbHLC5" & "," & Trim(Str(cmbHLC5.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbHLC6" & "," & Trim(Str(cmbHLC6.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbHLC7" & "," & Trim(Str(cmbHLC7.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbHLC8" & "," & Trim(Str(cmbHLC8.SelectedIndex))
            PrintLine(1, ln)

            ln = "cmbCrossing1" & "," & Trim(Str(cmbCrossing1.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbCrossing2" & "," & Trim(Str(cmbCrossing2.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbCrossing3" & "," & Trim(Str(cmbCrossing3.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbCrossing4" & "," & Trim(Str(cmbCrossing4.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbCrossing5" & "," & Trim(Str(cmbCrossing5.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbCrossing6" & "," & Trim(Str(cmbCrossing6.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbCrossing7" & "," & Trim(Str(cmbCrossing7.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbCrossing8" & "," & Trim(Str(cmbCrossing8.SelectedIndex))
            PrintLine(1, ln)

            ln = "cmbLevel1" & "," & Trim(Str(cmbLevel1.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbLevel2" & "," & Trim(Str(cmbLevel2.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbLevel3" & "," & Trim(Str(cmbLevel3.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbLevel4" & "," & Trim(Str(cmbLevel4.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbLevel5" & "," & Trim(Str(cmbLevel5.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbLevel6" & "," & Trim(Str(cmbLevel6.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbLevel7" & "," & Trim(Str(cmbLevel7.SelectedIndex))
            PrintLine(1, ln)
            ln = "cmbLevel8" & "," & Trim(Str(cmbLevel8.SelectedIndex))
            PrintLine(1, ln)


            lSect = " Handle Check Box Values. "
            ' CheckState converts to its number, so a line reads, for example, chkUseRule1,1.
            ln = "chkShowAllCharts" & "," & Trim(Str(chkShowAllCharts.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule1" & "," & Trim(Str(chkUseRule1.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule2" & "," & Trim(Str(chkUseRule2.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule3" & "," & Trim(Str(chkUseRule3.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule4" & "," & Trim(Str(chkUseRule4.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule5" & "," & Trim(Str(chkUseRule5.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule6" & "," & Trim(Str(chkUseRule6.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule7" & "," & Trim(Str(chkUseRule7.CheckState))
            PrintLine(1, ln)
            ln = "chkUseRule8" & "," & Trim(Str(chkUseRule8.CheckState))
            PrintLine(1, ln)
            ln = "chkShowSRLines" & "," & Trim(Str(chkShowSRLines.CheckState))
            PrintLine(1, ln)

            ' Closing inside the Try flushes the data on success; the FileClose after the block
            ' covers the error path.
            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " & lProc & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

        FileClose(1)
    End Sub
    ''' <summary>
    ''' Runs the whole scan. After checking inputs and copying the rule controls, it clears the temp
    ''' and output files and loads the symbol list, then for each symbol tries window lengths from
    ''' TotalBarsInCalc down to 200 in steps of 50 and, within each, bars-back offsets Z from
    ''' txtBarsBack down to 1. The first offset where any enabled rule matches writes the chart and
    ''' moves to the next symbol, so each symbol yields at most one chart per pass. Flow runs
    ''' through the labels StartSymbol, FoundIt, NextZ, NextLastBar and NextSymbol.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click
        Dim N As Integer = 0
        Dim PatText As String = ""
        Dim sHold As Integer = 1
        Dim HighestFractalVal As Single = 0
        Dim HiFracBar As Integer = 1
        Dim NumToAnalyseLoopValue As Integer = 1
        Dim TempFn As String = ""
        Dim TempDir As String = ""
        Dim MurryMathStartBar As Integer
        Dim MurryMathLastBar As Integer = 0
        Dim TouchSupport As Single = 0
        Dim LowestFractalVal As Single = 0
        Dim LowFracBar As Integer = 1
        Dim ScanFailFound As Boolean = False
        Dim TouchPrice As Single = 0
        Dim LongerPerid As Integer = 0
        Dim FoundCount As Integer = 0
        Dim LastbarHL As Single = 0
        Dim SecondLastBarHL As Single = 0
        Dim LastBarTouchDif As Single = 0
        Dim ValueFound As String
        Dim GridHLDf As String = ""

        '-----------------------
        'Created May 2016
        '-----------------------

        Dim LineValue As String = ""
        Dim lProc1 As String = "frmMurreyMath cmdStartScan_Click"
        Dim lSect As String = "dims"
        Dim Kto1 As Integer = 1
        Dim Margin As Single = 0
        Dim XMin As Single = 0
        Dim X As Integer = 1
        Dim Z As Integer
        Dim Symbolnum As Long
        Dim TotalBarsInCalc As Integer = 0
        Dim LowestBar As Integer = 1
        Dim PColor As String = ""
        Dim PType As String = ""
        Dim X1 As Integer = 0
        Dim X2 As Integer = 0
        Dim Y1 As Single = 0
        Dim Y2 As Single = 0
        Dim DrawLineX As Single = 0
        Dim DrawLineY As Single = 0

        Try

            lSect = " Initialize Variables. "
            LineValue = "Sam Example   May 2016"
            ' Both result lists on RampForm1 are cleared once per button press, not on each looped
            ' pass.
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()

            Z = 1
            PatText = ControlChars.NewLine
            ' Clearing gAbort here means a stop made before this press does not cancel the new
            ' scan; cmdStopScan, cmdClose and the checks inside the symbol loop set or read this
            ' flag.
            gAbort = False
            ValueFound = "No Results Found"

            ' Clamps the window length: values above 2500 become 2500, and values below 100,
            ' including an empty box where Val gives 0, become 200. The corrected text is written
            ' back so the user sees the value actually used.
            If Val(txtTotalBarsInCalculation.Text) > 2500 Then txtTotalBarsInCalculation.Text = "2500"
            If Val(txtTotalBarsInCalculation.Text) < 100 Then txtTotalBarsInCalculation.Text = "200"
            TotalBarsInCalc = Val(txtTotalBarsInCalculation.Text)

            ' Bars back is kept between 1 and 20; the loop below reads this text box again for
            ' each window, so it depends on this correction.
            If Val(txtBarsBack.Text) > 20 Then txtBarsBack.Text = "20"
            If Val(txtBarsBack.Text) < 1 Then txtBarsBack.Text = "1"


            ' The rule settings are copied once here; a looped pass that jumps back to StartSymbol
            ' reuses this copy, while txtBarsBack, txtTouchPercent, chkShowAllCharts and
            ' chkShowSRLines are read live inside the loop.
            gfUseRule(1) = chkUseRule1.Checked
            gfUseRule(2) = chkUseRule2.Checked
            gfUseRule(3) = chkUseRule3.Checked
            gfUseRule(4) = chkUseRule4.Checked
            gfUseRule(5) = chkUseRule5.Checked
            gfUseRule(6) = chkUseRule6.Checked
            gfUseRule(7) = chkUseRule7.Checked
            gfUseRule(8) = chkUseRule8.Checked

            gfHLC(1) = cmbHLC1.Text
            gfHLC(2) = cmbHLC2.Text
            gfHLC(3) = cmbHLC3.Text
            gfHLC(4) = cmbHLC4.Text
            gfHLC(5) = cmbHLC5.Text
            gfHLC(6) = cmbHLC6.Text
            gfHLC(7) = cmbHLC7.Text
            gfHLC(8) = cmbHLC8.Text

            gfCrossing(1) = cmbCrossing1.Text
            gfCrossing(2) = cmbCrossing2.Text
            gfCrossing(3) = cmbCrossing3.Text
            gfCrossing(4) = cmbCrossing4.Text
            gfCrossing(5) = cmbCrossing5.Text
            gfCrossing(6) = cmbCrossing6.Text
            gfCrossing(7) = cmbCrossing7.Text
            gfCrossing(8) = cmbCrossing8.Text

            gfLevel(1) = cmbLevel1.Text
            gfLevel(2) = cmbLevel2.Text
            gfLevel(3) = cmbLevel3.Text
            gfLevel(4) = cmbLevel4.Text
            gfLevel(5) = cmbLevel5.Text
            gfLevel(6) = cmbLevel6.Text
            gfLevel(7) = cmbLevel7.Text
            gfLevel(8) = cmbLevel8.Text

        Catch ex As Exception
            gE = "Error in sub " & lProc1 & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try


        '--------------------------
        'Starts each Symbol
        '--------------------------
StartSymbol:

        Try

            lSect = " Clear frmPatChart.lstSymbols "
            ' Every pass starts here, including repeats triggered by RampForm1.chkLoop, so the
            ' chart symbol list, the temp chart files and the output file are reset each time.
            frmPatChart.lstSymbols.Items.Clear()

            lSect = " Check to see if a symbol exist "
            ' With no symbols, or an empty first entry, the whole click handler returns without
            ' scanning.
            If (RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "") Then Exit Sub

            lSect = " Delete all tempdatap files. "
            ' Dir with the Directory attribute returns the folder name when it exists; a missing
            ' folder is created, and an existing one has every file deleted so FoundIt never
            ' appends to an old .dat chart file.
            TempDir = Dir(gAPF & "\tempdatap", FileAttribute.Directory)
            If UCase(TempDir) <> "TEMPDATAP" Then
                MkDir(gAPF & "\tempdatap")
            Else
                If Dir(gAPF & "\tempdatap\", FileAttribute.Normal) <> "" Then
                    Kill(gAPF & "\tempdatap\*.*")
                End If
            End If

            lSect = " Kill Symbols Found File. "
            FileClose(1)
            ' The output list named after gScannerName is deleted so the pass starts without
            ' earlier results.
            TempFn = gAPF & "\output\" & gScannerName & ".txt"
            TempDir = Dir(TempFn, FileAttribute.Normal)
            If TempDir <> "" Then Kill(TempFn)

            lSect = " Load the symbol array. "
            ' Fills gSymbolArray and gSymbolCount, which drive the loop below; an error here is
            ' reported and the loop still runs with whatever those globals hold.
            LoadGlobalSymbolsArray()

        Catch ex As Exception
            gE = "Error in sub " & lProc1 & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try


        Try

            For Symbolnum = 1 To gSymbolCount

                gSymbol = gSymbolArray(Symbolnum)

                RampForm1.ProgressBar1.Minimum = 0
                RampForm1.ProgressBar1.Maximum = 100
                ' Progress is the share of symbols started: symbol 5 of 20 gives 5 / 20 * 100 =
                ' 25.
                RampForm1.ProgressBar1.Value = Symbolnum / gSymbolCount * 100

                PatText = ""

                lSect = " Display the symbol and index number. "
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
                ' DoEvents repaints the labels and lets a Stop click run, which sets gAbort for
                ' the check just below.
                System.Windows.Forms.Application.DoEvents()

                lSect = " Check for Abort Command. "
                ' An abort leaves the handler directly, so the looping check at the end is skipped
                ' too.
                If gAbort = True Then
                    ValueFound = "Scan Stopped"
                    Exit Sub
                End If

                lSect = "Initialize Variables"
                MurryMathStartBar = 2500

                '-----------------
                'Get chart data
                '-----------------

                lSect = " List of Required Global Values for data call. "
                lSect = "GetChartData"
                ' LoadHistDataArrays takes its request from these globals: the symbol index, 2500
                ' bars and the symbol's time frame from GetTimeFrame.
                gSymbolIndex = Symbolnum
                gCompanyName = ""
                gBarsRequested = 2500
                gPeriod = GetTimeFrame(gSymbol)

                'Default to that there is no error
                gE = "0"
                ' gE is set to "0" just before the call so that any other value afterwards means
                ' the load reported an error; the test below also skips a symbol that came back
                ' named "skipped".
                LoadHistDataArrays()

                lSect = " Skip Symbol if a historical data error was returned. "
                If gE <> "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo NextSymbol
                End If

                lSect = " Skip Symbol if less than 210 bars were returned. "
                ' gBarsRequested was set to 2500 above, so the symbol is skipped only when
                ' LoadHistDataArrays lowers it below 300.
                If gBarsRequested < 300 Then GoTo NextSymbol

                lSect = " Total Bars in Analysis Loop. "
                ' The window cannot reach past the last element of the close array C.
                If TotalBarsInCalc > UBound(C) Then TotalBarsInCalc = UBound(C)
                ' Window lengths shrink by 50 from TotalBarsInCalc to 200; starting at 2500 that
                ' is 2500, 2450, down to 200, 47 tries. If TotalBarsInCalc is under 200 the body
                ' never runs and the symbol yields nothing.
                For MurryMathLastBar = TotalBarsInCalc To 200 Step -50
                    '--------------
                    'Bars Back Loop
                    '--------------
                    lSect = " Bars Back Loop "
                    ' Z counts bars back from the newest bar; the code treats index Z + 1 as the
                    ' bar before Z, so the rules compare bar Z with its predecessor.
                    For Z = Val(txtBarsBack.Text) To 1 Step -1
                        ScanFailFound = False


                        lSect = " Define the Up Fractal Array. "

                        '------------------------
                        'Define Up Fractal Array
                        '------------------------
                        lSect = " Make Up Fractal Array Request. "
                        ' Swing size is a twentieth of the window, truncated: a 2500-bar window
                        ' gives 125 and a 210-bar one gives 10. The same value later widens the
                        ' search window when an older fractal is more extreme.
                        gSwingSize = Int(MurryMathLastBar / 20)
                        gFractalz = Z
                        gFractal1RightBarBarsRequired = 12
                        gNumFractalsRequred = 359
                        GetUpFractals()
                        ' The request asks for 359 fractals; the count test applies only when
                        ' GetUpFractals leaves gNumFractalsRequred at some other value, and then a
                        ' shortfall moves on to the next Z.
                        If gNumFractalsRequred <> 359 Then
                            If gUpFractalCount < gNumFractalsRequred Then
                                GoTo NextZ
                            End If
                        End If

                        '--------------------------
                        'Make Down Fractal Request
                        '--------------------------
                        lSect = " Make Down Fractal Array Request. "
                        gSwingSize = Int(MurryMathLastBar / 20)
                        gFractalz = Z
                        gFractal1RightBarBarsRequired = 12
                        gNumFractalsRequred = 359
                        GetDownFractals()
                        If gNumFractalsRequred <> 359 Then
                            If gDownFractalCount < gNumFractalsRequred Then
                                GoTo NextZ
                            End If
                        End If

                        '---------------------------------------------------------
                        'Find the Highest Fractal in the Bars to Annalize.
                        '---------------------------------------------------------
                        lSect = " Find the Highest Fractal in the Bars to Annalize.  "
                        ' sHold receives the index, in the up fractal arrays, of the highest
                        ' fractal whose bar lies inside the window.
                        sHold = 0
                        HighestFractalVal = 0
                        NumToAnalyseLoopValue = MurryMathLastBar


' The stbut label lets the search restart with a wider NumToAnalyseLoopValue; HighestFractalVal is
' not reset on a restart, so a rescan can only move sHold to a higher fractal.
stbut:                  For X = 1 To gUpFractalCount

                            If gUFBar(X) <= NumToAnalyseLoopValue Then
                                If gUFVal(X) > HighestFractalVal Then
                                    HighestFractalVal = gUFVal(X)
                                    sHold = X
                                End If
                            End If
                        Next

                        '---
                        'If the next fractal back is higher move back one more up fractal 
                        lSect = " If the next fractal back is higher move back one more up fractal  "
                        ' When the next up fractal in the arrays is taller than the chosen one,
                        ' the window is widened to that fractal's bar plus the swing size and the
                        ' search repeats, until the window reaches UBound(C). Example: with
                        ' fractal sHold + 1 at bar 900 and swing size 50, the new window end is
                        ' 950.
                        If gUFVal(sHold) < gUFVal(sHold + 1) Then
                            NumToAnalyseLoopValue = gUFBar(sHold + 1) + gSwingSize
                            If NumToAnalyseLoopValue > UBound(C) Then NumToAnalyseLoopValue = UBound(C)
                            If NumToAnalyseLoopValue < UBound(C) Then GoTo stbut
                        End If


                        '---
                        'Double check highs for highest fractal violations. 
                        lSect = " Double check highs for highest fractal violations.  "
                        ' If any high from the chosen fractal's bar through the window end exceeds
                        ' it, the bracket is rejected and the scan drops the remaining Z values of
                        ' this window, going on to the next shorter window.
                        For X = gUFBar(sHold) To NumToAnalyseLoopValue
                            If H(X) > HighestFractalVal Then
                                GoTo NextLastBar
                            End If
                        Next

                        '---------------------------------------------------------
                        'Find the Lowest Fractal in the Bars to Annalize. 
                        '---------------------------------------------------------
                        lSect = " Find the Lowest Fractal in the Bars to Annalize.  "

                        LowFracBar = 0
                        ' Starts at 100000 so the first qualifying down fractal replaces it; only
                        ' fractals valued below 100000 can be chosen.
                        LowestFractalVal = 100000


' Same search as stbut for the lowest down fractal inside the window, which may already have been
' widened by the high-side search; LowFracBar is its index in the down fractal arrays.
stldf:                  For X = 1 To gDownFractalCount

                            If gDFBar(X) <= NumToAnalyseLoopValue Then
                                If gDFVal(X) < LowestFractalVal Then
                                    LowestFractalVal = gDFVal(X)
                                    LowFracBar = X
                                End If
                            End If
                        Next

                        '---
                        'If the next fractal back is lower move back one more down fractal 
                        lSect = " If the next fractal back is lower move back one more down fractal  "
                        ' A zero in the next slot is taken as no further fractal, so widening
                        ' happens only when a lower fractal follows; it then works like the high
                        ' side, with the window end at that fractal's bar plus the swing size.
                        If gDFVal(LowFracBar + 1) > 0 Then
                            If gDFVal(LowFracBar) > gDFVal(LowFracBar + 1) Then
                                NumToAnalyseLoopValue = gDFBar(LowFracBar + 1) + gSwingSize
                                If NumToAnalyseLoopValue > UBound(C) Then NumToAnalyseLoopValue = UBound(C)
                                If NumToAnalyseLoopValue < UBound(C) Then GoTo stldf
                            End If
                        End If

                        '---
                        'Double check lows for lowest fractal violations. 
                        lSect = " Double check lows for lowest fractal violations.  "
                        ' Any low below the chosen fractal between its bar and the window end
                        ' rejects the bracket, as on the high side.
                        For X = gDFBar(LowFracBar) To NumToAnalyseLoopValue
                            If L(X) < LowestFractalVal Then
                                GoTo NextLastBar
                            End If
                        Next

                        '----------------------------
                        'Extend total bars to zoom out if possible 
                        '----------------------------
                        lSect = " Extend total bars to zoom out if possible  "

                        MurryMathStartBar = NumToAnalyseLoopValue
                        ' Tries to widen the chart by a further 20 percent of the window: a window
                        ' ending at bar 1000 checks bars 1000 to 1200, and any bar there that
                        ' breaks above the high or below the low abandons this window. Bars at or
                        ' beyond UBound(C) are not tested.
                        Dim extendto As Integer = NumToAnalyseLoopValue + 0.2 * NumToAnalyseLoopValue
                        For X = NumToAnalyseLoopValue To extendto
                            If X < UBound(C) Then
                                If H(X) > HighestFractalVal Or L(X) < LowestFractalVal Then
                                    GoTo NextLastBar
                                End If
                            End If
                        Next

                        ' After a full loop X is one past extendto, so the start bar becomes
                        ' extendto, capped at UBound(C); for the 1000 example it is 1200.
                        MurryMathStartBar = X - 1
                        If MurryMathStartBar > UBound(C) Then MurryMathStartBar = UBound(C)


                        '---------------------------------
                        'Find YMax and YMin over the data window. 
                        '---------------------------------
                        lSect = " Find YMax and YMin over the data window. "
                        ' The bracket variables are reused as plain extremes: the highest high and
                        ' lowest low over bars 1 to MurryMathStartBar set the chart's vertical
                        ' range, while gUFVal(sHold) and gDFVal(LowFracBar) still hold the fractal
                        ' bracket used for the levels.
                        HighestFractalVal = 0
                        LowestFractalVal = 100000
                        For X = 1 To MurryMathStartBar
                            If H(X) > HighestFractalVal Then
                                HighestFractalVal = H(X)
                                HiFracBar = X
                            End If
                            If L(X) < LowestFractalVal Then
                                LowestFractalVal = L(X)
                                LowestBar = X
                            End If
                        Next


                        ' Margin serves as the chart's YMax and XMin as its YMin, each padded by 5
                        ' percent. Margin is raised first and the XMin padding uses the raised
                        ' value: with high 120 and low 100, Margin becomes 121 and XMin 100 - 0.05
                        ' * 21 = 98.95.
                        Margin = HighestFractalVal
                        XMin = LowestFractalVal
                        Margin = Margin + 0.05 * (Margin - XMin)
                        XMin = XMin - 0.05 * (Margin - XMin)


                        '---------------------
                        'Show all Charts
                        '---------------------
                        lSect = " Show all Charts "
                        ' With Show All Charts checked the rules are bypassed: every symbol that
                        ' passes the fractal checks gets a chart, and Z is forced to 1 so the
                        ' marker line and the subheading use bar 1.
                        If chkShowAllCharts.Checked = True Then
                            Z = 1
                            ScanFailFound = True
                            PatText = "Murrey Math Lines"
                            GoTo FoundIt
                        End If

                        '--------------
                        'Loop Through the Rules 
                        '--------------
                        lSect = " Loop Through the Rules "
                        ' Rules act as alternatives: they are tried in order 1 to 8, disabled ones
                        ' are skipped, and the first match jumps to FoundIt with Kto1 still naming
                        ' that rule.
                        For Kto1 = 1 To 8

                            If gfUseRule(Kto1) = False Then GoTo nextRule

                            lSect = " Define the Bar Prices. "
                            ' LastbarHL is the chosen price of bar Z and SecondLastBarHL the same
                            ' price one bar further back, which only the crossing tests use.
                            If gfHLC(Kto1) = "Bar Last" Then
                                LastbarHL = C(Z)
                                SecondLastBarHL = C(Z + 1)
                            End If
                            If gfHLC(Kto1) = "Bar High" Then
                                LastbarHL = H(Z)
                                SecondLastBarHL = H(Z + 1)
                            End If
                            If gfHLC(Kto1) = "Bar Low" Then
                                LastbarHL = L(Z)
                                SecondLastBarHL = L(Z + 1)
                            End If

                            '----------------------------------
                            'Define the Price Level 
                            '----------------------------------
                            lSect = " Define the Price Level "
                            ' One eighth is a step of the distance from the low fractal to the
                            ' high fractal. N counts steps from two eighths below the low, so the
                            ' level is low + (N - 2) steps: "0 8ths" is the low fractal and "8
                            ' 8ths" the high one. With high 120 and low 100 the step is 2.5, and
                            ' "4 8ths" gives 100 - 5 + 6 * 2.5 = 110.
                            LastBarTouchDif = (gUFVal(sHold) - gDFVal(LowFracBar)) / 8
                            If gfLevel(Kto1) = "-2 8ths" Then N = 0
                            If gfLevel(Kto1) = "-1 8ths" Then N = 1
                            If gfLevel(Kto1) = "0 8ths" Then N = 2
                            If gfLevel(Kto1) = "1 8th" Then N = 3
                            If gfLevel(Kto1) = "2 8ths" Then N = 4
                            If gfLevel(Kto1) = "3 8ths" Then N = 5
                            If gfLevel(Kto1) = "4 8ths" Then N = 6
                            If gfLevel(Kto1) = "5 8ths" Then N = 7
                            If gfLevel(Kto1) = "6 8ths" Then N = 8
                            If gfLevel(Kto1) = "7 8ths" Then N = 9
                            If gfLevel(Kto1) = "8 8ths" Then N = 10
                            If gfLevel(Kto1) = "9 8ths" Then N = 11
                            If gfLevel(Kto1) = "10 8ths" Then N = 12
                            TouchSupport = gDFVal(LowFracBar) - (2 * LastBarTouchDif) + (N * LastBarTouchDif)

                            '--------------------------
                            'Define TouchMiss 
                            '--------------------------
                            lSect = " Define TouchMiss "
                            ' The touch tolerance is txtTouchPercent percent of the full
                            ' high-to-low range: a range of 20 at 2 percent gives 0.4.
                            TouchPrice = (8 * LastBarTouchDif) * (Val(txtTouchPercent.Text) / 100)


                            '----------------------------------
                            'Define TouchMiss 
                            '----------------------------------
                            lSect = " Define TouchMiss "
                            ' Touching accepts a price within the tolerance on either side,
                            ' inclusive: with level 110 and tolerance 0.4, anything from 109.6 to
                            ' 110.4. Above and Below are strict, and the crossing tests need bar Z
                            ' strictly on the new side and the previous bar strictly on the other,
                            ' so a previous bar exactly on the level never counts as a cross.
                            If gfCrossing(Kto1) = "Touching" Then
                                If LastbarHL <= TouchSupport + TouchPrice And LastbarHL >= TouchSupport - TouchPrice Then GoTo FoundIt
                            End If
                            If gfCrossing(Kto1) = "Above" Then
                                If LastbarHL > TouchSupport Then GoTo FoundIt
                            End If
                            If gfCrossing(Kto1) = "Below" Then
                                If LastbarHL < TouchSupport Then GoTo FoundIt
                            End If
                            If gfCrossing(Kto1) = "Crossing Up Through" Then
                                If LastbarHL > TouchSupport And SecondLastBarHL < TouchSupport Then GoTo FoundIt
                            End If
                            If gfCrossing(Kto1) = "Crossing Down Through" Then
                                If LastbarHL < TouchSupport And SecondLastBarHL > TouchSupport Then GoTo FoundIt
                            End If

nextRule:               Next
                        ' No enabled rule matched at this offset, so the next smaller Z is tried.
                        GoTo NextZ


'--------------------------
'Scan Found Code
'--------------------------
FoundIt:                lSect = " Open pattern's Symbol.dat file. "
                        ' The chart file is the symbol name run through FileNameEncode, in the
                        ' tempdatap folder cleared at the start of the pass, opened for append.
                        ' Each record is one comma-separated line: a record type, then colour,
                        ' style and coordinate fields, padded with nul where unused.
                        GridHLDf = FileNameEncode(gSymbol)
                        TempFn = gAPF & "\tempdatap\" & GridHLDf & ".dat"

                        FileClose(1)
                        FileOpen(1, TempFn, OpenMode.Append)
                        ScanFailFound = True

                        '------------------------
                        'Add SubHeading Annotation
                        '------------------------
                        lSect = " Add SubHeading Annotation. "
                        If chkShowAllCharts.Checked = True Then
                            PatText = "Murrey Math Lines"
                        Else
                            If gfHLC(Kto1) = "Bar High" Then TempFn = "High"
                            If gfHLC(Kto1) = "Bar Last" Then TempFn = "Close"
                            If gfHLC(Kto1) = "Bar Low" Then TempFn = "Low"
                            ' The subheading names the matching rule; a close rule set to Touching
                            ' at "4 8ths" that matches on bar 1 reads "Murrey Math Scanner:  Close
                            ' on bar 1 is Touching 4 8ths.".
                            PatText = "Murrey Math Scanner:  " & TempFn & " on bar " & Trim(Str(Z)) & " is " & gfCrossing(Kto1) & " " & gfLevel(Kto1) & "."
                        End If
                        TempFn = PatText
                        PrintLine(1, "subhead, vbGreen," & TempFn & ", nul, nul, nul, nul,")

                        lSect = " Output the Z Location line. "
                        PType = "solid"
                        ' The red vertical marker sits at bar Z, from a tenth of a step above that
                        ' bar's high up to a tenth of a step below the top of the range; line
                        ' records list the second point before the first.
                        PColor = System.Drawing.Color.Red.ToArgb
                        X2 = Z
                        Y2 = H(Z) + (0.1 * LastBarTouchDif)
                        X1 = Z
                        Y1 = Margin - (0.1 * LastBarTouchDif)
                        TempFn = "line," & PColor & "," & PType & "," & Format(X2, "0") & "," & Format(Y2, "0.0000000000") & "," & Format(X1, "0") & "," & Format(Y1, "0.0000000000") & ",0,"
                        PrintLine(1, TempFn)
                        ' The vertical range widens if the marker's end falls outside it.
                        If Y1 < XMin Then XMin = Y1
                        If Y1 > Margin Then Margin = Y1


                        '-------------------------
                        'Draw Murrey Math Lines.
                        '-------------------------
                        LastBarTouchDif = (gUFVal(sHold) - gDFVal(LowFracBar)) / 8
                        ' Draws thirteen levels, from two eighths below the low fractal at X = 1
                        ' to two above the high one at X = 13; X = 3 is the low, X = 7 the middle
                        ' and X = 11 the high. The step is recomputed because the rule loop does
                        ' not run when Show All Charts is checked.
                        For X = 1 To 13
                            TouchSupport = gDFVal(LowFracBar) - (3 * LastBarTouchDif) + (X * LastBarTouchDif)

                            '-----------------------------
                            'Lines
                            '----------------------------
                            PType = "solid"
                            ' The 0, 4 and 8 eighths levels are blue, with extra segments 0.03
                            ' step below on the right side and 0.03 step above on the left; the
                            ' other levels are gray.
                            If X = 3 Or X = 7 Or X = 11 Then
                                PColor = System.Drawing.Color.Blue.ToArgb
                                X2 = MurryMathStartBar
                                Y2 = TouchSupport - (0.03 * LastBarTouchDif)
                                X1 = 0.9 * MurryMathStartBar
                                Y1 = TouchSupport - (0.03 * LastBarTouchDif)
                                TempFn = "line," & PColor & "," & PType & "," & Format(X2, "0") & "," & Format(Y2, "0.0000000000") & "," & Format(X1, "0") & "," & Format(Y1, "0.0000000000") & ",0,"
                                PrintLine(1, TempFn)

                                PColor = System.Drawing.Color.Blue.ToArgb
                                X2 = MurryMathStartBar
                                Y2 = TouchSupport - (0.03 * LastBarTouchDif)
                                X1 = 0.9 * MurryMathStartBar
                                Y1 = TouchSupport - (0.03 * LastBarTouchDif)
                                TempFn = "line," & PColor & "," & PType & "," & Format(X2, "0") & "," & Format(Y2, "0.0000000000") & "," & Format(X1, "0") & "," & Format(Y1, "0.0000000000") & ",0,"
                                PrintLine(1, TempFn)

                                X2 = 0.74 * MurryMathStartBar
                                Y2 = TouchSupport + (0.03 * LastBarTouchDif)
                                X1 = 1
                                Y1 = TouchSupport + (0.03 * LastBarTouchDif)
                                TempFn = "line," & PColor & "," & PType & "," & Format(X2, "0") & "," & Format(Y2, "0.0000000000") & "," & Format(X1, "0") & "," & Format(Y1, "0.0000000000") & ",0,"
                                PrintLine(1, TempFn)

                                X2 = 0.74 * MurryMathStartBar
                                Y2 = TouchSupport + (0.03 * LastBarTouchDif)
                                X1 = 1
                                Y1 = TouchSupport + (0.03 * LastBarTouchDif)
                                TempFn = "line," & PColor & "," & PType & "," & Format(X2, "0") & "," & Format(Y2, "0.0000000000") & "," & Format(X1, "0") & "," & Format(Y1, "0.0000000000") & ",0,"
                                PrintLine(1, TempFn)
                            Else
                                PColor = System.Drawing.Color.Gray.ToArgb
                            End If

                            ' Each level is drawn as two segments: on the right from 0.9 to 1.0 of
                            ' MurryMathStartBar and on the left from bar 1 to 0.74 of it, leaving
                            ' a gap for the label. With a start bar of 1000 they span bars 900 to
                            ' 1000 and 1 to 740.
                            X2 = MurryMathStartBar
                            Y2 = TouchSupport
                            X1 = 0.9 * MurryMathStartBar
                            Y1 = TouchSupport
                            TempFn = "line," & PColor & "," & PType & "," & Format(X2, "0") & "," & Format(Y2, "0.0000000000") & "," & Format(X1, "0") & "," & Format(Y1, "0.0000000000") & ",0,"
                            PrintLine(1, TempFn)
                            ' A level outside the range widens YMax or YMin, adding 0.2 step of
                            ' room beyond it.
                            If Y1 < XMin Then XMin = Y1 - (0.2 * LastBarTouchDif)
                            If Y1 > Margin Then Margin = Y1 + (0.2 * LastBarTouchDif)


                            X2 = 0.74 * MurryMathStartBar
                            Y2 = TouchSupport
                            X1 = 1
                            Y1 = TouchSupport
                            TempFn = "line," & PColor & "," & PType & "," & Format(X2, "0") & "," & Format(Y2, "0.0000000000") & "," & Format(X1, "0") & "," & Format(Y1, "0.0000000000") & ",0,"
                            PrintLine(1, TempFn)
                            If Y1 < XMin Then XMin = Y1 - (0.2 * LastBarTouchDif)
                            If Y1 > Margin Then Margin = Y1 + (0.2 * LastBarTouchDif)


                            '-------------------------------
                            'Add Text to the center of each line. 
                            '-------------------------------

                            lSect = " Add Text to the center of each line. "
                            ' Labels run from -2 to 10, taken from X - 3, with spelled-out text
                            ' for the two lowest rows. Each sits 0.4 step above its level and, for
                            ' most rows, at 0.865 of the start bar, inside the gap between the two
                            ' segments.
                            PatText = Trim(Str(X - 3)) & "-8ths"
                            DrawLineX = 0.865 * MurryMathStartBar
                            If X = 1 Then
                                PatText = "Minus 2 8ths"
                                DrawLineX = 0.9 * MurryMathStartBar
                            End If
                            If X = 2 Then
                                PatText = "Minus 1 8th"
                                DrawLineX = 0.895 * MurryMathStartBar
                            End If
                            If X = 13 Then DrawLineX = 0.875 * MurryMathStartBar
                            PColor = System.Drawing.Color.Black.ToArgb
                            DrawLineY = TouchSupport + (LastBarTouchDif * 0.4)
                            TempFn = "charttext," & PColor & "," & PatText & "," & Format(DrawLineX, "0") & "," & Format(DrawLineY, "0.0000000000") & ",nul, nul,0,"
                            PrintLine(1, TempFn)

                        Next
                        '---
                        'Add  YMax to the .Dat File.
                        lSect = " Add  YMax to the .Dat File."
                        ' The YMax and YMin records carry the final range after the marker and
                        ' every level have widened it; the file is closed before BobCharts and
                        ' MakeChart run.
                        TempFn = "YMax,," & Format(Margin, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, TempFn)
                        '---
                        'Add  YMin to the .Dat File. 
                        lSect = " Add  YMin to the .Dat File. "
                        TempFn = "YMin,," & Format(XMin, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, TempFn)
                        FileClose(1)


                        '----------------
                        'Call BobCharts 
                        '----------------
                        lSect = " Call BobCharts "
                        ' When support and resistance lines are requested, BobCharts runs over the
                        ' same span as this chart; gBobChartBarsBack is saved first and restored
                        ' afterwards so the global setting is left as it was.
                        If chkShowSRLines.Checked = True Then
                            LongerPerid = gBobChartBarsBack
                            gBobChartSaveGlobalTLArrays = False
                            gBobChartFailed = False
                            gBobChartSwingSize = gBobChartSwingSize
                            gBobChartBarsBack = MurryMathStartBar
                            gBobChartLines = gBobChartLines
                            gBobChartPercFromSupport = 0
                            gBobChartPercFromResistance = 0
                            gBobChartz = 1
                            gBobChartCalledFrom = gScannerName
                            BobCharts()
                            gBobChartBarsBack = LongerPerid
                        End If

                        lSect = " Make the Chart. "
                        ' A start bar under 40 is raised to 40 before it becomes the number of
                        ' bars to chart.
                        If MurryMathStartBar < 40 Then MurryMathStartBar = 40
                        gChartBars = MurryMathStartBar
                        ' The symbol is listed on the chart form and counted; after MakeChart the
                        ' scan goes straight to the next symbol.
                        frmPatChart.lstSymbols.Items.Add(gSymbol)
                        FoundCount = FoundCount + 1
                        MakeChart()
                        GoTo NextSymbol

' NextZ continues with the next smaller bars-back offset; NextLastBar, after this inner loop,
' moves on to the next shorter window.
NextZ:              Next

                    lSect = " End NumToAnalyseLoopValue Loop. "
NextLastBar:
                Next

                lSect = " End Symbol Loop. "

NextSymbol:
                ' When the last symbol is done and at least one chart was made, the chart form
                ' shows the total; with no charts the label is left as it was.
                If Symbolnum = gSymbolCount And FoundCount > 0 Then
                    frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(FoundCount)) & " Found"
                End If

            Next


        Catch ex As Exception
            gE = "Error in sub " & lProc1 & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

        lSect = " Loop "
        ' After a pass, DoEvents lets a pending Stop click set gAbort; if the loop option on
        ' RampForm1 is checked the scan restarts at StartSymbol with the same rule snapshot, and
        ' FoundCount keeps counting across passes.
        Application.DoEvents()
        If gAbort = True Then Exit Sub
        If RampForm1.chkLoop.Checked = True Then GoTo StartSymbol


    End Sub
    ''' <summary>
    ''' Lets the close handler save through PerformClick as well as the user.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        SaveSettings()
    End Sub
    ''' <summary>
    ''' Puts default values into the controls only; nothing is written until the settings are saved.
    ''' Only rules 1 to 3 are enabled, each with a different level index, and Show All Charts and
    ''' the support and resistance lines are turned off.
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click
        Dim lProc As String = "frmMurreyMath.cmdClose_Click"
        Dim lSect As String = "dims"
        Try

            lSect = " Handle Text Values. "
            txtTotalBarsInCalculation.Text = "2500"
            txtBarsBack.Text = "1"
            txtTouchPercent.Text = "2"


            lSect = " Handle Combo Box Values. "
            cmbHLC1.SelectedIndex = 2
            cmbHLC2.SelectedIndex = 2
            cmbHLC3.SelectedIndex = 2
            cmbHLC4.SelectedIndex = 2
            cmbHLC5.SelectedIndex = 2
            cmbHLC6.SelectedIndex = 2
            cmbHLC7.SelectedIndex = 2
            cmbHLC8.SelectedIndex = 2

            cmbCrossing1.SelectedIndex = 2
            cmbCrossing2.SelectedIndex = 2
            cmbCrossing3.SelectedIndex = 2
            cmbCrossing4.SelectedIndex = 2
            cmbCrossing5.SelectedIndex = 2
            cmbCrossing6.SelectedIndex = 2
            cmbCrossing7.SelectedIndex = 2
            cmbCrossing8.SelectedIndex = 2

            cmbLevel1.SelectedIndex = 2
            cmbLevel2.SelectedIndex = 6
            cmbLevel3.SelectedIndex = 10
            cmbLevel4.SelectedIndex = 0
            cmbLevel5.SelectedIndex = 0
            cmbLevel6.SelectedIndex = 0
            cmbLevel7.SelectedIndex = 0
            cmbLevel8.SelectedIndex = 0


            lSect = " Handle Check Box Values. "
            chkUseRule1.CheckState = CheckState.Checked
            chkUseRule2.CheckState = CheckState.Checked
            chkUseRule3.CheckState = CheckState.Checked
            chkUseRule4.CheckState = CheckState.Unchecked
            chkUseRule5.CheckState = CheckState.Unchecked
            chkUseRule6.CheckState = CheckState.Unchecked
            chkUseRule7.CheckState = CheckState.Unchecked
            chkUseRule8.CheckState = CheckState.Unchecked

            chkShowAllCharts.CheckState = CheckState.Unchecked
            chkShowSRLines.CheckState = CheckState.Unchecked

        Catch ex As Exception
            gE = "Error in sub " & lProc & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub
    ''' <summary>
    ''' Plays the click sound and opens the scanner's help page through OpenFolderOrPage.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click

        Dim lSect As String = "dims"
        Dim lProc As String = "frmMurreyMath.cmdHelp_Click"
        lSect = " Go to Murrey Math Help Page. "
        Try
            Dim webAddress As String = "http://www.help-site.example/help-files-for-Ramp9/Murrey-Math-Lines-Scanner.html"
            ClickSound()
            OpenFolderOrPage(webAddress)
        Catch ex As Exception
            gE = "Error in sub " & lProc & vbCrLf _
                        & "Section = " & lSect & vbCrLf _
                        & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ''' <summary>
    ''' Only sets the flag; the scan notices it at the per-symbol check after DoEvents or at the end
    ''' of a pass, so a symbol already being analysed finishes first.
    ''' </summary>
    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click

        gAbort = True

    End Sub
    Private Sub frmMurreyMath_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Loading the form runs the startup logic through the button, so placement and the
        ' restored settings are in place before the form is first shown.
        cmdStartup.PerformClick()
    End Sub
    Private Sub frmMurreyMath_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Alt+S starts a scan from any control on the form because cmdStartup_Click turns on
        ' KeyPreview.
        If e.Alt AndAlso _
           e.KeyCode = Keys.S Then
            cmdStartScan.PerformClick()
        End If
    End Sub
End Class
