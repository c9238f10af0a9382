<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Test helper: every test that touches the program runs on this one thread, as the program's
' own forms (My.Forms default instances) live on the thread that made them.
Public Module UIThread

    Private mQueue As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private mThread As System.Threading.Thread

    Public Sub OnUI(ByVal work As Action)
        Dim failure As Exception = Nothing
        Dim done As New System.Threading.ManualResetEvent(False)
        SyncLock mQueue
            If mThread Is Nothing Then
                mThread = New System.Threading.Thread(Sub()
                                                          For Each a As Action In mQueue.GetConsumingEnumerable()
                                                              a()
                                                          Next
                                                      End Sub)
                mThread.IsBackground = True
                mThread.SetApartmentState(System.Threading.ApartmentState.STA)
                mThread.Start()
            End If
        End SyncLock
        mQueue.Add(Sub()
                       Try
                           work()
                       Catch ex As Exception
                           failure = ex
                       End Try
                       done.Set()
                   End Sub)
        done.WaitOne()
        If failure IsNot Nothing Then Throw New Exception("Failed on the UI thread", failure)
    End Sub

    ' A fresh application data folder with the folders the splash would make.
    Public Function NewAppFolder() As String
        Dim f As String = Path.Combine(Path.GetTempPath(), "r9test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(f, "Scanner-Settings"))
        Directory.CreateDirectory(Path.Combine(f, "output"))
        Return f
    End Function

End Module
