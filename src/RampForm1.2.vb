Option Explicit On
Option Infer Off
Imports System.DirectoryServices.AccountManagement

Partial Public Class RampForm1
    Inherits Form

End Class
