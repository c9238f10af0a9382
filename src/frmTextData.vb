''' <summary>
''' Lets the user pick a folder of text price files, previews the first .csv or .txt file in it, and
''' maps up to eight file columns to Date, Open, High, Low, Close and Volume through eight combo
''' boxes. Load and the folder button run the same list-and-preview steps, reading the folder from
''' gTextDataFolder and counting fields with ReturnCSVFields, whose result comes back through
''' gtempstringArrayCount. Load copies the saved gText*Pos globals into the combo boxes, and
''' cmdOpenFiles_Click reverses that mapping, saves settings, fills RampForm1's symbol list from the
''' folder's file names and closes the form. Each step writes a trace line to TextDataTest.txt
''' through WriteTraceLine, and errors are caught per section.
''' </summary>
Public Class frmTextData

    ''' <summary>
    ''' Lets the user choose a new data folder, then rebuilds the file list, preview and field count
    ''' for whatever folder gTextDataFolder holds afterwards, so a cancelled dialog leaves the old
    ''' folder and still refreshes from it.
    ''' </summary>
    Private Sub cmdSelectDataFolder_Click(sender As Object, e As EventArgs) Handles cmdSelectDataFolder.Click

        ' section holds the name of the current step so the catch handlers can report where a
        ' failure happened.
        Dim section As String = "dims"
        Dim ProcName As String = "cmdSelectDataFolder_Click"

        Dim fldrdlg As New FolderBrowserDialog()

        Dim FileOpenCheck As Boolean = False
        Dim ext As String = ""
        Dim DataFirstLine As String = ""
        Dim temp As String = ""
        Dim tempSymbol As String = ""

        Dim FoundGoodEntry As Integer = 0, numfields As Integer = 0

        Try

            ClickSound()

            With fldrdlg
                ' The dialog opens at gTextDataFolder under the whole-computer root, and only an
                ' OK result changes the label and the global.
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = gTextDataFolder
                .Description = "Select the Text Data directory"
                If (.ShowDialog() = DialogResult.OK) Then
                    Me.lblDataFolder.Text = .SelectedPath
                    gTextDataFolder = .SelectedPath
                End If
            End With

        Catch ex As Exception
            ' gE keeps the full error text, a message box appears only when gD is 1, and the trace
            ' line is written in either case.
            gE = "Error in sub " & ProcName & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            WriteTraceLine(gE)
        End Try

        ' This second Try runs even if the dialog part failed, so the list is rebuilt from the
        ' unchanged folder.
        Try

            section = " Load the Files Listbox. "
            WriteTraceLine(section)
            tempSymbol = ""
            Me.lstFileNames.Items.Clear()
            ' Dir with a pattern starts a new enumeration and each Dir() without arguments returns
            ' the next name, ending with an empty string, so no other Dir call may run inside this
            ' loop or the enumeration would restart.
            temp = Dir(gTextDataFolder & "\*.*")
            Do While Not temp = ""
                Me.lstFileNames.Items.Add(temp)

                'Use the first data file found for the preview.
                If tempSymbol = "" Then
                    'ext = Right any 4 chars.  Includes period.
                    ext = Microsoft.VisualBasic.Right(temp, 4)
                    ' The preview file is the first name Dir returns whose last four characters
                    ' are .csv or .txt in any case, e.g. "data.CSV" gives ".CSV", which LCase
                    ' turns into a match, while every name still goes into lstFileNames.
                    If LCase(ext) = ".csv" Or LCase(ext) = ".txt" Then tempSymbol = temp
                End If

                temp = Dir()
            Loop

            ' The First few records.
            section = " Display the first 10 lines of the first file. "
            WriteTraceLine(section)
            Me.lstLineList.Items.Clear()
            ' With no .csv or .txt file in the folder the preview list stays empty.
            If Not tempSymbol = "" Then
                FoundGoodEntry = 0
                DataFirstLine = gTextDataFolder & "\" & tempSymbol
                ' File number 1 is released first so FileOpen can claim it even if an earlier
                ' preview left it open, and WriteTraceLine uses number 2, which keeps the two
                ' apart.
                FileClose(1)
                FileOpen(1, gTextDataFolder & "\" & tempSymbol, Microsoft.VisualBasic.OpenMode.Input)
                Do Until EOF(1) Or FoundGoodEntry >= 10
                    temp = LineInput(1)

                    'Load up Listbox
                    Me.lstLineList.Items.Add(temp)

                    FoundGoodEntry = FoundGoodEntry + 1
                Loop
                FileClose(1)
            End If

            section = " Display the number of fields. "
            WriteTraceLine(section)
            ' Count the number of fields from the last line read.
            ReturnCSVFields(temp)
            ' ReturnCSVFields hands its count back through the shared global
            ' gtempstringArrayCount, so the global must be read right after the call.
            numfields = gtempstringArrayCount
            ' Tell the user the number of fields counted.
            Me.lblCommaCount.Text = "There appear to be " & Trim(Str(numfields)) & " fields in each data record."

        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            WriteTraceLine(gE)
        End Try


    End Sub

    ''' <summary>
    ''' Prepares the form on opening: closes any open scanners, places the form beside RampForm1,
    ''' repeats the folder button's file list and preview, then sets the eight column combo boxes
    ''' and four option boxes from the saved globals.
    ''' </summary>
    Private Sub frmTextData_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim section As String = "dims"
        Dim procname As String = "frmTextData_Load"

        Dim length As Long
        Dim temp As String = ""

        Dim ext As String = ""
        Dim DataFirstLine As String = ""
        Dim tempSymbol As String = ""

        Dim numfields As Integer = 0

        Try

            section = " Initializing in frmTextData_Load. "
            WriteTraceLine(section)

            CloseAllScanners()

            lblDataFolder.Text = gTextDataFolder

            section = " Handle screen position. "
            WriteTraceLine(section)
            ' Places the form against RampForm1's right edge with matching tops, e.g. RampForm1 at
            ' Left 100 and Width 800 puts this form at Left 900.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top

        Catch ex As Exception
            gE = "Error in sub " & procname & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try

            section = " Load the Files Listbox. "
            WriteTraceLine(section)
            tempSymbol = ""
            Me.lstFileNames.Items.Clear()
            ' Same listing as the folder button, so the saved folder's files are shown as soon as
            ' the form opens.
            temp = Dir(gTextDataFolder & "\*.*")
            Do While Not temp = ""
                Me.lstFileNames.Items.Add(temp)

                'Use the first data file found for the preview.
                If tempSymbol = "" Then
                    'ext = Right any 4 chars.  Includes period.
                    ext = Microsoft.VisualBasic.Right(temp, 4)
                    If LCase(ext) = ".csv" Or LCase(ext) = ".txt" Then tempSymbol = temp
                End If

                temp = Dir()
            Loop

            ' The First few records.
            section = " Display the first few lines of the first file. "
            WriteTraceLine(section)
            Me.lstLineList.Items.Clear()
            If Not tempSymbol = "" Then
                length = 0
                DataFirstLine = gTextDataFolder & "\" & tempSymbol
                FileClose(1)
                FileOpen(1, gTextDataFolder & "\" & tempSymbol, Microsoft.VisualBasic.OpenMode.Input)
                ' Same 10-line limit as the folder button, counted here in length.
                Do Until EOF(1) Or length >= 10
                    temp = LineInput(1)

                    'Load up Listbox
                    Me.lstLineList.Items.Add(temp)

                    length = length + 1
                Loop
                FileClose(1)
            End If

            section = " Display the number of fields. "
            WriteTraceLine(section)
            ' Count the number of fields from the last line read.
            ReturnCSVFields(temp)
            numfields = gtempstringArrayCount
            ' Tell the user the number of fields counted.
            Me.lblCommaCount.Text = "There appear to be " & Trim(Str(numfields)) & " fields in each data record."

        Catch ex As Exception
            gE = "Error in sub " & procname & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            WriteTraceLine(gE)
        End Try

        Try
            section = " Set all combo boxes to the default 'Skip'. "
            WriteTraceLine(section)
            ' Index 6 is Skip and indexes 0 to 5 are Date, Open, High, Low, Close and Volume in
            ' that order, the same scheme cmdOpenFiles_Click reads back, and every box starts at
            ' Skip so a column no global points to stays Skip.
            Combo1.SelectedIndex = 6
            Combo2.SelectedIndex = 6
            Combo3.SelectedIndex = 6
            Combo4.SelectedIndex = 6
            Combo5.SelectedIndex = 6
            Combo6.SelectedIndex = 6
            Combo7.SelectedIndex = 6
            Combo8.SelectedIndex = 6

            section = " Set the Date combo box. "
            WriteTraceLine(section)
            ' Each position global names a column from 1 to 8, and a value outside that range,
            ' such as the -1 stored for an unassigned field, sets no box; because the blocks run
            ' Date through Volume, two globals on one column leave the later field showing, e.g.
            ' gTextDPos and gTextVPos both 3 leave Combo3 on Volume.
            If gTextDPos = 1 Then Combo1.SelectedIndex = 0
            If gTextDPos = 2 Then Combo2.SelectedIndex = 0
            If gTextDPos = 3 Then Combo3.SelectedIndex = 0
            If gTextDPos = 4 Then Combo4.SelectedIndex = 0
            If gTextDPos = 5 Then Combo5.SelectedIndex = 0
            If gTextDPos = 6 Then Combo6.SelectedIndex = 0
            If gTextDPos = 7 Then Combo7.SelectedIndex = 0
            If gTextDPos = 8 Then Combo8.SelectedIndex = 0

            section = " Set the Open combo box. "
            WriteTraceLine(section)
            If gTextOPos = 1 Then Combo1.SelectedIndex = 1
            If gTextOPos = 2 Then Combo2.SelectedIndex = 1
            If gTextOPos = 3 Then Combo3.SelectedIndex = 1
            If gTextOPos = 4 Then Combo4.SelectedIndex = 1
            If gTextOPos = 5 Then Combo5.SelectedIndex = 1
            If gTextOPos = 6 Then Combo6.SelectedIndex = 1
            If gTextOPos = 7 Then Combo7.SelectedIndex = 1
            If gTextOPos = 8 Then Combo8.SelectedIndex = 1

            section = " Set the High combo box. "
            WriteTraceLine(section)
            If gTextHPos = 1 Then Combo1.SelectedIndex = 2
            If gTextHPos = 2 Then Combo2.SelectedIndex = 2
            If gTextHPos = 3 Then Combo3.SelectedIndex = 2
            If gTextHPos = 4 Then Combo4.SelectedIndex = 2
            If gTextHPos = 5 Then Combo5.SelectedIndex = 2
            If gTextHPos = 6 Then Combo6.SelectedIndex = 2
            If gTextHPos = 7 Then Combo7.SelectedIndex = 2
            If gTextHPos = 8 Then Combo8.SelectedIndex = 2

            section = " Set the Low combo box. "
            WriteTraceLine(section)
            If gTextLPos = 1 Then Combo1.SelectedIndex = 3
            If gTextLPos = 2 Then Combo2.SelectedIndex = 3
            If gTextLPos = 3 Then Combo3.SelectedIndex = 3
            If gTextLPos = 4 Then Combo4.SelectedIndex = 3
            If gTextLPos = 5 Then Combo5.SelectedIndex = 3
            If gTextLPos = 6 Then Combo6.SelectedIndex = 3
            If gTextLPos = 7 Then Combo7.SelectedIndex = 3
            If gTextLPos = 8 Then Combo8.SelectedIndex = 3

            section = " Set the Close combo box. "
            WriteTraceLine(section)
            If gTextCPos = 1 Then Combo1.SelectedIndex = 4
            If gTextCPos = 2 Then Combo2.SelectedIndex = 4
            If gTextCPos = 3 Then Combo3.SelectedIndex = 4
            If gTextCPos = 4 Then Combo4.SelectedIndex = 4
            If gTextCPos = 5 Then Combo5.SelectedIndex = 4
            If gTextCPos = 6 Then Combo6.SelectedIndex = 4
            If gTextCPos = 7 Then Combo7.SelectedIndex = 4
            If gTextCPos = 8 Then Combo8.SelectedIndex = 4

            section = " Set the Volume combo box. "
            WriteTraceLine(section)
            If gTextVPos = 1 Then Combo1.SelectedIndex = 5
            If gTextVPos = 2 Then Combo2.SelectedIndex = 5
            If gTextVPos = 3 Then Combo3.SelectedIndex = 5
            If gTextVPos = 4 Then Combo4.SelectedIndex = 5
            If gTextVPos = 5 Then Combo5.SelectedIndex = 5
            If gTextVPos = 6 Then Combo6.SelectedIndex = 5
            If gTextVPos = 7 Then Combo7.SelectedIndex = 5
            If gTextVPos = 8 Then Combo8.SelectedIndex = 5

            section = " Set the rest of the combo boxes. "
            WriteTraceLine(section)
            ' Str puts a leading space before positive numbers, which Trim removes before the text
            ' goes into the box.
            cmbNumFields.Text = Trim(Str(gTextFilesNumFields))
            cmbFirstRow.Text = Trim(Str(gTextFileFirstLine))
            cmbDateFormat.Text = gTextFileDateFormat
            cmbAscend.Text = gTextFilesAscending

        Catch ex As Exception
            gE = "Error in sub " & procname & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            WriteTraceLine(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Turns the combo choices back into the position globals, warns about any of the six fields
    ''' left unassigned, saves settings, fills RampForm1's symbol list and closes the form.
    ''' </summary>
    Private Sub cmdOpenFiles_Click(sender As Object, e As EventArgs) Handles cmdOpenFiles.Click

        Dim section As String = "dims"
        Dim ProcName As String = "cmdOpenFiles_Click"

        Dim word As String = ""
        Dim nameLen As Integer = 0, leng As Integer = 1

        Dim ydx As String = "", tempSymbol As String = ""
        Dim upd As Integer = 0

        Try

            ' All six start at -1 so a field no box picks stays -1, which the checks below and the
            ' load code both treat as unassigned.
            gTextDPos = -1
            gTextOPos = -1
            gTextHPos = -1
            gTextLPos = -1
            gTextCPos = -1
            gTextVPos = -1

            section = " Save the Combo1 field. "
            WriteTraceLine(section)
            ' Boxes are read from 1 to 8, so if two boxes pick the same field the higher-numbered
            ' box wins, e.g. Date on Combo2 and Combo5 gives gTextDPos = 5, and Skip (index 6)
            ' sets nothing.
            If Combo1.SelectedIndex = 0 Then gTextDPos = 1
            If Combo1.SelectedIndex = 1 Then gTextOPos = 1
            If Combo1.SelectedIndex = 2 Then gTextHPos = 1
            If Combo1.SelectedIndex = 3 Then gTextLPos = 1
            If Combo1.SelectedIndex = 4 Then gTextCPos = 1
            If Combo1.SelectedIndex = 5 Then gTextVPos = 1

            section = " Save the Combo2 field. "
            WriteTraceLine(section)
            If Combo2.SelectedIndex = 0 Then gTextDPos = 2
            If Combo2.SelectedIndex = 1 Then gTextOPos = 2
            If Combo2.SelectedIndex = 2 Then gTextHPos = 2
            If Combo2.SelectedIndex = 3 Then gTextLPos = 2
            If Combo2.SelectedIndex = 4 Then gTextCPos = 2
            If Combo2.SelectedIndex = 5 Then gTextVPos = 2

            section = " Save the Combo3 field. "
            WriteTraceLine(section)
            If Combo3.SelectedIndex = 0 Then gTextDPos = 3
            If Combo3.SelectedIndex = 1 Then gTextOPos = 3
            If Combo3.SelectedIndex = 2 Then gTextHPos = 3
            If Combo3.SelectedIndex = 3 Then gTextLPos = 3
            If Combo3.SelectedIndex = 4 Then gTextCPos = 3
            If Combo3.SelectedIndex = 5 Then gTextVPos = 3

            section = " Save the Combo4 field. "
            WriteTraceLine(section)
            If Combo4.SelectedIndex = 0 Then gTextDPos = 4
            If Combo4.SelectedIndex = 1 Then gTextOPos = 4
            If Combo4.SelectedIndex = 2 Then gTextHPos = 4
            If Combo4.SelectedIndex = 3 Then gTextLPos = 4
            If Combo4.SelectedIndex = 4 Then gTextCPos = 4
            If Combo4.SelectedIndex = 5 Then gTextVPos = 4

            section = " Save the Combo5 field. "
            WriteTraceLine(section)
            If Combo5.SelectedIndex = 0 Then gTextDPos = 5
            If Combo5.SelectedIndex = 1 Then gTextOPos = 5
            If Combo5.SelectedIndex = 2 Then gTextHPos = 5
            If Combo5.SelectedIndex = 3 Then gTextLPos = 5
            If Combo5.SelectedIndex = 4 Then gTextCPos = 5
            If Combo5.SelectedIndex = 5 Then gTextVPos = 5

            section = " Save the Combo6 field. "
            WriteTraceLine(section)
            If Combo6.SelectedIndex = 0 Then gTextDPos = 6
            If Combo6.SelectedIndex = 1 Then gTextOPos = 6
            If Combo6.SelectedIndex = 2 Then gTextHPos = 6
            If Combo6.SelectedIndex = 3 Then gTextLPos = 6
            If Combo6.SelectedIndex = 4 Then gTextCPos = 6
            If Combo6.SelectedIndex = 5 Then gTextVPos = 6

            section = " Save the Combo7 field. "
            WriteTraceLine(section)
            If Combo7.SelectedIndex = 0 Then gTextDPos = 7
            If Combo7.SelectedIndex = 1 Then gTextOPos = 7
            If Combo7.SelectedIndex = 2 Then gTextHPos = 7
            If Combo7.SelectedIndex = 3 Then gTextLPos = 7
            If Combo7.SelectedIndex = 4 Then gTextCPos = 7
            If Combo7.SelectedIndex = 5 Then gTextVPos = 7

            section = " Save the Combo8 field. "
            WriteTraceLine(section)
            If Combo8.SelectedIndex = 0 Then gTextDPos = 8
            If Combo8.SelectedIndex = 1 Then gTextOPos = 8
            If Combo8.SelectedIndex = 2 Then gTextHPos = 8
            If Combo8.SelectedIndex = 3 Then gTextLPos = 8
            If Combo8.SelectedIndex = 4 Then gTextCPos = 8
            If Combo8.SelectedIndex = 5 Then gTextVPos = 8

            section = " Save the rest of the combo boxes. "
            WriteTraceLine(section)
            ' Val reads the leading number and stops at the first character that cannot continue
            ' it, so "7 fields" gives 7 and an empty box gives 0.
            gTextFilesNumFields = CInt(Val(Me.cmbNumFields.Text))
            gTextFileFirstLine = CInt(Val(Me.cmbFirstRow.Text))
            gTextFileDateFormat = Me.cmbDateFormat.Text
            gTextFilesAscending = Me.cmbAscend.Text

            section = " Check for missing fields. "
            WriteTraceLine(section)
            ' These only warn: processing goes on and the settings are saved with the -1 values in
            ' place.
            If gTextDPos = -1 Then MsgBox("You are missing a Date field.")
            If gTextOPos = -1 Then MsgBox("You are missing a Open field.")
            If gTextHPos = -1 Then MsgBox("You are missing a High field.")
            If gTextLPos = -1 Then MsgBox("You are missing a Low field.")
            If gTextCPos = -1 Then MsgBox("You are missing a Close field.")
            If gTextVPos = -1 Then MsgBox("You are missing a Volume field.")

            'Save the Globals
            SaveGlobalSettings()

            section = " Create the symbol list. "
            WriteTraceLine(section)
            ' The list is cleared first so it holds only this folder's symbols.
            RampForm1.lstSymbols.Items.Clear()
            ydx = Dir(gTextDataFolder & "\*.*")
            Do While Not ydx = ""
                ' Only .csv and .txt files become symbols, other files in the folder are passed
                ' over.
                If LCase(Microsoft.VisualBasic.Right(ydx, 4)) = ".csv" Or LCase(Microsoft.VisualBasic.Right(ydx, 4)) = ".txt" Then
                    ' The "-upd" check is case-sensitive because of CompareMethod.Binary, so
                    ' "msft-upd.csv" is skipped but "MSFT-UPD.csv" is not.
                    upd = InStr(1, ydx, "-upd", CompareMethod.Binary)
                    If upd = 0 Then
                        ' The symbol is the file name without its four-character extension,
                        ' upper-cased, so "msft.csv" becomes "MSFT".
                        tempSymbol = Microsoft.VisualBasic.Left(ydx, Len(ydx) - 4)
                        tempSymbol = UCase(tempSymbol)
                        RampForm1.lstSymbols.Items.Add(UCase(tempSymbol))
                    End If
                End If
                ydx = Dir()
            Loop

            'Set up symbol list.
            gSymbolListName = gTextDataFolder
            ' The folder path itself serves as the symbol list name and is shown on RampForm1
            ' along with the count of symbols just added.
            RampForm1.lblSymbolListName.Text = gTextDataFolder
            RampForm1.lblSymbolCount.Text = "There are " & Trim(Str(RampForm1.lstSymbols.Items.Count)) & " symbols in this list."

        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf &
                "Section = " & section & vbCrLf &
                "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            WriteTraceLine(gE)
        End Try

        ' Sits outside the Try, so the form closes whether or not the steps above failed.
        Me.Close()

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends one line to TextDataTest.txt in the gAPF folder, opening and closing file number 2
    ''' on every call so the trace file is not held open between writes.
    ''' </summary>
    Private Sub WriteTraceLine(ByVal line1 As String)

        Dim Pname As String = "WriteTraceLine"
        Dim Section As String = "dims"

        Try
            ' Closing first frees number 2 in case an earlier call stopped between its open and
            ' close.
            FileClose(2)
            FileOpen(2, gAPF & "\TextDataTest.txt", Microsoft.VisualBasic.OpenMode.Append)
            PrintLine(2, line1)
            FileClose(2)
        Catch ex As Exception
            ' This handler does not call WriteTraceLine, since logging its own failure through it
            ' would enter the same failing path again.
            gE = "Error in sub " & Pname & vbCrLf &
                "Section = " & Section & vbCrLf &
                "Error = " & ex.ToString
            ' Failures of the trace itself never reach the trace file and are shown only when gD
            ' is 1.
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

End Class
