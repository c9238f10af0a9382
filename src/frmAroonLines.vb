''' <summary>
''' Aroon-lines scanner form. It restores and saves its control settings in a comma-separated text
''' file. On Start Scan it walks every loaded symbol, computes green and red Aroon-style percentages
''' from the high and low arrays, and tests them against the crossing or level rules picked on the
''' form. For each symbol that passes, it writes annotation and line files under the tempdatap
''' folder, calls MakeChart, and moves on to the next symbol. Load triggers cmdStartup, which reads
''' the settings file and writes it back; Close and Save Settings also write it. The scan and the
''' Stop and Close buttons share gAbort, and every method that touches a file uses file number 1,
''' closing it before reopening.
''' </summary>
Public Class frmAroonLines
    Private Sub frmAroonLines_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Running the startup button's handler on load positions the form and restores saved
        ' settings before the user works with the controls.
        cmdStartup.PerformClick()
    End Sub

    ''' <summary>
    ''' Alt+S reaches this handler even when a child control has focus, because cmdStartup sets
    ''' KeyPreview to True. It runs the same handler as the Start Scan button.
    ''' </summary>
    Private Sub frmAroonLines_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Handle Alt Keys
        If e.Alt AndAlso e.KeyCode = Keys.S Then

            cmdStartScan.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' Places the form to the right of RampForm1 and sets the scanner names in globals. It then
    ''' reads Aroon-Lines.txt, where each line is a control name, a comma and a value, and copies
    ''' each value into the matching control.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        Const cThisSub As String = "frmAroonLines.cmdStartup_Click"
        ' Section is updated before each step so the error message below says which step was
        ' running when an exception occurred.
        Dim Section As String = "dims"
        Dim XX As Long
        Dim cFile, cLine, cText As String
        Try
            ' Handle scan name and screen position.
            Section = " Handle scan name and screen position. "
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top
            ' gScannerName also forms the output file name gAPF\output\Aroon-Lines.txt, which
            ' cmdStartScan deletes at the start of each pass.
            gScannerFormName = "frmAroonLines"
            gScannerName = "Aroon-Lines"

            ' Handle Alt Keys
            Section = " Handle Alt Keys "
            Me.KeyPreview = True

            ' Read Saved Scan Settings
            Section = " Read Saved Scan Settings "
            ' cFile holds the settings path here and is reused inside the loop for the control
            ' name read from each line.
            cFile = gAPF & "\Scanner-Settings\Aroon-Lines.txt"

            ' Dir returns an empty string when the file is missing; the controls then keep their
            ' designer values, and SaveSettings below writes them out.
            cText = Dir(cFile)

            If cText <> "" Then

                ' Closing file number 1 first keeps FileOpen from failing if another method left
                ' it open.
                FileClose(1)

                FileOpen(1, cFile, OpenMode.Input)

                While Not EOF(1)
                    cLine = LineInput(1)
                    ' Lines of two characters or fewer are ignored. The comma must come after at
                    ' least one character, so a line such as ",5" is skipped.
                    If Len(cLine) > 2 Then
                        XX = InStr(1, cLine, ",")
                        If XX > 1 Then
                            ' Example: "txtBarsBack,3" gives XX = 12, key "txtBarsBack" and value
                            ' "3". A value that itself contains commas keeps everything after the
                            ' first comma.
                            cFile = Strings.Left(cLine, XX - 1)
                            cText = Strings.Right(cLine, Len(cLine) - XX)
                            If Len(cText) > 0 Then
                                ' Handle Text Values.
                                Section = " Handle Text Values. "
                                ' Keys that match no control fall through every test and are
                                ' ignored. A key repeated in the file leaves its last value in the
                                ' control.
                                If cFile = "txtAroonLineNumBars" Then txtAroonLineNumBars.Text = cText
                                If cFile = "txtBarsBack" Then txtBarsBack.Text = cText
                                If cFile = "txtGreenLevel" Then txtGreenLevel.Text = cText
                                If cFile = "txtRedLevel" Then txtRedLevel.Text = cText

                                ' Handle Combo Box Values.
                                Section = " Handle Combo Box Values. "
                                ' Combo boxes are restored by index, not by text. An index out of
                                ' range raises an exception, which ends the read and also skips
                                ' the SaveSettings call below.
                                If cFile = "cmbGreen" Then cmbGreen.SelectedIndex = Val(cText)
                                If cFile = "cmbRed" Then cmbRed.SelectedIndex = Val(cText)

                                ' Handle Check Box Values.
                                Section = " Handle Check Box Values. "
                                ' Val turns the saved number back into a CheckState value: 0
                                ' unchecked, 1 checked, 2 indeterminate.
                                If cFile = "chkShowAllCharts" Then chkShowAllCharts.CheckState = Val(cText)
                                If cFile = "chkGreenCrossRedUp" Then chkGreenCrossRedUp.CheckState = Val(cText)
                                If cFile = "chkRedCrossGreenUp" Then chkRedCrossGreenUp.CheckState = Val(cText)
                                If cFile = "chkRule3" Then chkRule3.CheckState = Val(cText)
                                If cFile = "chkShowSRLines" Then chkShowSRLines.CheckState = Val(cText)

                            End If
                        End If
                    End If
                End While

            End If

            ' Call SaveSettings to be sure a Scanner-Settings File Exists.
            Section = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' Writing the file back right after reading it also rewrites it in the current format,
            ' with one line per control and any unknown lines dropped.
            SaveSettings()

        Catch excpt As Exception
            ' The message holds the routine name, step and exception. It is shown only when gD is
            ' 1; otherwise it is only kept in gE.
            gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' This sits after the Try so the settings file is closed even when reading failed part way
        ' through.
        FileClose(1)

    End Sub

    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Overwrites Aroon-Lines.txt with one "name,value" line per control, in the format cmdStartup
    ''' parses. Text boxes are saved as typed, combo boxes as SelectedIndex and check boxes as
    ''' CheckState numbers.
    ''' </summary>
    Private Sub SaveSettings()
        Const cThisSub As String = "frmAroonLines.SaveSettings"
        Dim Section As String = "dims"
        Dim cFile As String
        Dim cLine As String
        Try
            ' Save data to DoubleBottom-Settings.txt
            Section = " Save data to DoubleBottom-Settings.txt "
            cFile = gAPF & "\Scanner-Settings\" & "Aroon-Lines.txt"
            FileClose(1)
            ' OpenMode.Output creates the file or empties an existing one. If the Scanner-Settings
            ' folder does not exist this raises, and nothing is saved.
            FileOpen(1, cFile, OpenMode.Output)

            ' Handle Text Values.
            Section = " Handle Text Values. "
            cLine = "txtAroonLineNumBars," & txtAroonLineNumBars.Text
            PrintLine(1, cLine)
            cLine = "txtBarsBack," & txtBarsBack.Text
            PrintLine(1, cLine)
            cLine = "txtGreenLevel," & txtGreenLevel.Text
            PrintLine(1, cLine)
            cLine = "txtRedLevel," & txtRedLevel.Text
            PrintLine(1, cLine)

            ' Handle Combo Box Values.
            Section = " Handle Combo Box Values. "
            ' Str puts a leading space before non-negative numbers, which Trim removes, giving
            ' lines like "cmbGreen,2". A combo with nothing selected is saved as -1.
            cLine = "cmbGreen," & Trim(Str(cmbGreen.SelectedIndex))
            PrintLine(1, cLine)
            cLine = "cmbRed," & Trim(Str(cmbRed.SelectedIndex))
            PrintLine(1, cLine)

            ' Handle Check Box Values.
            Section = " Handle Check Box Values. "
            cLine = "chkShowAllCharts," & Trim(Str(chkShowAllCharts.CheckState))
            PrintLine(1, cLine)
            cLine = "chkGreenCrossRedUp," & Trim(Str(chkGreenCrossRedUp.CheckState))
            PrintLine(1, cLine)
            cLine = "chkRedCrossGreenUp," & Trim(Str(chkRedCrossGreenUp.CheckState))
            PrintLine(1, cLine)
            cLine = "chkRule3," & Trim(Str(chkRule3.CheckState))
            PrintLine(1, cLine)
            cLine = "chkShowSRLines," & Trim(Str(chkShowSRLines.CheckState))
            PrintLine(1, cLine)

            FileClose(1)

        Catch excpt As Exception
            gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Closes again in case an exception skipped the close inside the Try.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Setting gAbort first makes a running scan leave at its next check. Settings are saved
    ''' through the Save button's handler before the form closes.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Const cThisSub As String = "frmAroonLines.cmdClose_Click"
        Dim Section As String = "dims"
        Try
            gAbort = True
            cmdSaveSettings.PerformClick()
            Me.Close()
        Catch excpt As Exception
            gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the default rule set: a 25-bar window, one bar back, green and red levels of 50,
    ''' combo indexes 2 and 3, and only the green-crosses-red test checked. Nothing is written to
    ''' disk until Save, Close or the next startup.
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click
        Const cThisSub As String = "frmAroonLines.cmdClose_Click"
        Dim Section As String = "dims"
        Try
            ' Handle Text Values.
            Section = " Handle Text Values. "
            txtAroonLineNumBars.Text = "25"
            txtGreenLevel.Text = "50"
            txtRedLevel.Text = "50"
            txtBarsBack.Text = "1"

            ' Handle Combo Box Values.
            Section = " Handle Combo Box Values. "
            cmbGreen.SelectedIndex = 2
            cmbRed.SelectedIndex = 3

            ' Handle Check Box Values.
            Section = " Handle Check Box Values. "
            chkShowAllCharts.CheckState = CheckState.Unchecked
            chkGreenCrossRedUp.CheckState = CheckState.Checked
            chkRedCrossGreenUp.CheckState = CheckState.Unchecked
            chkRule3.CheckState = CheckState.Unchecked
            chkShowSRLines.CheckState = CheckState.Unchecked

        Catch excpt As Exception
            gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Plays the click sound, then opens the Aroon Lines help page through OpenFolderOrPage.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim Section As String = "dims"
        Const cThisSub As String = "frmAroonLines.cmdHelp_Click"
        Section = " Go to Aroon Lines Help Page. "
        Try
            Dim sUrl As String = "http://www.scannerhelp.example/help-files-for-Ramp9/Aroon-Lines-Scanner.html"
            ' Click sound.
            ClickSound()
            ' Call browser.
            OpenFolderOrPage(sUrl)

        Catch excpt As Exception
            gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the scan. An outer Do loop repeats whole passes while RampForm1.chkLoop is checked.
    ''' Each pass clears old output, loads the symbol list and tests every symbol against the rules
    ''' checked on this form.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click
        Const cBoxSize As Int32 = 100
        Dim cBottomChartYMax As Int32 = 0
        Dim cBottomChartYMin As Int32 = 0
        Dim cBarsBack As Int32 = 0
        Dim cLineLevel As Int32 = 50
        ' Scan for a pattern.
        ' Declare Variables.
        Dim cAbortMessage As String = ""
        Dim cExitLoopFlag As String
        Dim cLineMessage As String = ""
        ' G and R hold the green and red value for each bar, with index 1 as the newest bar, since
        ' the crossing tests treat zBarsBack + 1 as the bar before zBarsBack. Only indexes 1 to
        ' 160 are filled.
        Dim G(301) As Single
        Dim GreenMax As Single = 0
        Dim HighLineBar As String = ""
        Dim i As Int32 = 1
        Dim j As Int32 = 1
        Dim k1 As String = ""
        Dim k2 As String = ""
        Dim LeftVertLineBar As Int32 = 0
        Dim RightVertLineBar As Int32 = 0
        Dim LeftVertLineBarY As Single = 0
        Dim RightVertLineBarY As Single = 0
        ' LineColorX is reused: it holds a small line code in some places and an ARGB color value
        ' in others.
        Dim LineColorX As Int32 = 0 ' Line 1 = Green ' Line 2 = Red ' Line 3 = Center.
        Dim LineColorX1 As Single
        Dim LowLineBar As String
        Dim R(301) As Single
        Dim RedMin As Single = 0
        Dim Section As String = "dims"
        Dim SubPeriod As String = ""
        Dim SubSubPeriod As String = ""
        Dim sLineColor As String = ""
        Const cThisSub As String = "frmAroonLines cmdStartScan_Click"
        Dim symbolFile As String = ""
        Dim t1, t2 As String
        Dim tGreenMax, tRedMax As Single
        Dim ticksize As Int32 = 0
        Dim tRedMin, tGreenMin As Single
        Dim TopLineNum As Integer = 0
        Dim BotLineNum As Integer = 0
        Dim TotalPatternsFound As Int32 = 0
        Dim x1 As String
        Dim x(301) As Single
        Dim z, q1, w, w1, zBarsBack, zz As Int32
        Dim aTopLineBar As Int32
        Dim aTopLineBarY As Single
        Dim aBotLineBar As Int32
        Dim aBotLineBarY As Single
        Dim AroonFormulaNumBars As Int32
        Dim DoDisplayLines As Boolean = False
        Dim GreenLevelIsTrue As Boolean = False
        Dim RedLevelIsTrue As Boolean = False

        Try
            ' Initialize Variables.
            Section = " Initialize Variables. "
            t1 = "Pat Doe   April 2016"
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()
            zBarsBack = 1
            t2 = vbCrLf
            gAbort = False
            cExitLoopFlag = "No Results Found"
        Catch excpt As Exception
            gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Do ' Main Ticker Loop Start.
            Try
                Section = " Clear frmPatChart.lstSymbols "
                frmPatChart.lstSymbols.Items.Clear()

                Section = " Check to see if a symbol exist "
                ' Exit Sub leaves the whole scan, not just this pass, when RampForm1 has no
                ' symbols or its first entry is empty.
                If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub

                ' Delete all tempdatap files.
                Section = " Delete all tempdatap files. "
                ' Dir with FileAttribute.Directory returns the folder name when tempdatap exists.
                ' A missing folder is created; otherwise the files from the last pass are deleted
                ' so old annotations are not appended to.
                t1 = Dir(gAPF & "\tempdatap", FileAttribute.Directory)
                If UCase(t1) <> "TEMPDATAP" Then
                    MkDir(gAPF & "\tempdatap")
                Else
                    ' Kill with a wildcard raises when nothing matches, hence the Dir check first.
                    If Dir(gAPF & "\tempdatap\", FileAttribute.Normal) <> "" Then Kill(gAPF & "\tempdatap\*.*")
                End If

                ' Kill Symbols Found File.
                Section = " Kill Symbols Found File. "
                FileClose(1)
                symbolFile = gAPF & "\output\" & gScannerName & ".txt"
                k1 = Dir(symbolFile, FileAttribute.Normal)
                ' The same guard applies here: the output file is deleted only when Dir finds it.
                If k1 <> "" Then Kill(symbolFile)

                ' Load the symbol array.
                Section = " Load the symbol array. "
                ' The symbol loop below reads gSymbolArray and gSymbolCount.
                LoadGlobalSymbolsArray()
            Catch excpt As Exception
                gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
                If gD = 1 Then MsgBox(gE)
            End Try

            ' One Try wraps the whole symbol loop, so an exception on any symbol ends the rest of
            ' this pass. The Do loop may then start a new pass.
            Try
                For gSymbolIndexx As Int64 = 1 To gSymbolCount

                    ' Start Symbols Loop on all symbol Gbl_Symbol_Array.
                    ' Get the data for the pattern scanner.
                    gSymbol = gSymbolArray(gSymbolIndexx)

                    RampForm1.ProgressBar1.Minimum = 0
                    RampForm1.ProgressBar1.Maximum = 100
                    ' Progress is the share of symbols reached: symbol 5 of 20 gives 25.
                    RampForm1.ProgressBar1.Value = (gSymbolIndexx / gSymbolCount) * 100

                    Dim Msg As String = ""

                    ' Display the symbol and index number.
                    Section = " Display the symbol and index number. "
                    lblScanning.Text = gSymbol
                    RampForm1.lblScanning.Text = gSymbol
                    If frmPatChart.WindowState = FormWindowState.Normal Then
                        frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
                    End If
                    ' DoEvents repaints the labels and lets a Stop or Close click set gAbort
                    ' before the check below.
                    System.Windows.Forms.Application.DoEvents()

                    ' Check for Abort Command.
                    Section = " Check for Abort Command. "
                    ' Exit Sub ends the scan without starting another pass, even when looping is
                    ' on.
                    If gAbort = True Then
                        cExitLoopFlag = "Scan Stopped"
                        Exit Sub
                    End If

                    ' Xhart 1 Section.
                    Section = "Initialize Variables"
                    Dim BarsRequestedX As Int32 = 150 ' Data Bars for top chart.

                    ' List of Required Global Values for data call.
                    Section = " List of Required Global Values for data call. "
                    ' Get the data for the first chart.
                    Section = "GetChartData"
                    gSymbolIndex = gSymbolIndexx
                    gCompanyName = ""
                    gBarsRequested = 2500
                    gPeriod = GetTimeFrame(gSymbol)
                    ' gE is reset to "0" so that any other value after LoadHistDataArrays marks a
                    ' data error, and the symbol is skipped.
                    gE = "0"
                    LoadHistDataArrays()
                    Section = " Skip Symbol if a historical data error was returned. "
                    If gE <> "0" Or gSymbol = "skipped" Then
                        Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                        GoTo Skip
                    End If

                    ' Skip Symbol if less than 210 bars were returned.
                    Section = " Skip Symbol if less than 210 bars were returned. "
                    ' The symbol is scanned only if gBarsRequested is at least 300 after the data
                    ' load. The Aroon loop below reads H and l up to index 160 + 100 = 260.
                    If gBarsRequested < 300 Then
                        GoTo Skip
                    End If

                    ' Find the highest and lowest bars.
                    Section = " Find the highest and lowest bars. "
                    ' The window length is clamped to 3..100 and written back to the text box, so
                    ' later saves store the clamped value.
                    If Val(txtAroonLineNumBars.Text) < 3 Then txtAroonLineNumBars.Text = "3"
                    If Val(txtAroonLineNumBars.Text) > 100 Then txtAroonLineNumBars.Text = "100"
                    AroonFormulaNumBars = Val(txtAroonLineNumBars.Text)

                    ' Build the temp.csv file.
                    FileClose(1)
                    ' temp.csv is rewritten for every symbol, so after a scan it holds the last
                    ' scanned symbol's values. Each row lists: bar, high, bars since the high,
                    ' green; an empty column; then bar, low, bars since the low, red.
                    FileOpen(1, gAPF & "\temp.csv", OpenMode.Output)
                    ' Green and red are computed for bars 1 to 160, which covers the 150 plotted
                    ' bars and the bars-back tests up to bar 51.
                    For i = 1 To 160
                        GreenMax = 0
                        RedMin = 999999
                        TopLineNum = 0
                        BotLineNum = 0
                        ' The window runs from bar i to bar i + N, so it covers N + 1 bars, and j
                        ' - i counts bars back from bar i. Strict comparisons keep the first, most
                        ' recent, extreme when values tie.
                        For j = i To i + AroonFormulaNumBars
                            ' Get the highest bar and lowest bar over the Aroon period.
                            ' Also note the bar number.
                            If H(j) > GreenMax Then
                                GreenMax = H(j)
                                TopLineNum = j - i
                            End If
                            If l(j) < RedMin Then
                                RedMin = l(j)
                                BotLineNum = j - i
                            End If
                        Next j

                        ' Calculate the Green and Red Line Arrays.
                        Section = " Calculate the Green and Red Line Arrays. "
                        ' Example with N = 25: a high 5 bars back gives (25 - 5) / 25 * 100 = 80.
                        ' A high on bar i itself gives 100, and one 25 bars back gives 0.
                        G(i) = ((AroonFormulaNumBars - TopLineNum) / AroonFormulaNumBars) * 100
                        R(i) = ((AroonFormulaNumBars - BotLineNum) / AroonFormulaNumBars) * 100

                        ' Build the temp.csv file.
                        x1 = Format(i, "0") & "," & Format(H(i), "0.000") & "," & Format(TopLineNum, "0") & "," & Format(G(i), "0") & ",,"
                        x1 = x1 & Format(i, "0") & "," & Format(l(i), "0.000") & "," & Format(BotLineNum, "0") & "," & Format(R(i), "0") & ","
                        PrintLine(1, x1)
                    Next i
                    FileClose(1)

                    ' Bars Back Loop
                    Section = " Bars Back Loop "
                    ' Bars back is clamped to 1..50 and written back to the text box.
                    If Val(txtBarsBack.Text) > 50 Then txtBarsBack.Text = "50"
                    If Val(txtBarsBack.Text) < 1 Then txtBarsBack.Text = "1"
                    ' Bars are tested from the oldest requested bar down to bar 1. The first bar
                    ' that passes charts the symbol and jumps to Skip, so each symbol gets at most
                    ' one chart per pass.
                    For zBarsBack = Val(txtBarsBack.Text) To 1 Step -1 ' Set back to any bar for trouble shooting.

                        ' The flags are reset for each bar so a result on one bar does not carry
                        ' over to the next.
                        GreenLevelIsTrue = False
                        RedLevelIsTrue = False
                        DoDisplayLines = False

                        ' Show all Charts
                        Section = " Show all Charts "
                        ' Show All Charts bypasses every rule: it sets zBarsBack to 1 and charts
                        ' the symbol on the first iteration.
                        If chkShowAllCharts.Checked = True Then
                            zBarsBack = 1
                            DoDisplayLines = True
                            k2 = "Aroon Lines"
                        Else
                            ' Green Line Crossing up Through Red Line.
                            Section = " Green Line Crossing up Through Red Line. "
                            ' The tests run in this order: green cross, red cross, then Rule 3.
                            ' The first one that passes sets the subheading text k2 and jumps to
                            ' DisplayLines.
                            If chkGreenCrossRedUp.Checked = True Then
                                ' Example: G = 40 and R = 60 on the earlier bar, then G = 70 and R
                                ' = 60 on bar zBarsBack, counts as a cross up. Equal values on bar
                                ' zBarsBack also count.
                                If G(zBarsBack + 1) < R(zBarsBack + 1) And G(zBarsBack) >= R(zBarsBack) Then
                                    DoDisplayLines = True
                                    k2 = "Aroon green crossed up through red on bar " & Format(zBarsBack, "0")
                                    GoTo DisplayLines
                                End If
                            End If

                            ' Red Line Crossing up Through Green Line.
                            Section = " Red Line Crossing up Through Green Line. "
                            If chkRedCrossGreenUp.Checked = True Then
                                If R(zBarsBack + 1) < G(zBarsBack + 1) And R(zBarsBack) >= G(zBarsBack) Then
                                    DoDisplayLines = True
                                    k2 = "Aroon red crossed up through green on bar " & Format(zBarsBack, "0")
                                    GoTo DisplayLines
                                End If
                            End If

                            ' Rule 3 Line Level Scan
                            Section = " Rule 3 Line Level Scan "
                            ' Rule 3 needs both the green test and the red test to pass on the
                            ' same bar. The combo text must equal one of four literal phrases; any
                            ' other text never passes.
                            If chkRule3.Checked = True Then
                                Section = " Part 1 for Green Level Test "
                                If cmbGreen.Text = "at or above" Then
                                    If G(zBarsBack) >= Val(txtGreenLevel.Text) Then GreenLevelIsTrue = True
                                End If
                                If cmbGreen.Text = "at or below" Then
                                    If G(zBarsBack) <= Val(txtGreenLevel.Text) Then GreenLevelIsTrue = True
                                End If
                                If cmbGreen.Text = "crossing up through" Then
                                    ' Example with level 50: G of 40 on the earlier bar and 60 on
                                    ' this bar passes. Touching the level on either side also
                                    ' counts.
                                    If (G(zBarsBack + 1) <= Val(txtGreenLevel.Text)) And G(zBarsBack) >= Val(txtGreenLevel.Text) Then GreenLevelIsTrue = True
                                End If
                                If cmbGreen.Text = "crossing down through" Then
                                    If (G(zBarsBack + 1) >= Val(txtGreenLevel.Text)) And G(zBarsBack) <= Val(txtGreenLevel.Text) Then GreenLevelIsTrue = True
                                End If
                                ' A failed green test skips the red test and moves on to the next
                                ' bar.
                                If GreenLevelIsTrue = False Then GoTo SkipBarsBack

                                ' Part 2 for Red Level Test.
                                Section = " Part 2 for Red Level Test. "
                                If cmbRed.Text = "at or above" Then
                                    If R(zBarsBack) >= Val(txtRedLevel.Text) Then RedLevelIsTrue = True
                                End If
                                If cmbRed.Text = "at or below" Then
                                    If R(zBarsBack) <= Val(txtRedLevel.Text) Then RedLevelIsTrue = True
                                End If
                                If cmbRed.Text = "crossing up through" Then
                                    If (R(zBarsBack + 1) <= Val(txtRedLevel.Text)) And R(zBarsBack) >= Val(txtRedLevel.Text) Then RedLevelIsTrue = True
                                End If
                                If cmbRed.Text = "crossing down through" Then
                                    If (R(zBarsBack + 1) >= Val(txtRedLevel.Text)) And R(zBarsBack) <= Val(txtRedLevel.Text) Then RedLevelIsTrue = True
                                End If
                                If RedLevelIsTrue = True Then
                                    DoDisplayLines = True
                                    k2 = "Arron levels scan passed on bar " & Format(zBarsBack, "0")
                                    GoTo DisplayLines
                                End If
                            End If
                            ' Reached when no checked rule passed on this bar.
                            GoTo SkipBarsBack
                        End If

' Builds the chart files for the current symbol and marks bar zBarsBack.
DisplayLines:
                        ' Handle YMax and YMin
                        Section = " Find YMax and YMin over the data window. "
                        GreenMax = 0
                        RedMin = 100000

                        BarsRequestedX = 150
                        ' The price range uses the newest 150 bars, or fewer when UBound(C) is
                        ' smaller.
                        If BarsRequestedX > UBound(C) Then BarsRequestedX = UBound(C)
                        For i = 1 To BarsRequestedX
                            If H(i) > GreenMax Then GreenMax = H(i)
                            If l(i) < RedMin Then RedMin = l(i)
                        Next i
                        tGreenMax = GreenMax
                        tGreenMin = RedMin

                        ' Create a little room on the y1 max to min spacing.
                        tGreenMax = tGreenMax + (0.05 * (tGreenMax - tGreenMin))
                        ' Padding is 5% at each end, but the minimum is padded using the already
                        ' raised maximum. Example: high 110 and low 100 give YMax 110.5 and YMin
                        ' 100 - 0.05 * 10.5 = 99.475.
                        tGreenMin = tGreenMin - (0.05 * (tGreenMax - tGreenMin))


                        ' Handle BottomChartYMax and BottomChartYMin
                        Section = " Find BottomChartYMax and BottomChartYMin over the data window. "
                        ' The lower chart is fixed at 0..100, the range the green and red values
                        ' fall in.
                        cBottomChartYMax = 100
                        cBottomChartYMin = 0

                        ' Open pattern's Symbol.dat file.
                        Section = " Open pattern's Symbol.dat file. "
                        symbolFile = FileNameEncode(gSymbol)
                        k1 = gAPF & "\tempdatap\" & symbolFile & ".dat"
                        FileClose(1)
                        ' Append mode adds to any .dat file already in tempdatap for this symbol;
                        ' the folder is emptied at the start of each pass.
                        FileOpen(1, k1, OpenMode.Append)
                        LineColorX = 3 ' 3 = the index line color, gray.

                        ' Add SubHeading Annotation.
                        Section = " Add SubHeading Annotation. "
                        k1 = k2
                        ' The subheading carries the message of the rule that passed, for example
                        ' the crossing text with its bar number.
                        PrintLine(1, "subhead, vbGreen," & k1 & ", nul, nul, nul, nul,")

                        ' Add  YMax to the .Dat File.
                        Section = " Add  YMax to the .Dat File."
                        k1 = "YMax,," & Format(tGreenMax, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, k1)

                        ' Add  YMin to the .Dat File.
                        Section = " Add  YMin to the .Dat File. "
                        k1 = "YMin,," & Format(tGreenMin, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, k1)

                        ' Add  BottomChartYMax to the .Dat File.
                        Section = " Add  BottomChartYMax to the .Dat File."
                        k1 = "BottomChartYMax,," & Format(cBottomChartYMax, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, k1)

                        ' Add  BottomChartYMin to the .Dat File.
                        Section = " Add  BottomChartYMin to the .Dat File. "
                        k1 = "BottomChartYMin,," & Format(cBottomChartYMin, "0.0000000000") & ",nul,nul,nul,nul,"
                        PrintLine(1, k1)

                        ' Add Top Vertical Line at bar z.
                        Section = " Add Top Vertical Line at bar z. "
                        sLineColor = "solid"
                        LineColorX = System.Drawing.Color.Gray.ToArgb
                        LeftVertLineBar = zBarsBack
                        ' Top marker: a gray vertical line at bar zBarsBack, from 2.5% of the
                        ' range above that bar's high up to 5% below YMax. It is written only when
                        ' that span runs upward, so a high near the top of the range gets no
                        ' marker.
                        LeftVertLineBarY = H(zBarsBack) + ((tGreenMax - tGreenMin) * 0.025)
                        RightVertLineBar = zBarsBack
                        RightVertLineBarY = tGreenMax - ((tGreenMax - tGreenMin) * 0.05)
                        If LeftVertLineBarY > H(zBarsBack) And LeftVertLineBarY < RightVertLineBarY Then
                            k1 = "line," & LineColorX & "," & sLineColor & "," & Format(LeftVertLineBar, "0") & "," & Format(LeftVertLineBarY, "0.0000000000") & "," & Format(RightVertLineBar, "0") & "," & Format(RightVertLineBarY, "0.0000000000") & ",0,"
                            PrintLine(1, k1)
                            If RightVertLineBarY < tGreenMin Then tGreenMin = RightVertLineBarY
                            If RightVertLineBarY > tGreenMax Then tGreenMax = RightVertLineBarY
                        End If

                        ' Add Bottom Vertical Line at bar z.
                        Section = " Add Bottom Vertical Line at bar z. "
                        sLineColor = "solid"
                        LineColorX = System.Drawing.Color.Gray.ToArgb
                        LeftVertLineBar = zBarsBack
                        ' The bottom marker mirrors the top one: it runs from 2.5% below the bar's
                        ' low down to 5% above YMin, and is skipped when the low is too close to
                        ' the bottom.
                        LeftVertLineBarY = l(zBarsBack) - ((tGreenMax - tGreenMin) * 0.025)
                        RightVertLineBar = zBarsBack
                        RightVertLineBarY = tGreenMin + ((tGreenMax - tGreenMin) * 0.05)
                        If LeftVertLineBarY < l(zBarsBack) And LeftVertLineBarY > RightVertLineBarY Then
                            k1 = "line," & LineColorX & "," & sLineColor & "," & Format(LeftVertLineBar, "0") & "," & Format(LeftVertLineBarY, "0.0000000000") & "," & Format(RightVertLineBar, "0") & "," & Format(RightVertLineBarY, "0.0000000000") & ",0,"
                            PrintLine(1, k1)
                            If RightVertLineBarY < tGreenMin Then tGreenMin = RightVertLineBarY
                            If RightVertLineBarY > tGreenMax Then tGreenMax = RightVertLineBarY
                        End If

                        FileClose(1)
                        ticksize = 0
                        ' gBottomChartYLabel gives the title for the lower chart.
                        gBottomChartYLabel = "Aroon"

                        '*** Handle TopChartLine1
                        Section = " Output the Green Line. "
                        ' ticksize numbers the -BotChartLine-n.txt files. Green goes to 1; with
                        ' the extra increment before the red block, red goes to 3 and the center
                        ' line to 4.
                        ticksize = ticksize + 1 ' Counter for annotation line color variable.
                        ' Each line file holds a title, the word "line", an ARGB color, then one
                        ' value per plotted bar.
                        Msg = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(ticksize)) & ".txt"
                        FileClose(1)
                        FileOpen(1, Msg, OpenMode.Output)
                        LineColorX = 0 ' Line 1 = Green
                        PrintLine(1, "Green Line")
                        PrintLine(1, "line")
                        PrintLine(1, CStr(System.Drawing.Color.Green.ToArgb))
                        For i = 1 To BarsRequestedX
                            ' Green values of exactly 100 and 0 are written as 99.9 and 1, and
                            ' this changes G itself.
                            If G(i) = 100 Then G(i) = 99.9
                            If G(i) = 0 Then G(i) = 1
                            PrintLine(1, Format(G(i), "0.0000000000"))
                        Next i
                        FileClose(1)

                        '*** Handle TopChartLine2
                        ticksize = ticksize + 1
                        Section = " Output the Red Line. "
                        ticksize = ticksize + 1 ' Counter for annotation line color variable.
                        Msg = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(ticksize)) & ".txt"
                        FileClose(1)
                        FileOpen(1, Msg, OpenMode.Output)
                        LineColorX = 1 ' Line 2 = Red
                        PrintLine(1, "Red Line")
                        PrintLine(1, "line")
                        PrintLine(1, CStr(System.Drawing.Color.Red.ToArgb))
                        For i = 1 To BarsRequestedX
                            ' Red values of exactly 100 and 0 are written as 99 and 1, again
                            ' changing R in place.
                            If R(i) = 100 Then R(i) = 99
                            If R(i) = 0 Then R(i) = 1
                            PrintLine(1, Format(R(i), "0.0000000000"))
                        Next i
                        FileClose(1)

                        '*** Handle TopChartLine3
                        Section = " Output the index center Line. "
                        ticksize = ticksize + 1 ' Counter for annotation line color variable.
                        Msg = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(ticksize)) & ".txt"
                        FileClose(1)
                        FileOpen(1, Msg, OpenMode.Output)
                        LineColorX = 2  ' Line 3 = Center
                        PrintLine(1, "Center Line")
                        PrintLine(1, "line")
                        PrintLine(1, CStr(System.Drawing.Color.Gray.ToArgb))
                        For i = 1 To BarsRequestedX
                            ' The center line is a flat value of 50 on every bar.
                            PrintLine(1, Format(cLineLevel, "0"))
                        Next i
                        FileClose(1)

                        Section = " Call BobCharts "
                        ' When support and resistance lines are wanted, BobCharts is driven
                        ' through globals. gBobChartBarsBack is saved before the call and restored
                        ' after it, so the value set by this scan does not persist.
                        If chkShowSRLines.Checked = True Then
                            ' Save the globals settings.
                            cBarsBack = gBobChartBarsBack
                            gBobChartSaveGlobalTLArrays = False
                            gBobChartFailed = False
                            gBobChartSwingSize = gBobChartSwingSize
                            gBobChartBarsBack = BarsRequestedX
                            gBobChartLines = gBobChartLines
                            gBobChartPercFromSupport = 0
                            gBobChartPercFromResistance = 0
                            gBobChartz = 1
                            gBobChartCalledFrom = gScannerName
                            BobCharts()

                            ' Restore the globals settings.
                            gBobChartBarsBack = cBarsBack
                        End If

                        ' Make the Chart.
                        Section = " Make the Chart. "
                        ' The chart is given at least 40 bars.
                        If BarsRequestedX < 40 Then BarsRequestedX = 40
                        gChartBars = BarsRequestedX

                        ' This is for scanners only
                        frmPatChart.lstSymbols.Items.Add(gSymbol)
                        ' TotalPatternsFound counts charted symbols for the finish message.
                        TotalPatternsFound = TotalPatternsFound + 1

                        ' Make chart.
                        MakeChart()

                        ' Pattern shown, go to next symbol.
                        GoTo Skip

' Reached when a bar fails every rule; the loop then tries the next newer bar.
SkipBarsBack:
                    Next zBarsBack

                    Section = " End Symbol Loop. "
                    ' End Symbol_loop

Skip:
                    ' The finish message appears only on the last symbol and only if something was
                    ' charted.
                    If gSymbolIndexx = gSymbolCount And TotalPatternsFound > 0 Then
                        frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(TotalPatternsFound)) & " Found"
                    End If

                Next gSymbolIndexx

            Catch excpt As Exception
                gE = "Error in sub " & cThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & excpt.ToString
                If gD = 1 Then MsgBox(gE)
            End Try

            Section = " Loop "
            ' DoEvents lets a Stop click land before the loop decides whether to start another
            ' pass.
            Application.DoEvents()
            If gAbort = True Then Exit Sub
        Loop While RampForm1.chkLoop.Checked = True ' Main Toggle Loop End.
    End Sub

    ''' <summary>
    ''' This only sets the flag; the scan stops at its next per-symbol check or at the end of the
    ''' pass.
    ''' </summary>
    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click
        gAbort = True
    End Sub

End Class
