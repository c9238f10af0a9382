''' <summary>
''' Writes price text files into fresh folders and loads them with LoadHistDataArrays, then checks
''' gBarsRequested and the bar arrays Dates, O, H, l, C and Vol, in which bar 1 is the newest.
''' LoadFile points gTextDataFolder at the file's folder and gDataFolder at a subfolder that is
''' never created. Each test sets gTextFileFirstLine and gTextFilesAscending before loading, and
''' puts back anything it changed, because later tests share these globals.
''' </summary>
Public Class TextDataTests

    ' 40 daily bars from 2024-01-01, the close rising 1 a day from 100 and wobbling so no run is flat.
    Private Function Rows() As List(Of String)
        Dim r As New List(Of String)
        For i As Integer = 0 To 39
            Dim d As String = Format(New Date(2024, 1, 1).AddDays(i), "yyyyMMdd")
            ' The close for day i is 100 + i + (i Mod 3) × 0.5; for example, i = 39 gives 139 + 0
            ' = 139.
            Dim cl As Single = 100 + i + (i Mod 3) * 0.5!
            ' Each row is Date,Open,High,Low,Close,Volume, with open = close − 1, high = close +
            ' 2, low = close − 2 and volume 1000 + i.
            r.Add(d & "," & cl - 1 & "," & cl + 2 & "," & cl - 2 & "," & cl & "," & (1000 + i))
        Next
        Return r
    End Function

    Private Sub LoadFile(ByVal symbol As String, ByVal lines As List(Of String), ByVal ext As String)
        Dim folder As String = NewAppFolder()
        File.WriteAllLines(Path.Combine(folder, symbol & ext), lines)
        gAPF = folder
        gDataFolder = folder & "\none"
        gTextDataFolder = folder
        gDataSource = "Files"
        gSymbol = symbol
        LoadHistDataArrays()
    End Sub

    <Fact>
    Public Sub DescendingTextFileLoadsNewestBarFirst()
        OnUI(Sub()
                 Dim r As List(Of String) = Rows()
                 r.Reverse()
                 gTextFileFirstLine = 1
                 gTextFilesAscending = "descending"
                 LoadFile("DESC", r, ".txt")
                 Assert.Equal("DESC", gSymbol)
                 Assert.Equal(40, gBarsRequested)
                 ' After the reverse, the file runs newest first. Bar 1 is day 39, 2024-02-09,
                 ' with close 139 and volume 1039. Bar 40 is day 0, with open 100 − 1 = 99.
                 Assert.Equal(20240209L, Dates(1))
                 Assert.Equal(139.0!, C(1))
                 Assert.Equal(1039L, Vol(1))
                 Assert.Equal(20240101L, Dates(40))
                 Assert.Equal(99.0!, O(40))
             End Sub)
    End Sub

    <Fact>
    Public Sub DescendingFileOverThe2500BarArraysKeepsItsNewest2500()
        OnUI(Sub()
                 Dim r As New List(Of String)
                 ' i runs from 0 to 2500, giving 2501 rows, newest first from 2024-01-01
                 ' backwards.
                 For i As Integer = 0 To 2500
                     r.Add(Format(New Date(2024, 1, 1).AddDays(-i), "yyyyMMdd") & ",100,102,98," & (101 + i Mod 5) & ",1000")
                 Next
                 gTextFileFirstLine = 1
                 gTextFilesAscending = "descending"
                 LoadFile("LONG", r, ".txt")
                 Assert.Equal(2500, gBarsRequested)
                 Assert.Equal(20240101L, Dates(1))
                 ' The oldest row, i = 2500, is dropped, so bar 2500 is the row for i = 2499.
                 Assert.Equal(CLng(Format(New Date(2024, 1, 1).AddDays(-2499), "yyyyMMdd")), Dates(2500))
             End Sub)
    End Sub

    <Fact>
    Public Sub AscendingFileWithAHeaderLineIsTurnedNewestFirst()
        OnUI(Sub()
                 Dim r As List(Of String) = Rows()
                 r.Insert(0, "Date,Open,High,Low,Close,Volume")
                 ' A first line of 2 skips the header inserted above.
                 gTextFileFirstLine = 2
                 gTextFilesAscending = "ascending"
                 LoadFile("ASC", r, ".csv")
                 ' The settings are put back before the asserts, so a failing assert cannot leave
                 ' them changed.
                 gTextFileFirstLine = 1
                 gTextFilesAscending = "descending"
                 Assert.Equal(40, gBarsRequested)
                 Assert.Equal(20240209L, Dates(1))
                 ' Bar 1 is day 39, with high 139 + 2 = 141. Bar 40 is day 0, with low 100 − 2 =
                 ' 98.
                 Assert.Equal(141.0!, H(1))
                 Assert.Equal(20240101L, Dates(40))
                 Assert.Equal(98.0!, l(40))
             End Sub)
    End Sub

    <Fact>
    Public Sub AZeroCloseKeepsOnlyTheBarsNewerThanTheNewestOne()
        OnUI(Sub()
                 Dim r As New List(Of String)
                 For i As Integer = 1 To 150
                     ' Here i is the bar number, newest first from 2023-12-31. Bars 50 and 120 get
                     ' a close of 0, and every other close lies between 101 and 105.
                     r.Add(Format(New Date(2024, 1, 1).AddDays(-i), "yyyyMMdd") & ",100,102,98," & If(i = 50 Or i = 120, 0, 101 + i Mod 5) & ",1000")
                 Next
                 gTextFileFirstLine = 1
                 gTextFilesAscending = "descending"
                 LoadFile("ZERO", r, ".txt")
                 ' Bars 50 and 120 close at 0: bars 1 to 48 stay.
                 Assert.Equal(48, gBarsRequested)
             End Sub)
    End Sub

    <Fact>
    Public Sub OptionsBarsBackRollsTheNewestBarsOff()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Forms.frmOptions.Show()
                 Forms.frmOptions.txtBarsBack.Text = "5"
                 Forms.frmOptions.cmdApply.PerformClick()
                 gTextFileFirstLine = 1
                 gTextFilesAscending = "ascending"
                 LoadFile("BACK", Rows(), ".txt")
                 ' gBarsBack is reset straight after loading, so later loads are unaffected.
                 gBarsBack = 0
                 gTextFilesAscending = "descending"
                 ' Bar 1 is the file's sixth newest bar, and the five newest are gone.
                 Assert.Equal(35, gBarsRequested)
                 ' In this ascending file of 40 bars, day 39 and the four days before it are
                 ' dropped. Bar 1 is therefore day 34, 2024-02-04, and 35 bars remain.
                 Assert.Equal(20240204L, Dates(1))
                 Assert.Equal(20240101L, Dates(35))
                 ' A blank box is no bars back, and the other options are saved with it.
                 Forms.frmOptions.Show()
                 Forms.frmOptions.txtBarsBack.Text = ""
                 Forms.frmOptions.txtImageWidth.Text = "900"
                 Forms.frmOptions.cmdApply.PerformClick()
                 Assert.Equal(0, gBarsBack)
                 ' Apply writes GlobalSettings.txt under gAPF, one "name,value" line per setting.
                 Assert.Contains("gImageWidth,900", File.ReadAllLines(Path.Combine(gAPF, "GlobalSettings.txt")))
                 gImageWidth = 800
             End Sub)
    End Sub

    ' Every bar trades 1000 but the newest; bars 3 to 33 average 31000 / 30 = 1033.3, so the
    ' newest must trade over 1550 to be a 50 percent surge.
    <Theory>
    <InlineData(1500, 0)>
    <InlineData(2000, 40)>
    Public Sub SurgeFilterKeepsOnlyASymbolWhoseVolumeSurged(ByVal newest As Integer, ByVal bars As Integer)
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Forms.frmPriceAndVolume.Show()
                 Forms.frmPriceAndVolume.chkFilters.Checked = False
                 Forms.frmPriceAndVolume.chkUseVolumeSurgeFilter.Checked = True
                 Forms.frmPriceAndVolume.txtAverageVolumeBars.Text = "30"
                 Forms.frmPriceAndVolume.txtVolumeSurgeBars.Text = "1"
                 Forms.frmPriceAndVolume.txtVolumeSurgePercent.Text = "50"
                 Forms.frmPriceAndVolume.cmdApply.PerformClick()
                 ' Each row's text after the last comma, its volume, is replaced by 1000.
                 Dim r As List(Of String) = Rows().Select(Function(x) Left(x, InStrRev(x, ",")) & "1000").ToList()
                 ' In this ascending file, r(39) is the newest bar.
                 r(39) = Left(r(39), InStrRev(r(39), ",")) & newest
                 gTextFileFirstLine = 1
                 gTextFilesAscending = "ascending"
                 LoadFile("SURGE", r, ".txt")
                 gUseSurgeFilter = 0
                 gTextFilesAscending = "descending"
                 ' A newest volume of 1500 is below the 1550 mark, so no bars load. A volume of
                 ' 2000 passes, so all 40 bars load.
                 Assert.Equal(bars, gBarsRequested)
             End Sub)
    End Sub

End Class
