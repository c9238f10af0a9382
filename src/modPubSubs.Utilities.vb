' Collects general helpers used across the program: a busy wait that keeps the form responsive, a
' CSV line splitter, a process search, web downloads, moving averages over the global price
' arrays, writers for the symbol list, chart page and scan CSV files, an SMTP sender and a level
' expiry check. Most methods share one pattern: CurrentStep is updated before each stage, and any
' exception becomes text in gE that is shown only when gD equals 1, so callers usually get no
' exception and must check results or globals instead. Several results come back through
' module-level arrays and counts rather than return values. File output uses the legacy VB
' channels 1 and 2, so each writer closes its channel before opening it.
Imports System.IO
Imports Microsoft.Win32
Imports System.IO.Compression
Imports System.Net
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.Net.Mail


Partial Module modPubSubs


#Region "---------------------------------  System  ------------------------------------"



    ''' <summary>
    ''' Waits mils milliseconds by spinning on a Stopwatch and calling Application.DoEvents each
    ''' pass. The form keeps repainting and handling input, so event handlers can run during the
    ''' wait, including ones that call back into this module. The loop never sleeps, so it keeps one
    ''' core busy for the whole wait. A zero or negative mils returns at once.
    ''' </summary>
    Public Sub WaitMils(mils As Long)
        Try
            Dim sw As Stopwatch = New Stopwatch()
            sw.Start()
            Do While sw.ElapsedMilliseconds < mils
                Application.DoEvents()
            Loop
            sw.Stop()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Splits RecordText at every comma into gtempStringArray(1..n) and sets gtempstringArrayCount
    ''' to n. Quotes are ordinary characters, so a quoted field that contains a comma is split too.
    ''' Each field is trimmed of spaces. Example: "a, ,b" is extended to "a, ,b,", which gives "a",
    ''' "" and "b" with a count of 3. An empty RecordText gives one empty field and a count of 1.
    ''' </summary>
    Public Sub ReturnCSVFields(RecordText As String)
        '   8/13/2017
        '   Returns fields from a CSV text line in gtempStringArray(i).
        '   Handles empty fields and quotation marks in fields.

        '   Field separator is ",".
        '   Quatation marks are not delimiters.
        '   Quatation marks are a valid character in a field.
        '   Empty fields are valid. 

        '   Set i to the last valid field number.


        Dim i As Integer
        Dim FirstCommaLoc As Integer
        Dim NextCommaLoc As Integer
        Dim FirstChar As String
        Dim LastChar As String
        Dim tempStringArray(100) As String
        Dim CurrentStep As String = "dims"
        Dim SubName As String = "ReturnCSVFields"

        Try

            CurrentStep = " Clear the gtempStringArray(100) "
            ' Clears entries 1 through 1000 of the global array. gtempStringArray therefore needs
            ' an upper bound of at least 1000, or this step throws before any field is stored.
            For i = 1 To 1000

                gtempStringArray(i) = ""
            Next i

            ' Add "," to the end of RecordText to handle the last record.
            RecordText = RecordText & ","

            CurrentStep = " Handle first field gtempStringArray(1). "
            ' i counts the fields stored so far. A FirstCommaLoc of 0 makes the first search start
            ' at character 1.
            i = 0
            FirstCommaLoc = 0


            ' A comma was just appended, so this search always finds one, and at least one field
            ' is always stored.
            NextCommaLoc = InStr(FirstCommaLoc + 1, RecordText, ",")

            If NextCommaLoc <> 0 Then

                i = i + 1
                If NextCommaLoc = 1 Then
                    gtempStringArray(i) = ""
                Else
                    ' FirstCommaLoc is still 0 here, so Left takes the NextCommaLoc - 1 characters
                    ' before the first comma.
                    gtempStringArray(i) = Trim(Left(RecordText, NextCommaLoc - FirstCommaLoc - 1))
                End If


                CurrentStep = " Loop through fields. "
                Do
                    FirstCommaLoc = NextCommaLoc
                    ' Each pass takes the text between the previous comma and the next one. The
                    ' appended trailing comma closes the last field, and the search that then
                    ' returns 0 ends the loop.
                    NextCommaLoc = InStr(FirstCommaLoc + 1, RecordText, ",")
                    If NextCommaLoc = 0 Then Exit Do
                    i = i + 1
                    ' Two adjacent commas mean an empty field.
                    If NextCommaLoc = FirstCommaLoc + 1 Then
                        gtempStringArray(i) = ""
                    Else
                        gtempStringArray(i) = Trim(Mid(RecordText, FirstCommaLoc + 1, NextCommaLoc - FirstCommaLoc - 1))
                    End If

                Loop

            End If

            gtempstringArrayCount = i

            FirstCommaLoc = 0


        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

        Return


    End Sub


    ''' <summary>
    ''' Reports whether any other process has ProgramName as a substring of its main window title or
    ''' its process name. The calling process is skipped, so a program can use this to detect a
    ''' second copy of itself. The loop keeps going after a match and never sets the result back to
    ''' False, so one hit anywhere decides it. An empty ProgramName matches every process that has a
    ''' non-empty title or name. An exception stops the scan and returns whatever was found before
    ''' it.
    ''' </summary>
    Public Function IsRunning(ProgramName As String) As Boolean


        Dim CurrentProcess As Process = Process.GetCurrentProcess()
        Dim processlist As Process() = Process.GetProcesses()
        Dim theprocess As Process
        Dim procName As String = ""
        Dim procModule As String = ""
        Dim ProcessModuleName As String = ""
        Dim strPos As Integer = 0

        Dim SubName As String = "Public Function IsRunning"
        Dim CurrentStep As String = "dims"
        Dim theMainWindowTitle As String = ""
        Dim theProcessName As String = ""
        IsRunning = False

        Try

            ProcessModuleName = ""
            IsRunning = False

            For Each theprocess In processlist
                If theprocess.Id = CurrentProcess.Id Then
                    'Do nothing for current processes.
                Else
                    '----------------------------------------------------------------------

                    CurrentStep = "Check the Main Window Title for ProgramName. "
                    ' MainWindowTitle is empty for processes without a main window, so those
                    ' processes are matched by name only.
                    theMainWindowTitle = theprocess.MainWindowTitle

                    If theMainWindowTitle <> "" Then
                        strPos = InStr(1, theMainWindowTitle, ProgramName)
                        If strPos > 0 Then IsRunning = True
                    End If

                    '----------------------------------------------------------------------

                    CurrentStep = "Check the Proccess Name for ProgramName. "
                    theProcessName = theprocess.ProcessName

                    If theProcessName <> "" Then
                        strPos = InStr(1, theProcessName, ProgramName)
                        If strPos > 0 Then IsRunning = True
                    End If

                End If

            Next

        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

        Return IsRunning
    End Function


    ''' <summary>
    ''' Each attempt downloads the file and then uses Dir to check that a file now exists at
    ''' LocalPath. Only that check sets the result to True, and a True result also ends the While
    ''' loop. A NumTries of 0 or less makes no attempt and returns False. The same WebClient is
    ''' reused for every attempt.
    ''' </summary>
    Function DownloadFile1(ByVal RemoteURL As String, ByVal LocalPath As String, ByVal NumTries As Integer) As Boolean
        ' This function will attempt to download the file from the RemoteURL
        ' to the LocalPath location.  The client with attempt to connect
        ' NumTries times before it gives up and returns false.  The WebClient
        ' will be closed when the function exits. The true/false result is
        ' returned to the calling sub.

        ' Usage Example ( Copy these two lines into the calling sub:
        '   Dim strLocation As String = "http://example.com/file.txt"
        '   Dim strDestination As String = "c:\temp\file.txt"
        '   DownloadFile1(strLocation, strDestination, 5)

        Dim SaveRemoteURL As String = ""
        Dim SaveLocalPath As String = ""

        Dim wc As New WebClient
        Dim curAttempt As Int32 = 0

        Dim CurrentStep As String = "dims"
        Dim SubName As String = "DownloadFile1"

        DownloadFile1 = False

        While curAttempt < NumTries And Not DownloadFile1
            ' increase our attempt count
            curAttempt += 1
            Try

                CurrentStep = " Download File. "
                SaveRemoteURL = RemoteURL
                SaveLocalPath = LocalPath
                ' With Proxy set to Nothing, WebClient connects directly and ignores any system
                ' proxy.
                wc.Proxy = Nothing

                wc.DownloadFile(SaveRemoteURL, SaveLocalPath)
                ' The two Save variables are reused here as the path to check and the name Dir
                ' returns. Dir returns an empty string when no matching file exists.
                SaveRemoteURL = LocalPath
                SaveLocalPath = Dir(SaveRemoteURL, FileAttribute.Normal)

                If SaveLocalPath <> "" Then DownloadFile1 = True

            Catch ex As Exception
                ' When DownloadFile throws, SaveRemoteURL still holds RemoteURL, so this message
                ' names the remote address. Both messages appear only when gD is 1, and the loop
                ' then tries again.
                gE = " Could not download file " & SaveRemoteURL
                If gD = 1 Then MsgBox(gE)

                gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
                If gD = 1 Then MsgBox(gE)

            End Try
        End While

        Return DownloadFile1

    End Function

    Function GetWebPageText(ByVal url As String) As String
        ' Returns the body of the page at url.  Errors are passed on to the calling sub,
        ' so a failed request never looks like an empty page.

        Dim wc As New WebClient

        ' The Or adds TLS 1.2 to the protocols already allowed and keeps the existing ones. This
        ' setting is process-wide, so it also applies to every later request in the program.
        ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12
        wc.Proxy = Nothing
        ' The downloaded bytes are decoded into the returned string as UTF-8.
        wc.Encoding = System.Text.Encoding.UTF8
        GetWebPageText = wc.DownloadString(url)
        wc.Dispose()

    End Function

    ''' <summary>
    ''' Averages Days values of the chosen series at indexes z through z + Days - 1. Example: z = 3
    ''' and Days = 5 sum m(7) down to m(3) and divide by 5. The result is -1 when UBound(C) is below
    ''' z + Days - 1, and also after any exception, because -1 is set first. CorA is compared in
    ''' lower case only. An unrecognised word leaves m as a fresh zero-filled array, so the result
    ''' is 0. A Days of 0 gives 0/0, which is NaN for Single, not an exception.
    ''' </summary>
    Function GetSimpleMovingAvg(ByVal z As Integer, ByVal Days As Integer, ByVal CorA As String) As Single

        '   Returns array of simple moving averages working BACKWARD from z right to left for number of Days.

        '   z       1 through N               1 = recent
        '   Days    1 through N
        '   CorA    close, high, low, open
        '           average    avg = (H + L)/2 
        '           hlc/3      (H + L + C)/3

        Dim Avg As Single
        Dim i As Integer
        Dim m(10000) As Single
        Dim SubName As String = ""
        Dim CurrentStep As String = "dims"


        Try

            GetSimpleMovingAvg = -1
            CurrentStep = " Check for enough data. "
            ' Only C's bound is checked, so H, l and O are expected to be at least as long as C.
            If UBound(C) < z + Days - 1 Then Exit Function

            CurrentStep = " Initialize Values. "
            ' CorA selects which of the arrays C, H, l or O is summed. The two derived choices
            ' below are computed from those arrays instead.
            If CorA = "" Then CorA = "close"
            If CorA = "close" Then m = C
            If CorA = "high" Then m = H
            If CorA = "low" Then m = l
            If CorA = "open" Then m = O

            If CorA = "average" Or CorA = "avg" Then
                ' The derived series is rebuilt for indexes 1 to z + Days - 1 on every call, so
                ' its cost grows with z. ReDim makes the array just large enough for those
                ' indexes.
                ReDim m(z + Days)
                For i = 1 To z + Days - 1
                    m(i) = (H(i) + l(i)) / 2
                Next i
            End If

            If CorA = "hlc/3" Then
                ReDim m(z + Days)
                For i = 1 To z + Days - 1
                    m(i) = (H(i) + l(i) + C(i)) / 3
                Next i
            End If

            CurrentStep = " Calculate Simple Moving Average. "
            Avg = 0
            For i = z + Days - 1 To z Step -1
                Avg = Avg + m(i)
            Next i
            GetSimpleMovingAvg = Avg / Days

        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
            Exit Function

        End Try

        Return GetSimpleMovingAvg

    End Function


    ''' <summary>
    ''' The simple branch calls GetSimpleMovingAvg once per bar, so any bar without enough data
    ''' holds that function's -1. The exponential branch seeds the oldest bar, NumBars, with a
    ''' Period-bar simple average. Each newer bar then moves the previous value toward that bar's
    ''' one-bar value by ExpFact = 2 / (Period + 1). Example: Period 9 gives ExpFact 0.2, so a
    ''' previous value of 100 and a bar value of 110 give 102. gMovingAverageArray must hold at
    ''' least NumBars entries.
    ''' </summary>
    Sub GetMovingAverageArray(ByVal NumBars As Integer, ByVal Period As Integer, ByVal SorE As String, ByVal CorA As String)

        '   Fills gMovingAverageArray(1 to NumBars) with the moving average at each bar.   1 = recent
        '   The average at bar i uses bars i through i + Period - 1.
        '   SorE    simple, exp
        '   CorA    close, high, low, open, average, hlc/3   (as GetSimpleMovingAvg)

        Dim i As Integer
        Dim ExpFact As Single
        Dim SubName As String = "GetMovingAverageArray"
        Dim CurrentStep As String = "dims"

        Try

            CurrentStep = " Initialize Values. "
            ' Lower-casing here lets mixed-case callers match the lower-case comparisons in
            ' GetSimpleMovingAvg.
            CorA = LCase(CorA)
            ' The count is reset first, so an exception part-way leaves it at 0 instead of a stale
            ' value.
            gMovingAverageArrayCount = 0

            If LCase(SorE) = "exp" Then
                CurrentStep = " Calculate Exponential Moving Average. "
                ' Seeded with the simple average at the oldest bar, then stepped toward bar 1.
                ExpFact = 2 / (1 + Period)
                gMovingAverageArray(NumBars) = GetSimpleMovingAvg(NumBars, Period, CorA)
                For i = NumBars - 1 To 1 Step -1
                    gMovingAverageArray(i) = (GetSimpleMovingAvg(i, 1, CorA) - gMovingAverageArray(i + 1)) * ExpFact + gMovingAverageArray(i + 1)
                Next i
            Else
                CurrentStep = " Calculate Simple Moving Average. "
                For i = 1 To NumBars
                    gMovingAverageArray(i) = GetSimpleMovingAvg(i, Period, CorA)
                Next i
            End If
            ' The count is set only after every bar has been filled.
            gMovingAverageArrayCount = NumBars

        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub


    Sub MakeRTSymbolFile()
        '--------------------------------------------------------------------------------------------------
        '  This sub will write out the RTSymbols.txt file.
        '  This file is used by the RTTicks/NT8 data to determine which symbols and timeframes to collect.

        ' Each symbol needs to have a line for each minute time frame to collect as = symbol & "_*_min".
        ' Also need a line for each day time frame to collect as = symbol & "_*_day".

        ' As an example:
        ' Symbol "NQM24" will need the following lines.
        ' NQM24_1 MIN
        'NQM24_5 MIN
        ' NQM24_15 MIN
        'NQM24_30 MIN
        'NQM24_60 MIN
        'NQM24_120 MIN
        'NQM24_180 MIN
        'NQM24_240 MIN
        'NQM24_360 MIN
        'NQM24_480 MIN
        'NQM24_1 DAY
        'NQM24_1 WEEK
        'NQM24_1 MONTH
        '--------------------------------------------------------------------------------------------------

        Dim SubName As String = "modPubSubs.MakeRTSymbolFile"
        Dim CurrentStep As String = "dims"

        Try

            CurrentStep = " Write RTSymbols.txt to Ramp app folder and build the global symbols() array . "
            Dim Filename12 As String = gAPF & "\RTSymbols.txt"
            Dim theLine As String
            Dim theTFLine As String
            Dim i2 As Integer

            ' Channel 2 is closed first in case an earlier call left it open. OpenMode.Output
            ' replaces any existing RTSymbols.txt.
            FileClose(2)
            FileOpen(2, Filename12, OpenMode.Output)

            ' Writes one line for each listed symbol and each ticked time-frame box, in the fixed
            ' order below. If no box is ticked, the file is left empty. Each list item is used as
            ' the text before the underscore.
            For i2 = 0 To RampForm1.lstSymbols.Items.Count - 1

                theLine = RampForm1.lstSymbols.Items(i2)

                If RampForm1.chk1Min.Checked = True Then
                    theTFLine = theLine & "_1 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk5Min.Checked = True Then
                    theTFLine = theLine & "_5 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk10Min.Checked = True Then
                    theTFLine = theLine & "_10 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk15Min.Checked = True Then
                    theTFLine = theLine & "_15 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk30Min.Checked = True Then
                    theTFLine = theLine & "_30 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk60Min.Checked = True Then
                    theTFLine = theLine & "_60 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk120Min.Checked = True Then
                    theTFLine = theLine & "_120 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk180Min.Checked = True Then
                    theTFLine = theLine & "_180 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk240Min.Checked = True Then
                    theTFLine = theLine & "_240 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk360Min.Checked = True Then
                    theTFLine = theLine & "_360 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk480Min.Checked = True Then
                    theTFLine = theLine & "_480 MIN"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk1Day.Checked = True Then
                    theTFLine = theLine & "_1 DAY"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk1Week.Checked = True Then
                    theTFLine = theLine & "_1 WEEK"
                    PrintLine(2, theTFLine)
                End If

                If RampForm1.chk1Month.Checked = True Then
                    theTFLine = theLine & "_1 MONTH"
                    PrintLine(2, theTFLine)
                End If
            Next i2

            FileClose(2)

        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)

        End Try

        ' Both channels are closed again after the Try, so a failure part-way still releases
        ' RTSymbols.txt. Closing channel 1 also ends any file that another routine left open on
        ' it.
        FileClose(1)
        FileClose(2)

    End Sub

    ''' <summary>
    ''' Builds one plain-text message from the global address, subject, body and attachment settings
    ''' and sends it over SMTP. Any missing required setting shows a message box and returns before
    ''' anything is sent. gToEmailAddress1 is required; a second recipient on its own is not enough.
    ''' An address that MailAddress cannot parse throws, and that exception ends in the Catch.
    ''' </summary>
    Sub SendMessage()
        '-------------------------------------------------------------------------------------------------------
        ' Send the Message. With attachment. 
        ' Trap errors.

        ' The EMail credential information used below needs to be setup.
        '-------------------------------------------------------------------------------------------------------

        Dim SubName As String = "cmdSendTestMessage_Click"
        Dim CurrentStep As String = "dims"
        Dim AttachmentFileName As String = ""
        Dim tempString As String = ""
        Dim FileFound As String = ""
        Dim email As New Net.Mail.MailMessage
        Dim client As New Net.Mail.SmtpClient
        Dim sendfrom As Mail.MailAddress
        Dim mailAttached As Mail.Attachment
        ' vbCrLf is shadowed locally by the same carriage-return and line-feed pair, and the error
        ' message below uses it.
        Dim vbCrLf As String = Chr(13) & Chr(10)

        Try

            CurrentStep = " Asign the 'to' email addresses. "
            If gToEmailAddress1 <> "" Then
                Dim sendTo1 As New Mail.MailAddress(gToEmailAddress1)
                email.To.Add(sendTo1)
            End If

            If gToEmailAddress2 <> "" Then
                Dim sendTo2 As New Mail.MailAddress(gToEmailAddress2)
                email.To.Add(sendTo2)
            End If

            If gToEmailAddress1 = "" Then
                MsgBox("No 'to' email address assigned")
                Exit Sub
            End If


            CurrentStep = " Asign the 'from' email address. "
            ' The placeholder address counts as unset, so the template value must be replaced
            ' before any mail goes out.
            If gFromEmailAddress = "" Or gFromEmailAddress = "your-gmail-user-name@gmail.com" Then
                MsgBox("No 'from' email address assigned")
                Exit Sub
            End If
            sendfrom = New Mail.MailAddress(gFromEmailAddress)
            email.From = sendfrom


            CurrentStep = " Define the email subject. "
            If gEmailSubject = "" Then
                MsgBox("No email subject assigned")
                Exit Sub
            End If
            email.Subject = gEmailSubject

            CurrentStep = " Select HTML or text email format. "
            email.IsBodyHtml = False

            CurrentStep = " Define the email body. "
            If gEmailMessage = "" Then
                MsgBox("No email message assigned")
                Exit Sub
            End If
            email.Body = gEmailMessage

            CurrentStep = " Define the email attachments. "
            AttachmentFileName = gEmailAttachmentFileName
            If AttachmentFileName <> "" Then
                ' If Dir cannot find the attachment name, the attachment is skipped without a
                ' message and the mail is sent without it.
                FileFound = Dir(AttachmentFileName, FileAttribute.Normal)
                If FileFound <> "" Then
                    mailAttached = New Mail.Attachment(AttachmentFileName)
                    email.Attachments.Add(mailAttached)
                End If
            End If


            CurrentStep = " Define the email server and port info. "
            If gEmailServer = "" Or gEmailServer = "your-gmail-user-name@gmail.com" Then
                MsgBox("No smtp email server assigned")
                Exit Sub
            End If
            client.Host = gEmailServer

            ' Only smtp.gmail.com gets SSL on port 587. Every other host uses port 25 with SSL
            ' left at its default of off.
            If LCase(gEmailServer) = "smtp.gmail.com" Then
                client.EnableSsl = True
                client.Port = 587
            Else
                client.Port = 25
            End If

            CurrentStep = " Define the email server credential. "
            ' Credentials are always attached, even when the user name and password are empty.
            client.Credentials =
            New System.Net.NetworkCredential(gEMailServerUserName, gEMailServerPassword)

            CurrentStep = " Send Message. "
            client.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
            client.Send(email)

        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)

        End Try

    End Sub


    ''' <summary>
    ''' Runs only for the Silver and Gold levels; any other level returns at once and is left as it
    ''' is. The level is kept only when the file exists, names the same level letter and its stored
    ''' day count is still below the days left now. In every other case, including any exception
    ''' (lKeep stays False), the level drops to Bronze and gl is set to 1.
    ''' </summary>
    Sub ET()
        ' Expiry test for the paid levels.  A Silver or Gold level is kept only while WinServL.dat,
        ' written at the last successful login, says its 14 days have not passed.
        ' Line 2 holds the days from the login day + 14 to 1/1/2049, line 3 the level letter.

        Dim lfile As String = ""
        Dim lstring As String = ""
        Dim lDays As String = ""
        Dim lLevel As String = ""
        Dim lKeep As Boolean = False
        Dim SubName As String = "ET"
        Dim CurrentStep As String = "dims"

        If gLevel <> "Silver" And gLevel <> "Gold" Then Exit Sub

        Try

            CurrentStep = " Read WinServL.dat "
            lfile = gLocalTestFolder & "\WinServL.dat"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then
                FileClose(1)
                FileOpen(1, lfile, OpenMode.Input)
                lstring = LineInput(1)
                lDays = Trim(LineInput(1))
                lLevel = Trim(LineInput(1))
                FileClose(1)
            End If

            CurrentStep = " Have the 14 days passed? "
            ' Left(gLevel, 1) is the first letter of Silver or Gold, so the file must name the
            ' level currently held.
            If lDays <> "" And lLevel = Microsoft.VisualBasic.Left(gLevel, 1) Then
                ' DateDiff counts the whole days from now to the fixed date, and that count drops
                ' by one each day. It stays above the stored count only until the stored day
                ' arrives.
                If DateDiff(DateInterval.Day, Now, #1/1/2049#) > Val(lDays) Then lKeep = True
            End If

        Catch ex As Exception
            FileClose(1)
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

        If Not lKeep Then
            gLevel = "Bronze"
            gl = 1
        End If

    End Sub

    Sub CreateHTMLOutput()
        ' Writes the web view page of the charts found, newest first, and shows it in
        ' frmWebPageOutput.  Called by TLPlot after the chart image is saved.

        Dim i As Integer
        Dim k As Integer
        Dim lchan As Integer = 0
        Dim lfile As String = ""
        Dim lname As String = ""
        Dim SubName As String = "CreateHTMLOutput"
        Dim CurrentStep As String = "dims"

        Try

            CurrentStep = " Put the newest image name first. "
            ' gLastImageArray is kept newest-first. If gImageFileName is already present at slot
            ' k, it moves to the front; otherwise k is the last slot and the oldest entry drops
            ' off. Example with A,B,C and a new D: k = 3, the shift gives A,A,B, and then slot 1
            ' becomes D, giving D,A,B.
            k = UBound(gLastImageArray)
            For i = 1 To UBound(gLastImageArray)
                If gLastImageArray(i) = gImageFileName Then k = i : Exit For
            Next i
            For i = k To 2 Step -1
                gLastImageArray(i) = gLastImageArray(i - 1)
            Next i
            gLastImageArray(1) = gImageFileName

            CurrentStep = " Write the HTML file. "
            lfile = gAPF & "\output\Web-View.html"
            FileClose(1)
            FileOpen(1, lfile, OpenMode.Output)
            PrintLine(1, "<html><head><title>Ramp9-Lite Charts</title></head>")
            PrintLine(1, "<body bgcolor='teal'>")
            ' The list stops at the first empty slot, so any entries after a gap are not shown.
            For i = 1 To UBound(gLastImageArray)
                lname = gLastImageArray(i)
                If lname = "" Then Exit For
                ' Names are URL-escaped in src and HTML-encoded in the caption, so spaces, quotes
                ' or angle brackets stay part of the name. The relative path expects Chart-Images
                ' to sit beside the output folder under gAPF.
                PrintLine(1, "<p><img src='../Chart-Images/" & Uri.EscapeDataString(lname) & "'><br/>")
                PrintLine(1, "<font color='white'>" & System.Net.WebUtility.HtmlEncode(Replace(lname, ".jpeg", "")) & "</font></p>")
            Next i
            PrintLine(1, "</body></html>")
            FileClose(1)

            CurrentStep = " Show the page. "
            frmWebPageOutput.Show()
            frmWebPageOutput.WebBrowser1.Navigate(New Uri(lfile))
            ' Polls every 250 ms through WaitMils, which keeps events pumping so the browser can
            ' load. It gives up after 20 polls, about 5 seconds, and returns whether or not
            ' loading finished.
            Do Until frmWebPageOutput.WebBrowser1.ReadyState = WebBrowserReadyState.Complete
                If lchan >= 20 Then Exit Do
                WaitMils(250)
                lchan = lchan + 1
            Loop

        Catch ex As Exception
            FileClose(1)
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub


    ''' <summary>
    ''' Formats one scan result as a CSV line and appends it to two files in gAPF\output: a per-scan
    ''' file named from ScanName1 and the scan start time, and a daily All-Scans file named from
    ''' gRunDate. A header line is written first when a file does not yet exist. tempstring6 tracks
    ''' the current step in place of CurrentStep.
    ''' </summary>
    Sub Standard_CSV_Output(ByVal ScanName1 As String, ByVal Symbol As String, ByVal ScanType As String, ByVal Value As Single, ByVal ExactTarget As Single, ByVal LastPrice As Single, ByVal DataDate As Long, ByVal ScanStartTime As Date, CSVBullBear As String)

        Dim tempstring As String = ""
        Dim tempstring2 As String = ""
        Dim tempstring3 As String = ""
        Dim tempstring4 As String = ""
        Dim tempstring5 As String = ""
        Dim i As Integer
        Dim tempstring6 As String = ""
        Dim tempstring9 As String = ""
        Dim tempstring8 As String = ""
        Dim FirstWrite As Boolean
        Dim SubName As String = "Standard_CSV_Output"

        Try
            SubName = "Standard_CSV_Output"
            FirstWrite = False


            ' Any symbol containing "skip", compared without regard to case, produces no output.
            i = InStr(1, Symbol, "skipped", CompareMethod.Text)
            If i > 0 Then Exit Sub

            i = InStr(1, Symbol, "skip", CompareMethod.Text)
            If i > 0 Then Exit Sub


            ' Print Output

            tempstring6 = " Start Output Line."
            tempstring9 = Symbol & ","
            tempstring9 = tempstring9 & ScanType & ","
            tempstring9 = tempstring9 & Format(Value, "0.0000000000") & ","
            tempstring9 = tempstring9 & Format(ExactTarget, "0.0000000000") & ","
            tempstring9 = tempstring9 & Format(LastPrice, "0.0000000000") & ","


            tempstring6 = " DataDate "
            ' Str adds a leading space, which Trim removes. The digits are read as year (1 to 4),
            ' month (5 to 6) and day (7 to 8) and written as day-MON-year. A month outside 01 to
            ' 12 leaves the month name empty.
            tempstring = Trim(Str(DataDate))
            tempstring3 = Mid(tempstring, 7, 2)  ' Day.
            tempstring2 = Mid(tempstring, 5, 2)  ' Month.
            If tempstring2 = "01" Then tempstring4 = "JAN"
            If tempstring2 = "02" Then tempstring4 = "FEB"
            If tempstring2 = "03" Then tempstring4 = "MAR"
            If tempstring2 = "04" Then tempstring4 = "APR"
            If tempstring2 = "05" Then tempstring4 = "MAY"
            If tempstring2 = "06" Then tempstring4 = "JUN"
            If tempstring2 = "07" Then tempstring4 = "JUL"
            If tempstring2 = "08" Then tempstring4 = "AUG"
            If tempstring2 = "09" Then tempstring4 = "SEP"
            If tempstring2 = "10" Then tempstring4 = "OCT"
            If tempstring2 = "11" Then tempstring4 = "NOV"
            If tempstring2 = "12" Then tempstring4 = "DEC"
            tempstring5 = Left(tempstring, 4)  ' Year.

            tempstring9 = tempstring9 & tempstring3 & "-" & tempstring4 & "-" & tempstring5 & ","


            tempstring6 = " Scan Date. "
            ' The Integer parts convert to unpadded text, so months are compared here as "1" to
            ' "12", not as two-digit values like the compare above.
            tempstring5 = ScanStartTime.Year
            tempstring4 = ScanStartTime.Month
            tempstring3 = ScanStartTime.Day
            If tempstring4 = "1" Then tempstring4 = "JAN"
            If tempstring4 = "2" Then tempstring4 = "FEB"
            If tempstring4 = "3" Then tempstring4 = "MAR"
            If tempstring4 = "4" Then tempstring4 = "APR"
            If tempstring4 = "5" Then tempstring4 = "MAY"
            If tempstring4 = "6" Then tempstring4 = "JUN"
            If tempstring4 = "7" Then tempstring4 = "JUL"
            If tempstring4 = "8" Then tempstring4 = "AUG"
            If tempstring4 = "9" Then tempstring4 = "SEP"
            If tempstring4 = "10" Then tempstring4 = "OCT"
            If tempstring4 = "11" Then tempstring4 = "NOV"
            If tempstring4 = "12" Then tempstring4 = "DEC"

            tempstring6 = " Scan Time. "
            ' The date-to-string conversion follows the current culture. Everything after the
            ' first space is taken as the time, so both the time text and the file name below
            ' depend on the machine's date format.
            tempstring8 = Trim(ScanStartTime)
            i = InStr(1, tempstring8, " ")
            tempstring2 = Right(tempstring8, Len(tempstring8) - i)

            tempstring9 = tempstring9 & tempstring3 & "-" & tempstring4 & "-" & tempstring5 & "  " & tempstring2 & ","



            tempstring6 = " Create Scan File Name from ScanName1 and ScanStartDate. "

            ' Replaces the colons, then the spaces, then the slashes with hyphens, one per pass,
            ' until none are left, so the text can be used in a file name. Example: a time part
            ' 9:05:01 becomes 9-05-01.
            Do

                i = InStr(1, tempstring8, ":")

                If i > 0 Then
                    tempstring = Left(tempstring8, i - 1)
                    tempstring2 = Right(tempstring8, Len(tempstring8) - i)
                    tempstring8 = tempstring & "-" & tempstring2
                Else

                    i = InStr(1, tempstring8, " ")
                    If i > 0 Then
                        tempstring = Left(tempstring8, i - 1)
                        tempstring2 = Right(tempstring8, Len(tempstring8) - i)
                        tempstring8 = tempstring & "-" & tempstring2
                    Else

                        i = InStr(1, tempstring8, "/")

                        If i > 0 Then
                            tempstring = Left(tempstring8, i - 1)
                            tempstring2 = Right(tempstring8, Len(tempstring8) - i)
                            tempstring8 = tempstring & "-" & tempstring2
                        Else
                            Exit Do
                        End If

                    End If
                End If
            Loop


            tempstring6 = " Print to .CSV files. "
            tempstring = ScanName1 & "-" & tempstring8 & ".csv"
            tempstring2 = gAPF & "\output\" & tempstring
            ' Dir returns an empty string for a missing file. That marks the first write, so the
            ' header goes in before the first data line.
            If Dir(tempstring2, FileAttribute.Normal) = "" Then FirstWrite = True

            FileClose(1)
            FileOpen(1, tempstring2, OpenMode.Append)

            If FirstWrite = True Then
                tempstring = "Symbol , ScanType, Value, ExactTarget, LastPrice, DataDate, ScanTime"
                PrintLine(1, tempstring)
                FirstWrite = False
            End If


            PrintLine(1, tempstring9)
            FileClose(1)

            ' ---------------------------------------------------------------------------------------
            tempstring = "All-Scans-" & Trim(Str(gRunDate)) & ".csv"
            ' The same line is appended to the daily file. FirstWrite was set back to False above,
            ' so this header depends only on whether this file already exists.
            tempstring2 = gAPF & "\output\" & tempstring
            If Dir(tempstring2, FileAttribute.Normal) = "" Then FirstWrite = True

            FileClose(1)
            FileOpen(1, tempstring2, OpenMode.Append)

            If FirstWrite = True Then
                tempstring = "Symbol , ScanType, Value, ExactTarget, LastPrice, DataDate, ScanTime"
                PrintLine(1, tempstring)
                FirstWrite = False
            End If

            PrintLine(1, tempstring9)
            FileClose(1)



        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & tempstring6 & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
            Exit Sub

        End Try

    End Sub


    ''' <summary>
    ''' Strips trailing zeros, and then any trailing points, but only from a string that contains a
    ''' point. Examples: "12.500" gives "12.5", "3.000" gives "3", and "1200" is returned unchanged.
    ''' ".0" and "." both end up empty. On an exception the unchanged input is returned, because the
    ''' result is set to st first.
    ''' </summary>
    Function RemoveTrailingZeros(ByVal st As String) As String

        Dim i As Integer
        Dim SubName As String = "RemoveTrailingZeros"
        Dim CurrentStep As String = "dims"
        RemoveTrailingZeros = st

        Try

            If InStr(st, ".") > 0 Then
                While Right(st, 1) = "0"
                    st = Left(st, Len(st) - 1)
                End While

                While Right(st, 1) = "."
                    st = Left(st, Len(st) - 1)
                End While
            End If
            RemoveTrailingZeros = st


        Catch ex As Exception
            gE = "Error in sub " & SubName & vbCrLf & "Section = " & CurrentStep & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

    End Function

#End Region

End Module
