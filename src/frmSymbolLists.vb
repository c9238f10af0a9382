' Manages the plain-text symbol lists in gAPF\Symbol-Lists. List1 shows each file name without its
' .txt extension, the selected file appears in txtSymbolList for editing, and edits are written
' back to the file. Every load or save runs the file through LocalForm_CleanupSymbolFile, which
' rewrites it in normal form and leaves the final symbols in ListTempSorter. cmdUseThisList_Click
' relies on that leftover state: it saves, then copies ListTempSorter into RampForm1 and into two
' files in gAPF. Each routine catches its own errors, builds gE with a section label, and shows it
' only when gD is 1.
Imports System.IO
Imports System.Net
''' <summary>
''' Form for picking, editing and maintaining the symbol list files in gAPF\Symbol-Lists.
''' ListTempSorter sits outside the 619-pixel-wide client area and serves as the sort and
''' de-duplication buffer.
''' </summary>
Public Class frmSymbolLists

    ''' <summary>
    ''' Declared with upper bound 200, so each array has 201 slots, indices 0 through 200.
    ''' </summary>
    Dim MarketName(200) As String
    Dim MarketSymbol(200) As String
    Dim gfMarketsCount As Integer

    ''' <summary>
    ''' Runs the standard-list download first when it is needed, then rebuilds List1 from the folder
    ''' so files just fetched are included, and finally reselects gSymbolListName.
    ''' </summary>
    Private Sub frmSymbolLists_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim A As String = ""
        Dim i As Integer = 0       ' temp variable
        Dim j As Integer = 0       ' temp variable
        Dim x1 As String = "True"      ' temp variable
        Dim ThisFile As String = ""       ' path and name of foudn file.
        Dim TempSymbol As String = ""  ' temp variable
        Dim tempSymbol1 As String = "" ' temp variable
        Dim tempSymbolArray As String = "" ' temp variable
        Dim tempSymbolArray4 As String = "" ' temp variable
        Dim DaySinceUpdate As Integer = 0
        Dim TempDefaultIndex As Integer = 0
        Dim SymbolListsArray(50) As String
        Dim SymbolListsArrayString As String = ""
        Dim WebClientX As New WebClient

        Try

            ' TempSymbolArray4 and x1 serve only as labels for the error message. x1 is
            ' overwritten before each step, so gE names the section that failed.
            TempSymbolArray4 = "frmSymbolList Form_Load"


            x1 = " Set form screen position. "
            ' Places this form against the right edge of RampForm1, aligned with its top.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top

            x1 = " Check for no symbol lists found. "
            ' The download runs when no .txt file is found or when gDayZero falls on today or
            ' later. The download handler is called directly here, and that handler fills
            ' List1 itself; the Clear below keeps entries from appearing twice.
            DaySinceUpdate = DateDiff(DateInterval.Day, gDayZero, Now)
            SymbolListsArrayString = gAPF & "\Symbol-Lists\*.txt"
            ThisFile = Dir$(SymbolListsArrayString)
            If ThisFile = "" Or DaySinceUpdate < 1 Then
                cmdUpdateStandardSymLists_Click(cmdUpdateStandardSymLists, EventArgs.Empty)
            End If


            x1 = "Load all local .txt files."

            List1.Items.Clear()
            SymbolListsArrayString = gAPF & "\Symbol-Lists\*.txt"
            ThisFile = Dir$(SymbolListsArrayString)   'look for the first .txt file 
            If ThisFile <> vbNullString Then
                Do
                    ' Dir$ returns bare file names, so dropping the last four characters removes
                    ' the extension: MyList.txt is listed as MyList. A file named just .txt
                    ' becomes empty, and the check below skips it.
                    ThisFile = Strings.Left(ThisFile, Len(ThisFile) - 4)
                    If ThisFile <> "" Then
                        List1.Items.Add(ThisFile)  ' Add data to list
                    End If
                    ' Dir$ with no argument continues the search started with the pattern above.
                    ' It returns an empty string when no match is left, which ends the loop.
                    ThisFile = Dir$()    ' Get next .txt file.
                Loop While ThisFile <> vbNullString   ' add loop to list .
            End If

            x1 = " Select the current symbol list. "

            TempDefaultIndex = -1
            ' The match against the global list name ignores case. If several entries match, the
            ' last one wins.
            For i = 0 To List1.Items.Count - 1
                If UCase(List1.Items(i)) = UCase(gSymbolListName) Then
                    TempDefaultIndex = i
                End If
            Next i
            If TempDefaultIndex > -1 Then
                List1.SelectedIndex = TempDefaultIndex
                ' Loads, cleans and displays the chosen file. It can also run through
                ' SelectedIndexChanged when the assignment above changes the index.
                List1_Click()
            End If

        Catch ex As Exception
            gE = "Error in sub " & TempSymbolArray4 & vbCrLf & "Section = " & x1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
Cleanup:
        Me.Cursor = Cursors.Default
        ' Reached after the Try whether or not an exception was caught, so channel 1 is closed on
        ' both paths.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Makes the selected entry the global current list and normalises its file on disk through
    ''' LocalForm_CleanupSymbolFile. It then reads the cleaned file back line by line into
    ''' txtSymbolList, ending each line with CRLF. Because cleanup runs first, the box shows sorted,
    ''' upper-case, de-duplicated symbols, and ListTempSorter holds the same symbols afterwards.
    ''' </summary>
    Private Sub List1_Click()

        Dim TempSymbolArray5 As String = ""
        Dim TempSymbolArray As String = ""
        Dim TempSymbolX1 As String = ""
        Dim tempSymbolTop As String = ""
        Dim TempFileIn As String = ""
        Dim tempFilePath As String = ""
        Dim X_1 As String = ""
        Dim X_2 As String = ""

        X_1 = "List1_Click"

        Try

            ' gSymbolListName is updated before the existence check, so it changes even when the
            ' selected file is missing.
            gSymbolListName = List1.SelectedItem
            TempSymbolX1 = gSymbolListName & ".txt"
            tempFilePath = gAPF & "\Symbol-Lists\" & TempSymbolX1


            X_2 = " Does the File Exist? "
            tempSymbolTop = tempFilePath
            TempFileIn = Dir$(tempSymbolTop)
            ' When Dir$ finds no such file, the routine leaves with the edit box untouched.
            If TempFileIn = "" Then GoTo GetOut

            X_2 = "Call LocalFormCleanupSymbolFile"
            LocalForm_CleanupSymbolFile(tempFilePath)


            X_2 = " Load text Box for editing "

            txtSymbolList.Text = ""
            TempSymbolArray = ""
            ' Lets the form handle pending messages, such as repainting the cleared box, before
            ' the file is read.
            Application.DoEvents()
            ' Frees channel 1 in case an earlier routine left it open, because FileOpen fails on a
            ' file number that is already in use.
            FileClose(1)
            FileOpen(1, tempFilePath, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            Do Until EOF(1)

                TempSymbolArray5 = LineInput(1)
                TempSymbolArray = TempSymbolArray & TempSymbolArray5 & vbCrLf

            Loop
            FileClose(1)

            txtSymbolList.Text = TempSymbolArray

        Catch ex As Exception
            gE = "Error in sub " & X_1 & vbCrLf & "Section = " & X_2 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
GetOut:
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Rewrites a symbol file in normal form in place. It reads every non-empty line, trims and
    ''' upper-cases it, drops tab, CR, LF and NUL characters, and collects the results in
    ''' ListTempSorter. It then removes adjacent equal entries, deletes the file and writes the
    ''' survivors back one per line. For example, the lines ' abc', 'ABC' and '' become a single
    ''' line ABC, and ListTempSorter is left holding it.
    ''' </summary>
    Private Sub LocalForm_CleanupSymbolFile(SymbolFilePath As String)

        Dim CountNon_Zero_Symbols As Long = 1
        Dim SymbolX1 As String = ""
        Dim n_More As Long = 1
        Dim X_1 As String = ""
        Dim A_2 As String = ""
        Dim A_3 As String = ""
        Dim A_4 As String = ""
        Dim A_5 As Integer = 1
        Dim A_6 As Integer = 1
        Dim A_7 As String = ""

        Try
            X_1 = " initializing "
            A_2 = "LocalForm_CleanupSymbolFile"

            CountNon_Zero_Symbols = 0

            '  Open Symbol file for input
            X_1 = "Open Symbol File"
            FileClose(5)
            FileOpen(5, SymbolFilePath, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)

            X_1 = "Read symbols from symbol file into sorted list. "

            ListTempSorter.Items.Clear()
            Do Until EOF(5)
                A_4 = LineInput(5)

                If A_4 <> "" Then
                    ' Trim removes leading and trailing white space. The character loop below also
                    ' removes tab, CR, LF and NUL inside the text, so 'A' & Chr(0) & 'B' becomes
                    ' 'AB'.
                    SymbolX1 = UCase(A_4.Trim)

                    X_1 = " Strip hidden characters from symbol. "

                    A_3 = ""
                    For A_5 = 1 To Len(SymbolX1)
                        A_4 = Mid(SymbolX1, A_5, 1)
                        A_6 = Asc(A_4)
                        If A_6 = 9 Or A_6 = 13 Or A_6 = 10 Or A_6 = 0 Then
                            CountNon_Zero_Symbols = 0
                        Else
                            A_3 = A_3 + A_4
                        End If
                    Next A_5
                    SymbolX1 = A_3

                    ' A line made only of stripped characters ends up empty and is not added.
                    If SymbolX1 <> "" Then
                        CountNon_Zero_Symbols = CountNon_Zero_Symbols + 1
                        ListTempSorter.Items.Add(SymbolX1)
                    End If

                End If
            Loop
            FileClose(5)

            X_1 = "Remove duplicate symbols."

            n_More = ListTempSorter.Items.Count
            ' Walks backwards so that RemoveAt never shifts an index the loop has yet to visit.
            ' Only neighbours are compared, so all duplicates go only if ListTempSorter keeps
            ' equal items together. Example A, A, B: at index 2, B differs from A; at index 1, A
            ' equals A and is removed, leaving A, B. With zero or one item the body never runs.
            For CountNon_Zero_Symbols = n_More - 1 To 1 Step -1
                If ListTempSorter.Items(CountNon_Zero_Symbols) = ListTempSorter.Items(CountNon_Zero_Symbols - 1) Then
                    ListTempSorter.Items.RemoveAt(CountNon_Zero_Symbols)
                    n_More = n_More - 1
                End If
            Next CountNon_Zero_Symbols

            X_1 = " Delete Symbol File "

            ' From this delete until the write loop below finishes, the symbols exist only in
            ' ListTempSorter.
            Kill(SymbolFilePath)

            X_1 = "Rebuild symbol file."

            FileClose(5)
            FileOpen(5, SymbolFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            n_More = ListTempSorter.Items.Count
            For CountNon_Zero_Symbols = 0 To n_More - 1
                SymbolX1 = ListTempSorter.Items(CountNon_Zero_Symbols)
                ' The explicit vbCrLf puts one symbol per line. An empty ListTempSorter leaves an
                ' empty file.
                Print(5, SymbolX1 + vbCrLf)
            Next CountNon_Zero_Symbols

            FileClose(5)

        Catch ex As Exception
            gE = "Error in sub " & A_2 & vbCrLf & "Section = " & X_1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Both channels are closed after a normal run and after a caught error.
        FileClose(1)
        FileClose(5)

    End Sub


    ''' <summary>
    ''' Selection changes made in code as well as by the user arrive here, so each index change
    ''' reloads and cleans that list.
    ''' </summary>
    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged

        List1_Click()

    End Sub


    ''' <summary>
    ''' Writes the edit box verbatim over the selected list's file, then cleans the file and reloads
    ''' it through List1_Click. The box is replaced by the normalised text, and ListTempSorter holds
    ''' the saved symbols. An empty box only shows a message and writes nothing. Error reports label
    ''' this routine mnuSave_Click.
    ''' </summary>
    Private Sub SaveList()

        Dim tempSymbolArray3 As String = ""
        Dim TempSymbolX1 As String = ""
        Dim tempOutFile As String = ""
        Dim tempFilePath As String = ""
        Dim X_1 As String = ""
        Dim A_2 As String = ""

        Try
            A_2 = "mnuSave_Click"

            tempSymbolArray3 = List1.SelectedItem
            tempOutFile = tempSymbolArray3 & ".txt"
            tempFilePath = gAPF & "\Symbol-Lists\" & tempOutFile
            X_1 = "Check for no symbols."
            If Len(txtSymbolList.Text) < 1 Then MsgBox("There were no symbols in the selected symbol file.") : GoTo GetOut

            X_1 = " Load text file from edit box. "

            FileClose(1)
            FileOpen(1, tempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            ' The text is written exactly as typed, including blank lines and lower case; the
            ' cleanup call that follows normalises it.
            Print(1, txtSymbolList.Text)
            FileClose(1)

            X_1 = "Call LocalFormCleanupSymbolFile"
            LocalForm_CleanupSymbolFile(tempFilePath)


            X_1 = " Update the list after Save. "

            List1_Click()


        Catch ex As Exception
            gE = "Error in sub " & A_2 & vbCrLf & "Section = " & X_1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
GetOut:
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Creates an empty list file under a name the user enters and selects it. The comparison with
    ''' existing names ignores case. MsgBox returns 7 for No, which cancels; Yes drops the old entry
    ''' so the name is not listed twice. Opening the path for Output and closing it again creates
    ''' the file, or truncates an existing one to zero length.
    ''' </summary>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Dim TempSymbolX1 As String = ""
        Dim tempOutFile As String = ""
        Dim X_1 As String = ""
        Dim Answer As Double = 1
        Dim n_More As Integer = 1
        Dim x2 As Integer = 1
        Dim A_2 As String = "cmdNew_Click"

        Try

            ClickSound()

            X_1 = " Ask for new file name. "
            TempSymbolX1 = InputBox("Enter the new symbol list name.", "New Symbol List")
            ' InputBox returns an empty string when the user cancels or enters nothing, and both
            ' end the routine.
            If TempSymbolX1 = "" Then GoTo GetOut


            For n_More = 0 To List1.Items.Count - 1
                If (UCase(TempSymbolX1) = UCase(List1.Items(n_More))) Then
                    Answer = MsgBox(TempSymbolX1 & " already exist. Do you want to replace it?", MsgBoxStyle.YesNo, "File Already Exist")
                    If Answer = 7 Then GoTo GetOut
                    ' Exit For right after RemoveAt stops the loop from indexing past the
                    ' shortened list.
                    List1.Items.RemoveAt(n_More)
                    Exit For
                End If
            Next
            X_1 = " Create the new empty symbol list file. "
            FileClose(1)
            tempOutFile = gAPF & "\Symbol-Lists\" & TempSymbolX1 & ".txt"
            FileOpen(1, tempOutFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            FileClose(1)

            X_1 = " Update the list after Save. "
            List1.Items.Add(TempSymbolX1)
            ' The name is searched for again after Add because Add need not place it last. The
            ' comparison is exact, x2 keeps the last match, and it stays at 1 if none is found.
            For n_More = 0 To List1.Items.Count - 1
                If TempSymbolX1 = List1.Items(n_More) Then
                    x2 = n_More
                End If
            Next
            List1.SelectedIndex = x2
            ' Loading the new empty file leaves txtSymbolList blank and ListTempSorter empty.
            List1_Click()

        Catch ex As Exception
            gE = "Error in sub " & A_2 & vbCrLf & "Section = " & X_1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
GetOut:
        FileClose(1)

    End Sub

    Private Sub cmdSaveList_Click(sender As Object, e As EventArgs) Handles cmdSaveList.Click


        ' Simply save the current list.
        SaveList()

    End Sub

    ''' <summary>
    ''' Saves the edit box under a new name, with the same replace prompt as cmdNew_Click. It writes
    ''' the text, cleans the new file, adds the name to List1 and selects it, which makes it the
    ''' current list. The previously selected file is not changed on disk.
    ''' </summary>
    Private Sub cmdSaveListAs_Click(sender As Object, e As EventArgs) Handles cmdSaveListAs.Click

        Dim TempSymbolX1 As String = ""
        Dim tempOutFile As String = ""
        Dim tempFilePath As String = ""
        Dim X_1 As String = ""
        Dim Answer As Double = 1
        Dim txtTempName As String = ""
        Dim Answer2 As String = ""
        Dim n_More As Integer = 1
        Dim x2 As Integer = 1
        Dim A_2 As String = ""

        Try

            ClickSound()

            A_2 = "cmdSaveAS_Click"

            X_1 = "Check for no symbols."
            If Len(txtSymbolList.Text) < 1 Then MsgBox("There were no symbols in the selected symbol file.") : GoTo GetOut

            X_1 = " Ask for new file name. "
            txtTempName = InputBox("Enter the new file name.", "Save Symbol File As")
            If txtTempName = "" Then GoTo GetOut

            For n_More = 0 To List1.Items.Count - 1
                If (UCase(txtTempName) = UCase(List1.Items(n_More))) Then
                    Answer = MsgBox(txtTempName & " already exist. Do you want to replace it?", MsgBoxStyle.YesNo, "File Already Exist")
                    If Answer = 7 Then GoTo GetOut
                    List1.Items.RemoveAt(n_More)
                    Exit For
                End If
            Next


            X_1 = " Define required variables. "
            TempSymbolX1 = txtTempName
            tempOutFile = TempSymbolX1 & ".txt"
            tempFilePath = gAPF & "\Symbol-Lists\" & tempOutFile

            X_1 = " Load text file from edit box. "

            FileClose(1)
            FileOpen(1, tempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            Print(1, txtSymbolList.Text)
            FileClose(1)


            X_1 = "Call LocalFormCleanupSymbolFile"
            LocalForm_CleanupSymbolFile(tempFilePath)

            X_1 = " Update the list after Save. "
            List1.Items.Add(TempSymbolX1)
            For n_More = 0 To List1.Items.Count - 1
                ' The exact typed name is matched, so the entry just added is found; x2 stays 1 if
                ' it is not.
                If txtTempName = List1.Items(n_More) Then
                    x2 = n_More
                End If
            Next
            List1.SelectedIndex = x2
            List1_Click()


        Catch ex As Exception
            gE = "Error in sub " & A_2 & vbCrLf & "Section = " & X_1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
GetOut:
        FileClose(1)

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        '  Delete the selected list

        Dim tempSymbolArray3 As String = ""
        Dim TempSymbolX1 As String = ""
        Dim tempOutFile As String = ""
        Dim tempFilePath As String = ""
        Dim X_1 As String = ""
        Dim Answer As Integer = 1
        Dim A_2 As String = ""

        Try

            ClickSound()
            A_2 = "cmdDelete_Click"

            ' SelectedItem is Nothing when no entry is selected, and a Nothing string compares
            ' equal to an empty string in Visual Basic. In that case the routine ends without
            ' deleting anything.
            tempSymbolArray3 = List1.SelectedItem
            If tempSymbolArray3 = "" Then GoTo GetOut

            X_1 = " Remove name from list box. "

            ' The entry is removed before the file. If Kill raises an error, the name is gone from
            ' List1 while the file stays in the folder until List1 is next rebuilt.
            List1.Items.RemoveAt(List1.SelectedIndex)

            X_1 = " Delete the file. "

            TempSymbolX1 = tempSymbolArray3 & ".txt"
            tempFilePath = gAPF & "\Symbol-Lists\" & TempSymbolX1
            ' Dir$ guards Kill, which raises an error for a missing file.
            If Dir$(tempFilePath) <> "" Then
                Kill(tempFilePath)
            End If

            X_1 = " Clear txtSymbolList.text "

            txtSymbolList.Text = ""

            X_1 = " Update the list after Save. "

            ' List1_Click then reflects whatever selection remains after the removal.
            List1_Click()
        Catch ex As Exception
            gE = "Error in sub " & A_2 & vbCrLf & "Section = " & X_1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
GetOut:
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Downloads the standard list files into the Symbol-Lists folder, but only while
    ''' gSymbolListsDownloaded is False, and sets the flag afterwards. It then rebuilds List1 from
    ''' every .txt file in the folder and reselects gSymbolListName. The three Try blocks are
    ''' independent, so a failure while preparing or downloading still lets the local rebuild run.
    ''' When Load calls this routine, ClickSound plays there too.
    ''' </summary>
    Private Sub cmdUpdateStandardSymLists_Click(sender As Object, e As EventArgs) Handles cmdUpdateStandardSymLists.Click

        Dim ThisServer As String = ""       ' the database server
        Dim WriteMessage As String = "True"    ' Message to display to the user
        Dim OutFile As Integer = 0        ' Output File
        Dim ThisFile As String = ""       ' path and name of foudn file.
        Dim URLRequestString As String = ""
        Dim FileRequestString As String = ""
        Dim tempSymbolTop As String = ""
        Dim X_1 As String = ""
        Dim CurrentListNumber As Integer = 0
        Dim TempDefaultIndex As Integer = 0
        Dim SymbolListsArray(50) As String
        Dim SymbolListsArrayString As String = ""
        Dim WebClientX As New WebClient


        X_1 = "frmSymbolList cmdUpdateStandardSymLists"

        Try

            ClickSound()

            '  Put up a hopglass
            WriteMessage = "Initializing."
            ' The default cursor is restored at Cleanup, which follows the last Try block whether
            ' or not it catches an exception.
            Me.Cursor = Cursors.WaitCursor

            ' Initialize required variables.
            List1.Items.Clear()
            ThisServer = "http://www.symbol-lists.example/"

            '  Get the next free file number.
            OutFile = FreeFile()

        Catch ex As Exception
            gE = "Error in sub " & X_1 & vbCrLf & "Section = " & WriteMessage & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try


        Try

            WriteMessage = " Define Standard Symbol Lists. "

            ' Index 0 is left empty. Entries 1 to 17 match the bounds of the download loop, and
            ' the array has room up to index 50.
            SymbolListsArray(1) = "SP-500.txt"
            SymbolListsArray(2) = "Dow-30.txt"
            SymbolListsArray(3) = "Nasdaq-100.txt"
            SymbolListsArray(4) = "SP-100.txt"
            SymbolListsArray(5) = "Exchange-Traded-Funds.txt"
            SymbolListsArray(6) = "Russell-2000.txt"
            SymbolListsArray(7) = "SP-400-Mid-Cap.txt"
            SymbolListsArray(8) = "SP-600-Small-Cap.txt"
            SymbolListsArray(9) = "Russell-1000-Large-Cap.txt"
            SymbolListsArray(10) = "All-Symbols.txt"
            SymbolListsArray(11) = "Forex-Sample-Symbols.txt"
            SymbolListsArray(12) = "FXCM-Forex-Pairs.txt"
            SymbolListsArray(13) = "Indexes.txt"
            SymbolListsArray(14) = "CoinMarketCap-All.txt"
            SymbolListsArray(15) = "CoinMarketCap-Non-Dollar.txt"
            SymbolListsArray(16) = "CoinMarketCap-100.txt"
            SymbolListsArray(17) = "Binance-Pairs.txt"

            WriteMessage = " Download Standard Symbol Lists. "

            If gSymbolListsDownloaded = False Then
                For CurrentListNumber = 1 To 17

                    Try
                        ' For indices 1 to 17 the second test holds on every pass, so each listed
                        ' file is requested.
                        If LCase(gUserName) = "testuser" Or CurrentListNumber < 20 Then

                            WriteMessage = "Download File."
                            URLRequestString = ThisServer & "symbol-lists/" & SymbolListsArray(CurrentListNumber)
                            ' Entries 14 to 17 come from a second host; the others come from
                            ' ThisServer under symbol-lists/.
                            If CurrentListNumber >= 14 Then
                                URLRequestString = "http://downloads.example/install-R9/download-files/Crypto/" & SymbolListsArray(CurrentListNumber)
                            End If
                            ' DownloadFile overwrites a local file of the same name, so local
                            ' edits to a standard list are replaced.
                            FileRequestString = gAPF & "\Symbol-Lists\" & SymbolListsArray(CurrentListNumber)

                            ' DownloadFile holds the form until the transfer ends. Each file has
                            ' its own Try, so one failed download does not stop the rest.
                            Call WebClientX.DownloadFile(URLRequestString, FileRequestString)

                        End If
                    Catch ez As Exception
                        ' The failing URL is shown whether or not gD is 1.
                        MsgBox(URLRequestString)
                        gE = "Error in sub " & X_1 & vbCrLf & "Section = " & WriteMessage & vbCrLf & "Error = " & ez.ToString
                        If gD = 1 Then MsgBox(gE)
                    End Try

                Next CurrentListNumber
                ' Set after the loop even when some downloads failed, because those errors were
                ' caught inside it.
                gSymbolListsDownloaded = True
            End If

        Catch ex As Exception
            gE = "Error in sub " & X_1 & vbCrLf & "Section = " & WriteMessage & vbCrLf & "Error = " & ex.ToString & URLRequestString
            If gD = 1 Then MsgBox(gE)
        End Try

        Try

            WriteMessage = "Load all local .txt files."

            SymbolListsArrayString = gAPF & "\Symbol-Lists\*.txt"

            ' Same scan as in Load: names lose the .txt extension, and empty results are skipped.
            ThisFile = Dir$(SymbolListsArrayString)   'look for the first .txt file 
            If ThisFile <> vbNullString Then
                Do
                    ThisFile = Strings.Left(ThisFile, Len(ThisFile) - 4)
                    If ThisFile <> "" Then
                        List1.Items.Add(ThisFile)  ' Add data to list
                    End If
                    ThisFile = Dir$()    ' Get next .txt file.
                Loop While ThisFile <> vbNullString   ' add loop to list .
            End If

            WriteMessage = " Select the current symbol list. "

            TempDefaultIndex = -1
            For CurrentListNumber = 0 To List1.Items.Count - 1
                ' Matching ignores case, and the last match wins, as in Load.
                If UCase(List1.Items(CurrentListNumber)) = UCase(gSymbolListName) Then
                    TempDefaultIndex = CurrentListNumber
                End If
            Next CurrentListNumber
            If TempDefaultIndex > -1 Then
                List1.SelectedIndex = TempDefaultIndex
                List1_Click()
            End If

        Catch ex As Exception
            gE = "Error in sub " & X_1 & vbCrLf & "Section = " & WriteMessage & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
Cleanup:
        Me.Cursor = Cursors.Default

GetOut:
        FileClose(1)

    End Sub


    Private Sub cmdBrowseSymbolLists_Click(sender As Object, e As EventArgs) Handles cmdBrowseSymbolLists.Click

        ' Pop up a window and display the symbol lists folder

        Dim BrowseSymbolFolder As String = ""

        ClickSound()
        BrowseSymbolFolder = gAPF & "\Symbol-Lists"

        OpenFolderOrPage(BrowseSymbolFolder)


    End Sub

    ''' <summary>
    ''' Makes the selected list the working list. SaveList leaves ListTempSorter holding the cleaned
    ''' symbols, which are then copied into RampForm1.lstSymbols, and the name and count labels are
    ''' updated. It calls MakeRTSymbolFile, writes DefaultSymbolList.txt with the list name on the
    ''' first line and then one symbol per line, and writes Current-Symbol-List.txt with the symbols
    ''' only. Finally it calls SaveGlobalSettings and closes the form.
    ''' </summary>
    Private Sub cmdUseThisList_Click(sender As Object, e As EventArgs) Handles Button1ForRamp7.Click

        Dim n_More As Integer = 1
        Dim x2 As Integer = 1
        Dim A_2 As String = ""
        Dim X_1 As String = ""
        Dim tempFilePath As String = ""
        Dim tempSymbolTop As String = ""

        A_2 = "cmdUseThisList_Click"

        Try
            ClickSound()

            X_1 = "Check for no symbols. "
            ' Exit Sub skips the GetOut label, so with an empty box the form stays open; every
            ' other path ends in Me.Close.
            If Len(txtSymbolList.Text) < 1 Then MsgBox("There were no symbols in the selected symbol file.") : Exit Sub

            X_1 = " Save any changes "
            ' Must come before the copying below, because saving is what refills ListTempSorter
            ' from the saved file.
            SaveList()


            X_1 = " Label Symbol List on the Control Screen. "

            RampForm1.lblSymbolListName.Text = gSymbolListName

            ' Populata the Symbol List on Form1
            ' --------------------------------------------
            X_1 = " Populate the Symbol List on Form1. "

            RampForm1.lstSymbols.Items.Clear()
            For n_More = 0 To ListTempSorter.Items.Count - 1
                tempSymbolTop = ListTempSorter.Items(n_More)
                RampForm1.lstSymbols.Items.Add(tempSymbolTop)
            Next n_More

            ' Str puts a leading space before a non-negative number; a count of 12 becomes ' 12'.
            tempSymbolTop = Str(ListTempSorter.Items.Count)
            RampForm1.lblSymbolCount.Text = "There are " & tempSymbolTop & " symbols in this list."

            X_1 = " Make the RTSymbolList.txt file. "

            MakeRTSymbolFile()

            '-------------------------------------------------------------
            ' Save the New Default Symbol List
            '-------------------------------------------------------------

            X_1 = " Save the New Default Symbol List. "

            tempFilePath = gAPF & "\DefaultSymbolList.txt"
            FileClose(1)
            FileOpen(1, tempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            Print(1, gSymbolListName & vbCrLf)
            For n_More = 0 To ListTempSorter.Items.Count - 1
                tempSymbolTop = ListTempSorter.Items(n_More)
                Print(1, tempSymbolTop & vbCrLf)
            Next n_More

            '-------------------------------------------------------------
            ' Save the current symbol list
            '-------------------------------------------------------------

            X_1 = " Save the Current-Symbol-List.txt . "

            tempFilePath = gAPF & "\Current-Symbol-List.txt"
            ' This FileClose also closes DefaultSymbolList.txt, which the loop above left open on
            ' channel 1.
            FileClose(1)
            FileOpen(1, tempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            ' lstSymbols was just filled from ListTempSorter, so both files list the same symbols.
            For n_More = 0 To RampForm1.lstSymbols.Items.Count - 1
                tempSymbolTop = RampForm1.lstSymbols.Items(n_More)
                Print(1, tempSymbolTop & vbCrLf)
            Next n_More
            FileClose(1)

            SaveGlobalSettings()

        Catch ex As Exception
            gE = "Error in sub " & A_2 & vbCrLf & "Section = " & X_1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
GetOut:
        ' Reached after success and after a caught exception, so the form closes in both cases.
        Me.Close()

    End Sub

    Private Sub Button1ForRamp6_Click(sender As Object, e As EventArgs)

        '  Cancel button clicked.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Renames the selected list by copying its file to temp.txt in gAPF, deleting the original,
    ''' and copying temp.txt to the new name. FileCopy overwrites an existing target, so answering
    ''' Yes to the prompt replaces that list's contents. List1 then loses the old name and any entry
    ''' equal to the new name ignoring case, and the new name is added and selected.
    ''' </summary>
    Private Sub cmdRename_Click(sender As Object, e As EventArgs) Handles cmdRenameList.Click

        Dim TempSymbolX1 As String = ""
        Dim tempFilePath As String = ""
        Dim tempFilePath2 As String = ""
        Dim X_1 As String = ""
        Dim TempNewName As String = ""
        Dim n_More As Integer = 1
        Dim Answer As Integer = 1
        Dim A_2 As String = ""

        Try

            ClickSound()
            A_2 = "cmdRename_Click"
            X_1 = " Ask for new file name. "
            TempSymbolX1 = InputBox("Enter the new file name.", "Rename Symbol File")
            If TempSymbolX1 = "" Then GoTo GetOut

            For n_More = 0 To List1.Items.Count - 1
                ' Unlike cmdNew_Click, a matching entry is not removed here; the backward loop
                ' further down removes it.
                If (UCase(TempSymbolX1) = UCase(List1.Items(n_More))) Then
                    Answer = MsgBox(TempSymbolX1 & " already exist. Do you want to replace it?", MsgBoxStyle.YesNo, "File Already Exist")
                    If Answer = 7 Then GoTo GetOut
                End If
            Next
            X_1 = " Copy old file to temp.txt file. "
            tempFilePath = gAPF + "\Symbol-Lists\" + List1.SelectedItem + ".txt"
            tempFilePath2 = gAPF & "\temp.txt"
            ' Going through temp.txt keeps a copy of the contents while the original file is
            ' deleted.
            FileCopy(tempFilePath, tempFilePath2)

            X_1 = " Delete old file. "
            tempFilePath = gAPF + "\Symbol-Lists\" + List1.SelectedItem + ".txt"
            If Dir$(tempFilePath) <> "" Then
                Kill(tempFilePath)
            End If
            X_1 = " Copy temp.txt to new file. "
            tempFilePath2 = gAPF & "\Symbol-Lists\" & TempSymbolX1 & ".txt"
            tempFilePath = gAPF & "\temp.txt"
            FileCopy(tempFilePath, tempFilePath2)

            X_1 = " Delete old name from the list. "
            ' Removing by value drops the old name. The backward loop then drops entries that
            ' match the new name ignoring case, walking from the end so RemoveAt does not shift
            ' entries still to be checked.
            List1.Items.Remove(List1.SelectedItem)
            For n_More = List1.Items.Count - 1 To 0 Step -1
                If UCase(TempSymbolX1) = UCase(List1.Items(n_More)) Then List1.Items.RemoveAt(n_More)
            Next

            X_1 = " Update the list with the new name. "
            ' Remove followed by Add leaves one exact entry for the new name.
            List1.Items.Remove(TempSymbolX1)
            List1.Items.Add(TempSymbolX1)
            For n_More = 0 To List1.Items.Count - 1
                If TempSymbolX1 = List1.Items(n_More) Then
                    ' TempNewName is a String, so the index is converted to text here and back to
                    ' an Integer when assigned to SelectedIndex.
                    TempNewName = n_More
                End If
            Next
            List1.SelectedIndex = TempNewName
            List1_Click()


        Catch ex As Exception
            gE = "Error in sub " & A_2 & vbCrLf & "Section = " & X_1 & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
GetOut:
        FileClose(1)

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ClickSound()
        ' Closes without calling SaveList, so edits in the box that were not saved are not written
        ' to the file.
        Me.Close()

    End Sub
End Class
