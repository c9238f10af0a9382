' Runs the Significant-Price-Levels scanner window. It keeps its settings as "name,value" lines in
' a text file under the Scanner-Settings folder, and it scans every loaded symbol. For each symbol
' it fetches price history and asks for up and down fractals, then scores each fractal by how far
' prices fall away from it on both sides. It groups fractals whose prices lie within a touch
' percentage of each other and writes the strongest levels as horizontal lines into a per-symbol
' .dat annotation file before charting. All file work uses file number 1, and the other modules
' exchange data with this form only through g-prefixed globals.
#Region " Header "

Public Class frmSignificantPriceLevels

#Region " Form Scope Dims "
#End Region ' Dims

#Region " Form Load "
	Private Sub frmSignificantPriceLevels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		' Loading the form runs the startup handler, so saved settings are applied before the user
		' can start a scan.
		cmdStartup.PerformClick()
	End Sub
#End Region ' Form Load

#Region " Alt Key Handling "
	Private Sub frmSignificantPriceLevels_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		' Alt+S starts a scan. This handler only fires for keys typed into child controls because
		' startup sets KeyPreview.
		If e.Alt = True AndAlso e.KeyCode = Keys.S Then cmdStartScan.PerformClick()
	End Sub
#End Region ' Alt Key Handling

#Region " Startup "
	Private Sub cmdStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartup.Click

		Dim Sub_Name = "frmSignificantPriceLevels.cmdStartup_Click"
		Dim Sect As String = "dims"

		Dim InputString As String = ""
		Dim InPutIDVal As Long = 0
		Dim IDItem As String = ""
		Dim Setting As String = ""
		Dim StatusFileName As String
		Dim TheFileExist As String

		Try

			Sect = " Handle scan name and screen position. "
			' Docks this window against the right edge of the main form, top-aligned with it.
			Me.Left = RampForm1.Left + RampForm1.Width
			Me.Top = RampForm1.Top
			gScannerFormName = "frmSignificantPriceLevels"
			gScannerName = "Significant-Price-Levels"

			Sect = " Handle Alt Keys "
			' Without KeyPreview, key presses go to the focused control and the Alt+S shortcut
			' above never runs.
			Me.KeyPreview = True

			Sect = " Read Saved Scan Settings "

			StatusFileName = gAPF & "\Scanner-Settings\Significant-Price-Levels.txt"

			' Dir returns an empty string when the settings file is absent, so on a first run the
			' controls keep their designer values.
			TheFileExist = Dir(StatusFileName, FileAttribute.Normal)
			If TheFileExist <> "" Then
				' Closes file number 1 in case another routine left it open, since FileOpen on a
				' number that is already in use fails.
				FileClose(1)
				FileOpen(1, StatusFileName, OpenMode.Input)
				Do While Not EOF(1)
					InputString = LineInput(1)
					' Lines of two characters or fewer are skipped, and a line needs a comma after
					' at least one character. Example "txtBarZ,3" splits at the first comma into
					' key "txtBarZ" and value "3". Keys with no matching control are ignored.
					If Len(InputString) > 2 Then
						InPutIDVal = InStr(1, InputString, ",")
						If InPutIDVal > 1 Then
							IDItem = Strings.Left(InputString, InPutIDVal - 1)
							Setting = Strings.Right(InputString, Len(InputString) - InPutIDVal)
							If Len(Setting) > 0 Then


								Sect = " Handle Text Values. "
								If IDItem = "txtMaxBarsBack" Then txtMaxBarsBack.Text = Setting
								If IDItem = "txtBarZ" Then txtBarZ.Text = Setting
								If IDItem = "txtTouchPerc" Then txtTouchPerc.Text = Setting

								Sect = " Handle Combo Box Values. "

								Sect = " Handle Check Box Values. "
								' Val turns the saved text into the CheckState number, so "1"
								' restores Checked and "0" restores Unchecked.
								If IDItem = "chkShowSLLines" Then chkShowSLLines.CheckState = Val(Setting)
								If IDItem = "CheckBox1" Then CheckBox1.CheckState = Val(Setting)
								If IDItem = "CheckBox2" Then CheckBox2.CheckState = Val(Setting)
								If IDItem = "CheckBox3" Then CheckBox3.CheckState = Val(Setting)
								If IDItem = "CheckBox4" Then CheckBox4.CheckState = Val(Setting)

								Sect = " Handle Radio Button Values. "

							End If
						End If
					End If
				Loop
			End If
			Sect = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
			' Writing the settings straight back creates the file on a first run and rewrites it
			' in the current control order.
			SaveSettings()
		Catch ex As Exception
			gE = "Error in sub " & Sub_Name & vbCrLf & "Section = " & Sect & vbCrLf & "Error = " & ex.ToString
			If gD = 1 Then MsgBox(gE)
		End Try
		'Here to catch open file errors.
		FileClose(1)


	End Sub
#End Region ' Startup

#Region " Save Settings "
	''' <summary>
	''' Writes one "name,value" line per text box and check box, which is the format the startup
	''' reader parses.
	''' </summary>
	Private Sub SaveSettings()

		Dim Sub_Name = "frmSignificantPriceLevels.SaveSettings"
		Dim Sect As String = "dims"

		Dim i As Integer = 0
		Dim i2 As Integer = 0
		Dim StatusFileName As String = ""
		Dim InPutIDItem As String = ""
		Dim InPutIDState As String = ""

		Try

			Sect = " Save data to Significant-Price-Levels.txt "
			StatusFileName = gAPF & "\Scanner-Settings\Significant-Price-Levels.txt"

			FileClose(1)
			' Output mode truncates the file, so each save replaces the whole settings list
			' instead of appending to it.
			FileOpen(1, StatusFileName, OpenMode.Output)

			Sect = " Handle Text Values. "
			PrintLine(1, "txtMaxBarsBack," & txtMaxBarsBack.Text)
			PrintLine(1, "txtBarZ," & txtBarZ.Text)
			PrintLine(1, "txtTouchPerc," & txtTouchPerc.Text)

			Sect = " Handle Combo Box Values. "

			Sect = " Handle Check Box Values. "
			' Str puts a leading space before non-negative numbers, and Trim strips it so the line
			' reads "chkShowSLLines,1".
			PrintLine(1, "chkShowSLLines," & Trim(Str(chkShowSLLines.CheckState)))
			PrintLine(1, "CheckBox1," & Trim(Str(CheckBox1.CheckState)))
			PrintLine(1, "CheckBox2," & Trim(Str(CheckBox2.CheckState)))
			PrintLine(1, "CheckBox3," & Trim(Str(CheckBox3.CheckState)))
			PrintLine(1, "CheckBox4," & Trim(Str(CheckBox4.CheckState)))

			Sect = " Handle Radio Button Values. "

			FileClose(1)


		Catch ex As Exception
			gE = "Error in sub " & Sub_Name & vbCrLf & "Section = " & Sect & vbCrLf & "Error = " & ex.ToString
			If gD = 1 Then MsgBox(gE)
		End Try
		' Runs after the Try block as well, so the file handle is released even when a write
		' throws partway through.
		FileClose(1)
	End Sub
#End Region ' Save Settings

#Region " Save Settings Click "
	Private Sub cmdSaveSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click
		SaveSettings()
	End Sub
#End Region ' Save Settings Click

#Region " Close "
	''' <summary>
	''' Saves the current settings through the save button's handler before closing the window.
	''' </summary>
	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

		Dim Sub_Name = "frmSignificantPriceLevels.cmdClose_Click"
		Dim Sect As String = "dims"

		Try


			cmdSaveSettings.PerformClick()
			Me.Close()


		Catch ex As Exception
			gE = "Error in sub " & Sub_Name & vbCrLf & "Section = " & Sect & vbCrLf & "Error = " & ex.ToString
			If gD = 1 Then MsgBox(gE)
		End Try

	End Sub
#End Region ' Close

#Region " Start Scan "

	' NOT CHECKED FOR NO FRACTALS.

	Private Sub cmdStartScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartScan.Click

		Dim Programmer As String = "Dorvan"
		Dim SaveBob As Integer = 0
		Dim SaveDefinedOutput As String
		Dim DefinedOutput As String
		Dim CrLf As String
		Dim InputString As String = ""
		Dim ScanType As Integer = 0
		Dim FoundOne As Boolean = False
		Dim FoundSymCount As Integer = 0
		Dim Sub_Name = "frmSignificantPriceLevels.cmdStartScan_Click"
		Dim Sect As String = "dims"

		Dim EncodedSymbol As String = ""
		Dim Longname As String = ""
		Dim WriteString As String
		Dim FileNameSym As String
		Dim ChartBars As Integer = 2500
		Dim SwingSize As Integer
		Dim Barsback As Integer
		Dim z As Integer = 0
		Dim z2 As Integer = 0
		Dim X As Integer
		Dim Y As Integer
		Dim A As String = ""
		Dim B As String = ""
		Dim StartBar As Integer = 0
		Dim D As Single = 0
		Dim z1 As Integer
		Dim Prct1 As Single

		Dim Pcnt As Single
		Dim BrsBKStart As Integer
		Dim BarsMax As Integer
		Dim DefaultBarsBack As Integer
		Dim MaxHRStartBar As Integer
		Dim YMaxBars As Integer
		Dim YMinBars As Integer
		Dim mhyval As Single
		Dim mlyval As Single
		Dim ay As Single
		Dim by As Single
		Dim fy As Single
		Dim gy As Single
		Dim ydiff As Single
		Dim May As Integer = 0
		Dim Mly As Integer = 0
		' Hold each fractal's score, indexed in step with the fractal bar lists (fin for up
		' fractals, fin2 for down fractals). Each pass of the fractal loop overwrites them.
		Dim fin(400) As Single
		Dim fin2(400) As Single
		Dim u As Single = 0
		Dim tt As Integer = 0

		Dim next1 As Integer = 0
		Dim W1 As Single = 0
		Dim FoundAnEnd As Boolean = False
		Dim UFScore As Single
		Dim z3 As Single
		Dim Prct2 As Single
		Dim DFScore As Single
		Dim UFBest As Single
		Dim UFBestBar As Integer
		Dim DFBest As Single

		Dim DFBestBar As Integer


		Dim Bar As Integer
		Dim Ct As Integer
		Dim BestCt As Integer
		Dim BestBar As Integer
		Dim BestSum As Single
		Dim BestSumBar As Integer
		Dim Sum As Single

		Dim BestCt2 As Integer
		Dim BestBar2 As Integer
		Dim BestSum2 As Single
		Dim BestSumBar2 As Integer

		Dim MostTchtopbar As Integer
		Dim MostTcHTopBarCt As Integer
		Dim MostTchBotbar As Integer
		Dim MostTcHBotBarCt As Integer
		Dim MostTchTopbar2 As Integer
		Dim MostTchTopBarCt2 As Integer
		Dim MostTchBotbar2 As Integer
		Dim MostTchBotBarCt2 As Integer

		Dim i As Integer = 0
		Dim i2 As Integer = 0

		Try

			Sect = " Initialize Variables. "
			Programmer = "Dorvan"
			' Empties the main form's result lists so that only this run's output is shown.
			RampForm1.ListBox1.Items.Clear()
			RampForm1.lstSymbolsFound.Items.Clear()
			z = 1
			CrLf = Chr(13) & Chr(10)


			' Resets the stop flag so that a stop pressed during an earlier scan does not end this
			' one at once.
			gAbort = False 'clear any abort just in case.
			DefinedOutput = "No Results Found"

		Catch ex As Exception
			gE = "Error in sub " & Sub_Name & vbCrLf & "Section = " & Sect & vbCrLf & "Error = " & ex.ToString
			If gD = 1 Then MsgBox(gE)
		End Try
' Loop target: when the main form's loop box is checked, the scan jumps back here after the last
' symbol and starts a fresh pass.
Hell:

		Try
			Sect = " Clear frmPatChart.lstSymbols "
			frmPatChart.lstSymbols.Items.Clear()
			Sect = " Check to see if a symbol exist "
			' Without at least one non-empty symbol there is nothing to scan.
			If RampForm1.lstSymbols.Items.Count = 0 OrElse RampForm1.lstSymbols.Items(0) = "" Then
				Exit Sub
			End If
			Sect = " Delete all tempdatap files. "
			' Creates the tempdatap folder if it is missing, or else deletes its files. This
			' matters because the .dat files below are opened in Append mode, so old lines would
			' otherwise pile up across runs.
			A = Dir(gAPF & "\tempdatap", FileAttribute.Directory)
			If UCase(A) <> "TEMPDATAP" Then
				' Specified path does not exist.
				MkDir(gAPF & "\tempdatap")
			Else
				If Dir(gAPF & "\tempdatap\", FileAttribute.Normal) <> "" Then Kill(gAPF & "\tempdatap\*.*")
			End If
			Sect = " Kill Symbols Found File. "
			FileClose(1)
			' Deletes the previous found-symbols output file for this scanner, named after
			' gScannerName.
			WriteString = gAPF & "\output\" & gScannerName & ".txt"
			FileNameSym = Dir(WriteString, FileAttribute.Normal)
			If FileNameSym <> "" Then
				Kill(WriteString)
			End If
			Sect = " Load the symbol array. "
			LoadGlobalSymbolsArray()
		Catch ex As Exception
			gE = "Error in sub " & Sub_Name & vbCrLf & "Section = " & Sect & vbCrLf & "Error = " & ex.ToString
			If gD = 1 Then MsgBox(gE)
		End Try

		' Processes symbols in gSymbolArray order, from 1 to gSymbolCount as filled by
		' LoadGlobalSymbolsArray.
		For z2 = 1 To gSymbolCount
			gSymbol = gSymbolArray(z2)
			RampForm1.ProgressBar1.Minimum = 0
			RampForm1.ProgressBar1.Maximum = 100
			' Progress is the share of symbols reached. For example, symbol 1 of 3 gives
			' CInt(33.3) = 33.
			RampForm1.ProgressBar1.Value = CInt(z2 / gSymbolCount * 100)
			FoundOne = False
			InputString = ""
			Sect = " Display the symbol and index number. "
			lblScanning.Text = gSymbol
			RampForm1.lblScanning.Text = gSymbol
			If frmPatChart.WindowState = FormWindowState.Normal Then
				frmPatChart.lblScanning.Text = "Scanning  " & gSymbol
			End If
			' Lets the form process clicks so the Stop button can set gAbort, which is checked
			' just after.
			Application.DoEvents()
			Sect = " Check for Abort Command. "
			If gAbort = True Then
				DefinedOutput = "Scan Stopped"
				Exit Sub
			End If

			Sect = "Initialize Variables"

			Longname = ""
			ChartBars = 2500

			Sect = " List of Required Global Values for data call. "


			Sect = "GetChartData"

			gSymbolIndex = z2
			gCompanyName = ""
			' The history loader reads its request from these globals. gE is preset to "0" so that
			' any other value afterwards signals a failed load.
			gBarsRequested = CInt(Val(txtMaxBarsBack.Text))
			gPeriod = GetTimeFrame(gSymbol)
			gE = "0"
			LoadHistDataArrays()

			Sect = " Skip Symbol if a historical data error was returned. "
			' Skipped symbols jump to L1, so nothing is written or charted for them.
			If gE <> "0" Or gSymbol = "skipped" Then
				Debug.Print("No Data Returned ", gSymbol, gBarsRequested)
				GoTo L1
			End If

			Sect = " Skip Symbol if less than 250 bars were returned. "
			If gBarsRequested < 250 Then
				GoTo L1
			End If

			' Repeats the fractal search once per value from 1 to the txtBarZ setting, passing
			' each value through gFractalz. The scores and bests are recomputed on every pass, so
			' the lines written below come from the last pass.
			For z = 1 To CInt(Val(txtBarZ.Text))



				Sect = " Define the Up Fractal Array. "

				Sect = " Make Up Fractal Array Request. "
				' Request parameters read by GetUpFractals, which returns its results in gUFBar
				' and gUpFractalCount.
				gSwingSize = 50
				gFractalz = z
				gFractal1RightBarBarsRequired = 50
				gNumFractalsRequred = 359

				' Call for ALL upfractals
				GetUpFractals()
				' gNumFractalsRequred was just set to 359, so this count check only runs if the
				' fractal routine changed it.
				If gNumFractalsRequred <> 359 Then
					If gUpFractalCount < gNumFractalsRequred Then
						GoTo L1
					End If
				End If

				Sect = " Make Down Fractal Array Request. "
				gSwingSize = 50
				gFractalz = z
				gFractal1RightBarBarsRequired = 50
				gNumFractalsRequred = 359

				' Call for ALL downfractals
				GetDownFractals()
				If gNumFractalsRequred <> 359 Then
					If gDownFractalCount < gNumFractalsRequred Then
						GoTo L1
					End If
				End If

				Sect = " Score the Up Fractals. "
				For i = 1 To gUpFractalCount

					Sect = " Find the number of UF RightBars "
					BrsBKStart = 0
					' Counts the unbroken run of bars toward lower indexes whose high does not
					' exceed the fractal's high, stopping at the first higher bar.
					For x = gUFBar(i) - 1 To 1 Step -1
						If H(x) <= H(gUFBar(i)) Then
							BrsBKStart = BrsBKStart + 1
						Else
							GoTo FoundUFR
						End If
					Next

FoundUFR:
					Sect = " Find the number of UF LeftBars "
					BarsMax = 0

					' Counts the same kind of run toward higher indexes, up to the last requested
					' bar.
					For x = gUFBar(i) + 1 To gBarsRequested

						If H(x) <= H(gUFBar(i)) Then
							BarsMax = BarsMax + 1
						Else
							GoTo FoundUFL
						End If
					Next
FoundUFL:
					Sect = " Find the UF BarCount as the smaller value. "
					' The shorter of the two runs becomes the window size, so both sides are
					' scored over the same number of bars.
					MaxHRStartBar = BrsBKStart
					If BarsMax < MaxHRStartBar Then
						MaxHRStartBar = BarsMax
					End If
					Sect = " Total the UF RightScore "
					W1 = 0
					' Adds up each bar's percentage drop below the fractal high. For example, a
					' high of 100 and a window of 1 with neighbors 98 below and 97 above gives 2
					' on one side and 3 on the other, so the score is the smaller value, 2.
					For z1 = gUFBar(i) - 1 To gUFBar(i) - MaxHRStartBar Step -1
						Pcnt = ((H(gUFBar(i)) - H(z1)) / H(gUFBar(i))) * 100
						W1 = W1 + Pcnt
					Next

					Sect = " Total the UF LeftScore "
					Prct1 = 0
					For z1 = gUFBar(i) + 1 To gUFBar(i) + MaxHRStartBar 'total the 1% values
						Pcnt = ((H(gUFBar(i)) - H(z1)) / H(gUFBar(i))) * 100
						Prct1 = Prct1 + Pcnt
					Next
					Sect = " Find the UF BarScore as the smaller value. "
					Pcnt = W1
					If Prct1 < Pcnt Then Pcnt = Prct1
					fin(i) = Pcnt

				Next

				Sect = " Find the highest valued UpFractal Bar "
				' Starting at -1 means the first fractal is chosen even when every score is 0.
				' YMinBars ends as the bar of the highest-scoring up fractal.
				Prct2 = -1
				For i = 1 To gUpFractalCount
					If fin(i) > Prct2 Then
						Prct2 = fin(i)
						YMinBars = gUFBar(i)
					End If
				Next

				Sect = " Score the down fractals. "
				' Mirrors the up-fractal scoring on lows: the runs count bars whose low stays at
				' or above the fractal's low, and the score adds up percentage rises above it.
				For i = 1 To gDownFractalCount

					Sect = " Find the number of DF RightBars "
					BrsBKStart = 0
					For x = gDFBar(i) - 1 To 1 Step -1
						If L(x) >= L(gDFBar(i)) Then
							BrsBKStart = BrsBKStart + 1
						Else
							GoTo FoundDFR
						End If
					Next
FoundDFR:

					Sect = " Find the number of DF LeftBars "
					BarsMax = 0

					For x = gDFBar(i) + 1 To gBarsRequested
						If L(x) >= L(gDFBar(i)) Then
							BarsMax = BarsMax + 1
						Else
							GoTo FoundDFL
						End If
					Next
FoundDFL:

					Sect = " Find the DF BarCount as the smaller value. "
					MaxHRStartBar = BrsBKStart
					If BarsMax < MaxHRStartBar Then
						MaxHRStartBar = BarsMax
					End If

					Sect = " Total the DF RightScore "
					W1 = 0
					For z1 = gDFBar(i) - 1 To gDFBar(i) - MaxHRStartBar Step -1
						Pcnt = ((l(z1) - l(gDFBar(i))) / l(gDFBar(i))) * 100
						W1 = W1 + Pcnt
					Next

					Sect = " Total the DF LeftScore "
					Prct1 = 0


					For z1 = gDFBar(i) + 1 To gDFBar(i) + MaxHRStartBar 'total the 1% values
						Pcnt = ((l(z1) - l(gDFBar(i))) / l(gDFBar(i))) * 100
						Prct1 = Prct1 + Pcnt
					Next

					Sect = " Find the DF BarScore as the smaller value. "
					Pcnt = W1
					If Prct1 < Pcnt Then Pcnt = Prct1
					fin2(i) = Pcnt

				Next

				Sect = " Find the highest valued Down Fractal Bar "
				Prct2 = -1
				For i = 1 To gDownFractalCount
					If fin2(i) > Prct2 Then
						Prct2 = fin2(i)
						YMaxBars = gDFBar(i)
					End If
				Next

				Sect = " Find the best Up Fractal "
				' For each up fractal, counts every fractal (up highs and down lows) whose price
				' lies within the touch percentage. Sum adds up those fractals' scores. Each
				' fractal touches itself, so Ct is at least 1 unless the tolerance is negative.
				BestCt = 0
				BestSum = 0
				MostTcHTopBarCt = 0
				MostTcHBotBarCt = 0
				For i = 1 To gUpFractalCount
					MostTchtopbar = 0
					Ct = 0
					Sum = 0

					Sect = " --UF Test-- Loop through up fractals counting touches. "
					For i2 = 1 To gUpFractalCount

						' Distance as a percentage of this fractal's high. With a touch value of
						' 1.5 and a high of 100, a high of 101.2 (1.2%) counts and 102 (2%) does
						' not.
						ay = Math.Abs((H(gUFBar(i2)) - H(gUFBar(i))) / H(gUFBar(i)) * 100)

						If ay <= Val(txtTouchPerc.Text) Then

							Ct = Ct + 1
							Sum = Sum + fin(i2)
							' Keeps the largest bar index among the touching fractals. It becomes
							' the start bar of the level's line.
							If gUFBar(i2) > MostTchtopbar Then
								MostTchtopbar = gUFBar(i2)
							End If

						End If
					Next

					Sect = " --UF Test-- Loop through down fractals counting touches. "
					For i2 = 1 To gDownFractalCount
						by = Math.Abs((l(gDFBar(i2)) - H(gUFBar(i))) / H(gUFBar(i)) * 100)
						If by <= Val(txtTouchPerc.Text) Then
							Ct = Ct + 1
							Sum = Sum + fin2(i2)
							If gDFBar(i2) > MostTchtopbar Then
								MostTchtopbar = gDFBar(i2)
							End If

						End If
					Next

					Sect = " --UF Test-- Is fractal j the best up fractal? "
					' Strict comparisons keep the earliest fractal on ties. BestBar wins on touch
					' count and BestSumBar wins on summed score, and each stores its own start
					' bar.
					If Ct > BestCt Then
						BestCt = Ct
						BestBar = i
						MostTcHTopBarCt = MostTchtopbar
					End If
					If Sum > BestSum Then
						BestSum = Sum
						BestSumBar = i
						MostTcHBotBarCt = MostTchtopbar
					End If

				Next

				Sect = " Find the best Down Fractal. "
				BestCt2 = 0
				BestSum2 = 0
				MostTchBotBarCt2 = 0
				MostTchTopBarCt2 = 0
				' The same touch test centred on each down fractal's low, giving the BestCt2 and
				' BestSum2 winners.
				For i = 1 To gDownFractalCount
					MostTchtopbar = 0
					Ct = 0
					Sum = 0

					Sect = " --DF Test-- Loop through the up fractal counting touches. "
					For i2 = 1 To gUpFractalCount
						ay = Math.Abs((H(gUFBar(i2)) - l(gDFBar(i))) / l(gDFBar(i)) * 100)
						If ay <= Val(txtTouchPerc.Text) Then
							Ct = Ct + 1
							Sum = Sum + fin(i2)
							If gUFBar(i2) > MostTchtopbar Then
								MostTchtopbar = gUFBar(i2)
							End If
						End If
					Next

					Sect = " --DF Test-- Loop through down fractals counting touches. "
					For i2 = 1 To gDownFractalCount
						by = Math.Abs((l(gDFBar(i2)) - l(gDFBar(i))) / l(gDFBar(i)) * 100)
						If by <= Val(txtTouchPerc.Text) Then
							Ct = Ct + 1
							Sum = Sum + fin2(i2)
							If gDFBar(i2) > MostTchtopbar Then
								MostTchtopbar = gDFBar(i2)
							End If
						End If
					Next

					Sect = " --DF Test-- Is fractal j the best up fractal? "

					If Ct > BestCt2 Then
						BestCt2 = Ct
						BestBar2 = i
						MostTchBotBarCt2 = MostTchtopbar
					End If
					If Sum > BestSum2 Then
						BestSum2 = Sum
						BestSumBar2 = i
						MostTchTopBarCt2 = MostTchtopbar
					End If
				Next
			Next

			Sect = " Find YMax and YMin over the data window. "
			' The chart width is 1.5 times the farther of the two best bars plus the window size.
			' For example, bar 200 with a window of 20 gives 330 bars.
			ydiff = Int((YMinBars + MaxHRStartBar) * 1.5)
			ChartBars = Int((YMaxBars + MaxHRStartBar) * 1.5)

			If ydiff > ChartBars Then
				ChartBars = ydiff

			End If
			mhyval = 0
			mlyval = 100000
			' Caps the width at the upper bound of C so the high/low scan below stays within the
			' loaded bars.
			If ChartBars > UBound(C) Then
				ChartBars = UBound(C)
			End If
			' Starts at 0 and 100000, so the first bar replaces both. Lows above 100000 would not
			' be recorded.
			For z = 1 To ChartBars 'get y Max AND Mins.
				If H(z) > mhyval Then mhyval = H(z)
				If l(z) < mlyval Then mlyval = l(z)
			Next

			gy = mhyval
			fy = mlyval
			' Pads the range by 5% on each side. A high of 110 and a low of 90 become 111 and 89.
			by = -0.05 * (gy - fy)
			ay = 0.05 * (gy - fy)
			gy = gy + ay
			fy = fy + by


			Sect = " Append to Anotation File ."
			EncodedSymbol = FileNameEncode(gSymbol)
			' Each symbol has one annotation file, named with the encoded symbol, in the tempdatap
			' folder cleared at scan start.
			WriteString = gAPF & "\tempdatap\" & EncodedSymbol & ".dat"

			FileClose(1)
			FileOpen(1, WriteString, OpenMode.Append)

			Dim wrote As Boolean = True

			Sect = " Add  YMax to the .Dat File."
			' YMax and YMin records set the chart's vertical range. They are written before the
			' lines below widen gy and fy.
			WriteString = "YMax,," & Format(gy, "0.0000000000") & ",nul,nul,nul,nul,"
			PrintLine(1, WriteString)

			Sect = " Add  YMin to the .Dat File."
			WriteString = "YMin,," & Format(fy, "0.0000000000") & ",nul,nul,nul,nul,"
			PrintLine(1, WriteString)

			Sect = " Add the best score Horizontal Line. "
			A = "solid"
			B = Color.Blue.ToArgb
			StartBar = MostTcHBotBarCt
			D = H(gUFBar(BestSumBar))
			z1 = 1
			Prct1 = D
			' A line record holds color, style, start bar, start price, 1, end price and 0. Start
			' and end prices are equal, so the line is horizontal.
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1

			Sect = " Add the best score Horizontal Line. "
			A = "solid"
			B = Color.Blue.ToArgb
			StartBar = MostTcHBotBarCt
			' A band 1.5% above and below the best-sum level. For a level of 100 it gives 101.5
			' and about 98.52.
			D = H(gUFBar(BestSumBar)) * 1.015
			z1 = 1
			Prct1 = D
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1


			Sect = " Add the best score Horizontal Line. "
			A = "solid"
			B = Color.Blue.ToArgb
			StartBar = MostTcHBotBarCt
			D = H(gUFBar(BestSumBar)) / 1.015
			z1 = 1
			Prct1 = D
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1

			' The black level and its 1.5% band use the fractal with the most touches, starting at
			' that fractal's latest touching bar.
			Sect = " Add the most touches Horizontal Line. "
			A = "solid"
			B = Color.Black.ToArgb
			StartBar = MostTcHTopBarCt
			D = H(gUFBar(BestBar))
			z1 = 1
			Prct1 = D
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1

			Sect = " Add the best score Horizontal Line. "
			A = "solid"
			B = Color.Black.ToArgb
			StartBar = MostTcHTopBarCt
			D = H(gUFBar(BestBar)) * 1.015
			z1 = 1
			Prct1 = D
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1

			Sect = " Add the best score Horizontal Line. "
			A = "solid"
			B = Color.Black.ToArgb
			StartBar = MostTcHTopBarCt
			D = H(gUFBar(BestBar)) / 1.015
			z1 = 1
			Prct1 = D
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1

			Sect = " Add the Up Fractal Horizontal Line. "
			A = "solid"
			B = Color.Red.ToArgb
			' The red lines mark the single best-scored up fractal high and down fractal low, each
			' starting at its own bar.
			StartBar = YMinBars
			D = H(YMinBars)
			z1 = 1
			Prct1 = H(YMinBars)
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1

			Sect = " Add the Down Fractal Horizontal Line. "
			A = "solid"
			B = Color.Red.ToArgb
			StartBar = YMaxBars
			D = l(YMaxBars)
			z1 = 1
			Prct1 = l(YMaxBars)
			WriteString = "line," & B & "," & A & "," & Format(StartBar, "0") & "," & Format(D, "0.0000000000") & "," & Format(z1, "0") & "," & Format(Prct1, "0.0000000000") & ",0,"
			PrintLine(1, WriteString)
			If Prct1 < fy Then fy = Prct1
			If Prct1 > gy Then gy = Prct1

			FileClose(1)
			Sect = " Call BobCharts "

			' When the option is checked, lines from BobCharts are added. Its bars-back global is
			' saved before the call and restored after it so other callers see their own value.
			If chkShowSLLines.Checked = True Then
				SaveBob = gBobChartBarsBack
				gBobChartSaveGlobalTLArrays = False
				gBobChartFailed = False
				gBobChartSwingSize = gBobChartSwingSize
				gBobChartBarsBack = gChartBars
				gBobChartLines = gBobChartLines
				gBobChartPercFromSupport = 0
				gBobChartPercFromResistance = 0
				gBobChartz = 1
				gBobChartCalledFrom = gScannerName
				BobCharts()
				gBobChartBarsBack = SaveBob
			End If

			Sect = " Make the Chart. "
			' Sets a floor of 40 bars for the chart width. The width is handed to MakeChart
			' through gChartBars.
			If ChartBars < 40 Then ChartBars = 40
			gChartBars = ChartBars
			frmPatChart.lstSymbols.Items.Add(gSymbol)
			FoundSymCount = FoundSymCount + 1
			MakeChart()

L1:
			' Shown only after the last symbol, and only when at least one symbol was charted.
			If z2 = gSymbolCount And FoundSymCount > 0 Then
				frmPatChart.lblScanning.Text = "Scan Finished.      " & Trim(Str$(FoundSymCount)) & " Found"
			End If

		Next

		' Loop Scan?
		Sect = " Loop "
		Application.DoEvents()
		If gAbort = True Then Exit Sub
		' Jumps back to the start-of-scan label to run every symbol again until Stop is pressed or
		' looping is turned off.
		If RampForm1.chkLoop.Checked = True Then GoTo Hell

	End Sub
#End Region ' Start Scan 

#Region " Stop Scan "
	Private Sub cmdStopScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStopScan.Click
		' Only raises the flag. The scan loop sees it at its next per-symbol check or at the loop
		' point.
		gAbort = True
	End Sub
#End Region ' Stop Scan 

#Region " Default Settings "
	''' <summary>
	''' Restores the factory values: 2500 bars, a fractal pass count of 1, a touch tolerance of 1.5,
	''' and every check box cleared.
	''' </summary>
	Private Sub cmdDefaultSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDefaultSettings.Click

		Dim Sub_Name = "frmSignificantPriceLevels.cmdDefaultSettings_Click"
		Dim Sect As String = "dims"

		Dim InputString As String = ""

		Try
			ClickSound()

			Sect = " Handle Text Box Values. "
			txtMaxBarsBack.Text = "2500"
			txtBarZ.Text = "1"
			txtTouchPerc.Text = "1.5"

			Sect = " Handle Check Box Values. "
			chkShowSLLines.CheckState = CheckState.Unchecked
			CheckBox1.CheckState = CheckState.Unchecked
			CheckBox2.CheckState = CheckState.Unchecked
			CheckBox3.CheckState = CheckState.Unchecked
			CheckBox4.CheckState = CheckState.Unchecked


			Sect = " HandleRadio Buttons. "

		Catch ex As Exception
			gE = "Error in sub " & Sub_Name & vbCrLf & "Section = " & Sect & vbCrLf & "Error = " & ex.ToString
			If gD = 1 Then MsgBox(gE)
		End Try
	End Sub
#End Region ' Default Settings Click

#Region " Help "
	''' <summary>
	''' Plays the click sound and opens this scanner's help page through OpenFolderOrPage.
	''' </summary>
	Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

		Dim Sub_Name = "cmdHelp_Click"
		Dim Sect As String

		Sect = " Go to Help Page. "

		Try
			Dim URL As String = "http://www.help-site.example/help-files-for-Ramp9/Significant-Price-Levels-Scanner.html" ' HELP PAGE HERE.
			ClickSound()
			OpenFolderOrPage(URL)

		Catch ex As Exception
			gE = "Error in sub " & Sub_Name & vbCrLf & "Section = " & Sect & vbCrLf & "Error = " & ex.ToString
			If gD = 1 Then MsgBox(gE)
		End Try
	End Sub
#End Region ' Help

End Class
#End Region ' Code
