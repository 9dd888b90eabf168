Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Xunit

' Parts 008 (standards) and 010 (PDF): each job through the part's own classes, dialogs driven by a
' timer that acts as the user.
<Collection("ui")>
Public Class StandardsPdfTests

    ''' <summary>
    ''' Unlike Answer, this applies act to the topmost visible modal form on every 50 ms tick, with
    ''' no queue and no memory of earlier forms. A dialog still open on the next tick gets act
    ''' again, so a caller's act either closes the form or guards itself, as the download test does
    ''' with offered.
    ''' </summary>
    Friend Shared Sub Drive(act As Action(Of Form), show As Action)
        Dim timer As New Timer() With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                   If f Is Nothing Then Return
                                   act(f)
                               End Sub
        timer.Start()
        Try
            show()
        Finally
            timer.Dispose()
        End Try
    End Sub

    Private Shared Function TempFolder() As String
        ' A fresh GUID keeps each test's output folder apart.
        Dim folder = Path.Combine(Path.GetTempPath(), "stdpdf-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Friend Shared Function PdfText(file As String) As String
        ' "-" sends the text to standard output, and -layout keeps the page layout. ReadToEnd runs
        ' before WaitForExit to drain the pipe, so a large output cannot leave pdftotext blocked
        ' on a full pipe while this waits.
        Using p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>Waits for the PDF printer (CI's default printer, cups-pdf, writing to ~/PDF) to write
    ''' a file since the given time. By time, not by name: cups-pdf names a file by the job's title and
    ''' number, and a job number that comes again after cupsd restarts overwrites an older file.</summary>
    Friend Shared Function NewPrintedFile(since As Date) As String
        Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        For i = 1 To 60
            ' since is compared with the UTC write time, so callers pass Date.UtcNow. The loop
            ' polls 60 times, 500 ms apart, for about 30 seconds.
            Dim added = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf"), {}).FirstOrDefault(Function(f) File.GetLastWriteTimeUtc(f) >= since)
            ' pdftotext puts a form feed after each page. A file whose text has none yet is passed
            ' over and polled again.
            If added IsNot Nothing AndAlso PdfText(added).Contains(ChrW(12)) Then Return added
            Threading.Thread.Sleep(500)
        Next
        Throw New TimeoutException("The printer wrote no file.")
    End Function

    ''' <summary>The report printer's converter and viewer: HTML to a PDF with header and footer, shown, then printed.</summary>
    <Fact>
    Public Sub ReportHtmlBecomesAPdfThatIsShownAndPrinted()
        Dim pdf = Path.Combine(TempFolder(), "Report.pdf")
        Dim converter As New RENRENO.RENRENOConverter(1)
        converter.AddHeader("12/14/2026", RENRENO.RENRENOConverter.HeaderFooterPageOption.PageN)
        ' &p; and &P; become the page number and the page count, as the "Page 1 of 2" check below
        ' shows.
        converter.AddFooter("Page &p; of &P;", RENRENO.RENRENOConverter.HeaderFooterPageOption.PageN)
        Using form As New Form(), viewer As New RENRENO.RENRENOViewer() With {.Dock = DockStyle.Fill}
            form.Controls.Add(viewer)
            form.Show()
            ' page-break-before on the second paragraph starts a second page, which the page-count
            ' checks need.
            Dim html = "<html><body><h1>Results by Question</h1><p>Question 1: 75% correct</p><p style='page-break-before:always'>Question 2</p></body></html>"
            Assert.True(viewer.LoadPDFFromHTML(html, pdf, converter))

            Dim text = PdfText(pdf)
            Assert.Contains("Results by Question", text)
            Assert.Contains("12/14/2026", text)
            Assert.Contains("Page 1 of 2", text)
            Assert.Contains("Page 2 of 2", text)
            Assert.True(viewer.Controls.OfType(Of PdfViewer4WinNet.PdfViewer)().Single().Visible)

            ' Taken before Print, so the printed file's write time is at or after it.
            Dim printed = Date.UtcNow
            viewer.Print(False)
            ' Two form feeds mean two pages in the printed copy.
            Assert.Equal(2, PdfText(NewPrintedFile(printed)).Count(Function(c) c = ChrW(12)))
        End Using
    End Sub

    ''' <summary>A conversion that runs past its timeout fails and leaves no file.</summary>
    <Fact>
    Public Sub ConversionPastItsTimeoutFails()
        Dim pdf = Path.Combine(TempFolder(), "Late.pdf")
        ' A zero-second limit leaves the conversion no time. GeneratePDF must return False and
        ' write no file.
        Dim converter As New RENRENO.RENRENOConverter() With {.ConversionTimeoutSeconds = 0}
        Assert.False(converter.GeneratePDF("<html><body>late</body></html>", pdf))
        Assert.False(File.Exists(pdf))
    End Sub

    ''' <summary>The standards selection dialog lists what the service offers and downloads a checked state.</summary>
    <Fact>
    Public Sub ChosenStatesStandardsAreDownloadedFromTheService()
        Dim root = TempFolder()
        Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
        ' Port 0 lets the system pick a free port, which is read back from the endpoint. The
        ' listener is then stopped so the service can bind that port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = DirectCast(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim server As New StandardsServer.StandardsService(port)
        server.Start()
        Try
            MivoRia.My.MySettings.Default("MivoRia_WSStandards_StandardsDownload") = server.BaseUrl & "/StandardsDownload.asmx"
            ' Cleared so that the single entry checked below can only come from this download.
            MivoRia.Standards.g_DownloadedStandards.Clear()
            Dim offered As String = Nothing
            Drive(Sub(f)
                      ' Any other modal form is closed. The selection dialog is handled only once,
                      ' guarded by offered, which records whether the Texas and Alabama boxes were
                      ' enabled.
                      Dim dialog = TryCast(f, MivoRia.frmStandardsSelection)
                      If dialog Is Nothing Then
                          f.Close()
                      ElseIf offered Is Nothing Then
                          offered = dialog.chkTexas.Enabled & "/" & dialog.chkAlabama.Enabled
                          dialog.chkTexas.Checked = True
                          ' BeginInvoke posts the Done click so it runs after this tick handler
                          ' returns, not inside it.
                          dialog.BeginInvoke(New Action(AddressOf dialog.btnDone.PerformClick))
                      End If
                  End Sub, Sub() Call New MivoRia.frmStandardsSelection().ShowDialog())
            ' The service offers Texas and not Alabama.
            Assert.Equal("True/False", offered)
            Assert.True(File.Exists(Path.Combine(MivoRia.g_StandardsPath, "TXmath.xml")))
            ' One state's download brings both its math file and its science file.
            Assert.True(File.Exists(Path.Combine(MivoRia.g_StandardsPath, "TXscience.xml")))
            ' Reloaded from disk, so the assertions read what the download wrote.
            MivoRia.Standards.LoadStandardsXML()
            Dim texas = MivoRia.Standards.g_DownloadedStandards.Single()
            Assert.Equal("TX", texas.StateCode)
            Assert.Equal(New Date(2024, 6, 1), texas.UpdateDate)
        Finally
            server.Stop()
        End Try
    End Sub
    ''' <summary>A downloaded state that the service has since updated is downloaded again when updates are automatic.</summary>
    <Fact>
    Public Sub AnOutdatedStateIsUpdatedAutomatically()
        Dim root = TempFolder()
        Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = DirectCast(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim server As New StandardsServer.StandardsService(port)
        server.Start()
        Try
            MivoRia.My.MySettings.Default("MivoRia_WSStandards_StandardsDownload") = server.BaseUrl & "/StandardsDownload.asmx"
            ' A state is seeded with an older date than the service now holds, with no prompt and
            ' with automatic updates on. It is written to disk so the check can read it.
            MivoRia.Standards.g_DownloadedStandards = New List(Of MivoRia.Standards.Standard) From {New MivoRia.Standards.Standard With {.StateCode = "CC", .UpdateDate = New Date(2020, 1, 1)}}
            MivoRia.Standards.g_PromptForStandardUpdate = False
            MivoRia.Standards.g_AutomaticallyUpdateStandards = True
            MivoRia.Standards.WriteStandardsXML()

            ' Making the selection form, without showing it, runs the update check. Drive closes
            ' any modal form that comes up meanwhile.
            Drive(Sub(f) f.Close(), Sub() Call New MivoRia.frmStandardsSelection().Dispose())

            Assert.True(File.Exists(Path.Combine(MivoRia.g_StandardsPath, "CCmath.xml")))
            MivoRia.Standards.LoadStandardsXML()
            ' The stored date is now the service's newer one.
            Assert.Equal(New Date(2024, 3, 1), MivoRia.Standards.g_DownloadedStandards.Single().UpdateDate)
            Assert.True(MivoRia.Standards.g_AutomaticallyUpdateStandards)
        Finally
            server.Stop()
            ' These switches are shared. Setting them back to prompt on and automatic off keeps
            ' this test's values out of later tests.
            MivoRia.Standards.g_PromptForStandardUpdate = True
            MivoRia.Standards.g_AutomaticallyUpdateStandards = False
        End Try
    End Sub
End Class
