''' <summary>
''' Prepares the program to run and sorts the user into a login level before the main form opens.
''' Loading stamps the release and run date, checks a web page, creates the per-user folders under
''' the roaming application-data directory, clears scratch output, updates counter and version
''' files, restores saved credentials and batch settings, and then arms Timer2. Timer2's first tick
''' runs Login, which posts the credentials through a generated HTML form in WebBrowser1 and sets
''' the shared gLevel and gl to Gold, Silver or Bronze. Gold and Silver call lblRunRampRT_Click at
''' once, while Bronze waits for the user to click; the click saves the credentials and enables
''' Timer1, which shows RampForm1 and closes this form. Every step shares file number 1, so each one
''' closes it before opening it, and errors go to gE and appear in a message box only when gD is 1.
''' </summary>
Public Class frmSplash

    ''' <summary>
    ''' These are the buffers FileGet fills from records 1 and 2 of Sticky.bin.
    ''' </summary>
    Dim gfUserName As String = ""
    Dim gfPassword As String = ""

    ''' <summary>
    ''' Each step first sets section, so the Catch can report which step failed; an exception skips
    ''' every later step, including the Timer2 start, and then Login does not run on its own.
    ''' </summary>
    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim n As Integer = 0
        Dim dt As Date = Now
        Dim lfile As String = ""
        Dim lFolder As String = ""
        Dim lvb As String = ""
        Dim lstring As String = ""
        Dim kCode As String = ""
        Dim MyString As String = ""
        Dim section As String = ""
        Dim lDir As String = ""

        '            Check you internet connection.
        Dim WC As New System.Net.WebClient

        Try

            MyString = "Splash_Load()"
            section = " Initialize Variables. "

            ' The release number appears in the title and is compared with the one stored in
            ' LocalVersion.txt.
            gReleaseNumber = "9015"
            Text = "Ramp9-Lite Release " & gReleaseNumber & " Server Login"

            dt = Now
            ' Str puts a leading space before positive numbers, hence Trim; month and day are
            ' zero-padded to two digits, so month 3 and day 5 give the year followed by "03" and
            ' "05", an eight-character yyyymmdd string.
            lfile = Trim(Str(Year(dt)))
            lstring = Trim(Str(Month(dt)))
            If Len(lstring) < 2 Then lstring = "0" & lstring
            lvb = Trim(Str(Microsoft.VisualBasic.DateAndTime.Day(dt)))
            If Len(lvb) < 2 Then lvb = "0" & lvb
            gRunDate = lfile & lstring & lvb

            gScannerName = "Fundamentals"
            gScannerFormName = "frmFundamentals"

            ' With gD at -1, the Catch blocks in this form record gE but show no message box.
            gD = -1

            ' The run label stays disabled until Login has settled a level, so it cannot be
            ' clicked before the credentials are checked.
            lblRunRampRT.Enabled = False

            '            Used in winAlerts module.
            gInStartup = True

            ' Lets the form paint before the blocking network wait below.
            Application.DoEvents()

            section = " Test your internet connection. "
            TextBox1.Text = "Net Test"
            lfile = "http://www.product-site.example/install-R9/KCode.html"
            WebBrowser1.Navigate(New Uri(lfile))

            ' The loop polls every 250 ms and pumps messages; it leaves only when ReadyState
            ' reaches Complete, with no count limit, unlike the waits in Login.
            Do
                If WebBrowser1.ReadyState = WebBrowserReadyState.Complete Then Exit Do
                Sleep(250)
                Application.DoEvents()
            Loop

            kCode = WebBrowser1.Document.Body.InnerHtml

            ' InStr is 1-based and returns 0 when the marker is absent; a match past the first
            ' character closes the form, and End stops the whole program at once.
            n = InStr(1, kCode, "KCode9L", CompareMethod.Binary)

            If n > 1 Then
                Me.Close()
                End
            End If

            section = " define standard colors "
            gColorLightGray = Color.WhiteSmoke
            gColorButtonBlueBackground = Color.FromArgb(234, 242, 251)

            section = "Define the Aplication Data Folder for the current user. "
            ' gAPF starts as the roaming root and is reassigned to the Ramp9Lite subfolder further
            ' down, so every folder before that point is made under the root and every one after
            ' it under the subfolder.
            gAPF = Environ("APPDATA")

            section = " Does the Local  \Roaming\Ramp8\  Folder Exist? "
            lfile = gAPF & "\Ramp8"
            ' Dir with the Directory attribute returns the folder's name when it exists and an
            ' empty string otherwise, so MkDir runs only for a missing folder.
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)
            gRamp8Path = lfile

            section = " Does the Local  \Roaming\Ramp9\  Folder Exist? "
            lfile = gAPF & "\Ramp9"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Does the Local  \Roaming\RT-Alerts\  Folder Exist? "
            lfile = gAPF & "\RT-Alerts"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Does the Local Test1 Folder Exist? "
            lfile = gAPF & "\RegServers"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Does the Local Test2 Folder Exist? "
            lfile = gAPF & "\RegServers\users"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)
            ' This folder holds the run-number file and the first-run marker file read below.
            gLocalTestFolder = lfile

            section = " Does the Local gAPF Exist? "
            lfile = gAPF & "\Ramp9Lite"
            lFolder = Dir(lfile, FileAttribute.Directory)

            section = " Create the Local gAPF if it does not exist. "
            If lFolder = "" Then MkDir(lfile)

            gAPF = lfile

            section = " Create the local Symbol-Lists folder if it does not exist. "
            lfile = gAPF & "\Symbol-Lists"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Create the local Saved-Scans folder if it does not exist. "
            lfile = gAPF & "\Saved-Scans"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Create the local \Saved-Scans\Data\ folder if it does not exist. "
            lfile = gAPF & "\Saved-Scans\Data"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Create the local Saved-Scans folder if it does not exist. "
            lfile = gAPF & "\Scanner-Settings"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Create the local \output\ folder if it does not exist. "
            lfile = gAPF & "\output"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Delete all files in the ouput folder "
            lfile = gAPF & "\output\*.*"
            ' Kill with a wildcard removes every matching file but raises an error when nothing
            ' matches, which is why it runs only after Dir finds at least one file.
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then Kill(lfile)

            section = " Create the local \Chart-Images\ folder if it does not exist. "
            lfile = gAPF & "\Chart-Images"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)

            section = " Delete all files in the \Chart-Images\ folder. "
            lfile = gAPF & "\Chart-Images\*.*"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then Kill(lfile)

            section = " Create AT-Data folder. "
            lDir = Dir(gAPF & "\AT-Data", FileAttribute.Directory)
            ' Dir returns the folder name as stored on disk, so the comparison is in upper case to
            ' treat a differently cased existing folder as present.
            If UCase(lDir) <> "AT-DATA" Then MkDir(gAPF & "\AT-Data")

            section = " Create the \Xenith-Data\ folder. "
            lDir = Dir(gAPF & "\Xenith-Data", FileAttribute.Directory)
            If UCase(lDir) <> "XENITH-DATA" Then MkDir(gAPF & "\Xenith-Data")

            section = " Create the gChannelFolder folder. "
            lfile = gAPF & "\Fundamental-Channels"
            lFolder = Dir(lfile, FileAttribute.Directory)
            If lFolder = "" Then MkDir(lfile)
            gChannelFolder = lfile

            section = " Delete the ImageIDs.txt file. "
            lfile = gAPF & "\ImageIDs.txt"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then Kill(lfile)

            section = " Read the Run Number. "
            ' The first line of the file is the last run number; Val turns non-numeric text into
            ' 0, and the cap at 99000 keeps the stored count from growing past 99001.
            gRunNumber = 0
            lfile = gLocalTestFolder & "\winserversL.dat"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then
                FileClose(1)
                FileOpen(1, lfile, OpenMode.Input)
                lvb = LineInput(1)
                FileClose(1)
                If Len(lvb) > 0 Then
                    lvb = Trim(lvb)
                    gRunNumber = Val(lvb)
                    If gRunNumber > 99000 Then gRunNumber = 99000
                End If
            End If

            section = " Record the Run Number. "
            ' The path in lfile is still the winserversL.dat path, and the file is written whether
            ' or not it existed, so a first run creates it; a stored "41" becomes 42.
            gRunNumber = gRunNumber + 1
            FileClose(1)
            FileOpen(1, lfile, OpenMode.Output)
            PrintLine(1, Trim(Str(gRunNumber)))
            PrintLine(1, "end" & vbCrLf)
            FileClose(1)

            section = " Define gDayZero "
            ' The marker file is written only when it is missing, so after the first run its
            ' last-write time stays fixed and gDayZero takes that time on every later run.
            gDayZero = Now
            lfile = gLocalTestFolder & "\msDotNetServL.dat"
            lstring = Dir(lfile, FileAttribute.Normal)

            If lstring <> "" Then
                gDayZero = FileDateTime(lfile)
            Else
                FileClose(1)
                FileOpen(1, lfile, OpenMode.Output)
                PrintLine(1, "0110111010101110")
                PrintLine(1, Trim(Str(gRunNumber)))
                PrintLine(1, "end" & vbCrLf)
                FileClose(1)
            End If

            section = " Is this a new release?  Read the local version to compare to this version. "
            ' Input reads comma-delimited fields, so the first field, without its trailing comma,
            ' lands in lfile and is compared with "Rel=" plus this release; the other two fields
            ' are read and discarded.
            gNewRelease = True
            lfile = gAPF & "\LocalVersion.txt"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then
                FileClose(1)
                FileOpen(1, lfile, OpenMode.Input)
                Input(1, lfile)
                Input(1, lstring)
                Input(1, lstring)
                FileClose(1)
                lstring = "Rel=" & gReleaseNumber
                If lfile = lstring Then gNewRelease = False
            End If

            section = " Record this Release Number in LocalVersion.txt. "
            FileClose(1)
            ' The file is rewritten on every run, so the next start of the same release finds a
            ' match and sets gNewRelease to False.
            FileOpen(1, gAPF & "\LocalVersion.txt", OpenMode.Output)
            PrintLine(1, "Rel=" & gReleaseNumber & ",")
            PrintLine(1, "use the ending comma,")
            PrintLine(1, "end,")
            FileClose(1)

            section = " Read from Sticky.bin "
            txtUserName.Text = ""
            txtPassword.Text = ""
            lfile = gAPF & "\Sticky.bin"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then
                FileClose(1)
                ' Records 1 and 2 are the user name and password that lblRunRampRT_Click writes at
                ' the same record numbers.
                FileOpen(1, lfile, OpenMode.Random)
                FileGet(1, gfUserName, 1)
                FileGet(1, gfPassword, 2)
                FileClose(1)
                txtUserName.Text = gfUserName
                txtPassword.Text = gfPassword
                gPW = gfPassword

            End If

            section = "  Read data from StartupSettings.txt "
            ' The batch flags are reset to their defaults before the file is read, so any key the
            ' file leaves out keeps its default.
            gBatchAutoStart = False
            gBatchLoop = False
            gBatchClose = False
            gBatchDontClose = True
            lfile = gAPF & "\StartupSettings.txt"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then
                FileClose(1)
                FileOpen(1, lfile, OpenMode.Input)
                ' Each line is a "name,value" pair; lines of three characters or fewer are
                ' skipped, and n must be above 1 so the name is not empty. For example, "gDelay,5"
                ' has its comma at 7, which gives the key "gDelay" and the value "5".
                Do Until EOF(1)
                    lvb = LineInput(1)
                    If Len(lvb) > 3 Then
                        n = InStr(1, lvb, ",")
                        If n <> 0 And n > 1 Then
                            lfile = Microsoft.VisualBasic.Left(lvb, n - 1)
                            lstring = Microsoft.VisualBasic.Right(lvb, Len(lvb) - n)

                            ' Keys that match none of these tests are ignored; a value that CBool
                            ' cannot convert throws, and the Catch then skips the remaining steps,
                            ' including the Timer2 start.
                            If lfile = "gBatchAutoStart" Then gBatchAutoStart = CBool(lstring)
                            If lfile = "gBatchLoop" Then gBatchLoop = CBool(lstring)
                            If lfile = "gBatchClose" Then gBatchClose = CBool(lstring)
                            If lfile = "gBatchDontClose" Then gBatchDontClose = CBool(lstring)

                            If lfile = "gDelay" Then gDelay = Val(lstring)

                        End If
                    End If
                Loop
                FileClose(1)
            End If

            section = " Start Login with a timer2. "
            ' The one-second delay lets the splash show before Login's blocking waits begin.
            Timer2.Interval = 1000
            Timer2.Enabled = True

        Catch ex As Exception
            gE = "Error in sub " & MyString & vbCrLf &
   "Section = " & section & vbCrLf &
   "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Tries a Gold login and then a Silver login by posting the same generated form with page id 1
    ''' and then 2 in the redirect URL; whichever returned page contains "You are logged in." sets
    ''' the level, and blank or rejected credentials fall through to Bronze.
    ''' </summary>
    Private Sub Login()

        Dim lchan As Integer = 0
        Dim lx As Integer = 0
        Dim lp As String = ""
        Dim l4 As Boolean = False
        Dim l5 As Boolean = False
        Dim ldone As String = "1"
        Dim ldownload As String = ""
        Dim lfile As String = ""
        Dim lphrase As String = ""
        Dim lstring As String = ""
        Dim lvb As String = ""
        Dim side As String = ""
        Dim mydate As String = ""
        Dim TheTime As Integer = 0
        Dim myCrLf As String = vbCrLf
        Dim kCode As String = ""

        Try

            side = " Initializing Variables "
            mydate = "frmSplash Sub Login()"

            lblRunRampRT.BackColor = Color.Yellow
            lblRunRampRT.BorderStyle = BorderStyle.Fixed3D
            lblRunRampRT.Enabled = False
            TextBox1.BackColor = Color.White

            gLevel = ""

            side = " Delete /Roaming/Ramp9/Login-Check.html"
            ' Windows file names ignore case, so this deletes the same file that the attempts
            ' below write as Login-Check.html; Label3 can then find it only if a login was
            ' attempted.
            lfile = gAPF & "\login-Check.html"
            lstring = Dir(lfile, FileAttribute.Normal)
            If lstring <> "" Then Kill(lfile)

            side = " Jump to Bronze if UserName or Password is blank. "
            ' A blank user name or password skips both web attempts and sets the Bronze level.
            If txtUserName.Text = "" Or txtPassword.Text = "" Then GoTo ZBronze

            side = " Gold Login.  Page Id No 1. "
            ldone = "1"

            TextBox1.Text = "Downloading data g1"

            side = " Build the Gold Login HTML text. "
            kCode = ""
            ' The user name and password go through HtmlEncode so quotes or angle brackets in them
            ' cannot break the value attributes; the submit button's id, submit1, is what the
            ' click below looks up.
            kCode = kCode & "<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>" & myCrLf
            kCode = kCode & "<html xmlns='http://www.w3.org/1999/xhtml'>" & myCrLf
            kCode = kCode & "<head>" & myCrLf
            kCode = kCode & "<meta http-equiv='Content-Type' content='text/html; charset=utf-8' />" & myCrLf
            kCode = kCode & "<title>Ramp Login</title>" & myCrLf
            kCode = kCode & "</head>" & myCrLf
            kCode = kCode & "<body>" & myCrLf
            kCode = kCode & "<form action='https://members.vendor.example/amember/login'  method='post'>" & myCrLf
            kCode = kCode & "Amemer redirect URL:<br>" & myCrLf
            kCode = kCode & " <input type = 'text' name='amember_redirect_url' value='https://members.vendor.example/amember/content/p/id/" & ldone & "/'><br>" & myCrLf
            kCode = kCode & "Ramp user name:<br>" & myCrLf
            kCode = kCode & " <input type = 'text' name='amember_login' value='" & System.Net.WebUtility.HtmlEncode(txtUserName.Text) & "'><br>" & myCrLf
            kCode = kCode & "Ramp Password:<br>" & myCrLf
            kCode = kCode & "<input type = 'text' name='amember_pass' value='" & System.Net.WebUtility.HtmlEncode(txtPassword.Text) & "'><br><br>" & myCrLf
            kCode = kCode & "<input type = 'submit' value='submit' id='submit1'>" & myCrLf
            kCode = kCode & "</form>" & myCrLf
            kCode = kCode & "</body>" & myCrLf
            kCode = kCode & "</html>" & myCrLf


            side = " For debug only, pint the login request page. "

            side = " For Gold, load the login request form in Browser1 "
            ' Loading DocumentText is asynchronous, so the one-second wait gives the browser time
            ' to build the document before GetElementById runs.
            WebBrowser1.DocumentText = kCode
            WaitMils(1000)

            side = " Script error nags will pop up for bad credentials so they are suppressed. "
            WebBrowser1.ScriptErrorsSuppressed = True

            side = " For Gold,  auto click the login Submit buttom. "
            ' Clicking the button posts the form to the membership login, which then redirects to
            ' the content page whose id is in ldone.
            WebBrowser1.Document.GetElementById("submit1").InvokeMember("click")

            '        Wait for the Login RESULTS page       Plus a second for a good measure...
            side = " For Gold, Wait for the returned login page. "
            ' The wait is 3 s plus at most 20 polls of 500 ms, about 13 s in all; after 20 polls
            ' it moves on even if the page is incomplete and reads whatever text is loaded.
            lchan = 0
            WaitMils(3000)
            Do Until WebBrowser1.ReadyState = WebBrowserReadyState.Complete
                If lchan >= 20 Then Exit Do
                WaitMils(500)
                lchan = lchan + 1
            Loop

            side = " For Gold, extract the text from the returned page. "
            lphrase = WebBrowser1.DocumentText

            side = " For Gold, print the returned page for trouble shooting failed logins. "
            FileClose(1)
            ' Output mode overwrites the log, so after a failed Gold attempt the file holds only
            ' the Silver result; the password is masked in it.
            FileOpen(1, gAPF & "\Login-Check.html", OpenMode.Output)
            PrintLine(1, "")
            PrintLine(1, "Ramp Gold Login <br/>")
            PrintLine(1, "user name = " & txtUserName.Text & "<br/>")
            PrintLine(1, "user password = ********<br/>")
            PrintLine(1, "gAPF = " & gAPF & "<br/>")
            PrintLine(1, "")
            Print(1, lphrase)
            FileClose(1)

            side = " For Gold, check the returned page for a successful login. "
            ' Success is judged only by this phrase in the returned HTML.
            lchan = InStr(1, lphrase, "You are logged in.")
            If lchan <> 0 Then

                '             User's LOGIN is good.   "You are logged in."
                gLevel = "Gold"
                gl = 4
                TextBox1.Text = "Gold login success!"

                ' A Gold success jumps past the whole Silver attempt.
                GoTo ySkip

            End If

            '        If gLevel is not set to gold then try Silver

            ldownload = "Downloading data f1"
            TextBox1.Text = ldownload

            side = " Silver Login.  Page Id No 1. "
            ' Page id 2 in the redirect URL is the only difference from the Gold form.
            ldone = "2"

            TextBox1.Text = "Downloading data s1"

            side = " Build the Silver Login HTML text. "
            kCode = ""
            kCode = kCode & "<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>" & myCrLf
            kCode = kCode & "<html xmlns='http://www.w3.org/1999/xhtml'>" & myCrLf
            kCode = kCode & "<head>" & myCrLf
            kCode = kCode & "<meta http-equiv='Content-Type' content='text/html; charset=utf-8' />" & myCrLf
            kCode = kCode & "<title>Ramp Login</title>" & myCrLf
            kCode = kCode & "</head>" & myCrLf
            kCode = kCode & "<body>" & myCrLf
            kCode = kCode & "<form action='https://members.vendor.example/amember/login'  method='post'>" & myCrLf
            kCode = kCode & "Amemer redirect URL:<br>" & myCrLf
            kCode = kCode & " <input type = 'text' name='amember_redirect_url' value='https://members.vendor.example/amember/content/p/id/" & ldone & "/'><br>" & myCrLf
            kCode = kCode & "Ramp user name:<br>" & myCrLf
            kCode = kCode & " <input type = 'text' name='amember_login' value='" & System.Net.WebUtility.HtmlEncode(txtUserName.Text) & "'><br>" & myCrLf
            kCode = kCode & "Ramp Password:<br>" & myCrLf
            kCode = kCode & "<input type = 'text' name='amember_pass' value='" & System.Net.WebUtility.HtmlEncode(txtPassword.Text) & "'><br><br>" & myCrLf
            kCode = kCode & "<input type = 'submit' value='submit' id='submit1'>" & myCrLf
            kCode = kCode & "</form>" & myCrLf
            kCode = kCode & "</body>" & myCrLf
            kCode = kCode & "</html>" & myCrLf

            side = " For debug only, pint the login request page. "

            side = " For Silver, load the login request form in Browser1 "
            WebBrowser1.DocumentText = kCode
            WaitMils(1000)

            side = " Script error nags will pop up for bad credentials so they are suppressed. "
            WebBrowser1.ScriptErrorsSuppressed = True

            side = " For Silver,  auto click the login Submit buttom. "
            WebBrowser1.Document.GetElementById("submit1").InvokeMember("click")

            ' Wait for the Login RESULTS page       Plus a second for a good measure...
            side = " For Silver, Wait for the returned login page. "
            lchan = 0
            WaitMils(3000)
            Do Until WebBrowser1.ReadyState = WebBrowserReadyState.Complete
                If lchan >= 20 Then Exit Do
                WaitMils(500)
                lchan = lchan + 1
            Loop

            side = " For Silver, extract the text from the returned page. "
            lphrase = WebBrowser1.DocumentText

            side = " For Silver, print the returned page for trouble shooting failed logins. "
            FileClose(1)
            FileOpen(1, gAPF & "\Login-Check.html", OpenMode.Output)
            PrintLine(1, "")
            PrintLine(1, "Ramp Silver Login <br/>")
            PrintLine(1, "user name = " & txtUserName.Text & "<br/>")
            PrintLine(1, "user password = ********<br/>")
            PrintLine(1, "gAPF = " & gAPF & "<br/>")
            PrintLine(1, "")
            Print(1, lphrase)
            FileClose(1)

            side = " For Silver, check the returned page for a successful login. "
            lchan = InStr(1, lphrase, "You are logged in.")

            If lchan <> 0 Then

                '               The user has been Silver logged in
                gLevel = "Silver"
                gl = 3
                TextBox1.Text = "Silver login success!"


            Else
                ' not logged in
                TextBox1.Text = "Downloading data f2"

            End If

ySkip:
            ' lx is the whole-day count from now to the fixed literal date, and both files below
            ' store lx minus 14.
            lx = DateDiff(DateInterval.Day, Now, #1/1/2049#)

            side = " Record TodaysCount "
            ' The two files are written only for Gold or Silver, and each records the first letter
            ' of the level, "G" or "S".
            If gLevel = "Silver" Or gLevel = "Gold" Then

                FileClose(1)
                lfile = gLocalTestFolder & "\WinServL.dat"
                FileOpen(1, lfile, OpenMode.Output)
                PrintLine(1, "NTServer binary address = 110101011010001110")
                PrintLine(1, Trim(Str(lx - 14)))
                PrintLine(1, Microsoft.VisualBasic.Left(gLevel, 1))
                PrintLine(1, "checksum = 239857")
                FileClose(1)

                lfile = gAPF & "\SysSaveL.bin"
                FileOpen(1, lfile, OpenMode.Output)
                PrintLine(1, "System server address ahda.e011")
                PrintLine(1, Trim(Str(lx - 14)))
                PrintLine(1, Microsoft.VisualBasic.Left(gLevel, 1))
                PrintLine(1, "system ID 0011001")
                PrintLine(1, "Record IP = 203.0.113.001")
                PrintLine(1, "last record no. = 1849")
                FileClose(1)
            End If

ZLoop:
            side = " Check last login date. "
            lfile = txtUserName.Text & "123456"


            ' Anything other than Gold or Silver takes the Bronze path.
            If gLevel <> "Silver" And gLevel <> "Gold" Then GoTo ZBronze

ZComplete:

            side = " Finished TodaysCount "

            lblRunRampRT.BackColor = Color.Yellow
            lblRunRampRT.BorderStyle = BorderStyle.Fixed3D
            ' The text defaults to Silver and is replaced for Gold.
            lblRunRampRT.Text = "Run Silver Level"
            If gLevel = "Silver" Then lblRunRampRT.Text = "Run Silver Level"
            If gLevel = "Gold" Then lblRunRampRT.Text = "Run Gold Level"
            lblRunRampRT.Enabled = True
            ' The handler is called directly, so a Gold or Silver user goes on to save the
            ' credentials and start Timer1 without clicking.
            lblRunRampRT_Click(lblRunRampRT, New System.EventArgs())

            FileClose(1)
            Exit Sub

' This is reached either from blank credentials or when neither attempt found the success phrase.
ZBronze:    ' user failed to login with silver.  They must want to run bronze.

            side = " Bronze Login "

            ldownload = "Bronze Login Success"
            TextBox1.Text = ldownload

            gLevel = "Bronze"
            gl = 1

            Sleep(250)

            lblRunRampRT.BackColor = Color.Yellow
            lblRunRampRT.BorderStyle = BorderStyle.Fixed3D
            lblRunRampRT.Text = "Run Free Trial  (Click Here)"
            ' Unlike the paid levels, Bronze waits here for the user to click the label.
            lblRunRampRT.Enabled = True

        Catch ex As Exception
            ' If the failure happens before ZComplete or ZBronze, the label stays disabled from
            ' the start of this method, and cmdLogin can run Login again.
            gE = "Error in sub " & mydate & vbCrLf &
       "Section = " & side & vbCrLf &
       "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        ' Disabling the timer first makes it fire only once, so Login runs a single time from
        ' startup.
        Timer2.Enabled = False
        Login()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick


        ' This timer is one-shot as well; it opens the main form and then closes the splash.
        Timer1.Enabled = False


        RampForm1.Show()
        Close()

    End Sub

    ''' <summary>
    ''' The credentials are trimmed and stored in gUserName and gPW, which replaces the gPW value
    ''' that Form Load set from Sticky.bin.
    ''' </summary>
    Private Sub lblRunRampRT_Click(sender As Object, e As EventArgs) Handles lblRunRampRT.Click

        Dim lc As String = ""
        Dim ldone As String = ""
        Dim lfile As String = ""
        Dim myName As String = ""
        Dim lUser As String = ""

        Try

            myName = "lblRunRampRT_Click"

            'remove badly formed user name and passwords
            lUser = Trim(txtUserName.Text)
            gUserName = lUser
            gPW = Trim(txtPassword.Text)

            ldone = " Write to Sticky.bin "
            lfile = gAPF & "\Sticky.bin"
            FileClose(1)
            ' Records 1 and 2 match the record numbers that Form Load reads; records 3 to 25 get a
            ' placeholder string, so the file always holds 25 records.
            FileOpen(1, lfile, OpenMode.Random)
            lc = "Hold record space here."

            FilePut(1, lUser, 1)
            FilePut(1, gPW, 2)
            FilePut(1, lc, 3)
            FilePut(1, lc, 4)
            FilePut(1, lc, 5)
            FilePut(1, lc, 6)
            FilePut(1, lc, 7)
            FilePut(1, lc, 8)
            FilePut(1, lc, 9)
            FilePut(1, lc, 10)
            FilePut(1, lc, 11)
            FilePut(1, lc, 12)
            FilePut(1, lc, 13)
            FilePut(1, lc, 14)
            FilePut(1, lc, 15)
            FilePut(1, lc, 16)
            FilePut(1, lc, 17)
            FilePut(1, lc, 18)
            FilePut(1, lc, 19)
            FilePut(1, lc, 20)
            FilePut(1, lc, 21)
            FilePut(1, lc, 22)
            FilePut(1, lc, 23)
            FilePut(1, lc, 24)
            FilePut(1, lc, 25)

            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " & myName & vbCrLf &
    "Section = " & ldone & vbCrLf &
    "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ldone = " Start RampForm1 in the correct mode. "

        ' Timer1 is started outside the Try, so the main form still opens when saving Sticky.bin
        ' fails.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Lets the user rerun Login by hand, for example after changing the credentials.
    ''' </summary>
    Private Sub cmdLogin_Click(sender As Object, e As EventArgs) Handles cmdLogin.Click

        ClickSound()

        Login()

    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

        Dim myFile As String = ""
        Dim lfile As String = ""


        '            Create the file name full Path.
        myFile = gAPF & "\login-Check.html"

        '            Check for the proper Control file.
        lfile = Dir(myFile, FileAttribute.Normal)

        ' Opens the log of the last login attempt, or reports that none was written.
        If lfile <> "" Then
            OpenFolderOrPage(gAPF & "\Login-Check.html")
        Else
            MsgBox("File " & gAPF & "\Login-Check.html was not found.")
        End If

    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click

    End Sub

End Class
