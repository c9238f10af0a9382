' Stand-in for the browser engine's DOM (see WebBrowser.vb): the document and its elements, read
' from the page's HTML text by plain string searches. Mono reaches it through a Forward proxy as
' IDocument or IElement; only the members the program's calls need are here.
Namespace Mono.WebKit

    Public Class HtmlNode

        Private Page As Engine
        Private Tag As String       ' "#document", "html", "body", or an element's start tag
        Private Pos As Integer      ' where an element's start tag lies in the page

        Public Sub New(ByVal lPage As Engine, ByVal lTag As String, ByVal lPos As Integer)
            Page = lPage
            Tag = lTag
            Pos = lPos
        End Sub

        Public ReadOnly Property Body As Object
            Get
                Return New Forward(New HtmlNode(Page, "body", 0), GetType(IElement)).GetTransparentProxy()
            End Get
        End Property

        ' WebBrowser.DocumentText reads and sets the OuterHTML of this one.
        Public ReadOnly Property DocumentElement As Object
            Get
                Return New Forward(New HtmlNode(Page, "html", 0), GetType(IElement)).GetTransparentProxy()
            End Get
        End Property

        Public Function GetElementById(ByVal id As String) As Object
            Dim m As Match = Regex.Match(Page.Html, "<[^<>]*\sid\s*=\s*[""']?" & Regex.Escape(id) & "[""'\s/>]", RegexOptions.IgnoreCase)
            If Not m.Success Then Return Nothing
            Return New Forward(New HtmlNode(Page, m.Value, m.Index), GetType(IElement)).GetTransparentProxy()
        End Function

        ' HtmlElement.InvokeMember("click") reaches the element only as Owner.InvokeScript("eval ('click()');"),
        ' so an element is its own owner; a click submits the form around it.
        Public ReadOnly Property Owner As Object
            Get
                Return New Forward(Me, GetType(IDocument)).GetTransparentProxy()
            End Get
        End Property

        Public Function InvokeScript(ByVal script As String) As String
            If InStr(script, "click()") > 0 And Left(Tag, 1) = "<" Then Page.Submit(Pos)
            Return ""
        End Function

        Public Property InnerHTML As String
            Get
                If Tag = "body" Then Return Page.BodyHtml()
                Return ""
            End Get
            Set(ByVal value As String)
                If Tag = "body" Then Page.SetBody(value)
            End Set
        End Property

        Public Property OuterHTML As String
            Get
                If Tag = "html" Then Return Page.Html
                Return Tag
            End Get
            Set(ByVal value As String)
                If Tag = "html" Then Page.OpenText(value)
            End Set
        End Property

    End Class

End Namespace
