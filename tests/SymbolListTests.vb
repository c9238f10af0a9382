''' <summary>
''' Drives the symbol-list window and the text-data window through their buttons, as a user would,
''' and checks the files on disk and the main window's controls after each click. Each test runs its
''' body on the shared UI thread through OnUI and starts from a fresh application folder set into
''' gAPF. The program's modal input boxes and folder dialog are answered by timers that are armed
''' just before the click that opens them. ListFolder has to run before frmSymbolLists is shown, so
''' that the form opens on the new gAPF. These globals outlive each test, so a test that changes
''' reading settings or checkboxes sets them back.
''' </summary>
Public Class SymbolListTests

    ' Types answer into the next InputBox titled title and clicks its OK, as a user would.
    Private Sub AnswerInputBox(ByVal title As String, ByVal answer As String)
        ' The timer is armed before the box exists because the box is modal, and the click that
        ' opens it does not return until the box closes. The ticks run inside the box's own
        ' message loop every 100 ms until a form with exactly this title appears.
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Text = title Then
                                       ' The timer is disposed before answering so that a later
                                       ' tick cannot answer a second box with the same title.
                                       t.Dispose()
                                       ' The first TextBox among the form's direct controls is
                                       ' taken as the answer field; if the box has none, First
                                       ' throws inside the tick.
                                       f.Controls.OfType(Of TextBox)().First().Text = answer
                                       f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                       ' Exit Sub leaves only the tick lambda; AnswerInputBox
                                       ' itself returned long before.
                                       Exit Sub
                                   End If
                               Next
                           End Sub
    End Sub

    ' A fresh folder of lists; a start more than a day ago, so opening the form downloads nothing.
    Private Function ListFolder() As String
        DismissMessageBoxes()
        Forms.frmSymbolLists.Close()   ' left open by a failed test
        gDayZero = Now.AddDays(-2)
        gAPF = NewAppFolder()
        ' The lists live in a Symbol-Lists subfolder, which NewAppFolder does not create.
        Directory.CreateDirectory(Path.Combine(gAPF, "Symbol-Lists"))
        Return Path.Combine(gAPF, "Symbol-Lists")
    End Function

    <Fact>
    Public Sub PickCleansTheListAndUseThisListFillsTheMainWindow()
        OnUI(Sub()
                 Dim lists As String = ListFolder()
                 ' Mine.txt is written untidy on purpose: a leading space, lowercase text, a tab
                 ' inside brk b, a blank line and a second MSFT. The asserts below show what
                 ' opening the form does to it.
                 File.WriteAllText(Path.Combine(lists, "Mine.txt"), " msft" & vbCrLf & "AAPL" & vbCrLf & "brk" & vbTab & "b" & vbCrLf & vbCrLf & "MSFT" & vbCrLf)
                 File.WriteAllText(Path.Combine(lists, "Other.txt"), "IBM" & vbCrLf)
                 ' The stored name is lowercase while the file is Mine.txt, so the assert below
                 ' shows the form takes the file's own casing.
                 gSymbolListName = "mine"
                 Forms.frmSymbolLists.Show()
                 ' DoEvents lets the form's load and its first selection run before anything is
                 ' checked.
                 Application.DoEvents()
                 Assert.Equal({"Mine", "Other"}, Forms.frmSymbolLists.List1.Items.Cast(Of String).ToArray())
                 Assert.Equal("Mine", gSymbolListName)
                 ' Traced: " msft" is trimmed and upper-cased to MSFT, "brk" tab "b" becomes BRKB,
                 ' the blank line is dropped and the two MSFT lines become one. The rest is
                 ' sorted, so the file is rewritten as AAPL, BRKB, MSFT.
                 Assert.Equal({"AAPL", "BRKB", "MSFT"}, File.ReadAllLines(Path.Combine(lists, "Mine.txt")))
                 Assert.Equal("AAPL" & vbCrLf & "BRKB" & vbCrLf & "MSFT" & vbCrLf, Forms.frmSymbolLists.txtSymbolList.Text)

                 ' Every time-frame box is cleared first, so only the two checked below feed
                 ' RTSymbols.txt.
                 For Each c As CheckBox In Forms.RampForm1.panRTTimeFrames.Controls.OfType(Of CheckBox)()
                     c.Checked = False
                 Next
                 Forms.RampForm1.chk5Min.Checked = True
                 Forms.RampForm1.chk1Day.Checked = True
                 Forms.frmSymbolLists.Button1ForRamp7.PerformClick()
                 Application.DoEvents()
                 Assert.Equal({"AAPL", "BRKB", "MSFT"}, Forms.RampForm1.lstSymbols.Items.Cast(Of String).ToArray())
                 Assert.Equal("Mine", Forms.RampForm1.lblSymbolListName.Text)
                 ' The expected text keeps the two spaces before the count, as the label shows it.
                 Assert.Equal("There are  3 symbols in this list.", Forms.RampForm1.lblSymbolCount.Text)
                 ' Each symbol is paired with each checked frame, symbol by symbol, with 5 MIN
                 ' before 1 DAY, giving 3 symbols × 2 frames = 6 lines.
                 Assert.Equal({"AAPL_5 MIN", "AAPL_1 DAY", "BRKB_5 MIN", "BRKB_1 DAY", "MSFT_5 MIN", "MSFT_1 DAY"}, File.ReadAllLines(Path.Combine(gAPF, "RTSymbols.txt")))
                 ' DefaultSymbolList.txt holds the list's name on its first line and then its
                 ' symbols.
                 Assert.Equal({"Mine", "AAPL", "BRKB", "MSFT"}, File.ReadAllLines(Path.Combine(gAPF, "DefaultSymbolList.txt")))
                 Assert.False(IsOpen("frmSymbolLists"))
                 ' RampForm1 is shared with later tests, so its boxes are unchecked again.
                 Forms.RampForm1.chk5Min.Checked = False
                 Forms.RampForm1.chk1Day.Checked = False
             End Sub)
    End Sub

    <Fact>
    Public Sub NewSaveSaveAsRenameDeleteKeepTheFilesAndTheListInStep()
        OnUI(Sub()
                 Dim lists As String = ListFolder()
                 File.WriteAllText(Path.Combine(lists, "Mine.txt"), "IBM" & vbCrLf)
                 gSymbolListName = "Mine"
                 Dim f As frmSymbolLists = Forms.frmSymbolLists
                 f.Show()
                 Application.DoEvents()

                 ' Each AnswerInputBox call is made just before its own click, because its timer
                 ' answers the first box with that title.
                 AnswerInputBox("New Symbol List", "Fresh")
                 f.cmdNew.PerformClick()
                 ' A new list is an empty file of length 0, and it becomes the selected item.
                 Assert.Equal(0L, New FileInfo(Path.Combine(lists, "Fresh.txt")).Length)
                 Assert.Equal("Fresh", f.List1.SelectedItem)

                 ' On save the text is upper-cased and sorted, so "zz" and "yy" are written as YY,
                 ' ZZ.
                 f.txtSymbolList.Text = "zz" & vbCrLf & "yy"
                 f.cmdSaveList.PerformClick()
                 Assert.Equal({"YY", "ZZ"}, File.ReadAllLines(Path.Combine(lists, "Fresh.txt")))

                 AnswerInputBox("Save Symbol File As", "Copy")
                 ' Save As writes the current text to a new file and selects it; Fresh.txt keeps
                 ' its own copy.
                 f.cmdSaveListAs.PerformClick()
                 Assert.Equal({"YY", "ZZ"}, File.ReadAllLines(Path.Combine(lists, "Copy.txt")))
                 Assert.Equal("Copy", f.List1.SelectedItem)

                 AnswerInputBox("Rename Symbol File", "Kept")
                 ' Rename moves Copy.txt to Kept.txt, and the list stays in name order with Kept
                 ' selected.
                 f.cmdRenameList.PerformClick()
                 Assert.False(File.Exists(Path.Combine(lists, "Copy.txt")))
                 Assert.Equal({"YY", "ZZ"}, File.ReadAllLines(Path.Combine(lists, "Kept.txt")))
                 Assert.Equal({"Fresh", "Kept", "Mine"}, f.List1.Items.Cast(Of String).ToArray())
                 Assert.Equal("Kept", f.List1.SelectedItem)

                 ' Delete works on the selected list, Kept, with no name asked for, and removes
                 ' both its file and its entry.
                 f.cmdDelete.PerformClick()
                 Assert.False(File.Exists(Path.Combine(lists, "Kept.txt")))
                 Assert.Equal({"Fresh", "Mine"}, f.List1.Items.Cast(Of String).ToArray())
                 f.Close()
             End Sub)
    End Sub

    ' Picks folder in the next folder dialog and clicks its OK, as a user would.
    Private Sub AnswerFolderDialog(ByVal folder As String)
        ' This uses the same timer pattern as AnswerInputBox, but the dialog is found by a child
        ' control whose type is named FolderBrowserTreeView rather than by its title.
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Dim tree As Control = f.Controls.Cast(Of Control).FirstOrDefault(Function(c) c.GetType().Name = "FolderBrowserTreeView")
                                   If tree IsNot Nothing Then
                                       t.Dispose()
                                       ' The dialog object is reached through the tree's
                                       ' non-public parentDialog field, and its SelectedPath is
                                       ' set directly, so that OK returns the folder without
                                       ' walking the tree. If that field is absent, GetField
                                       ' returns Nothing and this line throws.
                                       Dim dialog As FolderBrowserDialog = tree.GetType().GetField("parentDialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(tree)
                                       dialog.SelectedPath = folder
                                       f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                       Exit Sub
                                   End If
                               Next
                           End Sub
    End Sub

    <Fact>
    Public Sub TextDataApplyListsTheFolderAndSetsHowItsFilesAreRead()
        OnUI(Sub()
                 ' This test does not call ListFolder, so it starts the message-box closer itself.
                 DismissMessageBoxes()
                 gAPF = NewAppFolder()
                 Dim folder As String = Path.Combine(gAPF, "prices")
                 Directory.CreateDirectory(folder)
                 ' The three price files differ in extension and letter case, and a .doc file is
                 ' added. Each file has a header line and two bars in ascending date order.
                 For Each name As String In {"AA.csv", "Bb.TXT", "cc-upd.csv"}
                     File.WriteAllLines(Path.Combine(folder, name), {"Date,Name,Open,High,Low,Close,Volume", "1/2/2024,x,10,12,9,11,500", "1/3/2024,x,11,14,10,13,700"})
                 Next
                 File.WriteAllText(Path.Combine(folder, "notes.doc"), "")
                 Forms.frmTextData.Show()
                 AnswerFolderDialog(folder)
                 Forms.frmTextData.cmdSelectDataFolder.PerformClick()
                 Assert.Equal(folder, Forms.frmTextData.lblDataFolder.Text)
                 ' All four names are listed, the .doc file included. Sorting them ordinally keeps
                 ' the check independent of the order the directory returns.
                 Assert.Equal({"AA.csv", "Bb.TXT", "cc-upd.csv", "notes.doc"}, Forms.frmTextData.lstFileNames.Items.Cast(Of String).OrderBy(Function(x) x, StringComparer.Ordinal).ToArray())
                 ' The line preview shows the first line of the first file, which is the header.
                 Assert.Equal("Date,Name,Open,High,Low,Close,Volume", Forms.frmTextData.lstLineList.Items(0))

                 ' Combo1 to Combo8 each take one column's role. Index 6 means Skip, so the Name
                 ' column is ignored.
                 Dim roles As Integer() = {0, 6, 1, 2, 3, 4, 5, 6}   ' Date, Skip, Open, High, Low, Close, Volume, Skip
                 For i As Integer = 0 To 7
                     CType(Forms.frmTextData.Controls.Find("Combo" & (i + 1), True)(0), ComboBox).SelectedIndex = roles(i)
                 Next
                 ' A first row of 2 skips the header line.
                 Forms.frmTextData.cmbFirstRow.Text = "2"
                 Forms.frmTextData.cmbDateFormat.Text = "mm/dd/yyyy"
                 Forms.frmTextData.cmbAscend.Text = "Ascending"
                 ' Only AA and BB become symbols: the file names are upper-cased and lose their
                 ' extension, and cc-upd.csv and notes.doc are left out.
                 Forms.frmTextData.cmdOpenFiles.PerformClick()
                 Try
                     Assert.Equal({"AA", "BB"}, Forms.RampForm1.lstSymbols.Items.Cast(Of String).OrderBy(Function(x) x).ToArray())
                     Assert.Equal("There are 2 symbols in this list.", Forms.RampForm1.lblSymbolCount.Text)
                     Assert.Equal(folder, Forms.RampForm1.lblSymbolListName.Text)
                     gDataSource = "Files"
                     gSymbol = "AA"
                     ' With these settings, loading AA yields two bars turned newest first. Bar 1
                     ' is 1/3/2024 with open 11 and volume 700, and bar 2 is 1/2/2024.
                     LoadHistDataArrays()
                     Assert.Equal(2, gBarsRequested)
                     Assert.Equal(20240103L, Dates(1))
                     Assert.Equal(11.0!, O(1))
                     Assert.Equal(700L, Vol(1))
                     Assert.Equal(20240102L, Dates(2))
                 Finally
                     ' Finally puts back the default column positions, first line, date format and
                     ' order, which the other tests read files with.
                     gTextDPos = 1 : gTextOPos = 2 : gTextHPos = 3 : gTextLPos = 4 : gTextCPos = 5 : gTextVPos = 6
                     gTextFileFirstLine = 1
                     gTextFileDateFormat = "YYYYMMDD"
                     gTextFilesAscending = "descending"
                 End Try
             End Sub)
    End Sub

    ' The replace question is closed, which goes on as Yes does (only No stops the rename).
    <Fact>
    Public Sub RenameOntoAnExistingListReplacesItAndListsItOnce()
        OnUI(Sub()
                 Dim lists As String = ListFolder()
                 File.WriteAllText(Path.Combine(lists, "Mine.txt"), "IBM" & vbCrLf)
                 File.WriteAllText(Path.Combine(lists, "Other.txt"), "XOM" & vbCrLf)
                 gSymbolListName = "Mine"
                 Forms.frmSymbolLists.Show()
                 Application.DoEvents()
                 ' Mine is renamed to Other, a name that already exists.
                 AnswerInputBox("Rename Symbol File", "Other")
                 Forms.frmSymbolLists.cmdRenameList.PerformClick()
                 ' Other is listed once rather than twice, and only Other.txt remains in the
                 ' folder.
                 Assert.Equal({"Other"}, Forms.frmSymbolLists.List1.Items.Cast(Of String).ToArray())
                 Assert.Equal({"Other.txt"}, Directory.GetFiles(lists).Select(Function(x) Path.GetFileName(x)).ToArray())
                 ' The box still holds Mine's IBM, now under the name Other.
                 Assert.Equal("IBM" & vbCrLf, Forms.frmSymbolLists.txtSymbolList.Text)
                 Forms.frmSymbolLists.Close()
             End Sub)
    End Sub

End Class
