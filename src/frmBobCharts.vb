' Scans a list of stock symbols and builds support/resistance charts for each one, and also saves
' and restores the form's scan settings. For each symbol, cmdStartBobChartScan_Click loads price
' history and sets the g-prefixed inputs. It then calls BobCharts, reads back the closest support
' and resistance levels, appends one row to output\SRData.csv, and optionally writes volume
' bottom-chart files into tempdatap before calling MakeChart. Settings are kept as name,value
' lines in BobChart-Form-Settings.txt; cmdStartup_Click reads them on load and
' cmdSaveSettings_Click writes them. All file work shares file number 1, so each method closes it
' before reopening.
Imports System.IO
Imports System.Math
Imports System.Threading.Thread
Imports Microsoft.VisualBasic
Imports System.Data.DataTableExtensions

Public Class frmBobCharts
    ''' <summary>
    ''' Simulates a Startup click, so the form's position and saved settings are applied before the
    ''' user first sees it.
    ''' </summary>
    Private Sub frmBobCharts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdStartup.PerformClick()
    End Sub
    ''' <summary>
    ''' Receives keys before any focused control because cmdStartup_Click sets KeyPreview; Alt+S
    ''' starts the scan just as the button does.
    ''' </summary>
    Private Sub frmBobCharts_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt Then
            If e.KeyCode = Keys.S Then cmdStartBobChartScan.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole scan in order: reset the lists and flags, validate the filters, clear
    ''' tempdatap, recreate SRData.csv, and load the symbols. Then, for each symbol, it loads the
    ''' data, calls BobCharts, writes a CSV row, writes volume files and charts the symbol. When
    ''' RampForm1.chkLoop is checked it jumps back to SymbolLoop and repeats everything until gAbort
    ''' is set.
    ''' </summary>
    Private Sub cmdStartBobChartScan_Click(sender As Object, e As EventArgs) Handles cmdStartBobChartScan.Click
        Dim ProcName As String = "cmdStartBobChartScan_Click"
        Dim Section As String = "dims"
        Dim FileNameAndPath As String = ""
        Dim Dir As String = ""
        Dim LineRead As String = ""
        Dim TodaysDate As Date
        Dim SymbolCount As Integer = 0

        Dim intReturn As Single = 0.0
        Dim SortLinePercOfTradingRange As Single = 0
        Dim SortLinePercentFromSupport As Single = 0
        Dim SortLinePercentFromResistance As Single = 0
        Dim SortLineBreakOutPoint As Single = 0
        Dim SortLineBreakDownPoint As Single = 0
        Dim BottomChartYMax As Single = 0
        Dim BottomChartYMin As Single = 0
        Dim SymbolFileSpec As String = ""
        Dim LineNum As Integer = 0
        Dim BotChartFileNameAndPath As String = ""
        ' Holds one volume-per-range value per bar, indexed by bar number from 2 up to gChartBars,
        ' for the Better Volume Bars option.
        Dim ColumnBottomChartLine(2510) As Long
        Dim LineStyle As String = "solid"
        Dim LineColor As String = "na"
        Dim LineBeginBar As Integer = 1
        Dim LineBeginY As Long = 0
        Dim LineEndBar As Integer = 1
        Dim LineEndY As Long = 1
        ' Divisor that shrinks the Better Volume values so the largest value among bars 2 to 20
        ' maps to 250,000,000; it stays 1 when no scaling is needed.
        Dim ScaleFactor As Double = 0
        Dim ChurnBars As Double = 0
        Dim BetterVolumeBars As Double = 0
        Dim ChurnBarOffset As Integer = 0
        Dim NominalSpread As Double = 0
        Dim HighestChurnBars As Double = 0


        Try

            ' Initialize Variables.
            Section = " Initialize Variables. "
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()
            gBobChartz = 1 ' Create a new chart.  Do not overwrite a chart.
            gAbort = False
            LineRead = "No Results Found"
            TodaysDate = Now
        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
' Target of the GoTo at the end of the sub when looping is on, so each pass rebuilds the output
' files and reloads the symbol list from scratch.
SymbolLoop:
        Try
            ' Clear frmPatChart.lstSymbols
            Section = " Clear frmPatChart.lstSymbols "
            frmPatChart.lstSymbols.Items.Clear()

            ' Check to see if a symbol exist 
            Section = " Check to see if a symbol exist "
            ' An empty list ends the scan before any files are touched.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then Exit Sub

            ' Check to see if two filters are requested. 
            Section = " Check to see if two filters are requested. "
            ' Val returns 0 for blank, zero or non-numeric text, so each of these boxes ends up
            ' either empty or holding a real number before the one-filter check below.
            If Val(txt_max_dist_from_resistance.Text) = 0 Then txt_max_dist_from_resistance.Text = ""
            If Val(txt_max_dist_from_Support.Text) = 0 Then txt_max_dist_from_Support.Text = ""

            ' Support and resistance distances are exclusive filters; if both are set, the scan
            ' stops before any file is changed.
            If txt_max_dist_from_resistance.Text <> "" And txt_max_dist_from_Support.Text <> "" Then
                MsgBox("Only one BobChart Filter can be set at a time.")
                Exit Sub
            End If
            ' Delete all tempdatap files. 
            Section = " Delete all tempdatap files. "
            ' Dir with the Directory attribute returns the folder name only when tempdatap exists.
            ' A missing folder is created; an existing one is emptied so that chart files from an
            ' earlier run cannot appear again.
            FileNameAndPath = FileSystem.Dir(gAPF & "\tempdatap", FileAttribute.Directory)

            If UCase(FileNameAndPath) <> "TEMPDATAP" Then
                FileSystem.MkDir(gAPF & "\tempdatap")
            Else
                If FileSystem.Dir(gAPF & "\tempdatap\", FileAttribute.Normal) <> "" Then
                    FileSystem.Kill(gAPF & "\tempdatap\*.*")
                End If
            End If

            ' Kill Symbols Found File. 
            Section = " Kill Symbols Found File. "
            ' File number 1 is shared by every file step in this form, so it is closed first in
            ' case an earlier step failed and left it open.
            FileSystem.FileClose(1)
            FileNameAndPath = gAPF & "\output\" & gScannerName & ".txt"
            Dir = FileSystem.Dir(FileNameAndPath, FileAttribute.Normal)
            If Dir <> "" Then FileSystem.Kill(FileNameAndPath)

            ' in sub BobCharts delete SRData.csv file. You may have this file open in Excel. Folder = " & gAPF & "\output\SRData.csv "
            Section = " in sub BobCharts delete SRData.csv file. You may have this file open in Excel. Folder = " & gAPF & "\output\SRData.csv "
            FileNameAndPath = gAPF & "\output\SRData.csv"
            ' If the file is locked, for example open in Excel, Kill throws, and the catch below
            ' ends the scan with a Section text that names the file.
            If FileSystem.Dir(FileNameAndPath, FileAttribute.Normal) <> "" Then FileSystem.Kill(FileNameAndPath)

            'in sub BobCharts Open SRData.csv file. You may have this file open in Excel. Folder = " & gAPF & "\output\SRData.csv "
            Section = "in sub BobCharts Open SRData.csv file. You may have this file open in Excel. Folder = " & gAPF & "\output\SRData.csv "
            FileSystem.FileClose(1)
            FileSystem.FileOpen(1, gAPF & "\output\SRData.csv", OpenMode.Output)
            ' The ten header names match, in order, the ten fields appended for each symbol
            ' further down, each followed by a comma.
            FileSystem.PrintLine(1, "Symbol,Close,Support,Resistance,% From Support,% From Resistance,S/R Ratio,10 Day Ave. Volume,Support Line Slope, Resistance Line Slope,")
            FileSystem.FileClose(1)

            ' Load the symbol array. 
            Section = " Load the symbol array. "
            ' The loop below reads gSymbolArray from index 1 to gSymbolCount after this call.
            LoadGlobalSymbolsArray()

        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            Exit Sub
        End Try

        ' Handle a single symbol. 
        Section = " Handle a single symbol. "
        Try
            ' A symbol typed in txtSymbol replaces the list: the count becomes 1 and slot 1 is
            ' overwritten, so only that symbol is scanned.
            If txtSymbol.Text <> "" Then
                gSymbolCount = 1
                gSymbolArray(1) = UCase(Trim(txtSymbol.Text))
            End If
        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Loop thru gSymbolArray performing scan function for gScannerName ex. Doji

        For SymbolLoopIndex As Integer = 1 To gSymbolCount
            Try

                ' Get the next symbol. 
                gSymbol = gSymbolArray(SymbolLoopIndex)

                ' Display the symbol and index number. 
                Section = " Display the symbol and index number. "
                ' Percent done is the index over the count times 100; for example, symbol 3 of 12
                ' gives 25.
                RampForm1.ProgressBar1.Value = SymbolLoopIndex / gSymbolCount * 100
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
                ' Lets pending clicks run between symbols, so a stop request that sets gAbort is
                ' seen by the check just below.
                Application.DoEvents()

                ' Check for Abort Command. 
                Section = " Check for Abort Command. "
                If gAbort = True Then
                    LineRead = "Scan Stopped"
                    Exit Sub
                End If

                ' List of Required Global Values for data call. 
                Section = " List of Required Global Values for data call. "
                Section = "GetChartData"
                ' These inputs must be set before LoadHistDataArrays. gE is reset to "0" so that
                ' any other value afterwards means the load reported an error.
                gBarsBack = 0
                gSymbolIndex = SymbolLoopIndex
                gCompanyName = ""
                gBarsRequested = 2500
                gPeriod = GetTimeFrame(gSymbol)
                gE = "0"
                LoadHistDataArrays()


                ' Skip Symbol if a historical data error was returned. 
                Section = " Skip Symbol if a historical data error was returned. "
                ' A load error or a symbol marked "skipped" jumps to SkipToNextSymbol. Such
                ' symbols get no CSV row and no chart, and are not counted.
                If gE <> "0" Or gSymbol = "skipped" Then
                    FileNameAndPath = gSymbol & "," & gE & ","
                    GoTo SkipToNextSymbol
                End If

                ' Skip Symbol if less than 50 bars were returned. 
                Section = " Skip Symbol if less than 50 bars were returned. "
                ' gBarsRequested is tested after the load, so here it is treated as the number of
                ' bars actually available.
                If gBarsRequested < 50 Then
                    FileNameAndPath = gSymbol & ",Less than 50 bars,"
                    GoTo SkipToNextSymbol
                End If

                ' Limit number of bars to 2500. 
                Section = " Limit number of bars to 2500. "

                If gBarsRequested > 2500 Then gBarsRequested = 2500

                ' Passed Variables 
                Section = " Passed Variables "

                Section = " Call BobCharts "
                ' Zeroing the closest levels before each call keeps the previous symbol's values
                ' out of this row; zero below means no level was found.
                gClosestSupport1 = 0
                gClosestResistance1 = 0
                gBobChartSaveGlobalTLArrays = False ' Do not save expired trendlines in global trendline array. 
                gBobChartFailed = False
                ' Val turns blank boxes into 0, so an empty distance filter reaches BobCharts as
                ' 0.
                gBobChartSwingSize = Val(cmbPALSwingSize.Text)
                gBobChartBarsBack = Val(txtStartDay.Text)
                gBobChartLines = Val(cmbPalNumLines.Text)
                gBobChartPercFromSupport = Val(txt_max_dist_from_Support.Text)
                gBobChartPercFromResistance = Val(txt_max_dist_from_resistance.Text)
                gBobChartz = 1 ' Create a new chart.  Do not overwrite a chart.
                gBobChartCalledFrom = "BobChartScanner"
                ' After this call, the code reads gBobChartFailed, gClosestSupport1,
                ' gClosestResistance1 and the two slope values; a failure skips the row and the
                ' chart.
                BobCharts()
                If gBobChartFailed = True Then GoTo SkipToNextSymbol

                ' Build SRData.csv record. 
                Section = " Build SRData.csv record. "
                FileNameAndPath = ""
                FileNameAndPath = FileNameAndPath & gSymbol & ","
                ' C(1) fills the Close column and is the price that both distance percentages are
                ' measured from.
                FileNameAndPath = FileNameAndPath & Format(C(1), "0.0000000000") & ","
                FileNameAndPath = FileNameAndPath & Format(gClosestSupport1, "0.0000000000") & ","
                FileNameAndPath = FileNameAndPath & Format(gClosestResistance1, "0.0000000000") & ","

                ' Percent from support 
                Section = " Percent from support "
                SortLinePercentFromSupport = 0
                If gClosestSupport1 > 0 Then
                    ' Example: close 50 and support 45 gives (50 - 45) / 50 * 100 = 10 percent
                    ' above support.
                    SortLinePercentFromSupport = (C(1) - gClosestSupport1) / C(1) * 100
                End If
                FileNameAndPath = FileNameAndPath & Format(SortLinePercentFromSupport, "0.0000000000") & ","

                ' Percent from resistance 
                Section = " Percent from resistance "
                SortLinePercentFromResistance = 0
                If gClosestResistance1 > 0 Then
                    ' Example: resistance 55 and close 50 gives (55 - 50) / 50 * 100 = 10 percent
                    ' below resistance.
                    SortLinePercentFromResistance = (gClosestResistance1 - C(1)) / C(1) * 100
                End If

                FileNameAndPath = FileNameAndPath & Format(SortLinePercentFromResistance, "0.0000000000") & ","

                ' S/R Ratio 
                Section = " S/R Ratio "
                ' The ratio divides the support percent by the resistance percent, so 10 and 10
                ' give 1; it is written as 0 unless both levels were found.
                If gClosestSupport1 > 0 And gClosestResistance1 > 0 Then
                    FileNameAndPath = FileNameAndPath & Format(SortLinePercentFromSupport / SortLinePercentFromResistance, "0.0000000000") & ","
                Else
                    FileNameAndPath = FileNameAndPath & "0" & ","
                End If

                ' 10 Day Average Volume 
                Section = " 10 Day Average Volume "
                ' The support-percent variable is reused as an accumulator for the mean of Vol(1)
                ' to Vol(10). For example, ten bars of 1000 give 1000, which is written with no
                ' decimals.
                SortLinePercentFromSupport = 0
                For I As Integer = 1 To 10
                    SortLinePercentFromSupport = SortLinePercentFromSupport + Vol(I) / 10
                Next I
                FileNameAndPath = FileNameAndPath & Format(SortLinePercentFromSupport, "0") & ","

                ' Slope of Support Line 
                Section = " Slope of Support Line "
                FileNameAndPath = FileNameAndPath & Format(gClosestSupportSlope, "0.0000000000") & ","

                ' Slope of Resistance Line 
                Section = " Slope of Resistance Line "
                FileNameAndPath = FileNameAndPath & Format(gClosestResistanceSlope, "0.0000000000") & ","

                ' Print to SRData.csv file. 
                Section = " Print to SRData.csv file. "
                ' The file is reopened in Append mode for each symbol, so every row is on disk
                ' before the volume and chart steps run.
                FileSystem.FileClose(1)
                FileSystem.FileOpen(1, gAPF & "\output\SRData.csv", OpenMode.Append)
                FileSystem.PrintLine(1, FileNameAndPath)
                FileSystem.FileClose(1)

                'Add Standard Volume Bars to BobCharts 
                Section = "Add Standard Volume Bars to BobCharts "
                If radShowVolume.Checked = True Then

                    ' Find BottomChartYMax and BottomChartYMin over the data window. 
                    Section = " Find BottomChartYMax and BottomChartYMin over the data window. "

                    ' SortLineBreakOutPoint is reused here as a running maximum of Vol over bars 1
                    ' to gChartBars; the volume axis minimum is then fixed at 0 so the columns
                    ' start from zero.
                    SortLineBreakOutPoint = 0
                    SortLineBreakDownPoint = 100000.0F

                    For I = 1 To gChartBars

                        If Vol(I) > SortLineBreakOutPoint Then SortLineBreakOutPoint = Vol(I)
                        If Vol(I) < SortLineBreakDownPoint Then SortLineBreakDownPoint = Vol(I)

                    Next I

                    BottomChartYMax = SortLineBreakOutPoint
                    BottomChartYMin = 0.0F
                    ' When every bar has zero volume, no volume files are written and the symbol
                    ' goes straight to charting.
                    If BottomChartYMax = 0 Then GoTo StartNewChart

                    ' Open Symbol.dat file. 
                    Section = " Open Symbol.dat file. "
                    ' The same encoded name is used for the .dat file and the BotChartLine files,
                    ' which ties them to this symbol.
                    SymbolFileSpec = FileNameEncode(gSymbol)
                    FileNameAndPath = gAPF & "\tempdatap\" & SymbolFileSpec & ".dat"
                    FileSystem.FileClose(1)
                    ' Append keeps whatever is already in the symbol's .dat file and adds the axis
                    ' records after it.
                    FileSystem.FileOpen(1, FileNameAndPath, OpenMode.Append)

                    ' Add records to the .dat file. 
                    Dim FirstFlag As Boolean = True

                    'Add  BottomChartYMax to the .Dat File.
                    Section = " Add  BottomChartYMax to the .Dat File."
                    ' Each axis record has the same layout: name, an empty field, the value with
                    ' ten decimals, then four nul fields.
                    FileNameAndPath = "BottomChartYMax,," & Format(BottomChartYMax, "0.0000000000") & "," _
                    & "nul,nul,nul,nul,"
                    FileSystem.PrintLine(1, FileNameAndPath)

                    ' Add  BottomChartYMin to the .Dat File. 
                    Section = " Add  BottomChartYMin to the .Dat File. "
                    FileNameAndPath = "BottomChartYMin,," & Format(BottomChartYMin, "0.0000000000") & "," _
                    & "nul,nul,nul,nul,"
                    FileSystem.PrintLine(1, FileNameAndPath)
                    FileSystem.FileClose(1)
                    ' Output the Volume Bars. 
                    LineNum = 0
                    gBottomChartYLabel = "Volume"
                    Section = " Output the Volume Bars. "
                    LineNum = LineNum + 1
                    ' With LineNum reset to 0 and then incremented, this writes
                    ' BotChartLine-1.txt. It holds three header lines (title, chart type "column"
                    ' and an ARGB color), then one volume value per bar.
                    BotChartFileNameAndPath = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(LineNum)) & ".txt"
                    FileSystem.FileClose(1)
                    FileSystem.FileOpen(1, BotChartFileNameAndPath, OpenMode.Output)
                    Dim FirstLineFlag As Boolean = True

                    'Add  to the .Dat File.
                    FileSystem.PrintLine(1, "Volume")
                    FileSystem.PrintLine(1, "column")
                    FileSystem.PrintLine(1, CStr(Color.Black.ToArgb))

                    'Add Volume Bars to the .Dat File. 
                    For I = 1 To gChartBars
                        FileSystem.PrintLine(1, Format(Vol(I), "0"))
                    Next I
                    FileSystem.FileClose(1)
                End If


                'Add Better Volume Bars to BobCharts 
                Section = "Add Better Volume Bars to BobCharts "
                If radBetterVolumeBars.Checked = True Then

                    ' Define BetterVol() array. 
                    Section = " Define BetterVol() array. "

                    ' Volume divided by the bar's high-low range. The range is floored at 0.0001
                    ' so a flat bar cannot divide by zero; for example, 10000 shares over a 0.5
                    ' range gives 20000. Bar 1 is never assigned, so it keeps its initial 0.
                    For I = 2 To gChartBars
                        NominalSpread = H(I) - L(I)
                        If NominalSpread < 0.0001 Then NominalSpread = 0.0001
                        ColumnBottomChartLine(I) = Vol(I) / NominalSpread

                    Next I

                    ' Find BottomChartYMax and BottomChartYMin. 
                    Section = " Find BottomChartYMax and BottomChartYMin. "
                    SortLineBreakOutPoint = 0
                    ' The axis maximum is taken only from bars 2 to 20, not from the whole window.
                    For I = 2 To 20
                        'Handle Breakout Support Break Down.
                        If ColumnBottomChartLine(I) > SortLineBreakOutPoint Then SortLineBreakOutPoint = ColumnBottomChartLine(I)
                    Next I
                    If SortLineBreakOutPoint = 0 Then GoTo StartNewChart
                    BottomChartYMax = SortLineBreakOutPoint
                    BottomChartYMin = 0.0F

                    ' Chart will not go over y value of 290,000,000 so scale it back to 250,000,000 
                    Section = " Chart will not go over y value of 290,000,000 so scale it back to 250,000,000 "
                    ScaleFactor = 1
                    ' Example: a maximum of 500,000,000 gives ScaleFactor 2, so every value is
                    ' halved. The axis top of 251,000,000 leaves room above the 250,000,000 clip
                    ' used below.
                    If SortLineBreakOutPoint > 250000000 Then
                        ScaleFactor = SortLineBreakOutPoint / 250000000
                        BottomChartYMax = 251000000
                    End If


                    ' Open Symbol.dat file. 
                    Section = " Open Symbol.dat file. "
                    SymbolFileSpec = FileNameEncode(gSymbol)
                    FileNameAndPath = gAPF & "\tempdatap\" & SymbolFileSpec & ".dat"
                    FileSystem.FileClose(1)
                    FileSystem.FileOpen(1, FileNameAndPath, OpenMode.Append)

                    ' Add records to the .dat file. 
                    Dim FirstFlag As Boolean = True

                    'Add  BottomChartYMax to the .Dat File.
                    Section = " Add  BottomChartYMax to the .Dat File."
                    FileNameAndPath = "BottomChartYMax,," & Format(BottomChartYMax, "0.0000000000") & "," _
                    & "nul,nul,nul,nul,"
                    FileSystem.PrintLine(1, FileNameAndPath)

                    ' Add  BottomChartYMin to the .Dat File. 
                    Section = " Add  BottomChartYMin to the .Dat File. "
                    FileNameAndPath = "BottomChartYMin,," & Format(BottomChartYMin, "0.0000000000") & "," _
                    & "nul,nul,nul,nul,"
                    FileSystem.PrintLine(1, FileNameAndPath)

                    ' Add  Better Volume Bars to the .Dat File. 
                    Section = " Add  Better Volume Bars to the .Dat File. "

                    ' Each bar R is compared with the 20-bar window R to R+19, so the last 20 bars
                    ' get no line. The default color is dark gray.
                    For R = 1 To gChartBars - 20
                        LineColor = Color.DarkGray.ToArgb

                        ' Blue Churn Bar = Highest Volume Per Range.
                        Section = " Blue Churn Bar = Highest Volume Per Range."
                        HighestChurnBars = 0
                        ' Blue marks bar R when it has the highest volume per range in its window.
                        ' The strict greater-than keeps the first maximum, so a tie with a later
                        ' bar still counts for R.
                        For I = R To R + 19
                            NominalSpread = H(I) - L(I)
                            If NominalSpread < 0.0001 Then NominalSpread = 0.0001
                            ChurnBars = Vol(I) / NominalSpread
                            If ChurnBars > HighestChurnBars Then
                                HighestChurnBars = ChurnBars
                                ChurnBarOffset = I
                            End If
                        Next
                        If ChurnBarOffset = R Then LineColor = Color.Blue.ToArgb

                        ' Yellow Climax Bar = Highest Volume * Range.
                        Section = " Yellow Climax Bar = Highest Volume * Range."
                        HighestChurnBars = 0
                        ' Yellow marks bar R when it has the highest volume times range; no floor
                        ' is needed because nothing is divided. A bar that wins both tests becomes
                        ' red.
                        For I = R To R + 19
                            NominalSpread = H(I) - L(I)
                            BetterVolumeBars = Vol(I) * NominalSpread
                            If BetterVolumeBars > HighestChurnBars Then
                                HighestChurnBars = BetterVolumeBars
                                ChurnBarOffset = I
                            End If
                        Next
                        If ChurnBarOffset = R Then
                            ' LineColor is a string, so the ARGB integers are stored and compared
                            ' as their decimal text.
                            If LineColor = CStr(Color.Blue.ToArgb) Then
                                LineColor = Color.Red.ToArgb
                            Else
                                LineColor = Color.Yellow.ToArgb
                            End If
                        End If
                        LineStyle = "solid"
                        LineBeginBar = R
                        ' Draws a vertical line at bar R from y = 1 up to the scaled value,
                        ' clipped at 250,000,000. A bar whose value is not above 1, such as bar 1
                        ' or a bar with zero volume, gets no line.
                        LineBeginY = 1
                        LineEndBar = R
                        LineEndY = ColumnBottomChartLine(R) / ScaleFactor
                        If LineEndY > 250000000 Then LineEndY = 250000000
                        If LineEndY > LineBeginY Then
                            ' Line record layout: line, color, style, begin bar, begin y, end bar,
                            ' end y, width 1.
                            FileNameAndPath = "line," & LineColor & "," & LineStyle & "," & Format(LineBeginBar, "0") & "," _
                            & Format(LineBeginY, "0.0000000000") & "," & Format(LineEndBar, "0") & "," _
                            & Format(LineEndY, "0.0000000000") & ",1,"
                            FileSystem.PrintLine(1, FileNameAndPath)
                        End If
                    Next R

                    'Create a blank bottom chart file to turn on bottom chart. 
                    Section = " Create a blank bottom chart file to turn on bottom chart. "
                    ' Writes a transparent line file so the bottom chart panel is turned on, while
                    ' the visible bars come from the line records in the .dat file.
                    LineNum = LineNum + 1
                    BotChartFileNameAndPath = gAPF & "\tempdatap\" & FileNameEncode(gSymbol) & "-BotChartLine-" & Trim(Str(LineNum)) & ".txt"
                    FileSystem.FileClose(1)
                    FileSystem.FileOpen(1, BotChartFileNameAndPath, OpenMode.Output)
                    Dim FirstLineFlag As Boolean = True

                    'Add  to the .Dat File.
                    FileSystem.PrintLine(1, "Volume")
                    FileSystem.PrintLine(1, "line")
                    FileSystem.PrintLine(1, CStr(Color.Transparent.ToArgb))
                    For I = 2 To gChartBars
                        FileSystem.PrintLine(1, Format(ColumnBottomChartLine(I) / ScaleFactor, "0"))
                    Next I
                    FileSystem.FileClose(1)
                End If

                ' Resetting the counter makes the next symbol's bottom-chart file numbering start
                ' at 1 again.
                LineNum = 0
                gBottomChartYLabel = "Volume"


                'Label used when the volume bars are skipped. 
StartNewChart:
                Section = " Make the Chart. "
                frmPatChart.lstSymbols.Items.Add(gSymbol)
                SymbolCount = SymbolCount + 1
                MakeChart()
' Skipped symbols land here, bypassing the chart list and the count, but still reach the
' completion check.
SkipToNextSymbol:

                ' Dispaly the number of symbols charted after the scan finishes. 
                Section = " Dispaly the number of symbols charted after the scan finishes. "

                ' The finished message appears only on the last index and only when at least one
                ' symbol was charted.
                If SymbolLoopIndex = gSymbolCount And SymbolCount > 0 Then
                    frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(SymbolCount)) & " Found"
                End If
            Catch ex As Exception
                ' Each symbol has its own catch, so an error loses only that symbol and the loop
                ' moves on to the next.
                gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
            End Try

        Next SymbolLoopIndex

        ' Loop 
        Section = " Loop "
        ' After a full pass, pending events run once more so that a stop request ends the loop
        ' before it restarts.
        Application.DoEvents()
        If gAbort = True Then Exit Sub
        If RampForm1.chkLoop.Checked = True Then GoTo SymbolLoop

    End Sub

    ''' <summary>
    ''' Places the form just to the right of RampForm1, sets the scanner names used for output file
    ''' names, turns on key preview, then restores the controls from the settings file if it exists.
    ''' </summary>
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        Dim ProcName As String = "frmBobChart  cmdStartup_Click"
        Dim Section As String = "dims"
        Dim FileNameAndPath As String = ""
        Dim DataName As String = ""
        Dim LineRead As String = ""
        Dim Comma As Integer = 0

        Try

            ' Handle scan name and screen position. 
            Section = " Handle scan name and screen position. "
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top
            gScannerFormName = "frmBobCharts"
            gScannerName = "BobCharts"
            ' The Better Volume Bars option is shown only for two specific user names and hidden
            ' for everyone else.
            If gUserName = "devuser1" Or gUserName = "devuser2" Then
                radBetterVolumeBars.Visible = True
            Else
                radBetterVolumeBars.Visible = False
            End If

            ' Handle Alt Keys 
            Section = " Handle Alt Keys "
            Me.KeyPreview = True

            ' Allow Screen Stretch for Developers. 
            Section = " Allow Screen Stretch for Developers. "
            If gUserName = "devuser1" Then Me.FormBorderStyle = FormBorderStyle.Sizable

            ' Read Saved Scan Settings 
            Section = " Read Saved Scan Settings "
            FileNameAndPath = gAPF & "\Scanner-Settings\BobChart-Form-Settings.txt"
            DataName = FileSystem.Dir(FileNameAndPath, FileAttribute.Normal)

            If DataName <> "" Then

                FileSystem.FileClose(1)
                FileSystem.FileOpen(1, FileNameAndPath, OpenMode.Input)
                ' Each line is name,value, split at the first comma, so the value may itself
                ' contain commas. For example, "txtStartDay,2500" sets txtStartDay to 2500. Lines
                ' of two characters or fewer, or with no name before the comma, are skipped.
                Do While Not EOF(1)
                    LineRead = LineInput(1)
                    If Len(LineRead) <= 2 Then GoTo NextRecord
                    Comma = InStr(1, LineRead, ",")
                    If Comma <= 1 Then GoTo NextRecord

                    FileNameAndPath = Strings.Left(LineRead, Comma - 1)
                    DataName = Strings.Right(LineRead, Len(LineRead) - Comma)
                    If Len(DataName) > 0 Then

                        ' Handle Text Box Values. 
                        Section = " Handle Text Box Values. "
                        If FileNameAndPath = "txtStartDay" Then txtStartDay.Text = DataName
                        If FileNameAndPath = "txt_max_dist_from_Support" Then txt_max_dist_from_Support.Text = DataName
                        ' Runs for every record, so a saved "0" distance always comes back as an
                        ' empty box, which is what the scan's one-filter check expects.
                        If txt_max_dist_from_Support.Text = "0" Then txt_max_dist_from_Support.Text = ""
                        If FileNameAndPath = "txt_max_dist_from_resistance" Then txt_max_dist_from_resistance.Text = DataName
                        If txt_max_dist_from_resistance.Text = "0" Then txt_max_dist_from_resistance.Text = ""

                        ' Handle Combo Box Values. 
                        Section = " Handle Combo Box Values. "
                        ' Combo boxes are stored and restored by SelectedIndex rather than by
                        ' text, matching what cmdSaveSettings_Click writes.
                        If FileNameAndPath = "cmbPalNumLines" Then cmbPalNumLines.SelectedIndex = Val(DataName)
                        If FileNameAndPath = "cmbPALSwingSize" Then cmbPALSwingSize.SelectedIndex = Val(DataName)

                        ' Handle Radio Buttons 
                        Section = " Handle Radio Buttons "
                        ' The saved text is "True" or "False", which VB converts implicitly to
                        ' Boolean for Checked.
                        If FileNameAndPath = "radZoomIn" Then radZoomIn.Checked = DataName
                        If FileNameAndPath = "radZoomOut" Then radZoomOut.Checked = DataName
                        If FileNameAndPath = "radShowVolume" Then radShowVolume.Checked = DataName
                        If FileNameAndPath = "radNoVolumeBars" Then radNoVolumeBars.Checked = DataName
                        If FileNameAndPath = "radBetterVolumeBars" Then radBetterVolumeBars.Checked = DataName

                    End If
NextRecord:
                Loop
            End If
        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Setting gAbort stops a running scan at its next check; the settings are saved before the
    ''' form closes.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        gAbort = True
        cmdSaveSettings.PerformClick()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Overwrites the settings file in the name,value format that cmdStartup_Click reads back. It
    ''' also copies each value into the g variables that BobCharts reads, so the current scan
    ''' settings take effect even without a new scan.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        Dim ProcName As String = "cmdSaveSettings_Click"
        Dim Section As String = "dims"
        Dim FileNameAndPath As String = ""
        Dim DataName As String = ""
        Dim LineNum As Integer = 0
        Dim Comma As Integer = 0
        Dim Dir As String = ""

        Try

            ' Save data to BobChart-Form-Settings.txt 
            Section = " Save data to BobChart-Form-Settings.txt "
            FileNameAndPath = gAPF & "\Scanner-Settings\BobChart-Form-Settings.txt"
            FileSystem.FileClose(1)
            FileSystem.FileOpen(1, FileNameAndPath, OpenMode.Output)

            ' Handle Text Box Values. 
            Section = " Handle Text Box Values. "
            ' The start day is saved through Val, so non-numeric text is stored as 0.
            FileNameAndPath = "txtStartDay," & Trim(Str(Val(txtStartDay.Text)))

            FileSystem.PrintLine(1, FileNameAndPath)
            gBobChartBarsBack = Val(txtStartDay.Text)
            If txt_max_dist_from_Support.Text = "0" Then txt_max_dist_from_Support.Text = ""
            FileNameAndPath = "txt_max_dist_from_Support," & txt_max_dist_from_Support.Text
            FileSystem.PrintLine(1, FileNameAndPath)
            gBobChartPercFromSupport = Val(txt_max_dist_from_Support.Text)
            If txt_max_dist_from_resistance.Text = "0" Then txt_max_dist_from_resistance.Text = ""
            FileNameAndPath = "txt_max_dist_from_resistance," & txt_max_dist_from_resistance.Text
            FileSystem.PrintLine(1, FileNameAndPath)
            gBobChartPercFromResistance = Val(txt_max_dist_from_resistance.Text)

            ' Handle Combo Box Values. 
            Section = " Handle Combo Box Values. "
            ' Saving SelectedIndex means a combo value typed by hand that is not in the list is
            ' stored as -1.
            FileNameAndPath = "cmbPalNumLines," & Trim(Str(cmbPalNumLines.SelectedIndex))
            FileSystem.PrintLine(1, FileNameAndPath)
            gBobChartLines = Val(cmbPalNumLines.Text)
            FileNameAndPath = "cmbPALSwingSize," & Trim(Str(cmbPALSwingSize.SelectedIndex))
            FileSystem.PrintLine(1, FileNameAndPath)
            gBobChartSwingSize = Val(cmbPALSwingSize.Text)

            ' Handle Radio Buttons 
            Section = " Handle Radio Buttons "
            FileNameAndPath = "radZoomIn," & radZoomIn.Checked
            FileSystem.PrintLine(1, FileNameAndPath)
            FileNameAndPath = "radZoomOut," & radZoomOut.Checked
            FileSystem.PrintLine(1, FileNameAndPath)
            FileNameAndPath = "radShowVolume," & radShowVolume.Checked
            FileSystem.PrintLine(1, FileNameAndPath)
            FileNameAndPath = "radNoVolumeBars," & radNoVolumeBars.Checked
            FileSystem.PrintLine(1, FileNameAndPath)
            FileNameAndPath = "radBetterVolumeBars," & radBetterVolumeBars.Checked
            FileSystem.PrintLine(1, FileNameAndPath)

            FileSystem.FileClose(1)
        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Puts every control back to its default value, then saves, so the defaults are also used on
    ''' the next startup.
    ''' </summary>
    Private Sub cmdResetDefaults_Click(sender As Object, e As EventArgs) Handles cmdResetDefaults.Click
        Dim ProcName As String = "frmBobCharts cmdResetDefaults_Click"
        Dim Section As String = "dims"
        Dim FileNameAndPath As String = ""

        Try

            ' Fill in default vaues. 
            Section = " Fill in default vaues. "
            cmbPALSwingSize.Text = "3"
            txtStartDay.Text = "2500"
            cmbPalNumLines.Text = "3"
            txt_max_dist_from_Support.Text = ""
            txt_max_dist_from_resistance.Text = ""
            txtSummaryBars.Text = ""
            txtSymbol.Text = ""
            radZoomIn.Checked = True
            radZoomOut.Checked = False
            radShowVolume.Checked = True
            radNoVolumeBars.Checked = False
            radBetterVolumeBars.Checked = False
            cmdSaveSettings.PerformClick()
        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' Plays the click sound and opens the BobCharts help page through OpenFolderOrPage; any error
    ''' goes to the usual gE and debug message box handling.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim Section As String
        Dim ProcName As String = "cmdHelp_Click"

        Section = " Go to Help Page. "
        Try
            Dim helpURL As String = "http://www.ramphelp.example/help-files-for-Ramp9/BobCharts.htm"
            ClickSound()
            OpenFolderOrPage(helpURL)
        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

End Class
