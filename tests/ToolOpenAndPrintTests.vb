''' <summary>
''' Checks that menu items open folders and print charts by watching what reaches the system rather
''' than the program. A recording xdg-open placed first on PATH captures the path it is handed, and
''' a print job is looked for as a new PDF in PdfFolder. Each test sets a fresh gAPF first, so the
''' expected path is known.
''' </summary>
Public Class ToolOpenAndPrintTests

    ' The folder where cups-pdf, the default printer that stubs/Printer/setup.sh makes, writes each job.
    Private Const PdfFolder As String = "/var/spool/cups-pdf/out"

    ' Runs work with a recording xdg-open first on PATH; returns what it was handed ("" for nothing).
    Private Function XdgOpenArgument(ByVal work As Action) As String
        ' Each call gets its own temporary folder, so runs cannot read each other's recordings.
        Dim bin As String = Path.Combine(Path.GetTempPath(), "r9xdg-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(bin)
        ' The script writes $1 to arg.tmp and then renames it to arg, so arg only appears once it
        ' is complete and is never read half-written.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf %s ""$1"" > """ & bin & "/arg.tmp"" && mv """ & bin & "/arg.tmp"" """ & bin & "/arg""" & vbLf)
        ' The script needs its executable bit before a PATH lookup will run it.
        Process.Start("chmod", "+x """ & Path.Combine(bin, "xdg-open") & """").WaitForExit()
        Dim keep As String = Environment.GetEnvironmentVariable("PATH")
        Try
            Environment.SetEnvironmentVariable("PATH", bin & ":" & keep)
            work()
            ' The wait pumps events for up to 10 seconds, because the program may start xdg-open
            ' after the click returns.
            PumpUntil(Function() File.Exists(Path.Combine(bin, "arg")), 10)
        Finally
            ' PATH is restored in Finally, so a throwing work call does not leave the recorder
            ' first on PATH.
            Environment.SetEnvironmentVariable("PATH", keep)
        End Try
        If Not File.Exists(Path.Combine(bin, "arg")) Then Return ""
        Return File.ReadAllText(Path.Combine(bin, "arg"))
    End Function

    <Fact>
    Public Sub ImageFilesOpensTheChartImagesFolder()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Forms.frmPatChart.Show()
                 Dim opened As String = XdgOpenArgument(Sub() Forms.frmPatChart.ImageFilesToolStripMenuItem.PerformClick())
                 ' The chart-images path is expected with a trailing slash; the symbol-lists path
                 ' below has none.
                 Assert.Equal(gAPF & "/Chart-Images/", opened)
                 Forms.frmPatChart.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub SymbolListsFolderMenuOpensTheFolder()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Dim opened As String = XdgOpenArgument(Sub() Forms.RampForm1.GoToTheSymbolListsFolderToolStripMenuItem.PerformClick())
                 Assert.Equal(gAPF & "/Symbol-Lists", opened)
             End Sub)
    End Sub

    <Fact>
    Public Sub PrintChartPrintsTheChartImage()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Forms.frmPatChart.Show()
                 ' Existing PDFs are noted first, so only the new job counts.
                 Dim before As String() = Directory.GetFiles(PdfFolder, "*.pdf")
                 Forms.frmPatChart.PrintChartToolStripMenuItem.PerformClick()
                 Dim pdf As String = ""
                 ' The wait lasts up to 60 seconds for a new PDF whose text contains %%EOF, the
                 ' end marker of a PDF file, so the job is read only once it is fully written.
                 Assert.True(PumpUntil(Function()
                                           pdf = Directory.GetFiles(PdfFolder, "*.pdf").Except(before).FirstOrDefault()
                                           Return pdf IsNot Nothing AndAlso File.ReadAllText(pdf, Text.Encoding.ASCII).Contains("%%EOF")
                                       End Function, 60), "no PDF")
                 Assert.Contains("/Image", File.ReadAllText(pdf, Text.Encoding.ASCII))
                 File.Delete(pdf)
                 Forms.frmPatChart.Close()
             End Sub)
    End Sub

End Class
