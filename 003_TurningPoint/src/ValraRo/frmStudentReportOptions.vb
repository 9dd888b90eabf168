' Lets the user pick report options for a course and then preview, print or export a participant
' report built from them. The Preview and Print buttons record the chosen action in m_Print and
' hand the options to a TTParticipantReport, which writes HTML into a hidden WebBrowser. When that
' browser raises DocumentCompleted, the HTML is turned into a PDF in a temp folder and then
' printed or shown, based on the stored flag. Course must be set before the form loads, because
' loading fills the participant list from it. Closing the form deletes the temp folder and
' everything in it.
Imports Lorvonia.TTReports
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace ValraRo
Public Class frmStudentReportOptions

#Region "Member Declarations"

    Private m_Course As TTCourse = Nothing
    Private m_SelectedParticipant As TTParticipant = Nothing

    ''' <summary>
    ''' Hidden browser that receives the report HTML; its DocumentCompleted event drives the PDF,
    ''' preview and print steps.
    ''' </summary>
    Private WithEvents m_ReportBrowser As New WebBrowser
    ''' <summary>
    ''' Set by the Preview or Print click and read later in DocumentCompleted, so the asynchronous
    ''' finish knows which action was requested.
    ''' </summary>
    Private m_Print As Boolean = False
    ''' <summary>
    ''' Left Nothing when construction fails in the constructor; preview then shows the PDF error
    ''' prompt instead.
    ''' </summary>
    Private m_PDFViewer As frmPDFView
    Private m_PDFPrinter As PdfViewer4WinNet.PdfViewer
    ''' <summary>
    ''' Folder that holds the generated PDF; it is deleted, with its contents, when the form closes.
    ''' </summary>
    Private m_TempDirectory As String

    Private Const kFileName As String = "StudentReport.pdf"

#End Region

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        ' Loads a blank page and writes an empty document, so the browser already has a Document
        ' before the first report is written.
        m_ReportBrowser.Navigate("about:blank")
        m_ReportBrowser.Document.Write(String.Empty)
        m_TempDirectory = Environment.GetEnvironmentVariable("Temp") + "\Northwind Systems\Printing"

        ' If either PDF component cannot be created, both are set to Nothing, and preview and
        ' print fall back to the error prompt.
        Try
            m_PDFViewer = New frmPDFView
            m_PDFPrinter = New PdfViewer4WinNet.PdfViewer
        Catch ex As Exception
            m_PDFViewer = Nothing
            m_PDFPrinter = Nothing
        End Try
    End Sub
#End Region

#Region "Properties"
    Public Property Course() As TTCourse
        Get
            Return m_Course
        End Get
        Set(ByVal value As TTCourse)
            m_Course = value
        End Set
    End Property

    Public Property SelectedParticipant() As TTParticipant
        Get
            Return m_SelectedParticipant
        End Get
        Set(ByVal value As TTParticipant)
            m_SelectedParticipant = value
        End Set
    End Property
#End Region

#Region "Private Methods"

    Private Sub frmStudentReportOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Default choices: index 1 maps to IncludeAll participant info and index 0 maps to
        ' DateAndName session details.
        cboParticipantInfo.SelectedIndex = 1
        cboSessionDetails.SelectedIndex = 0
        InitializeParticipantOptionMenu()
    End Sub

    ''' <summary>
    ''' Item 0 is "All Participants" and participant i sits at item i + 1. Every other method that
    ''' reads the selection subtracts 1 to get back to the list index.
    ''' </summary>
    Private Sub InitializeParticipantOptionMenu()
        cboParticipantOption.Items.Add("All Participants")

        'Add the participant names to the selected participant menu, setting the selected one as selected
        Dim p As TTParticipant
        For i As Integer = 0 To m_Course.MasterList.Count - 1
            p = m_Course.MasterList.Participants(i)
            cboParticipantOption.Items.Add(p.DisplayName)
            ' Matches by reference, so only the same object as SelectedParticipant is preselected.
            ' For example, a match at i = 2 selects item 3.
            If p Is SelectedParticipant Then
                cboParticipantOption.SelectedIndex = i + 1
            End If
        Next

        'If there is not a selected participant, select all participants
        If IsNothing(m_SelectedParticipant) Then
            cboParticipantOption.SelectedIndex = 0
        End If

    End Sub
    Private Sub frmStudentReportOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not IsNothing(m_PDFViewer) Then
            m_PDFViewer.Close()
        End If

        If Not IsNothing(m_PDFPrinter) Then
            m_PDFPrinter.Dispose()
        End If

        ' Deletes the folder recursively, so the PDF exists only while this form is open.
        If IO.Directory.Exists(m_TempDirectory) Then
            IO.Directory.Delete(m_TempDirectory, True)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Preview and Print differ only in the flag they set; the rest of the work happens when the
    ''' browser finishes loading.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        m_Print = False
        GenerateReport()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        m_Print = True
        GenerateReport()
    End Sub

    ''' <summary>
    ''' Copies the form's choices into a report object and asks it to write into the hidden browser;
    ''' nothing is shown until DocumentCompleted fires.
    ''' </summary>
    Private Sub GenerateReport()

        '' Create the report generation object.
        Dim participantReport = New TTParticipantReport()
        With participantReport

            '' Set the course property
            .Course = m_Course

            '' Set the selected participant
            If cboParticipantOption.SelectedIndex > 0 Then
                .SelectedParticipant = m_Course.MasterList.Participants(cboParticipantOption.SelectedIndex - 1)
            End If


            '' If the user selected a grade overview option
            '' for participant information, then assign 
            '' the appropriate enumerated value.
            Select Case cboParticipantInfo.SelectedIndex
                Case 0
                    .ParticipantInfo = TTParticipantReport.ParticipantInfoType.NameOnly
                Case 1
                    .ParticipantInfo = TTParticipantReport.ParticipantInfoType.IncludeAll
            End Select

            '' If the user selected a session detail option,
            '' assign the appropriate enumerated value 
            Select Case cboSessionDetails.SelectedIndex
                Case 0
                    .SessionDetails = TTParticipantReport.SessionDetailsType.DateAndName
                Case 1
                    .SessionDetails = TTParticipantReport.SessionDetailsType.DateOnly
                Case 2
                    .SessionDetails = TTParticipantReport.SessionDetailsType.NameOnly
            End Select

            '' Show the performance points if checked is true
            .ShowPerformancePoints = chkPerformancePoints.Checked

            '' Show attendance points if checked is true
            .ShowAttendancePoints = chkAttendancePoints.Checked

            '' Display the benchmark threshold if checked is true
            .ShowBenchmark = chkBenchmark.Checked

            '' Hide the performance scale if checked is false
            .ShowPerformanceScale = chkPerformanceScale.Checked

            '' Initiate the report.
            .InitiateReport(m_ReportBrowser, False)
        End With

    End Sub

    Private Sub m_ReportBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles m_ReportBrowser.DocumentCompleted
        ' The title is the chosen participant's name, or the course name when all participants are
        ' selected.
        If cboParticipantOption.SelectedIndex > 0 Then
            m_ReportBrowser.Document.Title = m_Course.MasterList.Participants(cboParticipantOption.SelectedIndex - 1).DisplayName
        Else
            m_ReportBrowser.Document.Title = m_Course.Info.Name
        End If
        ' A failed conversion has already shown its own message, so neither print nor preview
        ' runs.
        If (CreateQuestionListPDF()) Then
            If (m_Print) Then
                PrintReport()
            Else
                PreviewReport()
            End If
        End If
    End Sub
    Private Sub PreviewReport()
        If IsNothing(m_PDFViewer) Then
            DisplayAdobeReaderPrompt()
            Exit Sub
        End If

        Dim PDFPath As String = IO.Path.Combine(m_TempDirectory, kFileName)
        ' Exits silently when no PDF was written to the temp folder.
        If Not IO.File.Exists(PDFPath) Then
            Exit Sub
        End If

        m_PDFViewer.PDF = PDFPath
        m_PDFViewer.ShowDialog()
    End Sub
    Private Sub PrintReport()
        If IsNothing(m_PDFPrinter) Then
            DisplayAdobeReaderPrompt()
            Exit Sub
        End If
        Dim PDFPath As String = IO.Path.Combine(m_TempDirectory, kFileName)
        If Not IO.File.Exists(PDFPath) Then
            Exit Sub
        End If

        ' Loads the saved PDF and opens a print dialog, so the user chooses the printer.
        m_PDFPrinter.LoadFile(PDFPath)
        m_PDFPrinter.PrintWithDialog()

    End Sub
    ''' <summary>
    ''' Converts the browser's current HTML to an A4 PDF with today's date in the header and page
    ''' numbers in the footer. It returns True once the file is saved and False after showing the
    ''' error.
    ''' </summary>
    Private Function CreateQuestionListPDF() As Boolean
        ' Shared by the header and footer text; it is disposed in the Finally block.
        Dim k As Font = New Font("Tahoma", 8, GraphicsUnit.Point)

        '' Create the pdf converter object
        Dim pdfConverter As ExpertPdf.HtmlToPdf.PdfConverter = New ExpertPdf.HtmlToPdf.PdfConverter()

        '' Set the license key
        pdfConverter.LicenseKey = "YOUR-EXPERTPDF-LICENSE-KEY"

        '' Set the page size 
        pdfConverter.PdfDocumentOptions.PdfPageSize = ExpertPdf.HtmlToPdf.PdfPageSize.A4

        '' Set the page width        
        pdfConverter.PageWidth = 800

        '' Set compression
        pdfConverter.PdfDocumentOptions.PdfCompressionLevel = ExpertPdf.HtmlToPdf.PdfCompressionLevel.Normal

        '' Set to generate selectable pdf
        pdfConverter.PdfDocumentOptions.GenerateSelectablePdf = True

        '' Set margins
        pdfConverter.PdfDocumentOptions.LeftMargin = 30
        pdfConverter.PdfDocumentOptions.RightMargin = 30
        pdfConverter.PdfDocumentOptions.TopMargin = 18
        pdfConverter.PdfDocumentOptions.BottomMargin = 18

        '' Page Header Option
        pdfConverter.PdfDocumentOptions.ShowHeader = True
        pdfConverter.PdfHeaderOptions.HeaderTextColor = Color.Black
        pdfConverter.PdfHeaderOptions.DrawHeaderLine = False
        pdfConverter.PdfHeaderOptions.HeaderHeight = 10
        ' The header text is the current date in short format, aligned right within a 10-unit
        ' header.
        pdfConverter.PdfHeaderOptions.TextArea = New ExpertPdf.HtmlToPdf.TextArea(0, 0, Today.ToShortDateString, k)
        pdfConverter.PdfHeaderOptions.TextArea.EmbedTextFont = True
        pdfConverter.PdfHeaderOptions.TextArea.TextAlign = ExpertPdf.HtmlToPdf.HorizontalTextAlign.Right
        pdfConverter.PdfHeaderOptions.TextArea.VerticalTextAlign = ExpertPdf.HtmlToPdf.VerticalTextAlign.Top

        '' Add page numbers to footer
        Dim p As String = "Page &p; of &P;"      ' with total number of pages
        pdfConverter.PdfDocumentOptions.ShowFooter = True
        pdfConverter.PdfFooterOptions.FooterTextColor = Color.Black
        pdfConverter.PdfFooterOptions.DrawFooterLine = False
        pdfConverter.PdfFooterOptions.FooterHeight = 28
        ' The text sits 16 units down inside the 28-unit footer.
        pdfConverter.PdfFooterOptions.TextArea = New ExpertPdf.HtmlToPdf.TextArea(0, 16, p, k)
        pdfConverter.PdfFooterOptions.TextArea.EmbedTextFont = True
        pdfConverter.PdfFooterOptions.TextArea.TextAlign = ExpertPdf.HtmlToPdf.HorizontalTextAlign.Center
        pdfConverter.PdfFooterOptions.TextArea.VerticalTextAlign = ExpertPdf.HtmlToPdf.VerticalTextAlign.Top

        pdfConverter.AvoidImageBreak = True

        Dim pdfPath As String = IO.Path.Combine(m_TempDirectory, kFileName)

        '' Create the PDF
        Try
            ' The folder is created on demand, since closing the form deletes it.
            If Not IO.Directory.Exists(m_TempDirectory) Then
                IO.Directory.CreateDirectory(m_TempDirectory)
            End If
            ' The PDF is built from the browser's HTML source, not from a rendered snapshot.
            pdfConverter.SavePdfFromHtmlStringToFile(m_ReportBrowser.DocumentText, pdfPath)
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(ex.Message, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Return False
        Finally
            k.Dispose()
        End Try

        Return True

    End Function
    Private Sub DisplayAdobeReaderPrompt()
        Dim frmError As New TTUI.frmPDFErrorPrompt
        frmError.ShowDialog()
        frmError.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same index-to-enum mapping as GenerateReport, then passes the options and
    ''' application settings to the CSV export form.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim frmCSV As frmExportToCSV
        Dim p As TTParticipant = Nothing
        Dim infoMode As TTParticipantReport.ParticipantInfoType
        Dim sessionMode As TTParticipantReport.SessionDetailsType

        Select Case cboParticipantInfo.SelectedIndex
            Case 0
                infoMode = TTParticipantReport.ParticipantInfoType.NameOnly
            Case 1
                infoMode = TTParticipantReport.ParticipantInfoType.IncludeAll
        End Select

        Select Case cboSessionDetails.SelectedIndex
            Case 0
                sessionMode = TTParticipantReport.SessionDetailsType.DateAndName
            Case 1
                sessionMode = TTParticipantReport.SessionDetailsType.DateOnly
            Case 2
                sessionMode = TTParticipantReport.SessionDetailsType.NameOnly
        End Select

        ' As in GenerateReport, index 0 leaves p as Nothing, which stands for all participants.
        If cboParticipantOption.SelectedIndex > 0 Then
            p = m_Course.MasterList.Participants(cboParticipantOption.SelectedIndex - 1)
        End If
        ' The export form is created, shown, hidden and closed within this handler, so it never
        ' stays open.
        frmCSV = New frmExportToCSV(m_Course, p, infoMode, sessionMode, chkPerformancePoints.Checked, chkAttendancePoints.Checked, chkBenchmark.Checked, chkPerformanceScale.Checked, Common.g_oSettings)
        frmCSV.Show()
        frmCSV.Visible = False
        frmCSV.Close()

    End Sub

#End Region

End Class
End Namespace
