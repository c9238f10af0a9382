Option Strict Off
Option Explicit On

Partial Module modPubSubs


    ''' <summary>
    ''' Expects a yyyymmdd number, e.g. 20170305 gives "Mar 5, 2017". Any error returns "".
    ''' </summary>
    Public Function DateMDYString(ByVal longDate As Long) As String

        Dim procname As String = "DateMDYString"
        Dim section As String = "dims"

        Dim s As String = ""

        Dim Y As String = ""
        Dim M As String = ""
        Dim D As String = ""
        Dim mdy As String = ""

        Try
            ' Str puts a leading space before positive numbers. Without Trim, Left(s, 4) would
            ' take the space and only three digits of the year.
            s = Trim(Str(longDate))                                                 ' Remove white space left by the Str function. 
            Y = Left(s, 4)                                                          ' Parse the year. 
            ' Mid converts longDate itself to text, which has no leading space, so positions 5 and
            ' 7 line up with s.
            M = Mid(longDate, 5, 2)                                                 ' Parse the month. 
            D = Mid(longDate, 7, 2)                                                 ' Parse the day. 

            ' Changer the month number to a three character month abbreviation. ie Jan,Feb,Mar.....
            If M = "01" Then M = "Jan"
            If M = "02" Then M = "Feb"
            If M = "03" Then M = "Mar"
            If M = "04" Then M = "Apr"
            If M = "05" Then M = "May"
            If M = "06" Then M = "Jun"
            If M = "07" Then M = "Jul"
            If M = "08" Then M = "Aug"
            If M = "09" Then M = "Sep"
            If M = "10" Then M = "Oct"
            If M = "11" Then M = "Nov"
            If M = "12" Then M = "Dec"

            ' Check for and remove leading zeros from the day string. 
            If Left(D, 1) = "0" Then D = Mid(D, 2, 1)

            ' Join the parsed strings together in Month/day/year format. 
            mdy = M + " " + D + ", " + Y

            Return (mdy)

        Catch ex As Exception
            ' Errors never leave the routine. The message is kept in gE and shown only when gD is
            ' 1.
            gE = "Error in sub " & procname & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)

            mdy = ""
            Return (mdy)
        End Try

    End Function


    Public Sub GetUpFractals()

        Dim procname As String = "GetUpFactals"
        Dim section As String = "dims"

        Dim s As String = ""

        Dim FractalStartBar As Integer = 0
        Dim SearchBar As Long = 0
        Dim UpperBarCount As Integer = 0
        Dim LowerBarCount As Integer = 0
        Dim c As Integer = 0


        section = " Reference,  Global Fractal Variables "
        Try

            ' Clear previous fractal data 

            section = " Clear UF Arrays "
            gUpFractalCount = 0
            ' Only indexes 1 to UBound are cleared; index 0 is not written here.
            For c = 1 To UBound(gUFBar)
                gUFBar(c) = 0
                gUFVal(c) = 0
            Next

            ' Initialize air bar search end bars. 

            FractalStartBar = gFractalz                                                                     ' Last bar searched for previous fractals.
            ' Searching starts gFractal1RightBarBarsRequired bars past gFractalz.
            SearchBar = FractalStartBar + gFractal1RightBarBarsRequired                                     ' Define the bar to start looking for new fractals. 

            Do
                ' Up and gDown Fractals 
                ' Defined - A Fractal Bar is a bar with a higher high(Up Fractal) or a lower low(Down Fractal) than a
                ' specified number os so bars on its left(the earlier bars), and the same number of bars on its right
                ' (the later bars).The default minimum is three bars.If you were to ask for the Fractal indicator to
                ' return the default three bars in the Fractals, then it will return a Fractal bar - which is either a
                ' bar with a higher high(an up Fractal bar) or a bar with a lower low(a down Fractal) than the previous
                ' three bars and the next three bars.

                ' Define a breakout question.  Ask: Is this new bar higher than all bars on the left and the right?
                ' Or is this new bar lower than all the bars?

                ' To be a designated as an UP Fractal, the higher high breakout question must be true for all the bars on
                ' its left and right out to the minimum Fractal bar count. 

                ' Search for UP fractals. 

                section = "Find UF Loop"

                ' The upper bound leaves gSwingSize bars to the right of every candidate. The
                ' bound is taken each time the For is entered, including after Continue Do.
                For SearchBar = SearchBar To gBarsRequested - gSwingSize

                    UpperBarCount = 0

                    For c = SearchBar - 1 To 1 Step -1

                        ' If breakout question is no then this is not a fractal for sure. 
                        ' Skip to the next SearchBar. 

                        If H(c) > H(SearchBar) Then GoTo NextSearchBar

                        ' See if the breakout is a yes. 
                        ' Is this high higher than all the highs on the right and left edges. 

                        If H(c) < H(SearchBar) Then UpperBarCount = UpperBarCount + 1

                        ' To be an up fractal this bar's high must be higher than all the swing size highs on the left and right. 
                        ' However in the event that Swing size is two, this bar (SearchBar = c ) could be on either the left or the right edge.
                        ' If the number of left high bars or the number of right high bars is one, then the SearchBar can be a fractal
                        ' provided that the required number of left bars is one and the requred number of right bars is one.
                        ' If the number of left and right high bars is two, then the SearchBar must be on the right hand edge. (c = 1 ) 

                        If SearchBar <= gSwingSize + 1 And c = 1 Then
                            ' Near bar 1 there may be fewer than gSwingSize bars to the left. Once
                            ' the scan reaches bar 1 there, gFractal1RightBarBarsRequired lower
                            ' bars are enough. For example, with gSwingSize 2 and SearchBar 2,
                            ' H(1) < H(2) gives a count of 1, which passes when that setting is 1.
                            If UpperBarCount >= gFractal1RightBarBarsRequired Then GoTo CheckRightBars

                        Else
                            ' Equal highs neither count nor disqualify, so the scan goes on past
                            ' ties until gSwingSize strictly lower bars are found. Bars beyond
                            ' those are not checked.
                            If UpperBarCount = gSwingSize Then GoTo CheckRightBars
                        End If

                    Next c

                    ' The left side ran out of bars. Skip to the next SearchBar. 

                    Continue For

CheckRightBars:
                    ' If this is an UP fractal, raise its counter (or make it one), 

                    UpperBarCount = 0

                    ' A higher bar on the right ends this For and falls through to NextSearchBar.
                    ' Running out of bars before gSwingSize lower ones are found does the same.
                    For c = SearchBar + 1 To gBarsRequested

                        ' If breakout question "is this high the highest yet"  is 
                        ' "no" then this is not a fractal for sure. Skip to the NExt SearchBar. 

                        If H(c) > H(SearchBar) Then Exit For

                        ' See if the breakout is a yes.

                        If H(c) < H(SearchBar) Then UpperBarCount = UpperBarCount + 1

                        ' Is this high higher than all the highs on the right and left edges 
                        ' up to the swing depth. 

                        If UpperBarCount = gSwingSize Then

                            ' This is an Up fractal. 
                            ' Set the bar number and the fractal's  High. 

                            gUpFractalCount = gUpFractalCount + 1
                            ' The bar is stored before the cap is tested, so gUFBar and gUFVal are
                            ' filled up to index 360 at most. An index past UBound throws, and the
                            ' handler ends the search with the fractals found so far.
                            gUFBar(gUpFractalCount) = SearchBar
                            gUFVal(gUpFractalCount) = H(SearchBar)

                            If SearchBar > gBarsRequested Then SearchBar = SearchBar

                            ' Cap the maximum fractal count at 360
                            ' or at the number of fractals requested. 

                            If gUpFractalCount > 359 Or gUpFractalCount >= gNumFractalsRequred Then Exit Do

                            ' Set the search bar to the new location. 

                            SearchBar = SearchBar + gSwingSize + 1
                            ' Continue Do re-enters the For with SearchBar already moved past the
                            ' fractal. For example, a fractal at bar 10 with gSwingSize 2 restarts
                            ' the search at bar 13.
                            Continue Do
                        End If
                    Next c
NextSearchBar:
                Next SearchBar

                ' No more fractals in the remaining bars. 

                Exit Do
            Loop
        Catch ex As Exception
            gE = "Error in sub " & procname & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub


    Public Sub GetDownFractals()

        Dim procname As String = "GetDownFractals"
        Dim section As String = "dims"

        Dim s As String = ""

        Dim FractalStartBar As Integer = 0
        Dim SearchBar As Long = 0
        Dim LowerBarCount As Integer = 0
        Dim c As Integer = 0


        section = " Reference,  Global Fractal Variables "
        Try

            ' Clear previous fractal data 

            section = " Clear DF Arrays "
            gDownFractalCount = 0
            For c = 1 To UBound(gDFBar)
                gDFBar(c) = 0
                gDFVal(c) = 0
            Next

            ' Initialize air bar search end bars. 

            FractalStartBar = gFractalz                                                                     ' Last bar searched for previous fractals.
            SearchBar = FractalStartBar + gFractal1RightBarBarsRequired                                     ' Define the bar to start looking for new fractals. 

            ' Search for Down fractals. 
            ' To be a designated as an Down Fractal, the lower down lower low breakout question must be true for all the bars on
            ' its left and right out to the minimum Fractal bar count. 

            Do

                section = "Find DF Loop"

                ' Mirror of GetUpFractals using lows. A lower low on the left disqualifies the
                ' bar, and equal lows neither count nor disqualify.
                For SearchBar = SearchBar To gBarsRequested - gSwingSize

                    LowerBarCount = 0

                    For c = SearchBar - 1 To 1 Step -1

                        ' If this is a DF and SearchBar is an old low, skip to the next search bar. 

                        ' If progressing to the left toward older bars, the bar's low is lower than the current SearchBar's low, 
                        ' then this bar can't be the lowest low yet. Skip to higher search bar values. 

                        If L(c) < L(SearchBar) Then GoTo NextSearchBar

                        ' See if the breakout is a yes.

                        If L(c) > L(SearchBar) Then LowerBarCount = LowerBarCount + 1

                        ' To be an down fractal this bar's low must be LOWER than all the swing size LOWS on the left and right. 
                        ' However in the event that Swing size is two, this bar (SearchBar = c ) could be on either the left or the right edge.
                        ' If the number of left LOW bars or the number of right Low bars is one, then the SearchBar can be a fractal
                        ' provided that the required number of left bars is one and the requred number of right bars is one.

                        If SearchBar <= gSwingSize + 1 And c = 1 Then
                            ' Same edge rule as for up fractals: next to bar 1,
                            ' gFractal1RightBarBarsRequired lower-than lows are enough.
                            If LowerBarCount >= gFractal1RightBarBarsRequired Then GoTo CheckRightBars

                        Else
                            If LowerBarCount = gSwingSize Then GoTo CheckRightBars
                        End If

                    Next c

                    ' The left side ran out of bars. Skip to the next SearchBar. 

                    Continue For

CheckRightBars:
                    LowerBarCount = 0

                    ' If this is an Down fractal, raise its counter - or make it one. 

                    For c = SearchBar + 1 To gBarsRequested

                        ' If breakout question "is this Low the lowest yet?" is 
                        ' "no" then this is not a fractal for sure. Skip to the Next SearchBar. 

                        If L(c) < L(SearchBar) Then Exit For

                        ' See if the breakout is a yes.

                        If L(c) > L(SearchBar) Then LowerBarCount = LowerBarCount + 1

                        'Is this low lower than all the lows on the right and left edges 
                        'up to the swing depth. 

                        If LowerBarCount = gSwingSize Then

                            ' This is a Down fractal. 
                            ' Set the bar number and the fractal's  low. 

                            gDownFractalCount = gDownFractalCount + 1
                            ' Stored before the cap test, so gDFBar and gDFVal are filled up to
                            ' index 360 at most.
                            gDFBar(gDownFractalCount) = SearchBar
                            gDFVal(gDownFractalCount) = L(SearchBar)

                            ' Cap the maximum fractal count at 360
                            ' or at the number of fractals requested. 

                            If gDownFractalCount > 359 Or gDownFractalCount >= gNumFractalsRequred Then Exit Do

                            ' Set the search bar to the new location. 

                            SearchBar = SearchBar + gSwingSize + 1
                            ' Restarts the For gSwingSize + 1 bars past the fractal just found.
                            Continue Do
                        End If

                    Next c
NextSearchBar:
                Next SearchBar

                ' No more fractals in the remaining bars. 

                Exit Do
            Loop
        Catch ex As Exception
            gE = "Error in sub " & procname & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub


    ''' <summary>
    ''' Unsafe characters become "-" rather than %XX escapes, so the output has the same length as
    ''' Txt, e.g. "BRK/B" gives "BRK-B". An empty Txt gives "".
    ''' </summary>
    Function UrlEncode(ByVal Txt As String) As String

        Dim procname As String = "UrlEncode"
        Dim section As String = "dims"

        Dim s As String = ""

        Dim safeChar(255) As Boolean
        Dim urlFirstCall As Boolean
        Dim max As Integer
        Dim i As Integer
        Dim outtxt As String = ""
        Dim [char] As String = ""
        Dim ADC As Integer = 0

        Try
            section = "Create Safe Symbol Array in Post."
            ' urlFirstCall and safeChar are locals, so the table is rebuilt on every call.
            If urlFirstCall = False Then
                urlFirstCall = True
                For i = 0 To 47
                    safeChar(i) = False
                Next
                For i = 48 To 57 ' digits
                    safeChar(i) = True
                Next
                For i = 58 To 64
                    safeChar(i) = False
                Next
                For i = 65 To 90 ' A - Z
                    safeChar(i) = True
                Next
                For i = 91 To 96
                    safeChar(i) = False
                Next
                For i = 97 To 122 ' a - z
                    safeChar(i) = True
                Next
                For i = 123 To 255
                    safeChar(i) = False
                Next i
                safeChar(Asc("^")) = True
                safeChar(Asc("&")) = True
                safeChar(Asc("'")) = True
                safeChar(Asc("@")) = True
                safeChar(Asc("{")) = True
                safeChar(Asc("}")) = True
                safeChar(Asc("[")) = True
                safeChar(Asc("]")) = True
                safeChar(Asc(",")) = True
                safeChar(Asc("$")) = True
                safeChar(Asc("=")) = True
                safeChar(Asc("!")) = True
                safeChar(Asc("-")) = True
                safeChar(Asc("#")) = True
                safeChar(Asc("(")) = True
                safeChar(Asc(")")) = True
                ' "%" is kept, so text that already holds escapes passes through unchanged.
                safeChar(Asc("%")) = True
                safeChar(Asc(".")) = True
                safeChar(Asc("+")) = True
                safeChar(Asc("~")) = True
                safeChar(Asc("_")) = True
            End If

            ' Return a URL safe encoding of txt.

            section = "Return a URL safe encoding of txt."

            outtxt = ""
            max = Len(Txt)


            For i = 1 To max
                [char] = Mid(Txt, i, 1)
                ' An Asc value outside 0 to 255 makes the lookup throw. The handler reports it,
                ' and the text built so far is returned.
                ADC = Asc([char])
                If safeChar(ADC) = True Then
                    outtxt = outtxt + [char]
                Else
                    outtxt = outtxt + "-"
                End If
            Next i


        Catch ex As Exception
            gE = "Error in sub " & procname & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Return outtxt
    End Function


    ''' <summary>
    ''' Space and underscore become "-". Other characters outside letters, digits, "$" and "-"
    ''' become "-c&lt;code&gt;-", e.g. "BRK.B" gives "BRK-c46-B".
    ''' </summary>
    Function FileNameEncode(ByVal Txt As String) As String

        Dim procname As String = "FileNameEncode"
        Dim section As String = "dims"

        Dim s As String = ""

        Dim safeChar(255) As Boolean
        Dim nameFirstCall As Boolean
        Dim max As Integer
        Dim i As Integer
        Dim outtxt As String = ""
        Dim [char] As String = ""
        Dim ADC As Integer = 0

        ' The result is assigned only at the end of the Try, so unlike UrlEncode an error returns
        ' "" rather than partial text.
        FileNameEncode = ""
        Try
            section = "Create Safe Symbol Array in Post."
            If nameFirstCall = False Then
                nameFirstCall = True

                For i = 0 To 47
                    safeChar(i) = False
                Next
                For i = 48 To 57 ' digits
                    safeChar(i) = True
                Next
                For i = 58 To 64
                    safeChar(i) = False
                Next
                For i = 65 To 90 ' A - Z
                    safeChar(i) = True
                Next
                For i = 91 To 96
                    safeChar(i) = False
                Next
                For i = 97 To 122 ' a - z
                    safeChar(i) = True
                Next
                For i = 123 To 255
                    safeChar(i) = False
                Next i
                safeChar(Asc("$")) = True
                safeChar(Asc("-")) = True
            End If

            ' Return a URL safe encoding of txt.

            section = "Return a URL safe encoding of txt."

            outtxt = ""
            max = Len(Txt)


            For i = 1 To max
                [char] = Mid(Txt, i, 1)
                ADC = Asc([char])
                If ADC = 32 Then ' space
                    outtxt = outtxt + "-"
                ElseIf ADC = 95 Then ' underscore
                    outtxt = outtxt + "-"
                ElseIf safeChar(ADC) = True Then
                    outtxt = outtxt + [char]
                Else
                    ' Val and Trim$ turn the code into plain digits, e.g. 46 gives "-c46-".
                    outtxt = outtxt + "-" + "c" + Trim$(Val(ADC)) + "-"
                End If
            Next i

            ' Check for special illegal symbols. 
            section = "Check for special illegal symbols. "
            ' PRN is a reserved Windows device name, so a bare PRN in any case becomes "PRN-".
            If UCase(outtxt) = "PRN" Then outtxt = "PRN-"
            If UCase(outtxt) = "PRN.A" Then outtxt = "PRN.A-"
            If UCase(outtxt) = "PRN.B" Then outtxt = "PRN.B-"

            FileNameEncode = outtxt


        Catch ex As Exception
            gE = "Error in sub " & procname & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try


        FileNameEncode = FileNameEncode
        Return FileNameEncode
    End Function

    ''' <summary>
    ''' Downloads up to 200 daily rows for gSymbol and merges them with
    ''' Google-Data\&lt;symbol&gt;.csv. It then loads that file into Dates, O, H, L, C and Vol and
    ''' sets gBarsRequested.
    ''' </summary>
    Public Sub GetGoogleData()

        Dim procname As String = "GetGoogleData"
        Dim section As String = "dims"

        Dim s As String = ""

        Dim sdat As String
        Dim pos As Integer = 0
        Dim c1 As Integer = 0
        Dim Rec As Integer = 0
        Dim udate As String
        Dim TempNxtDates As Long
        Dim TempSNxtData As String
        Dim ltempstr As String = ""
        Dim newerdata As Boolean = False
        Dim moredata As Boolean = True
        Dim fixdate As String
        Dim csym As String = ""
        Dim parsetext As String
        Dim fpath As String
        Dim LastRowDate As String
        Dim rowdate As String


        Try
            section = " Build Google-Data folder. "
            ' Dir$ returns the folder name when it exists. The case-insensitive compare avoids
            ' calling MkDir on an existing folder.
            Dim ldir As String = Dir$(gAPF & "\Google-Data", FileAttribute.Directory)
            If UCase(ldir) <> "GOOGLE-DATA" Then MkDir(gAPF & "\Google-Data")



            section = "Check Minutes Since Last Update."
            fpath = gAPF & "\Google-Data\" & gSymbol & ".csv"
            ' A CSV written less than 15 minutes ago is reused without downloading.
            If Dir$(fpath, FileAttribute.Normal) <> "" Then
                Dim fdatetime As Date
                Dim minutessincelastupdate As Long
                fdatetime = FileSystem.FileDateTime(fpath)
                minutessincelastupdate = DateDiff("n", fdatetime, Now)
                If minutessincelastupdate < 15 Then GoTo FoundGoogledata
            End If


            ' Google will put up script error messages for bad symbols. 
            ' Suppress them. 
            section = " Script error nags will pop up for bad symbols so they are suppressed. "
            frmWebBrowser.WebBrowser1.ScriptErrorsSuppressed = True

            ' Change the dash in the exchange-symbol to a : 
            section = " Replace the dash ie - in the exchange-symbol with a : for Google's format.  "
            ' e.g. "EXCH-SYM" becomes "EXCH:SYM".
            csym = Replace(gSymbol, "-", ":")

            ' Open an internal web browser to download the data. 
            section = " Open an internal web browser to download the data. "
            Dim mysring As String

            mysring = "https://www.google.com/finance/historical?q=" + csym + "&start=0&num=200"
            frmWebBrowser.WebBrowser1.Navigate(mysring)



            ' Make sure the returned web page is there. 
            section = " Wait for the returned historical data page. "
            pos = 0
            ' After one 1000 ms wait, readiness is polled at most 30 times at 250 ms. If the page
            ' is still not complete, gBarsRequested is 0 and nothing is parsed.
            WaitMils(1000)
            Do While frmWebBrowser.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                If pos < 30 Then
                    WaitMils(250)
                    pos = pos + 1
                    Continue Do
                End If
                Exit Do
            Loop
            If frmWebBrowser.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete Then
                gBarsRequested = 0
                GoTo DonePulling
            End If

            ' Extract the text and dump it to the bug print file. 
            section = " Extract the text from the returned page. "
            csym = frmWebBrowser.WebBrowser1.DocumentText

            ' Print the returned page for trouble shooting failed logins. 

            section = " Print the returned page for trouble shooting failed logins. "
            ' Closes file number 1 first in case it was left open. The dump is overwritten on each
            ' download.
            FileClose(1)
            FileOpen(1, gAPF & "\Google-Raw-Data.html", OpenMode.Output)
            Print(1, csym)
            FileClose(1)

            ' Start looking for the <title> with the stock name. 
            section = " Search for the <title> to get the company name. "
            gCompanyName = ""
            pos = InStr(1, csym, "<title>")
            If pos > 0 Then
                c1 = InStr(pos, csym, ":")
                ' Skips the 7 characters of "<title>" and takes the text up to the first colon,
                ' but only if that colon is within 100 characters.
                If c1 > pos And c1 - pos < 100 Then gCompanyName = Mid(csym, pos + 7, c1 - pos - 7)
            End If

            ' Look for the volume row.  Volume only shows up in the heading. 

            section = " Delete all text to the first line of data. "
            ' Data rows start after the "Volume" heading. With no heading, gBarsRequested is 0 and
            ' the existing CSV is not loaded.
            pos = InStr(Math.Max(c1, 1), csym, "Volume")

            If pos > 0 Then
                sdat = Right(csym, Len(csym) - pos + 1)
            Else
                gBarsRequested = 0
                GoTo DonePulling
            End If

            section = " Loop through data rows "
            Rec = 0
            Do While moredata

                Rec = Rec + 1                                                                   ' Increment the record counter.  Holds total records returned. 


                section = " Parse the date. "
                ' Fields are found in the order date, open, high, low, close, volume, and each
                ' search starts from the previous "<td ". The order of these blocks must match the
                ' page's columns.
                pos = InStr(1, sdat, "lm")
                If pos > 0 Then
                    c1 = InStr(pos, sdat, "<td ")
                    If c1 > 0 Then
                        ' Takes the text from 4 characters after "lm" to 2 characters before the
                        ' next "<td ".
                        udate = Mid(sdat, pos + 4, c1 - pos - 5)
                        TempNxtDates = NumericDateFormat(udate)
                        Dates(Rec) = TempNxtDates
                    Else : Exit Do
                    End If
                Else : Exit Do
                End If


                section = " Parse the open. "
                pos = InStr(c1, sdat, "rgt")
                If pos > 0 Then
                    c1 = InStr(pos, sdat, "<td ")
                    If c1 > 0 Then
                        pos = pos + 5
                        ' Price text runs from 5 characters after "rgt" to 2 characters before the
                        ' next "<td ". Val gives 0 for text it cannot read.
                        TempSNxtData = Mid(sdat, pos, c1 - pos - 1)
                        O(Rec) = Val(TempSNxtData)
                    Else : Exit Do
                    End If
                Else : Exit Do
                End If

                section = " Parse the high. "
                pos = InStr(c1, sdat, "rgt")
                If pos > 0 Then
                    c1 = InStr(pos, sdat, "<td ")
                    If c1 > 0 Then
                        pos = pos + 5
                        TempSNxtData = Mid(sdat, pos, c1 - pos - 1)
                        H(Rec) = Val(TempSNxtData)
                    Else : Exit Do
                    End If
                Else : Exit Do
                End If

                ' Parse the low value.
                section = " Parse the low. "
                pos = InStr(c1, sdat, "rgt")
                If pos > 0 Then
                    c1 = InStr(pos, sdat, "<td ")
                    If c1 > 0 Then
                        pos = pos + 5
                        TempSNxtData = Mid(sdat, pos, c1 - pos - 1)
                        L(Rec) = Val(TempSNxtData)
                    Else : Exit Do
                    End If
                Else : Exit Do
                End If

                section = " Parse the close. "
                pos = InStr(c1, sdat, "rgt")
                If pos > 0 Then
                    c1 = InStr(pos, sdat, "<td ")
                    If c1 > 0 Then
                        pos = pos + 5
                        TempSNxtData = Mid(sdat, pos, c1 - pos - 1)
                        C(Rec) = Val(TempSNxtData)
                    Else : Exit Do
                    End If
                Else : Exit Do
                End If


                section = " Parse the volume. "
                pos = InStr(c1, sdat, "rgt")
                If pos > 0 Then
                    c1 = InStr(pos, sdat, "<td ")
                    If c1 > 0 Then
                        pos = pos + 8
                        ' Volume text starts 8 characters after "rgt" and stops 7 characters
                        ' before the next "<td ".
                        TempSNxtData = Mid(sdat, pos, c1 - pos - 6)
                        Vol(Rec) = ReturnNumberFromString(TempSNxtData)
                    Else : Exit Do
                    End If
                Else : Exit Do
                End If

                ' Crop the read data from the left of the data string st.
                section = " Crop the read data from the left of the data string st. "
                ' Drops the text through the second character of the last "<td ", so the next "lm"
                ' search starts past this row.
                sdat = Right(sdat, Len(sdat) - c1 - 1)
            Loop


            ' Throw away the last newly referenced row.  It could be bogus. 
            section = " Don't use the last row.  It may have an error. "
            ' The row loop only ends when a marker is missing, so Rec always points at a row that
            ' did not parse all six fields; one less is the count of complete rows.
            Rec = Rec - 1

            ' Replace  all the bogus data items with Close data. 
            section = " Replace all missing OHL prices with  close prices. "
            For pos = 1 To Rec
                ' Any zero open, high or low turns the whole bar flat at the close.
                If O(pos) = 0 Or H(pos) = 0 Or L(pos) = 0 Then
                    O(pos) = C(pos)
                    H(pos) = C(pos)
                    L(pos) = C(pos)
                End If
            Next

            section = " Print the raw .csv data file. "
            FileClose(1)
            parsetext = gAPF & "\Google-Data\Raw-" & gSymbol & ".csv"
            ' Mode 2 is OpenMode.Output, so an earlier Raw file is replaced. The first line holds
            ' the company name, and each bar line ends with a comma.
            FileOpen(1, gAPF & "\Google-Data\Raw-" & gSymbol & ".csv", 2)
            PrintLine(1, gCompanyName)
            For pos = 1 To Rec
                csym = Format(Dates(pos), "0") & ","
                csym = csym & Format(O(pos), "0.0000000000") & ","
                csym = csym & Format(H(pos), "0.0000000000") & ","
                csym = csym & Format(L(pos), "0.0000000000") & ","
                csym = csym & Format(C(pos), "0.0000000000") & ","
                csym = csym & Format(Vol(pos), "0") & ","
                PrintLine(1, csym)
            Next

            FileClose(1)

            ' Save the last date in the Raw data file. 
            ' The latest data will be first. 
            section = " Save the last date in the Raw data file. "
            ' The last row written is the oldest downloaded bar. Its first 8 characters are its
            ' date, e.g. "20170301", which marks where the old file overlaps the new data.
            LastRowDate = Left(csym, 8)

            ' Combine the new data in the raw file with existing data in the older file. 
            section = " Append older existing data to the raw data file. "
            pos = 0
            newerdata = False
            parsetext = gAPF & "\Google-Data\" & gSymbol & ".csv"
            sdat = Dir$(parsetext, FileAttribute.Normal)
            If sdat <> "" Then

                FileClose(1)
                FileOpen(1, parsetext, OpenMode.Input)
                FileClose(2)
                FileOpen(2, gAPF & "\Google-Data\Raw-" & gSymbol & ".csv", OpenMode.Append)
                While EOF(1) = False

                    ' Copy the existing rows that follow the last date in the raw file.
                    pos = pos + 1
                    ltempstr = LineInput(1)
                    fixdate = Right(ltempstr, 1)
                    ' Every copied line gets a trailing comma, matching the rows written above.
                    If fixdate <> "," Then ltempstr = ltempstr + ","
                    If newerdata Then PrintLine(2, ltempstr)
                    rowdate = Left(ltempstr, 8)
                    ' The matching row itself is not copied, because newerdata turns on after the
                    ' print test. Only the lines below it, which are older bars, are appended. If
                    ' new bars were read and no old row starts with LastRowDate, nothing from the
                    ' old file is kept. With no new bars, every old row after the name line is kept.
                    If rowdate = LastRowDate Or (Rec < 1 And pos = 1) Then newerdata = True
                End While

                FileClose(2)
                FileClose(1)

            End If


            ' Now copy raw file using the proper name.
            section = " Rename the raw data file. "
            ' The merged Raw file replaces <symbol>.csv and is then deleted.
            FileCopy(gAPF & "\Google-Data\Raw-" & gSymbol & ".csv", gAPF & "\Google-Data\" & gSymbol & ".csv")

            ' --------------------------------------------------------- '
            section = " Delete the Raw-symbol file from the Google-Data folder. "
            ' --------------------------------------------------------- '
            parsetext = gAPF & "\Google-Data\Raw-" & gSymbol & ".csv"
            csym = Dir$(parsetext, FileAttribute.Normal)
            If csym <> "" Then Kill(parsetext)

FoundGoogledata:

            section = " Open and read the updated data file. "
            Rec = -1
            FileClose(1)
            FileOpen(1, gAPF & "\Google-Data\" & gSymbol & ".csv", OpenMode.Input)
            Do While EOF(1) = False
                Rec = Rec + 1
                If Rec < 1 Then
                    ltempstr = LineInput(1)
                    gCompanyName = ltempstr.Trim
                Else
                    ltempstr = LineInput(1)
                    If Right(ltempstr, 1) <> "," Then ltempstr = ltempstr + ","
                    ReturnCSVFields(ltempstr)
                    ' Rows with 6 or fewer fields still use up an index, leaving that bar's values
                    ' as they were.
                    If gtempstringArrayCount > 6 Then
                        Dates(Rec) = Val(gtempStringArray(1))
                        O(Rec) = Val(gtempStringArray(2))
                        ' A zero open, high or low takes the close of the row above it. For the
                        ' first bar that is C(0). C(Rec - 1) is read before C(Rec) is set.
                        If O(Rec) = 0 Then O(Rec) = C(Rec - 1)
                        H(Rec) = Val(gtempStringArray(3))
                        If H(Rec) = 0 Then H(Rec) = C(Rec - 1)
                        L(Rec) = Val(gtempStringArray(4))
                        If L(Rec) = 0 Then L(Rec) = C(Rec - 1)
                        C(Rec) = Val(gtempStringArray(5))
                        Vol(Rec) = Val(gtempStringArray(6))
                    End If
                End If

            Loop
            FileClose(1)

            ' A file holding only the name line gives 0 bars; an empty file gives -1.
            gBarsRequested = Rec
        Catch ex As Exception
            ' Errors stop the update. The message is kept in gE and shown only when gD is 1.
            gE = "Error in sub " & procname & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try


DonePulling:
        ' Reached on every path, including errors and the missing "Volume" case, so both file
        ' numbers are always closed.
        FileClose(1)
        FileClose(2)
        Return

    End Sub

End Module
