''' <summary>
''' Runs a scan over the global symbol list. For each symbol it derives a MACD-based index (MI) from
''' the symbol's history and appends hits to CSV output files. The scan's thresholds are kept in a
''' name,value text file. Loading the form clicks cmdStartup, which docks the form beside RampForm1,
''' restores the settings and then clicks cmdSaveSettings so the file is rewritten with the current
''' field values. cmdStartScan, also reachable with Alt+S, clears earlier outputs, loads each
''' symbol's history through shared globals, builds moving averages, MACD and MI, and writes a
''' 10-day change and spike block and an MI row when thresholds are crossed. All file I/O uses file
''' number 1, so each routine closes it before opening and again afterward.
''' </summary>
Public Class frmCSVFiles
    Private Sub frmCSVFiles_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Positioning and loading settings run through the button's handler, so the same code runs
        ' on load and on a manual click.
        cmdStartup.PerformClick()
    End Sub
    Private Sub frmCSVFiles_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+S starts the scan; the form sees keys before its controls only because cmdStartup
        ' sets KeyPreview.
        Dim lgAltIsPressed As Boolean = e.Alt
        If lgAltIsPressed = True Then
            If e.KeyCode = Keys.S Then cmdStartScan.PerformClick()
        End If
    End Sub
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Dim strF As String = "cmdClose_Click"
        Dim gE As String = "dims"
        Try
            Me.Close()
        Catch ex As Exception
            ' Every handler formats errors into main.gE with the routine name and the section last
            ' stored in gE, and shows them only when main.gD is 1.
            main.gE = "Error in sub " & strF & vbCrLf & "Section = " & gE & vbCrLf & "Error = " & ex.ToString
            If main.gD = 1 Then MsgBox(main.gE)
        End Try
    End Sub
    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        Dim strF As String = "cmdHelp_Click"
        Dim gE As String
        gE = " Go to Help Page. "
        Try
            Dim strFile As String = "http://www.gallanix.example/help-files-for-Ramp9/CSVFiles-Help.html"
            ClickSound()
            ' Opens the online help page through the shared helper after the click sound.
            OpenFolderOrPage(strFile)

        Catch ex As Exception
            main.gE = "Error in sub " & strF & vbCrLf & "Section = " & gE & vbCrLf & "Error = " & ex.ToString
            If main.gD = 1 Then MsgBox(main.gE)
        End Try
    End Sub
    Private Sub cmdStartup_Click(sender As System.Object, e As System.EventArgs) Handles cmdStartup.Click
        Dim strF As String = "frmCSVFiles.cmdStartup_Click"
        Dim gE = "dims"
        Dim buff As String = ""
        Dim Count As Long = 0
        Dim CmdName As String = ""
        Dim CmdValue As String = ""
        Dim Dir1 As String = ""

        Try
            gE = " Handle scan name and screen position. "
            ' Places this form flush against the right edge of RampForm1, at the same top.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top
            ' These globals identify the active scanner; gScannerName also names the hit list file
            ' that each scan deletes at its start.
            gScannerFormName = "frmCSVFiles"
            gScannerName = "CSVFiles"

            gE = " Handle Alt Keys "
            Me.KeyPreview = True

            gE = " Read Saved Scan Settings "
            ' Settings live under the application folder gAPF; Dir returns an empty string when
            ' the file is absent, so a missing file just leaves the designer defaults.
            CmdName = gAPF & "\Scanner-Settings\CSVFiles-Settings.txt"
            Dir1 = Dir(CmdName)
            If Dir1 <> "" Then
                ' File number 1 is shared by every routine here, so it is closed first in case
                ' another routine left it open.
                FileClose(1)
                FileOpen(1, CmdName, OpenMode.Input)
                Do Until EOF(1) = True
                    buff = LineInput(1)
                    If Len(buff) > 2 Then
                        ' A line needs more than two characters and a comma after at least one
                        ' character; e.g. 'txtBarsBack,120' gives Count 12, name 'txtBarsBack' and
                        ' value '120'.
                        Count = InStr(1, buff, ",")
                        If Count > 1 Then
                            CmdName = Microsoft.VisualBasic.Left(buff, Count - 1)
                            CmdValue = Microsoft.VisualBasic.Right(buff, Len(buff) - Count)
                            If Len(CmdValue) > 0 Then
                                gE = " Handle Text Values. "
                                ' Stored names differ from the control names: txtOverboughtPerc
                                ' fills txtHighThreshold and txtOverSoldPerc fills
                                ' txtLowThreshold, matching what cmdSaveSettings writes.
                                If CmdName = "txtOverboughtPerc" Then Me.txtHighThreshold.Text = CmdValue
                                If CmdName = "txtOverSoldPerc" Then Me.txtLowThreshold.Text = CmdValue
                                If CmdName = "txtBarsBack" Then Me.txtBarsBack.Text = CmdValue
                                gE = " Handle Check Box Values. "
                                ' The value is the numeric CheckState written by cmdSaveSettings,
                                ' e.g. 1 for Checked.
                                If CmdName = "chkOverBoughtandOverSold" Then Me.chkOverBoughtandOverSold.CheckState = Val(CmdValue)
                            End If
                        End If
                    End If
                Loop
            End If

            gE = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' Writing straight back means the file exists afterward even on first run, holding the
            ' values now in the fields.
            cmdSaveSettings.PerformClick()

        Catch ex As Exception
            main.gE = "Error in sub " & strF & vbCrLf & "Section = " & gE & vbCrLf & "Error = " & ex.ToString
            If main.gD = 1 Then MsgBox(main.gE)
        End Try

        ' Runs outside the Try so the settings file is released even when reading failed.
        FileClose(1)

    End Sub
    ''' <summary>
    ''' Each symbol's work runs in its own Try, so an error on one symbol is reported and the loop
    ''' moves on to the next.
    ''' </summary>
    Private Sub cmdStartScan_Click(sender As System.Object, e As System.EventArgs) Handles cmdStartScan.Click

        Dim AUTHOR As String = "Ron Jalrovel"
        Dim strLineOut As String
        Dim LF As String = Chr(13) & Chr(10)
        Dim lgCount As Long
        Dim gE As String = "dims"
        Dim strF As String = "frmCSVFiles.cmdStartScan_Click"

        Dim buff As String
        Dim result As Integer

        Dim myCmd As String = ""
        Dim OutputFileBufferName As String = ""
        Dim MACDCFileHeader As String = ""
        Dim MACDCFileBuffer As String
        Dim MIFileHeader As String = ""
        Dim DelList As String = ""
        Dim AvgExpr As String = "close"
        Dim gTicker As String
        Dim Dir1 As String

        Dim lgStartDayNum As Integer = 0
        Dim bln1 As Boolean = True
        Dim bln2 As Boolean = True
        Dim BarsBack As Integer
        Dim lgMaxLimitTick As Single = 0
        Dim lgMinLimitTick As Single = 0

        Dim ThisMACDValue As Single = 0

        Dim aDate As Date
        Dim gNewMonth As Integer
        Dim gNewDate As Integer
        Dim gNewYear As Integer
        Dim i As Integer
        Dim j As Integer
        Dim MACD() As Single
        Dim MACD1() As Single
        Dim MACD2() As Single
        Dim MACDC() As Single
        Dim MACDS() As Single

        Dim adxr As Single
        Dim SSMax As Single
        Dim SSMin As Single
        Dim RngBarMax As Single
        Dim NewDateArraySymbol As Single
        Dim LimitValue As Single
        Dim ExpFactor As Single
        Dim ArrayCnt As Integer = 0
        Dim LngVal As Double
        Dim MiddleRange As Single = 0
        Dim MacdHi As Single = 0
        Dim MacdLo As Single = 0
        Dim lgChartBars As Integer = 200
        Dim HitCount As Integer = 0
        Dim AnalysisS As String = "xxx"
        Dim AnalysisMessage As String = ""
        Dim MACDC1FutValue As Single
        Dim Bar1 As Integer
        Dim Bar2 As Integer

        Dim MACDIndex() As Single
        Dim lgMaxSpikeDate As Single
        Dim lgMinSpikeDate As Single

        Dim lgMaxSpike As Single
        Dim lgMinSpike As Single
        Dim lgMaxSpikeNdx As Integer
        Dim lgMinSpikeNdx As Integer
        Dim lgMaxSpikeIndex As Single

        Dim AlarmLine As Boolean = False
        Dim lgChange As Single
        Dim lgPattSiz As Single
        Dim Days As Integer

        ' Sized for the 2500-bar cap put on gBarsRequested; the loops treat higher indexes as
        ' earlier bars, seeding averages at the high end and walking down to index 1.
        Dim ShortMA(0 To 2500) As Single
        Dim LongMA(0 To 2500) As Single
        Dim MacdMA(0 To 2500) As Single
        Dim MacdI(0 To 2500) As Single
        Dim MACDIndexArray(0 To 2500) As Single
        Dim ExpFact As Single
        Dim mBarsBack As Integer
        Dim specDate As Double
        Dim Spec1 As Single
        Dim Spec2 As Single

        'clear ListBox1 and lstSymbol
        Try
            gE = " Initialize Variables. "
            RampForm1.ListBox1.Items.Clear()
            RampForm1.lstSymbolsFound.Items.Clear()

            Dim lgLimitVar As Integer
            lgLimitVar = 1
            gAbort = False
            gTicker = "No Results Found"

            ' Both thresholds are read once per scan; Val returns 0 for non-numeric text.
            lgMinLimitTick = Val(txtLowThreshold.Text)
            lgMaxLimitTick = Val(txtHighThreshold.Text)

            frmPatChart.lblScanning.BackColor = Color.WhiteSmoke

        Catch ex As Exception
            main.gE = "Error in sub " & strF & vbCrLf & "Section = " & gE & vbCrLf & "Error = " & ex.ToString
            If main.gD = 1 Then MsgBox(main.gE)
        End Try

        Try
            gE = " Clear frmPatChart.lstSymbols "
            frmPatChart.lstSymbols.Items.Clear()


            gE = " Check to see if a symbol exist "
            ' Nothing is scanned, and no output is deleted, when RampForm1 holds no symbol.
            If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then
                Exit Sub
            End If

            gE = " Delete all tempdatap files. "
            ' tempdatap holds the per-symbol .dat files that hits are annotated into; it is
            ' created if missing, otherwise emptied so only this scan's files remain.
            Dir1 = Dir(gAPF & "\tempdatap", FileAttribute.Directory)
            If UCase(Dir1) <> "TEMPDATAP" Then
                MkDir(gAPF & "\tempdatap")
            Else
                Dir1 = Dir(gAPF & "\tempdatap\", FileAttribute.Normal)
                If Dir1 <> "" Then
                    Kill(gAPF & "\tempdatap\*.*")
                End If
            End If

            gE = " Kill Symbols Found File. "
            FileClose(1)

            'kill existing text file used to save the list of scan hits.
            myCmd = gAPF & "\output\" & gScannerName & ".txt"
            OutputFileBufferName = Dir(myCmd)
            If OutputFileBufferName <> "" Then Kill(myCmd)

            gE = " Delete the output .CSV files. "
            ' Both CSV outputs are later opened in Append mode, so they are deleted here to make
            ' each scan start fresh files.
            myCmd = gAPF & "\_RJalrovel.csv"
            OutputFileBufferName = Dir(myCmd)
            If OutputFileBufferName <> "" Then Kill(myCmd)

            myCmd = gAPF & "\output\MI-MACD-Index.csv"
            OutputFileBufferName = Dir(myCmd)
            If OutputFileBufferName <> "" Then Kill(myCmd)

            gE = " Load the symbol array. "
            ' Fills gSymbolArray and gSymbolCount, which drive the loop below.
            Call LoadGlobalSymbolsArray()

        Catch ex As Exception
            main.gE = "Error in sub " & strF & vbCrLf & "Section = " & gE & vbCrLf & "Error = " & ex.ToString
            If main.gD = 1 Then MsgBox(main.gE)
        End Try

        For lgCount = 1 To gSymbolCount

            Try

                main.gSymbol = gSymbolArray(lgCount)

                RampForm1.ProgressBar1.Minimum = 0
                RampForm1.ProgressBar1.Maximum = 100
                ' Percent of symbols done, e.g. symbol 5 of 20 gives 25.
                RampForm1.ProgressBar1.Value = (lgCount / gSymbolCount) * 100

                'symbol count and percent display.
                gE = " Display the symbol and index number. "
                lblScanning.Text = main.gSymbol
                RampForm1.lblScanning.Text = main.gSymbol
                If frmPatChart.WindowState = FormWindowState.Normal Then
                    frmPatChart.lblScanning.Text = "Scanning  " & main.gSymbol
                End If
                ' Lets the labels repaint and lets a stop request set gAbort before the check
                ' below.
                Application.DoEvents()

                gE = " Check for Abort Command. "
                If gAbort = True Then
                    gTicker = "Scan Stopped"
                    ' Leaving the loop here skips the finish label, which is only set on the last
                    ' symbol.
                    Exit For
                End If

                gE = "Initialize Variables"
                ' Spike extremes reset per symbol only; they carry across the ten Days passes
                ' below.
                lgMaxSpike = 0
                lgMinSpike = 0
                lgMaxSpikeNdx = 0
                lgMinSpikeNdx = 0

                gE = " List of Required Global Values for data call. "
                '   'main.gSymbolIndex
                '   'main.gSymbol
                '   'main.gCompanyName
                '   gPeriod -- intraday DayTrack 9 sets up to 60minutes.
                '   gBarsRequested
                gE = "GetChartData"
                gSymbolIndex = lgCount
                gCompanyName = ""
                gBarsRequested = 2500
                gPeriod = GetTimeFrame(gSymbol)
                ' Set to the sentinel "0" so any error text left by LoadHistDataArrays is
                ' detectable right after the call.
                main.gE = "0"
                ' The checks below read gBarsRequested after this call as the number of bars
                ' available.
                Call LoadHistDataArrays()

                gE = " Skip Symbol if a historical data error was returned. "
                If main.gE <> "0" Or gSymbol = "skipped" Then
                    Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
                    GoTo SkipIt
                End If

                gE = " Skip Symbol if less than 50 bars were returned. "
                If gBarsRequested < 800 Then GoTo SkipIt

                gE = " Limit number of bars to 2500. "
                If gBarsRequested > 2500 Then gBarsRequested = 2500

                gE = " Create the MA Arrays for the MACDC "

                ' Latest index with a full long-average window behind it, e.g. 2500 bars and
                ' gMACD2 of 26 give 2473.
                lgStartDayNum = gBarsRequested - gMACD2 - 1
                If gExpMACD = True Then
                    gE = " Calculate Exponential MA Arrays "
                    ' EMA weight is 2/(1+period), e.g. gMACD1 of 12 gives 2/13, about 0.154; each
                    ' average is seeded with a simple average at lgStartDayNum and rolled toward
                    ' index 1, blending C(i) with the value at i+1.
                    ExpFact = 2 / (1 + gMACD1)
                    gE = " Short Exp. MA "
                    ShortMA(lgStartDayNum) = GetSimpleMovingAvg(lgStartDayNum, gMACD1, "close")
                    For i = lgStartDayNum - 1 To 1 Step -1
                        ShortMA(i) = (C(i) - ShortMA(i + 1)) * ExpFact + ShortMA(i + 1)
                    Next i
                    gE = " Long Exp. MA "
                    ExpFact = 2 / (1 + gMACD2)
                    LongMA(lgStartDayNum) = GetSimpleMovingAvg(lgStartDayNum, gMACD2, "close")
                    For i = lgStartDayNum - 1 To 1 Step -1
                        LongMA(i) = (C(i) - LongMA(i + 1)) * ExpFact + LongMA(i + 1)
                    Next i
                End If

                ' Simple mode computes each average directly over its own window at every index,
                ' with no seeding.
                If gExpMACD = False Then
                    gE = " Calculate Simple MA Arrays. "
                    For i = 1 To gBarsRequested - gMACD2 - 1
                        AvgExpr = "close"
                        ShortMA(i) = GetSimpleMovingAvg(i, gMACD1, AvgExpr)
                        LongMA(i) = GetSimpleMovingAvg(i, gMACD2, AvgExpr)
                    Next i
                End If

                gE = "Calculate MACD on Closeing Prices."
                For i = 1 To gBarsRequested - gMACD2 - 1
                    MacdMA(i) = ShortMA(i) - LongMA(i)
                Next i

                gE = " Get the Max and Min MACD Values. "
                ' A Bars back value below 50 becomes 100, as in the spike loop below.
                If Val(txtBarsBack.Text) < 50 Then txtBarsBack.Text = "100"
                ' Sentinels lie outside any expected MACD value, so the first bar replaces both.
                MacdHi = -30000
                MacdLo = 30000
                For LngVal = 1 To Val(txtBarsBack.Text)
                    If MacdMA(LngVal) > MacdHi Then MacdHi = MacdMA(LngVal)
                    If MacdMA(LngVal) < MacdLo Then MacdLo = MacdMA(LngVal)
                Next LngVal
                ' Both extremes become magnitudes and MacdHi keeps the larger, so it bounds the
                ' absolute MACD over the window.
                If MacdLo < 0 Then MacdLo = (-1 * MacdLo)
                If MacdHi < 0 Then MacdHi = (-1 * MacdHi)
                If MacdLo > MacdHi Then MacdHi = MacdLo

                gE = " Calculate the MI Array. "
                For LngVal = 1 To Val(txtBarsBack.Text)
                    ' Maps MACD onto 0..100 with 50 at zero, e.g. MacdHi 2 and MACD -1 give
                    ' -1/2*50+50 = 25.
                    MACDIndexArray(LngVal) = (MacdMA(LngVal) / MacdHi * 50) + 50
                Next LngVal

                gE = " Make Special .CSV file for Ron Jalrovel. "
                AUTHOR = "Ron Jalrovel"
                Dim FileMade As Boolean = True

                gE = " Create the heading Line. "
                MACDCFileHeader = "Symbol,Days Back,Daily Change,MACD Index,Max Spike,Max Spike Date,Max Drop,Max Drop Date," & LF
                ' Reset per symbol, so every alarming symbol's block is written with its own
                ' header line.
                bln1 = True

                gE = " Loop for the last 10 days. "
                AlarmLine = False
                DelList = ""
                For Days = 1 To 10
                    gE = " Calculate the percent change from the previous bar "
                    ' Percent change between adjacent indexes, e.g. 105 against 100 gives 5.
                    lgChange = ((C(Days) - C(Days + 1)) / C(Days + 1)) * 100
                    gE = " Check the Required Spike or Drop threshold values. "
                    LngVal = lgMinLimitTick
                    ' The low threshold is treated as a drop, so 3 becomes -3 and a change of -4
                    ' sets the alarm; any one of the ten days alarming writes the whole block.
                    If LngVal > 0 Then LngVal = (-1 * LngVal)
                    If lgChange < LngVal Then
                        AlarmLine = True
                    End If
                    If lgChange > lgMaxLimitTick Then
                        AlarmLine = True
                    End If

                    gE = " Find the max spike over j days going back txtDaysBack bars. "
                    BarsBack = Val(txtBarsBack.Text)
                    If BarsBack < 50 Then
                        txtBarsBack.Text = "100"
                        BarsBack = 100
                    End If
                    ' Too little history for the window skips the rest of this symbol, including
                    ' the MI check.
                    If gBarsRequested < BarsBack Then GoTo SkipIt
                    ' Compares each index with the one Days further back, e.g. BarsBack 100 and
                    ' Days 3 give j = 1..97; the extremes keep their index so the matching Dates
                    ' entry can be written.
                    For j = 1 To BarsBack - Days
                        LngVal = ((C(j) - C(j + Days)) / C(j + Days)) * 100
                        If LngVal > lgMaxSpike Then
                            lgMaxSpike = LngVal
                            lgMaxSpikeNdx = j
                        End If
                        If LngVal < lgMinSpike Then
                            lgMinSpike = LngVal
                            lgMinSpikeNdx = j
                        End If
                    Next j

                    ' One CSV row per Days value, in the header's column order.
                    MACDCFileBuffer = gSymbol & "," & Trim(Str(Days)) & "," & Format(lgChange, "0.00") & ","
                    MACDCFileBuffer = MACDCFileBuffer & Format(MACDIndexArray(Days), "0.0") & ","
                    MACDCFileBuffer = MACDCFileBuffer & Format(lgMaxSpike, "0.00") & "," & Format(Dates(lgMaxSpikeNdx), "0") & ","
                    MACDCFileBuffer = MACDCFileBuffer & Format(lgMinSpike, "0.00") & "," & Format(Dates(lgMinSpikeNdx), "0") & "," & LF

                    DelList = DelList & MACDCFileBuffer

                Next Days
                ' A blank line separates one symbol's block from the next.
                DelList = DelList & LF

                If AlarmLine = True Then
                    FileClose(1)
                    FileOpen(1, gAPF & "\_RJalrovel.csv", OpenMode.Append)
                    If bln1 = True Then
                        Print(1, MACDCFileHeader)
                        bln1 = False
                    End If
                    Print(1, DelList)
                    FileClose(1)
                End If

                gE = " Make Public MACD Index (MI) Overbought and Oversold .CSV File. "
                FileMade = True

                gE = " Create the MI heading Line. "
                MIFileHeader = "Symbol, MACD Index (MI)," & LF

                gE = " Check the required MI threshold values. "
                AlarmLine = False
                ' MI alarms below the low threshold or above 100 minus the high threshold, e.g.
                ' both at 20 flag MI under 20 or over 80; only index 1 is tested.
                If MACDIndexArray(1) < lgMinLimitTick Then AlarmLine = True
                If MACDIndexArray(1) > 100 - lgMaxLimitTick Then AlarmLine = True 'txtOverboughtPerc

                If AlarmLine = True Then
                    FileClose(1)
                    FileOpen(1, gAPF & "\output\MI-MACD-Index.csv", OpenMode.Append)
                    ' bln2 is set True only at declaration, so the MI header is written once per
                    ' scan.
                    If bln2 = True Then
                        Print(1, MIFileHeader)
                        bln2 = False
                    End If
                    DelList = gSymbol & ","
                    DelList = DelList & Format(MACDIndexArray(1), "0.0") & "," & LF
                    Print(1, DelList)
                    FileClose(1)

                    'add indicator points to the .dat file.
                    AnalysisS = FileNameEncode(gSymbol)
                    Dir1 = gAPF & "\tempdatap\" & AnalysisS & ".dat"

                    FileClose(1)
                    FileOpen(1, Dir1, OpenMode.Append)
                    Dim MI1 As Single
                    gE = " Add the SubHeading Annotation. "
                    AnalysisMessage = " MACD Index = " & Format(MACDIndexArray(1), "0.0")  'clr,x,y,s1,s2,s3,s4,
                    PrintLine(1, "subhead, vbGreen," & AnalysisMessage & ", nul, nul, nul, nul,")
                    FileClose(1)
                    gE = " Make the Chart. "
                    ' lgChartBars stays 200 here, so the 40-bar floor leaves it unchanged;
                    ' gChartBars passes the width on to MakeChart.
                    If lgChartBars < 40 Then lgChartBars = 40
                    gChartBars = lgChartBars
                    ' Hit symbols are listed on frmPatChart and counted for the finish message.
                    frmPatChart.lstSymbols.Items.Add(gSymbol)
                    HitCount = HitCount + 1

                    Call MakeChart()

                End If
            Catch ex As Exception
                main.gE = "Error in sub " & strF & vbCrLf & "Section = " & gE & vbCrLf & "Error = " & ex.ToString
                If main.gD = 1 Then MsgBox(main.gE)
            End Try
SkipIt:
            ' Skipped symbols reach here by GoTo too, so the finish message appears whenever the
            ' last symbol is processed and at least one hit exists.
            If lgCount = gSymbolCount And HitCount > 0 Then
                frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str(HitCount)) & " Found"
                frmPatChart.lblScanning.BackColor = Color.Pink
            End If


        Next lgCount

    End Sub
    ''' <summary>
    ''' Rewrites the settings file in Output mode with one name,value line per setting, the layout
    ''' cmdStartup parses; the Scanner-Settings folder must already exist for the open to succeed.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveSettings.Click
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim strF As String = "frmCSVFiles.SaveSettings"
        Dim gE = "dims"
        Dim CmdName = ""
        Dim CmdValue As String = ""
        Dim CmdTitle As String = ""
        Try
            gE = " Save data to CSVFiles-Settings.txt "
            CmdName = gAPF & "\Scanner-Settings\CSVFiles-Settings.txt"
            FileClose(1)
            FileOpen(1, CmdName, OpenMode.Output)
            gE = " Handle Text Values. "
            CmdTitle = "txtOverboughtPerc" & "," & Me.txtHighThreshold.Text
            PrintLine(1, CmdTitle)
            CmdTitle = "txtOverSoldPerc" & "," & Me.txtLowThreshold.Text
            PrintLine(1, CmdTitle)
            CmdTitle = "txtBarsBack" & "," & Me.txtBarsBack.Text
            PrintLine(1, CmdTitle)
            gE = " Handle Check Box Values. "
            ' CheckState is written as its number, e.g. 1, which Val turns back into a state on
            ' load.
            CmdTitle = "chkOverBoughtandOverSold" & "," & Trim(Str(Me.chkOverBoughtandOverSold.CheckState))
            PrintLine(1, CmdTitle)
            FileClose(1)
        Catch ex As Exception
            main.gE = "Error in sub " & strF & vbCrLf & "Section = " & gE & vbCrLf & "Error = " & ex.ToString
            If main.gD = 1 Then MsgBox(main.gE)
        End Try
        ' Runs outside the Try so the file is released even when writing failed.
        FileClose(1)
    End Sub
    Private Sub cmdOpenOutputFolder_Click(sender As System.Object, e As System.EventArgs) Handles cmdOpenOutputFolder.Click
        ' Opens the folder held in main.gOutputFolder through the shared helper.
        OpenFolderOrPage(main.gOutputFolder)
    End Sub
End Class
