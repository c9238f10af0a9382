' Runs a candlestick pattern scanner over every symbol in the shared symbol list and charts each
' symbol that matches. The form keeps its check boxes and bar counts in a "name,value" text file:
' startup reads that file and then rewrites it, and Close saves it again. Each scan pass does the
' following steps in order. It empties the tempdatap folder, loads the symbols, fetches up to 75
' bars per symbol into the shared O/H/l/C arrays, and tests the enabled patterns bar by bar. For
' the first hit it appends annotation records to a per-symbol .dat file and calls MakeChart. Every
' method relies on shared globals: the abort flag, file number 1, the price arrays and the chart
' settings.
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Diagnostics
Imports System.IO
Imports System.DirectoryServices.AccountManagement
Public Class frmCandles
    ''' <summary>
    ''' Opening the form runs the startup handler, which places the form beside the main window and
    ''' loads the saved settings before any scan can start.
    ''' </summary>
    Private Sub frmCandles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdStartup.PerformClick()
    End Sub

    ''' <summary>
    ''' Alt+S starts a scan from anywhere on the form. Child controls pass keys here only because
    ''' startup sets KeyPreview; other Alt keys fall through and do nothing.
    ''' </summary>
    Private Sub frmCandles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Alt = True Then
            Select Case e.KeyCode
                Case Keys.S
                    cmdStartScan.PerformClick()
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared abort flag before closing. A scan that is still running sees the flag at its
    ''' next DoEvents check and exits, so the form does not close underneath it.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim gSubName As String = "cmdClose_Click"
        Dim gSection As String = "dims"
        Try
            gAbort = True
            ' Settings are written before Close so the file matches the controls as the user left
            ' them.
            cmdSaveSettings.PerformClick()
            Me.Close()
        Catch ex As Exception
            ' Every handler reports errors the same way: the message, with the routine name and
            ' the section label, goes into gE and is shown only when gD is 1. Otherwise the error
            ' is swallowed and the form carries on.
            gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim gSubName As String = "cmdHelp_Click"
        Dim gSection As String = " Go to Help Page. "
        Try
            Dim HelpUrl As String = "http://www.gallanix.example/help-files-for-Ramp9/Candlestick-Scanner-Help.html"
            ' Plays the click sound first, then hands the help address to the shared open routine.
            ClickSound()
            OpenFolderOrPage(HelpUrl)
        Catch ex As Exception
            gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Positions the form, registers this scanner's names in the shared globals and restores the
    ''' control values from the settings file. A settings file always exists afterwards because the
    ''' method ends by rewriting it.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        Dim gSubName As String = "frmCandles.cmdStartup_Click"
        Dim gSection As String = "dims"
        Dim gLineIn As String = ""
        Dim gInStr As Long = 0
        Dim gParm As String = ""
        Dim gValue As String = ""
        Try
            gSection = " Handle scan name and screen position. "
            ' Places the form flush against the right edge of the main window, with matching tops.
            Left = RampForm1.Left + RampForm1.Width
            Top = RampForm1.Top
            ' Other code uses these globals to find out which scanner form and output name are
            ' active; the scan builds the output file name from gScannerName.
            gScannerFormName = "frmCandles"
            gScannerName = "Candles"
            gSection = " Handle Alt Keys "
            ' Without KeyPreview the form's KeyDown would never see keys pressed while a child
            ' control has focus, and the Alt+S shortcut would not work.
            Me.KeyPreview = True
            gSection = " Read Saved Scan Settings "
            gParm = gAPF + "\Scanner-Settings\Candle-Settings.txt"
            ' Dir returns an empty string when the file is missing, so a first run skips reading
            ' and only writes the defaults below.
            gValue = Dir(gParm, FileAttribute.Normal)
            If gValue <> "" Then
                ' File number 1 is shared by every routine in this form. Closing it first means an
                ' earlier handle left open cannot make FileOpen fail.
                FileClose(1)
                FileOpen(1, gParm, OpenMode.Input)
                While Not EOF(1)
                    gLineIn = LineInput(1)
                    ' Lines of two characters or fewer cannot hold a name, a comma and a value, so
                    ' they are skipped.
                    If Len(gLineIn) > 2 Then
                        ' Splits at the first comma. For "chkDoji,1" the comma is at 8, so the
                        ' name is the 7 characters "chkDoji" and the value is the 1 character "1".
                        ' A comma in position 1, meaning an empty name, is rejected by the check
                        ' below.
                        gInStr = InStr(1, gLineIn, ",")
                        If gInStr > 1 Then
                            gParm = Microsoft.VisualBasic.Left(gLineIn, gInStr - 1)
                            gValue = Microsoft.VisualBasic.Right(gLineIn, Len(gLineIn) - gInStr)
                            If Len(gValue) > 0 Then
                                gSection = " Handle Check Box Values. "
                                ' Check boxes take Val of the value, so 0 unchecks, 1 checks and 2
                                ' is indeterminate, and non-numeric text becomes 0. Names that
                                ' match no control are ignored, and a repeated name simply wins on
                                ' its last line.
                                If gParm = "chkBullishEngulfing" Then chkBullishEngulfing.CheckState = Val(gValue)
                                If gParm = "chkBullishEngufingRetest" Then chkBullishEngufingRetest.CheckState = Val(gValue)
                                If gParm = "chkBearishEngulfing" Then chkBearishEngulfing.CheckState = Val(gValue)
                                If gParm = "chkBearishEngulfingRetest" Then chkBearishEngulfingRetest.CheckState = Val(gValue)
                                If gParm = "chkDoji" Then chkDoji.CheckState = Val(gValue)
                                ' Text boxes take the raw value. It is only passed through Val
                                ' later, when the scan reads it or the settings are saved.
                                If gParm = "txtBarsBack" Then txtBarsBack.Text = gValue
                                If gParm = "chkNRx" Then chkNRx.CheckState = Val(gValue)
                                If gParm = "chkNRxBullBreak" Then chkNRxBullBreak.CheckState = Val(gValue)
                                If gParm = "chkNRxBearBreak" Then chkNRxBearBreak.CheckState = Val(gValue)
                                If gParm = "chkShowSLLines" Then chkShowSLLines.CheckState = Val(gValue)
                                If gParm = "txtNRxBars" Then txtNRxBars.Text = gValue
                            End If
                        End If
                    End If
                End While
            End If
            gSection = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' Rewriting at once normalises the file: unknown lines are dropped and text values are
            ' reduced to numbers.
            SaveSettings()
        Catch ex As Exception
            gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        ' Sits outside the Try so the handle is released even when reading throws partway through
        ' the file.
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes one "name,value" line per control. OpenMode.Output truncates the file, so it holds
    ''' only the current values. If the Scanner-Settings folder does not exist, FileOpen throws and
    ''' the error goes to the shared handler instead of creating the folder.
    ''' </summary>
    Public Sub SaveSettings()
        Dim gBarsBack As Integer = 0
        Dim gBarCtr As Integer = 0
        Dim gSubName As String = "CandleStick.SaveSettings"
        Dim gSection As String = "dims"
        Dim gFileName As String = ""
        Dim gOutput As String = ""
        Dim gInstr As String = ""
        Try
            gSection = " Save data to Candle-Settings.txt "
            gFileName = gAPF + "\Scanner-Settings\Candle-Settings.txt"
            FileClose(1)
            FileOpen(1, gFileName, OpenMode.Output)
            gSection = " Handle Check Box Values. "
            ' Str puts a leading space before non-negative numbers, and Trim removes it so the
            ' reader's Val sees "1" rather than " 1". CheckState converts to 0, 1 or 2.
            gOutput = "chkBullishEngulfing," + Trim(Str(chkBullishEngulfing.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkBullishEngufingRetest," + Trim(Str(chkBullishEngufingRetest.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkBearishEngulfing," + Trim(Str(chkBearishEngulfing.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkBearishEngulfingRetest," + Trim(Str(chkBearishEngulfingRetest.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkDoji," + Trim(Str(chkDoji.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkNRx," + Trim(Str(chkNRx.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkNRxBullBreak," + Trim(Str(chkNRxBullBreak.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkNRxBearBreak," + Trim(Str(chkNRxBearBreak.CheckState))
            PrintLine(1, gOutput)
            gOutput = "chkShowSLLines," + Trim(Str(chkShowSLLines.CheckState))
            PrintLine(1, gOutput)
            ' Text boxes pass through Val, so "12abc" is saved as 12 and empty or non-numeric text
            ' as 0. On the next startup the scan clamps these values again.
            gOutput = "txtNRxBars," + Trim(Str(Val(txtNRxBars.Text)))
            PrintLine(1, gOutput)
            gOutput = "txtBarsBack," + Trim(Str(Val(txtBarsBack.Text)))
            PrintLine(1, gOutput)
            ' Closed inside the Try on success, and again after it so an exception part way
            ' through writing cannot leave number 1 open.
            FileClose(1)
        Catch ex As Exception
            gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Scans each symbol and stops at the first bar that matches an enabled pattern. It then writes
    ''' that symbol's annotation file, adds the symbol to the chart list and draws it. When the main
    ''' window's loop box is ticked it repeats the whole pass until aborted.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click
        Dim gPatternAuthor As String = ""
        Dim gBC1 As Integer = 0
        Dim gIndicString As String, gSaveString As String
        Dim gFoundCtr As Integer = 0
        Dim gFound As Boolean = False
        Dim gSection As String = "dims"
        Dim gInStr As Long
        Dim gSubName As String = "frmCandles.cmdStartScan_Click"
        Dim gErrBarCount As Integer
        Dim gfnOutput As String
        Dim gBarsBack As Integer
        Dim B1 As Integer = 0
        Dim gTempYmax As Single = 0
        Dim gTempYmin As Single = 0
        Dim gTempCandle As Single = 0
        Dim gTemp1 As Single = 0
        Dim gTemp2 As Single = 0
        Dim gLineStyle As String = ""
        Dim gLineColor As String = ""
        Dim gBar1 As Integer = 0
        Dim gPrice1 As Single = 0
        Dim gBar2 As Integer = 0
        Dim gPrice2 As Single = 0
        Dim gOutBar As Integer = 0
        Dim gInputBar As Integer = 0
        Dim gPCDOC As Boolean = False

        Dim gCSpacer As Single = 0
        Dim gCHeight As Single = 0

        Dim gTempYmax1 As Single
        Dim gTempYmin1 As Single

        Dim gExistFileName As String
        Try
            gSection = " Initialize Variables. "
            gPatternAuthor = "Alex Morgan"
            ' Clears the result lists once per click. Later passes of the loop go back to Top,
            ' below this block, so they do not clear them again.
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()
            gBarsBack = 1
            gIndicString = Chr(13) & Chr(10)
            ' Clearing the abort flag here means a stop pressed before this click does not end the
            ' new scan.
            gAbort = False
            gSaveString = "No Results Found"
        Catch ex As Exception
            gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
' Target of the repeat at the end of the method. Each pass starts again from cleaning the folders
' and reloading the symbols.
Top:
        Try
            gSection = " Clear frmPatChart.lstSymbols "
            frmPatChart.lstSymbols.Items.Clear()
            gSection = " Check to see if a symbol exist "
            ' An empty symbol list, or an empty first entry, ends the scan before any file is
            ' touched.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub
            gSection = " Delete all tempdatap files. "
            ' With the Directory attribute, Dir returns the folder name when it exists; the
            ' comparison is upper-case so the name's casing does not matter. A missing folder is
            ' created. An existing one has all its files deleted, because each symbol's .dat file
            ' is later opened in Append mode and would otherwise keep records from the previous
            ' pass.
            gExistFileName = Dir(gAPF + "\tempdatap", FileAttribute.Directory)
            If UCase(gExistFileName) <> "TEMPDATAP" Then
                MkDir(gAPF + "\tempdatap")
            Else
                gExistFileName = Dir(gAPF & "\tempdatap\", FileAttribute.Normal)
                If gExistFileName <> "" Then
                    Kill(gAPF & "\tempdatap\*.*")
                End If
            End If
            gSection = " Kill Symbols Found File. "
            FileClose(1)
            ' The found-symbols output file for this scanner is deleted at the start of each pass.
            gfnOutput = gAPF + "\output\" + gScannerName + ".txt"
            gExistFileName = Dir(gfnOutput, FileAttribute.Normal)
            If gExistFileName <> "" Then
                Kill(gfnOutput)
            End If
            gSection = " Load the symbol array. "
            ' Fills gSymbolArray from index 1 and sets gSymbolCount, which bounds the loop below.
            LoadGlobalSymbolsArray()
        Catch ex As Exception
            gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try
            ' The inner Try means a failure on one symbol is reported and the loop goes on to the
            ' next. BottomB sits after that Try but still inside the loop, so skipped symbols
            ' still reach the end-of-scan check.
            For SymbolIdx = 1 To gSymbolCount
                Try
                gSymbol = gSymbolArray(SymbolIdx)
                gSymbol = gSymbolArray(SymbolIdx)
                RampForm1.ProgressBar1.Minimum = 0
                RampForm1.ProgressBar1.Maximum = 100
                ' Progress is the share of symbols started: the 3rd of 12 gives 25, and the last
                ' always gives 100.
                RampForm1.ProgressBar1.Value = (SymbolIdx / gSymbolCount) * 100
                gPCDOC = False
                gSaveString = ""
                gSection = " Display the symbol and index number. "
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then frmPatChart.lblScanning.Text = "Scanning  " + gSymbol
                ' DoEvents lets Stop, Close and Alt+S be handled during a scan. This is the only
                ' place within a symbol where gAbort can change before it is checked.
                Application.DoEvents()
                gSection = " Check for Abort Command. "
                If gAbort = True Then
                    gSaveString = "Scan Stopped"
                    ' Ends the scan at once, skipping the loop check at the bottom, so an abort
                    ' also stops a looping scan.
                    Exit Sub
                End If
                gSection = "Initialize Variables"
                gPatternAuthor = ""
                gErrBarCount = 75
                gSection = " List of Required Global Values for data call. "
                gSection = "GetChartData"
                ' LoadHistDataArrays reads these globals. gE is set to "0" first so that any other
                ' value afterwards means the load failed.
                gSymbolIndex = SymbolIdx
                gCompanyName = ""
                gBarsRequested = 75
                gPeriod = GetTimeFrame(gSymbol)
                gE = "0"
                LoadHistDataArrays()
                gSection = " Skip Symbol if a historical data error was returned. "
                ' A load error, or a symbol the loader marked "skipped", moves on to the next
                ' symbol without testing any pattern.
                If gE <> "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo BottomB
                End If
                gSection = " Skip Symbol if less than 150 bars were returned. "
                ' The load leaves gBarsRequested at the number of bars actually returned. Fewer
                ' than 75 is not enough for the look-back used below, so the symbol is skipped.
                If gBarsRequested < 75 Then
                    GoTo BottomB
                End If
                gSection = " Find YMax and YMin over the data window. "
                ' Finds the chart's price range over at most 75 bars, capped at the top of the
                ' array. The low starts at 100000, so any price below that replaces it.
                gTempYmax = 0
                gTempYmin = 100000
                gErrBarCount = 75
                If gErrBarCount > UBound(C) Then gErrBarCount = UBound(C)
                For B = 1 To gErrBarCount
                    If H(B) > gTempYmax Then gTempYmax = H(B)
                    If l(B) < gTempYmin Then gTempYmin = l(B)
                Next B
                ' The "1" copies hold the chart range. Drawn lines may widen it, and it is written
                ' to the .dat file as YMax and YMin. The unsuffixed variables are reused later as
                ' scratch by the retest and NRx tests.
                gTempYmax1 = gTempYmax
                gTempYmin1 = gTempYmin
                gCSpacer = -0.01 * (gTempYmax1 - gTempYmin1)
                gCHeight = 0.05 * (gTempYmax1 - gTempYmin1)
                gSection = " Limit number of bars to 75. "
                ' Caps the usable bar count at 75. gBarsRequested is also the limit used by the
                ' bars-back guard below.
                If gBarsRequested > 75 Then gBarsRequested = 75
                gInStr = gBarsRequested
                ' Clamps the bars-back box to between 1 and 100, with 0 or blank becoming 1. A
                ' negative value passes both checks and makes the loop below run zero times.
                If Val(txtBarsBack.Text) > 100 Then txtBarsBack.Text = "100"
                If Val(txtBarsBack.Text) = 0 Then txtBarsBack.Text = "1"
                ' Tests bars 1 upward in this order: bullish engulfing, bearish engulfing, both
                ' retests, doji, then NRx. Every hit jumps out of the loop, so a symbol reports at
                ' most one pattern: the first one found on the lowest-numbered bar that matches.
                For gBarsBack = 1 To Val(txtBarsBack.Text)
                    ' The retest search reads up to bar gBarsBack+35, so at least 35 bars must lie
                    ' beyond the tested bar. With 75 bars, bar 40 is the last one tested
                    ' (40+35=75). Reaching the limit ends the symbol with no result.
                    If gBarsBack > gBarsRequested - 35 Then GoTo BottomB
                    If chkBullishEngulfing.Checked = True Then
                        gSection = " Bullish Engulfing Logic. "
                        gPatternAuthor = "Alex Morgan"
                        ' The tested bar's open is at or below the low of bar +1 and its close is
                        ' at or above that bar's high, and the bar has a non-zero range. With bar
                        ' +1 at H=10 and L=9, a bar with O=8.9 and C=10.2 matches.
                        If O(gBarsBack) <= l(gBarsBack + 1) And C(gBarsBack) >= H(gBarsBack + 1) And H(gBarsBack) <> l(gBarsBack) Then
                            gSection = " Build Bullish Engulfing Anotation File ."
                            ' Each symbol gets one annotation file, named by FileNameEncode, in
                            ' the folder emptied at the start of the pass. Append mode lets
                            ' several records build up for the same symbol.
                            gfnOutput = FileNameEncode(gSymbol)
                            gExistFileName = gAPF + "\tempdatap\" + gfnOutput + ".dat"
                            FileClose(1)
                            FileOpen(1, gExistFileName, OpenMode.Append)
                            gFound = True
                            gSaveString = "Bullish Engufing on bar " + Trim(Str(gBarsBack))
                            ' Each record has the same number of comma-separated fields, with
                            ' "nul" as filler. The subhead record carries the label text shown for
                            ' the match.
                            PrintLine(1, "subhead, vbGreen," + gSaveString + ", nul, nul, nul, nul,")
                            gSection = " Add Bullish Engulfing Top Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            ' Draws a vertical marker from 2.5% of the chart range above the bar's
                            ' high up to 5% below the chart top. If the range is 90 to 110 and
                            ' H=100, the line runs from 100.5 to 109. If H=108.8, the start would
                            ' be 109.3, so the line is not written.
                            gPrice1 = H(gBarsBack) + ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 > H(gBarsBack) And gPrice1 < gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                ' Keeps the chart range wide enough for every price that is drawn,
                                ' so the YMax/YMin records written later cover all the lines.
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            gSection = " Add Bullish Engulfing Bottom Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            ' The lower marker mirrors the upper one: from 2.5% of the range below
                            ' the bar's low down to 5% above the chart bottom, written only when
                            ' the start is still above the end.
                            gPrice1 = l(gBarsBack) - ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 < l(gBarsBack) And gPrice1 > gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            FileClose(1)
                            ' Skips the other patterns and writes the range records for this
                            ' symbol.
                            GoTo EndOfBarsBack
                        End If                        'End of Bullish Engufing
                    End If
                    If chkBearishEngulfing.Checked = True Then
                        gSection = " Bearish Engulfing Logic. "
                        gPatternAuthor = "Alex Morgan"
                        ' The mirror of the bullish test: the open is at or above the high of bar
                        ' +1 and the close is at or below its low, with a non-zero range.
                        If O(gBarsBack) >= H(gBarsBack + 1) And C(gBarsBack) <= l(gBarsBack + 1) And H(gBarsBack) <> l(gBarsBack) Then
                            gSection = " Build Bearish Engulfing Anotation File ."
                            gfnOutput = FileNameEncode(gSymbol)
                            gExistFileName = gAPF + "\tempdatap\" + gfnOutput + ".dat"
                            FileClose(1)
                            FileOpen(1, gExistFileName, OpenMode.Append)
                            gFound = True
                            gSaveString = "Bearish Engufing on bar " + Trim(Str(gBarsBack))
                            PrintLine(1, "subhead, vbGreen," + gSaveString + ", nul, nul, nul, nul,")
                            gSection = " Add Bearish Engulfing Top Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            gPrice1 = H(gBarsBack) + ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 > H(gBarsBack) And gPrice1 < gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            gSection = " Add Bearish Engulfing Bottom Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            gPrice1 = l(gBarsBack) - ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 < l(gBarsBack) And gPrice1 > gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            FileClose(1)
                            GoTo EndOfBarsBack
                        End If                        'End of Bearish Engufing
                    End If
                    ' Looks 2 to 34 bars further back for a bullish engulfing bar B1. It then
                    ' checks whether the tested bar has come back down into a zone near that bar's
                    ' open.
                    If chkBullishEngufingRetest.Checked = True Then
                        gSection = " Bullish Engulfing Retest Logic. "
                        gPatternAuthor = "gallanix"
                        Dim B1Start As Integer
                        Dim B1End As Integer
                        B1Start = gBarsBack + 2
                        B1End = gBarsBack + 34
                        For B1 = B1Start To B1End
                            If O(B1) <= l(B1 + 1) And C(B1) >= H(B1 + 1) And H(B1) <> l(B1) Then
                                gTempYmax = 0
                                ' The highest high from the tested bar back to B1 sets how tall
                                ' the move since the engulfing bar was.
                                For B = gBarsBack To B1
                                    If H(B) > gTempYmax Then gTempYmax = H(B)
                                Next B
                                ' The zone runs from 10% of that height below B1's low up to 15%
                                ' of it above B1's open. If B1 has L=100 and O=100.5 and the
                                ' highest high is 110, the height is 10 and the zone is 99 to 102.
                                ' A tested bar with low 101 is inside it.
                                gTemp1 = gTempYmax - l(B1)
                                gTemp2 = O(B1) + (gTemp1 * 0.15)
                                gTempCandle = l(B1) - (gTemp1 * 0.1)
                                If l(gBarsBack) <= gTemp2 And l(gBarsBack) >= gTempCandle Then
                                    ' Every bar between B1 and the tested bar must stay above the
                                    ' zone's floor. A bar that dipped below it means the level
                                    ' already broke, so the search moves on to the next older B1.
                                    For B = gBarsBack + 1 To B1 - 1
                                        If l(B) < gTempCandle Then GoTo NextBullRetest
                                    Next B
                                    gSection = " Build Bullish Engulfing Retest Anotation File ."
                                    gfnOutput = FileNameEncode(gSymbol)
                                    gExistFileName = gAPF + "\tempdatap\" + gfnOutput + ".dat"
                                    FileClose(1)
                                    FileOpen(1, gExistFileName, OpenMode.Append)
                                    gFound = True
                                    gSaveString = gSaveString + "Bullish Engufing Restest on bar " + Trim(Str(gBarsBack))
                                    PrintLine(1, "subhead, vbGreen," + gSaveString + ", nul, nul, nul, nul,")
                                    gSection = " Add Bullish Engulfing Retest Top Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    ' The first pair of gray markers is drawn at the engulfing bar
                                    ' itself. Its upper marker stops 2.5% below the chart top
                                    ' instead of 5%.
                                    gBar1 = B1
                                    gPrice1 = H(B1) + ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = B1
                                    gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.025)
                                    If gPrice1 > H(B1) And gPrice1 < gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    gSection = " Add Bullish Engulfing Retest Bottom Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    gBar1 = B1
                                    gPrice1 = l(B1) - ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = B1
                                    gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.025)
                                    If gPrice1 < l(B1) And gPrice1 > gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    ' The second pair is drawn at the bar that retested the zone.
                                    gSection = " Add Bullish Engulfing Retest Top Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    gBar1 = gBarsBack
                                    gPrice1 = H(gBarsBack) + ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = gBarsBack
                                    gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.05)
                                    If gPrice1 > H(gBarsBack) And gPrice1 < gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    gSection = " Add Bullish Engulfing Retest Bottom Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    gBar1 = gBarsBack
                                    gPrice1 = l(gBarsBack) - ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = gBarsBack
                                    gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.05)
                                    If gPrice1 < l(gBarsBack) And gPrice1 > gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    ' Two red horizontal lines run from B1 to the tested bar, at
                                    ' the top and the bottom of the zone.
                                    gSection = " Add Bullish Engulfing Retest Top Horizontal Target Line. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Red.ToArgb
                                    gBar1 = B1
                                    gPrice1 = gTemp2
                                    gBar2 = gBarsBack
                                    gPrice2 = gTemp2
                                    gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                        Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                    PrintLine(1, gExistFileName)
                                    If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                    If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    gSection = " Add Bullish Engulfing Retest Bottom Horizontal Target Line. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Red.ToArgb
                                    gBar1 = B1
                                    gPrice1 = gTempCandle
                                    gBar2 = gBarsBack
                                    gPrice2 = gTempCandle
                                    gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                        Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                    PrintLine(1, gExistFileName)
                                    If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                    If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    FileClose(1)
                                    GoTo EndOfBarsBack
                                End If
                            End If
NextBullRetest:
                        Next B1
                    End If
                    If chkBearishEngulfingRetest.Checked = True Then
                        gSection = " Bearish Engulfing Retest Logic. "
                        gPatternAuthor = "gallanix"
                        Dim B1Start As Integer
                        Dim B1End As Integer
                        B1Start = gBarsBack + 2
                        B1End = gBarsBack + 34
                        For B1 = B1Start To B1End
                            ' The bearish retest mirrors the bullish one: it looks back for a
                            ' bearish engulfing bar and uses the lowest low from the tested bar
                            ' back to B1.
                            If O(B1) >= H(B1 + 1) And C(B1) <= l(B1 + 1) And H(B1) <> l(B1) Then
                                gTempYmin = 100000
                                For B = gBarsBack To B1
                                    If l(B) < gTempYmin Then gTempYmin = l(B)
                                Next B
                                ' The zone runs from 15% of the height below B1's open up to 10%
                                ' above B1's high. If B1 has H=110 and O=109.6 and the lowest low
                                ' is 100, the zone is 108.1 to 111. A tested bar with high 110.5
                                ' and low 108.5 matches.
                                gTemp1 = H(B1) - gTempYmin
                                gTemp2 = H(B1) + (gTemp1 * 0.1)
                                gTempCandle = O(B1) - (gTemp1 * 0.15)
                                If H(gBarsBack) <= gTemp2 And l(gBarsBack) >= gTempCandle Then
                                    ' Any bar in between that rose above the zone's top ends this
                                    ' candidate, and the next older B1 is tried.
                                    For B = gBarsBack + 1 To B1 - 1
                                        If H(B) > gTemp2 Then GoTo NextBearRetest
                                    Next B
                                    gSection = " Build Bearish Engulfing Retest Anotation File ."
                                    gfnOutput = FileNameEncode(gSymbol)
                                    gExistFileName = gAPF + "\tempdatap\" + gfnOutput + ".dat"
                                    FileClose(1)
                                    FileOpen(1, gExistFileName, OpenMode.Append)
                                    gFound = True
                                    gSaveString = gSaveString + "Bearish Engufing Restest on bar " + Trim(Str(gBarsBack))
                                    PrintLine(1, "subhead, vbGreen," + gSaveString + ", nul, nul, nul, nul,")
                                    gSection = " Add Bearish Engulfing Retest Top Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    gBar1 = B1
                                    gPrice1 = H(B1) + ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = B1
                                    gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.025)
                                    If gPrice1 > H(B1) And gPrice1 < gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    gSection = " Add Bearish Engulfing Retest Bottom Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    gBar1 = B1
                                    gPrice1 = l(B1) - ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = B1
                                    gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.025)
                                    If gPrice1 < l(B1) And gPrice1 > gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    gSection = " Add Bearish Engulfing Retest Top Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    gBar1 = gBarsBack
                                    gPrice1 = H(gBarsBack) + ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = gBarsBack
                                    gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.05)
                                    If gPrice1 > H(gBarsBack) And gPrice1 < gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    gSection = " Add Bearish Engulfing Retest Bottom Vertical Line to Chart. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Gray.ToArgb
                                    gBar1 = gBarsBack
                                    gPrice1 = l(gBarsBack) - ((gTempYmax1 - gTempYmin1) * 0.025)
                                    gBar2 = gBarsBack
                                    gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.05)
                                    If gPrice1 < l(gBarsBack) And gPrice1 > gPrice2 Then
                                        gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                            Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                        PrintLine(1, gExistFileName)
                                        If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                        If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    End If
                                    gSection = " Add Bearish Engulfing Retest Top Horizontal Target Line. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Red.ToArgb
                                    gBar1 = B1
                                    gPrice1 = gTemp2
                                    gBar2 = gBarsBack
                                    gPrice2 = gTemp2
                                    gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                        Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                    PrintLine(1, gExistFileName)
                                    If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                    If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    gSection = " Add Bearish Engulfing Retest Bottom Horizontal Target Line. "
                                    gLineStyle = "solid"
                                    gLineColor = Color.Red.ToArgb
                                    gBar1 = B1
                                    gPrice1 = gTempCandle
                                    gBar2 = gBarsBack
                                    gPrice2 = gTempCandle
                                    gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                        Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                    PrintLine(1, gExistFileName)
                                    If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                    If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                    FileClose(1)
                                    GoTo EndOfBarsBack
                                End If
                            End If
NextBearRetest:
                        Next B1
                    End If
                    If chkDoji.Checked = True Then
                        ' A doji needs both shadows to be more than five times the body. If
                        ' O=100.2, C=100, H=101.5 and L=98.8, the body is 0.2, the upper shadow
                        ' 1.3 and the lower 1.2; both exceed 1.0, so the bar counts.
                        gSection = " Doji Logic  "
                        gPatternAuthor = "gallanix"
                        ' The flag is reset so a value left over from another test cannot report a
                        ' doji.
                        gPCDOC = False
                        ' Down or flat bars measure the upper shadow from the open and the lower
                        ' from the close. With a zero body, any shadow on both sides is enough.
                        If O(gBarsBack) >= C(gBarsBack) Then
                            gTemp1 = O(gBarsBack) - C(gBarsBack)
                            If H(gBarsBack) - O(gBarsBack) > gTemp1 * 5 Then
                                If C(gBarsBack) - l(gBarsBack) > gTemp1 * 5 Then
                                    gPCDOC = True
                                End If
                            End If
                        End If
                        ' Up bars measure the shadows from the other ends of the body. Together
                        ' with the test above, every bar is checked exactly once.
                        If C(gBarsBack) > O(gBarsBack) Then
                            gTemp1 = C(gBarsBack) - O(gBarsBack)
                            If H(gBarsBack) - C(gBarsBack) > gTemp1 * 5 Then
                                If O(gBarsBack) - l(gBarsBack) > gTemp1 * 5 Then
                                    gPCDOC = True
                                End If
                            End If
                        End If
                        If gPCDOC = True Then
                            gSection = " Build Doji Anotation File. "
                            gfnOutput = FileNameEncode(gSymbol)
                            gExistFileName = gAPF + "\tempdatap\" + gfnOutput + ".dat"
                            FileClose(1)
                            FileOpen(1, gExistFileName, OpenMode.Append)
                            gFound = True
                            gSaveString = "Doji on bar " + Trim(Str(gBarsBack))
                            PrintLine(1, "subhead, vbGreen," + gSaveString + ", nul, nul, nul, nul,")
                            gSection = " Add Bearish Engulfing Top Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            gPrice1 = H(gBarsBack) + ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 > H(gBarsBack) And gPrice1 < gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            gSection = " Add Bearish Engulfing Bottom Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            gPrice1 = l(gBarsBack) - ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 < l(gBarsBack) And gPrice1 > gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            FileClose(1)
                            GoTo EndOfBarsBack
                        End If
                    End If
                    ' NRx looks at the tested bar plus up to N bars beyond it, where N is the NR
                    ' bars box, so the last of them must exist in the arrays.
                    If chkNRx.Checked = True And gBarsBack + Val(txtNRxBars.Text) <= UBound(C) Then
                        gPatternAuthor = "Sam Porter"
                        gSection = " NRx without Breakout Logic. "
                        ' N is forced to at least 2, so there is always at least one bar to
                        ' compare against.
                        If Val(txtNRxBars.Text) < 2 Then txtNRxBars.Text = "2"
                        ' Without a breakout option, the tested bar's range must be strictly
                        ' narrower than each of the next N−1 bars. With N=4 and bar 1, bars 2 to 4
                        ' must all be wider, and a tie fails.
                        If chkNRxBullBreak.Checked = False And chkNRxBearBreak.Checked = False Then
                            gPCDOC = True
                            gTemp1 = H(gBarsBack) - l(gBarsBack)
                            For B = gBarsBack + 1 To gBarsBack + Val(txtNRxBars.Text) - 1
                                If gTemp1 >= H(B) - l(B) Then
                                    gPCDOC = False
                                End If
                            Next B
                            If gPCDOC = True Then gSaveString = "NR" + Trim(txtNRxBars.Text) + " on bar " + Trim(Str(gBarsBack))
                        End If
                        gSection = "NRx with Breakout Logic. "
                        ' With a breakout option, bar +1 must be strictly the narrowest of bars +1
                        ' to +N, and the tested bar must then close outside the high or the low of
                        ' those N bars.
                        If chkNRxBullBreak.Checked = True Or chkNRxBearBreak.Checked = True Then
                            gPCDOC = True
                            gTemp1 = H(gBarsBack + 1) - l(gBarsBack + 1)
                            For B = gBarsBack + 2 To gBarsBack + Val(txtNRxBars.Text)
                                If gTemp1 >= H(B) - l(B) Then
                                    gPCDOC = False
                                End If
                            Next B
                            If gPCDOC = True Then
                                gPCDOC = False
                                ' Finds the high and low of the narrow-range group. With N=4 and
                                ' bar 1, that is bars 2 to 5; if their highest high is 105, a
                                ' close of 105.5 on bar 1 is a bullish breakout.
                                gTempYmax = 0
                                gTempYmin = 100000
                                For B = gBarsBack + 1 To gBarsBack + Val(txtNRxBars.Text)
                                    If H(B) > gTempYmax Then
                                        gTempYmax = H(B)
                                        gOutBar = B
                                    End If
                                    If l(B) < gTempYmin Then
                                        gTempYmin = l(B)
                                        gInputBar = B
                                    End If
                                Next B
                                If chkNRxBullBreak.Checked = True Then
                                    If C(gBarsBack) > gTempYmax Then
                                        gSaveString = "NR" + Trim(txtNRxBars.Text) + " Bullish Breakout on bar " + Trim(Str(gBarsBack))
                                        gPCDOC = True
                                    End If
                                End If
                                ' When both directions are ticked, each is tested on its own. A
                                ' close cannot be both above the high and below the low, so at
                                ' most one label is set.
                                If chkNRxBearBreak.Checked = True Then
                                    If C(gBarsBack) < gTempYmin Then
                                        gSaveString = "NR" + Trim(txtNRxBars.Text) + " Bearish Breakout on bar " + Trim(Str(gBarsBack))
                                        gPCDOC = True
                                    End If
                                End If
                            End If
                        End If
                        ' gSaveString was set above only when the test passed, so the subhead
                        ' label always names the NRx result that was actually found.
                        If gPCDOC = True Then
                            gSection = " Build NRx Anotation File ."
                            gfnOutput = FileNameEncode(gSymbol)
                            gExistFileName = gAPF + "\tempdatap\" + gfnOutput + ".dat"
                            FileClose(1)
                            FileOpen(1, gExistFileName, OpenMode.Append)
                            gFound = True
                            PrintLine(1, "subhead, vbGreen," + gSaveString + ", nul, nul, nul, nul,")
                            gSection = " Add NRx Top Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            gPrice1 = H(gBarsBack) + ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmax1 - ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 > H(gBarsBack) And gPrice1 < gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            gSection = " Add NRx Bottom Vertical Line to Chart. "
                            gLineStyle = "solid"
                            gLineColor = Color.Gray.ToArgb
                            gBar1 = gBarsBack
                            gPrice1 = l(gBarsBack) - ((gTempYmax1 - gTempYmin1) * 0.025)
                            gBar2 = gBarsBack
                            gPrice2 = gTempYmin1 + ((gTempYmax1 - gTempYmin1) * 0.05)
                            If gPrice1 < l(gBarsBack) And gPrice1 > gPrice2 Then
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            ' In breakout mode the red lines span from the far end of the group to
                            ' the tested bar, at the group's high and low. The plain NRx test
                            ' never computes those values, so it draws no lines.
                            If chkNRxBullBreak.Checked = True Or chkNRxBearBreak.Checked = True Then
                                gSection = " Add NRx Top Horizontal Target Line. "
                                gLineStyle = "solid"
                                gLineColor = Color.Red.ToArgb
                                gBar1 = gBarsBack + Val(txtNRxBars.Text)
                                gPrice1 = gTempYmax
                                gBar2 = gBarsBack
                                gPrice2 = gTempYmax
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                                gSection = " Add NRx Bottom Horizontal Target Line. "
                                gLineStyle = "solid"
                                gLineColor = Color.Red.ToArgb
                                gBar1 = gBarsBack + Val(txtNRxBars.Text)
                                gPrice1 = gTempYmin
                                gBar2 = gBarsBack
                                gPrice2 = gTempYmin
                                gExistFileName = "line," + gLineColor + "," + gLineStyle + "," + Format((gBar1), "0") + "," +
                                    Format(gPrice1, "0.0000000000") + "," + Format((gBar2), "0") + "," + Format(gPrice2, "0.0000000000") + ",0,"
                                PrintLine(1, gExistFileName)
                                If gPrice2 < gTempYmin1 Then gTempYmin1 = gPrice2
                                If gPrice2 > gTempYmax1 Then gTempYmax1 = gPrice2
                            End If
                            FileClose(1)
                            GoTo EndOfBarsBack
                        End If
                    End If
                Next gBarsBack
                ' No enabled pattern matched on any tested bar, so the symbol produces no file
                ' records and no chart.
                GoTo BottomB
' Reached only by a pattern's GoTo, with that pattern's records already in the file.
EndOfBarsBack:
                gSection = " Append to Anotation File ."
                gfnOutput = FileNameEncode(gSymbol)
                gExistFileName = gAPF + "\tempdatap\" + gfnOutput + ".dat"
                FileClose(1)
                FileOpen(1, gExistFileName, OpenMode.Append)
                gPCDOC = True
                gSection = " Add  YMax to the .Dat File."
                ' YMax and YMin give the chart the widened range, so every drawn marker and zone
                ' line is on screen.
                gSaveString = "YMax,," + Format((gTempYmax1), "0.0000000000") + ",nul,nul,nul,nul,"
                PrintLine(1, gSaveString)
                gSection = " Add  YMin to the .Dat File."
                gSaveString = "YMin,," + Format((gTempYmin1), "0.0000000000") + ",nul,nul,nul,nul,"
                PrintLine(1, gSaveString)
                FileClose(1)
                gSection = " Call BobCharts "
                ' Optionally adds support and resistance lines through BobCharts. The shared
                ' bars-back value is saved in gBC1 and restored afterwards, so this call does not
                ' change it for anything else that uses it.
                If chkShowSLLines.Checked = True Then
                    gBC1 = gBobChartBarsBack
                    gBobChartSaveGlobalTLArrays = False
                    gBobChartFailed = False
                    gBobChartSwingSize = gBobChartSwingSize
                    ' Uses the chart bar count that is still set from the previous charted symbol;
                    ' it is recomputed just below, after this call.
                    gBobChartBarsBack = gChartBars
                    gBobChartLines = gBobChartLines
                    gBobChartPercFromSupport = 0
                    gBobChartPercFromResistance = 0
                    gBobChartz = 1
                    ' Tells BobCharts which scanner called it.
                    gBobChartCalledFrom = gScannerName
                    BobCharts()
                    gBobChartBarsBack = gBC1
                End If
                gSection = " Make the Chart. "
                ' gErrBarCount is the smaller of 75 and the top array index. Charts get at least
                ' 40 bars even when fewer were scanned.
                If gErrBarCount < 40 Then gErrBarCount = 40
                gChartBars = gErrBarCount
                ' The symbol is listed on the pattern chart form and counted before its chart is
                ' drawn.
                frmPatChart.lstSymbols.Items.Add(gSymbol)
                gFoundCtr = gFoundCtr + 1
                MakeChart()
                Catch ex As Exception
                    gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
                    If gD = 1 Then MsgBox(gE)
                End Try
BottomB:
                ' After the last symbol, the finished message with the count is shown only when
                ' something was found. Otherwise the label keeps the last "Scanning" text.
                If SymbolIdx = gSymbolCount And gFoundCtr > 0 Then frmPatChart.lblScanning.Text = "Scan Finished.      " + Trim(Str(gFoundCtr)) + " Found"
            Next SymbolIdx
        Catch ex As Exception
            gE = "Error in sub " + gSubName + vbCrLf + "Section = " + gSection + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        ' After a full pass, DoEvents gives a pending stop a chance to run. If the loop box is
        ' still ticked and no abort is set, the scan starts over from Top.
        gSection = " Loop "
        Application.DoEvents()
        If gAbort = True Then Exit Sub
        If RampForm1.chkLoop.Checked Then GoTo Top

    End Sub

    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        ' Writes the current control values to the settings file.
        SaveSettings()
    End Sub

    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click
        ' Only sets the shared flag. The scan sees it at its next per-symbol check or at the end
        ' of the pass, so the symbol being processed finishes first.
        gAbort = True
    End Sub
End Class
