''' <summary>
''' Settings dialog and scan driver for Darvas boxes. Box outlines for each symbol are appended to
''' per-symbol .dat files in tempdatap, and symbols with boxes are listed and charted on
''' frmPatChart.
''' </summary>
Public Class frmDarvasBoxes

    Private Sub frmDarvasBoxes_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Startup logic lives in the cmdStartup handler and runs from here on every load. The
        ' button sits beyond the 606-pixel client width and has TabStop off, so it cannot be
        ' reached from the form.
        cmdStartup.PerformClick()
    End Sub
    Private Sub frmDarvasBoxes_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.Alt = True AndAlso e.KeyCode = Keys.S Then

            cmdStartScan.PerformClick()

        End If

    End Sub
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

        Const cSub As String = "cmdClose_Click"
        Dim cSection As String = "dims"

        Try

            ' Setting gAbort before closing makes a running scan exit at its next per-symbol
            ' check. The settings are saved on every close.
            gAbort = True
            cmdSaveSettings.PerformClick()
            Me.Close()

        Catch ex As Exception
            gE = "Error in sub " & cSub & vbNewLine &
                 "Section = " & cSection & vbNewLine &
                 "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub
 
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click

        Const cSub As String = "cmdHelp_Click"
        Dim cSection As String
        Dim Url As String

        cSection = " Go to Help Page. "
        Try

            Url = "http://www.rampsupport.example/help-files-for-Ramp9/Darvas-Box-Scanner-Help.html"

            Call ClickSound()
            ' OpenFolderOrPage with a web address opens it in the default browser; a failure is
            ' caught and reported below.
            OpenFolderOrPage(Url)

        Catch ex As Exception
            gE = "Error in sub " & cSub & vbNewLine &
                 "Section = " & cSection & vbNewLine &
                 "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click

        Const cSub As String = "frmDarvasBoxes.cmdStartup_Click"
        Dim cSection As String = "dims"
        Dim cSaveLine As String = ""
        Dim lPositionOfComma As Long = 0
        Dim cGVName As String = ""
        Dim cTBValue As String = ""


        Try  ' This program line starts all error traping

            cSection = " Handle scan name and screen position. "
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top
            gScannerFormName = "frmDarvasBoxes"
            gScannerName = "DarvasBoxes"

            cSection = " Handle Alt Keys "
            ' KeyPreview lets the form see Alt+S before the focused text box does.
            Me.KeyPreview = True

            cSection = " Read Saved Scan Settings "
            cGVName = gAPF & "\Scanner-Settings" & "\" & "DarvasBoxes.txt"
            cTBValue = Dir(cGVName)
            If cTBValue <> "" Then


                ' Open global variables file.
                FileClose(1)
                ' File number 1 is shared by every file routine in this form. Closing it first
                ' keeps FileOpen from failing when #1 was left open elsewhere.
                FileOpen(1, cGVName, OpenMode.Input)

                ' Loop for all global variables and their values.
                Do While Not EOF(1)

                    cSaveLine = LineInput(1)

                    ' Extract the global veriable name from the file.
                    If Len(cSaveLine) > 2 Then
                        lPositionOfComma = InStr(1, cSaveLine, ",")

                        ' A comma at position 1 would give an empty name, so such lines are
                        ' skipped. The value is everything after the first comma, so later commas
                        ' stay part of the value.
                        If lPositionOfComma > 1 Then
                            cGVName = Strings.Left(cSaveLine, lPositionOfComma - 1)
                            cTBValue = Strings.Right(cSaveLine, Len(cSaveLine) - lPositionOfComma)

                            ' Read data into the global variable and controls.

                            If Len(cTBValue) > 0 Then

                                cSection = " Handle Text Values. "
                                If cGVName = "txtBarsToDefineHighOrLow" Then txtBarsToDefineHighOrLow.Text = cTBValue
                                If cGVName = "txtBarsBack" Then txtBarsBack.Text = cTBValue
                                If cGVName = "txtFractalCode" Then txtFractalCode.Text = cTBValue
                                If cGVName = "txtVolumePercent" Then txtVolumePercent.Text = cTBValue
                                If cGVName = "txtAverageVolumeBars" Then txtAverageVolumeBars.Text = cTBValue
                                If cGVName = "txtBoxMaxHeight" Then txtBoxMaxHeight.Text = cTBValue

                                cSection = " Handle Check Box Values. "
                                ' Check boxes are stored as the integer CheckState. Val returns 0
                                ' for non-numeric text, which unchecks the box.
                                If cGVName = "chkShowSLLines" Then chkShowSLLines.CheckState = CInt(Val(cTBValue))
                                If cGVName = "chkShowAllHistBoxes" Then chkShowAllHistBoxes.CheckState = CInt(Val(cTBValue))

                                cSection = " Handle Radio Button Values. "
                                ' SaveSettings writes "True" or "False" here. Text CBool cannot
                                ' read throws, and the Catch then ends the load without the
                                ' SaveSettings call below.
                                If cGVName = "radHL" Then radHL.Checked = CBool(cTBValue)
                                If cGVName = "radClose" Then radClose.Checked = CBool(cTBValue)
                                If cGVName = "radBullish" Then radBullish.Checked = CBool(cTBValue)
                                If cGVName = "radBearish" Then radBearish.Checked = CBool(cTBValue)

                                ' ################ End of global veriable reading.############################
                            End If
                        End If
                    End If
                Loop
            End If

            cSection = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' This rewrites the file from the controls, creating it when it is missing. FileOpen
            ' creates the file but not the Scanner-Settings folder.
            Call SaveSettings()

        Catch ex As Exception
            gE = "Error in sub " & cSub & vbNewLine &
                 "Section = " & cSection & vbNewLine &
                 "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try  '  This program line ends and resets all error traping

        ' Closing #1 after the Try releases the settings file even when reading failed partway.
        FileClose(1)

    End Sub
    ''' <summary>
    ''' Writes one name,value line per control, in the format cmdStartup_Click reads back. Output
    ''' mode truncates the file, and the names must match the reader's names exactly.
    ''' </summary>
    Sub SaveSettings()

        Dim cSection As String = "dims"
        Dim cFile As String = ""
        Dim cData As String = ""
        Dim cFileFullPath As String = ""

        Const cSub As String = "BlankCustomScannerForm1.SaveSettings"

        Try  ' This program line starts all error traping

            cSection = " Save data to Fox-Wave-Scanner-Settings.txt "
            cFile = gAPF & "\Scanner-Settings" & "\" & "DarvasBoxes.txt"
            FileClose(1)
            FileOpen(1, cFile, OpenMode.Output)

            ' Scanner Global Variables. 
            cSection = " Handle Text Values. "
            cData = "txtBarsToDefineHighOrLow" & "," & txtBarsToDefineHighOrLow.Text : PrintLine(1, cData)
            cData = "txtBarsBack" & "," & txtBarsBack.Text : PrintLine(1, cData)
            cData = "txtFractalCode" & "," & txtFractalCode.Text : PrintLine(1, cData)
            cData = "txtVolumePercent" & "," & txtVolumePercent.Text : PrintLine(1, cData)
            cData = "txtAverageVolumeBars" & "," & txtAverageVolumeBars.Text : PrintLine(1, cData)
            cData = "txtBoxMaxHeight" & "," & txtBoxMaxHeight.Text : PrintLine(1, cData)

            cSection = " Handle Check Box Values. "
            ' Str puts a leading space before non-negative numbers; Trim removes it so the value
            ' reads back cleanly.
            cData = "chkShowSLLines" & "," & Trim(Str(chkShowSLLines.CheckState)) : PrintLine(1, cData)
            cData = "chkShowAllHistBoxes" & "," & Trim(Str(chkShowAllHistBoxes.CheckState)) : PrintLine(1, cData)

            cSection = " Handle Radio Button Values. "
            ' Joining a Boolean into a string gives "True" or "False", which CBool reads back at
            ' startup.
            cData = "radHL" & "," & radHL.Checked : PrintLine(1, cData)
            cData = "radClose" & "," & radClose.Checked : PrintLine(1, cData)
            cData = "radBullish" & "," & radBullish.Checked : PrintLine(1, cData)
            cData = "radBearish" & "," & radBearish.Checked : PrintLine(1, cData)

            FileClose(1)


        Catch ex As Exception
            gE = "Error in sub " & cSub & vbNewLine &
                 "Section = " & cSection & vbNewLine &
                 "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try  '  This program line ends and resets all error traping

        FileClose(1)

    End Sub

    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click

        Const cSub As String = "DarvasBoxes.cmdStartScan_Click"
        Dim cSection As String = "dims"
        Dim cData As String = ""
        Dim iColor As String = ""
        Dim cBasisAnnot As String = ""
        Dim cStyle As String = ""
        Dim iDTYY As Integer = 0
        Dim iPred As Integer = 0
        Dim iResult As Single = 0
        Dim iReason As Single = 0
        Dim cFile As String = ""
        Dim bHit As Boolean = False
        Dim bInPlay As Boolean = False
        Dim lYY As Long = 0
        Dim lDayBack As Integer = 0
        Dim lRec As Integer = 0
        Dim lDate As Integer = 0
        Dim lPrevLowPivotDate As Integer = 0
        Dim lHighDate1 As Integer
        Dim iA As Integer = 0
        Dim iScanResult As Integer        ' 1 = Symbol found, 0 = Symbol not found
        Dim cScanResult As String = ""
        Dim iVolumesBars As Integer = 0
        Dim cHoldResultsText As String
        Dim iDownFractalsBarForTopLine As Integer = 0
        Dim cHideChartForm As String = ""
        Dim bBoxInPlay As Boolean = False    ' Checks to see if the current box is in play.
        Dim sEncodedFileName As String = ""
        Dim BoxInPlayHeight As Single = 0
        Dim MaxAllowedHeight As Single = 0
        Dim HoldBoxDrawingColor As Color
        Dim AboveAverageVolumePercent As Single = 0
        Dim AboveAverageBackWardBars As Integer = 0
        Dim XMaxForCharts As Single = 0
        Dim YMinForCharts As Single = 0
        Dim YPrefix As Single = 0
        Dim NumberFoundCount As Integer = 0
        Dim HoldHighs(2501) As Single
        Dim HoldLows(2501) As Single
        Dim HoldBoxTopLine As Single
        Dim HoldBoxBottomLine As Single
        Dim AverageVolume As Double
        Dim VolumeAtDateOfFractal As Single
        Dim DLY As Single = 0
        Dim YMax As Single = 0
        Dim YMin As Single = 100000
        Dim L1I As Integer
        Dim L2I As Integer
        Dim LDI As Integer
        Dim ZZ As Integer = 0
        Dim cScannerAuthor As String = ""
        Dim cCR As String

        ' Declare variables for output files.
        Dim cFileName, cPathAndFileName As String
        Dim PrcntGain As Single = 0
        Dim dStart As Date
        Dim iEndBar As Integer = 0
        Dim rMyPrcntGain As Single = 0
        Dim cReportName As String = ""
        Dim cAlertMessage As String = ""


        Try

            '###################################################################################################################################
            '
            '                       Initialize Scanner Variables.
            '
            '###################################################################################################################################
            cSection = " Initialize Variables. "
            cScannerAuthor = "Sam Porter"

            RampForm1.ListBox1.Items.Clear()        ' Clear Symbols Listbox on RampForm1 to put list in later.
            RampForm1.lstSymbolsFound.Items.Clear()

            ' Initialize variables assocated with listing the results in archives and on the alert form.
            iScanResult = 1
            cCR = vbNewLine
            ' gAbort is cleared so that an earlier Stop or Close does not end this scan at the
            ' first symbol. Loop-back restarts jump past this block, so gAbort, dStart and
            ' NumberFoundCount carry over between passes.
            gAbort = False
            cScanResult = "No Results Found"
            dStart = Now

        Catch ex As Exception
            gE = "Error in sub " & cSub & vbNewLine &
                 "Section = " & cSection & vbNewLine &
                 "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try  'This program line ends and resets all error traping


        '###################################################################################################################################
        '
        '                      Start of loop for all scans.
        '
        '###################################################################################################################################

QuickLoadRestartPoint:

        Try
            '###################################################################################################################################
            '
            '                      Create symbol file.
            '
            '###################################################################################################################################
            ' Create symbol file sorted by the first condition in the scan.
            ' The function CreateSymbolsArrayFast creates the array gSymbolArray.
            ' The function AddSymbols is used to select many symbols to add to gSymbolArray.

            cSection = " Clear frmPatChart.lstSymbols "
            frmPatChart.lstSymbols.Items.Clear()

            ' Check to see if at least one symbol exist.
            cSection = " Check to see if a symbol exist "
            ' An empty first entry on RampForm1 ends the scan before any files are touched.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub

            cSection = " Delete all tempdatap files. "
            ' Dir with FileAttribute.Directory returns the folder's name when the folder exists.
            ' The uppercase compare makes the test case-insensitive. The folder is either created
            ' or emptied here, so each pass starts with no .dat files before the box writers
            ' append to them.
            cHoldResultsText = Dir(gAPF & "\tempdatap", FileAttribute.Directory)
            If UCase(cHoldResultsText) <> "TEMPDATAP" Then

                MkDir(gAPF & "\tempdatap")

            Else

                ' Kill with a wildcard raises an error when nothing matches, so it runs only when
                ' Dir finds a file.
                If Dir(gAPF & "\tempdatap\") <> "" Then Kill(gAPF & "\tempdatap\*.*")

            End If

            cSection = " Kill Symbols Found File. "
            FileClose(1)

            ' Kill the Text file if it exists.
            cPathAndFileName = gAPF & "\output\" & gScannerName & ".txt"
            cFileName = Dir(cPathAndFileName)
            ' Kill raises an error on a missing file, hence the Dir check first.
            If cFileName <> "" Then Kill(cPathAndFileName)

            ' Load the symbol array.
            cSection = " Load the symbol array. "
            Call LoadGlobalSymbolsArray()

        Catch ex As Exception
            gE = "Error in sub " & cSub & vbNewLine &
                 "Section = " & cSection & vbNewLine &
                 "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try  'This program line ends and resets all error traping

        '###################################################################################################################################
        '
        '                       Start of Loop for each symbol.
        '
        '###################################################################################################################################

        For lYY = 1 To gSymbolCount
            Try

                cSection = " Display the symbol and index number. "
                gSymbol = gSymbolArray(lYY)

                ' Example: symbol 37 of 200 gives 18.5. Assigning it to the Integer Value property
                ' rounds half to even, so the bar shows 18.
                RampForm1.ProgressBar1.Value = (lYY / gSymbolCount) * 100
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then
                    frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
                End If

                '###################################################################################################################################
                '
                '                      Initialize variables that need to be reset for each symbol scanned.
                '
                '###################################################################################################################################
                cSection = "Initialize Variables"
                cReportName = ""
                ' 400 is only a starting value; the fractal search replaces it, and the chart step
                ' raises anything under 40.
                iEndBar = 400             ' Number of bars that may be charted.
                cScanResult = "Scan Finished"          ' Displayed in the alert window. "Scan Stopped" overrides this.
                cAlertMessage = ""        ' Output to a CSV file.
                iScanResult = 1           ' 1 = Symbol had results.  0 = Symbol not found. 
                bInPlay = False           ' Boolean value reset to False
                bHit = False              ' Boolean value reset to False
                bBoxInPlay = False        ' Boolean value reset to False

                ' DoEvents lets a Stop Scan or Close click run and set gAbort. That flag is tested
                ' once per symbol just below, so the current symbol always finishes first.
                System.Windows.Forms.Application.DoEvents()      ' Put this in place to allow processing of other events.

                '###################################################################################################################################
                '
                '                      Check for Abort command.
                '
                '###################################################################################################################################
                cSection = " Check for Abort Command. "
                If gAbort = True Then

                    cScanResult = "Scan Stopped"
                    ' Exit Sub also skips the loop-back test at the end, so a stopped scan does
                    ' not restart even when RampForm1.chkLoop is checked.
                    Exit Sub

                End If

                '###################################################################################################################################
                '
                '                      Define values for subroutine that supply historical data.
                '
                '###################################################################################################################################
                ' Call LoadSymbol or LoadHistDataArrays to load C(), H(), L() arrays and gBarsRequested
                ' Read from or save data to the database.  All data manipulations are
                ' done after data is obtained and the charting data can be used also.
                ' There are many conditions you can choose from:
                ' Required params:
                '   gSymbol              Requested Symbol
                '   gBarsRequested       Requested number of bars.
                ' Optional params:
                '   gResolution          Requested bar resolution.
                '                            h - hour intervals
                '                            p - period between first few bars of the day.  Usually 1, 5, or 15 minutes
                '                            d - day
                '                            b - business day
                '                            m - month
                '                            q - quarter
                '                            y - year
                '   gBarsRequested       Returns zero if database has no data available, less than requested.
                '   gPeriod              Data-Wave.  Turns Time Frames on when 1.  Looks for data every minute during trading hours and
                '                        creates 1,5,60,390 and Daily time frames.  These are compressions of 1 minute data.
                ' Optional returned values:
                '   gE = "0"             No errors.  This is set to some other value if there was a error.
                '   gBarsRequested       The actual number of bars of data that was loaded.  This may be less than what was requested.
                '   H(), L(), C()        Three arrays holding the high (H), low (L) and close (C) of the chart.
                '   gTodaysDate          The date the last historical data was taken from the database.  The market may be open and
                '                        subsequent data pulled in from Tick-Wave.  When the market is open, TDT(1) and gTodaysDate
                '                        might be different.  gTodaysDate is the same as TDT(1) when the market is closed.

                '###################################################################################################################################
                '
                '                       List of Required Global Values for data call.
                '
                '###################################################################################################################################
                cSection = " List of Required Global Values for data call. "
                cSection = "GetChartData"

                gSymbolIndex = lYY    ' Only needed if using Microsofts Access database.
                gCompanyName = ""     ' This is only needed when using the Genesis Symbol database. 
                gBarsRequested = 2500
                gPeriod = GetTimeFrame(gSymbol)
                gE = "0"
                Call LoadHistDataArrays()

                '###############################################################################################################################################
                '
                '                       Skip Symbol if a historical data error was returned.
                '
                '###############################################################################################################################################
                cSection = " Skip Symbol if a historical data error was returned. "
                ' gE must be "0" after LoadHistDataArrays; any other value, or a symbol set to
                ' "skipped", drops the symbol.
                If gE <> "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo Skip
                End If

                ' Skip Symbols with less than the minimum number of bars.
                cSection = " Skip Symbol if less than 50 bars were returned. "
                ' Symbols with fewer than 50 bars are not scanned.
                If gBarsRequested < 50 Then GoTo Skip

                ' Limit number of bars to 2500.
                cSection = " Limit number of bars to 2500. "
                ' HoldHighs and HoldLows hold 2501 entries. Capping at 2500 keeps the save loop
                ' in closing-price mode inside their bounds.
                If gBarsRequested > 2500 Then gBarsRequested = 2500

                ' *** This is used in the Inside scan to see if a patten was fomed at the bar 
                ' *** gBarsRrequested and later formed a breakup.
                iVolumesBars = gBarsRequested

                '###################################################################################################################################
                '
                '                       Set H() and L() to value of C() for closing price charts.
                '
                '###################################################################################################################################
                ' Define any required data arrayd here.  The H(), L(), and C() price data arrays are loaded with historical data by the 
                ' subroutine LoadHistDataArrays.
                ' Bars to look at are contained in gBarsRequested.  Data in the arrays is sorted with the most recent data at bar 1.  

                ' In this section of the custom script the price data arrays H() and L() are switched to closing price data and
                ' original saved data is put into the HoldHighs() and HoldLows() arrays for later use when the script ends.
                ' At the end of the script we set the H() and L() arrays back to the saved values.

                cSection = "Set H() and L() to value of C() for closing price charts."
                ' In closing-price mode, H() and L() are overwritten with C() so every high, low
                ' and box line uses closes. HoldHighs keeps the highs and HoldLows keeps the
                ' lows, and both are copied back at SkipBearishBoxes.
                If radClose.Checked = True Then

                    For ZZ = 1 To gBarsRequested

                        HoldHighs(ZZ) = H(ZZ)
                        HoldLows(ZZ) = l(ZZ)

                        H(ZZ) = C(ZZ)
                        l(ZZ) = C(ZZ)
                    Next ZZ

                End If

            Catch ex As Exception
                gE = "Error in sub " & cSub & vbNewLine &
                     "Section = " & cSection & vbNewLine &
                     "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
                GoTo Skip
            End Try  'This program line ends and resets all error traping

CheckDarvasBullishBoxes:

            '###################################################################################################################################
            '
            '                       Check for Darvas Bullish Boxes.
            '
            '###################################################################################################################################

            Try

                ' In bearish mode the bullish block is skipped entirely and control goes to the
                ' bearish label.
                If radBearish.Checked = True Then GoTo CheckDarvasBearishBoxes

                '###################################################################################################################################
                '
                '                       Define the Up Fractal Array.
                '
                '###################################################################################################################################
                cSection = " Define the Up Fractal Array. "

                '#################################################################
                '
                '       Make Up Fractal Array Request
                '
                '#################################################################

                cSection = " Make Up Fractal Array Request. "
                ' In bullish mode the user's fractal setting applies to the up fractals that mark
                ' new highs. The down fractals that close the box use a fixed swing size of 1;
                ' bearish mode swaps these.
                gSwingSize = Val(txtFractalCode.Text)
                gFractalz = 1
                gFractal1RightBarBarsRequired = 2

                ' Define the number of fractals that will be sorted in the arrays.
                gNumFractalsRequred = 359

                ' Load the fractals into the arrays gUFBar() and gUFVal().
                ' gUFBar() holds the bar number of each fractal.
                ' gUFVal() holds the value at the fractal thats defined in gUFVal() in ForUpDown.
                ' gUpFractalCount is the number of fractals actually loaded.
                '
                ' The most recent fractal is at gUFBar(1).

                ' Call procedure to define Up Fractals.
                GetUpFractals()

                ' Skip symbol if there were not enough fractals formed.
                If gNumFractalsRequred <> 359 Then
                    ' This is reached only if GetUpFractals changed gNumFractalsRequred away from
                    ' 359. With 359 left in place, the fractal count is never enforced.
                    If gUpFractalCount < gNumFractalsRequred Then GoTo Skip
                End If

                '#################################################################
                '
                '       Make Down Fractal Array Request.
                '
                '#################################################################
                cSection = " Make Down Fractal Array Request. "
                gSwingSize = 1
                gFractalz = 1
                gFractal1RightBarBarsRequired = 1
                gNumFractalsRequred = 359
                GetDownFractals()

                ' Skip symbol if there were not enough fractals formed.
                If gNumFractalsRequred <> 359 Then
                    If gDownFractalCount < gNumFractalsRequred Then GoTo Skip
                End If

                '###################################################################################################################################
                '
                '                       Find the Fisrt Up Fractal to Check.
                '
                '###################################################################################################################################
                cSection = " Find the Fisrt Up Fractal to Check. "
                ' gUFBar() holds the bar number of each up fractal.
                ' gUFVal() holds the value at the fractal thats defined in gUFVal() in ForUpDown.
                ' gUpFractalCount is the number of fractals actually loaded.
                ' The most recent fractal is at gUFBar(1).

                ' Find the fractal day count that is within the lookback range.
                ' The array gUFBar or gDFBar is decreasing in value as the are looped through.
                For L1I = gUpFractalCount To 1 Step -1

                    '###################################################################################################################################
                    '
                    '                       Skip fractals farther back than txtDaysBack.text.
                    '
                    '###################################################################################################################################
                    cSection = " Skip fractals farther back than txtDaysBack.text. "
                    ' Bars are numbered with 1 as the latest bar. Walking from the oldest fractal,
                    ' this stops at the first up fractal that is both inside txtBarsBack and newer
                    ' than the oldest down fractal, so a later down fractal can exist to close its
                    ' box. If no fractal qualifies, the loop leaves L1I at 0.
                    If gUFBar(L1I) <= Val(txtBarsBack.Text) Then

                        If gUFBar(L1I) < gDFBar(gDownFractalCount) Then Exit For

                    End If

                Next L1I

                ' lRec runs from iA down to 1, so boxes are built from the oldest qualifying
                ' fractal toward the newest.
                iA = L1I

                '###################################################################################################################################
                '
                '                       Find YMax and YMin over the data window.
                '
                '###################################################################################################################################
                cSection = " Find YMax and YMin over the data window. "

                ' Find the extreme values over the range of the constructed box.
                XMaxForCharts = 0
                YMinForCharts = 100000
                ' The chart window is the oldest tested fractal's bar plus 10 percent, capped at
                ' the bars loaded. Example: a fractal at bar 80 gives 88 bars.
                iEndBar = CInt(gUFBar(iA) * 1.1)
                If iEndBar > gBarsRequested Then iEndBar = gBarsRequested

                ' YMax and YMin span the whole chart window, not only the box. They are the price
                ' range written into each box's header lines.
                For ZZ = 1 To iEndBar
                    If H(ZZ) > XMaxForCharts Then XMaxForCharts = H(ZZ)
                    If l(ZZ) < YMinForCharts Then YMinForCharts = l(ZZ)
                Next ZZ
                YMax = XMaxForCharts
                YMin = YMinForCharts

                ' Constant used for Darvas Boxes to chart Boxes in play.
                YPrefix = -0.01 * (YMax - YMin)

                ' Lines above the box need to be higher.
                DLY = 0.05 * (YMax - YMin)

                '###################################################################################################################################
                '
                '                       Check Conditions.
                '
                '###################################################################################################################################
                cSection = " Loop through the recient fractals looking for valid Darvas boxes. "

                ' Find the first fractal that creates a new high.
                For lRec = iA To 1 Step -1

                    cSection = " Is this Fractal a New High?  "

                    ' Define the data range that must stay below the new high.
                    lHighDate1 = gUFBar(lRec) + 1
                    ' The new high must beat every bar in the window behind it. Example: a fractal
                    ' at bar 30 with 250 bars checks bars 31 to 280, so at least 280 bars must be
                    ' loaded or the fractal is skipped.
                    lPrevLowPivotDate = gUFBar(lRec) + Val(txtBarsToDefineHighOrLow.Text)

                    ' Skip this fractal if there is not enough room to draw the box.
                    If lPrevLowPivotDate > gBarsRequested Then GoTo SkipBoxAtThisCriteria

                    ' Check for a new high.
                    For ZZ = lHighDate1 To lPrevLowPivotDate
                        ' An equal earlier high also disqualifies the fractal, so only a strictly
                        ' higher high counts as new.
                        If H(ZZ) >= gUFVal(lRec) Then

                            ' Exit If new high is not found.
                            GoTo SkipBoxAtThisCriteria

                        End If
                    Next ZZ

                    cSection = " Find the Down Fractal after the new high. "
                    L2I = gDownFractalCount
                    ' This walks the down fractals from the oldest toward the newest and stops at
                    ' the oldest one that is newer (a lower bar number) than the new-high fractal.
                    ' If no down fractal qualifies, the loop relies on gDFBar(0) being below
                    ' gUFBar(lRec) so that it stops at L2I = 0.
                    Do Until gDFBar(L2I) < gUFBar(lRec)
                        L2I = L2I - 1
                    Loop

                    cSection = " Handle Down Fractal not yet formed. "
                    ' L2I = 0 means no down fractal has formed since the new high, so the box has
                    ' no bottom yet.
                    If L2I = 0 Then GoTo SkipBoxAtThisCriteria

                    ' The loop after this rejects the box if any bar strictly between the new high
                    ' and its down fractal had a higher high. lDayBack is never assigned in this
                    ' method, so it stays 0 and the range is not widened.
                    cSection = " Skip this box if it broke out again before the down fractal was formed.  "
                    If gUFBar(lRec) < 22 Then cHideChartForm = ""

                    ' Even if the &^& criteria for the new high is reset, we still want to see if the stock has broken out in the past.
                    ' This prevents charting as a break even if the criteria for new high points has changed.
                    For LDI = gUFBar(lRec) - 1 To gDFBar(L2I) - lDayBack + 1 Step -1

                        ' if bar LD is higher than the new high then
                        If LDI > 0 AndAlso H(LDI) > H(gUFBar(lRec)) Then GoTo SkipBoxAtThisCriteria

                    Next LDI

                    '###################################################################################################################################
                    '
                    '                       Check the Volume Surge.  
                    '
                    '###################################################################################################################################
                    cSection = " Check the Volume Surge.  "

                    HoldBoxDrawingColor = Color.Red
                    If txtVolumePercent.Text <> "" And txtAverageVolumeBars.Text <> "" Then

                        AverageVolume = 0
                        ' The average covers the fractal bar itself and the older bars behind it.
                        ' With 15 bars and a fractal at bar 40, that is bars 40 to 54. Dividing by
                        ' 1000 keeps the sums small without changing the ratio.
                        AboveAverageBackWardBars = Val(txtAverageVolumeBars.Text)
                        ' Compute the average volume. 
                        For ZZ = 0 To AboveAverageBackWardBars - 1

                            ' Find the date that needs its volume summed.
                            lDate = gUFBar(lRec) + ZZ
                            ' Any bar in the averaging window with volume below 1 jumps past the
                            ' test, so the box keeps the default red colour.
                            If Vol(lDate) < 1 Then GoTo SeeIfVolumeIsAboveAverageAtTheTimeOfFractal
                            AverageVolume = AverageVolume + Vol(lDate) / 1000

                        Next ZZ

                        ' This is the average volume for the number of bars requested.
                        AverageVolume = AverageVolume / AboveAverageBackWardBars

                        ' This is the volume at the date of the Fractal.
                        VolumeAtDateOfFractal = Vol(gUFBar(lRec)) / 1000 / AverageVolume

                        ' Check if the current volume is above the average volume by AboveAverageVolumePercent percent.
                        AboveAverageVolumePercent = Val(txtVolumePercent.Text) / 100 + 1
                        ' The volume is compared as a ratio. Example: an average of 2,000 (in
                        ' thousands) and a fractal-day volume of 2,600 give a ratio of 1.3. A 25
                        ' percent setting gives a threshold of 1.25, so the box turns blue.
                        If VolumeAtDateOfFractal < AboveAverageVolumePercent Then

                            HoldBoxDrawingColor = Color.Red

                        Else

                            HoldBoxDrawingColor = Color.Blue

                        End If

                    End If
SeeIfVolumeIsAboveAverageAtTheTimeOfFractal:

                    cSection = "Define the Box Lines. "
                    lDate = gUFBar(lRec)
                    ' The top line is the high at the new-high bar and the bottom line is the low
                    ' at the closing down fractal.
                    HoldBoxTopLine = H(lDate)
                    HoldBoxBottomLine = l(gDFBar(L2I))

                    ' Find the date the top line ends and the bottom line begins.
                    cSection = " Find the right side of the box. "
                    ' gDFBar(L2I) defines the width of the box. Use gDFBar(L2I)-1 to offset the box lines.
                    For LDI = gDFBar(L2I) - 1 To 1 Step -1

                        ' The right edge is the first bar after the down fractal whose high breaks
                        ' above the top line or whose low breaks below the bottom line. Reaching
                        ' bar 1 extends the box to the latest bar, and bar 1 itself is never
                        ' tested against the lines.
                        If LDI <= 1 Then

                            iDownFractalsBarForTopLine = 1
                            Exit For

                        End If

                        If H(LDI) > HoldBoxTopLine Then

                            iDownFractalsBarForTopLine = LDI
                            Exit For

                        End If

                        If l(LDI) < HoldBoxBottomLine Then

                            iDownFractalsBarForTopLine = LDI
                            Exit For

                        End If
                    Next LDI

                    cSection = " Is this box in play? "
                    bInPlay = False
                    If chkShowAllHistBoxes.Checked = False Then

                        bBoxInPlay = True
                        ' The box counts as in play when no bar from just after the fractal down
                        ' to bar 2 has a low under the bottom line. A low equal to the bottom line
                        ' does not break it, and bar 1 is excluded.
                        For ZZ = lDate - 1 To 2 Step -1

                            If l(ZZ) < HoldBoxBottomLine Then bBoxInPlay = False

                        Next ZZ

                        If bBoxInPlay = True Then
                            bInPlay = True

                            cSection = " Skip this symbol if the BoxInPlay Height is above the max allowed.  "

                            ' This finds the small stock boxes and excludes them.
                            MaxAllowedHeight = Val(txtBoxMaxHeight.Text)
                            ' A blank or zero box-height setting turns the height limit off.
                            If MaxAllowedHeight > 0 Then

                                BoxInPlayHeight = HoldBoxTopLine - HoldBoxBottomLine
                                ' GoTo Skip leaves the whole symbol, not just this box. Boxes
                                ' already appended to the .dat file stay on disk but the symbol is
                                ' not charted. Example: top 50, bottom 42, height 8, limit 15%
                                ' gives 7.5, so 8 > 7.5 and the symbol is dropped.
                                If BoxInPlayHeight > (MaxAllowedHeight / 100) * HoldBoxTopLine Then GoTo Skip

                            End If

                        End If

                    End If

                    cSection = "Write Box Lines to Symbol.dat file."

                    bHit = True
                    ' FileNameEncode turns the symbol into the .dat file name, so the name here
                    ' has to match the one the chart viewer reads.
                    sEncodedFileName = FileNameEncode(gSymbol)
                    cFile = gAPF & "\tempdatap" & "\" & sEncodedFileName & ".dat"
                    ' Open separate files for each symbol.
                    FileClose(1)
                    ' Append mode means every box found for a symbol goes into the same .dat file,
                    ' one block per box. This only works because the tempdatap folder is emptied
                    ' at the start of each scan pass; otherwise boxes from an earlier pass would
                    ' pile up in the file.
                    FileOpen(1, cFile, OpenMode.Append)

                    Dim bSubHead As Boolean = True
                    cSection = " Add Bullish Darvas Box SubHeading Annotation. "
                    cBasisAnnot = "Bullish Darvas Box "
                    ' Subheading record layout: subhead, colour word, label, then four nul fields,
                    ' giving the same field count as the other records.
                    cData = "subhead, vbGreen," & cBasisAnnot & ", nul, nul, nul, nul,"
                    PrintLine(1, cData)

                    ' Add new Focus Annotation in after each entry. 
                    cSection = " Add  Bullish Darvas Box YMax to the .Dat File."
                    ' YMax and YMin are written before this box's own lines. The widening after
                    ' each line below therefore only shows up in the header lines of later boxes
                    ' in the same file.
                    cData = ("YMax,," & Format(YMax, "0.0000000000") & ",nul,nul,nul,nul,")
                    PrintLine(1, cData)

                    cSection = " Add  Bullish Darvas Box YMin to the .Dat File."
                    cData = ("YMin,," & Format(YMin, "0.0000000000") & ",nul,nul,nul,nul,")
                    PrintLine(1, cData)

                    ' Write Left Line Annotation to disk.
                    cSection = " Add Bullish Darvas Box Left Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = lDate
                    iResult = HoldBoxBottomLine
                    iPred = lDate
                    iReason = HoldBoxTopLine
                    ' Line record layout: line, ARGB colour as a signed integer (Color.Red gives
                    ' -65536), style, start bar, start price, end bar, end price, 0. This left
                    ' edge runs vertically at the fractal bar from the bottom line to the top
                    ' line.
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    ' Write Top Line Annotation to disk.
                    cSection = " Add Bullish Darvas Box Top Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = lDate
                    iResult = HoldBoxTopLine
                    iPred = iDownFractalsBarForTopLine
                    iReason = HoldBoxTopLine
                    ' The top line runs from the fractal bar to the right edge at the top price.
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    ' Write Right Vertical Line Annotation to disk.
                    cSection = " Add Bullish Darvas Box Right Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = iDownFractalsBarForTopLine
                    iResult = HoldBoxBottomLine
                    iPred = iDownFractalsBarForTopLine
                    iReason = HoldBoxTopLine
                    ' The right edge is a vertical line at the break bar, from the bottom line to
                    ' the top line.
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    ' Write Bottom Line Annotation to disk.
                    cSection = " Add Bullish Darvas Box Bottom Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = lDate
                    iResult = HoldBoxBottomLine
                    iPred = iDownFractalsBarForTopLine
                    iReason = HoldBoxBottomLine
                    ' The bottom line starts at the fractal bar, not at the down fractal, so it
                    ' spans the same width as the top line.
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    FileClose(1)

SkipBoxAtThisCriteria:
                Next lRec

                ' Jumping over the bearish block keeps one symbol from being scanned in both
                ' modes.
                GoTo SkipBearishBoxes

            Catch ex As Exception
                gE = "Error in sub " & cSub & vbNewLine &
                     "Section = " & cSection & vbNewLine &
                     "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
                ' On an error, control goes to the bearish label. That label forwards straight to
                ' SkipBearishBoxes while radBullish is checked, so H() and L() still get restored.
                GoTo CheckDarvasBearishBoxes
            End Try  'This program line ends and resets all error traping

CheckDarvasBearishBoxes:

            '###################################################################################################################################
            '
            '                       Check for Darvas Bearish Boxes.
            '
            '###################################################################################################################################
            Try

                ' Only the direction not chosen is skipped, because the radio buttons in Panel4
                ' exclude each other.
                If radBullish.Checked = True Then GoTo SkipBearishBoxes

                '###################################################################################################################################
                '
                '                       Define the Up Fractal Array.
                '
                '###################################################################################################################################
                cSection = " Define the Up Fractal Array. "

                '#################################################################
                '
                '       Make Up Fractal Array Request
                '
                '#################################################################
                cSection = " Make Up Fractal Array Request. "
                gSwingSize = 1
                gFractalz = 1
                gFractal1RightBarBarsRequired = 2

                ' Define the number of fractals that will be sorted in the arrays.
                gNumFractalsRequred = 359

                ' Load the fractals into the arrays gUFBar() and gUFVal().
                ' gUFBar() holds the bar number of each fractal.
                ' gUFVal() holds the value at the fractal thats defined in gUFVal() in ForUpDown.
                ' gUpFractalCount is the number of fractals actually loaded.
                ' The most recent fractal is at gUFBar(1).

                ' Call procedure to define Up Fractals.
                GetUpFractals()

                ' Skip symbol if there were not enough fractals formed.
                If gNumFractalsRequred <> 359 Then
                    If gUpFractalCount < gNumFractalsRequred Then GoTo Skip
                End If

                '#################################################################
                '
                '       Make Down Fractal Array Request.
                '
                '#################################################################
                cSection = " Make Down Fractal Array Request. "
                ' In bearish mode the user's fractal setting applies to the down fractals that
                ' mark new lows. The up fractals that close the box use a fixed swing size of 1.
                gSwingSize = Val(txtFractalCode.Text)
                gFractalz = 1
                gFractal1RightBarBarsRequired = 1

                gNumFractalsRequred = 359
                GetDownFractals()

                ' Skip symbol if there were not enough fractals formed.
                If gNumFractalsRequred <> 359 Then
                    If gDownFractalCount < gNumFractalsRequred Then GoTo Skip
                End If

                '###################################################################################################################################
                '
                '                       Find the First Down Fractal to Check.
                '
                '###################################################################################################################################
                cSection = " Find the First Down Fractal to Check. "
                ' gDFBar() holds the bar number of each down fractal.
                ' gDFVal() holds the value at the fractal thats defined in gDFVal() in ForUpDown.
                ' gDownFractalCount is the number of fractals actually loaded.
                ' The most recent fractal is at gDFBar(1).

                ' Find the fractal day count that is within the lookback range.
                ' The array gUFBar() or gDFBar() is decreasing in value as the are looped through.
                For L1I = gDownFractalCount To 1 Step -1

                    '###################################################################################################################################
                    '
                    '                       Skip fractals farther back than txtDaysBack.text.
                    '
                    '###################################################################################################################################
                    cSection = " Skip fractals farther back than txtDaysBack.text. "
                    ' This mirrors the bullish search: stop at the first down fractal inside
                    ' txtBarsBack that is newer than the oldest up fractal.
                    If gDFBar(L1I) <= Val(txtBarsBack.Text) Then

                        ' Skip fractals not surrounded by an up fractals.
                        If gDFBar(L1I) < gUFBar(gUpFractalCount) Then Exit For

                    End If
                Next L1I

                iA = L1I

                '###################################################################################################################################
                '
                '                       Find YMax and YMin over the data window.
                '
                '###################################################################################################################################
                cSection = " Find YMax and YMin over the data window. "

                ' Find the extreme values over the range of the constructed box.                  
                XMaxForCharts = 0
                YMinForCharts = 100000
                iEndBar = CInt(gDFBar(iA) * 1.1)
                If iEndBar > gBarsRequested Then iEndBar = gBarsRequested

                For ZZ = 1 To iEndBar
                    If H(ZZ) > XMaxForCharts Then XMaxForCharts = H(ZZ)
                    If l(ZZ) < YMinForCharts Then YMinForCharts = l(ZZ)
                Next ZZ
                YMax = XMaxForCharts
                YMin = YMinForCharts

                ' Constant used for Darvas Boxes to chart Boxes in play. 
                YPrefix = -0.01 * (YMax - YMin)

                ' Lines above the box need to be higher.
                DLY = 0.05 * (YMax - YMin)

                '###################################################################################################################################
                '
                '                       Check Conditions.
                '
                '###################################################################################################################################
                cSection = " Loop through the recient fractals looking for valid Darvas boxes. "
                For lRec = iA To 1 Step -1

                    cSection = " Is this Fractal a New Low?  "

                    ' Define the data range that must stay above the new low.
                    lHighDate1 = gDFBar(lRec) + 1
                    ' Example: a low at bar 30 with 250 bars requires every low from bar 31 to 280
                    ' to be strictly above it.
                    lPrevLowPivotDate = gDFBar(lRec) + Val(txtBarsToDefineHighOrLow.Text)

                    ' Skip this fractal if there is not enough room to draw the box.
                    If lPrevLowPivotDate > gBarsRequested Then GoTo SkipLowBoxAtThisCriteria

                    ' Check for a new low.
                    For ZZ = lHighDate1 To lPrevLowPivotDate
                        ' An equal earlier low also disqualifies the fractal.
                        If l(ZZ) <= gDFVal(lRec) Then GoTo SkipLowBoxAtThisCriteria
                    Next ZZ

                    cSection = " Find the up Fractal after the new low. "
                    L2I = gUpFractalCount
                    ' This finds the oldest up fractal newer than the new low. It relies on
                    ' gUFBar(0) being below gDFBar(lRec) so that it stops at L2I = 0.
                    Do Until gUFBar(L2I) < gDFBar(lRec)
                        L2I = L2I - 1
                    Loop

                    cSection = " Handle the up Fractal not yet formed. "
                    If L2I = 0 Then GoTo SkipLowBoxAtThisCriteria

                    cSection = " Skip this box if it broke out again before the up fractal was formed.  "
                    ' The box is rejected if any bar between the new low and its up fractal had a
                    ' lower low.
                    For LDI = gDFBar(lRec) - 1 To gUFBar(L2I) - lDayBack + 1 Step -1

                        ' Even if the &^& criteria for the new high is reset, we still want to see if the stock has broken out in the past.
                        ' This prevents charting as a break even if the criteria for new low points has changed.
                        If LDI > 0 AndAlso l(LDI) < l(gDFBar(lRec)) Then GoTo SkipLowBoxAtThisCriteria

                    Next LDI

                    '###################################################################################################################################
                    '
                    '                       Check the Volume Surge.  
                    '
                    '###################################################################################################################################
                    cSection = " Check the Volume Surge.  "

                    HoldBoxDrawingColor = Color.Red
                    If txtVolumePercent.Text <> "" And txtAverageVolumeBars.Text <> "" Then

                        AverageVolume = 0
                        AboveAverageBackWardBars = Val(txtAverageVolumeBars.Text)

                        ' Compute the average volume. 
                        For ZZ = 0 To AboveAverageBackWardBars - 1

                            ' Find the date that needs its volume summed.
                            lDate = gDFBar(lRec) + ZZ
                            If Vol(lDate) < 1 Then GoTo SeeIfVolumeIsAboveAverageAtTheTimeOfFractal2
                            AverageVolume = AverageVolume + Vol(lDate) / 1000

                        Next ZZ

                        ' This is the average volume for the number of bars requested.
                        AverageVolume = AverageVolume / AboveAverageBackWardBars

                        ' This is the volume at the date of the Fractal.
                        VolumeAtDateOfFractal = Vol(gDFBar(lRec)) / 1000 / AverageVolume

                        ' Check if the current volume is above the average volume by AboveAverageVolumePercent percent.
                        AboveAverageVolumePercent = Val(txtVolumePercent.Text) / 100 + 1
                        If VolumeAtDateOfFractal < AboveAverageVolumePercent Then

                            HoldBoxDrawingColor = Color.Red

                        Else

                            HoldBoxDrawingColor = Color.Blue

                        End If

                    End If
SeeIfVolumeIsAboveAverageAtTheTimeOfFractal2:

                    cSection = "Define the Box Lines. "
                    lDate = gDFBar(lRec)
                    ' In bearish boxes the names are swapped by price. HoldBoxTopLine is the lower
                    ' line (the new low) and HoldBoxBottomLine is the upper line (the up fractal's
                    ' high).
                    HoldBoxTopLine = l(lDate)
                    HoldBoxBottomLine = H(gUFBar(L2I))

                    ' Find the date the top line ends and the bottom line begins.
                    cSection = " Find the right side of the box. "
                    ' gUFBar(L2I) defines the width of the box. Use gUFBar(L2I)-1 to offset the box lines.
                    For LDI = gUFBar(L2I) - 1 To 1 Step -1

                        If LDI <= 1 Then

                            iDownFractalsBarForTopLine = 1
                            Exit For

                        End If

                        ' A low under the lower line or a high over the upper line marks the right
                        ' edge.
                        If l(LDI) < HoldBoxTopLine Then

                            iDownFractalsBarForTopLine = LDI
                            Exit For

                        End If

                        If H(LDI) > HoldBoxBottomLine Then

                            iDownFractalsBarForTopLine = LDI
                            Exit For

                        End If
                    Next LDI

                    cSection = " Is this box in play? "
                    bInPlay = False
                    If chkShowAllHistBoxes.Checked = False Then

                        bBoxInPlay = True
                        For ZZ = lDate - 1 To 2 Step -1

                            ' The box counts as in play while no bar from just after the new low
                            ' down to bar 2 has a high above the upper line.
                            If H(ZZ) > HoldBoxBottomLine Then bBoxInPlay = False

                        Next ZZ

                        If bBoxInPlay = True Then
                            bInPlay = True

                            cSection = " Skip this symbol if the BoxInPlay Height is above the max allowed.  "

                            ' This finds the small stock boxes and excludes them.
                            MaxAllowedHeight = Val(txtBoxMaxHeight.Text)
                            If MaxAllowedHeight > 0 Then

                                ' Height is measured as a percent of the low. Example: low 40,
                                ' high 46, height 6, limit 15% gives 6.0, so the box is kept
                                ' because 6 is not greater than 6.
                                BoxInPlayHeight = HoldBoxBottomLine - HoldBoxTopLine
                                If BoxInPlayHeight > (MaxAllowedHeight / 100) * HoldBoxTopLine Then GoTo Skip

                            End If

                        End If

                    End If

                    cSection = "Write Box Lines to Symbol.dat file."

                    bHit = True
                    sEncodedFileName = FileNameEncode(gSymbol)
                    cFile = gAPF & "\tempdatap" & "\" & sEncodedFileName & ".dat"
                    ' Open separate files for each symbol.
                    FileClose(1)
                    FileOpen(1, cFile, OpenMode.Append)

                    Dim bSubHead As Boolean = True
                    cSection = " Add Bearish Darvas Box SubHeading Annotation. "
                    cBasisAnnot = "Bearish Darvas Box "
                    cData = "subhead, vbGreen," & cBasisAnnot & ", nul, nul, nul, nul,"
                    PrintLine(1, cData)  ' Write information to disk.

                    ' Add new Focus Annotation in after each entry. 
                    cSection = " Add  Bearish Darvas Box YMax to the .Dat File."
                    cData = ("YMax,," & Format(YMax, "0.0000000000") & ",nul,nul,nul,nul,")
                    PrintLine(1, cData)  ' Write information to disk.

                    cSection = " Add  Bearish Darvas Box YMin to the .Dat File."
                    cData = ("YMin,," & Format(YMin, "0.0000000000") & ",nul,nul,nul,nul,")
                    PrintLine(1, cData)  ' Write information to disk.

                    ' Write Left Line Annotation to disk.
                    cSection = " Add Bearish Darvas Box Left Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = lDate
                    iResult = HoldBoxBottomLine
                    iPred = lDate
                    iReason = HoldBoxTopLine
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    ' Write Top Line Annotation to disk.
                    cSection = " Add Bearish Darvas Box Top Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = lDate
                    iResult = HoldBoxTopLine
                    iPred = iDownFractalsBarForTopLine
                    iReason = HoldBoxTopLine
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    ' Write Right Vertical Line Annotation to disk.
                    cSection = " Add Bearish Darvas Box Right Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = iDownFractalsBarForTopLine
                    iResult = HoldBoxBottomLine
                    iPred = iDownFractalsBarForTopLine
                    iReason = HoldBoxTopLine
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    ' Write Bottom Line Annotation to disk.
                    cSection = " Add Bearish Darvas Box Bottom Line  Annotation. "
                    iColor = CStr(HoldBoxDrawingColor.ToArgb())
                    cStyle = "solid"
                    iDTYY = lDate
                    iResult = HoldBoxBottomLine
                    iPred = iDownFractalsBarForTopLine
                    iReason = HoldBoxBottomLine
                    cData = "line" & "," & iColor & "," & cStyle & "," & Format(iDTYY, "0") & "," & Format(iResult, "0.0000000000") & "," & Format(iPred, "0") & "," & Format(iReason, "0.0000000000") & ",0,"
                    PrintLine(1, cData)  ' Write information to disk.
                    If HoldBoxBottomLine < YMin Then YMin = HoldBoxBottomLine
                    If HoldBoxTopLine > YMax Then YMax = HoldBoxTopLine

                    FileClose(1)

SkipLowBoxAtThisCriteria:
                Next lRec

            Catch ex As Exception
                gE = "Error in sub " & cSub & vbNewLine &
                     "Section = " & cSection & vbNewLine &
                     "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
                GoTo SkipBearishBoxes
            End Try  'This program line ends and resets all error traping

SkipBearishBoxes:

            Try

                '###################################################################################################################################
                '
                '                       Set H() and L() back to saved value for closing price charts.
                '
                '###################################################################################################################################
                cSection = "Set H() and L() back to saved value for closing price charts."

                ' Restores the highs and lows saved before closing prices were swapped in, so
                ' later charting and other scanners see the real bars.
                If radClose.Checked = True Then
                    ' In this section we set the H() and L() arrays back to the saved values.

                    iVolumesBars = gBarsRequested
                    For ZZ = 1 To iVolumesBars

                        H(ZZ) = HoldHighs(ZZ)
                        l(ZZ) = HoldLows(ZZ)
                    Next ZZ

                End If

            Catch ex As Exception
                gE = "Error in sub " & cSub & vbNewLine &
                         "Section = " & cSection & vbNewLine &
                         "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
            End Try  'This program line ends and resets all error traping

            '###################################################################################################################################
            '
            '                       Charting
            '
            '###################################################################################################################################

            Try
                ' Symbol was processed,  see if it is to be charted.
                cSection = " Charting "
                If bHit = True Then
                    ' bInPlay is reset only for fractals that reach the in-play check. It
                    ' therefore reflects the newest box that got that far, because lRec runs from
                    ' oldest to newest. With historical boxes hidden, the symbol is charted only
                    ' when that box is still in play.
                    If chkShowAllHistBoxes.Checked = False And bInPlay = False Then GoTo Skip

                    cSection = " Create Optional Pattern Report Files. "
                    If gCSVReport = True Then

                        ' Preprocessing of output parameters.
                        cReportName = "DarvBull"
                        ' Report names combine direction and price basis, for example DarvBullHL
                        ' or DarvBearC.
                        If radBearish.Checked = True Then cReportName = "DarvBear"
                        cAlertMessage = "Bull"
                        If radBearish.Checked = True Then cAlertMessage = "Bear"
                        If radHL.Checked = True Then cReportName = cReportName & "HL"
                        If radClose.Checked = True Then cReportName = cReportName & "C"
                        PrcntGain = 0
                        ' The value passed to the report is the top line of the last box
                        ' processed. In bearish mode that line is the low.
                        rMyPrcntGain = HoldBoxTopLine
                        Call Standard_CSV_Output("Darvas", gSymbol, cReportName, PrcntGain, rMyPrcntGain, C(1), Dates(1), dStart, cAlertMessage)

                    End If

                    ' reset variables that could be changed by another BobCharts (like from Name2Chart).
                    cSection = " Call BobCharts "
                    If chkShowSLLines.Checked = True Then
                        ' lHighDate1 is reused to hold gBobChartBarsBack so it can be put back
                        ' after BobCharts runs. This keeps other callers of BobCharts from
                        ' inheriting this scanner's bar count.
                        lHighDate1 = gBobChartBarsBack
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
                        gBobChartBarsBack = lHighDate1
                    End If

                    cSection = " Make the Chart. "
                    ' Example: a fractal at bar 20 gives a window of 22 bars, which is raised to
                    ' 40 so the chart has some width.
                    If iEndBar < 40 Then iEndBar = 40       ' Initialize iEndBar to some number even if no box is found.
                    gChartBars = iEndBar
                    ' Only symbols added here appear in the chart form's list, and
                    ' NumberFoundCount counts them.
                    frmPatChart.lstSymbols.Items.Add(gSymbol)
                    NumberFoundCount = NumberFoundCount + 1
                    Call MakeChart()

                End If

            Catch ex As Exception
                gE = "Error in sub " & cSub & vbNewLine &
                     "Section = " & cSection & vbNewLine &
                     "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
                GoTo Skip
            End Try  'This program line ends and resets all error traping

            '######################################################################################################################################################################
            '
            '                                                       End Symbol Loop.
            '
            '######################################################################################################################################################################

Skip:       cSection = " End Symbol Loop. "
            ' Display # of symbols found if all symbols have been tested.
            If lYY = gSymbolCount And NumberFoundCount > 0 Then

                frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(NumberFoundCount)) & " Found"

            End If

        Next lYY

        '######################################################################################################################################################################
        '
        '                                                       Loop back.
        '
        '######################################################################################################################################################################

        cSection = " Loop "
        ' With RampForm1.chkLoop checked, the whole scan repeats from the symbol-file step without
        ' reinitialising.
        Application.DoEvents()
        If gAbort = True Then Exit Sub
        If RampForm1.chkLoop.Checked = True Then

            GoTo QuickLoadRestartPoint

        End If

    End Sub

    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click

        Call SaveSettings()

    End Sub

    ''' <summary>
    ''' Resets the controls only; nothing is stored until Save Settings or Close.
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click

        Const cSub As String = ""
        Dim cSection As String = "dims"
        Dim cMsg As String = ""


        Try

            ClickSound()

            ' Set controls to default values.
            cSection = " Handle Text Values. "
            txtBarsToDefineHighOrLow.Text = "250"
            txtBarsBack.Text = "100"
            txtFractalCode.Text = "2"
            txtVolumePercent.Text = "25"
            txtAverageVolumeBars.Text = "15"
            txtBoxMaxHeight.Text = "15"

            ' Handle Check Box Values.
            cSection = " Handle Check Box Values. "
            chkShowSLLines.CheckState = CheckState.Unchecked
            chkShowAllHistBoxes.CheckState = CheckState.Checked

            cSection = " Handle Radio Button Values. "
            radHL.Checked = True
            radClose.Checked = False
            radBullish.Checked = True
            radBearish.Checked = False

        Catch ex As Exception
            gE = "Error in sub " & cSub & vbNewLine &
                 "Section = " & cSection & vbNewLine &
                 "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub


    ''' <summary>
    ''' Scans stop only at the per-symbol check after DoEvents, not in the middle of a symbol.
    ''' </summary>
    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click

        '#####################################################################
        '                   Stop the Current Scan
        '#####################################################################
        gAbort = True

    End Sub


End Class
