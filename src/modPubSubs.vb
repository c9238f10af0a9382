' Loads up to 2500 price bars for gSymbol from a text or CSV file into the shared Dates, O, H, l,
' C and Vol arrays, and converts each record's date text to a yyyymmdd number. GetTextFileData
' finds the file and reads the company name from the header lines. For each record it copies
' gTextFileDateFormat into gDateFormat, then calls StandardDateFormat, which reads that global.
' Element 1 always holds the last record read first: a descending file is read as it stands, and
' an ascending file is reversed through a temp file. Failures are reported through gE, with a
' message box when gD is Yes.
Option Explicit On
Partial Module modPubSubs

    ''' <summary>
    ''' Compared with gD in both error handlers to decide whether the error text in gE is also shown
    ''' in a message box.
    ''' </summary>
    Public Enum YesNo
        No = 0
        Yes = 1
    End Enum

    ''' <summary>
    ''' Pads day and month fields to two digits and strips the slashes. It then reorders the fields
    ''' by the global gDateFormat into one number. A conversion error is caught and 0 is returned,
    ''' and strT names the step that failed.
    ''' </summary>
    Public Function StandardDateFormat(DateString As String) As Long
        ' Given a date format and a date value return the yyyymmdd number
        Const cThisSub As String = "modPubSubs SubDateFormat"
        Dim strT As String = "dims"
        Dim Cent As String = ""
        Dim d As String
        Dim t As String = ""
        Dim u As String = ""
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim Datel As Long = 0
        Try
            strT = " Remove the Slashes. "
            d = DateString
            strT = " Handle single charcter dd or mm fields. "
            ' Example "1/5/23": the first slash is at 2, so d becomes "01/5/23"; the slashes are
            ' then at 3 and 5, a gap under 3, so "0" is inserted after "01/", giving "01/05/23".
            i = InStr(1, d, "/")
            If i > 0 Then
                j = InStr(i + 1, d, "/")
                If j > i Then
                    strT = " Handle single charcter in first field. "
                    If i = 2 Then d = "0" & d
                    strT = " Handle single charcter in second field. "
                    i = InStr(1, d, "/")
                    j = InStr(i + 1, d, "/")
                    If i = 3 And (j - i) < 3 Then d = Left(d, 3) & "0" & Right(d, Len(d) - i)
                End If
            End If
            strT = " Remove the Slashes. "
            t = Replace(d, "/", "")
            d = Trim(t)
            ' The global itself is rewritten without slashes, so "mm/dd/yy" becomes "mmddyy",
            ' matching the slash-free names tested below. The caller sees the changed value too.
            t = Replace(gDateFormat, "/", "")
            gDateFormat = Trim(t)
            strT = " Add leading zeros to make the length either 8 or 6 characters. "
            ' Restores a leading zero lost from the first field, e.g. "1052023" becomes "01052023"
            ' and "10523" becomes "010523".
            If Len(d) = 7 Then d = "0" & d
            If Len(d) = 5 Then d = "0" & d
            If Len(d) = 4 Then d = "00" & d
            If Len(d) = 3 Then d = "000" & d

            strT = " Handle yyyymmdd "
            ' This value is returned unchanged for a yyyymmdd date or any format not matched
            ' below. Non-numeric text makes CLng raise, so 0 is returned.
            Datel = CLng(d)

            strT = " Handle yymmdd "
            If (gDateFormat = "yymmdd") Then
                ' Two-digit years above 80 get century 19 and all others get 20, so "85" gives
                ' 1985 and "80" gives 2080.
                If Val(Left(d, 2)) > 80 Then Cent = "19"
                If Val(Left(d, 2)) <= 80 Then Cent = "20"
                Datel = CType(Val(Cent & d), Long)
                Exit Try
            End If

            strT = " Handle mmddyy "
            If gDateFormat = "mmddyy" Then
                If Val(Right(d, 2)) > 80 Then Cent = "19"
                If Val(Right(d, 2)) <= 80 Then Cent = "20"
                ' Example "010523" as mmddyy: "20" & "23" & "0105" gives 20230105.
                Datel = CType(Val(Cent & Right(d, 2) & Left(d, 4)), Long)
                Exit Try
            End If

            strT = " Handle ddmmyy "
            If gDateFormat = "ddmmyy" Then
                If Val(Right(d, 2)) > 80 Then Cent = "19"
                If Val(Right(d, 2)) <= 80 Then Cent = "20"
                ' Example "050123" as ddmmyy: "20" & "23" & "01" & "05" gives 20230105.
                Datel = CType(Val(Cent & Right(d, 2) & Mid(d, 3, 2) & Left(d, 2)), Long)
                Exit Try
            End If

            strT = " Handle mmddyyyy "
            If gDateFormat = "mmddyyyy" Then
                ' Example "01052023": "2023" & "01" & "05" gives 20230105.
                Datel = CType(Val(Right(d, 4) & Left(d, 2) & Mid(d, 3, 2)), Long)
                Exit Try
            End If

            strT = " Handle ddmmyyyy "
            If gDateFormat = "ddmmyyyy" Then
                Datel = CType(Val(Right(d, 4) & Mid(d, 3, 2) & Left(d, 2)), Long)
                Exit Try
            End If
        Catch ex As Exception
            gE = "Error in sub " & cThisSub & vbCrLf & _
                 "Section = " & strT & vbCrLf & _
                 "Error = " & ex.ToString()
            If gD = YesNo.Yes Then MsgBox(gE)
        End Try
        Return Datel
    End Function

#Region "Get Dates and Data From a Text File."
    ''' <summary>
    ''' Fills the bar arrays from index 1 and sets gBarsRequested to the count loaded, or to 0 when
    ''' the file is missing or an error is caught. It uses file number 1 throughout and closes it
    ''' before each reopen, because opening a number that is already open raises an error.
    ''' </summary>
    Public Sub GetTextFileData()
        Dim i As Long
        Const cThisSub As String = "GetTextFileData"
        Dim strT As String = "dims"
        Dim s As String = ""
        Dim d As String = ""
        Dim f As String = ".txt"
        Dim t As String = ""
        Dim u As String = ""
        Dim ln As Integer = 0
        Dim ss(2510) As String
        Dim n As Long = 0
        Dim Datel As Long = 0
        Try
            gCompanyName = ""
            strT = " Does the .txt or .csv data file exist. "
            ' A .txt file is used in preference to a .csv file of the same symbol.
            u = gTextDataFolder & "\" & gSymbol & ".txt"  ' InputFile -name of file you want to open AND read.
            d = Dir(u)  ' Is .txt data file there.
            If d = "" Then
                u = gTextDataFolder & "\" & gSymbol & ".csv"  ' InputFile -name of file you want to open AND read.
                d = Dir(u)  ' Is .csv data file there.
                f = ".csv"
            End If
            ' With no file, the arrays are left untouched and only gBarsRequested and gE change.
            If d = "" Then
                gBarsRequested = 0
                gE = " Text data file for " & gSymbol & " not found"
                Exit Sub
            End If

            strT = " Look for the company name. "
            i = 0
            FileClose(1)
            FileOpen(1, u, OpenMode.Input)
            ' Only lines before gTextFileFirstLine are scanned. The "companyname=" prefix match
            ' ignores case, and the text after its 12 characters is kept.
            For i = 1 To gTextFileFirstLine - 1
                s = LineInput(1)
                If LCase(Left(s, 12)) = "companyname=" Then _
                   gCompanyName = Right(s, Len(s) - 12)
            Next
            FileClose(1)

            strT = " Handle Descending data files. "
            ' Any setting other than "ascending" is treated as newest-first data, so the first
            ' 2500 records after the header are the newest.
            If LCase(gTextFilesAscending) <> "ascending" Then
                FileClose(1)
                FileOpen(1, u, OpenMode.Input)
                For i = 1 To gTextFileFirstLine - 1
                    s = LineInput(1)
                Next
                n = 0
                ' The price arrays hold 2500 bars, so only the newest 2500 are read.
                While Not EOF(1) And n < 2500
                    s = LineInput(1)
                    ' Ensures every line, including its last field, ends with a comma before
                    ' fields are extracted.
                    If Right(s, 1) <> "," Then s = s & ","
                    n = n + 1

                    strT = " Handle the date format. "
                    d = ReturnCSVFieldValue(gTextDPos, s)
                    gDateFormat = gTextFileDateFormat
                    Datel = StandardDateFormat(d)
                    ' n is increased before use, so the arrays are filled from 1 and element 0 is
                    ' left alone.
                    Dates(n) = Datel

                    strT = " Handle OHLC and Vol. "
                    O(n) = CType(Val(ReturnCSVFieldValue(gTextOPos, s)), Single)
                    H(n) = CType(Val(ReturnCSVFieldValue(gTextHPos, s)), Single)
                    l(n) = CType(Val(ReturnCSVFieldValue(gTextLPos, s)), Single)
                    C(n) = CType(Val(ReturnCSVFieldValue(gTextCPos, s)), Single)
                    Vol(n) = CType(Val(ReturnCSVFieldValue(gTextVPos, s)), Long)

                    d = s
                    t = Str(Vol(n))

                End While
                gBarsRequested = n

                FileClose(1)
            End If
            strT = " Handle Ascending data files. "
            If LCase(gTextFilesAscending) = "ascending" Then

                strT = " Count the records in the file. "
                i = 0
                FileClose(1)
                FileOpen(1, u, OpenMode.Input)
                While Not EOF(1)
                    i = i + 1
                    s = LineInput(1)
                End While
                FileClose(1)

                strT = " Calculate the line number to start collecting data. "
                ln = CInt(i - 2500 + 1)
                If ln < 1 Then ln = 1
                If ln < gTextFileFirstLine Then ln = gTextFileFirstLine

                strT = " Load the ascending records into an array. "
                FileClose(1)
                FileOpen(1, u, OpenMode.Input)
                i = 0
                n = 0
                While Not EOF(1)
                    i = i + 1
                    s = LineInput(1)
                    If i >= ln Then
                        n = n + 1
                        ss(n) = s
                    End If
                End While
                FileClose(1)

                strT = " Read the array backwards to create the decending file. "
                ' Writing the kept lines in reverse order lets the loading loop below match the
                ' descending branch, with the newest bar at index 1.
                u = gAPF & "\tempdata.csv"
                FileClose(1)
                FileOpen(1, u, OpenMode.Output)
                For i = n To 1 Step -1
                    PrintLine(1, ss(i))
                Next
                FileClose(1)


                strT = " Load the OHLC data arrays. "
                FileClose(1)
                FileOpen(1, u, OpenMode.Input)
                n = 0
                ' No 2500 limit is needed here, because the temp file holds at most the 2500 lines
                ' kept above.
                While Not EOF(1)
                    s = LineInput(1)
                    If Right(s, 1) <> "," Then s = s & ","
                    n = n + 1

                    strT = " Handle the date format. "
                    d = ReturnCSVFieldValue(gTextDPos, s)
                    gDateFormat = gTextFileDateFormat
                    Datel = StandardDateFormat(d)
                    Dates(n) = Datel

                    strT = " Handle OHLC and Vol. "
                    O(n) = CType(Val(ReturnCSVFieldValue(gTextOPos, s)), Single)
                    H(n) = CType(Val(ReturnCSVFieldValue(gTextHPos, s)), Single)
                    l(n) = CType(Val(ReturnCSVFieldValue(gTextLPos, s)), Single)
                    C(n) = CType(Val(ReturnCSVFieldValue(gTextCPos, s)), Single)
                    Vol(n) = CType(Val(ReturnCSVFieldValue(gTextVPos, s)), Long)

                    d = s
                    t = Str(Vol(n))

                End While
                FileClose(1)
                gBarsRequested = n
            End If

        Catch ex As Exception
            ' On failure the file is closed and the bar count is zeroed, so arrays that are only
            ' partly filled are not used.
            FileClose(1)
            gBarsRequested = 0
            gE = "Error in sub " & cThisSub & vbCrLf & _
                 "Section = " & strT & vbCrLf & _
                 "Error = " & ex.ToString()
            If gD = YesNo.Yes Then MsgBox(gE)
        End Try

    End Sub
#End Region

End Module
#Region "V2 Indicator Subs"
#End Region
#Region "Stock vs Index Comparison"
#End Region
#Region "Get Download File Data"
#End Region
#Region "Option Backtesting"
#End Region
#Region "Ticker Lists"
#End Region
