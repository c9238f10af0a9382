Partial Class frmIndexScanner
    Inherits System.Windows.Forms.Form

End Class
