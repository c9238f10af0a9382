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

    ' Runs the UI thread's events until done() is true or the seconds pass; returns done().
    Public Function PumpUntil(ByVal done As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim t As Date = Now.AddSeconds(seconds)
        Do Until done() Or Now > t
            Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        Loop
        Return done()
    End Function

    ' Closes each message box the program shows, as a user would, and keeps its text.
    Public DialogsSeen As New List(Of String)
    Private mDismisser As Timer

    Public Sub DismissMessageBoxes()
        If mDismisser IsNot Nothing Then Exit Sub
        mDismisser = New Timer With {.Interval = 200, .Enabled = True}
        AddHandler mDismisser.Tick, Sub()
                                        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                                            If f.GetType().Name = "MessageBoxForm" Then
                                                DialogsSeen.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                                f.Close()
                                            End If
                                        Next
                                    End Sub
    End Sub

    ' Whether a form of that name is open.
    Public Function IsOpen(ByVal name As String) As Boolean
        Return Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = name)
    End Function

    ' The program's default form instances of the calling (UI) thread.
    Friend ReadOnly Property Forms As Global.Ramp9Lite.My.MyProject.MyForms
        Get
            Return Global.Ramp9Lite.My.MyProject.Forms
        End Get
    End Property

    ' A fresh %APPDATA% for the program's start.
    Public Function NewAppData() As String
        Dim f As String = Path.Combine(Path.GetTempPath(), "r9appdata-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(f)
        Environment.SetEnvironmentVariable("APPDATA", f)
        Return f
    End Function

    ' A path under the repository's root.
    Public Function RepoPath(ByVal relative As String) As String
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../..", relative))
    End Function

    ' Runs work while the web stand-in serves text as its data file at relative (under data/).
    Public Sub WithServedFile(ByVal relative As String, ByVal text As String, ByVal work As Action)
        Dim f As String = RepoPath("stubs/WebStandIn/data/" & relative)
        Dim keep As String = File.ReadAllText(f)
        Try
            File.WriteAllText(f, text)
            work()
        Finally
            File.WriteAllText(f, keep)
        End Try
    End Sub

    ' The text price files in folder are the data source, one bar a line, newest first.
    Public Sub UseTextFolder(ByVal folder As String)
        gDataSource = "Files"
        gTextDataFolder = folder
        gDataFolder = folder & "\none"
        gTextFileFirstLine = 1
        gTextFilesAscending = "descending"
    End Sub

    ' The main window's list holds symbols, and the scanner's form is loaded as Select a Scan does.
    Public Sub LoadScannerWithSymbols(ByVal scanner As String, ByVal ParamArray symbols() As String)
        Forms.RampForm1.lstSymbols.Items.Clear()
        Forms.RampForm1.lstSymbols.Items.AddRange(symbols)
        gScannerName = scanner
        LoadScannerForm()
    End Sub

    ' ENG and NOPE: 80 daily bars, newest first, wobbling around 100; bar 1 of ENG engulfs bar 2.
    Public Sub WriteEngulfingSymbols(ByVal folder As String)
        For Each sym As String In {"ENG", "NOPE"}
            Dim r As New List(Of String)
            For i As Integer = 1 To 80
                Dim d As String = Format(New Date(2024, 6, 1).AddDays(-i), "yyyyMMdd")
                Dim cl As Single = 100 + (i Mod 7) * 0.5!
                Dim o As Single = cl - 0.25!
                If i = 2 Then o = 101 : cl = 100.5!
                If i = 1 And sym = "ENG" Then o = 99.5! : cl = 103
                r.Add(d & "," & o & "," & Math.Max(o, cl) + 0.5! & "," & Math.Min(o, cl) - 0.5! & "," & cl & "," & (5000 + i))
            Next
            File.WriteAllLines(Path.Combine(folder, sym & ".txt"), r)
        Next
        UseTextFolder(folder)
    End Sub

    ' A fresh application data folder with the folders the splash and the scanners would make.
    Public Function NewAppFolder() As String
        Dim f As String = Path.Combine(Path.GetTempPath(), "r9test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(f, "Scanner-Settings"))
        Directory.CreateDirectory(Path.Combine(f, "output"))
        Directory.CreateDirectory(Path.Combine(f, "Chart-Images"))
        Directory.CreateDirectory(Path.Combine(f, "tempdatap"))
        Return f
    End Function

End Module
