' Stand-in for Internet Explorer automation, CreateObject("InternetExplorer.Application") (Mono has
' no COM; its CreateObject makes the class of the program's folder with this ProgId). Only the
' members the program calls: Navigate2 hands the place to the desktop's opener, xdg-open.
<ProgId("InternetExplorer.Application")>
Public Class InternetExplorer

    Public Property Visible As Boolean

    Public Sub Navigate2(ByVal URL As Object)
        Dim Place As String = URL
        ' A local path is written with the program's backslashes.
        If InStr(Place, "://") = 0 Then Place = Replace(Place, "\", "/")
        Diagnostics.Process.Start("xdg-open", """" & Place & """")
    End Sub

End Class
