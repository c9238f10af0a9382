Option Strict Off
Option Explicit On

''' <summary>
''' Fibonacci scanner form. It holds eight rules, loads and saves settings by control name, and
''' writes a chart annotation file for each symbol that matches.
''' </summary>
Public Class frmFibonacci


    ''' <summary>
    ''' Sized 0 to 8. Only indexes 1 to 8 are used, one per rule.
    ''' </summary>
    Dim gfUseRule(8) As Boolean
    ''' <summary>
    ''' Bar-part text for each rule, copied from cmbHLC1 to cmbHLC8 when a scan starts. The rule
    ''' checks compare it exactly with "Bar Anyplace at", "Bar Last at", "Bar High at" or "Bar Low
    ''' at". Index 0 is not used.
    ''' </summary>
    Dim gfHLC(8) As String
    ''' <summary>
    ''' Direction text for each rule, copied from cmbDownWard1 to cmbDownWard8. Only "Downward
    ''' Retracement Level" and "Upward Retracement Level" select a branch in the rule loop. The
    ''' chart labels also read it for the rule that matched.
    ''' </summary>
    Dim gfDownward(8) As String
    ''' <summary>
    ''' Level text for each rule, copied as typed from txtLevel1 to txtLevel8. Each use converts it
    ''' with Val, so text that is not a number counts as 0. The chart label shows the text
    ''' unchanged.
    ''' </summary>
    Dim gfLevel(8) As String

    ''' <summary>
    ''' Alt+S acts like the Start Scan button. This depends on KeyPreview, which Startup sets to
    ''' True, so the form sees the key before the focused control does.
    ''' </summary>
    Private Sub frmFibonacci_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Alt = True AndAlso e.KeyCode = Keys.S Then
            Me.cmdStartScan.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Close runs in three steps: raise the abort flag, save the current settings, then close the
    ''' form. The flag is raised first so that a scan still running stops at its next symbol check
    ''' rather than carrying on after the form is gone.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Const myName = "frmFibonacci.cmdClose_Click"
        Dim mySection = "dims"

        Try
            ' Stops a running scan at its next symbol check. Settings are saved before the form
            ' closes.
            gAbort = True
            cmdSaveSettings.PerformClick()
            Me.Close()
        Catch ex As Exception
            ' Every handler in this form reports errors the same way. It builds the text in gE
            ' from the method name, the last mySection label and the exception, and it shows a
            ' message box only when gD is 1. Otherwise the text is only kept in gE.
            gE = "Error in sub " + myName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Startup places the form beside the main window and sets the global scanner names. It then
    ''' reads key,value lines from Fibonacci.txt into the controls whose names match the keys, and
    ''' finally writes the file back through SaveSettings.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        '  =============================================================================
        '   Startup
        '  =============================================================================

        Const myName = "frmFibonacci.cmdStartup_Click"
        Dim mySection = "dims"
        Dim myData As String = ""
        Dim myIndex As Long = 0
        Dim myVar As String = ""
        Dim myVal As String = ""
        Dim mySettingsFile As String = ""

        Try

            mySection = " Handle scan name and screen position. "

            ' The form's left edge is set to the main window's right edge. For example, a main
            ' window at Left 100 with Width 800 puts this form at Left 900, level with its top.
            Me.Left = RampForm1.Left + RampForm1.Width

            Me.Top = RampForm1.Top

            ' gScannerName names the output file and is passed on to BobCharts.
            gScannerFormName = "frmFibonacci"
            ' gScannerName also builds the scan's output file name in the scan handler, where
            ' "Fibonacci" gives output\Fibonacci.txt. It is also passed to BobCharts as
            ' gBobChartCalledFrom.
            gScannerName = "Fibonacci"

            mySection = " Handle Alt Keys "
            ' Needed so Alt+S reaches the form's KeyDown while a child control has focus.
            KeyPreview = True

            mySection = " Read Saved Scan Settings "

            ' The settings live in the Scanner-Settings folder under gAPF. The same path is built
            ' again in SaveSettings, so the two must be kept in step.
            mySettingsFile = gAPF & "\Scanner-Settings\Fibonacci.txt"

            ' Dir returns an empty string when the file does not exist. On a first run nothing is
            ' loaded and the designer defaults stay, and SaveSettings below then creates the file.
            myVar = Dir(mySettingsFile, vbNormal)

            If myVar <> "" Then

                ' Number 1 is freed first because FileOpen fails on a number already in use.
                FileClose(1)

                ' Input mode reads the file as text lines. Each line should be a control name, a
                ' comma and a value, as SaveSettings writes it.
                FileOpen(1, mySettingsFile, OpenMode.Input)

                ' The loop reads to end of file. A settings file with no lines leaves every
                ' control unchanged.
                Do Until EOF(1)

                    ' Loads intire line as a string
                    myData = LineInput(1)

                    ' Lines of two characters or fewer, or lines without a key before the comma,
                    ' are ignored. An empty value leaves the control's current setting.
                    If Len(myData) > 2 Then
                        ' Only the first comma splits key from value, so later commas stay in the
                        ' value. For example, "txtBarsBack,5" has its comma at position 12, which
                        ' gives key "txtBarsBack" and value "5".
                        myIndex = InStr(1, myData, ",")
                        ' A result of 0 means the line has no comma, and 1 means the comma comes
                        ' first and the key is empty. Both cases skip the line.
                        If myIndex > 1 Then
                            myVar = Strings.Left(myData, myIndex - 1)
                            myVal = Strings.Right(myData, Len(myData) - myIndex)
                            If Len(myVal) > 0 Then
                                ' mySection only labels the error text. It is reset on every
                                ' accepted line, so an error names the group that was last
                                ' entered.
                                mySection = " Handle Text Values. "
                                ' Keys are compared case-sensitively and must match what
                                ' SaveSettings writes, including the lowercase w in cmbDownward.
                                If myVar = "txtTotalBarsInCalculation" Then txtTotalBarsInCalculation.Text = myVal
                                ' Each key is tested against every If below. A key that names no
                                ' control matches nothing and is ignored, and when a key appears
                                ' twice the later line wins.
                                If myVar = "txtBarsBack" Then txtBarsBack.Text = myVal
                                If myVar = "txtTouchPercent" Then txtTouchPercent.Text = myVal

                                ' Level values are loaded as text with no check. The scan converts
                                ' them with Val when it uses them.
                                If myVar = "txtLevel1" Then txtLevel1.Text = myVal
                                If myVar = "txtLevel2" Then txtLevel2.Text = myVal
                                If myVar = "txtLevel3" Then txtLevel3.Text = myVal
                                If myVar = "txtLevel4" Then txtLevel4.Text = myVal
                                If myVar = "txtLevel5" Then txtLevel5.Text = myVal
                                If myVar = "txtLevel6" Then txtLevel6.Text = myVal
                                If myVar = "txtLevel7" Then txtLevel7.Text = myVal
                                If myVar = "txtLevel8" Then txtLevel8.Text = myVal

                                mySection = " Handle Combo Box Values. "
                                ' -1 clears the selection. An index out of range throws, and the
                                ' rest of the file is then not read.
                                If myVar = "cmbHLC1" Then cmbHLC1.SelectedIndex = Val(myVal)
                                If myVar = "cmbHLC2" Then cmbHLC2.SelectedIndex = Val(myVal)
                                If myVar = "cmbHLC3" Then cmbHLC3.SelectedIndex = Val(myVal)
                                If myVar = "cmbHLC4" Then cmbHLC4.SelectedIndex = Val(myVal)
                                If myVar = "cmbHLC5" Then cmbHLC5.SelectedIndex = Val(myVal)
                                If myVar = "cmbHLC6" Then cmbHLC6.SelectedIndex = Val(myVal)
                                If myVar = "cmbHLC7" Then cmbHLC7.SelectedIndex = Val(myVal)
                                If myVar = "cmbHLC8" Then cmbHLC8.SelectedIndex = Val(myVal)

                                ' Each of these sets the index, not the text. The scan later
                                ' copies the visible text of the selected item into gfDownward.
                                If myVar = "cmbDownward1" Then cmbDownWard1.SelectedIndex = Val(myVal)
                                If myVar = "cmbDownward2" Then cmbDownWard2.SelectedIndex = Val(myVal)
                                If myVar = "cmbDownward3" Then cmbDownWard3.SelectedIndex = Val(myVal)
                                If myVar = "cmbDownward4" Then cmbDownWard4.SelectedIndex = Val(myVal)
                                If myVar = "cmbDownward5" Then cmbDownWard5.SelectedIndex = Val(myVal)
                                If myVar = "cmbDownward6" Then cmbDownWard6.SelectedIndex = Val(myVal)
                                If myVar = "cmbDownward7" Then cmbDownWard7.SelectedIndex = Val(myVal)
                                If myVar = "cmbDownward8" Then cmbDownWard8.SelectedIndex = Val(myVal)

                                ' Val gives 0 for unchecked, 1 for checked and 2 for
                                ' indeterminate.
                                If myVar = "chkLastWeek" Then chkLastWeek.CheckState = Val(myVal)
                                If myVar = "chkShowAllCharts" Then chkShowAllCharts.CheckState = Val(myVal)

                                ' The scan reads .Checked, which is True for both Checked and
                                ' Indeterminate. A saved 2 therefore enables the rule just as 1
                                ' does.
                                If myVar = "chkUseRule1" Then chkUseRule1.CheckState = Val(myVal)
                                If myVar = "chkUseRule2" Then chkUseRule2.CheckState = Val(myVal)
                                If myVar = "chkUseRule3" Then chkUseRule3.CheckState = Val(myVal)
                                If myVar = "chkUseRule4" Then chkUseRule4.CheckState = Val(myVal)
                                If myVar = "chkUseRule5" Then chkUseRule5.CheckState = Val(myVal)
                                If myVar = "chkUseRule6" Then chkUseRule6.CheckState = Val(myVal)
                                If myVar = "chkUseRule7" Then chkUseRule7.CheckState = Val(myVal)
                                If myVar = "chkUseRule8" Then chkUseRule8.CheckState = Val(myVal)

                                ' This box decides whether BobCharts is called for each chart the
                                ' scan writes.
                                If myVar = "chkShowSRLines" Then chkShowSRLines.CheckState = Val(myVal)


                            End If
                        End If
                    End If

                Loop

            End If

            mySection = " Call SaveSettings to be sure a Scanner-Settings File Exists. "

            ' Rewriting the file right after loading means it always exists after startup.
            SaveSettings()

        Catch ex As Exception
            ' An error stops the reading at the failing line. Controls set before it keep their
            ' loaded values, and the rewrite through SaveSettings is skipped.
            gE = "Error in sub " + myName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' This close also covers the case where the loop threw with the file still open.
        FileClose(1)

    End Sub
    ''' <summary>
    ''' SaveSettings writes one key,value line for each text box, combo box and check box, using the
    ''' keys that Startup reads. The order of lines does not matter to the reader, because it
    ''' matches by key name.
    ''' </summary>
    Private Sub SaveSettings()
        Const myName = "frmFibonacci.SaveSettings"
        Dim mySection = "dims"
        Dim myData As String = ""
        Dim mySettingsFile As String = ""
        Dim myOldSwingSize As String = ""
        Dim myOldPeriod As String = ""

        Dim myYMax As Integer = 0
        Dim myYMin As Integer = 0
        Try

            mySection = " Save data to DoubleBottom-Settings.txt "
            mySettingsFile = gAPF & "\Scanner-Settings\Fibonacci.txt"
            ' File number 1 is freed first, because FileOpen fails when that number is already
            ' open elsewhere in the form.
            FileClose(1)

            ' Output mode truncates the file, so every key is rewritten each time.
            FileOpen(1, mySettingsFile, OpenMode.Output)

            mySection = " Handle Text Values. "

            ' The three general text boxes are saved exactly as typed. A comma inside a value
            ' still reloads, because the reader splits only at the first comma.
            myData = "txtTotalBarsInCalculation," & txtTotalBarsInCalculation.Text
            PrintLine(1, myData)

            myData = "txtBarsBack," & txtBarsBack.Text
            PrintLine(1, myData)

            myData = "txtTouchPercent," & txtTouchPercent.Text
            PrintLine(1, myData)

            ' Trim removes the leading space Str puts before a non-negative number.
            myData = "txtLevel1," & Trim(Str(Val(txtLevel1.Text)))
            PrintLine(1, myData)

            ' The level boxes go through Val before saving. For example, "38.2abc" is saved as
            ' 38.2 and an empty box as 0, so an empty level reloads as "0" rather than being left
            ' as it was.
            myData = "txtLevel2," & Trim(Str(Val(txtLevel2.Text)))
            PrintLine(1, myData)

            myData = "txtLevel3," & Trim(Str(Val(txtLevel3.Text)))
            PrintLine(1, myData)

            myData = "txtLevel4," & Trim(Str(Val(txtLevel4.Text)))
            PrintLine(1, myData)

            myData = "txtLevel5," & Trim(Str(Val(txtLevel5.Text)))
            PrintLine(1, myData)

            myData = "txtLevel6," & Trim(Str(Val(txtLevel6.Text)))
            PrintLine(1, myData)

            myData = "txtLevel7," & Trim(Str(Val(txtLevel7.Text)))
            PrintLine(1, myData)

            myData = "txtLevel8," & Trim(Str(Val(txtLevel8.Text)))
            PrintLine(1, myData)

            mySection = " Handle Combo Box Values. "
            ' SelectedIndex is -1 when nothing is selected. Str gives "-1" with no leading space,
            ' and reloading it clears the selection again.
            myData = "cmbHLC1," & Trim(Str(cmbHLC1.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbHLC2," & Trim(Str(cmbHLC2.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbHLC3," & Trim(Str(cmbHLC3.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbHLC4," & Trim(Str(cmbHLC4.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbHLC5," & Trim(Str(cmbHLC5.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbHLC6," & Trim(Str(cmbHLC6.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbHLC7," & Trim(Str(cmbHLC7.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbHLC8," & Trim(Str(cmbHLC8.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward1," & Trim(Str(cmbDownWard1.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward2," & Trim(Str(cmbDownWard2.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward3," & Trim(Str(cmbDownWard3.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward4," & Trim(Str(cmbDownWard4.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward5," & Trim(Str(cmbDownWard5.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward6," & Trim(Str(cmbDownWard6.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward7," & Trim(Str(cmbDownWard7.SelectedIndex))
            PrintLine(1, myData)
            myData = "cmbDownward8," & Trim(Str(cmbDownWard8.SelectedIndex))
            PrintLine(1, myData)

            mySection = " Handle Check Box Values. "

            ' CheckState is saved as its number: 0 for unchecked, 1 for checked and 2 for
            ' indeterminate. Startup reads these numbers back.
            myData = "chkLastWeek," & Trim(Str(chkLastWeek.CheckState))
            PrintLine(1, myData)
            myData = "chkShowAllCharts," & Trim(Str(chkShowAllCharts.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule1," & Trim(Str(chkUseRule1.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule2," & Trim(Str(chkUseRule2.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule3," & Trim(Str(chkUseRule3.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule4," & Trim(Str(chkUseRule4.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule5," & Trim(Str(chkUseRule5.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule6," & Trim(Str(chkUseRule6.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule7," & Trim(Str(chkUseRule7.CheckState))
            PrintLine(1, myData)
            myData = "chkUseRule8," & Trim(Str(chkUseRule8.CheckState))
            PrintLine(1, myData)
            myData = "chkShowSRLines," & Trim(Str(chkShowSRLines.CheckState))
            PrintLine(1, myData)


            ' The normal path closes the file here. The close after End Try then releases it if a
            ' write threw.
            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " + myName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' The second close covers the exception path.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' The scan first clamps the input limits and copies the eight rules into the gf arrays. Each
    ''' pass then clears the temp folder and the output file and loads the symbol list. For every
    ''' symbol it loads history and tries window sizes and bars-back values to find a swing high and
    ''' low. It then tests the rules and, on the first match, writes a .dat annotation file and
    ''' makes a chart. With loop mode on, the pass repeats until Stop is pressed.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click

        ' The rule checks set the risk factor to 10 before each use, so the overshoot sits 10
        ' percent beyond the level.
        Dim myRiskFactor As Single = 0
        Dim myOverShootPoint As Single = 0
        Dim myTempBobChartBarsBack As Integer = 0
        Dim myVersionNumber As String = ""

        Dim myTestDate As Date = Now
        Dim myFirstSunDay As Date = Now
        Dim mySecondSunDay As Date = Now

        ' Set to a status text at the start and on abort. Nothing in this method shows it.
        Dim myHitOrMiss As String
        Dim myTempString As String = ""

        Dim myFirstBarOfWeek As Integer = 1
        Dim myHighestHighBar As Integer = 1
        ' Index into gUFVal of the highest up fractal found. The check after the search also reads
        ' the entry after it.
        Dim myFirstPeakTrough As Integer = 1
        ' Price of the swing high. The last-week path fills it with the week's highest H.
        Dim myPivotPriceBar1 As Single = 0
        Dim myPercentToRetrace As String = ""

        Dim mySymbolLoop As Long
        Dim myLoop As Integer = 1
        Dim myLineColor As String = ""
        Dim myLastBarOfWeek As Integer = 1
        Dim myLineStyle As String = ""

        Dim myZ1 As Integer = 0
        Dim myZ2 As Integer = 0
        Dim myY1 As Single = 0
        Dim myY2 As Single = 0
        Dim myPtVal1 As Single = 0

        Dim myLowestLowBar As Integer = 1
        ' Index into gDFVal of the lowest down fractal found. The check after the search also
        ' reads the entry after it.
        Dim myFirstTargetHit As Integer = 1
        Dim myLowestLow As Single = 0
        ' The largest window to try, taken from txtTotalBarsInCalculation after clamping.
        Dim myTotalBarsInAnalysis As Integer = 0
        Dim mySymbolsFoundCounter As Integer = 0
        Dim myNumToAnalyiseLoopValue As Integer = 0
        Dim myDoPattern As Boolean = False
        ' The rule number that matched. When show-all skips the rule loop, this keeps its current
        ' value, which is 1 until a rule loop runs. The 0 and 100 labels then follow that rule's
        ' direction.
        Dim myInitialTargetLoop As Integer = 1

        Dim mySection = "dims"
        Dim myHeightOfPattern As Single = 0

        Dim myMsgFile As String = ""
        Dim myMsgFileName As String = ""
        Dim mySubHeading As String = ""

        Const myName = "frmFibonacci cmdStartScan_Click"

        Dim myTextColor As String = ""
        Dim myChartText As String = ""

        Dim myHL1 As Single = 0
        Dim myHL2 As Single = 0
        Dim myOverShootHit As Single = 0
        Dim myMinLow As Single = 0

        Dim myMsgFolderName As String
        ' The search limit in bar indexes. Only fractals at or below it are candidates, and the
        ' violation and zoom checks start from it.
        Dim myLastSwingBar As Integer = 1
        ' Tolerance half-width around a level price, from txtTouchPercent.
        Dim myTouchPoint As Single = 0
        ' Direction of the last match. The hit-level line reads it. Show-all does not set it, so a
        ' show-all chart uses the last matched direction, or "downward" if no rule has matched
        ' yet.
        Dim mySearchingFor As String = "downward"

        Dim myYMax As Single = 0
        Dim myYMin As Single = 0

        Dim myBarsBackLoop As Integer
        Dim myPivotDate As Date = Now
        ' The chart window: the number of bars shown, counted back from bar 1. It sizes every
        ' annotation line and is handed to MakeChart as gChartBars.
        Dim myTotalBarsLoopValue As Integer

        Try
            mySection = " Initialize Variables. "
            myVersionNumber = "Sample Author Dec. 2016"

            ' These two lists are cleared once per click. Loop-mode passes start at LoopToStart,
            ' below this point, so they do not clear them.
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()

            myBarsBackLoop = 1

            myTempString = vbCrLf

            ' A Stop from an earlier scan leaves gAbort True. It is reset so that this scan does
            ' not end at its first symbol.
            gAbort = False

            myHitOrMiss = "No Results Found"

            ' Clamping rule: above 2500 becomes 2500, and below 100 becomes 200. Values 100 to 199
            ' are kept.
            If Val(txtTotalBarsInCalculation.Text) > 2500 Then
                ' For example, a typed 5000 is rewritten as 2500 in the box itself. The box and
                ' the saved settings therefore show the value that is actually used.
                txtTotalBarsInCalculation.Text = "2500"
            End If

            If Val(txtTotalBarsInCalculation.Text) < 100 Then
                txtTotalBarsInCalculation.Text = "200"
            End If

            ' After clamping, the value lies between 100 and 2500. It is the starting window size
            ' in the loop over windows.
            myTotalBarsInAnalysis = Val(txtTotalBarsInCalculation.Text)

            ' Bars back is held to the range 1 to 20.
            If Val(txtBarsBack.Text) > 20 Then
                txtBarsBack.Text = "20"
            End If

            ' A blank box, "0" or text that is not a number all give a Val below 1, so each
            ' becomes "1".
            If Val(txtBarsBack.Text) < 1 Then
                txtBarsBack.Text = "1"
            End If

            ' Rule settings are copied once per click and are not re-read when loop mode restarts.
            ' txtBarsBack, txtTouchPercent and chkLastWeek are still read live during the scan.
            gfUseRule(1) = chkUseRule1.Checked
            gfUseRule(2) = chkUseRule2.Checked
            gfUseRule(3) = chkUseRule3.Checked
            gfUseRule(4) = chkUseRule4.Checked
            gfUseRule(5) = chkUseRule5.Checked
            gfUseRule(6) = chkUseRule6.Checked
            gfUseRule(7) = chkUseRule7.Checked
            gfUseRule(8) = chkUseRule8.Checked

            ' .Text copies the displayed item text, not its index. The rule checks compare these
            ' strings.
            gfHLC(1) = cmbHLC1.Text
            gfHLC(2) = cmbHLC2.Text
            gfHLC(3) = cmbHLC3.Text
            gfHLC(4) = cmbHLC4.Text
            gfHLC(5) = cmbHLC5.Text
            gfHLC(6) = cmbHLC6.Text
            gfHLC(7) = cmbHLC7.Text
            gfHLC(8) = cmbHLC8.Text

            gfDownward(1) = cmbDownWard1.Text
            gfDownward(2) = cmbDownWard2.Text
            gfDownward(3) = cmbDownWard3.Text
            gfDownward(4) = cmbDownWard4.Text
            gfDownward(5) = cmbDownWard5.Text
            gfDownward(6) = cmbDownWard6.Text
            gfDownward(7) = cmbDownWard7.Text
            gfDownward(8) = cmbDownWard8.Text

            gfLevel(1) = txtLevel1.Text
            gfLevel(2) = txtLevel2.Text
            gfLevel(3) = txtLevel3.Text
            gfLevel(4) = txtLevel4.Text
            gfLevel(5) = txtLevel5.Text
            gfLevel(6) = txtLevel6.Text
            gfLevel(7) = txtLevel7.Text
            gfLevel(8) = txtLevel8.Text

        Catch ex As Exception
            ' An error while copying does not stop the scan. The scan goes on to LoopToStart with
            ' whatever rule values were copied before the error.
            gE = "Error in sub " + myName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

' Loop mode jumps back here. Everything from here on runs once per pass.
LoopToStart:

        Try
            mySection = " Clear frmPatChart.lstSymbols "
            ' The found counter and frmPatChart's symbol list are reset each pass, so they hold
            ' only this pass's matches.
            mySymbolsFoundCounter = 0
            frmPatChart.lstSymbols.Items.Clear()

            mySection = " Check to see if a symbol exist "
            ' The scan leaves at once when the main list is empty or its first item is an empty
            ' string.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub

            mySection = " Delete all tempdatap files. "
            ' With vbDirectory, Dir returns the folder's name when it exists. UCase makes the
            ' check ignore the folder name's letter case.
            myMsgFolderName = Dir(gAPF + "\tempdatap", vbDirectory)

            If UCase(myMsgFolderName) <> "TEMPDATAP" Then
                MkDir(gAPF + "\tempdatap")
            Else
                ' Dir is checked first so Kill is never called on an empty folder.
                If Dir(gAPF + "\tempdatap\", vbNormal) <> "" Then Kill(gAPF + "\tempdatap\*.*")
            End If

            mySection = " Kill Symbols Found File. "
            FileClose(1)
            ' The output file for this scanner, output\Fibonacci.txt, is deleted at the start of
            ' each pass when it exists.
            myMsgFile = gAPF & "\output\" & gScannerName & ".txt"
            myMsgFileName = Dir(myMsgFile, vbNormal)
            If myMsgFileName <> "" Then
                Kill(myMsgFile)
            End If

            mySection = " Load the symbol array. "
            ' The loop below reads gSymbolArray and gSymbolCount, so this call must run before it.
            LoadGlobalSymbolsArray()

        Catch ex As Exception
            ' A failure here is reported, and the symbol loop still runs with whatever symbol list
            ' is loaded.
            gE = "Error in sub " + myName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Loop Throuth the Symbol.dat files
        For mySymbolLoop = 1 To gSymbolCount

            ' Each symbol has its own Try. An error is reported and the loop moves on to the next
            ' symbol. File number 1 may be left open, but the next FileOpen closes it first.
            Try

                ' Get the next Symbol.
                gSymbol = gSymbolArray(mySymbolLoop)

                ' Update the progress bar.
                RampForm1.ProgressBar1.Minimum = 0
                ' For symbol 3 of 12, the bar is set to 25.
                RampForm1.ProgressBar1.Maximum = 100
                ' Percent done. For example, symbol 3 of 12 sets 25.
                RampForm1.ProgressBar1.Value = mySymbolLoop / gSymbolCount * 100

                mySubHeading = ""

                mySection = " Display the symbol and index number. "

                ' The current symbol is shown on this form and on the main window.
                lblScanning.Text = gSymbol

                RampForm1.lblScanning.Text = gSymbol

                ' The chart form's label is updated only while that form is in its normal state,
                ' not minimized or maximized.
                If frmPatChart.WindowState = FormWindowState.Normal Then
                    frmPatChart.lblScanning.Text = "Scanning  " + gSymbol
                End If

                ' Lets a Stop Scan click set gAbort between symbols.
                Application.DoEvents()

                mySection = " Check for Abort Command. "

                ' Because DoEvents ran just before, a Stop click made while the last symbol was
                ' processed is seen here.
                If gAbort = True Then
                    myHitOrMiss = "Scan Stopped"
                    ' An abort leaves the sub, so loop mode does not restart.
                    Exit Sub
                End If

                mySection = "Initialize Variables"

                ' This is reset for each symbol. Both the fractal path and the last-week path
                ' overwrite it before it is read.
                myTotalBarsLoopValue = 2500

                mySection = " List of Required Global Values for data call. "

                mySection = "GetChartData"

                ' These globals are the inputs for LoadHistDataArrays. The H, l, C and Dates
                ' arrays used below are read only after this call.
                gSymbolIndex = mySymbolLoop
                gCompanyName = ""
                ' Every symbol asks for 2500 bars. gE is reset to "0" so an earlier symbol's value
                ' cannot skip this one.
                gBarsRequested = 2500
                ' The time frame is looked up per symbol, so symbols in one scan can use different
                ' periods.
                gPeriod = GetTimeFrame(gSymbol)
                gE = "0"

                LoadHistDataArrays()

                mySection = " Skip Symbol if a historical data error was returned. "
                ' A symbol is skipped when the load left gE at anything other than "0", or when
                ' gSymbol has become "skipped". LastStatement then moves on to the next symbol.
                If gE <> "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo LastStatement
                End If

                mySection = " Skip Symbol if less than 210 bars were returned. "

                ' The test uses gBarsRequested as it stands after the load. Fewer than 300 skips
                ' the symbol.
                If gBarsRequested < 300 Then GoTo LastStatement

                mySection = " Total Bars in Analysis Loop. "

                ' The total number of bars to look back is based on the number of
                ' bars loaded into the C() array.  This is the max value to look
                ' back but you must allow at least 200 bars to view a pattern if
                ' one exist.

                ' Window sizes step down from the total by 50 to no less than 200. For example,
                ' 2500 gives 2500, 2450, ... 200. A total below 200 runs no window at all, so the
                ' symbol gets no chart.
                For myNumToAnalyiseLoopValue = Math.Min(myTotalBarsInAnalysis, UBound(C)) To 200 Step -50

                    mySection = " Bars Back Loop "


                    ' Bars-back values are tried from the largest down to 1. With 3, bars 3, 2 and
                    ' 1 are tested as the touch bar, older first, and the first match ends the
                    ' symbol. txtBarsBack is read again for every window.
                    For myBarsBackLoop = Val(txtBarsBack.Text) To 1 Step -1

                        myDoPattern = False

                        If chkLastWeek.Checked = False Then

                            mySection = " Define the Up Fractal Array. "

                            mySection = " Make Up Fractal Array Request. "

                            ' The swing size scales with the window: 2500 / 20 = 125, and 200 / 20
                            ' = 10.
                            gSwingSize = Int(myNumToAnalyiseLoopValue / 20)

                            ' These four globals are the request for GetUpFractals. The results
                            ' read below are gUpFractalCount, gUFBar and gUFVal.
                            gFractalz = myBarsBackLoop
                            gFractal1RightBarBarsRequired = 12
                            gNumFractalsRequred = 359

                            GetUpFractals()

                            ' The fractal count is checked only when gNumFractalsRequred comes
                            ' back from the call different from 359.
                            If gNumFractalsRequred <> 359 Then
                                If gUpFractalCount < gNumFractalsRequred Then
                                    ' Too few fractals ends only this bars-back value. The next
                                    ' smaller value is tried within the same window.
                                    GoTo NextBarsBack
                                End If
                            End If

                            mySection = " Make Down Fractal Array Request. "

                            ' The down request sets the same inputs again with the same formula.
                            ' It therefore does not depend on what GetUpFractals left in these
                            ' globals.
                            gSwingSize = Int(myNumToAnalyiseLoopValue / 20)

                            gFractalz = myBarsBackLoop
                            gFractal1RightBarBarsRequired = 12
                            gNumFractalsRequred = 359

                            GetDownFractals()

                            If gNumFractalsRequred <> 359 Then
                                If gDownFractalCount < gNumFractalsRequred Then
                                    GoTo NextBarsBack
                                End If
                            End If

                            mySection = " Find the Highest Fractal in the Bars to Annalize.  "

                            ' The search starts from zero, so any positive fractal value can
                            ' become the high. If none is at or below the limit, myFirstPeakTrough
                            ' stays 0.
                            myFirstPeakTrough = 0
                            myPivotPriceBar1 = 0

                            ' The search starts with the window size as its limit. For a 600-bar
                            ' window, only up fractals at bar 600 or lower are candidates.
                            myLastSwingBar = myNumToAnalyiseLoopValue

                            Do

                                ' Ties keep the first fractal found, because the test is a strict
                                ' greater-than.
                                For myLoop = 1 To gUpFractalCount

                                    If gUFBar(myLoop) <= myLastSwingBar Then

                                        If gUFVal(myLoop) > myPivotPriceBar1 Then
                                            myPivotPriceBar1 = gUFVal(myLoop)
                                            myFirstPeakTrough = myLoop
                                            myHighestHighBar = gUFBar(myLoop)
                                        End If

                                    End If

                                Next myLoop

                                mySection = " If the next fractal back is higher move back one more up fractal  "

                                ' If the entry after the chosen peak in gUFVal is higher, the
                                ' search limit moves to that entry's bar plus gSwingSize and the
                                ' scan repeats. myPivotPriceBar1 is not reset between passes, so
                                ' it can only rise. The repeat stops once the limit reaches
                                ' UBound(C).
                                If gUFVal(myFirstPeakTrough) < gUFVal(myFirstPeakTrough + 1) Then

                                    myLastSwingBar = gUFBar(myFirstPeakTrough + 1) + gSwingSize

                                    If myLastSwingBar > UBound(C) Then
                                        myLastSwingBar = UBound(C)
                                    End If

                                    If myLastSwingBar < UBound(C) Then
                                        Continue Do
                                    End If

                                End If

                                ' Without an extension, the search ends after a single pass.
                                Exit Do

                            Loop

                            mySection = " Double check highs for highest fractal violations.  "

                            ' The high check runs from the peak's bar out to the final search
                            ' limit. That span can grow after the fractal search widened the
                            ' limit.
                            For myLoop = gUFBar(myFirstPeakTrough) To myLastSwingBar
                                ' Any H above the pivot between the peak and myLastSwingBar means
                                ' this window has no clean top. The jump skips every bars-back
                                ' value and moves to the next smaller window.
                                If H(myLoop) > myPivotPriceBar1 Then GoTo HighFractalLoop
                            Next myLoop


                            mySection = " Find the Lowest Fractal in the Bars to Annalize.  "

                            ' The low search starts from a high sentinel, so any real low replaces
                            ' it. myFirstTargetHit stays 0 when no down fractal lies at or below
                            ' the limit.
                            myFirstTargetHit = 0
                            myLowestLow = 100000

                            Do

                                ' This repeats the high search in mirror form. It uses the limit
                                ' that the high search left, and it can push the limit further
                                ' back.
                                For myLoop = 1 To gDownFractalCount


                                    If gDFBar(myLoop) <= myLastSwingBar Then

                                        If gDFVal(myLoop) < myLowestLow Then
                                            myLowestLow = gDFVal(myLoop)
                                            myFirstTargetHit = myLoop
                                            myLowestLowBar = gDFBar(myLoop)
                                        End If

                                    End If

                                Next myLoop

                                mySection = " If the next fractal back is lower move back one more down fractal  "

                                ' A zero in gDFVal after the chosen low ends the extension.
                                ' Otherwise this mirrors the high search: a lower entry after it
                                ' pushes myLastSwingBar back by gSwingSize and repeats.
                                If gDFVal(myFirstTargetHit + 1) > 0 Then

                                    If gDFVal(myFirstTargetHit) > gDFVal(myFirstTargetHit + 1) Then

                                        myLastSwingBar = gDFBar(myFirstTargetHit + 1) + gSwingSize

                                        If myLastSwingBar > UBound(C) Then
                                            myLastSwingBar = UBound(C)
                                        End If

                                        If myLastSwingBar < UBound(C) Then
                                            Continue Do
                                        End If

                                    End If
                                End If

                                Exit Do

                            Loop

                            mySection = " Double check lows for lowest fractal violations.  "

                            ' This is the mirror of the high check. A low below myLowestLow
                            ' anywhere from the low's bar to the limit also abandons the window.
                            For myLoop = gDFBar(myFirstTargetHit) To myLastSwingBar
                                If l(myLoop) < myLowestLow Then GoTo HighFractalLoop
                            Next myLoop

                            mySection = " Extend total bars to zoom out if possible  "

                            ' Before any zoom, the chart window is the search limit. The zoom loop
                            ' below widens it.
                            myTotalBarsLoopValue = myLastSwingBar

                            ' The upper bound is a fraction, and For compares the loop variable
                            ' with it. With a limit of 501 the bound is 601.2, so bars 501 to 601
                            ' are tested.
                            For myLoop = myLastSwingBar To myLastSwingBar + 0.2 * myLastSwingBar
                                If myLoop < UBound(C) Then
                                    ' Zoom-out step. The window may grow by 20% past
                                    ' myLastSwingBar, but only if no bar in that extra span breaks
                                    ' the high or the low. For example, 500 gives bars 500 to 600,
                                    ' and a clean run ends with myTotalBarsLoopValue = 600. Any
                                    ' break abandons this window size.
                                    If H(myLoop) > myPivotPriceBar1 Or l(myLoop) < myLowestLow Then
                                        GoTo HighFractalLoop
                                    End If
                                End If
                            Next myLoop

                            ' A For loop that completes leaves its variable one step past the last
                            ' value run, so 1 is subtracted. For example, a loop from 500 to 600
                            ' leaves myLoop at 601, which gives a window of 600.
                            myTotalBarsLoopValue = myLoop - 1

                            ' Bars at or past UBound(C) were skipped by the check above, but the
                            ' loop still counted them. This cap keeps the window inside the data.
                            If myTotalBarsLoopValue > UBound(C) Then myTotalBarsLoopValue = UBound(C)

                        End If ' If chkLastWeek.Checked = False then

                        mySection = " Just look at high and low of last week. "

                        ' The last-week path replaces the fractal search. The week's highest high
                        ' and lowest low become the swing.
                        If chkLastWeek.Checked = True Then

                            mySection = " Find last Sunday's Date as DateSecondSunday. "

                            ' Bar index 1 is the current bar and higher indexes are older. Week
                            ' dates are taken from the tested bar.
                            myPivotDate = DateMDYString(Dates(myBarsBackLoop))

                            ' The search starts at the tested bar's own date. A bar dated on a
                            ' Sunday is therefore its own second Sunday.
                            For myLoop = 0 To 10 ' Max days ago expected to look.

                                myTestDate = DateAdd("d", -myLoop, myPivotDate)

                                myMsgFile = myTestDate.ToString("ddd", CultureInfo.InvariantCulture)

                                ' This match relies on ToString("ddd") giving the invariant
                                ' culture's English abbreviated day names. If no Sunday
                                ' falls within 10 days, mySecondSunDay keeps its earlier value,
                                ' which is Now on the first pass.
                                If myMsgFile = "Sun" Then
                                    mySecondSunDay = myTestDate
                                    Exit For
                                End If

                            Next myLoop

                            mySection = " Find DateFirstSunday. "

                            ' The week to measure runs from the Sunday before that one up to the
                            ' second Sunday.
                            myFirstSunDay = DateAdd("d", -7, mySecondSunDay)

                            mySection = " Is there enough data to go back belond the first Sunday? "

                            ' Index gBarsRequested is the oldest bar, because higher indexes are
                            ' older.
                            myTestDate = DateMDYString(Dates(gBarsRequested))

                            ' If the oldest loaded bar is newer than the first Sunday, the whole
                            ' week is not covered and the symbol is skipped.
                            If myTestDate > myFirstSunDay Then GoTo LastStatement

                            mySection = " Find the HighestHigh and LowestLow for last week. "

                            ' The starting high and low are sentinels that any bar in the week
                            ' replaces.
                            myPivotPriceBar1 = 0
                            myLowestLow = 1000000

                            myHighestHighBar = 1
                            myLowestLowBar = 1
                            myFirstBarOfWeek = 0
                            myLastBarOfWeek = 0

                            ' The loop runs from the oldest bar to bar 1. This order makes the
                            ' first bar found in the week its oldest bar.
                            For myLoop = gBarsRequested To 1 Step -1

                                myTestDate = DateMDYString(Dates(myLoop))

                                ' The week is the half-open span from the first Sunday up to, but
                                ' not including, the second Sunday.
                                If myTestDate >= myFirstSunDay Then

                                    If myTestDate < mySecondSunDay Then

                                        ' The loop runs oldest to newest. myFirstBarOfWeek
                                        ' therefore ends as the oldest bar of the week (highest
                                        ' index), and myLastBarOfWeek as the newest.
                                        If myFirstBarOfWeek = 0 Then
                                            myFirstBarOfWeek = myLoop
                                        End If

                                        myLastBarOfWeek = myLoop

                                        If H(myLoop) > myPivotPriceBar1 Then
                                            myPivotPriceBar1 = H(myLoop)
                                            myHighestHighBar = myLoop
                                        End If

                                        If l(myLoop) < myLowestLow Then
                                            myLowestLow = l(myLoop)
                                            myLowestLowBar = myLoop
                                        End If

                                    End If

                                End If

                            Next myLoop

                            ' The chart shows a quarter more bars than the week reaches back. For
                            ' example, first bar 8 gives 10. The result is capped at
                            ' gBarsRequested.
                            myTotalBarsLoopValue = 1.25 * myFirstBarOfWeek

                            ' When no bar falls inside the week, the first bar stays 0. The window
                            ' is then 0, and the range loop below does not run.
                            If myTotalBarsLoopValue > gBarsRequested Then myTotalBarsLoopValue = gBarsRequested

                        End If

                        ' The vertical range is taken over the chart window only, from bar 1 to
                        ' myTotalBarsLoopValue. Bars outside the window do not stretch the chart.
                        mySection = " Find YMax and YMin over the data window. "

                        ' myOverShootHit is used here only as a running maximum. The rule checks
                        ' below overwrite it.
                        myOverShootHit = 0
                        myMinLow = 1000000

                        ' A window of 0 skips this loop. The maximum then stays 0 and the minimum
                        ' stays 1000000.
                        For myLoop = 1 To myTotalBarsLoopValue
                            If H(myLoop) > myOverShootHit Then
                                myOverShootHit = H(myLoop)
                            End If
                            If l(myLoop) < myMinLow Then
                                myMinLow = l(myLoop)
                            End If
                        Next myLoop

                        ' The raw maximum and minimum are copied before padding. YMax and YMin are
                        ' written to the .dat file and are also used to place the marker lines.
                        myYMax = myOverShootHit
                        myYMin = myMinLow

                        myYMax = myYMax + 0.05 * (myYMax - myYMin)
                        ' The padding is 5 percent, but YMin uses the YMax that was already
                        ' padded. With 120 and 100: YMax = 121, then YMin = 100 - 0.05 * 21 =
                        ' 98.95.
                        myYMin = myYMin - 0.05 * (myYMax - myYMin)

                        mySection = " Show all Charts "

                        ' Show-all skips the rules and falls through to chart output for every
                        ' symbol that reaches this point.
                        If chkShowAllCharts.Checked = True Then
                            ' Setting bars-back to 1 also stops the black marker lines, which are
                            ' drawn only when bars-back is not 1.
                            myBarsBackLoop = 1
                            myDoPattern = True
                            ' An empty level gives Val 0. The hit line then lies on the high for a
                            ' downward direction, or on the low for an upward one.
                            myPercentToRetrace = ""

                            ' The show-all subheading is fixed text and does not depend on any
                            ' rule.
                            mySubHeading = "Fibanacci Levels"

                        Else

                            mySection = " Loop Through the Rules "

                            ' Rules are tried in order 1 to 8, and the first match jumps straight
                            ' to chart output. A lower-numbered rule therefore wins, and each
                            ' chart carries only one subheading.
                            For myLoop = 1 To 8

                                ' A disabled rule jumps to NextHitLoop and goes straight on to the
                                ' next rule.
                                If gfUseRule(myLoop) = False Then GoTo NextHitLoop
                                ' After a match this holds the matched rule. The 0 and 100 labels
                                ' later read its direction from it.
                                myInitialTargetLoop = myLoop

                                ' The tolerance is a percent of the swing, and txtTouchPercent is
                                ' read again for each rule. With a high of 120, a low of 100 and 2
                                ' percent, it is 0.4.
                                mySection = " Define TouchMiss "

                                ' Define the touch points.
                                myTouchPoint = (myPivotPriceBar1 - myLowestLow) * (Val(txtTouchPercent.Text) / 100)

                                mySection = " For Downward, is there a valid touch? "

                                ' Rules match on exact combo text. These strings must stay
                                ' identical to the Items in the designer. A typed value that
                                ' matches neither direction never fires.
                                If gfDownward(myLoop) = "Downward Retracement Level" Then

                                    ' Define the contact points.
                                    myPtVal1 = myPivotPriceBar1 - (Val(gfLevel(myLoop)) / 100) * (myPivotPriceBar1 - myLowestLow)

                                    ' A downward level is measured down from the high. With 120
                                    ' and 100 at 38.2, the level is 120 - 0.382 * 20 = 112.36, and
                                    ' the touch band is 111.96 to 112.76.
                                    mySection = " For Downward Retracements Define the Overshoot Price. "
                                    ' The overshoot percent is the level plus this factor. A level
                                    ' of 100 therefore has its overshoot at 110 percent, beyond
                                    ' the low.
                                    myRiskFactor = 10
                                    myOverShootHit = Val(gfLevel(myLoop)) + myRiskFactor
                                    ' The overshoot price sits 10 percent further into the swing
                                    ' than the level. For 38.2 that is 48.2: 120 - 0.482 * 20 =
                                    ' 110.36.
                                    myOverShootPoint = myPivotPriceBar1 - (myOverShootHit / 100) * (myPivotPriceBar1 - myLowestLow)

                                    mySection = " Downward Retracment,  Bar Anyplace. "

                                    ' "Anyplace" means the bar's range overlaps the band: its low
                                    ' is at or below the band's top and its high is at or above
                                    ' the band's bottom.
                                    If gfHLC(myLoop) = "Bar Anyplace at" Then

                                        If l(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then
                                            If H(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then

                                                ' Every H from the tested bar back to the
                                                ' highest-high bar must stay at or above the
                                                ' overshoot price. If the high bar has a lower index
                                                ' than the tested bar, the loop does not run and the
                                                ' check passes.
                                                For myHLCloop As Integer = myBarsBackLoop To myHighestHighBar
                                                    If H(myHLCloop) < myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                ' The direction and level are kept for the hit-level
                                                ' line drawn later.
                                                mySearchingFor = "downward"
                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Downward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If

                                    End If

                                    mySection = " Downward Retracment,  Bar Last. "

                                    If gfHLC(myLoop) = "Bar Last at" Then
                                        ' "Last" tests the close, which must lie inside the band
                                        ' with both ends included.
                                        If C(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then
                                            If C(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then

                                                For myHLCloop As Integer = myBarsBackLoop To myHighestHighBar
                                                    If H(myHLCloop) < myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySearchingFor = "downward"
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Downward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If
                                    End If


                                    mySection = " Downward Retracment,  Bar High. "

                                    If gfHLC(myLoop) = "Bar High at" Then
                                        ' "High" tests only the bar's high against the band.
                                        If H(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then
                                            If H(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then

                                                For myHLCloop As Integer = myBarsBackLoop To myHighestHighBar
                                                    If H(myHLCloop) < myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySearchingFor = "downward"
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Downward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If
                                    End If

                                    mySection = " Downward Retracment,  Bar Low. "

                                    If gfHLC(myLoop) = "Bar Low at" Then
                                        ' "Low" tests only the bar's low against the band.
                                        If l(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then
                                            If l(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then

                                                For myHLCloop As Integer = myBarsBackLoop To myHighestHighBar
                                                    If H(myHLCloop) < myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySearchingFor = "downward"
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Downward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If
                                    End If

                                End If

                                mySection = " For Upward, is theren a valid touch? "

                                If gfDownward(myLoop) = "Upward Retracement Level" Then
                                    ' Define the contact points.
                                    myPtVal1 = myLowestLow + (Val(gfLevel(myLoop)) / 100) * (myPivotPriceBar1 - myLowestLow)

                                    ' An upward level is measured up from the low. With 120 and
                                    ' 100 at 38.2, the level is 107.64 and the overshoot is 100 +
                                    ' 0.482 * 20 = 109.64.
                                    mySection = " For Upward Retracements Define the Overshoot Price. "

                                    myRiskFactor = 10
                                    myOverShootHit = Val(gfLevel(myLoop)) + myRiskFactor
                                    myOverShootPoint = myLowestLow + (myOverShootHit / 100) * (myPivotPriceBar1 - myLowestLow)

                                    mySection = " Upward Retracment,  Bar Anyplace. "

                                    If gfHLC(myLoop) = "Bar Anyplace at" Then

                                        myMsgFile = Str(l(myBarsBackLoop)) & "---" & Str(H(myBarsBackLoop))
                                        myOverShootHit = l(myBarsBackLoop)

                                        ' This is the same overlap test as for downward rules,
                                        ' with the two bounds checked in the opposite order.
                                        If H(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then
                                            If l(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then
                                                ' Every l from the tested bar back to the lowest-low
                                                ' bar must stay at or below the overshoot price.
                                                For myHLCloop As Integer = myBarsBackLoop To myLowestLowBar
                                                    If l(myHLCloop) > myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySearchingFor = "upward"
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Upward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If

                                    End If

                                    mySection = " Upward Retracment,  Bar Last. "

                                    If gfHLC(myLoop) = "Bar Last at" Then
                                        ' The close must lie inside the band, which with 120, 100,
                                        ' 38.2 and 2 percent is 107.24 to 108.04.
                                        If C(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then
                                            If C(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then

                                                For myHLCloop As Integer = myBarsBackLoop To myLowestLowBar
                                                    If l(myHLCloop) > myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySearchingFor = "upward"
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Upward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If
                                    End If

                                    mySection = " Upward Retracment,  Bar High. "

                                    If gfHLC(myLoop) = "Bar High at" Then
                                        ' Only the bar's high is tested against the upward band.
                                        If H(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then
                                            If H(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then

                                                For myHLCloop As Integer = myBarsBackLoop To myLowestLowBar
                                                    If l(myHLCloop) > myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySearchingFor = "upward"
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Upward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If
                                    End If

                                    mySection = " Upward Retracment,  Bar Low. "

                                    If gfHLC(myLoop) = "Bar Low at" Then
                                        ' Only the bar's low is tested against the upward band.
                                        If l(myBarsBackLoop) >= myPtVal1 - myTouchPoint Then
                                            If l(myBarsBackLoop) <= myPtVal1 + myTouchPoint Then

                                                For myHLCloop As Integer = myBarsBackLoop To myLowestLowBar
                                                    If l(myHLCloop) > myOverShootPoint Then GoTo NextHitLoop
                                                Next myHLCloop

                                                myPercentToRetrace = gfLevel(myLoop)
                                                mySearchingFor = "upward"
                                                mySubHeading = gfHLC(myLoop) & " " & myPercentToRetrace & " Pecent  Upward Retracement"
                                                GoTo LoopAfterFirstFractalRule
                                            End If
                                        End If
                                    End If
                                End If
' Disabled rules, failed overshoot checks and rules whose touch test fails all come here and go on
' to the next rule number.
NextHitLoop:
                            Next myLoop
                            ' No rule matched this bar, so the next bars-back value is tried.
                            GoTo NextBarsBack
                        End If


' Chart output is reached either from a rule match or from show-all. The swing, window, level and
' subheading are all set by this point.
LoopAfterFirstFractalRule:


                        mySection = " Open pattern's Symbol.dat file. "

                        Dim myNewFileName As String = ""
                        ' The symbol is passed through FileNameEncode before it becomes a file
                        ' name. The annotation file is tempdatap\ followed by that name and .dat.
                        myNewFileName = FileNameEncode(gSymbol)

                        myMsgFile = gAPF & "\tempdatap\" & myNewFileName & ".dat"
                        FileClose(1)

                        ' Append mode. The folder is emptied at the start of each pass.
                        FileOpen(1, myMsgFile, OpenMode.Append)

                        Dim myDailyPeriod As Boolean = True

                        mySection = " Add SubHeading Annotation. "
                        ' The subheading record comes first in the file, ahead of every line and
                        ' text record.
                        myMsgFile = mySubHeading

                        ' Every annotation line has the same comma layout. "nul" fills the unused
                        ' fields, and the reader of these files depends on it.
                        PrintLine(1, "subhead, vbGreen," & myMsgFile & ", nul, nul, nul, nul,")

                        mySection = " Output the Z Location line. "
                        ' The vertical marker shows the matched bar. It is drawn only when that is
                        ' not the current bar, and each half only when there is room between the
                        ' bar and the chart edge.
                        If myBarsBackLoop <> 1 Then

                            ' The marker color is kept as the decimal text of its ARGB value,
                            ' which the line record writes straight out.
                            myLineStyle = "solid"

                            ' With Option Strict Off the ARGB integer is stored as decimal text.
                            ' For example, black is -16777216.
                            myLineColor = Color.Black.ToArgb

                            myZ1 = myBarsBackLoop
                            ' The upper half runs from 10 percent of the range above the bar's
                            ' high to 5 percent below YMax. With YMax 121, YMin 98.95 and a high
                            ' of 115, it runs from 117.205 to 119.8975.
                            myY1 = H(myBarsBackLoop) + 0.1 * (myYMax - myYMin)
                            myZ2 = myBarsBackLoop
                            myY2 = myYMax - 0.05 * (myYMax - myYMin)

                            If myY2 > myY1 Then
                                ' A line record holds the color, the style, then bar and price for
                                ' each end. Bars are formatted as whole numbers and prices with
                                ' ten decimals.
                                myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                                PrintLine(1, myMsgFile)
                            End If

                            myLineStyle = "solid"

                            myLineColor = Color.Black.ToArgb

                            myZ1 = myBarsBackLoop
                            ' The lower half mirrors the upper one. It runs from 10 percent of the
                            ' range below the bar's low to 5 percent above YMin, and it is written
                            ' only when it has positive length.
                            myY1 = l(myBarsBackLoop) - 0.1 * (myYMax - myYMin)
                            myZ2 = myBarsBackLoop
                            myY2 = myYMin + 0.05 * (myYMax - myYMin)

                            If myY1 > myY2 Then
                                myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                                PrintLine(1, myMsgFile)
                            End If
                        End If

                        mySection = " Output the Z Location line. "
                        ' Red markers show the first and last bars of the week used.
                        If chkLastWeek.Checked = True Then
                            myLineStyle = "solid"

                            myLineColor = Color.Red.ToArgb

                            ' These two markers use the oldest and newest bars of the week, found
                            ' in the last-week loop.
                            myZ1 = myFirstBarOfWeek
                            myY1 = H(myFirstBarOfWeek) + 0.1 * (myYMax - myYMin)
                            myZ2 = myFirstBarOfWeek
                            myY2 = myYMax - 0.05 * (myYMax - myYMin)

                            If myY2 > myY1 Then
                                myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                                PrintLine(1, myMsgFile)
                            End If

                            myLineStyle = "solid"

                            myLineColor = Color.Red.ToArgb

                            myZ1 = myFirstBarOfWeek
                            myY1 = l(myFirstBarOfWeek) - 0.1 * (myYMax - myYMin)
                            myZ2 = myFirstBarOfWeek
                            myY2 = myYMin + 0.05 * (myYMax - myYMin)

                            If myY1 > myY2 Then
                                myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                                PrintLine(1, myMsgFile)
                            End If

                            myLineStyle = "solid"

                            myLineColor = Color.Red.ToArgb

                            myZ1 = myLastBarOfWeek
                            myY1 = H(myLastBarOfWeek) + 0.1 * (myYMax - myYMin)
                            myZ2 = myLastBarOfWeek
                            myY2 = myYMax - 0.05 * (myYMax - myYMin)

                            If myY2 > myY1 Then
                                myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                                PrintLine(1, myMsgFile)
                            End If

                            myLineStyle = "solid"

                            myLineColor = Color.Red.ToArgb

                            myZ1 = myLastBarOfWeek
                            myY1 = l(myLastBarOfWeek) - 0.1 * (myYMax - myYMin)
                            myZ2 = myLastBarOfWeek
                            myY2 = myYMin + 0.05 * (myYMax - myYMin)

                            If myY1 > myY2 Then
                                myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                                PrintLine(1, myMsgFile)
                            End If
                        End If


                        mySection = " Highest High Lines. "

                        ' The swing height is the distance between the high and the low. It sets
                        ' the offsets for the twin lines and the label heights.
                        myHeightOfPattern = myPivotPriceBar1 - myLowestLow
                        myPtVal1 = myPivotPriceBar1

                        myLineColor = Color.Blue.ToArgb

                        myZ1 = myTotalBarsLoopValue
                        ' The high and low lines are drawn twice, offset by plus and minus 0.1
                        ' percent of the swing. With a swing of 20 the offset is 0.02.
                        myY1 = myPtVal1 - 0.001 * myHeightOfPattern
                        ' Bar positions are whole numbers, so the fractions are rounded when
                        ' stored. For a 600-bar window, 0.9 gives 540.
                        myZ2 = 0.9 * myTotalBarsLoopValue
                        myY2 = myPtVal1 - 0.001 * myHeightOfPattern
                        ' Each level is drawn as two segments, from the window edge to 0.9 of it
                        ' and from 0.74 of it to bar 1. The label sits in the gap at 0.865. For a
                        ' 600-bar window: 600 to 540, 444 to 1, and the label at 519.
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)
                        ' The second segment starts at 0.74 of the window and runs to bar 1, the
                        ' newest bar.
                        myZ1 = 0.74 * myTotalBarsLoopValue
                        myY1 = myPtVal1 - 0.001 * myHeightOfPattern
                        myZ2 = 1
                        myY2 = myPtVal1 - 0.001 * myHeightOfPattern
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)

                        myLineColor = Color.Blue.ToArgb

                        myZ1 = myTotalBarsLoopValue
                        myY1 = myPtVal1 + 0.001 * myHeightOfPattern
                        myZ2 = 0.9 * myTotalBarsLoopValue
                        myY2 = myPtVal1 + 0.001 * myHeightOfPattern
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)
                        myZ1 = 0.74 * myTotalBarsLoopValue
                        myY1 = myPtVal1 + 0.001 * myHeightOfPattern
                        myZ2 = 1
                        myY2 = myPtVal1 + 0.001 * myHeightOfPattern
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)

                        ' The default label suits downward rules, where the high is the 0 level.
                        myChartText = "0"

                        ' Downward rules label the high 0 and the low 100; upward rules reverse
                        ' this. The label goes 4 percent of the swing above its line.
                        If gfDownward(myInitialTargetLoop) = "Upward Retracement Level" Then
                            myChartText = "100"
                        End If

                        ' Every label sits at 0.865 of the window, between the two segments of
                        ' each line.
                        myHL1 = 0.865 * myTotalBarsLoopValue
                        myTextColor = Color.Black.ToArgb
                        ' The label sits 4 percent of the swing above the high. With 120 and 100,
                        ' that is 120.8.
                        myHL2 = myLowestLow + (1.04 * myHeightOfPattern)

                        myMsgFile = "charttext," & myTextColor & "," & myChartText & "," & Format(myHL1, "0") & "," & Format(myHL2, "0.0000000000") & "," & "nul, nul,0,"
                        PrintLine(1, myMsgFile)

                        mySection = " Lowest Low Lines. "

                        ' The height is computed again here, with the same value as for the high
                        ' lines.
                        myHeightOfPattern = myPivotPriceBar1 - myLowestLow
                        myPtVal1 = myLowestLow

                        myLineColor = Color.Blue.ToArgb

                        myZ1 = myTotalBarsLoopValue
                        myY1 = myPtVal1 - 0.001 * myHeightOfPattern
                        myZ2 = 0.9 * myTotalBarsLoopValue
                        myY2 = myPtVal1 - 0.001 * myHeightOfPattern
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)
                        myZ1 = 0.74 * myTotalBarsLoopValue
                        myY1 = myPtVal1 - 0.001 * myHeightOfPattern
                        myZ2 = 1
                        myY2 = myPtVal1 - 0.001 * myHeightOfPattern
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)

                        myLineColor = Color.Blue.ToArgb

                        myZ1 = myTotalBarsLoopValue
                        myY1 = myPtVal1 + 0.001 * myHeightOfPattern
                        myZ2 = 0.9 * myTotalBarsLoopValue
                        myY2 = myPtVal1 + 0.001 * myHeightOfPattern
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)
                        myZ1 = 0.74 * myTotalBarsLoopValue
                        myY1 = myPtVal1 + 0.001 * myHeightOfPattern
                        myZ2 = 1
                        myY2 = myPtVal1 + 0.001 * myHeightOfPattern
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)

                        myChartText = "100"

                        If gfDownward(myInitialTargetLoop) = "Upward Retracement Level" Then
                            myChartText = "0"
                        End If

                        myHL1 = 0.865 * myTotalBarsLoopValue
                        myTextColor = Color.Black.ToArgb
                        ' The low's label sits 4 percent of the swing above the low: 100.8 for a
                        ' low of 100.
                        myHL2 = myLowestLow + (0.04 * myHeightOfPattern)

                        myMsgFile = "charttext," & myTextColor & "," & myChartText & "," & Format(myHL1, "0") & "," & Format(myHL2, "0.0000000000") & "," & "nul, nul,0,"
                        PrintLine(1, myMsgFile)

                        mySection = " %50 Lines. "

                        myHeightOfPattern = myPivotPriceBar1 - myLowestLow
                        ' The midpoint is drawn whatever the rule's level. For 120 and 100 it is
                        ' 110.
                        myPtVal1 = myLowestLow + (myHeightOfPattern / 2)

                        myLineColor = Color.Gray.ToArgb

                        myZ1 = myTotalBarsLoopValue
                        myY1 = myPtVal1
                        myZ2 = 0.9 * myTotalBarsLoopValue
                        myY2 = myPtVal1
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)
                        myZ1 = 0.74 * myTotalBarsLoopValue
                        myY1 = myPtVal1
                        myZ2 = 1
                        myY2 = myPtVal1
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)

                        myChartText = "50"
                        myHL1 = 0.865 * myTotalBarsLoopValue
                        myTextColor = Color.Gray.ToArgb
                        ' 0.54 of the swing puts the label 4 percent above the 50 line. For 120
                        ' and 100, that is 110.8.
                        myHL2 = myLowestLow + (0.54 * myHeightOfPattern)

                        myMsgFile = "charttext," & myTextColor & "," & myChartText & "," & Format(myHL1, "0") & "," & Format(myHL2, "0.0000000000") & "," & "nul, nul,0,"
                        PrintLine(1, myMsgFile)


                        mySection = " Chart HitLevel Line. "

                        ' The hit line is drawn at the level of the rule that matched, chosen by
                        ' mySearchingFor.
                        myHeightOfPattern = myPivotPriceBar1 - myLowestLow

                        If mySearchingFor = "upward" Then
                            ' This uses the same formula as the rule check, so the drawn line
                            ' matches the level that was touched.
                            myPtVal1 = myLowestLow + (Val(myPercentToRetrace) / 100) * myHeightOfPattern
                        Else
                            myPtVal1 = myPivotPriceBar1 - (Val(myPercentToRetrace) / 100) * myHeightOfPattern
                        End If

                        myLineColor = Color.Blue.ToArgb

                        myZ1 = myTotalBarsLoopValue
                        myY1 = myPtVal1
                        myZ2 = 0.9 * myTotalBarsLoopValue
                        myY2 = myPtVal1
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)
                        myZ1 = 0.74 * myTotalBarsLoopValue
                        myY1 = myPtVal1
                        myZ2 = 1
                        myY2 = myPtVal1
                        myMsgFile = "line," & myLineColor & "," & myLineStyle & "," & Format(myZ1, "0") & "," & Format(myY1, "0.0000000000") & "," & Format(myZ2, "0") & "," & Format(myY2, "0.0000000000") & ",0,"
                        PrintLine(1, myMsgFile)

                        ' The label shows the level text exactly as typed, for example "38.2".
                        myChartText = myPercentToRetrace
                        myHL1 = 0.865 * myTotalBarsLoopValue
                        myTextColor = Color.Black.ToArgb
                        ' As with the other labels, the text sits 4 percent of the swing above its
                        ' line.
                        myHL2 = myPtVal1 + (0.04 * myHeightOfPattern)

                        myMsgFile = "charttext," & myTextColor & "," & myChartText & "," & Format(myHL1, "0") & "," & Format(myHL2, "0.0000000000") & "," & "nul, nul,0,"
                        PrintLine(1, myMsgFile)

                        mySection = " Add  YMax to the .Dat File."

                        ' YMax and YMin leave their second field empty, unlike the line records.
                        myMsgFile = "YMax,," & Format(myYMax, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, myMsgFile)

                        mySection = " Add  YMin to the .Dat File. "

                        ' YMin uses the padded value computed earlier, so the chart range includes
                        ' the 5 percent margins.
                        myMsgFile = "YMin,," & Format(myYMin, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, myMsgFile)


                        ' File number 1 is shared by every file operation in this form, so it is
                        ' closed before any further call.
                        FileClose(1)

                        mySection = " Call BobCharts "

                        ' chkShowSRLines is read live for each chart.
                        If chkShowSRLines.Checked = True Then
                            ' The global bars-back value is changed only for this call and
                            ' restored right after it.
                            myTempBobChartBarsBack = gBobChartBarsBack
                            ' These globals are the request for BobCharts. Swing size and lines
                            ' are assigned to themselves, so they keep their current values.
                            gBobChartSaveGlobalTLArrays = False
                            gBobChartFailed = False
                            gBobChartSwingSize = gBobChartSwingSize
                            ' BobCharts looks back over the same number of bars as the chart
                            ' window.
                            gBobChartBarsBack = myTotalBarsLoopValue
                            gBobChartLines = gBobChartLines
                            gBobChartPercFromSupport = 0
                            gBobChartPercFromResistance = 0
                            gBobChartz = 1
                            ' The caller name here is "Fibonacci", from Startup.
                            gBobChartCalledFrom = gScannerName
                            BobCharts()
                            gBobChartBarsBack = myTempBobChartBarsBack
                        End If

                        mySection = " Make the Chart. "
                        ' gChartBars gives MakeChart the window size. The symbol is added to
                        ' frmPatChart's list and counted before the chart is made.
                        gChartBars = myTotalBarsLoopValue
                        frmPatChart.lstSymbols.Items.Add(gSymbol)
                        mySymbolsFoundCounter = mySymbolsFoundCounter + 1
                        MakeChart()

                        ' Only one chart is made per symbol. After output, the remaining bars-back
                        ' values and window sizes are skipped.
                        GoTo LastStatement
' This label is reached when the fractal count is too low or when no rule matched the tested bar.
' The loop then tries the next smaller bars-back value.
NextBarsBack:

                    Next myBarsBackLoop

                    mySection = " End NumToAnalyseLoopValue Loop. "

' A high or low violation, or a failed zoom, jumps here. The remaining bars-back values are
' skipped and the next window, 50 bars smaller, is tried.
HighFractalLoop:

                Next myNumToAnalyiseLoopValue

                mySection = " End Symbol Loop. "

' Every skip and every finished chart comes here before the next symbol.
LastStatement:
                ' The finish text appears only when the last symbol is reached and at least one
                ' symbol produced a chart in this pass.
                If mySymbolLoop = gSymbolCount And mySymbolsFoundCounter > 0 Then
                    frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(mySymbolsFoundCounter)) & " Found"
                End If

            Catch ex As Exception
                ' The error text names the last section label reached, which helps place the
                ' failure inside this long loop.
                gE = "Error in sub " + myName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
            End Try
        Next mySymbolLoop

        ' This point is reached after the last symbol, or at once when the list is empty.
        mySection = " Loop "
        ' Loop mode reruns the whole scan, starting again by clearing the output folder.
        Application.DoEvents()
        ' A Stop pressed during the last symbol, or during the DoEvents just above, ends the scan
        ' here rather than starting another pass.
        If gAbort = True Then Exit Sub
        ' The loop option is read from the main window each time a pass ends.
        If RampForm1.chkLoop.Checked = True Then
            GoTo LoopToStart
        End If

    End Sub

    ''' <summary>
    ''' The Save button writes the current control values. Close uses it through PerformClick.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' The defaults fill every control but do not write them. They are saved later through Save or
    ''' Close.
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click
        Const myName = "frmFibonacci.cmdClose_Click"
        Dim mySection = "dims"

        Try
            mySection = " Handle Text Values. "
            txtTotalBarsInCalculation.Text = "2500"
            ' A bars-back value of 1 tests only the current bar.
            txtBarsBack.Text = "1"
            ' A touch of 2 makes the band plus or minus 2 percent of the swing around each level.
            txtTouchPercent.Text = "2"

            ' The eight default levels are the usual Fibonacci ratios, written as percents. The
            ' values 100, 150 and 161.8 reach the low itself or go past it.
            txtLevel1.Text = "23.6"
            txtLevel2.Text = "38.2"
            txtLevel3.Text = "50"
            txtLevel4.Text = "61.8"
            txtLevel5.Text = "78.6"
            txtLevel6.Text = "100"
            txtLevel7.Text = "150"
            txtLevel8.Text = "161.8"

            mySection = " Handle Combo Box Values. "
            ' Index 0 is "Bar Anyplace at" and "Downward Retracement Level".
            cmbHLC1.SelectedIndex = 0
            cmbHLC2.SelectedIndex = 0
            cmbHLC3.SelectedIndex = 0
            cmbHLC4.SelectedIndex = 0
            cmbHLC5.SelectedIndex = 0
            cmbHLC6.SelectedIndex = 0
            cmbHLC7.SelectedIndex = 0
            cmbHLC8.SelectedIndex = 0
            ' All eight directions default to the first item, so every default rule is downward.
            cmbDownWard1.SelectedIndex = 0
            cmbDownWard2.SelectedIndex = 0
            cmbDownWard3.SelectedIndex = 0
            cmbDownWard4.SelectedIndex = 0
            cmbDownWard5.SelectedIndex = 0
            cmbDownWard6.SelectedIndex = 0
            cmbDownWard7.SelectedIndex = 0
            cmbDownWard8.SelectedIndex = 0

            mySection = " Handle Check Box Values. "

            ' Defaults enable rules 1 to 3 only.
            chkUseRule1.CheckState = CheckState.Checked
            chkUseRule2.CheckState = CheckState.Checked
            chkUseRule3.CheckState = CheckState.Checked
            chkUseRule4.CheckState = CheckState.Unchecked
            chkUseRule5.CheckState = CheckState.Unchecked
            chkUseRule6.CheckState = CheckState.Unchecked
            chkUseRule7.CheckState = CheckState.Unchecked
            chkUseRule8.CheckState = CheckState.Unchecked
            ' Both modes start off, so the defaults run the rule search over fractal swings.
            chkLastWeek.CheckState = CheckState.Unchecked
            chkShowAllCharts.CheckState = CheckState.Unchecked
            chkShowSRLines.CheckState = CheckState.Unchecked

        Catch ex As Exception
            gE = "Error in sub " + myName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Help plays the click sound, then passes the help page address to OpenFolderOrPage.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim mySection = "dims"
        Const MyName = "frmFibonacci   cmdHelp_Click"
        mySection = " Go to Fibonacci Scanner Help Page. "
        Try
            Dim myWebSiteName = "http://www.scanner-help.example/help-files-for-Ramp9/Fibonacci-Retracement-Scanner.html"
            ClickSound()
            OpenFolderOrPage(myWebSiteName)
        Catch ex As Exception
            gE = "Error in sub " + MyName & vbCrLf & "Section = " & mySection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Stop only sets the flag. The scan sees it at its next symbol, and again before a loop-mode
    ''' pass would restart.
    ''' </summary>
    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click
        gAbort = True
    End Sub

    ''' <summary>
    ''' Load runs the same startup routine as the Startup button.
    ''' </summary>
    Private Sub frmFibonacci_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Loading the form runs Startup, which reads the saved settings.
        Me.cmdStartup.PerformClick()
    End Sub
End Class
