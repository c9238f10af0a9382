' Runs a double bottom (W) and double top (M) scanner form. Its option controls are restored from
' and saved to a comma-separated settings file. Start Scan walks the symbols in the global symbol
' array, loads price history and asks the fractal routines for recent swing highs and lows. It
' tests those swings for a W and then an M under retracement, white-space, target, optional
' moving-average and optional MACD divergence rules. Each accepted test appends drawing lines to
' the symbol's .dat file in the tempdatap folder, adds the price range and a subheading, and calls
' MakeChart; a rejected test rolls that .dat file back through RestoreDat. Every file routine here
' shares VB file number 1, so each closes it before opening, and on load the Startup button runs
' first, reading the settings and then saving them.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

''' <summary>
''' No member of the class keeps state in a field: handlers share data only through the controls,
''' the settings file, the .dat files and the program's global variables such as gSymbol, gAbort and
''' the H, L and C price arrays.
''' </summary>
Public Class frmDoubleBottom

    ''' <summary>
    ''' Runs cmdStartup through PerformClick, so the same code a button click would run places the
    ''' form, sets the scanner globals and loads the saved settings before the user can start a
    ''' scan.
    ''' </summary>
    Private Sub frmDoubleBottom_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        cmdStartup.PerformClick()

    End Sub

    ''' <summary>
    ''' Alt+S reaches this handler while a child control has focus only because cmdStartup sets
    ''' KeyPreview to True; it then fires Start Scan as if the button were clicked.
    ''' </summary>
    Private Sub frmDoubleBottom_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.Alt AndAlso e.KeyCode = Keys.S Then

            cmdStartScan.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' Saves the current settings through the Save button's handler before closing, so the next
    ''' load restores what the user last chose; if anything in the Try throws, Close is skipped and
    ''' the form stays open.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click


        ' PROCEDURE and section feed the error text built in the Catch; the longer handlers
        ' reassign section before each step so the report names the step that was running when it
        ' failed.
        Const PROCEDURE As String = "cmdClose_Click"
        Dim section As String = "dims"

        Try

            Call cmdSaveSettings.PerformClick()

            Close()

        Catch ex As Exception
            ' Errors are not rethrown: the text goes to the global gE, a message box shows it only
            ' when gD equals 1, and otherwise the handler simply returns.
            gE = "Error in sub " & PROCEDURE & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Plays the click sound and hands the help page address to OpenFolderOrPage; any failure is
    ''' reported through gE like the other handlers.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click

        Const PROCEDURE As String = "cmdHelp_Click"
        Dim section As String = " Go to Help Page. "

        Try

            Dim hyperlink As String = "http://www.scanner-help.example/help-files-for-Ramp9/Double-Bottom-and-Top-Scanner.html"

            Call ClickSound()

            OpenFolderOrPage(hyperlink)

        Catch ex As Exception
            gE = "Error in sub " & PROCEDURE & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Prepares the form for a scan: docks it beside the main form, publishes the scanner's names
    ''' to the globals, reads every saved control value it recognises from DoubleBottom-Settings.txt
    ''' and then writes the file back through SaveSettings.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click

        Const PROCEDURE As String = "frmDoubleBottom.cmdStartup_Click"
        Dim section As String = "dims"

        Dim aLine As String = ""
        Dim lPos As Long = 0
        Dim sField As String = ""
        Dim sValue As String = ""
        Dim sFilePath As String = ""
        Dim sA As String = ""

        Try

            section = " Handle scan name and screen position. "

            ' Puts this form's left edge at RampForm1's right edge and matches its top, so the two
            ' windows sit side by side; a main form at Left 100 with Width 800 places this form at
            ' Left 900.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top

            ' gScannerName is used later by the scan to name the symbols-found file in the output
            ' folder and is passed to BobCharts as the caller, so it must be set before any scan
            ' starts.
            gScannerFormName = "frmDoubleBottom"
            gScannerName = "DoubleBottom"

            section = " Handle Alt Keys "

            ' Lets the form see key presses before its controls do, which the Alt+S shortcut in
            ' KeyDown depends on.
            Me.KeyPreview = True

            section = " Read Saved Scan Settings "

            sFilePath = gAPF & "\Scanner-Settings\DoubleBottom-Settings.txt"

            ' Dir returns an empty string when the settings file does not exist. On a first run
            ' the read is then skipped, the designer values stay in place, and SaveSettings below
            ' creates the file from them.
            sA = Dir(sFilePath)
            If sA <> "" Then

                ' File number 1 is shared by every file routine on this form, so it is closed
                ' before opening in case an earlier failure left it open.
                FileClose(1)
                FileOpen(1, sFilePath, OpenMode.Input)

                Do Until EOF(1)

                    aLine = LineInput(1)
                    ' Lines of two characters or fewer cannot hold a name, a comma and a value, so
                    ' they are skipped; blank lines therefore do no harm.
                    If Len(aLine) > 2 Then


                        ' Only the first comma splits the line, so a value may itself contain
                        ' commas. For "txtMABars,21" the comma is at position 10 and the line is
                        ' 12 long, giving field "txtMABars" and value "21" from the rightmost 2
                        ' characters; lPos > 1 rejects a line that starts with a comma.
                        lPos = InStr(1, aLine, ",")
                        If lPos > 1 Then

                            sField = Strings.Left(aLine, lPos - 1)
                            sValue = Strings.Right(aLine, Len(aLine) - lPos)

                            ' An empty value such as "txtMACD1," leaves the control as it is
                            ' rather than blanking it.
                            If Len(sValue) > 0 Then

                                ' Every line is compared against every known control name, so
                                ' unknown names are ignored and, if a name appears twice, the
                                ' later line wins.
                                section = " Handle Text Values. "
                                If sField = "txtMABars" Then txtMABars.Text = sValue
                                If sField = "txtBarsBack" Then txtBarsBack.Text = sValue
                                If sField = "txtMinRetracePerc" Then txtMinRetracePerc.Text = sValue
                                If sField = "txtMaxRetracePerc" Then txtMaxRetracePerc.Text = sValue
                                If sField = "txtMACD1" Then txtMACD1.Text = sValue
                                If sField = "txtMACD2" Then txtMACD2.Text = sValue
                                If sField = "txtMACD3" Then txtMACD3.Text = sValue

                                section = " Handle Combo Box Values. "
                                ' Val turns the stored index text into a number. An index the
                                ' combo box cannot hold makes the SelectedIndex setter throw,
                                ' which jumps to the Catch, so the remaining lines are not read
                                ' and SaveSettings is not called.
                                If sField = "cmbMaxSwingSize" Then cmbMaxSwingSize.SelectedIndex = Val(sValue)
                                If sField = "cmbMinSwingSize" Then cmbMinSwingSize.SelectedIndex = Val(sValue)

                                section = " Handle Check Box Values. "
                                ' SaveSettings stores the numeric CheckState, 0 for Unchecked, 1
                                ' for Checked and 2 for Indeterminate, and Val turns that number
                                ' back into the state here.
                                If sField = "chkPotentialBottom" Then chkPotentialBottom.CheckState = Val(sValue)
                                If sField = "chkConfirmeBottom" Then chkConfirmeBottom.CheckState = Val(sValue)
                                If sField = "chkTriggeredBottom" Then chkTriggeredBottom.CheckState = Val(sValue)
                                If sField = "chkPotentialTop" Then chkPotentialTop.CheckState = Val(sValue)
                                If sField = "chkConfirmedTop" Then chkConfirmedTop.CheckState = Val(sValue)
                                If sField = "chkTriggeredTop" Then chkTriggeredTop.CheckState = Val(sValue)

                                If sField = "chkRespectMA" Then chkRespectMA.CheckState = Val(sValue)
                                If sField = "chkMACDDivRequired" Then chkMACDDivRequired.CheckState = Val(sValue)
                                If sField = "chkShowMA" Then chkShowMA.CheckState = Val(sValue)
                                If sField = "chkShowMACDLine" Then chkShowMACDLine.CheckState = Val(sValue)
                                If sField = "chkShowPatternLines" Then chkShowPatternLines.CheckState = Val(sValue)
                                If sField = "chkShowPriceLines" Then chkShowPriceLines.CheckState = Val(sValue)
                                If sField = "chkShowStopLine" Then chkShowStopLine.CheckState = Val(sValue)
                                If sField = "chkShowSRLines" Then chkShowSRLines.CheckState = Val(sValue)

                                section = " Handle Radio Button Values. "
                                ' Radio buttons are stored as the text "True" or "False" and
                                ' turned back into a Boolean by implicit conversion; any other
                                ' text throws and ends the read through the Catch.
                                If sField = "radSimpleMA" Then radSimpleMA.Checked = sValue
                                If sField = "radExpMA" Then radExpMA.Checked = sValue

                                If sField = "radSimpleMACD" Then radSimpleMACD.Checked = sValue
                                If sField = "radExpMACD" Then radExpMACD.Checked = sValue

                            End If

                        End If

                    End If

                Loop

            End If

            section = " Call SaveSettings to be sure a Scanner-Settings File Exists. "

            ' Writing the settings straight back creates the file on a first run and rewrites it
            ' in SaveSettings' own layout, so a later load finds a full set of lines.
            Call SaveSettings()

        Catch ex As Exception
            gE = "Error in sub " & PROCEDURE & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Placed after the Try so file 1 is released even when reading failed partway through.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Overwrites DoubleBottom-Settings.txt with one "name,value" line per control: text boxes as
    ''' typed, combo boxes as their selected index, check boxes as their numeric CheckState and
    ''' radio buttons as True or False. cmdStartup matches lines by name, so the order written here
    ''' does not matter to it.
    ''' </summary>
    Public Sub SaveSettings()

        Const PROCEDURE As String = "frmDoubleBottom.SaveSettings"
        Dim section As String = "dims"

        Dim lFrom As Integer = 0
        Dim lTo As Integer = 0
        Dim sFilePath As String = ""
        Dim sField As String = ""
        Dim sValue As String = ""
        Dim sLine As String = ""

        Try

            section = " Save data to DoubleBottom-Settings.txt "

            sFilePath = gAPF & "\Scanner-Settings\DoubleBottom-Settings.txt"

            FileClose(1)
            ' Output mode creates the file or truncates an existing one, so the whole set is
            ' rewritten each time; if the Scanner-Settings folder does not exist, FileOpen throws
            ' and nothing is saved.
            FileOpen(1, sFilePath, OpenMode.Output)

            section = " Handle Text Values. "
            ' Text box contents are written unchanged; a comma inside a value still reads back
            ' correctly because cmdStartup splits each line at its first comma only.
            sLine = "txtMABars," & txtMABars.Text
            PrintLine(1, sLine)

            sLine = "txtBarsBack," & txtBarsBack.Text
            PrintLine(1, sLine)

            sLine = "txtMinRetracePerc," & txtMinRetracePerc.Text
            PrintLine(1, sLine)

            sLine = "txtMaxRetracePerc," & txtMaxRetracePerc.Text
            PrintLine(1, sLine)

            sLine = "txtMACD1," & txtMACD1.Text
            PrintLine(1, sLine)

            sLine = "txtMACD2," & txtMACD2.Text
            PrintLine(1, sLine)

            sLine = "txtMACD3," & txtMACD3.Text
            PrintLine(1, sLine)

            section = " Handle Combo Box Values. "
            ' Str puts a leading space before a non-negative number and Trim removes it, so index
            ' 5 is saved as "5". With no selection the index is -1 and is saved as "-1", which
            ' restores the empty selection on the next load.
            sLine = "cmbMinSwingSize," & Trim(Str(cmbMinSwingSize.SelectedIndex))
            PrintLine(1, sLine)

            sLine = "cmbMaxSwingSize," & Trim(Str(cmbMaxSwingSize.SelectedIndex))
            PrintLine(1, sLine)

            section = " Handle Check Box Values. "
            ' The CheckState value is saved as its number, which is what cmdStartup passes through
            ' Val when it reads the line back.
            sLine = "chkPotentialBottom," & Trim(Str(chkPotentialBottom.CheckState))
            PrintLine(1, sLine)

            sLine = "chkConfirmeBottom," & Trim(Str(chkConfirmeBottom.CheckState))
            PrintLine(1, sLine)

            sLine = "chkTriggeredBottom," & Trim(Str(chkTriggeredBottom.CheckState))
            PrintLine(1, sLine)

            sLine = "chkPotentialTop," & Trim(Str(chkPotentialTop.CheckState))
            PrintLine(1, sLine)

            sLine = "chkConfirmedTop," & Trim(Str(chkConfirmedTop.CheckState))
            PrintLine(1, sLine)

            sLine = "chkTriggeredTop," & Trim(Str(chkTriggeredTop.CheckState))
            PrintLine(1, sLine)

            sLine = "chkRespectMA," & Trim(Str(chkRespectMA.CheckState))
            PrintLine(1, sLine)

            sLine = "chkMACDDivRequired," & Trim(Str(chkMACDDivRequired.CheckState))
            PrintLine(1, sLine)

            sLine = "chkShowMA," & Trim(Str(chkShowMA.CheckState))
            PrintLine(1, sLine)

            sLine = "chkShowMACDLine," & Trim(Str(chkShowMACDLine.CheckState))
            PrintLine(1, sLine)

            sLine = "chkShowPatternLines," & Trim(Str(chkShowPatternLines.CheckState))
            PrintLine(1, sLine)

            sLine = "chkShowPriceLines," & Trim(Str(chkShowPriceLines.CheckState))
            PrintLine(1, sLine)

            sLine = "chkShowSRLines," & Trim(Str(chkShowSRLines.CheckState))
            PrintLine(1, sLine)

            sLine = "chkShowStopLine," & Trim(Str(chkShowStopLine.CheckState))
            PrintLine(1, sLine)

            section = " Handle Radio Button Values. "
            ' Concatenating a Boolean yields "True" or "False", the text that cmdStartup converts
            ' back into the Checked property.
            sLine = "radSimpleMA," & radSimpleMA.Checked
            PrintLine(1, sLine)

            sLine = "radExpMA," & radExpMA.Checked
            PrintLine(1, sLine)

            sLine = "radSimpleMACD," & radSimpleMACD.Checked
            PrintLine(1, sLine)

            sLine = "radExpMACD," & radExpMACD.Checked
            PrintLine(1, sLine)

            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " & PROCEDURE & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Runs whether or not the Try failed, so file 1 is not left open for the next routine that
        ' uses the same number.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Also reached from cmdClose through PerformClick, so closing the form saves the settings too.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click

        SaveSettings()

    End Sub

    ''' <summary>
    ''' Resets every option to its built-in default but does not save; the values persist only once
    ''' Save or Close writes them.
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click

        Const PROCEDURE As String = ""
        Dim section As String = "dims"

        Dim sValue As String = ""

        Try

            Call ClickSound()

            section = " Handle Text Box Values. "
            ' Defaults: a 21-bar moving average, bars back from 1 to 12, a right-low window of 75
            ' to 125 percent of the depth from center peak to left low, and MACD lengths of 5 and
            ' 34.
            txtMABars.Text = "21"
            txtBarsBack.Text = "12"
            txtMinRetracePerc.Text = "75"
            txtMaxRetracePerc.Text = "125"

            txtMACD1.Text = "5"
            txtMACD2.Text = "34"
            txtMACD3.Text = "1"

            section = " Handle Check Box Values. "
            ' All six pattern statuses, potential, confirmed and triggered for both bottoms and
            ' tops, are enabled by default, while the MA and MACD filters are off.
            chkPotentialBottom.CheckState = CheckState.Checked
            chkConfirmeBottom.CheckState = CheckState.Checked
            chkTriggeredBottom.CheckState = CheckState.Checked
            chkPotentialTop.CheckState = CheckState.Checked
            chkConfirmedTop.CheckState = CheckState.Checked
            chkTriggeredTop.CheckState = CheckState.Checked

            chkRespectMA.CheckState = CheckState.Unchecked
            chkMACDDivRequired.CheckState = CheckState.Unchecked

            chkShowMA.CheckState = CheckState.Unchecked
            chkShowMACDLine.CheckState = CheckState.Unchecked
            chkShowPatternLines.CheckState = CheckState.Checked
            chkShowPriceLines.CheckState = CheckState.Checked
            chkShowSRLines.CheckState = CheckState.Unchecked
            chkShowStopLine.CheckState = CheckState.Unchecked

            section = " Handle Combo Box Values. "
            ' These indexes need combo lists with at least six items. The scan reads the combo
            ' Text rather than the index, so the swing sizes used depend on the item text at
            ' indexes 1 and 5.
            cmbMaxSwingSize.SelectedIndex = 5
            cmbMinSwingSize.SelectedIndex = 1

            section = " HandleRadio Button Values. "
            ' Simple averages are selected for both the MA line and the MACD.
            radSimpleMA.Checked = True
            radExpMA.Checked = False
            radSimpleMACD.Checked = True
            radExpMACD.Checked = False

        Catch ex As Exception
            gE = "Error in sub " & PROCEDURE & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Only raises the gAbort flag; the scan loop sees it after its DoEvents at the start of the
    ''' next symbol, so the symbol being processed finishes before the scan stops.
    ''' </summary>
    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click

        gAbort = True


    End Sub

    ''' <summary>
    ''' Scans the loaded symbols for W bottoms and M tops. For each symbol it tries every swing size
    ''' from the min to the max combo value and every bars-back value up to txtBarsBack, fetching
    ''' ten up and ten down fractals per try. The first try whose pattern passes all tests and
    ''' matches a ticked status is charted and ends that symbol. A failing try restores the .dat
    ''' file and chart range kept at its start, so only a charted try leaves lines behind.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click

        Dim CrossBar As Integer = 0
        Dim MyHigh As Single = 0
        Dim MyLow As Single = 0
        Dim MyDelta As Single = 0
        Dim AuthorsName As String = ""
        Dim ScanTime As String = ""

        Dim Cnt As Integer = 0
        Dim AscendCount As Integer = 0
        Dim DescendCount As Integer = 0
        Dim lA2 As Integer = 0
        Dim Lcnt As Integer = 0

        Dim uv1 As Integer = 0
        Dim uv2 As Integer = 0
        Dim uv3 As Integer = 0
        Dim uv4 As Integer = 0
        Dim uv5 As Integer = 0
        Dim uv6 As Integer = 0

        Dim uvp1 As Single = 0
        Dim uvp2 As Single = 0
        Dim uvp3 As Single = 0
        Dim uvp4 As Single = 0
        Dim uvp5 As Single = 0
        Dim uvp6 As Single = 0

        Dim dv1 As Integer = 0
        Dim dv2 As Integer = 0
        Dim dv3 As Integer = 0
        Dim dv4 As Integer = 0
        Dim dv5 As Integer = 0
        Dim dv6 As Integer = 0

        Dim dvp1 As Single = 0
        Dim dvp2 As Single = 0
        Dim dvp3 As Single = 0
        Dim dvp4 As Single = 0
        Dim dvp5 As Single = 0
        Dim dvp6 As Single = 0

        Dim EndingHighPriceBar As Integer = 0
        Dim EndingHighPrice As Single = 0
        Dim EndingLowPriceBar As Integer = 0
        Dim EndingLowPrice As Single = 0

        Dim uvpLow As Single = 0
        Dim uvpHigh As Single = 0
        Dim uvpDelta As Single = 0
        Dim uvpFin As Single = 0
        Dim uvpPerc As Single = 0

        ' MACD, ArrayMA and ArrayLo are filled for at most 1000 bars because TopChartZs is capped
        ' at 1000 below, while ma holds up to 2500 values, matching the cap on gBarsRequested.
        Dim MACD() As Single = New Single(1000) {}

        Dim FilePath As String = ""

        Dim ArrayMA() As Single = New Single(1100) {}

        Dim ma() As Single = New Single(2500) {}

        Dim lChartCnt As Integer = 0
        Dim s1 As String

        Dim fromX1 As Integer = 0

        Dim ArrayLo() As Single = New Single(1100) {}

        Dim y1 As Integer = 0
        Dim CTDefined1 As String = "simple"

        Dim arr As String

        Dim MyHigh1 As Single = 0
        Dim MyLow1 As Single = 0

        Dim CtVal As Integer = 0
        Dim PRINT1 As String = ""

        Dim ProcName As String = "DoubleBottom.cmdStartScan_Click"
        Dim section As String = "dims"
        Dim ipy As Integer = 0
        Dim ipz As Integer
        Dim AA As Integer = 0

        Dim UserFilterNames As String = ""
        Dim ChartBuff As Single = 0

        Dim ChartMinY As Single = 0
        Dim ChartMaxY As Single = 0
        Dim ChartBuffHigh As Single = 0
        Dim ChartBuffLow As Single = 0

        Dim FileDirectory As String = ""
        Dim PaternFileWriteSignal As Boolean = False
        Dim DatKept As String = Nothing
        Dim KeptMaxY As Single = 0
        Dim KeptMinY As Single = 0

        Dim BottomChartYMax As Single = 0
        Dim BottomChartYMin As Single = 0

        Dim TopChartZs As Integer = 0
        Dim CloseDelta As Single = 0
        Dim MACDDelta As Single

        Dim MACD1 As Integer
        Dim MACD2 As Integer
        Dim i As Integer = 1
        Dim SwingSize As Integer = 2
        Dim lSymbolIndex As Long

        Dim ChartSubTitle As String
        Dim ChartBars As Integer
        Dim dya As Single

        Dim LineStyle As String = ""
        Dim LineColor As String = ""
        Dim LineX1 As Integer = 0
        Dim LineX2 As Integer = 0
        Dim LineY1 As Single = 0
        Dim LineY2 As Single = 0

        Dim mystring As String = ""
        Dim labelcolor As String = ""
        Dim labelX As Single = 0
        Dim labelY As Single = 0

        Try

            section = " Initialize Variables. "

            AuthorsName = "Jane Sample"

            ' Empties the main form's result lists before a new scan so earlier results do not mix
            ' with this one.
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()

            i = 1

            ChartSubTitle = vbCrLf
            ' Clears any Stop left from an earlier scan; otherwise the first symbol would see
            ' gAbort still True and end the scan at once.
            gAbort = False
            ScanTime = "No Results Found"

        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

' The real-time loop at the end jumps back here when chkLoop is ticked, so the steps below, and
' not the initialisation above, are repeated on every pass.
L1:
        Try

            section = " Clear frmPatChart.lstSymbols "
            ' frmPatChart's list collects the symbols charted in this pass.
            frmPatChart.lstSymbols.Items.Clear()

            section = " Check to see if a symbol exist "
            ' An empty symbol list, or one whose first entry is blank, ends the scan without
            ' touching any files.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub

            section = " Delete all tempdatap files. "
            ' Dir with the Directory attribute returns the folder's name when tempdatap exists. A
            ' missing folder is created and an existing one is emptied, so charts and line files
            ' from an earlier pass do not mix with this one. The second Dir guards the Kill, which
            ' raises an error when no file matches its pattern.
            FilePath = Dir(gAPF & "\tempdatap", FileAttribute.Directory)
            If UCase(FilePath) <> "TEMPDATAP" Then
                MkDir(gAPF & "\tempdatap")
            Else
                FilePath = Dir(gAPF & "\tempdatap\", FileAttribute.Normal)
                If FilePath <> "" Then Kill(gAPF & "\tempdatap\*.*")
            End If

            section = " Kill Symbols Found File. "
            Dim r As String
            Dim sSymbolsFoundFile As String
            FileClose(1)
            ' Removes the previous results file named after gScannerName in the output folder, so
            ' this pass starts it afresh.
            sSymbolsFoundFile = gAPF & "\output\" & gScannerName & ".txt"
            r = Dir(sSymbolsFoundFile)
            If r <> "" Then Kill(sSymbolsFoundFile)

            section = " Load the symbol array. "
            ' LoadGlobalSymbolsArray fills gSymbolArray and gSymbolCount, which the loop below
            ' reads from index 1.
            Call LoadGlobalSymbolsArray()

        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Each symbol has its own Try, so an error in one symbol is reported through gE and the
        ' loop moves on to the next symbol.
        For lSymbolIndex = 1 To gSymbolCount

            Try

                section = " Display the symbol and index number. "

                gSymbol = gSymbolArray(lSymbolIndex)

                ' Progress as a percentage of symbols reached: symbol 3 of 12 gives 3 / 12 * 100 =
                ' 25.
                RampForm1.ProgressBar1.Value = lSymbolIndex / gSymbolCount * 100

                lblScanning.Text = gSymbol

                RampForm1.lblScanning.Text = gSymbol

                If frmPatChart.WindowState = FormWindowState.Normal Then frmPatChart.lblScanning.Text = "Scanning  " & gSymbol

                section = "Initialize Variables for New Symbol. "

                UserFilterNames = ""
                ' lChartCnt is the number of recent bars used for the starting price range and for
                ' the chart; it is reset to 100 for every symbol.
                lChartCnt = 100
                ScanTime = "Scan Finished"

                s1 = ""

                i = 1

                ' Lets pending window messages run, which is how a Stop click can set gAbort while
                ' the scan is busy.
                Application.DoEvents()

                section = " Check for Abort Command. "

                If gAbort = True Then

                    ScanTime = "Scan Stopped"
                    Exit Sub

                End If

                section = " List of Required Global Values for data call. "


                section = "GetChartData"

                ' These globals are set before LoadHistDataArrays is called, and gE is reset to
                ' "0" so that any other value afterwards is treated as a failed load.
                gSymbolIndex = lSymbolIndex
                gCompanyName = ""
                gBarsRequested = 2500
                gPeriod = GetTimeFrame(gSymbol)
                gE = "0"

                Call LoadHistDataArrays()

                section = " Skip Symbol if a historical data error was returned. "

                ' A failed load, or a symbol renamed to "skipped", is only logged to the debug
                ' output; the symbol then falls through to L16 without being scanned.
                If gE <> "0" Or gSymbol = "skipped" Then

                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)

                Else

                    section = " Skip Symbol if less than 50 bars were returned. "


                    ' After the load, gBarsRequested is treated as the number of bars actually
                    ' returned; fewer than 50 jumps straight to L16.
                    If gBarsRequested < 50 Then GoTo L16

                    section = " Limit number of bars to 2500. "

                    ' Capping at 2500 keeps later loops within the 2501-element ma array.
                    If gBarsRequested > 2500 Then gBarsRequested = 2500

                    ChartBars = gBarsRequested

                    section = " Find YMax and YMin over the data window. "

                    ' The starting values assume prices between 0 and 100000. The loop then finds
                    ' the highest high and lowest low of the first lChartCnt bars, which become
                    ' the chart's starting Y range.
                    MyHigh = 0
                    MyLow = 100000

                    ' Limits the range scan to the upper bound of C, so a shorter close array is
                    ' not indexed past its end.
                    If lChartCnt > UBound(C) Then lChartCnt = UBound(C)

                    For ipy = 1 To lChartCnt

                        If H(ipy) > MyHigh Then MyHigh = H(ipy)
                        If L(ipy) < MyLow Then MyLow = L(ipy)

                    Next

                    ChartMaxY = MyHigh
                    ChartMinY = MyLow

                    section = " SwingSize Loop "

                    ' Val reads the combo boxes' text, so items "2" and "7" give swing sizes 2, 3,
                    ' 4, 5, 6 and 7; a minimum larger than the maximum runs no pass.
                    For SwingSize = Val(cmbMinSwingSize.Text) To Val(cmbMaxSwingSize.Text)


                        section = " Bars Back 'z' loop. "

                        ' i is the bars-back offset passed to the fractal routines as gFractalz;
                        ' for each swing size it runs from 1 to the txtBarsBack value.
                        For i = 1 To Val(txtBarsBack.Text)

                            section = " Keep the .dat and the price range as they are before this bars-back test. "
                            ' The snapshot is taken before any line is written for this try.
                            ' DatKept stays Nothing when the .dat does not exist yet, which
                            ' RestoreDat treats as a delete rather than a rewrite.
                            KeptMaxY = ChartMaxY
                            KeptMinY = ChartMinY
                            FilePath = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & ".dat"
                            DatKept = Nothing
                            If Dir(FilePath, FileAttribute.Normal) <> "" Then DatKept = My.Computer.FileSystem.ReadAllText(FilePath)

                            section = " Define the Up Fractal Array. "

                            section = " Make Up Fractal Array Request. "

                            ' Request parameters for GetUpFractals: the current swing size and
                            ' bars-back offset, one right-side bar for the first fractal, and ten
                            ' fractals wanted.
                            gSwingSize = SwingSize
                            gFractalz = i
                            gFractal1RightBarBarsRequired = 1
                            gNumFractalsRequred = 10 ' the number of fractals requred returned in the FOrecastUpFractal Array.


                            GetUpFractals()

                            ' The count test is skipped only when gNumFractalsRequred equals 359.
                            ' With the 10 set above, fewer than ten up fractals sends the symbol
                            ' to L16, which also abandons the remaining swing sizes and bars-back
                            ' values.
                            If gNumFractalsRequred <> 359 Then
                                If gUpFractalCount < gNumFractalsRequred Then GoTo L16

                            End If

                            section = " Make Down Fractal Array Request. "

                            gSwingSize = SwingSize
                            gFractalz = i
                            gFractal1RightBarBarsRequired = 1
                            gNumFractalsRequred = 10 ' the number of fractals requred returned in the FOrecastUpFractal Array.


                            GetDownFractals()

                            ' Same rule for down fractals: a short list ends the whole symbol
                            ' through L16, not just this try.
                            If gNumFractalsRequred <> 359 Then
                                If gDownFractalCount < gNumFractalsRequred Then GoTo L16

                            End If

                            section = " Define Shortcut Variables. "

                            ' Local copies of the first six up and down fractals, bar numbers in
                            ' uv and dv and prices in uvp and dvp. The W test below moves uv1,
                            ' uvp1, uv2 and uvp2, and the M test moves dv1, dvp1, dv2 and dvp2,
                            ' without touching the global arrays.
                            uv1 = gUFBar(1)
                            uv2 = gUFBar(2)
                            uv3 = gUFBar(3)
                            uv4 = gUFBar(4)
                            uv5 = gUFBar(5)
                            uv6 = gUFBar(6)

                            uvp1 = gUFVal(1)
                            uvp2 = gUFVal(2)
                            uvp3 = gUFVal(3)
                            uvp4 = gUFVal(4)
                            uvp5 = gUFVal(5)
                            uvp6 = gUFVal(6)

                            dv1 = gDFBar(1)
                            dv2 = gDFBar(2)
                            dv3 = gDFBar(3)
                            dv4 = gDFBar(4)
                            dv5 = gDFBar(5)
                            dv6 = gDFBar(6)

                            dvp1 = gDFVal(1)
                            dvp2 = gDFVal(2)
                            dvp3 = gDFVal(3)
                            dvp4 = gDFVal(4)
                            dvp5 = gDFVal(5)
                            dvp6 = gDFVal(6)

                            ' The W test runs only when at least one bottom status is ticked;
                            ' otherwise control falls through to L7 and the top test.
                            If chkPotentialBottom.Checked = True Or chkConfirmeBottom.Checked = True Or chkTriggeredBottom.Checked = True Then

                                section = " Check for W Shape. "
                                ' Bar numbers grow into the past, as the right-low search from uv1
                                ' - 1 down to 1 shows, so uv1 < dv1 < uv2 < dv2 orders the swings
                                ' center peak, left low, leg start, earlier low going back in
                                ' time; uv1 = 5, dv1 = 12, uv2 = 20, dv2 = 30 fits. The prices
                                ' require the center peak above the left low, the left low below
                                ' both the low before it and the leg start, and the swing before
                                ' the leg to come from higher ground: uvp3 above uvp2 and dvp3
                                ' above dvp2.
                                If Not (uv1 < dv1 And dv1 < uv2 And uv2 < dv2 And uvp1 > dvp1 And dvp1 < dvp2 And
                                    dvp1 < uvp2 And uvp3 > uvp2 And dvp3 > dvp2) Then GoTo L7

                                section = " Find the right low. "

                                ' The right low is the lowest low from the bar after the center
                                ' peak down to bar 1; among equal lows the older bar is kept
                                ' because the test is strict.
                                MyLow = 100000

                                For ipy = uv1 - 1 To 1 Step -1
                                    If L(ipy) < MyLow Then
                                        MyLow = L(ipy)
                                        EndingLowPrice = L(ipy)
                                        EndingLowPriceBar = ipy
                                    End If
                                Next
                                section = " Check that uv1 is the highest point. "

                                ' Moves the center peak to the highest high between the right low
                                ' and the left low, so uvp1 never drops below the fractal's own
                                ' value and uv1 may shift to another bar.
                                For ipy = EndingLowPriceBar To dv1
                                    If H(ipy) > uvp1 Then
                                        uvp1 = H(ipy)
                                        uv1 = ipy
                                    End If
                                Next
                                section = " Check for Sweet Spot on Third Leg. "

                                ' A max retracement not above the min only raises a warning for
                                ' each tested W; the scan carries on with the values as entered.
                                If Val(txtMaxRetracePerc.Text) <= Val(txtMinRetracePerc.Text) Then _
                                    MsgBox("Input error:  The maximum retracement must be larger then the minimum retracement.")

                                ' uvpLow is the upper edge and uvpHigh the lower edge of the
                                ' window the right low must fall in. With uvp1 = 110, dvp1 = 100,
                                ' min 75 and max 125: uvpLow = 110 - 10 * 0.75 = 102.5 and uvpHigh
                                ' = 110 - 10 * 1.25 = 97.5, so a right low of 101 passes while 103
                                ' or 97.5 fails.
                                uvpLow = uvp1 - (uvp1 - dvp1) * Val(txtMinRetracePerc.Text) / 100
                                uvpHigh = uvp1 - (uvp1 - dvp1) * Val(txtMaxRetracePerc.Text) / 100
                                If L(EndingLowPriceBar) > uvpLow Or L(EndingLowPriceBar) <= uvpHigh Then GoTo L7

                                section = " Check for two sweet spot crosses on left of Right Low Bar. "

                                ' Checks bars from one bar right of the right low back toward the
                                ' center peak and keeps the first whose low is above uvpLow, the
                                ' point where price was last above the window; zero means no such
                                ' bar in that span.
                                CrossBar = 0
                                For ipy = EndingLowPriceBar - 1 To uv1
                                    If L(ipy) > uvpLow Then
                                        CrossBar = ipy
                                        Exit For
                                    End If
                                Next

                                ' From that bar back to the center peak no close may sit at or
                                ' below uvpLow, so the right side must drop into the window in one
                                ' move; an earlier close inside the window rejects the W.
                                If CrossBar > 0 Then

                                    For ipy = CrossBar To uv1
                                        If C(ipy) <= uvpLow Then GoTo L7
                                    Next

                                End If

                                section = " Check for white space under the W center bar. "
                                ' White space: the center peak's low and the unbroken runs of lows
                                ' on each side of it must stay at or above uvpLow. lA2 starts at 1
                                ' for the peak bar and each run stops at the first bar that dips
                                ' into the window; fewer than three bars in all rejects the W, so
                                ' two clear bars on the left and none on the right give 3 and
                                ' pass.
                                If L(uv1) >= uvpLow Then lA2 = 1 Else GoTo L7

                                section = " Check for white space under the W center left side. "
                                For ipy = uv1 + 1 To dv1 - 1
                                    If L(ipy) >= uvpLow Then lA2 = lA2 + 1 Else Exit For
                                Next

                                section = " Check for white space under the W center right side. "
                                ' The right-hand run stops at bar i + 1, one bar older than this
                                ' try's bars-back offset.
                                For ipy = uv1 - 1 To i + 1 Step -1
                                    If L(ipy) >= uvpLow Then lA2 = lA2 + 1 Else Exit For
                                Next
                                If lA2 < 3 Then GoTo L7

                                section = " Check Target Lines. "

                                ' Targets are projected above the center peak by the depth from
                                ' the peak to the right low: with uvp1 = 110 and a right low of
                                ' 100 the 100%, 75% and 50% levels are 120, 117.5 and 115.
                                uvpDelta = uvp1 - EndingLowPrice + uvp1
                                uvpFin = (uvp1 - EndingLowPrice) * 0.75 + uvp1
                                uvpPerc = (uvp1 - EndingLowPrice) * 0.5 + uvp1

                                section = " If the Left Leg is under 75%.  Try to extend the left leg to create a valid taget. "

                                ' A left leg that starts below the 75% level is too short. When
                                ' dv2 lies further back than uv3, the leg's start moves back to
                                ' uv3, which the W shape already requires to be higher; otherwise
                                ' the W is rejected.
                                If uvp2 < uvpFin Then

                                    section = " Extend the Left leg start up if there is a missing down fractal. "

                                    If dv2 > uv3 Then
                                        uv2 = uv3
                                        uvp2 = uvp3

                                    Else
                                        GoTo L7

                                    End If

                                End If

                                section = " Check the %100 level. "

                                If uvp2 < uvpFin Then GoTo L7

                                ' The target is the 100% level when the left leg started above it,
                                ' otherwise the 75% level, and dya records which; with levels 120
                                ' and 117.5, a leg start of 121 gives 120 and one of 118 gives
                                ' 117.5.
                                If uvp2 > uvpDelta Then
                                    dya = 100
                                    MyDelta = uvpDelta
                                Else
                                    dya = 75
                                    MyDelta = uvpFin
                                End If


                                section = " Check the left leg to be sure it does not have sideways motion. "

                                ' For each bar of the left leg, from just past the left low back
                                ' to the leg's start, counts how many of the five bars to its
                                ' right have a higher low; all five higher rejects the W as
                                ' sideways.
                                For ipy = dv1 + 1 To uv2
                                    Cnt = 0
                                    For ipz = ipy - 1 To ipy - 5 Step -1
                                        If L(ipz) > L(ipy) Then Cnt = Cnt + 1
                                    Next
                                    If Cnt > 4 Then GoTo L7
                                Next

                                ' Three red segments trace the W: from the left leg's start down
                                ' to the left low, up to the center peak, and down to the right
                                ' low.
                                If chkShowPatternLines.Checked = True Then

                                    section = " Draw the Potential Double Bottom Lines. "

                                    FileDirectory = FileNameEncode(gSymbol)
                                    FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"
                                    FileClose(1)
                                    ' Append keeps lines written earlier in this try; if the try
                                    ' later fails, RestoreDat puts the file back to the snapshot.
                                    FileOpen(1, FilePath, OpenMode.Append)

                                    PaternFileWriteSignal = True
                                    section = " Potential W line 1. "

                                    LineStyle = "solid"
                                    LineColor = Color.Red.ToArgb
                                    LineX1 = uv2
                                    LineY1 = uvp2
                                    LineX2 = dv1
                                    LineY2 = dvp1

                                    ' Each drawing line has the form
                                    ' "line,colour,style,x1,y1,x2,y2,0," with bar numbers as whole
                                    ' numbers, prices to ten decimals and the colour as the
                                    ' Integer from ToArgb.
                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    section = " Potential W line 2. "

                                    LineStyle = "solid"
                                    LineColor = Color.Red.ToArgb
                                    LineX1 = dv1
                                    LineY1 = dvp1
                                    LineX2 = uv1
                                    LineY2 = uvp1

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)


                                    section = " Potential W line 3. "

                                    LineStyle = "solid"
                                    LineColor = Color.Red.ToArgb
                                    LineX1 = uv1
                                    LineY1 = uvp1
                                    LineX2 = EndingLowPriceBar
                                    LineY2 = EndingLowPrice

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)


                                    FileClose(1)

                                End If

                                If chkShowPriceLines.Checked = True Then

                                    ' Black horizontal levels: the center peak, both edges of the
                                    ' right-low window and the three targets, the targets each
                                    ' with a text label.
                                    section = " Draw the Potential Double Bottom Price Level Lines. "

                                    FileDirectory = FileNameEncode(gSymbol)
                                    FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"

                                    FileClose(1)
                                    FileOpen(1, FilePath, OpenMode.Append)
                                    PaternFileWriteSignal = True

                                    section = " Draw Center Level. "

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = uv1 - 1
                                    LineY1 = uvp1
                                    LineX2 = -1
                                    LineY2 = uvp1

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ' Each level drawn widens ChartMaxY or ChartMinY when it lies
                                    ' outside them, so the chart's Y range includes it; a failed
                                    ' try resets both from KeptMaxY and KeptMinY.
                                    ChartBuff = uvp1
                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " Draw High Sweet Spot Line. "

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = EndingLowPriceBar
                                    LineY1 = uvpLow
                                    LineX2 = -1
                                    LineY2 = uvpLow

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)


                                    ChartBuff = uvpLow

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " Draw Low Sweet Spot Line. "

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = EndingLowPriceBar
                                    LineY1 = uvpHigh
                                    LineX2 = -1
                                    LineY2 = uvpHigh

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpHigh

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " 100 Percent Target. "

                                    ' Finds the first bar, counting from bar 1 up to bar 1000,
                                    ' whose high is above the 100% level and starts the line one
                                    ' bar right of it: if H(1) to H(6) stay below 120 and H(7) is
                                    ' 121, ipz is 6. Setting AA to 2000 ends the While; when no
                                    ' bar qualifies, ipz keeps its earlier value.
                                    AA = 0

                                    While AA < 1000
                                        AA = AA + 1
                                        If H(AA) > uvpDelta Then
                                            ipz = AA - 1
                                            AA = 2000
                                        End If
                                    End While

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = ipz
                                    LineY1 = uvpDelta
                                    LineX2 = 3
                                    LineY2 = uvpDelta

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpDelta

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " Label the Horizontal Line at 100%. "

                                    mystring = "100%"
                                    labelcolor = Color.Black.ToArgb
                                    labelX = 2
                                    ' Labels sit 4% of the current chart range above their line,
                                    ' so a range of 100 to 120 lifts the label by 0.8.
                                    labelY = uvpDelta + 0.04 * (ChartMaxY - ChartMinY)
                                    ' Text annotations use the form
                                    ' "charttext,colour,text,x,y,nul, nul,0,".
                                    FilePath = "charttext," & labelcolor & "," & mystring & "," & Format(labelX, "0") & "," &
                                        Format(labelY, "0.0000000000") & ",nul, nul,0,"
                                    PrintLine(1, FilePath)

                                    section = " 75 Percent Target. "

                                    ' Same search as for the 100% line, against the 75% level.
                                    AA = 0

                                    While AA < 1000
                                        AA = AA + 1
                                        If H(AA) > uvpFin Then
                                            ipz = AA - 1
                                            AA = 2000
                                        End If
                                    End While

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = ipz
                                    LineY1 = uvpFin
                                    LineX2 = 3
                                    LineY2 = uvpFin

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpFin

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " Label the Horizontal Line at 75%. "

                                    mystring = "75%"
                                    labelcolor = Color.Black.ToArgb
                                    labelX = 2
                                    labelY = uvpFin + 0.04 * (ChartMaxY - ChartMinY)
                                    FilePath = "charttext," & labelcolor & "," & mystring & "," & Format(labelX, "0") & "," &
                                        Format(labelY, "0.0000000000") & ",nul, nul,0,"
                                    PrintLine(1, FilePath)

                                    section = " 50 Percent Target. "

                                    ' Same search again, against the 50% level.
                                    AA = 0

                                    While AA < 1000
                                        AA = AA + 1
                                        If H(AA) > uvpPerc Then
                                            ipz = AA - 1
                                            AA = 2000
                                        End If
                                    End While

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = ipz
                                    LineY1 = uvpPerc
                                    LineX2 = 3
                                    LineY2 = uvpPerc

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpFin

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " Label the Horizontal Line at 75%. "

                                    mystring = "50%"
                                    labelcolor = Color.Black.ToArgb
                                    labelX = 2
                                    labelY = uvpPerc + 0.04 * (ChartMaxY - ChartMinY)
                                    FilePath = "charttext," & labelcolor & "," & mystring & "," & Format(labelX, "0") & "," &
                                        Format(labelY, "0.0000000000") & ",nul, nul,0,"
                                    PrintLine(1, FilePath)

                                    FileClose(1)

                                End If

                                ' The stop line is written whether or not either drawing option is
                                ' ticked.
                                section = " Show a stop line. "

                                Dim uvpRange1 As Single
                                Dim uvpRange2 As Single


                                FileDirectory = FileNameEncode(gSymbol)
                                FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"
                                FileClose(1)
                                FileOpen(1, FilePath, OpenMode.Append)
                                PaternFileWriteSignal = True

                                Dim r As Single = 0

                                ' The stop sits 62% of the deeper leg below the center peak, that
                                ' leg being either the one down to the left low or the one down to
                                ' the right low. With uvp1 = 110, dvp1 = 100 and a right low of
                                ' 101 the depths are 10 and 9, so r = 110 - 6.2 = 103.8.
                                uvpRange1 = uvp1 - dvp1
                                uvpRange2 = uvp1 - EndingLowPrice

                                If uvpRange1 > uvpRange2 Then
                                    r = uvp1 - 0.62 * uvpRange1
                                Else
                                    r = uvp1 - 0.62 * uvpRange2
                                End If


                                section = " Draw a stop line. "

                                LineStyle = "solid"
                                LineColor = Color.Red.ToArgb
                                LineX1 = -2
                                LineY1 = r
                                LineX2 = -5
                                LineY2 = r

                                FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                         Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                PrintLine(1, FilePath)

                                ' The range is widened with the 100% target here, not with r.
                                ChartBuff = uvpDelta

                                If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                ' File 1 is closed before the MACD and MA steps, which use the
                                ' same number for other files.
                                FileClose(1)


                                FileClose(1)


                                If chkMACDDivRequired.Checked = True Or chkShowMACDLine.Checked = True Then

                                    ' The MACD uses at most the 1000 most recent bars, or all
                                    ' loaded bars when fewer, which keeps it inside the
                                    ' 1001-element MACD array.
                                    TopChartZs = 1000

                                    If gBarsRequested < 1000 Then TopChartZs = gBarsRequested

                                    section = " Calculate the Simple MA Array the first MACD Setting. "

                                    section = " Build the ShortMA array. "

                                    If radExpMACD.Checked = True Then
                                        CTDefined1 = "exp"
                                    Else
                                        CTDefined1 = "simple"
                                    End If

                                    ' The fast average covers TopChartZs - MACD1 bars and the slow
                                    ' one TopChartZs - MACD2 bars, 995 and 966 values for 1000
                                    ' bars and lengths 5 and 34. Each call leaves its result in
                                    ' gMovingAverageArray, so each result is copied out before the
                                    ' next call.
                                    MACD1 = Val(txtMACD1.Text)
                                    y1 = TopChartZs - MACD1

                                    Call GetMovingAverageArray(y1, MACD1, CTDefined1, "close")

                                    For ipy = 1 To y1
                                        MACD(ipy) = gMovingAverageArray(ipy)
                                    Next

                                    section = " Build the LongMA array. "

                                    MACD2 = Val(txtMACD2.Text)
                                    y1 = TopChartZs - MACD2

                                    Call GetMovingAverageArray(y1, MACD2, CTDefined1, "close")

                                    For ipy = 1 To y1
                                        ArrayMA(ipy) = gMovingAverageArray(ipy)
                                    Next

                                    section = " Build the MACD array. "

                                    ' The MACD is fast minus slow over the first y1 bars, so with
                                    ' lengths 5 and 34 it spans the 966 bars the slow average
                                    ' covers.
                                    For ipy = 1 To y1
                                        ArrayLo(ipy) = MACD(ipy) - ArrayMA(ipy)
                                    Next

                                End If

                                If chkMACDDivRequired.Checked = True Then


                                    section = " Find the lowest MACD Value and Bar. "

                                    'This is the MACD Print 1 Section for the buy signal.

                                    MyLow1 = 10000
                                    MyLow = 0

                                    ' From the right low back in time, while the MACD stays at or
                                    ' below zero, finds the lowest MACD value; MyLow is reused
                                    ' here to hold its bar and stays 0 when the first value is
                                    ' already positive.
                                    For ipz = EndingLowPriceBar To y1
                                        If ArrayLo(ipz) > 0 Then Exit For
                                        If ArrayLo(ipz) < MyLow1 Then
                                            MyLow1 = ArrayLo(ipz)
                                            MyLow = ipz
                                        End If

                                    Next

                                    section = " The lowest point must be over 4 bars back. "

                                    ' The MACD trough must lie at least four bars older than the
                                    ' right low; a bar of 0 left by the search also fails, so a
                                    ' positive MACD at the right low rejects the W.
                                    If MyLow < EndingLowPriceBar + 4 Then GoTo L7

                                    section = " Find the lowest close price bar. "

                                    ' The lowest close in the five bars starting at the MACD
                                    ' trough, skipping bars beyond y1, is the earlier price low
                                    ' the divergence is measured from.
                                    MyHigh1 = 10000

                                    For ipz = MyLow To MyLow + 4
                                        If y1 < ipz Then Continue For
                                        If C(ipz) < MyHigh1 Then
                                            MyHigh1 = C(ipz)
                                            CtVal = ipz
                                        End If
                                    Next

                                    section = " Find the closing price change. "
                                    ' Bullish divergence requires the MACD to rise more from its
                                    ' trough to the right low than the close does: closes of 100
                                    ' then 99 give CloseDelta = -1, MACD values of -2 then -1.5
                                    ' give MACDDelta = 0.5, and the W passes; a MACD change no
                                    ' larger than the close change rejects it.
                                    CloseDelta = C(EndingLowPriceBar) - MyHigh1

                                    section = " Find the macd change. "
                                    MACDDelta = ArrayLo(EndingLowPriceBar) - MyLow1


                                    section = " Filters for Bullish Divergence. "

                                    If MACDDelta <= CloseDelta Then GoTo L7

                                End If

                                section = " Display the MACD Chart. "
                                ' Writes the MACD pane: its Y range into the .dat file and two
                                ' line files, the MACD itself and a zero center line.
                                If chkShowMACDLine.Checked = True Then

                                    section = " Find BottomChartYMax and BottomChartYMin over the data window. "

                                    ' Because MyHigh starts at 0, BottomChartYMax is never below
                                    ' zero, so the center line stays inside the pane even when
                                    ' every MACD value shown is negative.
                                    MyHigh = 0
                                    MyLow = 100000

                                    If lChartCnt > UBound(C) Then _
                                                            lChartCnt = UBound(C)

                                    For ipy = 1 To lChartCnt
                                        If ArrayLo(ipy) > MyHigh Then MyHigh = ArrayLo(ipy)
                                        If ArrayLo(ipy) < MyLow Then MyLow = ArrayLo(ipy)
                                    Next

                                    BottomChartYMax = MyHigh
                                    BottomChartYMin = MyLow

                                    section = " Open pattern's Symbol.dat file. "

                                    FileDirectory = FileNameEncode(gSymbol)
                                    FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"
                                    FileClose(1)
                                    FileOpen(1, FilePath, OpenMode.Append)
                                    PaternFileWriteSignal = True

                                    section = " Add  BottomChartYMax to the .Dat File."

                                    ' Pane range lines use the same comma layout as drawing lines,
                                    ' with the value in the third field and nul in the unused
                                    ' ones.
                                    FilePath = "BottomChartYMax,," & Format(BottomChartYMax, "0.0000000000") & ",nul,nul,nul,nul,"

                                    PrintLine(1, FilePath)


                                    section = " Add  BottomChartYMin to the .Dat File. "

                                    FilePath = "BottomChartYMin,," & Format(BottomChartYMin, "0.0000000000") & ",nul,nul,nul,nul,"

                                    PrintLine(1, FilePath)
                                    FileClose(1)

                                    ' TopChartZs is reused as the counter for the bottom-pane line
                                    ' files, numbered -BotChartLine-1 and -BotChartLine-2.
                                    TopChartZs = 0
                                    gBottomChartYLabel = "MACD"


                                    section = " Output the MACD Line. "

                                    TopChartZs = TopChartZs + 1
                                    arr = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(TopChartZs)) & ".txt"
                                    FileClose(1)

                                    FileOpen(1, arr, OpenMode.Output)

                                    PaternFileWriteSignal = True
                                    ' Each line file holds a title, the drawing type and the
                                    ' colour, then one value per charted bar starting at bar 1; a
                                    ' value of exactly 100 is written as 99.9.
                                    PrintLine(1, "MACD")
                                    PrintLine(1, "line")
                                    PrintLine(1, CStr(Color.Red.ToArgb))
                                    For ipy = 1 To lChartCnt
                                        If ArrayLo(ipy) = 100 Then ArrayLo(ipy) = 99.9
                                        PrintLine(1, Format(ArrayLo(ipy), "0.0000000000"))
                                    Next

                                    FileClose(1)

                                    section = " Output the MACD center Line. "

                                    TopChartZs = TopChartZs + 1
                                    arr = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(TopChartZs)) & ".txt"
                                    FileClose(1)
                                    FileOpen(1, arr, OpenMode.Output)
                                    PaternFileWriteSignal = True
                                    PrintLine(1, "Center Line")
                                    PrintLine(1, "line")
                                    PrintLine(1, CStr(Color.Gray.ToArgb))
                                    ' The zero line has one entry per charted bar, the same length
                                    ' as the MACD file.
                                    For ipy = 1 To lChartCnt
                                        PrintLine(1, "0")
                                    Next
                                    FileClose(1)

                                End If

                            End If

                            section = " Calculate the Moving Average Array if it is requested. "

                            section = " Build the MA1 array. "

                            ' The moving average over txtMABars bars serves both the MA line and
                            ' the RespectMA filter. It is computed for gBarsRequested minus the MA
                            ' length bars, 2479 values for 2500 bars and length 21; bars beyond
                            ' that keep whatever ma already held.
                            If chkRespectMA.Checked = True Or chkShowMA.Checked = True Then

                                y1 = Val(txtMABars.Text)
                                fromX1 = gBarsRequested - y1
                                CTDefined1 = "simple"
                                If radExpMA.Checked = True Then CTDefined1 = "exp"

                                Call GetMovingAverageArray(fromX1, y1, CTDefined1, "close")
                                For ipy = 1 To fromX1
                                    ma(ipy) = gMovingAverageArray(ipy)
                                Next

                            End If

                            section = " Output the MA Line. "

                            If chkShowMA.Checked = True Then

                                ' The MA line goes to -TopChartLine-1.txt with the same title,
                                ' type and colour header as the MACD files, and one value fewer
                                ' than were computed.
                                arr = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-TopChartLine-1.txt"
                                FileClose(1)
                                FileOpen(1, arr, OpenMode.Output)
                                PrintLine(1, "Moving Average Line")
                                PrintLine(1, "line")
                                PrintLine(1, CStr(Color.Gray.ToArgb))
                                For ipy = 1 To gBarsRequested - y1 - 1
                                    PrintLine(1, Format(ma(ipy), "0.0000000000"))
                                Next
                                FileClose(1)

                            End If

                            section = " Potential Pattern "

                            ' Statuses are tested in the order Potential, Triggered, Confirmed,
                            ' and the first ticked one that matches is reported. Potential means
                            ' no high since the right low, bars EndingLowPriceBar down to 1, has
                            ' gone above the center peak.
                            If chkPotentialBottom.Checked = True Then

                                Cnt = 0
                                For ipy = EndingLowPriceBar To 1 Step -1
                                    If H(ipy) > uvp1 Then Cnt = Cnt + 1
                                Next

                                If Cnt = 0 Then

                                    ' The subheading reports the close at bar i, this try's
                                    ' bars-back offset, and the chosen target MyDelta.
                                    PRINT1 = "Potential Double Bottom - Close = " & Format(C(i), "0.0000000000") & " - Target = " & Format(MyDelta, "0.0000000000")
                                    GoTo L15

                                End If

                            End If

                            section = " Triggered Pattern "

                            ' Triggered needs at least one close above the center peak since the
                            ' right low, and with RespectMA ticked that close must also be above
                            ' the moving average at the same bar. A W whose close broke out is
                            ' reported as Triggered even when Confirmed is also ticked.
                            If chkTriggeredBottom.Checked = True Then

                                Cnt = 0
                                For ipy = EndingLowPriceBar To 1 Step -1
                                    If C(ipy) > uvp1 Then

                                        section = " Require that the price close above the MA Line. "

                                        If chkRespectMA.Checked = True Then
                                            If C(ipy) > ma(ipy) Then
                                                Cnt = Cnt + 1

                                            End If
                                        Else
                                            Cnt = Cnt + 1
                                        End If

                                    End If

                                Next

                                If Cnt > 0 Then

                                    PRINT1 = "Triggered Double Bottom - Close = " & Format(C(i), "0.0000000000") & " - Target = " & Format(MyDelta, "0.0000000000")
                                    GoTo L15

                                End If

                            End If

                            section = " Confirmed Pattern "

                            ' Confirmed is the high-based form of the same test: a high above the
                            ' center peak, and above the moving average too when RespectMA is
                            ' ticked.
                            If chkConfirmeBottom.Checked = True Then

                                Cnt = 0
                                AscendCount = 0
                                For ipy = EndingLowPriceBar To 1 Step -1
                                    If H(ipy) > uvp1 Then

                                        section = " Require that the high move above the MA Line. "

                                        If chkRespectMA.Checked = True Then
                                            If H(ipy) > ma(ipy) Then
                                                Cnt = Cnt + 1

                                            End If
                                        Else
                                            Cnt = Cnt + 1
                                        End If

                                    End If
                                Next

                                If Cnt > 0 Then

                                    PRINT1 = "Confirmed Double Bottom - Close = " & Format(C(i), "0.0000000000") & " - Target = " & Format(MyDelta, "0.0000000000")
                                    GoTo L15

                                End If

                            End If

' Reached when the W test fails, when no bottom status is ticked, or when a W passed every test
' but matched no ticked status; in each case the .dat file and the chart range return to their
' state at the start of this try.
L7:
                            RestoreDat(DatKept)
                            ChartMaxY = KeptMaxY
                            ChartMinY = KeptMinY

                            ' The M test reuses the shortcut values, and the W steps above may
                            ' already have moved uv1, uvp1, uv2 and uvp2 in this try; they are not
                            ' reloaded from gUFBar and gUFVal.
                            If chkPotentialTop.Checked = True Or chkConfirmedTop.Checked = True Or chkTriggeredTop.Checked = True Then

                                section = " Check for M Shape. "
                                ' Mirror of the W: going back in time the swings run center low,
                                ' left peak, leg start, earlier peak. The left peak uvp1 must be
                                ' above the center low, above the peak before it and above the low
                                ' dvp2 that starts the leg, and the swing before the leg comes
                                ' from lower ground: dvp3 below dvp2 and uvp3 below uvp2.
                                If Not (dv1 < uv1 And uv1 < dv2 And dv2 < uv2 And dvp1 < uvp1 And uvp1 > uvp2 And
                                    uvp1 > dvp2 And dvp3 < dvp2 And uvp3 < uvp2) Then GoTo L14

                                section = " Find the right high. "

                                ' The right high is the highest high from the bar after the center
                                ' low down to bar 1; among equal highs the older bar is kept.
                                MyHigh = 0
                                For ipy = dv1 - 1 To 1 Step -1
                                    If H(ipy) > MyHigh Then
                                        MyHigh = H(ipy)
                                        EndingHighPrice = H(ipy)
                                        EndingHighPriceBar = ipy
                                    End If
                                Next
                                section = " Check that dv1 is the lowest point. "

                                ' Lowers the center low to the lowest low between the right high
                                ' and the fractal bar, so dv1 may shift to another bar.
                                For ipy = EndingHighPriceBar To dv1
                                    If L(ipy) < dvp1 Then
                                        dvp1 = L(ipy)
                                        dv1 = ipy
                                    End If
                                Next

                                section = " M Top Check for Sweet Spot on Third Leg. "

                                If Val(txtMaxRetracePerc.Text) <= Val(txtMinRetracePerc.Text) Then _
                                    MsgBox("Input error:  The maximum retracement must be larger then the minimum retracement.")

                                ' Here uvpLow is the upper edge and uvpHigh the lower edge of a
                                ' window above the center low. With dvp1 = 100, uvp1 = 110, min 75
                                ' and max 125: uvpHigh = 107.5 and uvpLow = 112.5, so a right high
                                ' of 110 passes while 107.5 or 113 fails.
                                uvpLow = dvp1 + (uvp1 - dvp1) * Val(txtMaxRetracePerc.Text) / 100
                                uvpHigh = dvp1 + (uvp1 - dvp1) * Val(txtMinRetracePerc.Text) / 100
                                If H(EndingHighPriceBar) > uvpLow Or H(EndingHighPriceBar) <= uvpHigh Then GoTo L14

                                section = " M Top - Check for two sweet spot crosses on left of Right High Bar. "

                                ' Mirror of the W crossing check: the first bar, from just right
                                ' of the right high back toward the center low, whose high is
                                ' below the window, after which no close may be at or above
                                ' uvpHigh.
                                CrossBar = 0
                                For ipy = EndingHighPriceBar - 1 To dv1
                                    If H(ipy) < uvpHigh Then
                                        CrossBar = ipy
                                        Exit For
                                    End If
                                Next

                                If CrossBar > 0 Then

                                    For ipy = CrossBar To dv1
                                        If C(ipy) >= uvpHigh Then GoTo L14
                                    Next

                                End If

                                section = " Check for white space above the M center bar. "
                                ' White space above the center: the center low's high and the
                                ' unbroken runs on each side must stay at or below uvpHigh, at
                                ' least three bars in all.
                                If H(dv1) <= uvpHigh Then lA2 = 1 Else GoTo L14

                                section = " Check for white space above the M center left side. "
                                For ipy = dv1 + 1 To uv1 - 1
                                    If H(ipy) <= uvpHigh Then lA2 = lA2 + 1 Else Exit For
                                Next

                                section = " Check for white space above the M center right side. "
                                For ipy = dv1 - 1 To i + 1 Step -1
                                    If H(ipy) <= uvpHigh Then lA2 = lA2 + 1 Else Exit For
                                Next
                                If lA2 < 3 Then GoTo L14

                                section = " M Top - Check Target Lines. "

                                ' Targets lie below the center low by the height from it to the
                                ' right high: a right high of 110 over a low of 100 gives 90, 92.5
                                ' and 95 for the 100%, 75% and 50% levels.
                                uvpDelta = dvp1 - (EndingHighPrice - dvp1)
                                uvpFin = dvp1 - (EndingHighPrice - dvp1) * 0.75
                                uvpPerc = dvp1 - (EndingHighPrice - dvp1) * 0.5

                                section = " If the Left Leg is under 75%.  Try to extend the left leg to create a valid taget. "

                                ' A left leg starting above the 75% level is too short; when uv2
                                ' lies further back than dv3 the start moves to dv3, which the M
                                ' shape requires to be lower, otherwise the M is rejected.
                                If dvp2 > uvpFin Then

                                    section = " M Top - Extend the Left leg start up if there is a missing down fractal. "

                                    If uv2 > dv3 Then
                                        dv2 = dv3
                                        dvp2 = dvp3

                                    Else
                                        GoTo L14

                                    End If

                                End If

                                section = " M Top  Check the %100 level. "

                                If dvp2 > uvpFin Then GoTo L14

                                ' The target is the 100% level when the left leg started below it,
                                ' otherwise 75%: with levels 90 and 92.5, a start of 89 gives 90
                                ' and one of 91 gives 92.5.
                                If dvp2 < uvpDelta Then
                                    dya = 100
                                    MyDelta = uvpDelta
                                Else
                                    dya = 75
                                    MyDelta = uvpFin
                                End If

                                section = " M Top - Check the left leg to be sure it does not have sideways motion. "

                                ' Rejects the left leg when any of its bars has a lower high on
                                ' each of the five bars to its right.
                                For ipy = uv1 + 1 To dv2
                                    Cnt = 0
                                    For ipz = ipy - 1 To ipy - 5 Step -1
                                        If H(ipz) < H(ipy) Then Cnt = Cnt + 1
                                    Next
                                    If Cnt > 4 Then GoTo L14

                                Next

                                ' Red segments: from the leg start dv2 to the left peak, from the
                                ' center low to the left peak, and from the center low to the
                                ' right high.
                                If chkShowPatternLines.Checked = True Then

                                    section = " Draw the Potential Double Bottom Lines. "

                                    FileDirectory = FileNameEncode(gSymbol)

                                    FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"

                                    FileClose(1)
                                    FileOpen(1, FilePath, OpenMode.Append)

                                    PaternFileWriteSignal = True

                                    section = " M - Potential W line 1. "

                                    LineStyle = "solid"
                                    LineColor = Color.Red.ToArgb
                                    LineX1 = dv2
                                    LineY1 = dvp2
                                    LineX2 = uv1
                                    LineY2 = uvp1

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    section = " M - Potential W line 2. "

                                    LineStyle = "solid"
                                    LineColor = Color.Red.ToArgb
                                    LineX1 = dv1
                                    LineY1 = dvp1
                                    LineX2 = uv1
                                    LineY2 = uvp1

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)


                                    section = " M - Potential W line 3. "

                                    LineStyle = "solid"
                                    LineColor = Color.Red.ToArgb
                                    LineX1 = dv1
                                    LineY1 = dvp1
                                    LineX2 = EndingHighPriceBar
                                    LineY2 = EndingHighPrice

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    FileClose(1)

                                End If

                                ' Black levels as for the W: the center low, both window edges and
                                ' the three targets with their labels.
                                If chkShowPriceLines.Checked = True Then

                                    section = " M - Draw the Potential Double Top Price Level Lines. "

                                    FileDirectory = FileNameEncode(gSymbol)

                                    FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"

                                    FileClose(1)
                                    FileOpen(1, FilePath, OpenMode.Append)

                                    PaternFileWriteSignal = True

                                    section = " M - Draw Center Level. "

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = dv1 - 1
                                    LineY1 = dvp1
                                    LineX2 = -1
                                    LineY2 = dvp1

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvp1
                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " M - Draw High Sweet Spot Line. "

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = EndingHighPriceBar
                                    LineY1 = uvpLow
                                    LineX2 = -1
                                    LineY2 = uvpLow

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpLow

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " M - Draw Low Sweet Spot Line. "

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = EndingHighPriceBar
                                    LineY1 = uvpHigh
                                    LineX2 = -1
                                    LineY2 = uvpHigh

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpHigh

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " M - 100 Percent Target. "

                                    AA = 0

                                    ' Target lines start one bar right of the first bar, counting
                                    ' from bar 1, whose low falls below the level; ipz keeps its
                                    ' earlier value when none of the first 1000 bars does.
                                    While AA < 1000
                                        AA = AA + 1
                                        If L(AA) < uvpDelta Then
                                            ipz = AA - 1
                                            AA = 2000
                                        End If
                                    End While

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = ipz
                                    LineY1 = uvpDelta
                                    LineX2 = 3
                                    LineY2 = uvpDelta

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)


                                    ChartBuff = uvpDelta

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " M - Label the Horizontal Line at 100%. "

                                    mystring = "100%"
                                    labelcolor = Color.Black.ToArgb
                                    labelX = 2
                                    labelY = uvpDelta + 0.04 * (ChartMaxY - ChartMinY)
                                    FilePath = "charttext," & labelcolor & "," & mystring & "," & Format(labelX, "0") & "," &
                                         Format(labelY, "0.0000000000") & ",nul, nul,0,"
                                    PrintLine(1, FilePath)

                                    section = " M - 75 Percent Target. "

                                    AA = 0

                                    While AA < 1000
                                        AA = AA + 1
                                        If L(AA) < uvpFin Then
                                            ipz = AA - 1
                                            AA = 2000
                                        End If
                                    End While

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = ipz
                                    LineY1 = uvpFin
                                    LineX2 = 3
                                    LineY2 = uvpFin

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpFin

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " M - Label the Horizontal Line at 75%. "

                                    mystring = "75%"
                                    labelcolor = Color.Black.ToArgb
                                    labelX = 2
                                    labelY = uvpFin + 0.04 * (ChartMaxY - ChartMinY)
                                    FilePath = "charttext," & labelcolor & "," & mystring & "," & Format(labelX, "0") & "," &
                                    Format(labelY, "0.0000000000") & ",nul, nul,0,"
                                    PrintLine(1, FilePath)


                                    section = " M - 50 Percent Target. "

                                    AA = 0

                                    While AA < 1000
                                        AA = AA + 1
                                        If L(AA) < uvpPerc Then
                                            ipz = AA - 1
                                            AA = 2000
                                        End If
                                    End While

                                    LineStyle = "solid"
                                    LineColor = Color.Black.ToArgb
                                    LineX1 = ipz
                                    LineY1 = uvpPerc
                                    LineX2 = 3
                                    LineY2 = uvpPerc

                                    FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                        Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                    PrintLine(1, FilePath)

                                    ChartBuff = uvpFin

                                    If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                    If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                    section = " M - Label the Horizontal Line at 75%. "

                                    mystring = "50%"
                                    labelcolor = Color.Black.ToArgb
                                    labelX = 2
                                    labelY = uvpPerc + 0.04 * (ChartMaxY - ChartMinY)
                                    FilePath = "charttext," & labelcolor & "," & mystring & "," & Format(labelX, "0") & "," &
                                            Format(labelY, "0.0000000000") & ",nul, nul,0,"
                                    PrintLine(1, FilePath)

                                    FileClose(1)

                                End If

                                section = " M - Show a stop line. "

                                Dim dvpRange1 As Single
                                Dim dvpRange2 As Single

                                FileDirectory = FileNameEncode(gSymbol)
                                FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"
                                FileClose(1)

                                FileOpen(1, FilePath, OpenMode.Append)
                                PaternFileWriteSignal = True

                                Dim w As Single = 0

                                ' The M stop sits 62% of the taller leg above the center low. With
                                ' dvp1 = 100, uvp1 = 110 and a right high of 109 the legs are 10
                                ' and 9, so w = 100 + 6.2 = 106.2.
                                dvpRange1 = uvp1 - dvp1
                                dvpRange2 = EndingHighPrice - dvp1

                                If dvpRange1 > dvpRange2 Then
                                    w = dvp1 + 0.62 * dvpRange1
                                Else
                                    w = dvp1 + 0.62 * dvpRange2
                                End If


                                section = " M - Draw a stop line. "

                                LineStyle = "solid"
                                LineColor = Color.Red.ToArgb
                                LineX1 = -2
                                LineY1 = w
                                LineX2 = -5
                                LineY2 = w

                                FilePath = "line," & LineColor & "," & LineStyle & "," & Format(LineX1, "0") & "," &
                                         Format(LineY1, "0.0000000000") & "," & Format(LineX2, "0") & "," & Format(LineY2, "0.0000000000") & ",0,"

                                PrintLine(1, FilePath)

                                ChartBuff = uvpDelta

                                If ChartBuff > ChartMaxY Then ChartMaxY = ChartBuff
                                If ChartBuff < ChartMinY Then ChartMinY = ChartBuff

                                ' File 1 is released before the MACD steps reuse the number.
                                FileClose(1)
                                FileClose(1)


                                If chkMACDDivRequired.Checked = True Or chkShowMACDLine.Checked = True Then

                                    ' The MACD is rebuilt the same way as in the W branch, from at
                                    ' most 1000 bars.
                                    TopChartZs = 1000

                                    If gBarsRequested < 1000 Then TopChartZs = gBarsRequested

                                    section = " M - Calculate the Simple MA Array the first MACD Setting. "

                                    section = " M - Build the ShortMA array. "

                                    If radExpMACD.Checked = True Then
                                        CTDefined1 = "exp"
                                    Else
                                        CTDefined1 = "simple"
                                    End If

                                    MACD1 = Val(txtMACD1.Text)
                                    y1 = TopChartZs - MACD1

                                    Call GetMovingAverageArray(y1, MACD1, CTDefined1, "close")
                                    For ipy = 1 To y1
                                        MACD(ipy) = gMovingAverageArray(ipy)

                                    Next

                                    section = " M - Build the LongMA array. "

                                    MACD2 = Val(txtMACD2.Text)
                                    y1 = TopChartZs - MACD2

                                    Call GetMovingAverageArray(y1, MACD2, CTDefined1, "close")

                                    For ipy = 1 To y1
                                        ArrayMA(ipy) = gMovingAverageArray(ipy)
                                    Next

                                    section = " M - Build the MACD array. "

                                    For ipy = 1 To y1
                                        ArrayLo(ipy) = MACD(ipy) - ArrayMA(ipy)
                                    Next

                                End If

                                If chkMACDDivRequired.Checked = True Then

                                    section = " Find the highest MACD Value and Bar. "

                                    'This is the MACD Print 1 Section for a SELL Point.

                                    MyHigh = 0
                                    MyLow = 0

                                    ' From the right high back in time, while the MACD stays at or
                                    ' above zero, finds its highest value; MyHigh holds the value
                                    ' and MyLow its bar, which stays 0 when the MACD at the right
                                    ' high is already negative.
                                    For ipz = EndingHighPriceBar To y1
                                        If ArrayLo(ipz) < 0 Then Exit For
                                        If ArrayLo(ipz) > MyHigh Then
                                            MyHigh = ArrayLo(ipz)
                                            MyLow = ipz
                                        End If
                                    Next

                                    section = " The highest point must be over 4 bars back. "

                                    ' That MACD peak must lie at least four bars older than the
                                    ' right high, and a bar of 0 fails as well.
                                    If MyLow < EndingHighPriceBar + 4 Then GoTo L14

                                    section = " Find the highest close price bar. "

                                    ' The highest close in the five bars starting at the MACD
                                    ' peak, skipping bars beyond y1, is the earlier price high the
                                    ' filter below compares against.
                                    MyHigh1 = 0
                                    For ipz = MyLow To MyLow + 4
                                        If y1 < ipz Then Continue For
                                        If C(ipz) > MyHigh1 Then
                                            MyHigh1 = C(ipz)
                                            CtVal = ipz
                                        End If
                                    Next

                                    section = " M - Find the closing price change. "
                                    CloseDelta = MyHigh1 - C(EndingHighPriceBar)

                                    section = " M -  Find the macd change. "
                                    MACDDelta = MyHigh - ArrayLo(EndingHighPriceBar)

                                    section = " Filters for Bearish Divergence. "

                                    ' Bearish divergence, the mirror of the bullish test: MACD must
                                    ' fall more from the earlier high to the right high than the
                                    ' close does. Example: closes of 100 then 101 give CloseDelta =
                                    ' -1, and MACD of 2 then 1.5 gives MACDDelta = 0.5, which
                                    ' passes. An equal or smaller MACD fall rejects the pattern.
                                    If MACDDelta <= CloseDelta Then GoTo L14

                                End If

                                section = " M - Display the MACD Chart. "
                                ' Same MACD pane output as for the W: range lines in the .dat
                                ' file, then the MACD and zero line files.
                                If chkShowMACDLine.Checked = True Then

                                    section = " M - Find BottomChartYMax and BottomChartYMin over the data window. "

                                    MyHigh = 0
                                    MyLow = 100000

                                    If lChartCnt > UBound(C) Then _
                                                           lChartCnt = UBound(C)

                                    For ipy = 1 To lChartCnt
                                        If ArrayLo(ipy) > MyHigh Then MyHigh = ArrayLo(ipy)
                                        If ArrayLo(ipy) < MyLow Then MyLow = ArrayLo(ipy)
                                    Next

                                    BottomChartYMax = MyHigh
                                    BottomChartYMin = MyLow

                                    section = " M - Open pattern's Symbol.dat file. "

                                    FileDirectory = FileNameEncode(gSymbol)
                                    FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"
                                    FileClose(1)
                                    FileOpen(1, FilePath, OpenMode.Append)
                                    PaternFileWriteSignal = True

                                    section = " M - Add  BottomChartYMax to the .Dat File."

                                    FilePath = "BottomChartYMax,," & Format(BottomChartYMax, "0.0000000000") & ",nul,nul,nul,nul,"
                                    PrintLine(1, FilePath)


                                    section = " M - Add  BottomChartYMin to the .Dat File. "

                                    FilePath = "BottomChartYMin,," & Format(BottomChartYMin, "0.0000000000") & ",nul,nul,nul,nul,"
                                    PrintLine(1, FilePath)

                                    FileClose(1)

                                    TopChartZs = 0
                                    gBottomChartYLabel = "MACD"


                                    section = " M - Output the MACD Line. "

                                    TopChartZs = TopChartZs + 1
                                    arr = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(TopChartZs)) & ".txt"
                                    FileClose(1)
                                    FileOpen(1, arr, OpenMode.Output)
                                    PaternFileWriteSignal = True
                                    PrintLine(1, "MACD")
                                    PrintLine(1, "line")
                                    PrintLine(1, CStr(Color.Red.ToArgb))
                                    For ipy = 1 To lChartCnt
                                        If ArrayLo(ipy) = 100 Then ArrayLo(ipy) = 99.9
                                        PrintLine(1, Format(ArrayLo(ipy), "0.0000000000"))
                                    Next
                                    FileClose(1)

                                    section = " M - Output the MACD center Line. "

                                    TopChartZs = TopChartZs + 1
                                    arr = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(TopChartZs)) & ".txt"
                                    FileClose(1)
                                    FileOpen(1, arr, OpenMode.Output)
                                    PaternFileWriteSignal = True
                                    PrintLine(1, "Center Line")
                                    PrintLine(1, "line")
                                    PrintLine(1, CStr(Color.Gray.ToArgb))
                                    For ipy = 1 To lChartCnt
                                        PrintLine(1, "0")
                                    Next
                                    FileClose(1)

                                End If

                            End If

                            section = " M - Calculate the Moving Average Array if it is requested. "

                            section = " M - Build the MA1 array. "

                            ' Built again on the M path, which also runs when the W path returned
                            ' early and never built it.
                            If chkRespectMA.Checked = True Or chkShowMA.Checked = True Then

                                y1 = Val(txtMABars.Text)
                                fromX1 = gBarsRequested - y1
                                CTDefined1 = "simple"
                                If radExpMA.Checked = True Then CTDefined1 = "exp"

                                Call GetMovingAverageArray(fromX1, y1, CTDefined1, "close")
                                For ipy = 1 To fromX1
                                    ma(ipy) = gMovingAverageArray(ipy)
                                Next

                            End If

                            section = " M - Output the MA Line. "

                            If chkShowMA.Checked = True Then

                                arr = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-TopChartLine-1.txt"
                                FileClose(1)
                                FileOpen(1, arr, OpenMode.Output)
                                PrintLine(1, "Moving Average Line")
                                PrintLine(1, "line")
                                PrintLine(1, CStr(Color.Gray.ToArgb))
                                For ipy = 1 To gBarsRequested - y1 - 1
                                    PrintLine(1, Format(ma(ipy), "0.0000000000"))
                                Next
                                FileClose(1)

                            End If

                            section = " M - Potential Pattern "

                            ' Potential top: no low since the right high, bars EndingHighPriceBar
                            ' down to 1, has gone below the center low.
                            If chkPotentialTop.Checked = True Then

                                Cnt = 0
                                For ipy = EndingHighPriceBar To 1 Step -1
                                    If L(ipy) < dvp1 Then Cnt = Cnt + 1
                                Next

                                If Cnt = 0 Then

                                    PRINT1 = "Potential Double Top - Close = " & Format(C(i), "0.0000000000") & " - Target = " & Format(MyDelta, "0.0000000000")
                                    GoTo L15

                                End If

                            End If

                            section = " M - Triggered Pattern "

                            ' Triggered top needs a close below the center low, and below the
                            ' moving average at that bar when RespectMA is ticked.
                            If chkTriggeredTop.Checked = True Then

                                Cnt = 0
                                For ipy = EndingHighPriceBar To 1 Step -1
                                    If C(ipy) < dvp1 Then

                                        section = " M - Require that the price close below the MA Line. "

                                        If chkRespectMA.Checked = True Then
                                            If C(ipy) < ma(ipy) Then
                                                Cnt = Cnt + 1

                                            End If
                                        Else
                                            Cnt = Cnt + 1
                                        End If

                                    End If

                                Next

                                If Cnt > 0 Then

                                    PRINT1 = "Triggered Double Top - Close = " & Format(C(i), "0.0000000000") & " - Target = " & Format(MyDelta, "0.0000000000")
                                    GoTo L15

                                End If

                            End If

                            section = " M - Confirmed Pattern "

                            ' Confirmed top applies the same test to lows instead of closes.
                            If chkConfirmedTop.Checked = True Then

                                Cnt = 0
                                DescendCount = 0
                                For ipy = EndingHighPriceBar To 1 Step -1
                                    If L(ipy) < dvp1 Then

                                        section = " M - Require that the low move below the MA Line. "

                                        If chkRespectMA.Checked = True Then
                                            If L(ipy) < ma(ipy) Then
                                                Cnt = Cnt + 1

                                            End If
                                        Else
                                            Cnt = Cnt + 1
                                        End If

                                    End If
                                Next

                                If Cnt > 0 Then

                                    PRINT1 = "Confirmed Double Top - Close = " & Format(C(i), "0.0000000000") & " - Target = " & Format(MyDelta, "0.0000000000")
                                    GoTo L15

                                End If

                            End If

' A failed or unmatched M is rolled back like the W, and Continue For moves to the next bars-back
' value with the same swing size.
L14:
                            RestoreDat(DatKept)
                            ChartMaxY = KeptMaxY
                            ChartMinY = KeptMinY
                            Continue For

' Reached only from a matched status; finishes the symbol's .dat file with the padded price range
' and the subheading, then charts it.
L15:
                            section = " Charting "

                            section = " Print YMax and YMin to the data file. "

                            FileDirectory = FileNameEncode(gSymbol)
                            FilePath = gAPF & "\tempdatap\" & FileDirectory & ".dat"
                            FileClose(1)
                            FileOpen(1, FilePath, OpenMode.Append)
                            PaternFileWriteSignal = True

                            ' The range is padded 5% above and 1% below: with ChartMaxY = 120 and
                            ' ChartMinY = 100, YMax is 121 and YMin 99.8.
                            ChartBuffLow = -0.01 * (ChartMaxY - ChartMinY)
                            ChartBuffHigh = 0.05 * (ChartMaxY - ChartMinY)

                            section = " Add YMax to the .Dat File."

                            FilePath = "YMax,," & Format(ChartMaxY + ChartBuffHigh, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, FilePath)

                            section = " Add  YMin to the .Dat File."

                            FilePath = "YMin,," & Format(ChartMinY + ChartBuffLow, "0.0000000000") & ",nul,nul,nul,nul,"
                            PrintLine(1, FilePath)

                            section = " Add SubHeading Annotation. "

                            FilePath = PRINT1
                            ' The subheading line carries the text vbGreen literally, followed by
                            ' the status message built in PRINT1.
                            PrintLine(1, "subhead, vbGreen," & FilePath & ", nul, nul, nul, nul,")

                            FileClose(1)

                            section = " Call BobCharts "

                            ' BobCharts works from the gBobChart globals. gBobChartBarsBack is
                            ' saved in Cnt and restored after the call, so the value set for this
                            ' chart does not outlast it; gChartBars is assigned only after this
                            ' call, so BobCharts gets the value it held before this chart.
                            If chkShowSRLines.Checked = True Then

                                Cnt = gBobChartBarsBack
                                gBobChartSaveGlobalTLArrays = False
                                gBobChartFailed = False
                                gBobChartSwingSize = gBobChartSwingSize
                                gBobChartBarsBack = gChartBars
                                gBobChartLines = gBobChartLines
                                gBobChartPercFromSupport = 0
                                gBobChartPercFromResistance = 0
                                gBobChartz = 1
                                gBobChartCalledFrom = gScannerName

                                Call BobCharts()

                                gBobChartBarsBack = Cnt

                            End If

                            section = " Make the Chart. "

                            ' At least 40 bars are charted; lChartCnt is normally 100 and falls
                            ' below that only when the close array is shorter.
                            If lChartCnt < 40 Then lChartCnt = 40
                            gChartBars = lChartCnt

                            ' Adds the symbol to frmPatChart's list and counts it for the closing
                            ' message.
                            frmPatChart.lstSymbols.Items.Add(gSymbol)
                            Lcnt = Lcnt + 1

                            Call MakeChart()

                            ' One chart per symbol: after the first match, the remaining bars-back
                            ' values and swing sizes are skipped.
                            GoTo L16

                        Next

                        section = " Next SwingSize Target "

                    Next

                    section = " End Symbol Loop. "

                End If
' Short data, too few fractals and a finished chart all jump here, as does a failed load falling
' through.
L16:


                ' The total is shown only after the last symbol and only when at least one was
                ' charted; with no match the label is left unchanged.
                If lSymbolIndex = gSymbolCount And Lcnt > 0 Then

                    frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(Lcnt)) & " Found"

                End If

            Catch ex As Exception
                ' Reports the error for this symbol; the For loop then continues with the next
                ' one.
                gE = "Error in sub " & ProcName & vbCrLf &
                    "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
            End Try

        Next lSymbolIndex

        section = " RT Loop "

        ' After the last symbol, a pending Stop ends the scan; otherwise, with chkLoop ticked, the
        ' whole symbol list is scanned again from L1.
        Application.DoEvents()
        If gAbort = True Then Exit Sub
        If RampForm1.chkLoop.Checked Then GoTo L1


    End Sub

    ''' <summary>
    ''' Takes back the lines a failed W or M test wrote: the symbol's .dat returns to what it held
    ''' before the test (no file when DatKept is Nothing).
    ''' </summary>
    Private Sub RestoreDat(ByVal DatKept As String)
        ' File number 1 is closed first in case a write to this same .dat left it open, so the
        ' rewrite or delete is not blocked.
        Dim FilePath As String = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & ".dat"
        FileClose(1)
        If DatKept Is Nothing Then
            If Dir(FilePath, FileAttribute.Normal) <> "" Then Kill(FilePath)
        Else
            ' WriteAllText with append set to False replaces the file's whole content with the
            ' snapshot text.
            My.Computer.FileSystem.WriteAllText(FilePath, DatKept, False)
        End If
    End Sub

End Class
