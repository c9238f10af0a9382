' Hosts web pages in two forms with embedded browsers. frmWebPage1 places itself beside RampForm1
' and picks one of three coupon pages by the days elapsed since gDayZero. After the page loads, it
' replaces a placeholder in the body with a deadline date; its buttons open a registration page
' through OpenFolderOrPage or switch to the scanner list. frmWebPageOutput fits its browser to
' frmPatChart's chart width and keeps its top, left and height in shared globals between openings.
' The larger handlers record the section reached in ObjectName, so a caught error is written to gE
' and shown only when gD is 1.
Option Strict Off
Option Explicit On

Public Class frmWebPage1

    Private Sub frmWebPage1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ObjectName = "dims"
        Dim ProcName = "frmWebPage1_Load"
        Dim Part1 As String = "", Part2 As String = "", Part3 As String = "", Part4 As String = ""
        Dim i As Integer = 0
        Dim L As String = ""
        Dim Weekday As Integer = 0
        Dim TimeNow As String = ""
        Dim NewDate As Date = Now
        Dim After As String = ""
        Dim j As Integer = 0
        Dim k As Integer = 0

        Try

            ObjectName = " Set the Form Size and Control Locations. "

            Me.Width = 563 : Me.Height = 450
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top

            Me.BackColor = Color.Teal
            WebBrowser1.Left = 5 : WebBrowser1.Top = 5
            ' The browser leaves a strip of 77 pixels at the bottom for the buttons, which are
            ' laid out right to left from cmdClose with 10-pixel gaps.
            WebBrowser1.Width = Me.Width - 26 : WebBrowser1.Height = Me.Height - 77
            cmdClose.Top = Me.Height - cmdClose.Height - 43 : cmdClose.Left = Me.Width - cmdClose.Width - 20
            cmdOpenBrowser.Top = cmdClose.Top : cmdOpenBrowser.Left = cmdClose.Left - cmdOpenBrowser.Width - 10
            cmdSelectScan.Top = cmdClose.Top : cmdSelectScan.Left = cmdClose.Left - cmdOpenBrowser.Width - cmdSelectScan.Width - 20

            ObjectName = " Define the web page to display. "

            ' Whole days since gDayZero choose the page: days up to 3 (negative counts included)
            ' give Coupon1 with deadline gDayZero+3, days 4 to 10 give Coupon2 with gDayZero+10,
            ' and anything later gives Coupon3 with NewDate left at Now. For example, day 5 gives
            ' Coupon2.
            Weekday = DateDiff(DateInterval.Day, gDayZero, Now)
            L = "http://www.offers.example/install-R9/Coupon3.html"
            If Weekday <= 3 Then
                L = "http://www.offers.example/install-R9/Coupon1.html"
                NewDate = DateAdd(DateInterval.Day, 3, gDayZero)
            End If
            If Weekday > 3 And Weekday <= 10 Then
                L = "http://www.offers.example/install-R9/Coupon2.html"
                NewDate = DateAdd(DateInterval.Day, 10, gDayZero)
            End If

            ObjectName = " Navigate to a web page. "

            ClickSound()
            ' Script errors are suppressed on both browsers so pages with failing scripts raise no
            ' dialogs.
            RampForm1.WebBrowser1.ScriptErrorsSuppressed = True
            WebBrowser1.ScriptErrorsSuppressed = True
            WebBrowser1.Navigate(L)

            ObjectName = " Wait for the Web Page to Load. "

            ' Each pass waits 500 ms and, if the page is not complete, calls DoEvents so the
            ' browser can keep loading. After 11 incomplete checks (about 5.5 s of waiting) it
            ' gives up and closes the form.
            j = 0
WaitForReady:
            WaitMils(500)
            If WebBrowser1.ReadyState <> WebBrowserReadyState.Complete Then
                j += 1
                Application.DoEvents()
                If j > 10 Then GoTo LastStatement
                GoTo WaitForReady
            End If

            ObjectName = " Define the document body as s. "

            After = WebBrowser1.Document.Body.InnerHtml

            ObjectName = " Define and insert the new date string. "

            ' InStr is 1-based, and the token is five characters long. For After = "ab12345cd", k
            ' = 3, so Part1 = "ab" and Part3 = Right(After, 9 - 7) = "cd". A token at position 1,
            ' or no token (k = 0), leaves the page unchanged.
            k = InStr(1, After, "12345")

            If k > 1 Then
                Part1 = Microsoft.VisualBasic.Left(After, k - 1)
                Part3 = Microsoft.VisualBasic.Right(After, Len(After) - (k + 4))
                ' Gives the abbreviated day, the abbreviated month followed by a period, and the
                ' day number without a leading zero, using current culture names.
                Dim pattern As String = "ddd MMM. d"
                Part2 = NewDate.ToString(pattern)
                Part4 = Part1 + Part2 + Part3
                WebBrowser1.Document.Body.InnerHtml = Part4
            End If

            ' Leaving here skips LastStatement, so the form stays open when the page loads and
            ' only a timeout closes it.
            Exit Try

LastStatement:

            Close()
        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & ObjectName & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Close()

    End Sub

    Private Sub frmWebPage1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        WebBrowser1.Left = 5 : WebBrowser1.Top = 5
        WebBrowser1.Width = Me.Width - 26 : WebBrowser1.Height = Me.Height - 77
        cmdClose.Top = Me.Height - cmdClose.Height - 43 : cmdClose.Left = Me.Width - cmdClose.Width - 20
        cmdOpenBrowser.Top = cmdClose.Top : cmdOpenBrowser.Left = cmdClose.Left - cmdOpenBrowser.Width - 10
        cmdSelectScan.Top = cmdClose.Top : cmdSelectScan.Left = cmdClose.Left - cmdOpenBrowser.Width - cmdSelectScan.Width - 20
    End Sub

    Private Sub cmdOpenBrowser_Click(sender As System.Object, e As System.EventArgs) Handles cmdOpenBrowser.Click
        Dim ObjectName = "dims"
        Dim ProcName = "cmdOpenBrowser_Click"

        Try

            ObjectName = " Navigate to a web page. "
            Dim L As String = "http://www.partner.example/Pattern-Registration.htm"
            ClickSound()
            OpenFolderOrPage(L)

        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & ObjectName & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdSelectScan_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectScan.Click
        ClickSound()
        ' Scanners are closed before the scan list form is shown.
        CloseAllScanners()
        frmScanList.Show()
    End Sub

End Class

Public Class frmWebPageOutput

    Private Sub frmWebPageOutput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ObjectName = "dims"
        Dim ProcName = "frmWebPageOutput_Load"

        Try

            ObjectName = " Set the Form Size and Control Locations. "

            ' Position and height come from the globals stored on close; width is instead derived
            ' from the chart, plus 35 for the browser and 29 more for the form.
            Me.Top = gWebPageOutputTop
            Me.Left = gWebPageOutputLeft
            Me.Height = gWebPageOutputHeight
            Me.BackColor = Color.Teal
            WebBrowser1.Top = 5 : WebBrowser1.Left = 5
            WebBrowser1.Height = Me.Height - 77
            WebBrowser1.Width = frmPatChart.Chart1.Width + 35
            Me.Width = WebBrowser1.Width + 29
            cmdClose.Top = Me.Height - cmdClose.Height - 43 : cmdClose.Left = Me.Width - cmdClose.Width - 23
            Label1.Top = cmdClose.Top + 10 : Label1.Left = 10

        Catch ex As Exception
            gE = "Error in sub " & ProcName & vbCrLf & "Section = " & ObjectName & vbCrLf & "Error = " & ex.ToString()
            If gD = 1 Then MsgBox(gE)
        End Try


    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        gWebPageOutputTop = Me.Top
        gWebPageOutputLeft = Me.Left
        gWebPageOutputHeight = Me.Height
        Close()

    End Sub
    ''' <summary>
    ''' This handler also runs when cmdClose calls Close, so the geometry and gAbort are set however
    ''' the form is closed.
    ''' </summary>
    Private Sub frmWebPageOutput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        gWebPageOutputTop = Me.Top
        gWebPageOutputLeft = Me.Left
        gWebPageOutputHeight = Me.Height
        gAbort = True
    End Sub


    ''' <summary>
    ''' Only height-dependent layout is redone here; the browser keeps its chart-based width.
    ''' </summary>
    Private Sub frmWebPageOutput_ResizeEnd(sender As System.Object, e As System.EventArgs) Handles Me.ResizeEnd
        WebBrowser1.Height = Me.Height - 77
        cmdClose.Top = Me.Height - cmdClose.Height - 43 : cmdClose.Left = Me.Width - cmdClose.Width - 22
        Label1.Top = cmdClose.Top + 10 : Label1.Left = 10
    End Sub

End Class
