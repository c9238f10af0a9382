''' <summary>
''' Form holding a WebBrowser control; its document-completed and Load handlers take no action.
''' </summary>
Public Class frmWebBrowser

    ''' <summary>
    ''' WinForms raises this once per loaded document, so pages with frames trigger it repeatedly.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

    End Sub

    Private Sub frmWebBrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
