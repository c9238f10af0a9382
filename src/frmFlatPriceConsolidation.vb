''' <summary>
''' Scans every loaded symbol for a tight price range and charts the symbols that break out of it or
''' stay inside it, while also keeping the scan's settings in a text file. On load the form triggers
''' cmdStartup, which places the form, reads the settings file and rewrites it through SaveSettings.
''' cmdStartScan_Click walks gSymbolArray, loads each symbol's data and tests up to nBarsBack
''' positions for a breakout or an inside-range run. On the first hit it appends annotation and line
''' records to a per-symbol .dat file, optionally runs BobCharts, and calls MakeChart. The shared
''' flag gAbort lets the Stop and Close buttons end a running scan, and file number 1 is shared by
''' every method that reads or writes a file here.
''' </summary>
Public Class frmFlatPriceConsolidation
    ''' <summary>
    ''' VB array bounds are upper bounds, so each of these four arrays holds nine elements, indexes
    ''' 0 through 8.
    ''' </summary>
    Private gfUseRule(8) As Boolean
    Private gfHLC(8) As String
    Private gfDownward(8) As String
    Private gfLevel(8) As String
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Dim sMod As String = "frmFlatPriceConsolidation.cmdClose_Click"
        Dim sSection As String = "dims"
        Try
            ' Setting gAbort first stops a scan that is still running, because the scan loop
            ' checks this flag after Application.DoEvents for each symbol.
            gAbort = True
            ' The current textbox and checkbox values are written to the settings file before the
            ' form closes, so the next startup restores them.
            cmdSaveSettings.PerformClick()
            Me.Close()
        Catch ex As Exception
            ' Every handler in this form builds the same message from the module name, the last
            ' section reached and the exception, and shows it in a box only when gD is 1.
            gE = "Error in sub " & sMod & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per form load and reads the settings file as "key,data" lines into the controls.
    ''' SaveSettings runs at the end in all cases, so the file always ends up holding the values the
    ''' controls show.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        Dim sMod As String = "frmFlatPriceConsolidation.cmdStartup_Click"
        Dim sSection As String = "dims"
        Dim sLine As String = ""
        Dim lIndex As Long = 0
        Dim sKey As String = ""
        Dim sData As String = ""

        Try
            '****************************************************************
            sSection = " Handle scan name and screen position. "
            '****************************************************************

            Me.Left = RampForm1.Left + RampForm1.Width
            ' The form opens next to RampForm1, aligned with its top edge and touching its right
            ' side.
            Me.Top = RampForm1.Top
            ' These globals name the active scanner; gScannerName later becomes the output file
            ' name and the value of gBobChartCalledFrom.
            gScannerFormName = "frmFlatPriceConsolidation"
            gScannerName = "FlatPriceConsolidation"

            '****************************************************************
            sSection = " Handle Alt Keys "
            '****************************************************************
            Me.KeyPreview = True

            '****************************************************************
            sSection = " Read Saved Scan Settings "
            '****************************************************************
            sKey = gAPF & "\Scanner-Settings\FlatPriceConsolidation-Settings.txt"

            'Does the setting file exist? 
            ' If not create new setting file using default settingings.
            sData = Dir(sKey)
            ' When no settings file exists, reading is skipped and the designer defaults in the
            ' controls are saved as a new file.
            If sData = "" Then GoTo found_settings

            '  Read in each line of the .txt file using the LINEINPUT command.
            FileClose(1)
            ' FileClose(1) comes first because file number 1 is shared with SaveSettings and the
            ' scan, so it must not already be open here.
            FileOpen(1, sKey, OpenMode.Input)
            Do Until EOF(1)

                ' Read the line from the textfile.
                sLine = LineInput(1)

                ' Separate the Key text from the Data text.
                If Len(sLine) > 2 Then
                    ' Only the first comma splits key from data, so a value that contains commas
                    ' is kept whole. For example, "txtBarsBack,5" gives key "txtBarsBack" and data
                    ' "5".
                    lIndex = InStr(1, sLine, ",")

                    ' Lines that have no comma, or that start with a comma, are ignored, as are
                    ' lines of two characters or fewer (checked above).
                    If lIndex > 1 Then
                        sKey = Strings.Left(sLine, lIndex - 1)
                        sData = Strings.Right(sLine, Len(sLine) - lIndex)
                        ' A key with empty data leaves its control at its current value, and
                        ' unknown keys fall through every test without effect.
                        If Len(sData) > 0 Then

                            '****************************************************************
                            sSection = " Handle Text Values. "
                            '****************************************************************
                            If sKey = "txtMinConsolidationBars" Then txtMinConsolidationBars.Text = sData
                            If sKey = "txtPercentRange" Then txtPercentRange.Text = sData
                            If sKey = "txtBarsBack" Then txtBarsBack.Text = sData

                            '****************************************************************
                            sSection = " Handle Check Box Values. "
                            '****************************************************************
                            If sKey = "chkClose" Then chkClose.CheckState = Val(sData)
                            If sKey = "chkInsideRange" Then chkInsideRange.CheckState = Val(sData)
                            If sKey = "chkUpwardBreakout" Then chkUpwardBreakout.CheckState = Val(sData)
                            If sKey = "chkDownwardBreakout" Then chkDownwardBreakout.CheckState = Val(sData)
                            If sKey = "chkShowSRLines" Then chkShowSRLines.CheckState = Val(sData)

                        End If
                    End If

                End If

            Loop


            '****************************************************************
            sSection = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            '****************************************************************
found_settings:
            ' Also reached by GoTo when the file is missing. Rewriting the file here normalises it
            ' to exactly the keys SaveSettings writes.
            SaveSettings()


        Catch ex As Exception
            gE = "Error in sub " & sMod & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try


        ' Placed after the Try so file number 1 is released even when reading fails partway
        ' through.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Overwrites the settings file with one "key,value" line per control, using the same keys
    ''' cmdStartup_Click looks for, so the two methods must be changed together.
    ''' </summary>
    Private Sub SaveSettings()
        Dim lKeyIndex As Integer = 0
        Dim lDashPosition As Integer = 0
        Dim sMod As String = "frmFlatPriceConsolidation.SaveSettings"
        Dim sSection As String = "dims"
        Dim sKey As String = ""
        Dim sData As String = ""
        Dim sLine As String = ""

        Try


            '****************************************************************
            sSection = " Save data to FlatPriceConsolidation-Settings.txt "
            '****************************************************************
            sKey = gAPF & "\Scanner-Settings\FlatPriceConsolidation-Settings.txt"

            ' Closes any earlier use of the shared file number 1 before reopening it in Output
            ' mode, which truncates the file.
            FileClose(1)

            FileOpen(1, sKey, OpenMode.Output)

            '****************************************************************
            sSection = " Handle Text Values. "
            '****************************************************************

            ' Write out the Test Boxes
            sKey = "txtMinConsolidationBars," & txtMinConsolidationBars.Text
            ' Text values are written exactly as typed, with no clamping; the scan clamps them
            ' when it starts.
            PrintLine(1, sKey)

            sKey = "txtPercentRange," & txtPercentRange.Text
            PrintLine(1, sKey)

            sKey = "txtBarsBack," & txtBarsBack.Text
            PrintLine(1, sKey)

            '****************************************************************
            sSection = " Handle Check Box Values. "
            '****************************************************************

            sKey = "chkClose," & Trim(Str(chkClose.CheckState))
            PrintLine(1, sKey)

            sKey = "chkInsideRange," & Trim(Str(chkInsideRange.CheckState))
            PrintLine(1, sKey)

            sKey = "chkUpwardBreakout," & Trim(Str(chkUpwardBreakout.CheckState))
            PrintLine(1, sKey)

            sKey = "chkDownwardBreakout," & Trim(Str(chkDownwardBreakout.CheckState))
            PrintLine(1, sKey)

            sKey = "chkShowSRLines," & Trim(Str(chkShowSRLines.CheckState))
            PrintLine(1, sKey)

            FileClose(1)


        Catch ex As Exception
            gE = "Error in sub " & sMod & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Repeats the close after the Try so an exception during writing does not leave file
        ' number 1 open.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Runs the whole scan. It clamps the inputs, prepares the temp and output folders, then for
    ''' each symbol loads data, finds the chart's Y range and tries each z position. The first
    ''' position that matches writes the chart records and jumps to the next symbol, so each symbol
    ''' yields at most one chart per pass.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As Object, e As EventArgs) Handles cmdStartScan.Click

        Dim nBarsBack As Integer = 0
        Dim stMsg As String = ""
        Dim stHead As String = ""
        Dim i As Long
        Dim stScanningText As String = ""
        Dim stKey As String = ""
        Dim sData As String = ""
        Dim lDotPosition As Integer = 0
        Dim stValue As String = ""
        Dim nResult As Integer = 0
        Dim sngNextResult As Single = 0
        Dim nResultBar As Integer = 1
        Dim nRangeLowBar As Integer = 1
        Dim nLowBar As Integer = 1
        Dim sngRange As Single = 1
        Dim lChartsFound As Integer = 0
        Dim sSection As String = "dims"
        Dim sAnnotation As String = ""
        Dim sMsgXcd As String = "frmFlatPriceConsolidation cmdStartScan_Click"
        Dim sFileSpec As String = ""
        Dim sngHLY As Single = 0
        Dim sngLLY As Single = 0
        Dim sngYMax As Single
        Dim sngYMin As Single
        Dim sFileResult As String
        Dim z As Integer
        ' Both the Y-range search and the chart width use this 200-bar window, which is also
        ' passed to BobCharts as its bars-back value.
        Dim nDataWindow As Integer = 200
        Try
            '************************************************************************************************
            sSection = " Initialize Variables. "
            '************************************************************************************************
            stScanningText = "Jane Doe Jan. 2017"
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()
            z = 1
            stHead = vbCrLf
            gAbort = False
            stMsg = "No Results Found"

            ' The minimum bar count is held between 3 and 200, and the percent range between 1 and
            ' 20. Values outside these limits are rewritten into the textboxes so the user sees
            ' the value actually used.
            If Val(txtMinConsolidationBars.Text) > 200 Then txtMinConsolidationBars.Text = "200"
            If Val(txtMinConsolidationBars.Text) < 3 Then txtMinConsolidationBars.Text = "3"
            If Val(txtPercentRange.Text) > 20 Then txtPercentRange.Text = "20"
            If Val(txtPercentRange.Text) < 1 Then txtPercentRange.Text = "1"

        Catch ex As Exception
            gE = "Error in sub " & sMsgXcd & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        '*******************************************************
        'Start Over
        '*******************************************************
start_over:

        ' The code from here is the re-entry point for start_over when looping is on, so each pass
        ' clears the chart list and temp files again.
        Try

            '************************************************************************************************
            sSection = " Clear frmPatChart.lstSymbols "
            '************************************************************************************************
            frmPatChart.lstSymbols.Items.Clear()

            '************************************************************************************************
            sSection = " Check to see if a symbol exist "
            '************************************************************************************************
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub

            '************************************************************************************************
            sSection = " Delete all tempdatap files. "
            '************************************************************************************************
            stValue = Dir(gAPF & "\tempdatap", FileAttribute.Directory)

            ' Dir with the Directory attribute returns the folder name if it exists. A missing
            ' folder is created, and an existing one is emptied of the previous pass's .dat files.
            If UCase(stValue) <> "TEMPDATAP" Then
                MkDir(gAPF & "\tempdatap")
            Else
                ' Kill with a wildcard raises an error when nothing matches, so it runs only when
                ' Dir finds at least one file.
                If Dir(gAPF & "\tempdatap\", FileAttribute.Normal) <> "" Then Kill(gAPF & "\tempdatap\*.*")
            End If

            '************************************************************************************************
            sSection = " Kill Symbols Found File. "
            '************************************************************************************************
            FileClose(1)

            sFileSpec = gAPF & "\output\" & gScannerName & ".txt"

            sFileResult = Dir(sFileSpec)
            ' Deleting the previous results file here means any results file present after the
            ' scan comes from this run.
            If sFileResult <> "" Then Kill(sFileSpec)

            '************************************************************************************************
            sSection = " Load the symbol array. "
            '************************************************************************************************
            LoadGlobalSymbolsArray()

        Catch ex As Exception
            gE = "Error in sub " & sMsgXcd & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        '************************************************************************************************
        sSection = "Start Loop at Beginning of Symbol File"
        '************************************************************************************************
        For i = 1 To gSymbolCount

            Try

                ' Symbols are read from index 1 to gSymbolCount, matching how
                ' LoadGlobalSymbolsArray's output is used here.
                gSymbol = gSymbolArray(i)

                RampForm1.ProgressBar1.Minimum = 0
                RampForm1.ProgressBar1.Maximum = 100
                ' Progress is a percentage of symbols done. For example, symbol 5 of 20 gives 5 /
                ' 20 * 100 = 25.
                RampForm1.ProgressBar1.Value = i / gSymbolCount * 100

                sAnnotation = ""

                '************************************************************************************************
                sSection = " Display the symbol and index number. "
                '************************************************************************************************
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then frmPatChart.lblScanning.Text = "Scanning  " & gSymbol

                ' Yields to the message loop so the symbol label repaints and a click on Stop or
                ' Close can set gAbort before the check below.
                Application.DoEvents()

                '************************************************************************************************
                sSection = " Check for Abort Command. "
                '************************************************************************************************
                If gAbort = True Then
                    stMsg = "Scan Stopped"
                    Exit Sub
                End If


                '************************************************************************************************
                sSection = "Initialize Variables"
                '************************************************************************************************
                nDataWindow = 200


                '************************************************************************************************
                sSection = " List of Required Global Values for data call. "
                '************************************************************************************************
                'gSymbol
                'gSymbolIndex
                'gCompanyName
                'gBarsRequested
                'gPeriod

                ' Go fetch the price data.
                '************************************************************************************************
                sSection = "GetChartData"
                '************************************************************************************************
                'Get Chart Data
                gSymbolIndex = i
                ' These globals are the inputs LoadHistDataArrays reads for the current symbol.
                gCompanyName = ""
                gBarsRequested = 2500
                gPeriod = GetTimeFrame(gSymbol)
                ' gE is reset to "0" so that any other value after the load can be taken as an
                ' error from this symbol's load, not a leftover from an earlier one.
                gE = "0"
                LoadHistDataArrays()

                '  Bail is something went wrong.
                '************************************************************************************************
                sSection = " Skip Symbol if a historical data error was returned. "
                '************************************************************************************************
                If gE <> "0" Or gSymbol = "skipped" Then
                    ' A failed or skipped symbol jumps straight to the end-of-symbol check, so it
                    ' never reaches the chart code.
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo get_next_symbol
                End If

                '************************************************************************************************
                sSection = " Skip Symbol if less than 240 bars were returned. "
                '************************************************************************************************
                If gBarsRequested < 240 Then GoTo get_next_symbol

                ' Find YMax and YMin over the data window.
                '************************************************************************************************
                sSection = " Find YMax and YMin over the data window. "
                '************************************************************************************************
                sngHLY = 0
                ' The low starts at 1000000 so the first L value below it replaces it; prices at
                ' or above that figure would leave it unchanged.
                sngLLY = 1000000

                ' Scans bars 1 to 200 for the highest H and lowest L, which set the vertical
                ' extent of the chart.
                For nResult = 1 To nDataWindow
                    If H(nResult) > sngHLY Then sngHLY = H(nResult)
                    If L(nResult) < sngLLY Then sngLLY = L(nResult)
                Next

                sngYMax = sngHLY
                sngYMin = sngLLY
                ' Adds 5% padding to each end. Because YMax is padded first, the YMin padding uses
                ' the widened span. With a high of 110 and a low of 90, YMax becomes 111 and YMin
                ' becomes 90 - 0.05 * 21 = 88.95.
                sngYMax = sngYMax + (0.05 * (sngYMax - sngYMin))
                sngYMin = sngYMin - (0.05 * (sngYMax - sngYMin))

                '*****************************************************************************************************************************
                sSection = " Bars Back 'z' loop. "
                '*****************************************************************************************************************************

                nBarsBack = CInt(Val(txtBarsBack.Text))
                ' Bars back is re-read and held between 1 and 50 for every symbol. This also
                ' undoes the reuse of nBarsBack as a temporary store in the BobCharts section.
                If nBarsBack < 1 Then
                    nBarsBack = 1
                    txtBarsBack.Text = "1"
                End If
                If nBarsBack > 50 Then
                    nBarsBack = 50
                    txtBarsBack.Text = "50"
                End If

                ' Each z from 1 to nBarsBack is tried in turn as the bar under test; the loop ends
                ' early once a chart is built.
                For z = 1 To nBarsBack

                    '*****************************************************************************************************************************
                    sSection = " Look for Breaks First. "
                    '*****************************************************************************************************************************
                    If chkUpwardBreakout.Checked = True Or chkDownwardBreakout.Checked = True Then

                        '*****************************************************************************************************************************
                        sSection = " For Breaks Find the range "
                        '*****************************************************************************************************************************
                        ' Find the Maximum number of bars with a price in the range being considered
                        ' for a break out.
                        nRangeLowBar = CInt(z + Val(txtMinConsolidationBars.Text))

                        ' This part handles breakout tests, run when either breakout box is
                        ' checked. The range is measured over bars z+1 through z+MinBars, which
                        ' leaves bar z out so it can be compared against the range.
                        sngHLY = 0
                        sngLLY = 1000000

                        ' Find number of bars with a price in the range.
                        For nResult = z + 1 To nRangeLowBar
                            ' nResultBar and nLowBar record where the range's high and low occur;
                            ' the later tests and chart lines read H and L at those indexes.
                            If H(nResult) > sngHLY Then
                                sngHLY = H(nResult)
                                nResultBar = nResult
                            End If
                            If L(nResult) < sngLLY Then
                                sngLLY = L(nResult)
                                nLowBar = nResult
                            End If
                        Next

                        ' The range width is a percentage of its midpoint. For example, a high of
                        ' 105 and a low of 95 give a midpoint of 100 and a range of 10%.
                        sngNextResult = (H(nResultBar) + L(nLowBar)) / 2
                        ' A range wider than the allowed percent skips the breakout tests and goes
                        ' on to the inside-range test for the same z.
                        sngRange = (H(nResultBar) - L(nLowBar)) / sngNextResult * 100

                        '*****************************************************************************************************************************
                        sSection = " Are prices inside the range? "
                        '*****************************************************************************************************************************
                        If sngRange > Val(txtPercentRange.Text) Then GoTo look_for_range_breaks

                        '*****************************************************************************************************************************
                        sSection = " For breaks add more bars if they are in the range. "
                        '*****************************************************************************************************************************
                        For nResult = nRangeLowBar + 1 To nRangeLowBar + 100
                            ' Extends the range one bar at a time, up to 100 bars, while each next
                            ' bar stays within the high and low already found, and stops at the
                            ' first bar that does not.
                            If H(nResult) <= H(nResultBar) And L(nResult) >= L(nLowBar) Then
                                nRangeLowBar = nResult
                            Else
                                Exit For
                            End If

                        Next

                        '*****************************************************************************************************************************
                        sSection = " Is this a breakout? "
                        '*****************************************************************************************************************************
                        If chkUpwardBreakout.Checked = True Then
                            ' When chkClose is checked the break is judged on C(z) instead of
                            ' H(z). An upward break needs a value strictly above the range high.
                            sngHLY = H(z)
                            If chkClose.Checked = True Then sngHLY = C(z)

                            If sngHLY > H(nResultBar) Then
                                ' The annotation's bar count is nRangeLowBar - z. For example,
                                ' with z = 1, 30 minimum bars and no extension, nRangeLowBar is
                                ' 31, so it reports 30 bars.
                                sAnnotation = "Upward break from %" & Format(sngRange, "0.0") & " range over " & Format(nRangeLowBar - z, "0") & " bars"
                                GoTo build_cht_file
                            End If
                        End If

                        '*****************************************************************************************************************************
                        sSection = " Is this a Breakdown? "
                        '*****************************************************************************************************************************
                        If chkDownwardBreakout.Checked = True Then
                            ' The downward test runs only when no upward break was found, because
                            ' an upward break jumps straight to the chart. A downward break needs
                            ' a value strictly below the range low.
                            sngLLY = L(z)
                            If chkClose.Checked = True Then sngLLY = C(z)

                            If sngLLY < L(nLowBar) Then
                                sAnnotation = "Downward break from %" & Format(sngRange, "0.0") & " range over " & Format(nRangeLowBar - z, "0") & " bars"
                                GoTo build_cht_file
                            End If
                        End If

                    End If

' Reached after the breakout tests find no break, or when their range is too wide. The
' inside-range test that follows runs only when chkInsideRange is checked.
look_for_range_breaks:
                    '*****************************************************************************************************************************
                    sSection = " Look for bars inside the Range. "
                    '*****************************************************************************************************************************
                    If chkInsideRange.Checked = True Then

                        '*****************************************************************************************************************************
                        sSection = " Test for number of required bars in the Range. "
                        '*****************************************************************************************************************************
                        ' Find the Maximum number of bars with a price in the range being considered
                        nRangeLowBar = CInt(z + Val(txtMinConsolidationBars.Text) - 1)

                        ' For this test bar z itself is part of the range. The range covers bars z
                        ' through z+MinBars-1, so exactly MinBars bars are measured.
                        sngHLY = 0
                        sngLLY = 1000000

                        ' Find number of bars with a price in the range.
                        For nResult = z To nRangeLowBar
                            If H(nResult) > sngHLY Then
                                sngHLY = H(nResult)
                                nResultBar = nResult
                            End If
                            If L(nResult) < sngLLY Then
                                sngLLY = L(nResult)
                                nLowBar = nResult
                            End If
                        Next

                        ' Same midpoint-percentage width as in the breakout test above.
                        sngNextResult = (H(nResultBar) + L(nLowBar)) / 2
                        sngRange = (H(nResultBar) - L(nLowBar)) / sngNextResult * 100

                        '*****************************************************************************************************************************
                        sSection = " Are prices inside the range? "
                        '*****************************************************************************************************************************
                        If sngRange > txtPercentRange.Text Then GoTo next_bar_as_z

                        ' The annotation is built before the extension loop, so it shows the bar
                        ' index nRangeLowBar as it stood then.
                        sAnnotation = "In %" & Format(sngRange, "0.0") & " range over " & Format(nRangeLowBar, "0") & " bars"

                        '*****************************************************************************************************************************
                        sSection = " Add more bars if they are in the range. "
                        '*****************************************************************************************************************************
                        For nResult = nRangeLowBar + 1 To nRangeLowBar + 100
                            ' This extension always ends by building the chart: either at the
                            ' first bar outside the range, or after 100 more bars that are all
                            ' inside it.
                            If H(nResult) <= H(nResultBar) And L(nResult) >= L(nLowBar) Then
                                nRangeLowBar = nResult
                            Else
                                ' The first bar outside the range ends the extension and produces
                                ' the chart, as do 100 extra bars all inside it.
                                GoTo build_cht_file
                            End If

                        Next
                        ' Reached when all 100 extra bars stayed inside the range.
                        GoTo build_cht_file

                    End If

' A range too wide for this z ends here and moves on to the next z through the Next below.
next_bar_as_z:
                    GoTo test_next_bar

' All matches arrive here. The code appends to this symbol's .dat file in tempdatap, which was
' emptied at the start of the pass.
build_cht_file:

                    '*****************************************************************************************************************************
                    sSection = " Open pattern's Symbol.dat file. "
                    '*****************************************************************************************************************************
                    stValue = FileNameEncode(gSymbol)
                    ' FileNameEncode turns the symbol into the file's base name, so the same
                    ' symbol always maps to the same .dat file.
                    sFileSpec = gAPF & "\tempdatap\" & stValue & ".dat"

                    'Open Symbol.dat file
                    FileClose(1)
                    ' Append mode adds these records after anything already in the file.
                    FileOpen(1, sFileSpec, OpenMode.Append)

                    Dim bHasAnnotation As Boolean = True

                    '*****************************************************************************************************************************
                    sSection = " Add SubHeading Annotation. "
                    '*****************************************************************************************************************************
                    stValue = sAnnotation
                    ' The first record written is the subheading, which carries the breakout or
                    ' inside-range annotation.
                    PrintLine(1, "subhead, vbGreen," & stValue & ", nul, nul, nul, nul,")

                    '*****************************************************************************************************************************
                    sSection = " Output the Z Location line. "
                    '*****************************************************************************************************************************
                    If z <> 1 Then

                        ' Marker lines at bar z are drawn only when z is not 1.
                        stKey = "solid"
                        stValue = Color.Red.ToArgb
                        lDotPosition = z
                        ' The upper marker runs vertically at bar z. It starts 10% of the chart
                        ' span above H(z) and ends 5% of the span below YMax.
                        sngHLY = H(z) + (0.1 * (sngYMax - sngYMin))
                        nResult = z
                        sngLLY = sngYMax - (0.05 * (sngYMax - sngYMin))

                        ' The line is written only when its top end is above its start, so a bar
                        ' too close to the top of the chart gets no upper marker.
                        If sngLLY > sngHLY Then
                            sData = "line," & stValue & "," & stKey & "," & Format(lDotPosition, "0") & "," & Format(sngHLY, "0.0000000000") & "," & Format(nResult, "0") & "," & Format(sngLLY, "0.0000000000") & ",0,"
                            PrintLine(1, sData)
                        End If

                        stKey = "solid"
                        stValue = Color.Red.ToArgb
                        lDotPosition = z
                        ' The lower marker mirrors the upper one. It starts 10% of the span below
                        ' L(z) and ends 5% of the span above YMin, and is written only when it
                        ' fits.
                        sngLLY = L(z) - (0.1 * (sngYMax - sngYMin))
                        nResult = z
                        sngHLY = sngYMin + (0.05 * (sngYMax - sngYMin))

                        If sngLLY > sngHLY Then
                            sData = "line," & stValue & "," & stKey & "," & Format(lDotPosition, "0") & "," & Format(sngLLY, "0.0000000000") & "," & Format(nResult, "0") & "," & Format(sngHLY, "0.0000000000") & ",0,"
                            PrintLine(1, sData)
                        End If

                    End If

                    '*****************************************************************************************************************************
                    sSection = " Highest High Line. "
                    '*****************************************************************************************************************************
                    stValue = Color.Blue.ToArgb
                    ' Each range line is horizontal. It runs from the range's far end at
                    ' nRangeLowBar to bar 1 at a constant height, here the range high.
                    lDotPosition = nRangeLowBar
                    sngHLY = H(nResultBar)
                    nResult = 1
                    sngLLY = H(nResultBar)

                    sData = "line," & stValue & "," & stKey & "," & Format(lDotPosition, "0") & "," & Format(sngHLY, "0.0000000000") & "," & Format(nResult, "0") & "," & Format(sngLLY, "0.0000000000") & ",0,"
                    PrintLine(1, sData)

                    '*****************************************************************************************************************************
                    sSection = " Lowest Low Line. "
                    '*****************************************************************************************************************************
                    stValue = Color.Blue.ToArgb
                    lDotPosition = nRangeLowBar
                    ' The second range line uses the range low, L(nLowBar), at both ends.
                    sngHLY = L(nLowBar)
                    nResult = 1
                    sngLLY = L(nLowBar)

                    sData = "line," & stValue & "," & stKey & "," & Format(lDotPosition, "0") & "," & Format(sngHLY, "0.0000000000") & "," & Format(nResult, "0") & "," & Format(sngLLY, "0.0000000000") & ",0,"
                    PrintLine(1, sData)

                    '*****************************************************************************************************************************
                    sSection = " Add  YMax to the .Dat File."
                    '*****************************************************************************************************************************
                    sData = "YMax,," & Format(sngYMax, "0.0000000000") & ",nul,nul,nul,nul,"
                    ' YMax and YMin are written as the chart's vertical bounds, already padded by
                    ' 5% above.
                    PrintLine(1, sData)

                    '*****************************************************************************************************************************
                    sSection = " Add  YMin to the .Dat File. "
                    '*****************************************************************************************************************************
                    sData = "YMin,," & Format(sngYMin, "0.0000000000") & ",nul,nul,nul,nul,"
                    PrintLine(1, sData)

                    ' The .dat file is closed before BobCharts and MakeChart run.
                    FileClose(1)

                    '****************************************************************************
                    sSection = " Call BobCharts "
                    '****************************************************************************

                    If chkShowSRLines.Checked = True Then

                        'Save Bob Chart Parameters in case they have been changed
                        nBarsBack = gBobChartBarsBack
                        gBobChartSaveGlobalTLArrays = False
                        gBobChartFailed = False
                        gBobChartSwingSize = gBobChartSwingSize
                        ' For this call BobCharts is given the 200-bar chart window as its
                        ' bars-back value, with no percent filters and z fixed at 1.
                        gBobChartBarsBack = nDataWindow
                        gBobChartLines = gBobChartLines
                        gBobChartPercFromSupport = 0
                        gBobChartPercFromResistance = 0
                        ' Change z to 1 to show lines the same as in Ramp8.
                        gBobChartz = 1

                        ' gBobChartCalledFrom carries this scanner's name into BobCharts.
                        gBobChartCalledFrom = gScannerName
                        BobCharts()

                        '   Restore Bob Chart Settings
                        gBobChartBarsBack = nBarsBack

                    End If

                    '************************************************************************************************
                    sSection = " Make the Chart. "
                    '************************************************************************************************
                    gChartBars = nDataWindow
                    ' The symbol is added to frmPatChart's list and counted before MakeChart runs
                    ' with a chart width of nDataWindow bars.
                    frmPatChart.lstSymbols.Items.Add(gSymbol)
                    lChartsFound += 1
                    MakeChart()

                    ' One chart per symbol: after charting, the remaining z values are skipped.
                    GoTo get_next_symbol

test_next_bar:
                Next

                '************************************************************************************************
                sSection = " End Symbol Loop. "
                '************************************************************************************************
get_next_symbol:
                ' The finished message is set only on the last symbol, and only if at least one
                ' chart was found.
                If i = gSymbolCount And lChartsFound > 0 Then
                    frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(lChartsFound)) & " Found"
                End If

            Catch ex As Exception
                ' An exception affects only the current symbol; the For loop then goes on to the
                ' next one.
                gE = "Error in sub " & sMsgXcd & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
            End Try

        Next

        '************************************************************************************************
        sSection = " Loop "
        '************************************************************************************************
        Application.DoEvents()
        ' Ends the scan when Stop or Close was pressed. Otherwise, if RampForm1's loop box is
        ' checked, the whole scan starts again from start_over.
        If gAbort = True Then Exit Sub
        If RampForm1.chkLoop.Checked = True Then GoTo start_over


    End Sub

    ''' <summary>
    ''' Lets the user write the current control values to the settings file without closing the
    ''' form.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click

        SaveSettings()

    End Sub

    ''' <summary>
    ''' Restores the default values on screen only. They are written to the file by the next save or
    ''' when the form closes.
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click
        Dim sMod As String = "frmFlatPriceConsolidation.cmdClose_Click"
        Dim sSection As String = "dims"
        Try

            '****************************************************************
            sSection = " Handle Text Values. "
            '****************************************************************
            txtMinConsolidationBars.Text = "30"
            txtPercentRange.Text = "5"
            txtBarsBack.Text = "1"

            '****************************************************************
            sSection = " Handle Check Box Values. "
            '****************************************************************
            chkClose.Checked = False
            chkInsideRange.Checked = True
            chkUpwardBreakout.Checked = True
            chkDownwardBreakout.Checked = True
            chkShowSRLines.Checked = False


        Catch ex As Exception
            gE = "Error in sub " & sMod & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click

        Dim sSection As String = "dims"
        Dim sMod As String = "frmFlatPriceConsolidation   cmdHelp_Click"

        '*********************************************************************************************
        sSection = " Go to Flat-Price-Consolidation.html Scanner Help Page. "
        '*********************************************************************************************
        Try
            Dim sUrl As String
            sUrl = "http://www.help.example/help-files-for-Ramp9/Price-Consolidation-Breakout-Scanner.html"
            ' A click sound plays before OpenFolderOrPage opens the scanner's help page.
            ClickSound()
            OpenFolderOrPage(sUrl)

        Catch ex As Exception
            gE = "Error in sub " & sMod & vbCrLf & "Section = " & sSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click
        ' Only sets the flag. The scan stops at its next check, after the current symbol's
        ' DoEvents call or at the end of a pass.
        gAbort = True
    End Sub

    Private Sub frmFlatPriceConsolidation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Startup logic lives in the cmdStartup handler, so loading the form runs it through
        ' PerformClick.
        cmdStartup.PerformClick()
    End Sub

    Private Sub frmFlatPriceConsolidation_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Alt+S starts a scan from anywhere on the form. This works because cmdStartup_Click sets
        ' KeyPreview so the form sees key presses before its controls.
        If e.Alt = True AndAlso e.KeyCode = Keys.S Then cmdStartScan.PerformClick()
    End Sub
End Class
