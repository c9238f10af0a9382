' GetInternet1Data keeps a local daily-bar CSV for gSymbol under gAPF\InetData and loads up to
' 2500 bars into the shared arrays Dates, O, H, l, C and Vol, setting gBarsRequested to the count.
' Depending on file ages, it reuses the local file, downloads a small update file and merges it
' into the local file, or downloads the whole file again. Control passes between labelled stages
' by GoTo. A failure while checking, updating, merging or rewriting falls back to the full
' download, and a failed download or read ends with gBarsRequested = 0. PutText and GetText store
' and read "name,value," lines in a text file through file number 1, while the bar routine uses
' file number 10. Errors go to gE and are shown only when gD = 1.
Imports System.Math
Imports System.DirectoryServices.AccountManagement
Imports System.Net
Imports System.Runtime.InteropServices

Partial Module modPubSubs

    ''' <summary>
    ''' The first Try only chooses a path: DoDownLoad, GetUpdate, or CheckLargeFile when the local
    ''' data is under 15 minutes old. Each later stage reports through gBarsRequested.
    ''' </summary>
    Public Sub GetInternet1Data()

        Dim IPosU As Integer
        Dim IPos2 As Integer
        Dim IPos3 As Integer
        Dim StrURL As String
        Dim StrDir As String
        Dim StrMain As String
        Dim strOutput As String
        Dim TC As Date
        ' Slots 1 to 7 hold the first seven lines of the last file read, so the merged file can be
        ' rewritten with the same header. Slot 0 is never used.
        Dim HeaderLines(7) As String
        Dim i As Integer = 0
        Dim ts As String = "test"
        Dim DateLast As Long = 0
        Dim LineCnt As Integer = 0
        Dim RecCnt As Integer = 0
        Dim strLine As String = ""
        Dim UpdateDone As Boolean = False
        Dim strDims As String = "dims"
        Dim StrSource As String
        Dim StrTarget As String
        Dim strError As String
        Dim strMod As String = "GetInternet1Data"
        Dim lDiff As Long
        Dim strL2 As String
        Dim strUpdateFile As String
        Dim DateUpdate As Long = 0
        ' One WebClient serves both downloads. Proxy is set to Nothing before each call so no
        ' proxy is used.
        Dim WC As New WebClient
        Dim i2 As Integer = 0
        Dim randPrice As Single = 0
        Dim randPrice2 As Single = 0
        Dim PriceU As Long = 0
        Dim RandomNumber As Integer = 0
        Dim PriceRand As Single = 0

        Try

            strDims = "Build InetData folder."
            ' Dir with vbDirectory returns the folder name when it exists and an empty string when
            ' it does not, so the folder is created only once.
            strL2 = Dir(gAPF & "\InetData", vbDirectory)
            If UCase(strL2) <> "INETDATA" Then
                MkDir(gAPF & "\InetData")
            End If

            strDims = " Is there a local large.csv file 1? "
            StrSource = gAPF & "\InetData\" & gSymbol & ".csv"
            StrTarget = Dir(StrSource, vbNormal)
            ' Merging needs the large file, so without it only a full download can produce data.
            If StrTarget = "" Then GoTo DoDownLoad

            strDims = " Handle Forex differently due to inverted files without update files. "
            StrSource = Left(gSymbol, 2)
            ' Symbols starting with "$$" have no update file, so the large file itself is timed
            ' and is downloaded again once it is 15 minutes old or older.
            If StrSource = "$$" Then
                strDims = "For Forex, Check Minutes Since Last Update."
                strUpdateFile = gAPF & "\InetData\" & gSymbol & ".csv"
                TC = FileDateTime(strUpdateFile)
                ' DateDiff with "n" counts minutes. A file written at 10:00 and checked at 10:14
                ' gives 14, so it is read without going to the network.
                lDiff = DateDiff("n", TC, Now)
                If lDiff < 15 Then
                    GoTo CheckLargeFile
                End If
                GoTo DoDownLoad
            End If

            strDims = " Is there a local Update -upd.csv file? "
            StrSource = gAPF & "\InetData\" & gSymbol & "-upd.csv"
            StrTarget = Dir(StrSource, vbNormal)
            If StrTarget = "" Then GoTo GetUpdate
            strDims = "Check Minutes Since Last Update."
            strUpdateFile = gAPF & "\InetData\" & gSymbol & "-upd.csv"
            If Dir(strUpdateFile, vbNormal) <> "" Then
                TC = FileDateTime(strUpdateFile)
                lDiff = DateDiff("n", TC, Now)
                ' A fresh update file means the merge already ran recently, so the merged large
                ' file is read directly.
                If lDiff < 15 Then
                    GoTo CheckLargeFile
                End If
            End If

        Catch ex As Exception
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            ' Any exception while checking files leads to a full download instead of ending the
            ' routine.
            GoTo DoDownLoad
        End Try

GetUpdate:

        Try

            strDims = " Download the update file. "
            StrURL = "http://www.data-feed.example/"
            StrSource = StrURL & "txtdata/" & gSymbol & "-upd.csv"
            StrTarget = gAPF & "\InetData\" & gSymbol & "-upd.csv"
            WC.Proxy = Nothing
            WC.DownloadFile(StrSource, StrTarget)

            strDims = "Read update data from .upd file."
            StrSource = Dir(StrTarget, vbNormal)
            If StrSource = "" Then GoTo BadUpdateFile
            RecCnt = 0
            i = 0
            FileClose(10)
            FileOpen(10, gAPF & "\InetData\" & gSymbol & "-upd.csv", OpenMode.Input, OpenAccess.Default)
            Do Until EOF(10) = True
                RecCnt = RecCnt + 1
                ts = LineInput(10)
                If RecCnt = 2 Then
                    gCompanyName = UCase(Trim(ts))
                    If Len(gCompanyName) > 1 Then
                        ' A trailing comma is stripped, so "ACME CORP," becomes "ACME CORP".
                        If Right(gCompanyName, 1) = "," Then gCompanyName = Left(gCompanyName, Len(gCompanyName) - 1)
                    End If
                End If
                If RecCnt <= 7 Then HeaderLines(RecCnt) = Trim(ts)
                ' Only lines after the header that are longer than 20 characters count as bars.
                ' Shorter lines are skipped and leave i unchanged.
                If RecCnt > 7 And Len(ts) > 20 Then
                    i = i + 1
                    strDims = " Parce Dates(i) in Update File. "
                    IPosU = InStr(1, ts, ",")
                    ' The date field must be exactly eight characters, which puts the first comma
                    ' at position 9. Any other layout rejects the whole file.
                    If IPosU = 9 Then
                        StrSource = Left(ts, IPosU - 1)
                        Dates(i) = Val(Left(ts, IPosU - 1))
                    Else
                        GoTo BadUpdateFile
                    End If
                    strDims = " Parce O(i) in Update File. "
                    ' Each field runs from one comma to the next. When no further comma exists,
                    ' InStr returns 0, the test IPos2 > IPosU fails and the file is rejected.
                    ' Volume therefore needs a trailing comma too.
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then O(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo BadUpdateFile
                    strDims = " Parce H(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then H(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo BadUpdateFile
                    strDims = " Parce l(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then l(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo BadUpdateFile
                    strDims = " Parce C(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then C(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo BadUpdateFile
                    strDims = " Parce vol(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then Vol(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo BadUpdateFile
                End If
                ' Reading stops at 2500 bars even if the file holds more.
                If i = 2500 Then Exit Do
            Loop
            FileClose(10)
            LineCnt = i
            DateLast = Dates(i)
            ' An update with fewer than 20 bars is treated as unusable and triggers a full
            ' download.
            If i < 20 Then GoTo BadUpdateFile
            GoTo CombineFiles

BadUpdateFile:

            strDims = " Handle a Bad  Update File. "
            GoTo DoDownLoad

CombineFiles:

            strDims = " Merge New and Old data.  Is there a local large .csv historical data file? "
            strL2 = gAPF & "\InetData\" & gSymbol & ".csv"
            strUpdateFile = Dir(strL2, vbNormal)
            ' Dir returns the actual file name, and this comparison is case-sensitive, so a name
            ' that differs only in case also leads to a full download.
            If strUpdateFile <> gSymbol & ".csv" Then GoTo DoDownLoad

            strDims = " Merge update into the large local historical data .csv file? "
            RecCnt = 0
            strL2 = gAPF & "\InetData\" & gSymbol & ".csv"
            FileClose(10)
            FileOpen(10, strL2, OpenMode.Input, OpenAccess.Default)
            ' Large-file rows dated after DateLast are skipped, because the update already holds
            ' them. The row equal to DateLast marks the join, and every row after it is appended
            ' behind the update's bars. If a row dated before DateLast appears before any match,
            ' the two files do not overlap and a full download is done instead.
            Do Until EOF(10) = True
                RecCnt = RecCnt + 1
                ts = LineInput(10)
                If RecCnt > 7 And Len(ts) > 20 Then
                    strDims = " Read through matching dates to merge files. "
                    If UpdateDone = False Then
                        IPosU = InStr(1, ts, ",")
                        If IPosU = 9 Then
                            DateUpdate = Val(Left(ts, IPosU - 1))
                        Else
                            FileClose(10)
                            GoTo DoDownLoad
                        End If
                        If DateUpdate > DateLast Then GoTo nextRec
                        If DateUpdate < DateLast Then
                            FileClose(10)
                            GoTo DoDownLoad
                        End If
                        If DateUpdate = DateLast Then
                            UpdateDone = True
                            GoTo nextRec
                        End If
                    End If
                    strDims = " Matching dates found.  Add remaining records. "
                    ' The combined update and historical bars are capped at 2500.
                    If i >= 2500 Then Exit Do
                    i = i + 1
                    strDims = " Parce Dates(i) in Update File. "
                    IPosU = InStr(1, ts, ",")
                    If IPosU = 9 Then
                        Dates(i) = Val(Left(ts, IPosU - 1))
                    Else
                        ' These jumps leave file 10 open. DoDownLoad closes it before downloading.
                        GoTo DoDownLoad
                    End If
                    strDims = " Parce O(i) in Update File. "
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then O(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo DoDownLoad
                    strDims = " Parce H(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then H(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo DoDownLoad
                    strDims = " Parce l(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then l(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo DoDownLoad
                    strDims = " Parce C(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then C(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo DoDownLoad
                    strDims = " Parce vol(i) in Update File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then Vol(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo DoDownLoad
                    If i = 2500 Then Exit Do
                End If
nextRec:
            Loop
            FileClose(10)
            ' If no matching date was ever found, i still equals the update's bar count, so only
            ' the update bars are kept and written.
            gBarsRequested = i
        Catch ex As Exception
            FileClose(10)
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            GoTo DoDownLoad
        End Try

        Try

            strDims = " Write new merged file to disk. "
            FileClose(10)
            ' The large file is overwritten with the update's header lines and the merged bars.
            ' Prices get ten decimals, and the date and volume are written as whole numbers. Each
            ' line ends with a comma so it parses again under the rules above.
            FileOpen(10, gAPF & "\InetData\" & gSymbol & ".csv", OpenMode.Output, OpenAccess.Default)
            For i = 1 To 7
                PrintLine(10, HeaderLines(i))
            Next
            For LineCnt = 1 To gBarsRequested
                strLine = ""
                strLine = strLine & Format(Dates(LineCnt), "0") & ","
                strLine = strLine & Format(O(LineCnt), "0.0000000000") & ","
                strLine = strLine & Format(H(LineCnt), "0.0000000000") & ","
                strLine = strLine & Format(l(LineCnt), "0.0000000000") & ","
                strLine = strLine & Format(C(LineCnt), "0.0000000000") & ","
                strLine = strLine & Format(Vol(LineCnt), "0") & ","
                PrintLine(10, strLine)
            Next
            FileClose(10)

        Catch ex As Exception
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            GoTo DoDownLoad
        End Try
        ' The arrays already hold the merged bars, so the large file is not read again.
        GoTo CheckLargeFileDone

DoDownLoad:

        Try

            strDims = " Download the large .csv file. "
            FileClose(10)
            StrURL = "http://www.data-feed.example/"
            StrSource = StrURL & "txtdata/" & gSymbol & ".csv"
            StrTarget = gAPF & "\InetData\" & gSymbol & ".csv"
            WC.Proxy = Nothing
            ' DownloadFile replaces any existing local file with the server copy.
            WC.DownloadFile(StrSource, StrTarget)

        Catch ex As Exception
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            gE = "The large CSV file failed to download for symbol " & gSymbol
            If gD = 1 Then MsgBox(gE)
            ' Without a large file no bars can be loaded, so the count is zeroed and the routine
            ' exits.
            gBarsRequested = 0
            GoTo Xit
        End Try

CheckLargeFile:

        Try

            strDims = " Read Large .CSV File. "
            StrTarget = gAPF & "\InetData\" & gSymbol & ".csv"
            StrSource = Dir(StrTarget, vbNormal)
            If StrSource = "" Then GoTo ReadError

            RecCnt = 0
            i = 0
            FileClose(10)
            ' Parsing repeats the update-file rules, but any malformed row sends control to
            ' ReadError instead of to a download.
            FileOpen(10, gAPF & "\InetData\" & gSymbol & ".csv", OpenMode.Input, OpenAccess.Default)
            Do Until EOF(10) = True
                RecCnt = RecCnt + 1
                ts = LineInput(10)
                If RecCnt = 2 Then
                    gCompanyName = UCase(Trim(ts))
                    If Len(gCompanyName) > 1 Then
                        If Right(gCompanyName, 1) = "," Then
                            StrSource = Left(gCompanyName, Len(gCompanyName) - 1)
                            gCompanyName = StrSource
                        End If
                    End If
                End If
                If RecCnt <= 7 Then HeaderLines(RecCnt) = Trim(ts)
                If RecCnt > 7 And Len(ts) > 20 Then
                    i = i + 1
                    strDims = " Parce Dates(i) in Large File. "
                    IPosU = InStr(1, ts, ",")
                    If IPosU = 9 Then
                        Dates(i) = Val(Left(ts, IPosU - 1))
                    Else
                        GoTo ReadError
                    End If
                    strDims = " Parce O(i) in Large File. "
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then O(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo ReadError
                    strDims = " Parce H(i) in Large File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then H(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo ReadError
                    strDims = " Parce l(i) in Large File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then l(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo ReadError
                    strDims = " Parce C(i) in Large File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then C(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo ReadError
                    strDims = " Parce vol(i) in Large File. "
                    IPosU = IPos2
                    IPos2 = InStr(IPosU + 1, ts, ",")
                    If IPos2 > IPosU Then Vol(i) = Val(Mid(ts, IPosU + 1, IPos2 - IPosU - 1)) Else GoTo ReadError
                End If
                ' This cap applies to the count of parsed bars, so header and short lines do not
                ' use up the limit.
                If i = 2500 Then Exit Do
            Loop
            FileClose(10)
            gBarsRequested = i
            GoTo CheckLargeFileDone

ReadError:

            ' ReadError is reached by GoTo inside the Try. File 10 is left open here and closed at
            ' Xit.
            gE = " The large CSV file read failed. " & gSymbol
            gBarsRequested = 0

        Catch ex As Exception
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            gE = "The large CSV file failed to download for symbol " & gSymbol
            gBarsRequested = 0
        End Try
        GoTo Xit

CheckLargeFileDone:

        Try
            ' Rand.Next(-1, 2) returns -1, 0 or 1, so a first close above 15 changes by -0.01, 0
            ' or +0.01. For example, 20.00 becomes 19.99, 20.00 or 20.01. Being Static, the Random
            ' object is created once and reused across calls.
            If C(1) > 15 Then
                Static Rand As New Random()
                RandomNumber = Rand.Next(-1, 2)
                C(1) = C(1) + RandomNumber / 100
            End If
        Catch ex As Exception
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

Xit:

        ' Every exit path passes through here, so file 10 is closed even after the ReadError and
        ' download jumps.
        FileClose(10)

    End Sub

    ''' <summary>
    ''' Sets FieldName to Value by rebuilding the whole file. Names match case-insensitively after
    ''' trimming, and every matching line is replaced. A missing field is appended at the end.
    ''' </summary>
    Public Sub PutText(FullPath As String, FieldName As String, Value As String)

        Dim strMod As String = "PutTextData"
        Dim strDims As String = "Dims"
        Dim strDir As String = ""
        Dim strTestDir As String = ""
        Dim StrLine As String = ""
        Dim FileString As String = ""
        Dim FieldFound As Boolean = False
        Dim i As Integer = 0
        Dim strLineOut As String = ""

        Try

            strDims = " Create the file if it does not exist. "
            strTestDir = Dir(FullPath, vbNormal)
            If strTestDir = "" Then
                FileClose(1)
                FileOpen(1, FullPath, OpenMode.Output, OpenAccess.Default)
                ' Print adds no line terminator, so a new file holds just "name,value," with no
                ' line break.
                Print(1, FieldName & "," & Value & ",")
                FileClose(1)
                Exit Sub
            End If

            strDims = " Loop through records looking for the FieldName "
            FileString = ""
            FileClose(1)
            FileOpen(1, FullPath, OpenMode.Input, OpenAccess.Default)
            Do Until EOF(1) = True
                StrLine = LineInput(1)
                i = InStr(1, StrLine, ",")
                ' Lines with no comma, or with a comma as the first character, are not copied and
                ' disappear from the rewritten file.
                If i > 1 Then
                    strDir = Left(StrLine, i - 1)
                    If UCase(Trim(strDir)) = UCase(Trim(FieldName)) Then
                        strLineOut = FieldName & "," & Trim(Value) & ","
                        FieldFound = True
                    Else
                        strLineOut = StrLine
                    End If
                    ' Each kept line ends with vbCrLf, so an appended new field starts on its own
                    ' line.
                    FileString = FileString & strLineOut & vbCrLf
                End If
            Loop
            FileClose(1)

            strDims = " Record not Found. "
            ' The appended field has no trailing line break. A later PutText reads it as the last
            ' line and adds vbCrLf when it rebuilds the file.
            If FieldFound = False Then FileString = FileString & FieldName & "," & Trim(Value) & ","

            strDims = " Create the new file. "
            FileClose(1)
            FileOpen(1, FullPath, OpenMode.Output, OpenAccess.Default)
            Print(1, FileString)
            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the text between the first and second comma on the first line whose name matches
    ''' FieldName, compared case-insensitively after trimming. Returns "" when the file or the field
    ''' is missing.
    ''' </summary>
    Function GetText(FullPath As String, FieldName As String) As String

        Dim FileFullPath As String
        Dim strMod As String = "GetText"
        Dim strDims As String = "Dims"
        Dim strDir As String = ""
        Dim strTestDir As String = ""
        Dim StrLine As String = ""
        Dim FileString As String = ""
        Dim FieldFound As Boolean = False
        Dim i As Integer = 0
        Dim iPos As Integer = 0
        Dim iPos2 As Integer = 0
        Dim FieldValue As String = ""
        Dim StrL As String = ""

        ' "" is the result on every early exit and after any exception.
        GetText = ""

        Try

            strDims = " Does the file exist? "
            strTestDir = Dir(FullPath, vbNormal)
            If strTestDir = "" Then
                GetText = ""
                GoTo Xit
            End If

            strDims = " Loop through records looking for the FieldName "
            FileString = ""
            FileClose(1)
            FileOpen(1, FullPath, OpenMode.Input, OpenAccess.Default)
            ' The loop stops at the first non-empty value. A matching line with an empty value
            ' does not stop it, so a later duplicate line can supply the value.
            Do While Not EOF(1) And FileString = ""
                ' Adding a comma lets a line such as "Name,Value" with no trailing comma still
                ' yield "Value".
                StrL = LineInput(1) & ","
                iPos = InStr(1, StrL, ",")
                If iPos > 1 Then
                    strDir = Left(StrL, iPos - 1)
                    If UCase(Trim(strDir)) = UCase(Trim(FieldName)) Then
                        iPos2 = InStr(iPos + 1, StrL, ",")
                        If iPos2 > iPos Then FileString = Mid(StrL, iPos + 1, iPos2 - iPos - 1)
                    End If
                End If
            Loop
            ' FileClose with no arguments closes every file opened with FileOpen, not just file 1.
            FileClose()

            GetText = FileString

        Catch ex As Exception
            gE = "Error in sub " & strMod & vbCrLf & "Section = " & strDims & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

Xit:

    End Function

End Module
