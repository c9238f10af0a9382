' Stand-in for the maker's Button1ForRamp control library (not available here):
' a plain Windows Forms Button under the names the program's designers use.
Namespace Button1ForRamp

    Public Class Button1ForRamp
        Inherits Button
    End Class

    Public Class ClsString
    End Class

End Namespace
