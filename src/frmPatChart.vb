' Shows one symbol's bar data on a chart control and manages a list of symbols. cmdGo_Click
' empties the tempdatap folder, loads history for the typed symbol, runs BobCharts and MakeChart,
' and adds the symbol to lstSymbols. TLPlot runs when a list entry is selected, when Next is
' pressed on the last entry and after a color change. It reads the symbol's .csv, .dat and line
' files from tempdatap, reverses the form-level bar arrays so the oldest bar comes first, and
' builds a price area plus an optional bottom area with overlays and annotations. It then saves a
' JPEG and may send an email alert. The mouse, timer and annotation handlers read the arrays and
' gf fields that TLPlot leaves behind, and form startup runs Load, then TimerStartup, then
' cmdStartup_Click.
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The bar arrays below hold 2601 slots each, and only index 1 upward is used. After TLPlot
''' reverses them, bar k of the chart is index k, and the slots just past gfChartNumBars are zeroed
''' to form the blank right margin.
''' </summary>
Public Class frmPatChart

    ' This form is called from the main ramp form RampForm1 after a pattern scan or historical data retrieval.
    ' This form displays the bar data in the arrays cO(), cH(), cL(), cC(), cVol(), cBarTime() and cDates()
    ' on a Windows Charting control from Microsoft.
    ' The data file has the most recent day in position 1 and older days in increasing number starting with 2 just beyond the most recent day.
    ' Before the chart is plotted the arrays are reversed so position 1 contains the oldest bars, and gfChartNumBars is the most recent day.

    ' All of the code to plot on this form was written in this file.

    Dim gfAreaToColor As String = ""

    ' Passed OHLCV arrays
    Dim cO(2600) As Single ' Opens. 
    ''' <summary>
    ''' TLPlot records the highest value read here as the starting top of the price axis.
    ''' </summary>
    Dim cH(2600) As Single ' Highs. 
    ''' <summary>
    ''' TLPlot records the lowest value read here as the starting bottom of the price axis.
    ''' </summary>
    Dim cL(2600) As Single ' Lows. 
    Dim cC(2600) As Single ' Closes. 
    ''' <summary>
    ''' Filled with Val of the volume field. Reversed with the other arrays but not drawn by TLPlot.
    ''' </summary>
    Dim cVol(2600) As Long ' Volumes. 
    ''' <summary>
    ''' Text of each bar's time. Chart1_MouseMove appends it to the cursor readout for real-time
    ''' data unless it reads "12:00:00 AM".
    ''' </summary>
    Dim cBarTime(2600) As String
    ''' <summary>
    ''' After reversal, cDates(gfChartNumBars) is the newest bar. TLPlot uses it for the title, the
    ''' image file name and the custom X axis labels, and Chart1_MouseMove uses it for the cursor
    ''' readout.
    ''' </summary>
    Dim cDates(2600) As Long ' Dates in lugnum form.

    Dim gfAnotIndex As Integer = -1

    ' Major global chart variables.
    Dim gfMinY As Single = 50000.0!
    ''' <summary>
    ''' TLPlot overwrites both limits with the file's highest high and lowest low. It then lets YMax
    ''' and YMin records widen them, and rounds them so the axis spans exactly five label intervals.
    ''' </summary>
    Dim gfMaxY As Single = 0.0!

    ''' <summary>
    ''' Both bottom limits are reset to -10000 on every plot. That value means "not supplied", so
    ''' the bottom Y axis is only fixed when the .dat file gives a larger number.
    ''' </summary>
    Dim gfBottomChartYMax As Single ' Max Y value on the bottom chart
    Dim gfBottomChartYMin As Single ' Min Y value on the bottom chart

    Dim gfMouseLocation As Point
    Dim gfLastX As Double = 0.0
    Dim gfLastY As Double = 0.0

    ''' <summary>
    ''' Set by Chart1_MouseMove when the cursor is inside the top area's axis range.
    ''' TimerCrosshair_Tick reads it to keep drawing the crosshairs or to stop itself.
    ''' </summary>
    Dim gfMouseInPriceChart As Boolean = False

    Dim gfChartNumBars As Integer = 0 ' Number of bars plotted on the chart.
    ''' <summary>
    ''' True only when the SYMBOL-BotChartLine-1.txt file exists. ChartAreas(1) exists only in that
    ''' case, so Chart1_MouseUp and the subhead code test this before touching it.
    ''' </summary>
    Dim gfShowBottomChart As Boolean = False ' True if the bottom chart is to be plotted.

    ''' <summary>
    ''' Stays True until the first TimerStartup tick. Until then, check box changes made during form
    ''' creation do not overwrite gShowChartsAsFound.
    ''' </summary>
    Dim gfInFormLoad As Boolean = True

    ''' <summary>
    ''' Set before a replot from the list, a color change or Next on the last symbol. TLPlot then
    ''' skips AddMPTLine and clears the flag again when it finishes.
    ''' </summary>
    Dim gfSymbolManuallySelected As Boolean = False

    ''' <summary>
    ''' Number of empty bar slots added after the last bar so that annotations and the shifted MPT
    ''' line can extend right. TLPlot sets it to one eighteenth of the bar count, held between 5 and
    ''' 10.
    ''' </summary>
    Dim gfShift As Single = 5.0!
    ''' <summary>
    ''' How many MPT values AddMPTLine writes beyond the bar count. It is capped at gfShift, so the
    ''' extra values fall inside the blank right margin.
    ''' </summary>
    Dim gfMPTShift As Single = 5.0!
    '-------------------------------------------------------------------------------------------------------
    Private Sub frmPatChart_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Close the form. Set gAbort to true so the program will stop if on a scan form.

        Dim ThisSubName As String = ""
        ' ThisSubName is left empty here, so an error message from this handler names no routine.
        Dim Section As String = "dims"
        Dim FileName As String = ""

        Try
            ' Save the chart location so it can be reloaded the next time.
            gChartTop = Me.Top
            gChartLeft = Me.Left
            gChartWidth = Me.Width
            gChartHeight = Me.Height
            ' The window geometry and this check state go into globals that cmdStartup_Click reads
            ' the next time the form opens.
            gShowChartsAsFound = chkShowChartsAsFound.Checked

            ' Close all files open on this form.
            FileClose(1)
            ' File numbers 1 to 12 are closed one by one. TLPlot and AddMPTLine use numbers 1 and
            ' 11 and may be interrupted with a file open.
            FileClose(2)
            FileClose(3)
            FileClose(4)
            FileClose(5)
            FileClose(6)
            FileClose(7)
            FileClose(8)
            FileClose(9)
            FileClose(10)
            FileClose(11)
            FileClose(12)

            ' cmdGo_Click sets gAbort back to False when the next run starts.
            gAbort = True

        Catch ex As Exception
            ' Every handler follows this pattern: the message goes into gE and is shown only when
            ' gD is 1. Nothing is rethrown, so the form still closes after an error.
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '-----------------------------------------------------------------------------------------------------
    Private Sub frmPatChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ThisSubName As String = "frmPatChart  frmPatChart_Load "
        Dim Section As String = "dims"

        Try
            Section = " Hide the cmdStartup button. "
            ' A 1x1 button painted the same color as its background disappears from view but stays
            ' visible and enabled, so PerformClick from TimerStartup_Tick still raises its Click.
            cmdStartup.Height = 1
            cmdStartup.Width = 1
            cmdStartup.BackColor = Color.LightGray
            cmdStartup.ForeColor = Color.LightGray

            ' The tick arrives only after Load has returned and the message loop is running, so
            ' the sizing in cmdStartup_Click acts on a form that is already created.
            TimerStartup.Interval = 250
            TimerStartup.Enabled = True
        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ' ----------------------------------------------------------------------------------------------------
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Dim ThisSubName As String = "cmdClose_Click"
        Dim Section As String = "dims"
        Dim FileName As String = ""

        Try

            ' Close raises FormClosing, which saves the window geometry and sets gAbort.
            Me.Close()

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ' -------------------------------------------------------------------------------------------------
    Private Sub frmPatChart_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Make sure the chart window will allways be sized so the user can see the entire widow with all controls.

        Dim ThisSubName As String = ""
        Dim Section As String = "dims"

        Try
            ' The list sits 30 pixels down, the chart fills the space to its right, and Panel1
            ' takes what is left below. For a 700 pixel form with a 24 pixel menu, the list and
            ' chart get 546 pixels, and Panel1 starts at 581 and is 79 pixels tall.
            lstSymbols.Top = 30
            lstSymbols.Height = Me.Height - MenuStrip1.Height - 130

            Chart1.Top = lstSymbols.Top
            Chart1.Height = lstSymbols.Height
            Chart1.Left = lstSymbols.Left + lstSymbols.Width + 5
            Chart1.Width = Me.Width - lstSymbols.Left - lstSymbols.Width - 27

            Panel1.Top = Chart1.Top + Chart1.Height + 5
            Panel1.Height = Me.Height - Chart1.Top - Chart1.Height - 45
            Panel1.Left = 5
            Panel1.Width = Me.Width - 27

            ' Keeps the coordinate readout pinned to the chart's bottom right corner after every
            ' resize.
            lblXY.Left = Chart1.Left + Chart1.Width - lblXY.Width
            lblXY.Top = Chart1.Top + Chart1.Height - lblXY.Height

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ' ----------------------------------------------------------------------------------------------------
    Private Sub cmdSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click
        ' Save all of the global settings.

        Dim ThisSubName As String = ""
        Dim Section As String = "dims"

        Try
            modPubSubs.ClickSound()
            ' Writes out the global settings, including the colors, crosshair, MPT and window
            ' values this form changes.
            main.SaveGlobalSettings()

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ' -----------------------------------------------------------------------------------------------------------
    Private Sub cmdSlowDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSlowDown.Click

        ' gDelay is in seconds. TLPlot waits gDelay times 1000 milliseconds after each plot, so
        ' each click adds half a second between charts.
        gDelay = gDelay + 0.5
        lblSpeed.Text = Format(gDelay, "0.0")
    End Sub
    '------------------------------------------------------------------------------------------------------------
    Private Sub cmdSpeedUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeedUp.Click

        ' This guard keeps the buttons from taking gDelay below zero. A value of 0.7 drops to 0.2,
        ' and further clicks then change nothing.
        If gDelay < 0.5 Then Exit Sub
        gDelay = gDelay - 0.5
        lblSpeed.Text = Format(gDelay, "0.0")
    End Sub
    '-------------------------------------------------------------------------------------------------------
    Private Sub txtBobChartSymbol_KeyPress(ByVal sender As System.Object, ByVal KeyAscii As System.Windows.Forms.KeyPressEventArgs) Handles txtBobChartSymbol.KeyPress

        Dim ThisSubName As String = ""
        Dim Section As String = "dims"

        Try
            ' Character 13 is Enter, so pressing Enter in the symbol box behaves like clicking Go.
            If Asc(KeyAscii.KeyChar) = 13 Then cmdGo.PerformClick()

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------------
    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click

        Dim ThisSubName As String = "cmdGo_Click"
        Dim Section As String = "dims"
        Dim FileName As String = ""
        Dim DirName As String = ""
        Dim ListText As String
        Dim StartDateTime As Date
        Dim FoundCount As Integer = 0

        Try
            Section = " Initialize Variables. "
            ' The scanner name also fixes the output file name, BobCharts.txt, which is deleted
            ' further down.
            gScannerName = "BobCharts"
            ' The status and found lists on RampForm1 are emptied so they show only this run.
            RampForm1.ListBox1.Items.Clear() ' Clear old ell statuses from the list box.
            RampForm1.lstSymbolsFound.Items.Clear()
            gBobChartz = 1.0

            ListText = vbCrLf
            ' gAbort is cleared so that a Stop or a closed form from an earlier run does not
            ' cancel this one.
            gAbort = False
            DirName = "No Results Found"
            StartDateTime = Now()

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try
            Section = " Clear frmPatChart.lstSymbols "
            ' The symbol list is emptied before the empty-symbol check, so pressing Go with a
            ' blank box still clears the list.
            lstSymbols.Items.Clear()

            Section = " Check to see if a symbol exist "
            If txtBobChartSymbol.Text = "" Then Exit Sub

            Section = " Delete all tempdatap files. "
            FileName = gAPF + "\tempdatap"
            ' Dir with the Directory attribute returns the folder name when it exists. A missing
            ' folder is created; an existing one is emptied, so no .csv, .dat or numbered line
            ' files from an earlier symbol remain to be picked up by TLPlot or counted by
            ' AddMPTLine.
            DirName = Dir(FileName, FileAttribute.Directory)
            If UCase(DirName) <> "TEMPDATAP" Then
                MkDir(FileName)
            Else
                If Dir(FileName + "\", FileAttribute.Normal) <> "" Then Kill(FileName + "\*.*")
            End If

            Section = " Kill Symbols Found File. "
            ' File 1 is closed first so that a handle left open on the output file does not block
            ' Kill.
            FileClose(1)
            FileName = gAPF + "\output\" + gScannerName + ".txt"
            DirName = Dir(FileName, FileAttribute.Normal)
            ' Dir returns an empty string when the file does not exist, so Kill only runs on a
            ' file that is present.
            If DirName <> "" Then Kill(FileName)

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try
            Section = " Handle a single symbol. "
            ' The loop below runs over gSymbolArray, but here it always holds exactly one entry,
            ' the trimmed upper-case text of the symbol box.
            gSymbolCount = 1
            gSymbolArray(1) = UCase(Trim(txtBobChartSymbol.Text))

            For j As Integer = 1 To gSymbolCount
                gSymbol = gSymbolArray(j)
                Section = " Display the symbol and index number. "
                ' With a single symbol, j over gSymbolCount is 1, so the progress bar goes
                ' straight to 100.
                RampForm1.ProgressBar1.Value = (j / gSymbolCount) * 100
                lblScanning.Text = gSymbol
                RampForm1.lblScanning.Text = gSymbol
                ' In a normal window the label gets a "Scanning" prefix; otherwise it shows the
                ' bare symbol.
                If Me.WindowState = FormWindowState.Normal Then lblScanning.Text = "Scanning  " + gSymbol


                Section = " List of Required Global Values for data call. "

                Section = "GetChartData"
                gSymbolIndex = j ' Set the symbol index.
                gCompanyName = "" ' Set the company name to be loaded.
                ' The bar count is set to the maximum before the load. Both checks below read
                ' gBarsRequested after LoadHistDataArrays returns, so if it still holds 2500 they
                ' pass.
                gBarsRequested = 2500 ' Force Load of all bars on this form.
                gPeriod = GetTimeFrame(gSymbol)
                ' gE is reset to "0" before the load; any other value afterwards is treated as a
                ' load error for this symbol.
                gE = "0"
                LoadHistDataArrays()

                Section = " Skip Symbol if a historical data error was returned. "
                ' A failed load or a "skipped" symbol jumps to Label222, so BobCharts and
                ' MakeChart never run and nothing is added to the list.
                If gE <> "0" Or gSymbol = "skipped" Then
                    FileName = gSymbol + "," + gE + ","
                    GoTo Label222
                End If

                Section = " Skip Symbol if less than 50 bars were returned. "
                If gBarsRequested < 50 Then
                    FileName = gSymbol + ",Less than 50 bars,"
                    GoTo Label222
                End If

                Section = " Limit number of bars to 2500. "
                ' Keeps the bar count within the 2601-slot arrays after the 50-bar check.
                If gBarsRequested > 2500 Then gBarsRequested = 2500

                Section = " Passed Variables "


                Section = " Call BobCharts "
                gBobChartSaveGlobalTLArrays = False
                gBobChartFailed = False
                gBobChartSwingSize = gBobChartSwingSize : gBobChartBarsBack = gBobChartBarsBack : gBobChartLines = gBobChartLines
                gBobChartPercFromSupport = 0.0
                gBobChartPercFromResistance = 0.0
                gBobChartz = 1.0
                gBobChartCalledFrom = "PatChart"
                ' BobCharts writes the line and annotation files into tempdatap that TLPlot reads
                ' later. If it reports failure, the symbol is not charted.
                BobCharts()
                If gBobChartFailed Then GoTo Label222


                ' This inner Try means a MakeChart error is logged and the loop still reaches
                ' Label222.
                Try
                    Section = " Make the Chart. "
                    ' The symbol joins the list before MakeChart runs, so it stays listed even if
                    ' charting fails.
                    lstSymbols.Items.Add(gSymbol)

                    FoundCount = FoundCount + 1
                    MakeChart()
                Catch ex As Exception
                    gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
                    If gD = 1 Then MsgBox(gE)
                End Try

' Both skip paths land here. The "Scan Finished" text is written only on the last symbol and only
' when at least one symbol was charted; otherwise the label keeps its scanning text.
Label222:
                Section = " Dispaly the number of symbols charted after the scan finishes. "
                If j = gSymbolCount And FoundCount > 0 Then lblScanning.Text = "Scan Finished.      " + Trim(Str(FoundCount)) + " Found"
            Next

            Section = " Select the symbol. "
            ' Selecting the text lets the next symbol typed replace it directly.
            txtBobChartSymbol.SelectAll()

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)

        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------------
    Private Sub cmdRemoveSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveSymbol.Click

        Dim ThisSubName As String = "cmdRemoveSymbol_Click"
        Dim Section As String = "dims"

        Try
            Dim Index As Short

            ' A removed entry is followed by selecting the same position, which now holds the next
            ' entry, or the new last entry if the removed one was last. With five entries,
            ' removing index 4 leaves four and selects index 3. The change of selection raises
            ' lstSymbols_SelectedIndexChanged, which plots it.
            Index = lstSymbols.SelectedIndex
            lstSymbols.Items.RemoveAt(Index)

            ' An empty list leaves nothing to select or plot.
            If lstSymbols.Items.Count < 1 Then Exit Sub

            If Index <= lstSymbols.Items.Count - 1 Then
                lstSymbols.SelectedIndex = Index
                lstSymbols.SetSelected(Index, True)
            Else
                Index = lstSymbols.Items.Count - 1
                lstSymbols.SelectedIndex = Index
                lstSymbols.SetSelected(Index, True)
            End If

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------------
    Private Sub cmdNextSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextSymbol.Click

        Dim ThisSubName As String = "cmdNextSymbol_Click"
        Dim Section As String = "dims"

        Try
            Dim Index As Short

            ' With no selection, SelectedIndex is -1, so Next selects the first entry.
            Index = lstSymbols.SelectedIndex
            Index = Index + 1
            ' Setting a new index raises lstSymbols_SelectedIndexChanged, which plots it. At the end
            ' of the list the selection stays on the last item and raises no change event, so
            ' TLPlot redraws in that case.
            If Index <= lstSymbols.Items.Count - 1 Then
                lstSymbols.SelectedIndex = Index
                lstSymbols.SetSelected(Index, True)
            Else
                Index = lstSymbols.Items.Count - 1
                lstSymbols.SelectedIndex = Index
                lstSymbols.SetSelected(Index, True)
                gfSymbolManuallySelected = True
                TLPlot()
            End If

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub cmdClearSavedSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearSavedSymbols.Click

        Dim ThisSubName As String = "cmdClearSavedSymbols_Click"
        Dim Section As String = "dims"

        Try
            ' Deleting SavedSymbols.txt undoes every earlier cmdSaveSymbols_Click, since that
            ' handler only ever appends.
            Dim FileName As String = gAPF + "\output\SavedSymbols.txt"
            Dim DirName As String = Dir(FileName, FileAttribute.Normal)
            If DirName <> "" Then Kill(FileName)

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ' -------------------------------------------------------------------------------------------------------------
    Private Sub cmdSaveSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSymbols.Click

        Dim ThisSubName As String = "cmdSvaeSymbols_Click"
        Dim Section As String = "dims"
        Dim Outpt As Integer = 0

        Try
            FileClose(1)
            ' Append mode adds the current list to the end of SavedSymbols.txt, one symbol per
            ' line, without checking for entries already there.
            FileOpen(1, gAPF + "\output\SavedSymbols.txt", OpenMode.Append)
            For Outpt = 0 To lstSymbols.Items.Count - 1
                PrintLine(1, lstSymbols.Items(Outpt))
            Next

            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    ' --------------------------------------------------------------------------------------------------------------
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        Dim ThisSubName As String = "cmdHelp_Click"
        Dim Section As String = "dims"

        Try
            Dim WebAddress As String

            WebAddress = "http://renvoto.com/videos/MACD-Scan-Tools/MACD-Scan-Tools.htm"
            modPubSubs.ClickSound() ' Play a clicking sound.
            ' The help page address is fixed in code and opened through OpenFolderOrPage after a
            ' click sound.
            OpenFolderOrPage(WebAddress)

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Sub TLPlot()

        ' Check to see if a data file exists for the current symbol to plot.
        ' If so plot it for the user to see.

        ' The SYMBOL.csv file in the TEMPDATAP directory holds 7 header lines followed by the bar data.
        ' Each bar line holds the record number, date, bar time, open, high, low, close and volume.

        ' BobCharts creates top chart and bottom chart line files and an annotation .dat file
        ' in the TEMPDATAP directory.

        ' This subroutine reads the OHLCV data and plots the candlestick, OHLC or line chart
        ' and creates overlays from the data in the chart line and annotation files.

        ' In any file SYMBOL-TopChartLine-N.TXT or SYMBOL-BotChartLine-N.TXT
        ' the first line in the file is the name of the line.
        ' the second line is the line style: line, bar, column or dashed.
        ' the third line contains the color as an ARGB integer.
        ' The fourth and on contain one value per bar, most recent bar first.

        ' The SYMBOL.dat file holds one record per line with the record type in the first field.
        ' YMax, YMin, BottomChartYMax, BottomChartYMin   the value is in the third field.
        ' subhead                                        the x axis title is in the third field.
        ' charttext,color,text,bar,y,,,chartnumber
        ' line,color,linetype,x1,y1,x2,y2,chartnumber    linetype dashed plots a dashed line.

        Dim Fnt As New Font("Arial", 14, FontStyle.Bold)
        ' Counts the annotations added from the .dat file. Each one gets a unique name such as TA3
        ' or LA4 within a single plot, because Chart1.Annotations is cleared before they are
        ' added.
        Dim Annot As Integer = -1
        Dim LineName As String = ""

        ' Filled from index 1, one series per SYMBOL-BotChartLine-N.txt file found.
        Dim CRecords(0 To 20) As Series ' Bottom chart lines.
        Dim RC As Integer = 0
        Dim I, J, K As Integer

        Dim XMarker As Integer = 0 ' Current column in chart area being written on.
        Dim ChartBottomMargin As Integer = 80
        Dim ChartLeftMargin As Integer = 80
        Dim BottomMargin As Integer = 0

        Dim LogoWords As String = "none"
        Dim TALogo As String = "www.Gallanix.com"

        Dim AnChartNumber As Integer = 0
        Dim Category As String = "none"
        Dim Scale As Single = 1.0

        Dim TAText As String = ""

        Dim Ymax As Single = -1.0
        Dim Records As Integer = 0
        Dim ExtraLines As Integer = 0

        '----- Variables for Indicator Annotations ----------------------------------------------------------
        Dim AnXPos As Single = 0.0
        Dim AnYPos As Single = 0.0
        Dim AnYLabelXPos As Single = 0.0
        Dim AnYLabelYPos As Single = 0.0

        Dim AnotIndex As Integer = -1
        Dim ANName As String = ""
        Dim TANum As Integer = 0
        Dim LineType As String = "solid"

        ' ZZ holds the two X bar numbers and A the two Y values of a line annotation. A(0) also
        ' holds a text annotation's Y value.
        Dim ZZ(1) As Integer
        Dim A(1) As Single

        Dim DataRow As String = ""
        Dim FNt2 As New Font("Arial", 12, FontStyle.Regular)

        Dim LargeYMin As Single = 0.0
        ' The low tracker starts at 100000 and the high tracker at -1, so the first bar read
        ' replaces both.
        Dim LYmin As Single = 100000.0
        Dim SpareBarsInChart As Integer = 0
        Dim SpareBarsOnLeft As Integer = 0
        Dim Shift As Single = 1.0
        Dim NukXSize As Single = 10.0
        Dim Nukx As Single = 0.0

        Dim ExtraLineSeries As New Series ' Can add more, but this replaces one with the same name.

        '----- The following data line variables are read from the first 3 lines of the *.txt files and re-read for each line.-------------

        Dim Section As String = "dims"
        Dim FileSent As Boolean = False
        Dim LineColor As String = "255" ' Color value and points color
        Dim GraphLine As String = "MACD" ' line, bar, column or dashed
        Dim LineAbove As String = ""
        Dim ImageNumber As String = ""
        Dim ChartY As String = ""

        Dim Message1 As String
        Dim Message2 As String
        Dim Message3 As String
        Dim Message4 As String

        '------ End of Line Data Variables.

        Dim ThisSubName As String = "TLPlot"
        Dim FileName As String = ""
        Dim DirName As String = ""
        Dim BottomChartFooter As String = ""

        ' Scratch copies used while reversing the form arrays: XArray for the Long arrays, YArray
        ' for the Singles and BarTime for the strings.
        Dim XArray(2600) As Long
        Dim YArray(2600) As Single
        Dim BarTime(2600) As String

        Dim G1 As New Font("Arial", 14, FontStyle.Bold)

        Dim R1 As Integer = 0

        Dim myline As Series() = New Series(20) {} ' Top chart lines.
        Dim LabelFont As Integer = 0

        Dim G2 As New Font("Arial", 14, FontStyle.Bold)

        Dim LegendFont As New Font("Arial", 14, FontStyle.Bold)

        ' Each line file may hold at most 2510 values. AddMPTLine writes gfChartNumBars +
        ' gfMPTShift values, which stays within that bound because gfChartNumBars is capped at
        ' 2500 and the shift at 10. The MPT read also looks one value past the last.
        Dim AYPix(0 To 2500 + 10 + 1) As Single
        Dim RC1 As Integer
        Dim C As Integer

        Try
            Section = " Add the symbols to symbols found list. "
            ' The plotted symbol is added to RampForm1's found list only if it is not there
            ' already, so replots do not add duplicates.
            If RampForm1.lstSymbolsFound.Items.Contains(gSymbolToPlot) Then
            Else
                RampForm1.lstSymbolsFound.Items.Add(gSymbolToPlot)
            End If

            Section = " Open the Chart .CSV Data File. "
            ' The same encoded name is the base for the .csv, the .dat and every numbered line
            ' file in tempdatap.
            FileName = FileNameEncode(gSymbolToPlot)
            DirName = gAPF + "\tempdatap\" + FileName + ".csv"

            ' Without a .csv file the routine jumps to Label1234. The chart keeps whatever it
            ' showed before, and no image, email or delay follows.
            DirName = Dir(DirName, FileAttribute.Normal) : If DirName = "" Then GoTo Label1234

            FileClose(11)
            FileOpen(11, gAPF + "\tempdatap\" + FileName + ".csv", OpenMode.Input)

            Section = " Read the 7 header lines. "
            For RC = 1 To 7
                DataRow = LineInput(11) : J = InStr(1, DataRow, ",") : If J = 0 Then GoTo label999
                K = InStr(J + 1, DataRow, ",") : If K = 0 Or K < J Then GoTo label999
                DirName = Mid(DataRow, J + 1, K - J - 1)
                If RC = 1 Then Category = DirName
                If RC = 2 Then LogoWords = DirName
                If RC = 3 Then gfChartNumBars = Val(DirName)
                If RC = 4 And gRealTimeData = True Then BottomChartFooter = DirName
                If RC = 5 Then
                    gWebSite = DirName
                    If gWebSite = "" Then
                        GoToWebsiteToolStripMenuItem.Visible = False
                    Else
                        GoToWebsiteToolStripMenuItem.Visible = True
                    End If
                End If
            Next RC

            Section = " Read the Bar Data. "
            Records = 0
            Do Until EOF(11)
                ' Rows are stored from index 1 in file order, so index 1 holds the newest bar
                ' until the reversal below. A row needs eight comma-ended fields, record, date,
                ' time, open, high, low, close, volume, so a row without a comma after the volume
                ' fails and ends the plot.
                DataRow = LineInput(11) : Records = Records + 1

                Section = " Parce the record number. "
                ' The record number must not be empty (a comma at position 1 fails), but its value
                ' is not used.
                K = InStr(1, DataRow, ",") : If K > 1 Then DirName = Strings.Left(DataRow, K - 1) Else GoTo label999

                Section = " Parce cDates(i) in Update File. "
                J = K
                K = InStr(J + 1, DataRow, ",") : If K > J Then cDates(Records) = Val(Mid(DataRow, J + 1, K - J - 1)) Else GoTo label999

                Section = " Parce cBarTime(i) in Update File. "
                J = K
                K = InStr(J + 1, DataRow, ",") : If K > J Then cBarTime(Records) = Trim(Mid(DataRow, J + 1, K - J - 1)) Else GoTo label999

                Section = " Parce cO(i) in Update File. "
                J = K
                K = InStr(J + 1, DataRow, ",") : If K > J Then cO(Records) = Val(Mid(DataRow, J + 1, K - J - 1)) Else GoTo label999

                Section = " Parce cH(i) in Update File. "
                J = K
                K = InStr(J + 1, DataRow, ",")
                If K > J Then
                    cH(Records) = Val(Mid(DataRow, J + 1, K - J - 1))
                    If cH(Records) > Ymax Then Ymax = cH(Records)
                Else
                    GoTo label999
                End If

                Section = " Parce cl(i) in Update File. "
                J = K
                K = InStr(J + 1, DataRow, ",")
                If K > J Then
                    cL(Records) = Val(Mid(DataRow, J + 1, K - J - 1))
                    If cL(Records) < LYmin Then LYmin = cL(Records)
                Else
                    GoTo label999
                End If

                Section = " Parce cC(i) in Update File. "
                J = K
                K = InStr(J + 1, DataRow, ",") : If K > J Then cC(Records) = Val(Mid(DataRow, J + 1, K - J - 1)) Else GoTo label999

                Section = " Parce cvol(i) in Update File. "
                J = K
                K = InStr(J + 1, DataRow, ",") : If K > J Then cVol(Records) = Val(Mid(DataRow, J + 1, K - J - 1)) Else GoTo label999
            Loop
            FileClose(11)

            ' The count of rows read replaces the header's bar count, so the two cannot disagree
            ' later on.
            gfChartNumBars = Records ' This is the number of bars displayed on the chart.

            Section = " Handle the Highest High and Lowest Low. "
            gfMaxY = Ymax ' Max y for top chart, may be changed later for indicatiors.
            gfMinY = LYmin

            ' A successful read skips the label999 cleanup. A parse failure closes file 11 and
            ' leaves through Label1234 without drawing.
            GoTo Label234
label999:   FileClose(11)
            GoTo Label1234
Label234:

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)

        End Try

        ' Reverse the Date order in arrays for plotting.
        Try
            Section = " Define gfShift as the number of bars to add to the high end of the array for a blank space at the right of th charts. "
            ' Worked values: 90 bars give 5, 150 bars give 8, and 2500 bars give 138, which is
            ' held at 10.
            gfShift = Int(gfChartNumBars / 18.0) ' Incerease this number to add extra bars to the right end of the data so annotations can extend to the right.  
            If gfShift < 5.0 Then gfShift = 5.0
            If gfShift > 10 Then gfShift = 10.0

            Section = " Reverse the bar order so that bar(1) becomes bar(gfChartNumBars) "
            ' Each array is copied to scratch for indexes 0 to gfChartNumBars. Slots 1 through
            ' gfChartNumBars + gfShift + 1 are then cleared and refilled backwards. With 3 bars,
            ' R1 is 4, so new slot 1 gets old slot 3 and new slot 3 gets old slot 1. The cleared
            ' tail leaves zeros in the right margin instead of bars from a longer earlier symbol.
            R1 = gfChartNumBars + 1
            Array.Copy(cO, YArray, R1)
            Array.Clear(cO, 1, gfChartNumBars + gfShift + 1)
            For J = 1 To gfChartNumBars
                cO(J) = YArray(R1 - J)
            Next
            DirName = Str(YArray(1))
            FileName = Str(cO(1))
            Message1 = Str(YArray(gfChartNumBars))
            Message2 = Str(cO(gfChartNumBars))

            Array.Copy(cH, YArray, R1)
            Array.Clear(cH, 1, gfChartNumBars + gfShift + 1)
            For J = 1 To gfChartNumBars
                cH(J) = YArray(R1 - J)
            Next

            Array.Copy(cL, YArray, R1)
            Array.Clear(cL, 1, gfChartNumBars + gfShift + 1) ' Gap to be used for other data.
            For J = 1 To gfChartNumBars
                cL(J) = YArray(R1 - J)
            Next

            Array.Copy(cC, YArray, R1)
            Array.Clear(cC, 1, gfChartNumBars + gfShift + 1) ' Gap to be used for other data.
            For J = 1 To gfChartNumBars
                cC(J) = YArray(R1 - J)
            Next

            ' Dates and volumes go through the Long scratch array, and bar times through the
            ' string array, so each copy keeps its element type.
            Array.Copy(cDates, XArray, R1)
            Array.Clear(cDates, 1, gfChartNumBars + gfShift + 1)
            For J = 1 To gfChartNumBars
                cDates(J) = XArray(R1 - J)
            Next

            Array.Copy(cVol, XArray, R1)
            Array.Clear(cVol, 1, gfChartNumBars + gfShift + 1)
            For J = 1 To gfChartNumBars
                cVol(J) = XArray(R1 - J)
            Next

            Array.Copy(cBarTime, BarTime, R1)
            Array.Clear(cBarTime, 1, gfChartNumBars + gfShift + 1)
            For J = 1 To gfChartNumBars
                cBarTime(J) = BarTime(R1 - J)
            Next

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try
            Section = " Clear all chart areas and data series. "
            ' Areas and series are rebuilt from scratch on every plot. Titles and annotations are
            ' cleared further down for the same reason.
            Chart1.ChartAreas.Clear()
            Chart1.Series.Clear()

            Section = " Open and read the SYMBOL.dat file to find any passed YMin and YMax values. "
            gfBottomChartYMax = -10000.0 ' Default value that is replaced only if coming from a pattern form.
            gfBottomChartYMin = -10000.0 ' Default value that is replaced only if coming from a pattern form.
            Annot = 0

            FileName = FileNameEncode(gSymbolToPlot)
            DirName = gAPF + "\tempdatap\" + FileName + ".dat"
            DirName = Dir(DirName, FileAttribute.Normal) : If DirName = "" Then GoTo labelskipdatfile1
            FileClose(11)
            FileOpen(11, gAPF + "\tempdatap\" + FileName + ".dat", OpenMode.Input)

            ' This first pass over the .dat file takes only the axis limit records, because the
            ' axes must be set before the chart areas are built. The text and line records need
            ' those areas, so a second pass reads them later.
            Do Until EOF(11)
                DataRow = LineInput(11) : I = InStr(1, DataRow, ",")
                ' Lines without a comma cannot hold a record type and are skipped.
                If I = 0 Then Continue Do

                ' Get the data for this line number.
                LineName = ReturnCSVFieldValue(1, DataRow)

                Section = " Handle YMax Passed From Pattern Scan. "
                If LineName = "YMax" Then
                    FileName = ReturnCSVFieldValue(3, DataRow)
                    If FileName <> "" Then
                        Nukx = Val(FileName)
                        ' YMax and YMin can only widen the range found in the bars, never narrow
                        ' it, so passed values are always in view.
                        If Nukx > gfMaxY Then gfMaxY = Nukx
                    End If
                End If
                Section = " Handle YMin Passed From Pattern Scan. "
                If LineName = "YMin" Then
                    FileName = ReturnCSVFieldValue(3, DataRow)
                    If FileName <> "" Then
                        Nukx = Val(FileName)
                        If Nukx < gfMinY Then gfMinY = Nukx
                    End If
                End If

                Section = " Handle BottomChartYMax Passed From Pattern Scan. "
                If LineName = "BottomChartYMax" Then
                    FileName = ReturnCSVFieldValue(3, DataRow)
                    ' Unlike the top chart, the bottom limits are taken as given.
                    If FileName <> "" Then gfBottomChartYMax = Val(FileName)
                End If

                Section = " Handle BottomChartYMin Passed From Pattern Scan. "
                If LineName = "BottomChartYMin" Then
                    FileName = ReturnCSVFieldValue(3, DataRow)
                    If FileName <> "" Then gfBottomChartYMin = Val(FileName)
                End If
            Loop
            FileClose(11)
labelskipdatfile1:

            Section = " Create the Chart Title. "
            ' The logo words appear only when the second header field is longer than one
            ' character. For the coinmarketcap source, a symbol containing "~" is shown on its own
            ' and any other symbol is replaced by the logo words.
            If Len(LogoWords) > 1 Then
                If gDataSource = "coinmarketcap" Then
                    I = InStr(1, gSymbolToPlot, "~")
                    If I > 0 Then
                        ImageNumber = gSymbolToPlot
                    Else
                        ImageNumber = LogoWords
                    End If
                Else
                    ImageNumber = gSymbolToPlot + "     " + LogoWords
                End If
            Else
                ImageNumber = gSymbolToPlot
            End If
            ' Real-time data ends the title with the header footer; otherwise it ends with the
            ' newest bar's date.
            If gRealTimeData = True Then
                ImageNumber = ImageNumber + "    " + BottomChartFooter
            Else
                FileName = modPubSubs.DateMDYString(cDates(gfChartNumBars))
                ImageNumber = ImageNumber + "    " + FileName
            End If

            Section = " Remove the $$ from the front of Forex Symbols.  This causes a bug in the chart plugin to move the $$ to the end of the string. "
            ' For example, a title starting "$$EURUSD" becomes "Forex  EURUSD", with the two
            ' leading characters dropped.
            If Strings.Left(ImageNumber, 2) = "$$" Then
                ImageNumber = "Forex  " + Strings.Right(ImageNumber, Len(ImageNumber) - 2)
            End If

            Section = " Assign The Title Font. "
            Chart1.Titles.Clear()
            Chart1.Titles.Add(ImageNumber)
            Chart1.Titles(0).Font = G1
            ' Colors are stored as ARGB integers, which is why ColorSelector saves ToArgb values
            ' and this line uses FromArgb.
            Chart1.BackColor = Color.FromArgb(gChartDesktopColor)
            Chart1.ForeColor = Color.Black

            Section = " Is a bottom chart required? "
            gfShowBottomChart = False

            ' Only file 1 decides whether a bottom chart exists; a bottom line file numbered 2 to
            ' 20 on its own is never drawn.
            FileName = gAPF + "\tempdatap\" + FileNameEncode(gSymbolToPlot) + "-BotChartLine-1.txt"
            DirName = Dir(FileName, FileAttribute.Normal) : If DirName <> "" Then gfShowBottomChart = True

            Section = " ChartArea(0)   Price Chart Setup. "
            Chart1.ChartAreas.Add("Top")
            With Chart1.ChartAreas(0) ' Price area settings.
                .BackGradientStyle = GradientStyle.DiagonalLeft
                .BackColor = Color.FromArgb(gChartColor)
                .BorderColor = Color.Black

                Section = " Position the top chart area in X horizontal Direction. "
                ChartLeftMargin = 0 ' Points from left side of chart area to Y axis.
                ChartBottomMargin = 80
                ' InnerPlotPosition takes percentages of the chart area. ChartBottomMargin serves
                ' here as the right margin, and AnYPos holds the plot width. On a 1000 pixel
                ' chart, X is 0 and Width is (1000 - 0 - 80) / 1000 * 100 = 92, leaving room for
                ' the right-hand price labels.
                AnYLabelXPos = (ChartLeftMargin / Chart1.Width) * 100 ' Convert margin X to percent for X start.
                AnYPos = ((Chart1.Width - ChartLeftMargin - ChartBottomMargin) / Chart1.Width) * 100.0 ' Horizontal width as a percent of the chart area.
                .InnerPlotPosition.X = AnYLabelXPos
                .InnerPlotPosition.Width = AnYPos


                Section = " Position the top chart area in Y veritcle direction. "
                ' With a bottom chart, the top plot fills its whole area height and hides its date
                ' labels, which the bottom area shows instead. Without one, a 600 pixel chart
                ' gives a height of (600 - 80) / 600 * 100, about 86.7, leaving 80 pixels for the
                ' dates.
                If gfShowBottomChart Then
                    ChartBottomMargin = 0
                    BottomMargin = 0
                    AnYLabelYPos = (ChartBottomMargin / Chart1.Height) * 100 ' Convert margin Y to percent for Y start.
                    AnXPos = ((Chart1.Height - ChartBottomMargin - BottomMargin) / Chart1.Height) * 100.0 ' Vertical Height as a percent of the chart area.
                    .InnerPlotPosition.Y = AnYLabelYPos
                    .InnerPlotPosition.Height = AnXPos
                    .AxisX.LabelStyle.Enabled = False
                Else
                    ChartBottomMargin = 0
                    BottomMargin = 80
                    AnYLabelYPos = (ChartBottomMargin / Chart1.Height) * 100
                    AnXPos = ((Chart1.Height - ChartBottomMargin - BottomMargin) / Chart1.Height) * 100.0
                    .InnerPlotPosition.Y = AnYLabelYPos
                    .InnerPlotPosition.Height = AnXPos
                    .AxisX.Title = "Date"

                    Section = " Relabel the X axis with real dates."
                    I = Int(gfChartNumBars * 2 / 5)
                    For XMarker = (gfChartNumBars * 2) To (I - 1) Step (-I)
                        FileName = "|" + vbCrLf + modPubSubs.DateMDYString(cDates(XMarker / 2))
                        .AxisX.CustomLabels.Add(XMarker, 0, FileName)
                    Next
                End If

                Section = " Top X Chart axis Settings. "
                ' The X axis runs from 0 to the bar count plus gfShift, for example 0 to 105 for
                ' 100 bars, leaving the blank slots at the right.
                LabelFont = gfChartNumBars + gfShift
                .AxisX.Maximum = LabelFont
                .AxisX.Minimum = 0
                .AxisX.TitleFont = Fnt
                .AxisX.MajorGrid.Enabled = False
                .AxisX.MajorTickMark.Enabled = False
                .AxisX.LabelStyle.Font = G2

                Section = " Top Chart Y axis Settings. "
                ' Scale picks the label precision from the price range: a range of 12.3 gives 10,
                ' 0.5 gives 100 and 0.02 gives 1000. Ranges below 0.015 step through ever finer
                ' powers of ten.
                NukXSize = gfMaxY - gfMinY
                Scale = 100000000000.0
                If NukXSize >= 0.00000000015 Then Scale = 100000000000.0 ' Display 11 decimals for following 9 cases.
                If NukXSize >= 0.0000000015 Then Scale = 10000000000.0
                If NukXSize >= 0.000000015 Then Scale = 1000000000.0
                If NukXSize >= 0.00000015 Then Scale = 100000000.0
                If NukXSize >= 0.0000015 Then Scale = 10000000.0
                If NukXSize >= 0.000015 Then Scale = 1000000.0
                If NukXSize >= 0.00015 Then Scale = 100000.0
                If NukXSize >= 0.0015 Then Scale = 10000.0
                If NukXSize >= 0.015 Then Scale = 1000.0
                If NukXSize >= 0.3 Then Scale = 100.0
                If NukXSize >= 2.0 Then Scale = 10.0

                ' The minimum is rounded down to a 1/Scale step and the interval rounded up, so
                ' five intervals always reach past the high. With 47.83 to 59.2 and Scale 10: the
                ' minimum becomes 47.8, the interval is (59.2 - 47.8) / 5 = 2.28, raised to 2.3,
                ' and the maximum becomes 47.8 + 11.5 = 59.3.
                gfMinY = Int(Scale * gfMinY) / Scale
                Shift = (gfMaxY - gfMinY) / 5 'Interval Between Labels
                Shift = Int(Shift * Scale + 1) / Scale
                gfMaxY = gfMinY + 5 * Shift

                .AxisY.Minimum = gfMinY
                .AxisY.Maximum = gfMaxY

                ' The primary Y axis is switched off and the secondary one on, so the price labels
                ' sit on the right of the plot.
                Chart1.ChartAreas(0).AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.False : Chart1.ChartAreas(0).AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.True

                .AxisY2.Title = ""
                .AxisY2.Minimum = gfMinY
                .AxisY2.Maximum = gfMaxY
                .AxisY2.TitleFont = Fnt
                .AxisY2.MajorGrid.Enabled = False
                .AxisY2.LabelStyle.Font = LegendFont

                ' The label format shows as many decimals as the Scale step, falling back to four
                ' when no case matches.
                .AxisY2.LabelStyle.Format = "0.0000" ' Defult formatting allows all numbers right down to .1 to be displayed right.
                If Scale = 10000000000.0 Then .AxisY2.LabelStyle.Format = "0.0000000000"
                If Scale = 1000000000.0 Then .AxisY2.LabelStyle.Format = "0.000000000"
                If Scale = 100000000.0 Then .AxisY2.LabelStyle.Format = "0.00000000"
                If Scale = 10000000.0 Then .AxisY2.LabelStyle.Format = "0.0000000"
                If Scale = 1000000.0 Then .AxisY2.LabelStyle.Format = "0.000000"
                If Scale = 100000.0 Then .AxisY2.LabelStyle.Format = "0.00000"
                If Scale = 10000.0 Then .AxisY2.LabelStyle.Format = "0.0000"
                If Scale = 1000.0 Then .AxisY2.LabelStyle.Format = "0.000"
                If Scale = 100.0 Then .AxisY2.LabelStyle.Format = "0.00"
                If Scale = 10.0 Then .AxisY2.LabelStyle.Format = "0.00"
            End With

            Section = " ChartArea(1)   Bottom Chart Setup. "
            ' The bottom area uses the same horizontal position and width as the top area, so its
            ' bars line up under the price bars. It leaves 140 pixels of height for the date
            ' labels and the subhead title.
            If gfShowBottomChart Then

                Chart1.ChartAreas.Add("Bottom")

                With Chart1.ChartAreas(1)
                    .BackGradientStyle = GradientStyle.DiagonalLeft
                    .BackColor = Color.FromArgb(gChartColor)
                    .BorderColor = Color.Black

                    Section = " Position the bottom chart area in X horizontal direction. "
                    .InnerPlotPosition.X = AnYLabelXPos
                    .InnerPlotPosition.Width = AnYPos

                    Section = " Position the bottom chart area in Y verticle direction. "
                    ChartBottomMargin = 0
                    BottomMargin = 140 ' space for a bottom label
                    AnYLabelYPos = (ChartBottomMargin / Chart1.Height) * 100
                    AnXPos = ((Chart1.Height - ChartBottomMargin - BottomMargin) / Chart1.Height) * 100.0
                    .InnerPlotPosition.Y = AnYLabelYPos
                    .InnerPlotPosition.Height = AnXPos

                    Section = " bottom Chart X axis Settings. "
                    .AxisX.Title = "Date"
                    .AxisX.Minimum = 0
                    LabelFont = gfChartNumBars + gfShift
                    .AxisX.Maximum = LabelFont
                    .AxisX.TitleFont = Fnt
                    .AxisX.MajorGrid.Enabled = False
                    .AxisX.MajorTickMark.Enabled = False
                    .AxisX.LabelStyle.Font = G2

                    Section = " Relabel the X axis with real dates."
                    I = Int(gfChartNumBars * 2 / 5)
                    For XMarker = gfChartNumBars * 2 To (I - 1) Step (-I)
                        FileName = "|" + vbCrLf + modPubSubs.DateMDYString(cDates(XMarker / 2))
                        .AxisX.CustomLabels.Add(XMarker, 0, FileName)
                    Next

                    Section = " Bottom Chart Y axis Settings. "
                    Chart1.ChartAreas(1).AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.False : Chart1.ChartAreas(1).AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.True

                    ' The bottom Y2 axis shows only its title, without values or ticks. Its range
                    ' is fixed only when the .dat file supplied limits; otherwise the chart scales
                    ' it automatically.
                    .AxisY2.LabelStyle.Enabled = False
                    .AxisY2.Title = gBottomChartYLabel
                    .AxisY2.TitleFont = Fnt
                    .AxisY2.MajorGrid.Enabled = False
                    .AxisY2.TitleFont = Fnt
                    .AxisY2.MajorGrid.Enabled = False
                    .AxisY2.MajorTickMark.Enabled = False
                    .AxisY2.MinorTickMark.Enabled = False
                    If gfBottomChartYMax > -10000.0 Then .AxisY2.Maximum = gfBottomChartYMax
                    If gfBottomChartYMin > -10000.0 Then .AxisY2.Minimum = gfBottomChartYMin
                End With
            End If

            Section = " Add Ramp Logo as Annotation 0 "
            ' gLogoRotator switches between 1 and 2 on each plot, so the watermark text alternates
            ' between two fixed strings.
            If gLogoRotator = 1 Then TALogo = "www.Gallanix.com"
            If gLogoRotator = 2 Then TALogo = "Ramp Pattern Recognition Scanner"
            gLogoRotator = gLogoRotator + 1
            If gLogoRotator > 2 Then gLogoRotator = 1

            Chart1.Annotations.Clear()
            Nukx = UBound(cC)
            ' The watermark is placed away from the prices at mid-chart. If the middle bar's close
            ' is above the axis midpoint, it goes 10 percent up from the bottom; otherwise it goes
            ' at the top. With an axis of 40 to 60 and a middle close of 55, Y is 42. X is 40
            ' percent of the bar count, for example 40 for 100 bars.
            If cC(gfChartNumBars / 2) > ((gfMaxY + gfMinY) / 2) Then LargeYMin = gfMinY + (gfMaxY - gfMinY) * 0.1
            If cC(gfChartNumBars / 2) <= ((gfMaxY + gfMinY) / 2) Then LargeYMin = gfMaxY
            Dim TextA3 As New TextAnnotation()
            With TextA3
                .AxisX = Chart1.ChartAreas(0).AxisX
                .AxisY = Chart1.ChartAreas(0).AxisY
                .Name = "TALogo"
                .Text = TALogo
                .X = Int(0.8 * (gfChartNumBars / 2))
                .Y = LargeYMin
                .Font = FNt2
                .ForeColor = Color.Gray
            End With
            Chart1.Annotations.Add(TextA3)

            Section = " Add the OHLC data Series(0). "
            ' The chart type follows whichever radio button is checked on RampForm1. The series
            ' name changes with it.
            If RampForm1.radCandlestickChart.Checked Then
                ExtraLineSeries.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Candlestick
                ExtraLineSeries.Name = "Candles"
            End If

            If RampForm1.radOHLCChart.Checked = True Then
                ExtraLineSeries.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Stock
                ExtraLineSeries.Name = "OHLC"
            End If

            If RampForm1.radLineChart.Checked = True Then
                ExtraLineSeries.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                ExtraLineSeries.Name = "Price Line"
            End If

            For XMarker = 1 To gfChartNumBars
                ' Each point carries high, low, open and close, the Y value order that the Stock
                ' and Candlestick chart types read. The points get no X value, so the chart spaces
                ' them by position, placing bar k at X = k. This matches the 0 to n + gfShift axis
                ' and the cDates lookup in Chart1_MouseMove.
                ExtraLineSeries.Points.Add(New Double() {cH(XMarker), cL(XMarker), cO(XMarker), cC(XMarker)})
                ' Points are zero based while bars start at 1, hence XMarker - 1. The up and down
                ' custom colors take the stored ARGB values chosen in ColorSelector.
                ExtraLineSeries.Points(XMarker - 1).Item("PriceUpColor") = gCandleUpColor
                ExtraLineSeries.Points(XMarker - 1).Item("PriceDownColor") = gCandleDownColor
                ExtraLineSeries.Points(XMarker - 1).Color = Color.Black
                ExtraLineSeries.Points(XMarker - 1).BorderColor = Color.Black

            Next
            Chart1.Series.Add(ExtraLineSeries)

            Section = " Add the top chart standard indicators like MPT and MAs not from scanners. "
            ' AddMPTLine writes a new TopChartLine file each time it runs. A list click, a color
            ' change and Next on the last symbol set gfSymbolManuallySelected so a replot reuses
            ' the MPT file already written and does not stack another copy. MPT is computed from
            ' the loaded prices, which are gSymbol's, so a redraw of another symbol reuses its own
            ' file too. The call must come before the top line loop below so its file is read in
            ' the same pass.
            If gfSymbolManuallySelected = False And gSymbolToPlot = gSymbol Then
                If gShowMPT = True Then AddMPTLine()
            End If

            Section = " Add the top chart extra lines from Scanner. "
            ' Line files numbered 1 to 100 are tried one by one. Continue For skips a missing
            ' number instead of ending the search, so gaps in the numbering are allowed.
            For RC1 = 1 To 100

                DirName = gAPF + "\tempdatap\" + FileNameEncode(gSymbolToPlot) + "-TopChartLine-" + Trim(Str(RC1)) + ".txt"
                FileName = Dir(DirName, FileAttribute.Normal) : If FileName = "" Then Continue For

                Section = " Open top chart extra line data file. "
                FileClose(1) : FileOpen(1, DirName, OpenMode.Input)

                Section = " Read the top chart extra line headings. "
                ' The three header lines are the series name, the style and the ARGB color. The
                ' style is lower-cased so that "Line" and "LINE" also match.
                LineName = LineInput(1) : GraphLine = LCase(LineInput(1)) : LineColor = LineInput(1)


                Section = " Apply the top chart extra lines styles. "
                myline(RC1) = New Series
                myline(RC1).Name = LineName
                If GraphLine = "line" Then myline(RC1).ChartType = SeriesChartType.Line
                If GraphLine = "bar" Then myline(RC1).ChartType = SeriesChartType.Bar
                If GraphLine = "dashed" Then
                    myline(RC1).BorderDashStyle = ChartDashStyle.Dash
                    myline(RC1).BorderWidth = 2
                    myline(RC1).ChartType = SeriesChartType.StepLine
                End If

                Section = " Set all point colors to transparent. "
                ' The series itself is transparent and each point gets its own color, so any point
                ' left uncolored is invisible. The code below uses that to hide zero padding and
                ' gaps.
                myline(RC1).Color = System.Drawing.Color.Transparent


                Section = " Read top chart extra line points. "
                ExtraLines = 0
                ' Values are stored from AYPix(1), newest first as the file holds them. Each text
                ' line is converted to Single on assignment.
                Do Until EOF(1)
                    LineAbove = LineInput(1)
                    ExtraLines = ExtraLines + 1
                    AYPix(ExtraLines) = LineAbove
                Loop
                FileClose(1)

                Section = " Are there too many bars to fit the chart? "
                ' SpareBarsInChart is how many more values the file holds than there are bars. A
                ' negative result means there are too few values.
                SpareBarsInChart = ExtraLines - gfChartNumBars

                Section = " Reverse order where there are too many points,  Add values starting at far left. "
                If LineName <> "MPT" Then
                    ' Only the newest gfChartNumBars values are used, added from oldest to newest
                    ' so that they run left to right. A 105-value file on 100 bars has 5 spare
                    ' values; Records then runs from 100 down to 1, and the 5 oldest values are
                    ' dropped.
                    If SpareBarsInChart >= 0 Then
                        XMarker = -1
                        For Records = ExtraLines - SpareBarsInChart To 1 Step -1
                            XMarker = XMarker + 1
                            myline(RC1).Points.Add(New Double() {AYPix(Records)})
                            myline(RC1).Points(XMarker).Color = Color.FromArgb(LineColor)
                        Next
                    End If
                Else
                    If SpareBarsInChart >= 0 Then
                        XMarker = -1
                        ' The MPT file holds gfMPTShift more values than there are bars, so this
                        ' loop starts that many values higher and the line runs into the blank
                        ' right margin. With 100 bars and a shift of 5, 105 points are added. A
                        ' point is colored only when it and the value plotted just before it are
                        ' both above zero, so zeros leave gaps.
                        For Records = ExtraLines - SpareBarsInChart + gfMPTShift To 1 Step -1
                            XMarker = XMarker + 1
                            myline(RC1).Points.Add(New Double() {AYPix(Records)})
                            If AYPix(Records) > 0 And AYPix(Records + 1) > 0 Then myline(RC1).Points(XMarker).Color = Color.FromArgb(LineColor)
                        Next
                    End If
                End If

                Section = " Duplicate Line Names or Top Chart - Too few bars.  Fill zero values on left where data is missing. "
                ' A file with too few values gets transparent zero points on the left until it
                ' reaches the bar count, for example 20 zeros before an 80-value file on 100 bars.
                ' The oldest real value also stays uncolored, so no segment climbs from zero.
                If SpareBarsInChart < 0 Then
                    XMarker = -1
                    SpareBarsOnLeft = -1 * SpareBarsInChart
                    For Records = 1 To SpareBarsOnLeft
                        XMarker = XMarker + 1
                        myline(RC1).Points.Add(New Double() {0}) ' Add a 0 value on left for each missing value because there are too few bars.
                    Next
                    For Records = ExtraLines To 1 Step -1
                        XMarker = XMarker + 1
                        myline(RC1).Points.Add(New Double() {AYPix(Records)})
                        If Records < ExtraLines Then myline(RC1).Points(XMarker).Color = Color.FromArgb(LineColor)
                    Next
                End If

                ' Series are tied to chart areas by name, which is why the areas were added as
                ' "Top" and "Bottom".
                myline(RC1).ChartArea = "Top"
                Chart1.Series.Add(myline(RC1)) ' Add the line to the top chart area.
            Next


            Section = " Add the bottom chart lines. "
            If gfShowBottomChart = True Then
                ' Bottom files follow the same three-line header and reversal rules as the top
                ' files. Their styles are line, column or dashed, and there is no MPT case.
                For J = 1 To 20 ' Bottom chart indicators can be 1 to 20 lines.
                    DirName = gAPF + "\tempdatap\" + FileNameEncode(gSymbolToPlot) + "-BotChartLine-" + Trim(Str(J)) + ".txt"
                    FileName = Dir(DirName, FileAttribute.Normal) : If FileName = "" Then Continue For

                    Section = " Open bottom chart extra line data file. "
                    FileClose(1) : FileOpen(1, DirName, OpenMode.Input)

                    Section = " Read the bottom chart extra line headings. "
                    LineName = LineInput(1) : GraphLine = LCase(LineInput(1)) : LineColor = LineInput(1)


                    Section = " Apply the bottom chart lines styles. "
                    CRecords(J) = New Series
                    CRecords(J).Name = LineName
                    If GraphLine = "line" Then CRecords(J).ChartType = SeriesChartType.Line
                    If GraphLine = "column" Then CRecords(J).ChartType = SeriesChartType.Column
                    If GraphLine = "dashed" Then
                        CRecords(J).BorderDashStyle = ChartDashStyle.Dash
                        CRecords(J).BorderWidth = 2
                        CRecords(J).ChartType = SeriesChartType.StepLine
                    End If


                    Section = " Set all point colors to transparent. "
                    CRecords(J).Color = System.Drawing.Color.Transparent

                    Section = " Read bottom chart line points. "
                    ExtraLines = 0
                    Do Until EOF(1)
                        LineAbove = LineInput(1)
                        ExtraLines = ExtraLines + 1
                        AYPix(ExtraLines) = LineAbove
                    Loop
                    FileClose(1)

                    Section = " Invert and shift the extra line points for plotting. "
                    SpareBarsInChart = ExtraLines - gfChartNumBars

                    Section = " Too many points,  Add values starting at PointBars - (extra bars) "
                    If SpareBarsInChart >= 0 Then
                        XMarker = -1
                        For Records = ExtraLines - SpareBarsInChart To 1 Step -1
                            XMarker = XMarker + 1
                            CRecords(J).Points.Add(New Double() {AYPix(Records)})
                            CRecords(J).Points(XMarker).Color = Color.FromArgb(LineColor)
                        Next
                    End If

                    Section = " Duplicate Line Names or Bottom Chart - Too few bars in bottom chart line.  Fill zero values on left where data is missing. "
                    If SpareBarsInChart < 0 Then
                        XMarker = -1
                        SpareBarsOnLeft = -1 * SpareBarsInChart
                        For Records = 1 To SpareBarsOnLeft
                            XMarker = XMarker + 1
                            CRecords(J).Points.Add(New Double() {"0"}) ' Add a 0 value on left for each missing value because there are too few bars.
                        Next
                        For Records = ExtraLines To 1 Step -1
                            XMarker = XMarker + 1
                            CRecords(J).Points.Add(New Double() {AYPix(Records)})
                            If Records < ExtraLines Then CRecords(J).Points(XMarker).Color = Color.FromArgb(LineColor)
                        Next
                    End If


                    CRecords(J).ChartArea = "Bottom"
                    Chart1.Series.Add(CRecords(J))
                Next
            End If


            '---------------------------------------- ANNOTATIONS -------------------------------------------------------
            Section = " Open and read the annotation .dat file. "
            ' This second pass over the .dat file takes only subhead, charttext and line records;
            ' the axis limit records were used in the first pass.
            Annot = 0

            FileName = FileNameEncode(gSymbolToPlot)
            DirName = gAPF + "\tempdatap\" + FileName + ".dat"
            DirName = Dir(DirName, FileAttribute.Normal) : If DirName = "" Then GoTo labelskipdatfile2
            FileClose(11)
            FileOpen(11, gAPF + "\tempdatap\" + FileName + ".dat", OpenMode.Input)

            Do Until EOF(11)
                DataRow = LineInput(11) : I = InStr(1, DataRow, ",")
                If I = 0 Then Continue Do

                LineName = ReturnCSVFieldValue(1, DataRow)

                Section = " Handle subhead Annotation. "
                If LineName = "subhead" Then
                    FileName = ReturnCSVFieldValue(3, DataRow)  ' FileName is the Period String Variable in this case
                    ' Historical data gets gTimePerBar appended to the period text. The title goes
                    ' on the bottom area when there is one, because the top area's date labels are
                    ' hidden in that layout.
                    If gRealTimeData = False Then FileName = FileName + ",  " + gTimePerBar
                    If gfShowBottomChart = True Then
                        Chart1.ChartAreas(1).AxisX.Title = FileName
                    Else
                        Chart1.ChartAreas(0).AxisX.Title = FileName
                    End If

                End If

                Section = " Handle Text Annotations. "
                ' charttext fields: 2 is the ARGB color, 3 the text, 4 the bar number, 5 the Y
                ' value and 8 the chart area index (0 top, 1 bottom). Rows with empty text are
                ' skipped.
                If LineName = "charttext" Then
                    FileName = ReturnCSVFieldValue(3, DataRow)
                    If FileName <> "" Then
                        Annot = Annot + 1 : AnotIndex = Annot
                        Message1 = ReturnCSVFieldValue(2, DataRow)
                        TAText = ReturnCSVFieldValue(3, DataRow)
                        TANum = Val(ReturnCSVFieldValue(4, DataRow))
                        A(0) = Val(ReturnCSVFieldValue(5, DataRow))
                        AnChartNumber = Val(ReturnCSVFieldValue(8, DataRow))
                        AddTextAnnotion(AnotIndex, TANum, A(0), TAText, Message1, AnChartNumber)
                    End If
                End If
                Section = " Handle Line Annotations. "
                ' line fields: 2 is the ARGB color, 3 the line type, 4 and 5 the first bar and Y
                ' value, 6 and 7 the second, and 8 the chart area index. ANName carries the color
                ' into the LAcolor parameter, and LineType goes into LAtext.
                If LineName = "line" Then
                    FileName = ReturnCSVFieldValue(4, DataRow) 'LineX1
                    If FileName <> "" Then
                        Annot = Annot + 1 : AnotIndex = Annot
                        ANName = ReturnCSVFieldValue(2, DataRow)
                        LineType = ReturnCSVFieldValue(3, DataRow)
                        ZZ(0) = Val(ReturnCSVFieldValue(4, DataRow))
                        A(0) = Val(ReturnCSVFieldValue(5, DataRow))
                        ZZ(1) = Val(ReturnCSVFieldValue(6, DataRow))
                        A(1) = Val(ReturnCSVFieldValue(7, DataRow))
                        AnChartNumber = Val(ReturnCSVFieldValue(8, DataRow))
                        AddLineAnnotations(AnotIndex, ZZ(0), A(0), ZZ(1), A(1), LineType, ANName, AnChartNumber)
                    End If
                End If
            Loop

            FileClose(11)
labelskipdatfile2:

            Section = " Turn on the Zoom Feature. "
            ' Zoom by dragging is enabled only on the top area. Chart1_MouseUp copies the
            ' resulting X view onto the bottom area.
            Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True

            Section = " Remove the legends. "
            For C = 0 To Chart1.Legends.Count - 1
                Chart1.Legends.RemoveAt(C)
            Next C

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try
            Section = " Create the scaled jpeg image. "

            Section = " Define the source image. "
            ' DrawToBitmap renders the chart as it is on screen. The result is saved as
            ' SourceImage.jpeg with the path separator swapped for the platform's own.
            Dim bitMap1 As New Bitmap(Chart1.Width, Chart1.Height)
            Chart1.DrawToBitmap(bitMap1, Chart1.DisplayRectangle)
            bitMap1.Save(Replace(gAPF + "\SourceImage.jpeg", "\", IO.Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Jpeg)

            Section = " Define the image file name and text. "
            If gRealTimeData = False Then
                ' The image name is built from the symbol, the top area's X title and either the
                ' newest date or the real-time footer, and the same text becomes the email subject
                ' and message.
                FileName = gSymbolToPlot + " " + Chart1.ChartAreas(0).AxisX.Title + " " + modPubSubs.DateMDYString(cDates(gfChartNumBars))
                Message2 = gSymbolToPlot + " " + Chart1.ChartAreas(0).AxisX.Title + " " + modPubSubs.DateMDYString(cDates(gfChartNumBars))
            Else
                FileName = gSymbolToPlot + " " + Chart1.ChartAreas(0).AxisX.Title + " " + BottomChartFooter
                Message2 = gSymbolToPlot + " " + Chart1.ChartAreas(0).AxisX.Title + " " + BottomChartFooter
            End If
            LineColor = UrlEncode(FileName)
            ' After UrlEncode, replacing "--" twice turns runs of up to four hyphens into one:
            ' "----" becomes "--" and then "-".
            ChartY = Replace(LineColor, "--", "-")
            gImageFileName = Replace(ChartY, "--", "-")
            gImageFileName = gImageFileName + ".jpeg"
            gEmailMessage = Message2 : gEmailSubject = Message2

            If LCase(gUserName) = "chartadmin" Then
                Section = " Save the image for image-host.example "
                FileName = gAPF + "\SourceImage.jpeg" : LineColor = "C:\Inetpub\vhosts\dataserver.example\NetData1\BobCharts\" + gSymbol + ".jpeg"
                FileCopy(FileName, LineColor)
            End If

            Section = " Save the image for the user. "
            FileName = gAPF + "\SourceImage.jpeg"
            LineColor = gAPF + "\Chart-Images\" + gImageFileName
            ' Each plot copies the image into Chart-Images under its encoded name, so plotting the
            ' same symbol, title and date again replaces the earlier file.
            FileCopy(FileName, LineColor)

            Section = " Call SubCreateHTMLOutput to Create Web View HTML File. "
            ' The HTML view is built only when gShowWebBrowser is set.
            If gShowWebBrowser Then CreateHTMLOutput()

            Section = " Is an Email Alert Requested. "
            If gSendEmailAlerts Then

                Section = " Defined the Email Image ID. "
                ' The image ID is the message cut just after the word "bars", with commas removed.
                ' "ABC 250 bars, Daily" gives "ABC 250 bars". If "bars" is missing, InStr returns
                ' 0 and the ID is the first three characters.
                I = InStr(1, Message2, "bars") + 3
                FileName = Strings.Left(Message2, I)
                Message3 = Replace(FileName, ",", "")

                Section = " Has this image already been sent in this run. "
                ' Here True means "not sent yet". It turns False if the ID already appears in
                ' ImageIDs.txt.
                FileSent = True
                FileName = gAPF + "\ImageIDs.txt"
                DirName = Dir(FileName, FileAttribute.Normal)
                If DirName <> "" Then

                    FileClose(1)
                    FileOpen(1, FileName, OpenMode.Input)
                    Do Until EOF(1)
                        DataRow = LineInput(1)
                        If Trim(DataRow) = Trim(Message3) Then
                            Section = " This message has already been sent. "
                            FileSent = False
                        End If
                    Loop


                    FileClose(1)
                End If
            End If

            Section = " Send email alert. "
            ' FileSent starts False and only the alert branch above sets it, so nothing is sent
            ' unless gSendEmailAlerts is on.
            If FileSent = True Then
                gEmailSubject = Message2 : gEmailMessage = Message2
                gEmailAttachmentFileName = gAPF + "\Chart-Images\" + gImageFileName
                SendMessage()

                Section = " Record the message ID. "
                FileName = gAPF + "\ImageIDs.txt"
                FileClose(1)
                FileOpen(1, FileName, OpenMode.Append)
                ' The ID is appended after sending so that later plots of the same chart find it
                ' and do not send it again.
                PrintLine(1, Message3)
                FileClose(1)
            End If

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Slow Down and Speed Up 

        Section = " Slow Down and Speed Up "
        Try
            ' This pause is what the slow down and speed up buttons adjust; it holds the plot on
            ' screen between charts.
            If gDelay > 0 Then WaitMils(gDelay * 1000)
        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

' Every path ends here, including the early exits for a missing or unreadable .csv file, so the
' manual-selection flag is always cleared for the next plot.
Label1234:
        gfSymbolManuallySelected = False

    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub lstSymbols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSymbols.SelectedIndexChanged

        Dim ThisSubName As String = "lstSymbols_SelectedIndexChanged"
        Dim Section As String = "dims"
        Dim SymbolToPlot As String = ""

        Try
            modPubSubs.ClickSound() ' Play a clicking sound.
            ' Shows the position as, for example, "3 of 7".
            lblScanning.Text = Trim(Str(lstSymbols.SelectedIndex + 1)) + " of " + Trim(Str(lstSymbols.Items.Count))
            SymbolToPlot = lstSymbols.Items(lstSymbols.SelectedIndex)
            gSymbolToPlot = SymbolToPlot
            ' Marking the plot as manual makes TLPlot reuse the MPT file written on the first plot
            ' instead of writing another.
            gfSymbolManuallySelected = True

            TLPlot() ' Find and display the data file for the symbol clicked in the list box.

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Sub ColorSelector()
        Dim ThisSubName As String = "ColorSelector"
        Dim Section As String = "dims"
        Dim FileName As String = ""

        Try
            modPubSubs.ClickSound() ' Play a clicking sound.

            ' gfAreaToColor, set by the menu handlers below, selects which stored color the dialog
            ' edits. The dialog opens on the current color, and Cancel leaves it unchanged.
            If gfAreaToColor = "gChartColor" Then
                ColorDialog1.Color = Color.FromArgb(gChartColor)
                If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    gChartColor = ColorDialog1.Color.ToArgb()
                End If
            End If

            If gfAreaToColor = "gChartDesktopColor" Then
                ColorDialog1.Color = Color.FromArgb(gChartDesktopColor)
                If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    gChartDesktopColor = ColorDialog1.Color.ToArgb()
                    ' The coordinate readout's background follows the chart border color so that
                    ' it blends in.
                    lblXY.BackColor = ColorDialog1.Color
                End If
            End If

            If gfAreaToColor = "gCandleUpColor" Then
                ColorDialog1.Color = Color.FromArgb(gCandleUpColor)
                If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    gCandleUpColor = ColorDialog1.Color.ToArgb()
                End If
            End If

            If gfAreaToColor = "gCandleDownColor" Then
                ColorDialog1.Color = Color.FromArgb(gCandleDownColor)
                If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    gCandleDownColor = ColorDialog1.Color.ToArgb()
                End If
            End If

            ' The chart is redrawn with the new colors, marked as manual so that no second MPT
            ' file is written.
            gfSymbolManuallySelected = True
            TLPlot()

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    Private Sub ResetDefaultColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetDefaultColorsToolStripMenuItem.Click
        Dim ThisSubName As String = "ColorSelector"
        Dim Section As String = "dims"
        Dim FileName As String = ""


        Try
            modPubSubs.ClickSound() ' Play a clicking sound.

            ' Fixed ARGB defaults are restored, and the chart is replotted with them.
            gChartColor = -5384490
            gChartDesktopColor = -1447993
            gCandleUpColor = -1
            gCandleDownColor = -9868951
            lblXY.BackColor = System.Drawing.Color.FromArgb(gChartDesktopColor)

            gfSymbolManuallySelected = True
            TLPlot()

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub ChartColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartColorToolStripMenuItem.Click
        ' Each color menu item only names its target in gfAreaToColor; ColorSelector does the
        ' dialog and the replot.
        gfAreaToColor = "gChartColor"
        ColorSelector()
    End Sub

    Private Sub ChartBoarderColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartBoarderColorToolStripMenuItem.Click
        gfAreaToColor = "gChartDesktopColor"
        ColorSelector()
    End Sub

    Private Sub CandlestickUpColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CandlestickUpColorToolStripMenuItem.Click
        gfAreaToColor = "gCandleUpColor"
        ColorSelector()
    End Sub

    Private Sub CandlestickDownColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CandlestickDownColorToolStripMenuItem.Click
        gfAreaToColor = "gCandleDownColor"
        ColorSelector()
    End Sub

    Private Sub Chart1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseMove
        Dim PriceAtX As Double = 0.0
        Dim PriceAtY As Double = 0.0

        Dim ThisSubName As String = "Chart1_MouseMove"
        Dim Section As String = "dims"
        Dim TopA, BottomA, LeftA, RightA As Single
        Dim Temp As String = ""
        Dim CurrentTime As Date = Now()

        Dim DateNum As Long = 0
        Dim FileName As String = ""

        Try

            Section = " Get the current cursor X and Y location. "
            ' PixelPositionToValue converts the mouse pixel into axis units, so X is a bar
            ' position and Y a price on the top area.
            PriceAtX = Chart1.ChartAreas(0).AxisX.PixelPositionToValue(e.Location.X) ' Index the number that was rounded down if + 0.5
            PriceAtY = Chart1.ChartAreas(0).AxisY.PixelPositionToValue(e.Location.Y)

            ' Despite their names, TopA and BottomA hold the X axis minimum and maximum, and LeftA
            ' and RightA the Y axis limits. The readout is shown only inside that box.
            TopA = Chart1.ChartAreas(0).AxisX.Minimum
            BottomA = Chart1.ChartAreas(0).AxisX.Maximum
            LeftA = Chart1.ChartAreas(0).AxisY.Minimum
            RightA = Chart1.ChartAreas(0).AxisY.Maximum

            If PriceAtX >= TopA And PriceAtX <= BottomA And PriceAtY >= LeftA And PriceAtY <= RightA Then
                gfMouseInPriceChart = True

                Section = " Position and Display the Axis Values at the Bottom Right. "
                lblXY.Left = Chart1.Left + Chart1.Width - lblXY.Width
                lblXY.Top = Chart1.Top + Chart1.Height - lblXY.Height
                lblXY.Visible = True

                ' Adding 0.5 before Int rounds to the nearest bar: X 41.6 reads the date of bar
                ' 42. The bar time lookup below truncates instead, so 41.6 reads the time of bar
                ' 41.
                DateNum = cDates(Int(PriceAtX + 0.5))
                Temp = DateMDYString(Trim(Str(DateNum)))
                If gRealTimeData Then
                    If cBarTime(Int(PriceAtX)) <> "12:00:00 AM" Then
                        Temp = Temp + "   " + cBarTime(Int(PriceAtX))
                    End If
                End If
                ' The price is shown with ten decimals whatever the axis format is.
                lblXY.Text = Temp + "  " + Format(PriceAtY, "0.0000000000")

                ' With crosshairs on, the 10 ms timer takes over drawing them until the mouse
                ' leaves the plot.
                If gCrosshairs = 1 Then
                    TimerCrosshair.Interval = 10
                    TimerCrosshair.Enabled = True
                End If

            Else
                gfMouseInPriceChart = False
                lblXY.Visible = False

            End If


        Catch ex As Exception
            ' This catch records gE but shows no message box, even when gD is 1.
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
        End Try
    End Sub

    ' Called from TLPlot. This sub flows the indicator text annotations in the .dat file out to the chart.
    Private Sub AddTextAnnotion(ByVal TAindex As Integer, ByVal TAx As Integer, ByVal TAy As Single, ByVal TAtext As String, ByVal TAcolor As String, ByVal ChartNumber As Integer)

        ' Tx in entered as a Bar Number from 1 to NumBars on the screen.
        ' Ty is y axis price level.
        Dim ThisSubName As String = "AddTextAnnotion"
        Dim Section As String = "dims"
        Dim LineName As String = ""


        Dim G1 As New Font("Arial", 12, FontStyle.Regular)
        Dim ExtraLines As String = ""
        Dim TextA As New TextAnnotation()
        Dim XPoint As Integer = 0

        Try
            Section = " Adjust the x value for the reversed axis. "
            ' The bar number is subtracted from gfChartNumBars, so with 100 bars, 0 lands on X 100
            ' (the newest bar) and 10 on X 90.
            XPoint = gfChartNumBars - TAx

            Section = " Add text anotation. "
            LineName = "TA" + Trim(Str(TAindex))
            With TextA
                ' ChartNumber indexes Chart1.ChartAreas directly, so 1 needs the bottom area that
                ' only exists when gfShowBottomChart is True.
                .AxisX = Chart1.ChartAreas(ChartNumber).AxisX
                .AxisY = Chart1.ChartAreas(ChartNumber).AxisY
                .Name = LineName
                .Text = TAtext
                ' XPoint goes through Trim as text and is converted back to a number for X.
                .X = Trim(XPoint)
                .Y = TAy
                .Font = G1
                ' The color text is converted to an integer for FromArgb, so the .dat field must
                ' hold a numeric ARGB value.
                .ForeColor = Color.FromArgb(TAcolor)
            End With
            Chart1.Annotations.Add(TextA)

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub AddLineAnnotations(ByVal LAindex As Integer, ByVal LAx1 As Integer, ByVal LAy1 As Single, ByVal LAx2 As Integer, ByVal LAy2 As Single, ByVal LAtext As String, ByVal LAcolor As String, ByVal ChartNumber As Integer)

        Dim ThisSubName As String = "AddLineAnnotations"
        Dim Section As String = "dims"

        Dim AnnotNum As Integer = 0
        Dim AnnotDist As Double = 0.0
        Dim TAX1 As Integer = 0
        Dim TAX2 As Integer = 0
        Dim dp1 As New DataPoint() ' coordinates are specified as a VB point first.
        Dim dp2 As New DataPoint()
        Dim LineName As String = ""

        Try
            Section = " Adjust the x values for the reversed axis. "
            ' Line ends use gfChartNumBars - x + 1, one more than text annotations use. With 100
            ' bars, bar 1 lands on X 100 and bar 50 on X 51.
            TAX1 = gfChartNumBars - LAx1 + 1
            TAX2 = gfChartNumBars - LAx2 + 1

            Section = " Define the two end points as VB Points. "
            dp1.SetValueXY(TAX1, LAy1)
            dp2.SetValueXY(TAX2, LAy2)


            Section = " Assign the line annotation attributes. "
            LineName = "LA" + Trim(Str(LAindex))
            Dim LineA As New LineAnnotation
            With LineA
                .AxisX = Chart1.ChartAreas(ChartNumber).AxisX
                .AxisY = Chart1.ChartAreas(ChartNumber).AxisY
                .Name = LineName
                ' With IsSizeAlwaysRelative False, Width and Height are in axis units, so the line
                ' starts at the first point and ends at the second. From (100, 10) to (51, 12),
                ' Width is -49 and Height is 2.
                .X = dp1.XValue
                .Y = dp1.YValues(0)
                .Width = dp2.XValue - dp1.XValue
                .Height = dp2.YValues(0) - dp1.YValues(0)
                .IsSizeAlwaysRelative = False
                .LineWidth = 1
                .LineColor = Color.FromArgb(LAcolor)
                ' Only the type "dashed" gives a dashed line; any other text gives a solid one.
                If LAtext = "dashed" Then
                    .LineDashStyle = ChartDashStyle.Dash
                Else
                    .LineDashStyle = ChartDashStyle.Solid
                End If
            End With

            Chart1.Annotations.Add(LineA) ' add the annotation to the chart
            AnnotNum = Chart1.Annotations.Count - 1

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------
    Private Sub TimerCrosshair_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCrosshair.Tick

        Dim ThisSubName As String = ""
        Dim Section As String = "dims"
        Dim FileName As String = ""

        Try
            ' Each tick repositions two one-pixel labels that span the chart. When the mouse has
            ' left the plot, the timer stops itself and hides them.
            If gfMouseInPriceChart Then
                Me.Cursor = Cursors.UpArrow

                lblCrossHor.Visible = True
                lblCrossVert.Visible = True
                Me.Refresh()

                Section = " Move the Crosshairs. "
                ' MousePosition is in screen coordinates, so the form's Top and Left are
                ' subtracted to bring the crosshairs back onto the form. The horizontal line also
                ' subtracts Chart1.Top, and the vertical one a fixed 7 pixels.
                lblCrossHor.Top = System.Windows.Forms.Control.MousePosition.Y - Me.Top - Chart1.Top
                lblCrossHor.Left = Chart1.Left
                lblCrossHor.Width = Chart1.Width

                lblCrossVert.Top = Chart1.Top
                lblCrossVert.Height = Chart1.Height
                lblCrossVert.Left = System.Windows.Forms.Control.MousePosition.X - Me.Left - 7

            Else
                TimerCrosshair.Enabled = False
                lblCrossHor.Visible = False
                lblCrossVert.Visible = False
                Me.Cursor = Cursors.Default

            End If


        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub ShowCrosshaisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowCrosshairsToolStripMenuItem.Click
        Dim ThisSubName As String = "ShowCrosshaisToolStripMenuItem_Click"
        Dim Section As String = "dims"
        Dim FileName As String = ""

        Try
            modPubSubs.ClickSound() ' Play a clicking sound.
            ' Unchecking stops the timer and hides the crosshairs at once; checking only sets
            ' gCrosshairs, and the timer then starts on the next mouse move inside the chart.
            If ShowCrosshairsToolStripMenuItem.Checked Then
                gCrosshairs = 1
            Else
                TimerCrosshair.Enabled = False
                lblCrossHor.Visible = False
                lblCrossVert.Visible = False
                Me.Cursor = Cursors.Default
                gCrosshairs = 0
            End If

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        ' gAbort is the shared stop flag that cmdGo_Click clears at the start of a run.
        gAbort = True
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim ThisSubName As String = "PrintDocument1_PrintPage"
        Dim Section As String = "dims"

        Try

            Section = " Define the image bitmap. "
            ' The chart is rendered to Print-Image.jpeg and read back for printing. The Using
            ' block releases the file once the image is drawn.
            Dim PrintImageFile As String = Replace(main.gAPF + "\Print-Image.jpeg", "\", IO.Path.DirectorySeparatorChar)
            Dim bitMap1 As New Bitmap(Chart1.Width, Chart1.Height)
            Chart1.DrawToBitmap(bitMap1, Chart1.DisplayRectangle)

            Section = " Save the image as a jpeg file. "
            bitMap1.Save(PrintImageFile, System.Drawing.Imaging.ImageFormat.Jpeg)

            Section = " Send the image to the printer. "
            Dim PrintGraphics As Graphics = e.Graphics
            Using PrintImage As Image = Image.FromFile(PrintImageFile)
                ' The image is drawn unscaled, 5 units from the page's top left corner.
                ' HasMorePages is never set, so exactly one page prints.
                PrintGraphics.DrawImage(PrintImage, 5, 5)
            End Using

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub PrintChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintChartToolStripMenuItem.Click

        ' Print the current chart as a landscape image.
        ' The page handler saves the current chart image as a jpeg and prints the image.
        PrintDocument1.DefaultPageSettings.Landscape = True
        PrintDocument1.Print()


    End Sub

    Private Sub Chart1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseUp
        Dim ThisSubName As String = "Chart1_MouseUp"
        Dim Section As String = "dims"

        Try
            Section = " Reset the bottom chart x axis zoom to match the top chart. "
            If gfShowBottomChart = True Then
                ' Copying the top area's view size and position keeps the bottom area's dates
                ' aligned after a drag zoom on the top chart.
                Chart1.ChartAreas(1).AxisX.ScaleView.Size = Chart1.ChartAreas(0).AxisX.ScaleView.Size
                Chart1.ChartAreas(1).AxisX.ScaleView.Position = Chart1.ChartAreas(0).AxisX.ScaleView.Position
            End If

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
        End Try
    End Sub

    Private Sub ImageFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageFilesToolStripMenuItem.Click
        Dim ie As Object
        ' Creates a COM automation object from its ProgID through late binding, makes it visible,
        ' and points it at the Chart-Images folder.
        ie = CreateObject("InternetExplorer.Application")
        ie.Visible = True
        ie.Navigate2(main.gAPF + "\Chart-Images\")
    End Sub

    Private Sub chkShowChartsAsFound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowChartsAsFound.CheckedChanged
        ' Changes made before TimerStartup's first tick are ignored.
        If gfInFormLoad Then Exit Sub
        If chkShowChartsAsFound.Checked Then
            gShowChartsAsFound = True
        Else
            gShowChartsAsFound = False
        End If
    End Sub

    Private Sub cmdStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartup.Click
        ' This startup button click only happens once.
        ' It adjusts the size and location of the form.
        ' It adjusts all of the top level control sizing.

        Dim ThisSubName As String = "frmPatChart cmdStartup_Click "
        Dim Section As String = "dims"
        Dim FileName As String = ""
        Dim Height As Integer = 0
        Dim MenuHeight As Integer = 0
        Dim SymbolPanelHeight As Integer = 0

        Try
            ' Set the Show Charts as Found Check.

            chkShowChartsAsFound.Checked = gShowChartsAsFound

            ' Make sure that this form will appear on the screen.

            If gChartTop < 1 Then gChartTop = RampForm1.Top
            ' A saved position is replaced when it is off the expected screen range. A top below 1
            ' or above 500 moves the form level with RampForm1, and a left below -20 or above 1000
            ' places it just right of RampForm1. The image size is raised to at least 500 by 400.
            If gChartLeft < -20 Then gChartLeft = RampForm1.Left + RampForm1.Width
            If gChartTop > 500 Then gChartTop = RampForm1.Top
            If gChartLeft > 1000 Then gChartLeft = RampForm1.Left + RampForm1.Width
            If gImageWidth < 500 Then gImageWidth = 500
            If gImageHeight < 400 Then gImageHeight = 400

            Me.Top = main.gChartTop
            Me.Left = gChartLeft
            ' The form size is the saved image size plus fixed margins, so the chart below ends up
            ' exactly gImageWidth by gImageHeight. For an 800-pixel image and a list with Left 5
            ' and Width 120, the form is 955 wide and the chart 955 - 5 - 120 - 30 = 800.
            Me.Width = gImageWidth + lstSymbols.Left + lstSymbols.Width + 30
            Me.Height = gImageHeight + MenuStrip1.Height + 130

            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
            lblSpeed.Text = Format(gDelay, "0.0")

            lstSymbols.Top = 30
            Height = Me.Height
            MenuHeight = MenuStrip1.Height
            SymbolPanelHeight = Height - MenuHeight - 130

            lstSymbols.Height = SymbolPanelHeight
            Chart1.Top = lstSymbols.Top
            Chart1.Height = SymbolPanelHeight
            Chart1.Left = lstSymbols.Left + lstSymbols.Width + 5
            Chart1.Width = Me.Width - lstSymbols.Left - lstSymbols.Width - 30

            Panel1.Top = Chart1.Top + Chart1.Height + 5
            Panel1.Height = Me.Height - Chart1.Top - Chart1.Height - 50
            Panel1.Left = 5
            Panel1.Width = Me.Width - 27

            lblXY.Left = Chart1.Left + Chart1.Width - lblXY.Width
            lblXY.Top = Chart1.Top + Chart1.Height - lblXY.Height
            lblXY.BackColor = System.Drawing.Color.FromArgb(gChartDesktopColor)
            lblXY.Visible = False

            Section = " Handle CrossHairs "
            If gCrosshairs = 1 Then
                ShowCrosshairsToolStripMenuItem.Checked = True
            Else
                ShowCrosshairsToolStripMenuItem.Checked = False
            End If
            ' The crosshair labels are one pixel thick and stay hidden until TimerCrosshair_Tick
            ' shows them.
            lblCrossHor.Height = 1
            lblCrossVert.Width = 1
            lblCrossHor.Visible = False
            lblCrossVert.Visible = False


            Section = " Handle MPT "
            If gShowMPT Then
                ' The MPT menu check mirrors gShowMPT when the form opens.
                MnuShowMPTToolStripMenuItem.Checked = True
            Else
                MnuShowMPTToolStripMenuItem.Checked = False
            End If

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub TimerStartup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStartup.Tick
        ' The timer is disabled first so the startup click happens only once. gfInFormLoad is
        ' cleared before the click, so the check box assignment in cmdStartup_Click is no longer
        ' ignored.
        TimerStartup.Enabled = False
        gfInFormLoad = False
        cmdStartup.PerformClick()
    End Sub


    Private Sub GoToWebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToWebsiteToolStripMenuItem.Click
        Dim ThisSubName As String = "frmPatChart  GoToWebsiteToolStripMenuItem_Click"
        Dim Section As String = " Go to Website "
        Dim WebAddress As String

        Try
            modPubSubs.ClickSound() ' Play a clicking sound.
            WebAddress = gWebSite
            OpenFolderOrPage(WebAddress)

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub MnuShowMPTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnuShowMPTToolStripMenuItem.Click
        ' The check mark is toggled here in code. The new setting takes effect on the next plot
        ' from cmdGo, since TLPlot skips AddMPTLine on manual replots.
        If MnuShowMPTToolStripMenuItem.Checked = True Then
            MnuShowMPTToolStripMenuItem.Checked = False
            gShowMPT = False
        Else
            MnuShowMPTToolStripMenuItem.Checked = True
            gShowMPT = True
        End If
    End Sub


    Private Sub AddMPTLine()

        ' Called from TLPlot
        ' This sub makes the MPT line file for the TOP chart as an extra chart line.

        Dim Section As String = "dims"
        Dim ThisSubName As String = "AddMPTLine"
        Dim RC1 As Integer = 1
        Dim FileNameOnly As String = ""
        Dim DirName As String = ""
        Dim J As Integer = 0
        Dim OutputFile As String = ""
        Dim MPTValue As Single = 0.0

        Section = " Make the MPT data file for the top chart. "

        Try
            Section = " Handle the MPT Shift. "
            ' The shift comes from gMACD1 and is capped at gfShift, so the extra MPT values fit in
            ' the blank right margin. TLPlot sets gfShift before calling this routine.
            gfMPTShift = gMACD1
            If gfMPTShift > gfShift Then gfMPTShift = gfShift

            Section = " Find the next unused indicator file number. "
            ' The first missing file number is taken. Setting RC1 to 200 ends the loop, because
            ' the next increment passes 100. If numbers 1 to 100 all exist, OutputFile stays empty
            ' and the open below fails into the catch.
            For RC1 = 1 To 100
                FileNameOnly = gAPF + "\tempdatap\" + FileNameEncode(gSymbolToPlot) + "-TopChartLine-" + Trim(Str(RC1)) + ".txt"
                DirName = Dir(FileNameOnly, FileAttribute.Normal)
                If DirName = "" Then
                    OutputFile = FileNameOnly
                    RC1 = 200
                End If
            Next

            Section = " Load the MPT file with data. "
            FileClose(1)
            FileOpen(1, OutputFile, OpenMode.Output) ' Load the max price threshold file data here.
            ' The three header lines follow the line-file format that TLPlot reads. The name "MPT"
            ' selects TLPlot's shifted reading loop.
            PrintLine(1, "MPT")
            PrintLine(1, "line")
            PrintLine(1, CStr(Color.Black.ToArgb))

            ' J runs from -gfMPTShift + 1 to gfChartNumBars, writing gfChartNumBars + gfMPTShift
            ' values. With 100 bars and a shift of 5, J runs -4 to 100 and writes 105 lines, each
            ' with ten decimals.
            For J = -gfMPTShift + 1 To gfChartNumBars
                MPTValue = MPT(J)
                PrintLine(1, Format(MPTValue, "0.0000000000"))
            Next

            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " + ThisSubName + vbCrLf + "Section = " + Section + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub
End Class
