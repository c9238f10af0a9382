' Computes a weighted combination of two main.C entries offset by the gMACD1 and gMACD2 periods,
' returning 0 when the index is out of range or on error.
Imports System.Drawing.Printing
Imports Button1ForRamp.ClsString

Partial Module modPubSubs
  Public Function MPT(j As Integer) As Single
    Dim pr As String = "Function MPT()"
    Dim dim1 As String = "dims"
    Try
      MPT = 0
      If UBound(main.C) > j + main.gMACD2 Then
        ' With gMACD1=2 and gMACD2=4 this gives 2*C(j+2) - C(j+4); the two weights always sum to
        ' 1.
        MPT = (main.gMACD2 / (main.gMACD2 - main.gMACD1)) * main.C(j + main.gMACD1) - (main.gMACD1 / (main.gMACD2 - main.gMACD1)) * main.C(j + main.gMACD2)
      End If
    Catch ex As Exception
      main.gE = "Error in sub " & pr & vbCrLf & "Section = " & dim1 & vbCrLf & "Error = " & ex.ToString()
      If main.gD = 1 Then MsgBox(main.gE)
      Err.Clear()
      MPT = 0
    End Try
  End Function
End Module
