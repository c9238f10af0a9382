''' <summary>
''' Scans a list of symbols for Elliott wave shapes built from up and down fractal pivots and writes
''' each match as drawing records for a chart form. Load presses the startup button, which places
''' the form, restores the text and check box settings from a key,value file, and then rewrites that
''' file through SaveSettings. The Close and Save buttons also write it. The start button walks
''' every symbol, swing size and start bar, runs the checked tests in a fixed order, and charts the
''' first match per symbol. Every file routine here shares channel 1, so each one closes it before
''' opening.
''' </summary>
Public Class frmElliottWave

    ''' <summary>
    ''' Running the startup routine through its button means the settings are loaded and the form is
    ''' placed during Load, before the user can press anything.
    ''' </summary>
    Private Sub frmElliottWave_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdStartup.PerformClick()
    End Sub

    ''' <summary>
    ''' Alt+S acts like the Start Scan button. Key presses made over child controls reach this
    ''' handler only because cmdStartup_Click turns on KeyPreview, so that step must run before the
    ''' user types.
    ''' </summary>
    Private Sub frmElliottWaver_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt AndAlso e.KeyCode = Keys.S Then cmdStartScan.PerformClick()
    End Sub

    ''' <summary>
    ''' Saves before closing so the next Load restores the same values. SaveSettings traps its own
    ''' errors, so a failed write does not stop Close from running.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim Section As String
        Dim ThisSub As String = "frmElliottWave cmdClose_Click"
        ' Section is moved forward before each step so the catch block can name the step that
        ' failed; it stays "dims" here because this handler has only the save and the close.
        Section = "dims"
        Try

            cmdSaveSettings.PerformClick()

            Close()

        Catch ex As Exception
            ' Every handler in this form reports errors the same way. The sub name, the last
            ' Section reached and the exception text are joined into gE, and a message box appears
            ' only when gD is 1. Otherwise the error is kept in gE and the handler simply returns.
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' OpenFolderOrPage with a web address opens it in the default browser.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim Section As String
        Dim ThisSub As String = "frmElliottWave cmdHelp_Click"
        Section = " Go to Help Page. "
        Try

            Dim webAddress As String = "http://help.example/help-files-for-Ramp9/Elliott-Wave-Scanner-Help.html"
            ' The click sound plays before the page is opened, so it is heard even when opening
            ' fails and the catch block runs.
            ClickSound()
            OpenFolderOrPage(webAddress)

        Catch ex As Exception
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Restores saved settings and registers this form as the active scanner. It sets
    ''' gScannerFormName and gScannerName, turns on KeyPreview for Alt+S, reads the settings file
    ''' one line at a time into the matching controls, and then calls SaveSettings. The file that
    ''' call writes holds every key in a fixed order and exists from then on, even after a first run
    ''' with no file.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        Dim Section As String
        Dim ThisSub As String = "frmElliottWave.cmdStartup_Click"
        Dim FunctionThatDoesThis As String = ""
        Section = "dims"
        Dim DatLine As String = ""
        Dim DatLen As Long = 0
        Dim DatKey As String = ""
        Dim DatVal As String = ""
        Dim gInputFile As String = ""
        Dim gTestfilename As String = ""
        Try

            Section = " Handle scan name and screen position. "
            ' The top left of this form meets the top right corner of RampForm1, so the two
            ' windows sit side by side.
            Left = RampForm1.Left + RampForm1.Width
            Top = RampForm1.Top
            ' gScannerName is read later by cmdStartScan_Click to name the output file it deletes,
            ' and is handed to BobCharts as gBobChartCalledFrom, so it must be set before any scan
            ' starts.
            gScannerFormName = "frmElliottWave"
            gScannerName = "ElliottWave"

            Section = " Handle Alt Keys "
            Me.KeyPreview = True

            Section = " Read Saved Scan Settings "
            ' The file sits under the gAPF folder. Dir returns an empty string when it is missing,
            ' so a first run skips the read, keeps the designer values, and lets SaveSettings
            ' below create the file.
            gInputFile = gAPF & "\Scanner-Settings\Elliott-Wave-Scanner-Settings.txt"
            gTestfilename = Dir(gInputFile)
            If gTestfilename <> "" Then
                ' Channel 1 is shared by every file routine in this form, and closing it first
                ' keeps a channel left open elsewhere from blocking this open. The input file is
                ' still open after the loop, and the FileClose(1) at the start of SaveSettings is
                ' what releases it before the write.
                FileClose(1)
                FileOpen(1, gInputFile, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                Do While Not EOF(1)
                    DatLine = LineInput(1)
                    ' Each useful line is key,value. Lines of two characters or fewer are skipped.
                    ' A line with no comma (InStr gives 0) or with a comma in the first position
                    ' (no key) is ignored. The value is everything after the first comma, so it
                    ' may hold commas itself. Example: in "txtBarsBack,20" the comma is at 12, so
                    ' the key is the first 11 characters and the value is the last 14 - 12 = 2
                    ' characters, "20".
                    If Len(DatLine) > 2 Then
                        DatLen = InStr(1, DatLine, ",")
                        If DatLen > 1 Then
                            DatKey = Microsoft.VisualBasic.Left(DatLine, DatLen - 1)
                            DatVal = Microsoft.VisualBasic.Right(DatLine, Len(DatLine) - DatLen)
                            ' An empty value leaves the control as it was, so a line such as
                            ' "txtLeg1Min," does not blank the box.
                            If Len(DatVal) > 0 Then
                                Section = " Handle Text Values. "
                                ' Keys must match the control names exactly. An unknown key is
                                ' ignored, and if a key appears twice the later line wins because
                                ' each line is applied in file order.
                                If DatKey = "txtLeg1Min" Then txtLeg1Min.Text = DatVal
                                If DatKey = "txtLeg3Min" Then txtLeg3Min.Text = DatVal
                                If DatKey = "txtLeg3Max" Then txtLeg3Max.Text = DatVal
                                If DatKey = "txtBarsBack" Then txtBarsBack.Text = DatVal
                                Section = " Handle Check Box Values. "
                                ' Check box lines hold the CheckState number that SaveSettings
                                ' writes, "1" for checked and "0" for unchecked. Val gives 0 for
                                ' text that is not a number, so a damaged value unchecks the box
                                ' instead of throwing.
                                If DatKey = "chkEndDownwardWave5" Then chkEndDownwardWave5.CheckState = Val(DatVal)
                                If DatKey = "chkEndUpwardWave5" Then chkEndUpwardWave5.CheckState = Val(DatVal)
                                If DatKey = "chkDownwardWave5Failure" Then chkDownwardWave5Failure.CheckState = Val(DatVal)
                                If DatKey = "chkUpwardWave5Failure" Then chkUpwardWave5Failure.CheckState = Val(DatVal)
                                If DatKey = "chkEndDownwardWave2" Then chkEndDownwardWave2.CheckState = Val(DatVal)
                                If DatKey = "chkEndUpwardWave2" Then chkEndUpwardWave2.CheckState = Val(DatVal)
                                If DatKey = "chkAutoSPLines" Then chkAutoSPLines.CheckState = Val(DatVal)
                            End If
                        End If
                    End If
                Loop
            End If

            Section = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' Rewriting the file straight after reading normalises it: keys missing from an older
            ' file are added with the control's current value. Since SaveSettings opens the same
            ' path for output, it must run only after the loop has finished reading.
            SaveSettings()
        Catch ex As Exception
            ' A failure while reading leaves the controls holding whatever was applied before the
            ' failure. SaveSettings is skipped on that path, so the file on disk is left as it
            ' was.
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        ' This runs outside the Try, so channel 1 is released even when the read or the save
        ' throws part way.
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes every setting as one key,value line, replacing the whole file because OpenMode.Output
    ''' truncates it. The keys are the control names that cmdStartup_Click compares against, so a
    ''' new setting needs a matching line in both routines or it will not survive a restart.
    ''' </summary>
    Public Sub SaveSettings()
        Dim counter As Integer = 0
        Dim counter2 As Integer = 0
        Dim ThisSub As String = "frmElliottWave.SaveSettings"
        Dim Section As String = "dims"
        Dim DatLine As String = ""
        Dim DatKey As String = ""
        Dim DatVal As String = ""
        Dim gOutputFile As String = ""
        Try

            Section = " Save data to Elliott-Wave-Scanner-Settings.txt "
            gOutputFile = gAPF + "\Scanner-Settings\Elliott-Wave-Scanner-Settings.txt"
            ' On startup channel 1 still holds the settings file opened for reading, so it is
            ' closed here before the same path is opened for output; the read and the write never
            ' overlap.
            FileClose(1)
            FileOpen(1, gOutputFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            Section = " Handle Text Values. "
            ' Text values are written exactly as typed. A comma inside one survives the round trip
            ' because the reader splits at the first comma only.
            DatLine = "txtLeg1Min," & txtLeg1Min.Text
            PrintLine(1, DatLine)
            DatLine = "txtLeg3Min," & txtLeg3Min.Text
            PrintLine(1, DatLine)
            DatLine = "txtLeg3Max," & txtLeg3Max.Text
            PrintLine(1, DatLine)
            DatLine = "txtBarsBack," & txtBarsBack.Text
            PrintLine(1, DatLine)
            Section = " Handle Check Box Values. "
            ' Str puts a leading space before non-negative numbers and Trim removes it, so a
            ' checked box writes "chkEndDownwardWave5,1" and an unchecked one writes
            ' "chkEndDownwardWave5,0".
            DatLine = "chkEndDownwardWave5," & Trim(Str(chkEndDownwardWave5.CheckState))
            PrintLine(1, DatLine)
            DatLine = "chkEndUpwardWave5," & Trim(Str(chkEndUpwardWave5.CheckState))
            PrintLine(1, DatLine)
            DatLine = "chkDownwardWave5Failure," & Trim(Str(chkDownwardWave5Failure.CheckState))
            PrintLine(1, DatLine)
            DatLine = "chkUpwardWave5Failure," & Trim(Str(chkUpwardWave5Failure.CheckState))
            PrintLine(1, DatLine)
            DatLine = "chkEndDownwardWave2," & Trim(Str(chkEndDownwardWave2.CheckState))
            PrintLine(1, DatLine)
            DatLine = "chkEndUpwardWave2," & Trim(Str(chkEndUpwardWave2.CheckState))
            PrintLine(1, DatLine)
            DatLine = "chkAutoSPLines," & Trim(Str(chkAutoSPLines.CheckState))
            PrintLine(1, DatLine)
            FileClose(1)
        Catch ex As Exception
            ' If the write fails part way, the file keeps only the lines already printed. The next
            ' startup restores those keys and leaves the other controls at their designer values.
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        ' The channel is closed both inside the Try and here, so it is released on the normal path
        ' and on the error path.
        FileClose(1)
    End Sub

    ''' <summary>
    ''' cmdClose_Click saves by pressing this button, so a change made here also changes what
    ''' happens on close.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Puts back the standard leg limits, bars back and pattern choices without saving them. They
    ''' reach the settings file only when Save or Close runs. Only the two end of wave 5 tests start
    ''' checked. These values differ from the fallbacks that cmdStartScan_Click puts into empty leg
    ''' boxes (5, 50 and 150).
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click
        Dim Section As String
        ' ThisSub is left empty here, so an error reported from this handler names no sub.
        Dim ThisSub As String = ""
        Dim FunctionThatDoesThis As String = ""
        Section = "dims"
        Try

            ClickSound()
            Section = " Handle Text Box Values. "
            txtLeg1Min.Text = "0.01"
            txtLeg3Min.Text = "80"
            txtLeg3Max.Text = "200"
            txtBarsBack.Text = "20"
            Section = " Handle Check Box Values. "
            chkEndDownwardWave5.CheckState = CheckState.Checked
            chkEndUpwardWave5.CheckState = CheckState.Checked
            chkDownwardWave5Failure.CheckState = CheckState.Unchecked
            chkUpwardWave5Failure.CheckState = CheckState.Unchecked
            chkEndDownwardWave2.CheckState = CheckState.Unchecked
            chkEndUpwardWave2.CheckState = CheckState.Unchecked
            chkAutoSPLines.CheckState = CheckState.Unchecked

        Catch ex As Exception
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' This only raises gAbort. The scan reads the flag once per symbol, after Application.DoEvents
    ''' has let this click run, so a stop takes effect at the start of the next symbol, not in the
    ''' middle of one.
    ''' </summary>
    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click
        gAbort = True
    End Sub

    ''' <summary>
    ''' Runs the scan. For each symbol it loads bars, then for each swing size from 30 down to 1 and
    ''' each start bar rr it requests fractals and runs the checked tests in a fixed order: failed
    ''' downward wave 5, failed upward wave 5, end of upward wave 5, end of downward wave 5,
    ''' downward wave 2, upward wave 2. The first test that passes writes its drawing records and
    ''' jumps to FoundPattern, leaving both loops. So each symbol gets at most one chart, taken from
    ''' the largest swing size and smallest rr that match.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click
        Dim LimitValue As Single = 0
        Dim holdZ As Integer = 0
        Dim ChartTitle As String = ""
        Dim FTime As String
        Dim FDate As String
        Dim m As Long
        Dim mm As Integer
        Dim LabelText As String
        Dim LabelPlacement As Single
        Dim ymax As Single = 0
        Dim ymin As Single = 0
        Dim MarkerColor As String = ""
        Dim Marker As String = ""
        Dim XValue1 As Integer = 0, XValue2 As Integer = 0
        Dim YValue1 As Single = 0, YValue2 As Single = 0
        Dim LabelPlacement2 As Single
        Dim qqLeg0Len As Single
        Dim qqLeg1Len As Single
        Dim qqLeg1Min As Single
        Dim qqLeg2Len As Single
        Dim qqLeg3Len As Single
        Dim qqLeg4Len As Single
        Dim qqLeg5Len As Single
        Dim TestValue As Single = 0
        Dim rr As Integer
        Dim SaveChartBars As Integer
        Dim qqLeg3ChangePC As Single = 0
        Dim qqLeg3MaxChangePC As Single = 0

        Dim fi As Integer
        Dim FoundIt As Boolean = False
        Dim bb As Single, qqTestValue As Single
        Dim r2 As Integer = 0
        Dim fstr1 As String = ""
        Dim fstr2 As String = ""
        Dim qqFoundTime As String
        Dim ServerFile As String = ""

        Dim UpVal As Single
        Dim DownVal As Single
        Dim CloseAtFractal As Integer
        Dim FoundUp5 As Boolean = False
        Dim ljj As Integer = 0
        Dim StartSearchFromBar As Integer
        Dim SaveLeftCursorBarTime As Double = 0.0
        Dim x As Single
        Dim y As Single

        Dim Section As String
        Dim ThisSub As String = "frmElliottWave cmdStartScan"
        Dim FunctionThatDoesThis As String
        Section = "dims"
        Dim SwingZ As Integer = 3
        Dim FTimeE As String = ""
        Dim FDateE As String = ""
        Dim FSymbol As String

        Dim DLegHigh As Single = 0
        Dim ULegHigh As Single = 0
        Dim TopChartSymbolArr As String = "exp"
        Dim TopChartMASArr As Integer = 20
        Dim TopChartStart As Integer = 1
        ' Holds the 20-bar exponential average indexed by bar number. It is filled only when a
        ' wave 5 failure test is checked, and only those tests and their average-line output read
        ' it.
        Dim tempTopChartMAArray(2510) As Single
        Dim FoundDownFromUp As Boolean
        ' macd(n) is the MACD value at bar n. It is filled only when a wave 2 test is checked, and
        ' only the two wave 2 tests index it by pivot bar.
        Dim macd(2000) As Single
        Dim z As Integer
        Dim q As Integer
        Dim i As Integer
        Dim qq As String = ""
        Dim gTestfilename As String
        Dim gTestfilename1 As String = ""
        Dim gScanner As String = ""
        Dim lb As String
        Dim aftemp As String
        Dim nn As Integer = 0
        Dim SwingDownAVal As Single, SwingDownBVal As Single, SwingDownCVal As Single, SwingDownDVal As Single, SwingDownEVal As Single
        Dim SwingUpAVal As Single, SwingUpBVal As Single, SwingUpCVal As Single, SwingUpDVal As Single, SwingUpEVal As Single
        Dim tempFractalValue As Single
        Dim TestValueHigh As Single
        Dim ymaxr As Single = 0
        Dim yminr As Single = 0

        Try
            Section = " Initialize Variables. "
            gScanner = "Sample Analyst"
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()
            rr = 1
            lb = vbCrLf
            ' gAbort is cleared only here, before the do1 label. A stop pressed during a repeating
            ' scan therefore ends the repeats instead of being cleared by the next pass.
            gAbort = False
            aftemp = "No Results Found"
            ' Empty leg boxes get fallbacks before any test reads them with Val. txtBarsBack is
            ' not filled here: inside the symbol loop it is held to 1 through 50, and Val of an
            ' empty box is 0, which becomes 1.
            If txtLeg1Min.Text = "" Then txtLeg1Min.Text = "5"
            If txtLeg3Min.Text = "" Then txtLeg3Min.Text = "50"
            If txtLeg3Max.Text = "" Then txtLeg3Max.Text = "150"
        Catch ex As Exception
            ' Errors during this setup are reported but do not stop the handler; control still
            ' reaches do1.
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
' Target of the repeat jump at the end of the handler when RampForm1.chkLoop is checked. Each pass
' clears the chart list and the temporary files again, while the setup above runs only once per
' click.
do1:
        Try
            Section = " Clear frmPatChart.lstSymbols "
            frmPatChart.lstSymbols.Items.Clear()

            Section = " Check to see if a symbol exist "
            ' With no symbols, or an empty first entry, the handler ends at once, before any
            ' temporary file is removed.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then
                Exit Sub
            End If

            Section = " Delete all tempdatap files. "
            ' Dir with vbDirectory returns the folder name when tempdatap exists, compared in
            ' upper case so letter case does not matter. A missing folder is created and an
            ' existing one is emptied. That matters because each match appends to its symbol's
            ' .dat file, so old records would otherwise pile onto new ones.
            FTime = Dir(gAPF & "\tempdatap", vbDirectory)
            If UCase(FTime) <> "TEMPDATAP" Then
                MkDir(gAPF & "\tempdatap")
            Else
                ' Kill with a wildcard throws when nothing matches, so it runs only after Dir has
                ' found at least one file.
                If Dir(gAPF & "\tempdatap\", vbNormal) <> "" Then
                    Kill(gAPF & "\tempdatap\*.*")
                End If
            End If

            Section = " Kill Symbols Found File. "
            FileClose(1)
            ' Removes the results file named after gScannerName in the output folder, so nothing
            ' from an earlier scan is left there.
            FDate = gAPF & "\output\" & gScannerName & ".txt"
            FTime = Dir(FDate, vbNormal)
            If FTime <> "" Then
                Kill(FDate)
            End If

            Section = " Load the symbol array. "
            ' Fills gSymbolArray and gSymbolCount, which the loop below walks from index 1.
            LoadGlobalSymbolsArray()
        Catch ex As Exception
            ' A failure while clearing files or loading symbols is reported, and the symbol loop
            ' below still runs with whatever gSymbolCount holds.
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try
            For m = 1 To gSymbolCount
                ' LoadHistDataArrays, GetUpFractals, GetDownFractals and MakeChart take no
                ' arguments, so the g values set inside this loop are what ties each call to the
                ' current symbol.
                gSymbol = gSymbolArray(m)
                RampForm1.ProgressBar1.Minimum = 0
                RampForm1.ProgressBar1.Maximum = 100
                ' Percent of symbols done. Symbol 50 of 200 gives 50 / 200 * 100 = 25.
                RampForm1.ProgressBar1.Value = m / gSymbolCount * 100
                ServerFile = ""
                Section = " Display the symbol and index number. "
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then
                    frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
                End If
                ' Lets the labels repaint and lets a Stop Scan click run its handler before the
                ' abort check below reads gAbort.
                Application.DoEvents()

                Section = " Check for Abort Command. "
                ' Leaves the whole handler, so the repeat check at the end is skipped. Files and
                ' charts already made for earlier symbols stay in place.
                If gAbort = True Then
                    aftemp = "Scan Stopped"
                    Exit Sub
                End If

                Section = "Initialize Variables"
                ' NumBars starts at 300 for each symbol and is replaced by the zoom width once
                ' fractals are found. FoundPattern and the chart use the value left by the test
                ' that passed.
                Dim NumBars As Integer = 300

                Section = " List of Required Global Values for data call. "
                Section = "GetChartData"
                gSymbolIndex = m
                gCompanyName = ""
                ' gBarsRequested goes in as 1000 and gE as "0". The checks below read both after
                ' the load, so a symbol is skipped only when the load changes gE or sets
                ' gBarsRequested below 300.
                gBarsRequested = 1000
                gPeriod = GetTimeFrame(gSymbol)
                gE = "0"
                LoadHistDataArrays()

                Section = " Skip Symbol if a historical data error was returned. "
                ' A symbol with a load error, or whose gSymbol has become "skipped", goes straight
                ' to NextSymbol1 without running any test.
                If gE <> "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo NextSymbol1
                End If

                Section = " Skip Symbol if less than 300 bars were returned. "
                If gBarsRequested < 300 Then
                    GoTo NextSymbol1
                End If

                Section = " Build the MACD array for the wave 2 tests. "
                ' MACD is the gMACD1-bar simple average of the closes less the gMACD2-bar one, 5
                ' and 34 by default. Only the two wave 2 tests read it.
                If chkEndDownwardWave2.Checked = True Or chkEndUpwardWave2.Checked = True Then
                    ' The loop stops at gBarsRequested - gMACD2 so the longer average never runs
                    ' past the loaded bars. With 1000 bars and gMACD2 = 34 it fills macd(1)
                    ' through macd(966).
                    For mm = 1 To gBarsRequested - gMACD2
                        macd(mm) = GetSimpleMovingAvg(mm, gMACD1, "close") - GetSimpleMovingAvg(mm, gMACD2, "close")
                    Next
                End If

                Section = " Swing Size Loop "
                ' Largest swing size first. Because any pass leaves both loops, a shape found at a
                ' wide swing is kept in preference to the same area seen at a narrower one.
                For SwingZ = 30 To 1 Step -1

                    Section = " Bars Back Loop.  "
                    ' Bars back is held to 1 through 50 and written back into the box, so the user
                    ' sees the value actually used. Val of text that is not a number gives 0,
                    ' which becomes 1.
                    If Val(txtBarsBack.Text) < 1 Then
                        txtBarsBack.Text = "1"
                    End If

                    If Val(txtBarsBack.Text) > 50 Then
                        txtBarsBack.Text = "50"
                    End If

                    ' rr is the bar where the pattern must end. The fractal requests receive it
                    ' through gFractalz, and the tests read H(rr), l(rr) and macd(rr) as the
                    ' latest point of the shape.
                    For rr = 1 To Val(txtBarsBack.Text)

                        Section = " Define the Up Fractal Array. "

                        Section = " Make Up Fractal Array Request. "
                        ' The code below reads gUpFractalCount, gUFBar and gUFVal after this call.
                        ' Bar numbers grow with age: each test treats higher-numbered pivots as
                        ' earlier points and labels its waves from the highest bar number down
                        ' toward rr.
                        gSwingSize = SwingZ
                        gFractalz = rr
                        gFractal1RightBarBarsRequired = 1
                        gNumFractalsRequred = 10
                        GetUpFractals()
                        ' gNumFractalsRequred is set to 10 just above, so the 359 escape is not
                        ' taken here. With fewer than 10 up fractals, Continue For moves on to the
                        ' next rr, not the next swing size.
                        If gNumFractalsRequred <> 359 Then '359 = ignore the requirement
                            If gUpFractalCount < gNumFractalsRequred Then Continue For
                        End If

                        Section = " Make Down Fractal Array Request. "
                        ' The swing size and start bar are set again so the down search uses the
                        ' same ones as the up search. Afterwards gDownFractalCount, gDFBar and
                        ' gDFVal are read the same way as their up counterparts.
                        gSwingSize = SwingZ
                        gFractalz = rr
                        gFractal1RightBarBarsRequired = 1
                        gNumFractalsRequred = 10
                        GetDownFractals()
                        If gNumFractalsRequred <> 359 Then '359 = ignore the requirement
                            If gDownFractalCount < gNumFractalsRequred Then Continue For
                        End If

                        Section = " Set the Zoom Bar. "
                        ' The chart window must reach past the fifth pivot on either side. With
                        ' gUFBar(5) = 80 and gDFBar(5) = 95, NumBars becomes 105; any result under
                        ' 100 is raised to 100.
                        NumBars = gUFBar(5) + 10
                        If NumBars < gDFBar(5) + 10 Then NumBars = gDFBar(5) + 10
                        If NumBars < 100 Then NumBars = 100

                        Section = " Create a 20 EMA Line. "
                        ' The 20-bar average is needed only by the two wave 5 failure tests, so it
                        ' is not built when neither is checked.
                        If chkUpwardWave5Failure.Checked = True Or chkDownwardWave5Failure.Checked = True Then
                            Section = " Calculate the 20 bar Exponetial MA Array "
                            TopChartSymbolArr = "exp"
                            TopChartMASArr = 20
                            ' The start passed is gBarsRequested minus the period; with 1000 bars
                            ' that is 980. The first 980 entries of gMovingAverageArray are then
                            ' copied so the tests can look up the average by bar number.
                            TopChartStart = gBarsRequested - TopChartMASArr
                            GetMovingAverageArray(TopChartStart, TopChartMASArr, TopChartSymbolArr, "close")
                            For mm = 1 To TopChartStart
                                tempTopChartMAArray(mm) = gMovingAverageArray(mm)
                            Next
                        End If

                        ' Failed downward wave 5. From oldest to newest the pivots are wave 0 at
                        ' gUFBar(3), 1 at gDFBar(2), 2 at gUFBar(2), 3 at gDFBar(1) and 4 at
                        ' gUFBar(1). Wave 5 must then fail to make a lower low than wave 3, and a
                        ' later bar must rise above the wave 4 high. Each failed rule sets FoundIt
                        ' to False and jumps past the block to the next test for the same rr.
                        If chkDownwardWave5Failure.Checked = True Then
                            FoundIt = True
                            Section = " Failed Downward Wave 5  Check the fractal order. "
                            ' Each down pivot must lie on or between its two neighbouring up
                            ' pivots by bar number, which forces the up and down fractals to
                            ' alternate; equal bar numbers pass.
                            If gDFBar(1) > gUFBar(2) Or gDFBar(1) < gUFBar(1) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3
                            If gDFBar(2) > gUFBar(3) Or gDFBar(2) < gUFBar(2) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3
                            If gDFBar(3) > gUFBar(4) Or gDFBar(3) < gUFBar(3) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5  Check the Length of Leg1. "
                            ' Leg 1 runs from the wave 0 high to the wave 1 low and must be at
                            ' least txtLeg1Min percent of that high. Example: gUFVal(3) = 100 and
                            ' gDFVal(2) = 90 give a leg of 10, which is 10 percent and passes the
                            ' 0.01 default.
                            qqLeg1Len = gUFVal(3) - gDFVal(2)
                            qqLeg1Min = qqLeg1Len / gUFVal(3) * 100
                            If qqLeg1Min < Val(txtLeg1Min.Text) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5  Check the Leg3 to Leg1 ratio. "
                            ' Leg 3, from the wave 2 high to the wave 3 low, must be between
                            ' txtLeg3Min and txtLeg3Max percent of leg 1. With gUFVal(2) = 96 and
                            ' gDFVal(1) = 84 it is 12, or 120 percent of 10, inside the 80 to 200
                            ' defaults. qqLeg3ChangePC is reused for each ratio after this one.
                            qqLeg3Len = gUFVal(2) - gDFVal(1)
                            qqLeg3ChangePC = qqLeg3Len / qqLeg1Len * 100
                            If qqLeg3ChangePC < Val(txtLeg3Min.Text) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3
                            If qqLeg3ChangePC > Val(txtLeg3Max.Text) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5  Check the Leg2 to Leg1 ratio. "
                            ' Leg 2, the wave 2 bounce, may retrace at most 75 percent of leg 1.
                            ' In the example 96 - 90 = 6 is 60 percent of 10 and passes.
                            qqLeg2Len = gUFVal(2) - gDFVal(2)
                            qqLeg3ChangePC = qqLeg2Len / qqLeg1Len * 100
                            If qqLeg3ChangePC > 75 Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5  Check the Leg4 to Leg3 ratio. "
                            ' Leg 4 may retrace at most 99 percent of leg 3 in this test, against
                            ' 90 in the upward tests. With gUFVal(1) = 90 the leg is 6, half of
                            ' 12.
                            qqLeg4Len = gUFVal(1) - gDFVal(1)
                            qqLeg3ChangePC = qqLeg4Len / qqLeg3Len * 100
                            If qqLeg3ChangePC > 99 Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5  Check that leg2 pulled above leg1. "
                            ' Both bounces must also climb at least 15 percent of the leg they
                            ' follow. In the example 90 + 0.15 * 10 = 91.5 is below 96, and 84 +
                            ' 0.15 * 12 = 85.8 is below 90, so both pass.
                            If gUFVal(2) < gDFVal(2) + 0.15 * qqLeg1Len Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3
                            Section = " Failed Downward Wave 5  Check that leg4 pulled above leg3. "
                            If gUFVal(1) < gDFVal(1) + 0.15 * qqLeg3Len Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5  Find the length of leg 0. "
                            qqLeg0Len = gUFVal(3) - gDFVal(3)

                            Section = " Failed Downward Wave 5  Is it starting at a local High point. "
                            ' Wave 0 must be the higher of the two oldest up pivots; gUFVal(4)
                            ' above gUFVal(3) rejects the shape.
                            If gUFVal(4) > gUFVal(3) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5   Was wave 5 confirmed by trading below wave 3. "
                            FoundDownFromUp = False
                            ' Any bar from just after wave 4 up to rr with an l under the wave 3
                            ' low means wave 5 did make a lower low, so the shape is not a
                            ' failure.
                            For z = gUFBar(1) - 1 To rr Step -1
                                If l(z) < gDFVal(1) Then
                                    FoundDownFromUp = True
                                End If
                            Next
                            If FoundDownFromUp = True Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5. Has the failed wave 5 gone above wave 4 to confirm the failier. "
                            CloseAtFractal = 0
                            FoundDownFromUp = False

                            ' Scanning forward in time from wave 4, the first bar whose H exceeds
                            ' the wave 4 high confirms the failure. Its number goes into
                            ' CloseAtFractal and the scan stops there. If no bar does this before
                            ' rr, the shape is rejected.
                            For z = gUFBar(1) - 1 To rr Step -1
                                If H(z) > gUFVal(1) Then
                                    FoundDownFromUp = True : CloseAtFractal = z
                                    GoTo DoneLookingWave5Failier1
                                End If
                            Next
                            FoundIt = False : GoTo DoneLookingDCZoomTPoint3
DoneLookingWave5Failier1:
                            Section = " Failed Downward Wave 5  Check the Close below the 20 bar MA. "
                            FoundDownFromUp = False
                            ' At least one bar from wave 4 through CloseAtFractal must have C
                            ' under the 20-bar average and be followed, within that span, by a bar
                            ' with a lower l. fi ends on the last such lower bar found and is the
                            ' starting point for the search below.
                            For z = gUFBar(1) To CloseAtFractal Step -1
                                If C(z) < tempTopChartMAArray(z) Then
                                    For r2 = z - 1 To CloseAtFractal Step -1
                                        If l(r2) < l(z) Then
                                            FoundDownFromUp = True
                                            fi = r2
                                        End If
                                    Next
                                End If
                            Next
                            If FoundDownFromUp = False Then FoundIt = False : GoTo DoneLookingDCZoomTPoint3

                            Section = " Failed Downward Wave 5    Find the Failed Wave 5 Bar. "
                            ' fi then moves to the lowest l between wave 4 and CloseAtFractal;
                            ' because the test is a strict less than, the bar already held is kept
                            ' when lows tie. This bar is drawn and labelled as wave 5.
                            For z = gUFBar(1) - 1 To CloseAtFractal Step -1
                                If l(z) < l(fi) Then fi = z
                            Next

                            If FoundIt = True Then
                                ' FoundIt can only be True here because every failed rule jumped
                                ' away. fstr1 names CloseAtFractal, the confirming bar, not the
                                ' wave 5 bar, and becomes the chart subheading at FoundPattern.
                                fstr1 = "End of Failed Downward Wave 5 on Bar " & Trim(Str(CloseAtFractal))

                                Section = " Failed Downward Wave 5  Calculate the Failed Downward Wave 5 label offset. "
                                ' Label offsets scale with the spread of H and l over the first
                                ' NumBars bars. A top of 120 and bottom of 70 give a spread of 50,
                                ' so LabelPlacement is -0.5, used under lows, and LabelPlacement2
                                ' is 4.5, used over highs. ymin starts at 32000 so the first l
                                ' replaces it.
                                ymax = 0
                                ymin = 32000
                                For q = 1 To NumBars
                                    If H(q) > ymax Then ymax = H(q)
                                    If l(q) < ymin Then ymin = l(q)
                                Next
                                LabelPlacement = -(ymax - ymin) * 0.01
                                LabelPlacement2 = (ymax - ymin) * 0.09
                                Section = " Write End Failed Downward Wave 5 data to Symbol.dat file."
                                ' The symbol passes through FileNameEncode before becoming the
                                ' file name, as it does at FoundPattern, so both write to the same
                                ' .dat file. Append mode adds these records to any already in the
                                ' file.
                                qq = FileNameEncode(gSymbolArray(m))
                                gTestfilename = gAPF + "\tempdatap\" + qq + ".dat"
                                FileClose(1)
                                FileOpen(1, gTestfilename, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                                FoundIt = True
                                Section = "  Failed  Downward Wave 5   Failure Marker line 1. "
                                Marker = "solid"
                                ' MarkerColor is a string, so the Integer from ToArgb is turned
                                ' into its decimal text before it goes into the record.
                                MarkerColor = (System.Drawing.Color.Red.ToArgb)
                                XValue1 = gUFBar(1)
                                YValue1 = gUFVal(1)
                                XValue2 = CloseAtFractal
                                YValue2 = gUFVal(1)
                                ' A line record reads: line, color, style, first bar, first value,
                                ' second bar, second value, 0, ending with a comma. Bars are
                                ' written as whole numbers and values with ten decimals.
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                ' Red marker 1 runs flat at the wave 4 high from wave 4 to the
                                ' confirming bar. Marker 2 runs straight up at the confirming bar,
                                ' from half of LabelPlacement2 above its H to ymax, the top of the
                                ' spread.
                                Section = "  Failed  Downward Wave 5   Failure Marker line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Red.ToArgb)
                                XValue1 = CloseAtFractal
                                YValue1 = H(CloseAtFractal) + LabelPlacement2 / 2
                                XValue2 = CloseAtFractal
                                YValue2 = ymax
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)

                                ' The five black lines join the pivots from newest to oldest: wave
                                ' 5 at fi, then waves 4, 3, 2 and 1, ending at wave 0.
                                Section = " Failed Downward Wave 5 line 1. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = fi
                                YValue1 = l(fi)
                                XValue2 = gUFBar(1)
                                YValue2 = gUFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1)
                                YValue1 = gUFVal(1)
                                XValue2 = gDFBar(1)
                                YValue2 = gDFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 line 3. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1)
                                YValue1 = gDFVal(1)
                                XValue2 = gUFBar(2)
                                YValue2 = gUFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 line 4. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2)
                                YValue1 = gUFVal(2)
                                XValue2 = gDFBar(2)
                                YValue2 = gDFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)

                                Section = " Failed Downward Wave 5 line 5. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2)
                                YValue1 = gDFVal(2)
                                XValue2 = gUFBar(3)
                                YValue2 = gUFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)

                                Section = " Failed Downward Wave 5 text 0. "
                                ' A charttext record reads: color, label, bar, value, "nul", "
                                ' nul", 0, ending with a comma. Each label sits two bar numbers
                                ' past its pivot. Labels on highs are raised by LabelPlacement2,
                                ' and labels on lows are moved down by the negative
                                ' LabelPlacement.
                                LabelText = "0"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(3) + 2
                                YValue1 = (gUFVal(3) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 text 1. "
                                LabelText = "1"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2) + 2
                                YValue1 = (gDFVal(2) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 text 2. "
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2) + 2
                                YValue1 = (gUFVal(2) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 text 3. "
                                LabelText = "3"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1) + 2
                                YValue1 = (gDFVal(1) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 text 4. "
                                LabelText = "4"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1) + 2
                                YValue1 = (gUFVal(1) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed Downward Wave 5 text 5. "
                                LabelText = "5"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = fi + 2
                                YValue1 = (l(fi) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                FileClose(1)

                                Section = " Failed Downward Wave 5 - Output the MA Line. "
                                ' The average is also written to its own file beside the .dat
                                ' file: a title line, the type "line", the gray color, then one
                                ' value per bar starting at bar 1. OpenMode.Output replaces any
                                ' earlier file for this symbol. A NumBars of 100 writes 150
                                ' values.
                                gTestfilename1 = gAPF & "\tempdatap\" & qq & "-TopChartLine-1.txt"
                                FileClose(1)
                                FileOpen(1, gTestfilename1, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                                PrintLine(1, "Moving Average Line")
                                PrintLine(1, "line")
                                PrintLine(1, CStr(System.Drawing.Color.Gray.ToArgb))
                                For i = 1 To NumBars * 1.5
                                    PrintLine(1, Format(tempTopChartMAArray(i), "0.0000000000"))
                                Next
                                FileClose(1)

                                ' Jumps out of both the rr and SwingZ loops to FoundPattern, so no
                                ' later test and no smaller swing size is tried for this symbol.
                                GoTo FoundPattern
                            End If
                        End If
' Each test ends at its own label, which is also where the next test starts, so every checked test
' runs in turn for the same swing size and rr until one passes.
DoneLookingDCZoomTPoint3:

                        ' Failed upward wave 5 mirrors the downward test with highs and lows
                        ' swapped. Wave 0 is the low at gDFBar(3), and waves 1 to 4 are gUFBar(2),
                        ' gDFBar(2), gUFBar(1) and gDFBar(1). Price must fall below the wave 4 low
                        ' without wave 5 first making a higher high than wave 3.
                        If chkUpwardWave5Failure.Checked = True Then

                            FoundIt = True
                            Section = " Failed Upward Wave 5  Check the fractal order. "
                            If gUFBar(1) > gDFBar(2) Or gUFBar(1) < gDFBar(1) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3
                            If gUFBar(2) > gDFBar(3) Or gUFBar(2) < gDFBar(2) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3
                            If gUFBar(3) > gDFBar(4) Or gUFBar(3) < gDFBar(3) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave 5  Check the Length of Leg1. "
                            ' Leg 1 is measured from the wave 0 low up to the wave 1 high, as a
                            ' percent of that high. gUFVal(2) = 110 and gDFVal(3) = 100 give a leg
                            ' of 10, about 9.1 percent.
                            qqLeg1Len = gUFVal(2) - gDFVal(3)
                            qqLeg1Min = qqLeg1Len / gUFVal(2) * 100
                            If qqLeg1Min < Val(txtLeg1Min.Text) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave 5  Check the Leg3 to Leg1 ratio. "
                            qqLeg3Len = gUFVal(1) - gDFVal(2)
                            qqLeg3ChangePC = qqLeg3Len / qqLeg1Len * 100
                            If qqLeg3ChangePC < Val(txtLeg3Min.Text) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3
                            If qqLeg3ChangePC > Val(txtLeg3Max.Text) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave 5  Check the Leg2 to Leg1 ratio. "
                            qqLeg2Len = gUFVal(2) - gDFVal(2)
                            qqLeg3ChangePC = qqLeg2Len / qqLeg1Len * 100
                            If qqLeg3ChangePC > 75 Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave 5  Check the Leg4 to Leg3 ratio. "
                            qqLeg4Len = gUFVal(1) - gDFVal(1)
                            qqLeg3ChangePC = qqLeg4Len / qqLeg3Len * 100
                            ' Leg 4 may retrace up to 90 percent of leg 3 here, against 99 in the
                            ' downward failure test.
                            If qqLeg3ChangePC > 90 Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave 5  Check that leg2 pulled below leg1. "
                            ' These bounce checks are written against the pivots directly. Wave 2
                            ' must end at least 15 percent of leg 1 below wave 1, and wave 4 at
                            ' least 15 percent of leg 3 below wave 3. With wave 1 at 110 and leg 1
                            ' of 10, wave 2 must be 108.5 or lower.
                            If gDFVal(2) > gUFVal(2) - 0.15 * (gUFVal(2) - gDFVal(3)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3
                            Section = " Failed Upward Wave 5  Check that leg4 pulled below leg3. "
                            If gDFVal(1) > gUFVal(1) - 0.15 * (gUFVal(1) - gDFVal(2)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave 5  Find the length of leg 0. "
                            qqLeg0Len = gUFVal(3) - gDFVal(3)

                            Section = " Failed Upward Wave 5  Is it starting at a local low point. "
                            ' Wave 0 must be the lower of the two oldest down pivots; gDFVal(4)
                            ' below gDFVal(3) rejects the shape.
                            If gDFVal(4) < gDFVal(3) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3


                            Section = " Failed Upward Wave 5   Was wave 5 confirmed by trading above wave 3. "
                            FoundDownFromUp = False
                            ' Any H above the wave 3 high after wave 4 means wave 5 made a higher
                            ' high, so the shape is not a failure.
                            For z = gDFBar(1) - 1 To rr Step -1
                                If H(z) > gUFVal(1) Then
                                    FoundDownFromUp = True
                                End If
                            Next
                            If FoundDownFromUp = True Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave 5. Has the failed wave 5 dropped below wave 4 to confirm the failier. "
                            CloseAtFractal = 0
                            FoundDownFromUp = False

                            ' The first bar after wave 4 whose l falls under the wave 4 low
                            ' becomes CloseAtFractal. If no bar does this before rr, the shape is
                            ' rejected.
                            For z = gDFBar(1) - 1 To rr Step -1
                                If l(z) < gDFVal(1) Then
                                    FoundDownFromUp = True : CloseAtFractal = z
                                    GoTo DoneLookingWave5Failier2
                                End If
                            Next
                            FoundIt = False : GoTo DoneLookingUCZoomTPoint3
DoneLookingWave5Failier2:
                            Section = " Failed Upward Wave 5  Check the Close above the 20 bar MA. "
                            FoundDownFromUp = False
                            ' Mirror of the downward average check: a bar with C above the 20-bar
                            ' average must be followed, inside the span, by a bar with a higher H,
                            ' and fi takes the last such later bar found.
                            For z = gDFBar(1) To CloseAtFractal Step -1
                                If C(z) > tempTopChartMAArray(z) Then
                                    For r2 = z - 1 To CloseAtFractal Step -1
                                        If H(r2) > H(z) Then
                                            FoundDownFromUp = True
                                            fi = r2
                                        End If
                                    Next
                                End If
                            Next
                            If FoundDownFromUp = False Then FoundIt = False : GoTo DoneLookingUCZoomTPoint3

                            Section = " Failed Upward Wave5    Find the Failed Wave 5 Bar. "
                            ' fi moves to the highest H from wave 4 through CloseAtFractal; that
                            ' bar is drawn and labelled as wave 5.
                            For z = gDFBar(1) - 1 To CloseAtFractal Step -1
                                If H(z) > H(fi) Then fi = z
                            Next

                            If FoundIt = True Then
                                fstr1 = "Failed Upward Wave 5 on Bar " & Trim(Str(CloseAtFractal))


                                Section = " Failed  Upward Wave Calculate the wave label offset. "
                                ymax = 0
                                ymin = 32000
                                For q = 1 To NumBars
                                    If H(q) > ymax Then ymax = H(q)
                                    If l(q) < ymin Then ymin = l(q)
                                Next
                                LabelPlacement = -(ymax - ymin) * 0.01
                                LabelPlacement2 = (ymax - ymin) * 0.09

                                Section = "Write Failed Upward Wave 5 data to Symbol.dat file."
                                qq = FileNameEncode(gSymbolArray(m))
                                gTestfilename = gAPF + "\tempdatap\" + qq + ".dat"
                                FileClose(1)
                                FileOpen(1, gTestfilename, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                                FoundIt = True
                                Section = "  Failed  Upward Wave 5   Failure Marker line 1. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Red.ToArgb)
                                XValue1 = gDFBar(1)
                                YValue1 = gDFVal(1)
                                XValue2 = CloseAtFractal
                                YValue2 = gDFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = "  Failed  Upward Wave 5   Failure Marker line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Red.ToArgb)
                                XValue1 = CloseAtFractal
                                ' Marker 2 hangs down at the confirming bar, starting two label
                                ' offsets under its l and ending at ymin, the bottom of the
                                ' spread. LabelPlacement is negative, so adding it moves the point
                                ' down.
                                YValue1 = l(CloseAtFractal) + 2 * LabelPlacement
                                XValue2 = CloseAtFractal
                                YValue2 = ymin
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 line 1. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = fi
                                YValue1 = H(fi)
                                XValue2 = gDFBar(1)
                                YValue2 = gDFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1)
                                YValue1 = gDFVal(1)
                                XValue2 = gUFBar(1)
                                YValue2 = gUFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 line 3. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1)
                                YValue1 = gUFVal(1)
                                XValue2 = gDFBar(2)
                                YValue2 = gDFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 line 4. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2)
                                YValue1 = gDFVal(2)
                                XValue2 = gUFBar(2)
                                YValue2 = gUFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 line 5. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2)
                                YValue1 = gUFVal(2)
                                XValue2 = gDFBar(3)
                                YValue2 = gDFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 text 0. "
                                LabelText = "0"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(3) + 2
                                YValue1 = (gDFVal(3) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 text 1. "
                                LabelText = "1"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2) + 2
                                YValue1 = (gUFVal(2) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 text 2. "
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2) + 2
                                YValue1 = (gDFVal(2) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 text 3. "
                                LabelText = "3"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1) + 2
                                YValue1 = (gUFVal(1) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 text 4. "
                                LabelText = "4"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1) + 2
                                YValue1 = (gDFVal(1) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Failed  Upward Wave 5 text 5. "
                                LabelText = "5"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = fi + 2
                                ' The wave 5 label goes above the H at fi, while the downward
                                ' failure test places it under the low.
                                YValue1 = (H(fi) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                FileClose(1)

                                Section = " M - Output the MA Line. "
                                gTestfilename1 = gAPF & "\tempdatap\" & qq & "-TopChartLine-1.txt"
                                FileClose(1)
                                FileOpen(1, gTestfilename1, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                                PrintLine(1, "Moving Average Line")
                                PrintLine(1, "line")
                                PrintLine(1, CStr(System.Drawing.Color.Gray.ToArgb))
                                For i = 1 To NumBars * 1.5
                                    PrintLine(1, Format(tempTopChartMAArray(i), "0.0000000000"))
                                Next
                                FileClose(1)

                                GoTo FoundPattern
                            End If
                        End If
DoneLookingUCZoomTPoint3:

                        ' End of upward wave 5 uses the same pivot order and leg 1 to 4 rules as
                        ' the failed upward test, but wave 5 ends at rr itself. H(rr) must rise at
                        ' least 60 percent of leg 1 above the wave 4 low, must not be under the
                        ' wave 3 high, and leg 5 must be no longer than leg 3.
                        If chkEndUpwardWave5.Checked = True Then

                            FoundIt = True
                            Section = " Upward Wave 5 Check the fractal order. "
                            If gUFBar(1) > gDFBar(2) Or gUFBar(1) < gDFBar(1) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4
                            If gUFBar(2) > gDFBar(3) Or gUFBar(2) < gDFBar(2) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4
                            If gUFBar(3) > gDFBar(4) Or gUFBar(3) < gDFBar(3) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Check the Length of Leg1. "
                            qqLeg1Len = gUFVal(2) - gDFVal(3)
                            qqLeg1Min = qqLeg1Len / gUFVal(2) * 100
                            If qqLeg1Min < Val(txtLeg1Min.Text) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Check the Leg3 to Leg1 ratio. "
                            qqLeg3Len = gUFVal(1) - gDFVal(2)
                            qqLeg3ChangePC = qqLeg3Len / qqLeg1Len * 100
                            If qqLeg3ChangePC < Val(txtLeg3Min.Text) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4
                            If qqLeg3ChangePC > Val(txtLeg3Max.Text) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Check the Leg2 to Leg1 ratio. "
                            qqLeg2Len = gUFVal(2) - gDFVal(2)
                            qqLeg3ChangePC = qqLeg2Len / qqLeg1Len * 100
                            If qqLeg3ChangePC > 75 Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Check the Leg4 to Leg3 ratio. "
                            qqLeg4Len = gUFVal(1) - gDFVal(1)
                            qqLeg3ChangePC = qqLeg4Len / qqLeg3Len * 100
                            If qqLeg3ChangePC > 90 Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Check the Leg5 to Leg1 ratio. "
                            ' Example: gDFVal(1) = 104 and H(rr) = 111 give leg 5 = 7. With leg 1
                            ' of 10 that is 70 percent, which clears the 60 percent floor.
                            qqLeg5Len = H(rr) - gDFVal(1)
                            qqLeg3ChangePC = qqLeg5Len / qqLeg1Len * 100
                            If qqLeg3ChangePC < 60 Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Check that leg2 pulled below leg1. "
                            If gDFVal(2) > gUFVal(2) - 0.15 * (gUFVal(2) - gDFVal(3)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4
                            Section = " Upward Wave 5 Check that leg4 pulled below leg3. "
                            If gDFVal(1) > gUFVal(1) - 0.15 * (gUFVal(1) - gDFVal(2)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Find the length of leg 0. "
                            qqLeg0Len = gUFVal(3) - gDFVal(3)

                            Section = " Upward Wave 5 Is it starting at a local low point. "
                            If gDFVal(4) < gDFVal(3) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Is it the length of leg5 less than the length of leg3."
                            ' Wave 5 may not be longer than wave 3; equal lengths pass.
                            If qqLeg3Len < qqLeg5Len Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Is the end of leg5 below the end of leg 3. "
                            ' The end of wave 5 must reach the wave 3 high; H(rr) below gUFVal(1)
                            ' rejects the shape.
                            If H(rr) < gUFVal(1) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4

                            Section = " Upward Wave 5 Check for highs between z and gDFBar(1) to be too high. "
                            ' Walks from rr back to the wave 4 low, keeping the highest H and its
                            ' bar as the drawn top of wave 5. Any bar more than a third of leg 5
                            ' above H(rr) rejects the shape: with H(rr) = 111 and leg 5 = 7 the
                            ' ceiling is 111 + 2.31 = 113.31.
                            qqTestValue = H(rr)
                            StartSearchFromBar = rr
                            For z = rr To gDFBar(1)
                                If H(z) > qqTestValue Then
                                    qqTestValue = H(z)
                                    StartSearchFromBar = z
                                End If
                                If H(z) > H(rr) + 0.33 * qqLeg5Len Then FoundIt = False : GoTo DoneLookingUCZoomTPoint4
                            Next

                            If FoundIt = True Then

                                ' Unlike the failure tests, this heading carries no bar number.
                                fstr1 = "End of Upward Wave 5"

                                Section = " Upward Wave 5 Calculate the wave label offset. "
                                ymax = 0
                                ymin = 32000
                                For q = 1 To NumBars
                                    If H(q) > ymax Then ymax = H(q)
                                    If l(q) < ymin Then ymin = l(q)
                                Next
                                LabelPlacement = -(ymax - ymin) * 0.01
                                LabelPlacement2 = (ymax - ymin) * 0.09

                                Section = " Upward Wave 5 Write End Wave 5 data to Symbol.dat file."
                                qq = FileNameEncode(gSymbolArray(m))
                                gTestfilename = gAPF + "\tempdatap\" + qq + ".dat"
                                FileClose(1)
                                FileOpen(1, gTestfilename, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                                FoundIt = True

                                Section = " Upward wave 5 line 1. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = StartSearchFromBar
                                YValue1 = qqTestValue
                                XValue2 = gDFBar(1)
                                YValue2 = gDFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1)
                                YValue1 = gDFVal(1)
                                XValue2 = gUFBar(1)
                                YValue2 = gUFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 line 3. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1)
                                YValue1 = gUFVal(1)
                                XValue2 = gDFBar(2)
                                YValue2 = gDFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 line 4. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2)
                                YValue1 = gDFVal(2)
                                XValue2 = gUFBar(2)
                                YValue2 = gUFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 line 5. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2)
                                YValue1 = gUFVal(2)
                                XValue2 = gDFBar(3)
                                YValue2 = gDFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 text 0. "
                                LabelText = "0"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(3) + 2
                                YValue1 = (gDFVal(3) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 text 1. "
                                LabelText = "1"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2) + 2
                                YValue1 = (gUFVal(2) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 text 2. "
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2) + 2
                                YValue1 = (gDFVal(2) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 text 3. "
                                LabelText = "3"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1) + 2
                                YValue1 = (gUFVal(1) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 text 4. "
                                LabelText = "4"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1) + 2
                                YValue1 = (gDFVal(1) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 5 text 5. "
                                LabelText = "5"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = StartSearchFromBar + 2
                                YValue1 = (qqTestValue + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                FileClose(1)

                                GoTo FoundPattern
                            End If
                        End If
DoneLookingUCZoomTPoint4:

                        ' End of downward wave 5 mirrors the upward test. Leg 5 runs from the wave
                        ' 4 high down to l(rr) and must be at least 60 percent of leg 1 and no
                        ' longer than leg 3. l(rr) must not be above the wave 3 low, and leg 4 may
                        ' retrace up to 99 percent of leg 3.
                        If chkEndDownwardWave5.Checked = True Then

                            FoundIt = True
                            Section = "Downward Wave 5  Check the fractal order. "
                            If gDFBar(1) > gUFBar(2) Or gDFBar(1) < gUFBar(1) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5
                            If gDFBar(2) > gUFBar(3) Or gDFBar(2) < gUFBar(2) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5
                            If gDFBar(3) > gUFBar(4) Or gDFBar(3) < gUFBar(3) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Check the Length of Leg1. "
                            qqLeg1Len = gUFVal(3) - gDFVal(2)
                            qqLeg1Min = qqLeg1Len / gUFVal(3) * 100
                            If qqLeg1Min < Val(txtLeg1Min.Text) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Check the Leg3 to Leg1 ratio. "
                            qqLeg3Len = gUFVal(2) - gDFVal(1)
                            qqLeg3ChangePC = qqLeg3Len / qqLeg1Len * 100
                            If qqLeg3ChangePC < Val(txtLeg3Min.Text) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5
                            If qqLeg3ChangePC > Val(txtLeg3Max.Text) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Check the Leg2 to Leg1 ratio. "
                            qqLeg2Len = gUFVal(2) - gDFVal(2)
                            qqLeg3ChangePC = qqLeg2Len / qqLeg1Len * 100
                            If qqLeg3ChangePC > 75 Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Check the Leg4 to Leg3 ratio. "
                            qqLeg4Len = gUFVal(1) - gDFVal(1)
                            qqLeg3ChangePC = qqLeg4Len / qqLeg3Len * 100
                            If qqLeg3ChangePC > 99 Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Check the Leg5 to Leg1 ratio. "
                            ' Example: gUFVal(1) = 90 and l(rr) = 82 give leg 5 = 8, which is 80
                            ' percent of a leg 1 of 10.
                            qqLeg5Len = gUFVal(1) - l(rr)
                            qqLeg3ChangePC = qqLeg5Len / qqLeg1Len * 100
                            If qqLeg3ChangePC < 60 Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Check that leg2 pulled above leg1. "
                            If gUFVal(2) < gDFVal(2) + 0.15 * qqLeg1Len Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5
                            Section = "Downward Wave 5  Check that leg4 pulled above leg3. "
                            If gUFVal(1) < gDFVal(1) + 0.15 * qqLeg3Len Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Find the length of leg 0. "
                            qqLeg0Len = gUFVal(3) - gDFVal(3)

                            Section = "Downward Wave 5  Is it starting at a local High point. "
                            If gUFVal(4) > gUFVal(3) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Is it the length of leg5 less than the length of leg3."
                            If qqLeg3Len < qqLeg5Len Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5 Is the end of leg5 above the end of leg 3. "
                            If l(rr) > gDFVal(1) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5

                            Section = "Downward Wave 5  Check for lows between z and gUFBar(1) to be too low. "
                            ' Walks from rr back to the wave 4 high, keeping the lowest l as the
                            ' drawn bottom of wave 5. Any bar more than a third of leg 5 under
                            ' l(rr) rejects the shape: with l(rr) = 82 and leg 5 = 8 the floor is
                            ' 82 - 2.64 = 79.36.
                            qqTestValue = l(rr)
                            StartSearchFromBar = rr
                            For z = rr To gUFBar(1)
                                If l(z) < qqTestValue Then
                                    qqTestValue = l(z)
                                    StartSearchFromBar = z
                                End If
                                If l(z) < l(rr) - 0.33 * qqLeg5Len Then FoundIt = False : GoTo DoneLookingDCZoomTPoint5
                            Next

                            If FoundIt = True Then

                                fstr1 = "End of Downward Wave 5"

                                Section = "Downward Wave 5  Calculate the downward wave 5 label offset. "
                                ymax = 0
                                ymin = 32000
                                For q = 1 To NumBars
                                    If H(q) > ymax Then ymax = H(q)
                                    If l(q) < ymin Then ymin = l(q)
                                Next
                                LabelPlacement = -(ymax - ymin) * 0.01
                                LabelPlacement2 = (ymax - ymin) * 0.09

                                Section = " Write End Downward Wave 5 data to Symbol.dat file."
                                qq = FileNameEncode(gSymbolArray(m))
                                gTestfilename = gAPF + "\tempdatap\" + qq + ".dat"
                                FileClose(1)
                                FileOpen(1, gTestfilename, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                                FoundIt = True

                                Section = " downward wave 5 line 1. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = StartSearchFromBar
                                YValue1 = qqTestValue
                                XValue2 = gUFBar(1)
                                YValue2 = gUFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1)
                                YValue1 = gUFVal(1)
                                XValue2 = gDFBar(1)
                                YValue2 = gDFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 line 3. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1)
                                YValue1 = gDFVal(1)
                                XValue2 = gUFBar(2)
                                YValue2 = gUFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 line 4. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2)
                                YValue1 = gUFVal(2)
                                XValue2 = gDFBar(2)
                                YValue2 = gDFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 line 5. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2)
                                YValue1 = gDFVal(2)
                                XValue2 = gUFBar(3)
                                YValue2 = gUFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 text 0. "
                                LabelText = "0"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(3) + 2
                                YValue1 = (gUFVal(3) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 text 1. "
                                LabelText = "1"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2) + 2
                                YValue1 = (gDFVal(2) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 text 2. "
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2) + 2
                                YValue1 = (gUFVal(2) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 text 3. "
                                LabelText = "3"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1) + 2
                                YValue1 = (gDFVal(1) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 text 4. "
                                LabelText = "4"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1) + 2
                                YValue1 = (gUFVal(1) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 5 text 5. "
                                LabelText = "5"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = StartSearchFromBar + 2
                                ' The wave 5 label goes under the low found by the walk, using the
                                ' negative LabelPlacement.
                                YValue1 = (qqTestValue + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                FileClose(1)

                                GoTo FoundPattern
                            End If
                        End If
DoneLookingDCZoomTPoint5:

                        ' End of downward wave 2 reads the pivots as a finished five-wave rise (2
                        ' at gDFBar(4), 3 at gUFBar(4), 4 at gDFBar(3), 5 at gUFBar(3)), then an
                        ' A-B-C fall (A at gDFBar(2), B at gUFBar(2), C at gDFBar(1)), then wave 1
                        ' up to gUFBar(1), with wave 2 falling back to rr. The labels written
                        ' below use these names.
                        If chkEndDownwardWave2.Checked = True Then

                            FoundIt = True
                            Section = " Downward Wave 2, Check the fractal order. "
                            ' Eight pivots must alternate by bar number from gUFBar(1) back to
                            ' gDFBar(4), each no newer than the one before it; equal bar numbers
                            ' pass.
                            If gUFBar(1) > gDFBar(1) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If gDFBar(1) > gUFBar(2) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If gUFBar(2) > gDFBar(2) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If gDFBar(2) > gUFBar(3) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If gUFBar(3) > gDFBar(3) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If gDFBar(3) > gUFBar(4) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If gDFBar(4) < gUFBar(4) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint

                            ' Nine swing heights are measured between neighbouring pivots, from rr
                            ' back to gUFVal(5). SwingUpDVal, from gDFVal(4) up to gUFVal(4),
                            ' spans the labelled wave 3, and every other swing must be no taller
                            ' than it.
                            SwingDownAVal = gUFVal(1) - l(rr)
                            SwingDownCVal = gUFVal(1) - gDFVal(1)
                            SwingDownBVal = gUFVal(2) - gDFVal(1)
                            SwingDownDVal = gUFVal(2) - gDFVal(2)
                            SwingUpBVal = gUFVal(3) - gDFVal(2)
                            SwingUpAVal = gUFVal(3) - gDFVal(3)
                            SwingUpCVal = gUFVal(4) - gDFVal(3)
                            SwingUpDVal = gUFVal(4) - gDFVal(4)
                            SwingUpEVal = gUFVal(5) - gDFVal(4)
                            Section = " Downward Wave 2, Requre that Wave 3 be the longest wave. "
                            tempFractalValue = SwingUpDVal
                            If tempFractalValue < SwingDownAVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingDownCVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingDownBVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingUpDVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingUpBVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingUpAVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingUpCVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingDownDVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < SwingUpEVal Then FoundIt = False : GoTo DoneLookingDCZoomTPoint

                            Section = "  Downward Wave 2, Check For highest MACD at gUFBar(4) "
                            ' Momentum must peak at wave 3: macd at gUFBar(4) must be at least its
                            ' value at rr and at the three newer up pivots. This looks up macd by
                            ' pivot bar, so it depends on the MACD array built for this symbol
                            ' when a wave 2 test is checked.
                            tempFractalValue = macd(gUFBar(4))
                            If tempFractalValue < macd(rr) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < macd(gUFBar(1)) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < macd(gUFBar(2)) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < macd(gUFBar(3)) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            Section = "  Downward Wave 2, Check For highest price at gUFBar(3) "
                            ' The wave 5 high, gUFVal(3), must be at least H(rr) and the other up
                            ' pivot values.
                            tempFractalValue = gUFVal(3)
                            If tempFractalValue < H(rr) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < gUFVal(1) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < gUFVal(2) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            If tempFractalValue < gUFVal(4) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint


                            Section = "  Downward Wave 2, Require that Wave C is Below Wave A. "
                            ' C must end at or below A.
                            If gDFVal(1) > gDFVal(2) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint
                            Section = "  Downward Wave 2, Require that Wave 4 is Below Wave 3. "
                            ' Wave 4 must drop at least 10 percent of wave 3 from the wave 3 top.
                            ' With wave 3 running from 100 to 120 (SwingUpDVal = 20), gDFVal(3)
                            ' must be 118 or lower.
                            If gDFVal(3) > gUFVal(4) - 0.1 * (SwingUpDVal) Then FoundIt = False : GoTo DoneLookingDCZoomTPoint

                            Section = "  Downward Wave 2, Require that Wave 2 is in correct band. "
                            ' TestValue lies 1.1 times the C to 1 rise below the wave 1 high: with
                            ' wave 1 at 100 and C at 80 it is 100 - 22 = 78, and l(rr) under 78
                            ' rejects the shape. LimitValue and holdZ take the lowest l from rr to
                            ' the bar before wave 1, and LimitValue later places the wave 2 label.
                            TestValueHigh = gUFVal(1) - 0.1 * SwingDownCVal
                            TestValue = gUFVal(1) - 1.1 * SwingDownCVal
                            LimitValue = 32000
                            For z = rr To gUFBar(1) - 1
                                If l(z) < LimitValue Then LimitValue = l(z) : holdZ = z
                            Next
                            If l(rr) < TestValue Then FoundIt = False : GoTo DoneLookingDCZoomTPoint

                            Section = "  Downward Wave 2, Require that Wave 2 stays below wave 1. "
                            ' Every bar from rr back to wave 1 must stay at or under the wave 1
                            ' high and at or above the C low, so wave 2 has broken neither end.
                            For z = rr To gUFBar(1)
                                If H(z) > gUFVal(1) Then
                                    FoundIt = False
                                    GoTo DoneLookingDCZoomTPoint
                                End If
                            Next
                            Section = "  Downward Wave 2, Require that Wave 2 stays above wave C. "
                            For z = rr To gUFBar(1)
                                If l(z) < gDFVal(1) Then
                                    FoundIt = False
                                    GoTo DoneLookingDCZoomTPoint
                                End If
                            Next

                            If FoundIt = True Then

                                fstr1 = "End of Downward Elliott Wave 2"

                                Section = " Calculate the downward wave 2 label offset. "
                                ymax = 0
                                ymin = 32000
                                For q = 1 To NumBars
                                    If H(q) > ymax Then ymax = H(q)
                                    If l(q) < ymin Then ymin = l(q)
                                Next
                                LabelPlacement = -(ymax - ymin) * 0.01
                                LabelPlacement2 = (ymax - ymin) * 0.09

                                Section = "Write End Downward Wave 2 data to Symbol.dat file."
                                qq = FileNameEncode(gSymbolArray(m))
                                gTestfilename = gAPF + "\tempdatap\" + qq + ".dat"
                                FileClose(1)
                                FileOpen(1, gTestfilename, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                                FoundIt = True

                                ' Eight black lines join rr back through each pivot to gDFBar(4),
                                ' two more than the wave 5 drawings because the older impulse is
                                ' drawn as well.
                                Section = " downward wave 2 line 1. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = rr
                                YValue1 = l(rr)
                                XValue2 = gUFBar(1)
                                YValue2 = gUFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1)
                                YValue1 = gUFVal(1)
                                XValue2 = gDFBar(1)
                                YValue2 = gDFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 line 3. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1)
                                YValue1 = gDFVal(1)
                                XValue2 = gUFBar(2)
                                YValue2 = gUFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 line 4. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2)
                                YValue1 = gUFVal(2)
                                XValue2 = gDFBar(2)
                                YValue2 = gDFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 line 5. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2)
                                YValue1 = gDFVal(2)
                                XValue2 = gUFBar(3)
                                YValue2 = gUFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 line 6. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(3)
                                YValue1 = gUFVal(3)
                                XValue2 = gDFBar(3)
                                YValue2 = gDFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)

                                Section = " downward wave 2 line 7. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(3)
                                YValue1 = gDFVal(3)
                                XValue2 = gUFBar(4)
                                YValue2 = gUFVal(4)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 line 8. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(4)
                                YValue1 = gUFVal(4)
                                XValue2 = gDFBar(4)
                                YValue2 = gDFVal(4)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 1. "
                                ' The current wave 2 label is placed two bars past rr but at
                                ' LimitValue, the lowest point found before wave 1, moved down by
                                ' LabelPlacement.
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = rr + 2
                                YValue1 = LimitValue + LabelPlacement
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 2. "
                                LabelText = "1"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1) + 2
                                YValue1 = (gUFVal(1) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 3. "
                                LabelText = "C"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1) + 2
                                YValue1 = (gDFVal(1) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 4. "
                                LabelText = "B"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2) + 2
                                YValue1 = (gUFVal(2) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 5. "
                                LabelText = "A"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2) + 2
                                YValue1 = (gDFVal(2) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 6. "
                                LabelText = "5"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(3) + 2
                                YValue1 = (gUFVal(3) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 7. "
                                LabelText = "4"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(3) + 2
                                YValue1 = (gDFVal(3) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 8. "
                                LabelText = "3"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(4) + 2
                                YValue1 = (gUFVal(4) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " downward wave 2 text 9. "
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(4) + 2
                                YValue1 = (gDFVal(4) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                FileClose(1)

                                GoTo FoundPattern
                            End If
                        End If
DoneLookingDCZoomTPoint:

                        ' Mirror of the downward wave 2 test: a five-wave fall (2 at gUFBar(4), 3
                        ' at gDFBar(4), 4 at gUFBar(3), 5 at gDFBar(3)), an A-B-C rise (A at
                        ' gUFBar(2), B at gDFBar(2), C at gUFBar(1)), then wave 1 down to
                        ' gDFBar(1), with wave 2 rising to rr.
                        If chkEndUpwardWave2.Checked = True Then
                            FoundIt = True
                            Section = " Check the  upward wave 2 fractal order. "
                            ' The order checks run from gDFBar(1) back to gUFBar(4), plus one more
                            ' requiring gUFBar(5) to be no newer than gDFBar(5).
                            If gUFBar(1) < gDFBar(1) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If gDFBar(2) < gUFBar(1) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If gUFBar(2) < gDFBar(2) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If gDFBar(3) < gUFBar(2) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If gUFBar(3) < gDFBar(3) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If gDFBar(4) < gUFBar(3) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If gUFBar(4) < gDFBar(4) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If gUFBar(5) < gDFBar(5) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint

                            ' SwingDownDVal, from the wave 2 high at gUFVal(4) down to the wave 3
                            ' low at gDFVal(4), must be at least each of the other eight swings.
                            SwingUpAVal = H(rr) - gDFVal(1)
                            SwingUpCVal = gUFVal(1) - gDFVal(1)
                            SwingUpBVal = gUFVal(1) - gDFVal(2)
                            SwingUpDVal = gUFVal(2) - gDFVal(2)
                            SwingDownBVal = gUFVal(2) - gDFVal(3)
                            SwingDownAVal = gUFVal(3) - gDFVal(3)
                            SwingDownCVal = gUFVal(3) - gDFVal(4)
                            SwingDownDVal = gUFVal(4) - gDFVal(4)
                            SwingDownEVal = gUFVal(4) - gDFVal(5)
                            Section = " Upward Wave 2, Requre that Wave 3 be the longest wave. "
                            tempFractalValue = SwingDownDVal
                            If tempFractalValue < SwingUpAVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue < SwingUpCVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue < SwingUpBVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue < SwingUpDVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue < SwingDownBVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue < SwingDownAVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue < SwingDownCVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue < SwingDownEVal Then FoundIt = False : GoTo DoneLookingUCZoomTPoint

                            Section = " Upward Wave 2,  Check For lowest MACD at gDFBar(4) "
                            ' Momentum must bottom at wave 3: macd at gDFBar(4) may not exceed its
                            ' value at rr or at the other four down pivots.
                            tempFractalValue = macd(gDFBar(4))
                            If tempFractalValue > macd(rr) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > macd(gDFBar(1)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > macd(gDFBar(2)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > macd(gDFBar(3)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > macd(gDFBar(5)) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint

                            Section = " Upward Wave 2,  Check For Lowest price at Point 5 gDFBar(3) "
                            ' The wave 5 low, gDFVal(3), must be no higher than H(rr) and the
                            ' other down pivot values.
                            tempFractalValue = gDFVal(3)
                            If tempFractalValue > H(rr) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > gDFVal(1) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > gDFVal(2) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > gDFVal(4) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            If tempFractalValue > gDFVal(5) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint

                            Section = " Upward Wave 2,  Require that Wave C is above Wave A. "
                            ' C at gUFVal(1) must end at or above A at gUFVal(2).
                            If gUFVal(1) < gUFVal(2) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint
                            Section = " Upward Wave 2,  Require that Wave 4 is Above Wave 3. "
                            ' Wave 4 must rise at least 10 percent of wave 3 above the wave 3 low.
                            ' With wave 3 running from 120 down to 100, gUFVal(3) must reach 102.
                            If gUFVal(3) < gDFVal(4) + 0.1 * (SwingDownDVal) Then FoundIt = False : GoTo DoneLookingUCZoomTPoint

                            Section = " Upward Wave 2,  Require that Wave 2 is in correct band. "
                            ' TestValueHigh lies 1.1 times the 1 to C rise above the wave 1 low:
                            ' wave 1 at 100 and C at 120 give 122, and H(rr) above it rejects the
                            ' shape. LimitValue takes the highest H from rr to the bar before wave
                            ' 1 and later places the wave 2 label.
                            TestValueHigh = gDFVal(1) + 1.1 * SwingUpCVal
                            TestValue = gDFVal(1) + 0.1 * SwingUpCVal
                            LimitValue = 0
                            For z = rr To gDFBar(1) - 1
                                If H(z) > LimitValue Then LimitValue = H(z) : holdZ = z
                            Next
                            If H(rr) > TestValueHigh Then FoundIt = False : GoTo DoneLookingUCZoomTPoint

                            Section = " Upward Wave 2,  Require that Wave 2 stays above wave 1. "
                            ' Every bar from rr back to wave 1 must hold at or above the wave 1
                            ' low and at or below the C high.
                            For z = rr To gDFBar(1)
                                If l(z) < gDFVal(1) Then
                                    FoundIt = False
                                    GoTo DoneLookingUCZoomTPoint
                                End If
                            Next
                            Section = " Upward Wave 2,  Require that Wave 2 stays below wave C. "
                            For z = rr To gDFBar(1)
                                If H(z) > gUFVal(1) Then
                                    FoundIt = False
                                    GoTo DoneLookingUCZoomTPoint
                                End If
                            Next

                            If FoundIt = True Then

                                fstr1 = "End of Upward Elliott Wave 2"

                                Section = " Upward Wave 2,  Calculate the label offset. "
                                ymax = 0
                                ymin = 32000
                                For q = 1 To NumBars
                                    If H(q) > ymax Then ymax = H(q)
                                    If l(q) < ymin Then ymin = l(q)
                                Next
                                LabelPlacement = -(ymax - ymin) * 0.01
                                LabelPlacement2 = (ymax - ymin) * 0.09

                                Section = " Upward Wave 2, Write End upward Wave 2 data to Symbol.dat file."
                                qq = FileNameEncode(gSymbolArray(m))
                                gTestfilename = gAPF + "\tempdatap\" + qq + ".dat"
                                FileClose(1)
                                FileOpen(1, gTestfilename, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                                FoundIt = True

                                Section = " Upward wave 2 line 1. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = rr
                                YValue1 = H(rr)
                                XValue2 = gDFBar(1)
                                YValue2 = gDFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 line 2. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1)
                                YValue1 = gDFVal(1)
                                XValue2 = gUFBar(1)
                                YValue2 = gUFVal(1)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 line 3. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1)
                                YValue1 = gUFVal(1)
                                XValue2 = gDFBar(2)
                                YValue2 = gDFVal(2)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 line 4. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2)
                                YValue1 = gDFVal(2)
                                XValue2 = gUFBar(2)
                                YValue2 = gUFVal(2)
                                gTestfilename = "line," + MarkerColor + "," + Marker + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + Format(XValue2, "0") + "," + Format(YValue2, "0.0000000000") + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 line 5. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2)
                                YValue1 = gUFVal(2)
                                XValue2 = gDFBar(3)
                                YValue2 = gDFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 line 6. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(3)
                                YValue1 = gDFVal(3)
                                XValue2 = gUFBar(3)
                                YValue2 = gUFVal(3)
                                gTestfilename = "line," + MarkerColor + "," _
                                   + Marker + "," _
                                   + Format(XValue1, "0") + "," _
                                   + Format(YValue1, "0.0000000000") + "," _
                                   + Format(XValue2, "0") + "," _
                                   + Format(YValue2, "0.0000000000") + "," _
                                   + CStr(0) + ","
                                PrintLine(1, gTestfilename)

                                Section = " Upward wave 2 line 7. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(3)
                                YValue1 = gUFVal(3)
                                XValue2 = gDFBar(4)
                                YValue2 = gDFVal(4)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 line 8. "
                                Marker = "solid"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(4)
                                YValue1 = gDFVal(4)
                                XValue2 = gUFBar(4)
                                YValue2 = gUFVal(4)
                                gTestfilename = "line," + MarkerColor + "," _
                                + Marker + "," _
                                + Format(XValue1, "0") + "," _
                                + Format(YValue1, "0.0000000000") + "," _
                                + Format(XValue2, "0") + "," _
                                + Format(YValue2, "0.0000000000") + "," _
                                + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 1. "
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = rr + 2
                                ' The current wave 2 label is raised above LimitValue by
                                ' LabelPlacement2.
                                YValue1 = LimitValue + LabelPlacement2
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 2. "
                                LabelText = "1"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(1) + 2
                                YValue1 = (gDFVal(1) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 3. "
                                LabelText = "C"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(1) + 2
                                YValue1 = (gUFVal(1) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 4. "
                                LabelText = "B"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(2) + 2
                                YValue1 = (gDFVal(2) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 5. "
                                LabelText = "A"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(2) + 2
                                YValue1 = (gUFVal(2) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 6. "
                                LabelText = "5"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(3) + 2
                                ' The wave 5 label here is moved down by only half of
                                ' LabelPlacement.
                                YValue1 = (gDFVal(3) + LabelPlacement / 2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 7. "
                                LabelText = "4"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(3) + 2
                                YValue1 = (gUFVal(3) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 8. "
                                LabelText = "3"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gDFBar(4) + 2
                                YValue1 = (gDFVal(4) + LabelPlacement)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                Section = " Upward wave 2 text 9. "
                                LabelText = "2"
                                MarkerColor = (System.Drawing.Color.Black.ToArgb)
                                XValue1 = gUFBar(4) + 2
                                YValue1 = (gUFVal(4) + LabelPlacement2)
                                gTestfilename = "charttext," + MarkerColor + "," + LabelText + "," + Format(XValue1, "0") + "," + Format(YValue1, "0.0000000000") + "," + "nul" + ", " + "nul" + "," + CStr(0) + ","
                                PrintLine(1, gTestfilename)
                                FileClose(1)

                                GoTo FoundPattern
                            End If
                        End If

' Reached when the upward wave 2 test fails or is unchecked. Falling through moves to the next rr,
' and once every swing size is done the symbol has no match.
DoneLookingUCZoomTPoint:
                    Next rr
                Next SwingZ
                Section = " End Symbol Loop. "
                ' With no match, the output and charting steps are skipped and the loop goes
                ' straight to its end check.
                GoTo NextSymbol1

' Every passing test arrives here with NumBars, fstr1 and the symbol's .dat file already set.
FoundPattern:
                Section = " Find YMax and YMin over the data window. "
                ymax = 0
                ymin = 100000
                ' NumBars is capped at the top index of C so the spread scan below stays inside
                ' the loaded data.
                If NumBars > UBound(C) Then NumBars = UBound(C)
                For q = 1 To NumBars
                    If H(q) > ymax Then ymax = H(q)
                    If l(q) < ymin Then ymin = l(q)
                Next

                ' The spread is padded by 5 percent at each end, and the low padding uses the
                ' already raised top. Example: ymax 110 and ymin 90 give ymaxr = 111 and yminr =
                ' 90 - 0.05 * 21 = 88.95.
                ymaxr = ymax
                yminr = ymin
                ymaxr = ymaxr + 0.05 * (ymaxr - yminr)
                yminr = yminr - 0.05 * (ymaxr - yminr)

                Section = " Print YMax and YMin to the data file. "
                qq = FileNameEncode(gSymbol)
                gTestfilename = gAPF + "\tempdatap\" + qq + ".dat"
                FileClose(1)
                FileOpen(1, gTestfilename, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
                FoundIt = True

                ' These offsets use the padded spread, 22.05 in the example, and 5 percent instead
                ' of the 9 used for labels. YMax is written as 111 + 1.1025 = 112.1025 and YMin as
                ' 88.95 - 0.2205 = 88.7295.
                LabelPlacement = -(ymaxr - yminr) * 0.01
                LabelPlacement2 = (ymaxr - yminr) * 0.05
                Section = " Add YMax to the .Dat File."
                ' The YMax and YMin records have an empty second field and four "nul" fields after
                ' the value, and carry the padded top and bottom for the chart.
                gTestfilename = "YMax,," + Format(ymaxr + LabelPlacement2, "0.0000000000") + _
                ",nul,nul,nul,nul,"
                PrintLine(1, gTestfilename)

                Section = " Add  YMin to the .Dat File."
                gTestfilename = "YMin,," + Format(yminr + LabelPlacement, "0.0000000000") + _
                ",nul,nul,nul,nul,"

                PrintLine(1, gTestfilename)
                Section = " Add SubHeadingTextAnnotation. "

                ChartTitle = fstr1
                ' The subheading record carries the literal text "vbGreen" in its color field,
                ' followed by the fstr1 text set by the test that passed.
                PrintLine(1, "subhead, vbGreen," + ChartTitle + ", " + "nul" + ", " + "nul" + ", " + "nul" + ", " + "nul" + ",")

                FileClose(1)

                Section = " Call BobCharts "
                ' With chkAutoSPLines checked, BobCharts runs over the same NumBars window with
                ' both percent settings at 0 and gBobChartCalledFrom naming this scanner.
                ' gBobChartBarsBack is saved before the call and restored after it, so other
                ' callers keep their own value.
                If chkAutoSPLines.Checked = True Then
                    SaveChartBars = gBobChartBarsBack
                    gBobChartSaveGlobalTLArrays = False
                    gBobChartFailed = False
                    gBobChartSwingSize = gBobChartSwingSize
                    gBobChartBarsBack = NumBars
                    gBobChartLines = gBobChartLines
                    gBobChartPercFromSupport = 0
                    gBobChartPercFromResistance = 0
                    gBobChartz = 1
                    gBobChartCalledFrom = gScannerName
                    BobCharts()
                    gBobChartBarsBack = SaveChartBars
                End If

                Section = " Make the Chart. "
                ' The chart always shows at least 40 bars, and gChartBars carries the final width
                ' to MakeChart.
                If NumBars < 40 Then NumBars = 40
                gChartBars = NumBars

                ' The symbol is listed on the chart form and counted in nn before MakeChart draws
                ' it, so the list and the count match the charts made.
                frmPatChart.lstSymbols.Items.Add(gSymbol)
                nn += 1

                MakeChart()
NextSymbol1:
                ' The finish message is set only when the last symbol is reached with at least one
                ' chart made; a run that ends by abort or by an exception never gets here.
                If m = gSymbolCount And nn > 0 Then
                    frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(nn)) & " Found"
                End If
            Next m
        Catch ex As Exception
            ' An exception anywhere in the symbol loop ends the loop for all remaining symbols,
            ' but the repeat check below still runs.
            gE = "Error in sub " & ThisSub & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Section = " Loop "
        ' After the symbol loop, DoEvents lets a pending Stop click set gAbort before the handler
        ' decides whether to run again.
        Application.DoEvents()
        If gAbort = True Then Exit Sub
        ' With RampForm1.chkLoop checked the scan repeats from do1, clearing temporary files and
        ' charts and reloading the symbols, until Stop is pressed or the box is cleared.
        If RampForm1.chkLoop.Checked = True Then GoTo do1

    End Sub

End Class
