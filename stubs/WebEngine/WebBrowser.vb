' Stand-in for the web browser engine behind System.Windows.Forms.WebBrowser (IE's engine is not
' here; Mono's WebBrowser has none). With MONO_BROWSER_ENGINE=webkit Mono's Manager does
' Assembly.LoadWithPartialName("mono-webkit").CreateInstance("Mono.WebKit.WebBrowser") and casts it
' to Mono.WebBrowser.IWebBrowser. The Engine fetches http(s) and file pages, keeps their HTML as the
' document, posts a form on a click, and raises the load events so ReadyState reaches Complete.
Namespace Mono.WebKit

    ' VB cannot declare IWebBrowser.CreateNewWindow (its delegate returns a value), so the class Mono
    ' asks for is context bound and its attribute hands Mono a Forward proxy of the Engine instead.
    <MakeEngine()>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class MakeEngine
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return New Forward(New Engine, GetType(IWebBrowser)).GetTransparentProxy()
        End Function
    End Class

    ''' <summary>
    ''' Passes each call of a Mono.WebBrowser interface to the target's member of the same name and
    ''' parameters; members the target lacks (none of them used by the program) answer Nothing, 0 or False.
    ''' </summary>
    Public Class Forward
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Private Target As Object

        Public Sub New(ByVal lTarget As Object, ByVal face As Type)
            MyBase.New(face)
            Target = lTarget
        End Sub

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            ' Mono first sends the constructor of the class above.
            If TypeOf msg Is IConstructionCallMessage Then Return EnterpriseServicesHelper.CreateConstructionReturnMessage(msg, Nothing)
            Dim m As IMethodCallMessage = msg
            Dim face As MethodInfo = m.MethodBase
            Dim own As MethodInfo = Target.GetType().GetMethod(m.MethodName, m.MethodSignature)
            Dim r As Object = Nothing
            If Not own Is Nothing Then
                r = own.Invoke(Target, m.Args)
            ElseIf face.ReturnType.IsValueType And Not face.ReturnType Is GetType(Void) Then
                r = Activator.CreateInstance(face.ReturnType)
            End If
            Return New ReturnMessage(r, Nothing, 0, Nothing, Nothing)
        End Function

        Public Function CanCastTo(ByVal toType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return True
        End Function

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName
    End Class

    Public Class Engine

        Friend Html As String = ""                  ' source of the page shown
        Friend Url As String = "about:blank"        ' where it came from
        Private Host As Control                     ' the WebBrowser control the page is drawn on
        Private Shared Jar As New CookieContainer   ' cookies kept across pages, as IE did

        Public Event LoadStarted As LoadStartedEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler

        Public Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean
            ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12
            Host = Control.FromHandle(handle)
            If Not Host Is Nothing Then AddHandler Host.Paint, AddressOf DrawPage
            Return True
        End Function

        Public ReadOnly Property Document As Object
            Get
                Return New Forward(New HtmlNode(Me, "#document", 0), GetType(IDocument)).GetTransparentProxy()
            End Get
        End Property

        Public ReadOnly Property Navigation As Object
            Get
                Return New Forward(Me, GetType(INavigation)).GetTransparentProxy()
            End Get
        End Property

        Public Sub Go(ByVal lUrl As String)
            Open(lUrl, Nothing)
        End Sub

        ' WebBrowser.Refresh: the page in hand is shown again.
        Public Sub Reload(ByVal opt As ReloadOption)
            Show(Url)
        End Sub

        ''' <summary>
        ''' Fetches a page (posting data when post is not Nothing) and shows it. A failed fetch shows
        ''' a small error page instead, which still completes.
        ''' </summary>
        Friend Sub Open(ByVal lUrl As String, ByVal post As String)
            Dim section As String = " Start the request. "
            Dim mime As String = "text/html"
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(lUrl, ""))
            Try
                If LCase(Left(lUrl, 5)) = "file:" Then
                    section = " Read the local file. "
                    Html = File.ReadAllText(New Uri(lUrl).LocalPath)
                    If LCase(Right(lUrl, 4)) = ".txt" Then mime = "text/plain"
                Else
                    Dim req As HttpWebRequest = WebRequest.Create(lUrl)
                    req.CookieContainer = Jar
                    If Not post Is Nothing Then
                        section = " Post the form. "
                        Dim b() As Byte = Text.Encoding.UTF8.GetBytes(post)
                        req.Method = "POST"
                        req.ContentType = "application/x-www-form-urlencoded"
                        Using s As Stream = req.GetRequestStream()
                            s.Write(b, 0, b.Length)
                        End Using
                    End If
                    section = " Read the answer. "
                    Using resp As HttpWebResponse = req.GetResponse()
                        lUrl = resp.ResponseUri.ToString()
                        mime = resp.ContentType
                        Using sr As New StreamReader(resp.GetResponseStream(), Text.Encoding.UTF8)
                            Html = sr.ReadToEnd()
                        End Using
                    End Using
                End If
                ' IE shows a text file as a <pre> block in the body.
                If InStr(LCase(mime), "text/plain") > 0 Then Html = "<html><body><pre>" & WebUtility.HtmlEncode(Html) & "</pre></body></html>"
            Catch ex As System.Exception
                Html = "<html><head><title>Can't reach this page</title></head><body>This page can't be displayed.<br>" & _
                    WebUtility.HtmlEncode("Error in sub Open, Section = " & section & ", Error = " & ex.Message) & "</body></html>"
            End Try
            Show(lUrl)
        End Sub

        ''' <summary>
        ''' Makes the given HTML the document (WebBrowser.DocumentText set), as an about:blank page.
        ''' </summary>
        Friend Sub OpenText(ByVal lHtml As String)
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs("about:blank", ""))
            Html = lHtml
            Show("about:blank")
        End Sub

        ' The load events set WebBrowser.ReadyState to Loaded, then Complete, and fire DocumentCompleted.
        Private Sub Show(ByVal lUrl As String)
            Url = lUrl
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(lUrl))
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(lUrl))
            If Not Host Is Nothing Then Host.Invalidate()
        End Sub

        ''' <summary>
        ''' Submits the form around the element at pos: its named input fields, urlencoded, to its action.
        ''' </summary>
        Friend Sub Submit(ByVal pos As Integer)
            Dim low As String = LCase(Html)
            Dim f As Integer = low.LastIndexOf("<form", pos)
            If f < 0 Then Exit Sub
            Dim e As Integer = low.IndexOf("</form>", pos)
            If e < 0 Then e = Len(Html)
            Dim formTag As String = Regex.Match(Html.Substring(f), "<[^>]*>").Value
            Dim action As String = Url
            If Attr(formTag, "action") <> "" Then action = New Uri(New Uri(Url), Attr(formTag, "action")).ToString()
            Dim data As String = ""
            For Each m As Match In Regex.Matches(Html.Substring(f, e - f), "<input[^>]*>", RegexOptions.IgnoreCase)
                If Attr(m.Value, "name") <> "" Then data = data & "&" & WebUtility.UrlEncode(Attr(m.Value, "name")) & "=" & WebUtility.UrlEncode(Attr(m.Value, "value"))
            Next
            If data <> "" Then data = Mid(data, 2)
            If LCase(Attr(formTag, "method")) = "post" Then
                Open(action, data)
            Else
                Open(action & "?" & data, Nothing)
            End If
        End Sub

        ' The value of attribute name in a start tag, entities decoded; "" when it has none.
        Private Function Attr(ByVal tag As String, ByVal name As String) As String
            Dim m As Match = Regex.Match(tag, "\s" & name & "\s*=\s*(""([^""]*)""|'([^']*)'|([^\s>]*))", RegexOptions.IgnoreCase)
            Return WebUtility.HtmlDecode(m.Groups(2).Value & m.Groups(3).Value & m.Groups(4).Value)
        End Function

        ' What lies between <body> and </body>; the whole page when it has no body tag.
        Friend Function BodyHtml() As String
            Dim m As Match = Regex.Match(Html, "<body[^>]*>(.*?)(</body>|$)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then Return m.Groups(1).Value
            Return Html
        End Function

        ' HtmlElement.InnerHtml set on the body: the page keeps its head and shows the new body.
        Friend Sub SetBody(ByVal lBody As String)
            Dim m As Match = Regex.Match(Html, "(<body[^>]*>).*?(</body>|$)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then Html = Html.Substring(0, m.Index) & m.Groups(1).Value & lBody & "</body>" & Html.Substring(m.Index + m.Length) Else Html = lBody
            If Not Host Is Nothing Then Host.Invalidate()
        End Sub

        ' Draws the page plainly on the control, in page order: its text, and its images (local files)
        ' at their own size.
        Private Sub DrawPage(ByVal sender As Object, ByVal e As PaintEventArgs)
            Dim y As Single = 4
            Dim s As String
            e.Graphics.Clear(Color.White)
            For Each part As String In Regex.Split(BodyHtml(), "(<img[^>]*>)", RegexOptions.IgnoreCase)
                If Regex.IsMatch(part, "^<img", RegexOptions.IgnoreCase) Then
                    Try
                        Using img As Image = Image.FromFile(Replace(New Uri(New Uri(Url), Attr(part, "src")).LocalPath, "\", "/"))
                            e.Graphics.DrawImage(img, 4, y, img.Width, img.Height)
                            y = y + img.Height + 4
                        End Using
                    Catch ex As System.Exception
                    End Try
                Else
                    s = Regex.Replace(part, "<(script|style)[^>]*>.*?</\1>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    s = Regex.Replace(Regex.Replace(s, "\s+", " "), "<(br|p|/p|div|tr|h\d|li)\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
                    s = Trim(WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", "")))
                    e.Graphics.DrawString(s, Host.Font, Brushes.Black, New RectangleF(4, y, Host.Width - 8, Host.Height))
                    y = y + e.Graphics.MeasureString(s, Host.Font, Host.Width - 8).Height
                End If
            Next
        End Sub

    End Class

End Namespace
