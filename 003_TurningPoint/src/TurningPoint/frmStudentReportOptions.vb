' Options dialog that builds a per-student report from a course and then previews it, prints it,
' or hands the same choices to a CSV export form. The Load handler fills the participant list.
' Preview and Print both run GenerateReport, which fills _reportHtml, replaces its title, converts
' it to a Letter-size PDF in a temp folder, and then opens the viewer or the print dialog. The
' viewer and printer objects are created once in the constructor and released on close, when the
' temp folder is also deleted.
Imports ExpertPdf.HtmlToPdf
Imports System.Drawing.Printing
Imports System.IO
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports Lorvonia.TTReports

Namespace TurningPoint
Public Class frmStudentReportOptions
    Private _course As TTCourse = Nothing
    Private _selectedParticipant As TTParticipant = Nothing
    ''' <summary>
    ''' Report HTML for the last Preview or Print. SetTitle rewrites it, and CreateQuestionListPDF
    ''' converts it.
    ''' </summary>
    Private _reportHtml As String = ""
    ''' <summary>
    ''' Set by the Preview or Print button before GenerateReport runs, and read by
    ''' HandleCompleteReport to pick the output path.
    ''' </summary>
    Private _print As Boolean = False
    Private _pdfViewer As frmPDFView
    Private _pdfPrinter As PdfViewer4WinNet.PdfViewer
    ''' <summary>
    ''' Every run writes the PDF to the same path in this folder, so each run overwrites the last
    ''' file.
    ''' </summary>
    Private _tempDirectory As String
    Private Const FILE_NAME As String = "StudentReport.pdf"
    Private Const PAGE_NUMBER_STRING As String = "Page &p; of &P;"

    Sub New()
        InitializeComponent()
        ' The folder is only named here. It is created by CreateQuestionListPDF just before the
        ' PDF is written, and deleted recursively when the form closes.
        _tempDirectory = Environment.GetEnvironmentVariable("Temp") + "\AlvaTra\Printing"

        ' If either PDF component fails to construct, both fields are left as Nothing. Preview and
        ' print then show the PDF error prompt instead of opening the file.
        Try
            _pdfViewer = New Lorvonia.TTReports.frmPDFView()
            _pdfPrinter = New PdfViewer4WinNet.PdfViewer()
        Catch ex As Exception
            _pdfViewer = Nothing
            _pdfPrinter = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Holds the last factor the form was scaled by, for example 1.25 at higher display scaling.
    ''' CreateQuestionListPDF uses it to zoom the HTML and widen the page so the PDF matches the
    ''' form's scaling.
    ''' </summary>
    Private scaleFactor As SizeF = New SizeF(1.0F, 1.0F)
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

    Public Property Course As TTCourse
        Get
            Return Me._course
        End Get
        Set(value As TTCourse)
            _course = value
        End Set
    End Property

    Public Property SelectedParticipant As TTParticipant
        Get
            Return _selectedParticipant
        End Get
        Set(value As TTParticipant)
            _selectedParticipant = value
        End Set
    End Property

    ''' <summary>
    ''' The combo indexes chosen here are the defaults that GenerateReport and btnExport_Click map
    ''' to report enum values. For participant info, 1 means all non-empty fields; for session
    ''' details, 0 means all relevant questions.
    ''' </summary>
    Private Sub frmStudentReportOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        cboParticipantInfo.SelectedIndex = 1
        cboSessionDetails.SelectedIndex = 0

        ' Needs Course to be set before the form loads, because the menu is built from
        ' _course.MasterList.
        InitializeParticipantOptionMenu()
    End Sub

    Private Sub InitializeParticipantOptionMenu()
        ' Item 0 is the all-participants entry, so combo index i+1 matches MasterList participant
        ' i. Every reader of SelectedIndex subtracts 1 to undo this offset.
        cboParticipantOption.Items.Add(My.Resources.Localization.AllParticipants)
        For i As Integer = 0 To _course.MasterList.Count - 1
            Dim p As TTParticipant = _course.MasterList.Participants(i)
            cboParticipantOption.Items.Add(p.DisplayName)
            ' The match is by reference, so only the very same participant object passed in
            ' through SelectedParticipant is preselected.
            If p Is Me.SelectedParticipant Then
                cboParticipantOption.SelectedIndex = i + 1
            End If
        Next

        If IsNothing(_selectedParticipant) Then
            cboParticipantOption.SelectedIndex = 0
        End If
    End Sub

    Private Sub frmStudentReportOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not IsNothing(_pdfViewer) Then
            _pdfViewer.Close()
        End If

        If Not IsNothing(_pdfPrinter) Then
            _pdfPrinter.Dispose()
        End If

        ' Removes the generated PDF and the temp folder together, so a file opened in the viewer
        ' or printer is not available after the dialog closes.
        If (IO.Directory.Exists(_tempDirectory)) Then
            Directory.Delete(_tempDirectory, True)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        _print = False
        GenerateReport()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        _print = True
        GenerateReport()
    End Sub

    Private Sub GenerateReport()

        ' The settings are read from the combos and checkboxes at click time, so each Preview or
        ' Print reflects the current choices.
        Dim report As New TTParticipantReport()
        report.Course = _course
        If cboParticipantOption.SelectedIndex > 0 Then
            ' Combo index 3, for example, selects MasterList participant 2. Index 0 leaves
            ' SelectedParticipant unset, which is the all-participants case.
            report.SelectedParticipant = _course.MasterList.Participants(cboParticipantOption.SelectedIndex - 1)
        End If
        Select Case cboParticipantInfo.SelectedIndex
            Case 0
                report.ParticipantInfo = TTParticipantReport.ParticipantInfoType.DisplayNameOnly
            Case 1
                report.ParticipantInfo = TTParticipantReport.ParticipantInfoType.AllNonEmptyFields
        End Select
        Select Case cboSessionDetails.SelectedIndex
            Case 0
                report.SessionDetails = TTParticipantReport.SessionDetailsType.AllRelevantQuestions
            Case 1
                report.SessionDetails = TTParticipantReport.SessionDetailsType.QuestionsWithResponse
            Case 2
                report.SessionDetails = TTParticipantReport.SessionDetailsType.None
        End Select
        report.ShowPerformancePoints = chkPerformancePoints.Checked
        report.ShowParticipationPoints = chkParticipationPoints.Checked
        report.ShowBenchmark = chkBenchmark.Checked
        report.ShowPerformanceScale = chkPerformanceScale.Checked
        report.FlipDisplayName = g_oSettings.FlipNameDisplay
        ' SetTitle and CreateQuestionListPDF both read _reportHtml after this call, so it has to
        ' come first.
        report.InitiateReport(_reportHtml, False, False)

        SetTitle()

        HandleCompleteReport()
    End Sub

    Private Sub SetTitle()
        ' The whole title element is cut out so it can be swapped by plain text replacement. For
        ' "...<title>Old</title>" with the title starting at index 10, the closing tag is at 20,
        ' so length is 20+8-10=18, which is exactly "<title>Old</title>".
        Dim start As Integer = _reportHtml.IndexOf("<title>")
        Dim length As Integer = _reportHtml.IndexOf("</title>") + "</title>".Length() - start
        Dim originalTitle As String = _reportHtml.Substring(start, length)
        ' One student gets their display name as the title, and all participants get the course
        ' name.
        If cboParticipantOption.SelectedIndex > 0 Then
            _reportHtml = _reportHtml.Replace(originalTitle, "<title>" & _course.MasterList.Participants(cboParticipantOption.SelectedIndex - 1).DisplayName & "</title>")
        Else
            _reportHtml = _reportHtml.Replace(originalTitle, "<title>" & _course.Info.Name & "</title>")
        End If
    End Sub

    Private Sub HandleCompleteReport()
        ' Preview or print runs only if the PDF was written. On failure the converter's error
        ' message has already been shown to the user.
        If (CreateQuestionListPDF()) Then
            If (_print) Then
                PrintReport()
            Else
                PreviewReport()
            End If
        End If
    End Sub

    Private Sub PreviewReport()
        If (IsNothing(_pdfViewer)) Then
            DisplayAdobeReaderPrompt()
        Else
            Dim filePath As String = Path.Combine(_tempDirectory, FILE_NAME)
            ' The file check skips opening the viewer silently if no PDF exists at the expected
            ' path.
            If System.IO.File.Exists(filePath) Then
                _pdfViewer.PDF = filePath
                _pdfViewer.ShowDialog()
            End If
        End If
    End Sub

    Private Sub PrintReport()
        If (IsNothing(_pdfPrinter)) Then
            DisplayAdobeReaderPrompt()
        Else
            Dim filePath As String = Path.Combine(_tempDirectory, FILE_NAME)
            If System.IO.File.Exists(filePath) Then
                _pdfPrinter.LoadFile(filePath)
                _pdfPrinter.PrintWithDialog()
            End If
        End If

    End Sub


#Region "Export"
    Private Function CreateQuestionListPDF() As Boolean
        Dim font As New System.Drawing.Font("Segoe UI", 8, System.Drawing.GraphicsUnit.Point)
        Dim htmlToPdfConverter As New ExpertPdf.HtmlToPdf.PdfConverter()

        htmlToPdfConverter.LicenseKey = "YOUR_EXPERTPDF_LICENSE_KEY"

        htmlToPdfConverter.PdfDocumentOptions.PdfPageSize = PdfPageSize.Letter

        ' The replace matches only a bare "<html>" tag. InvariantCulture keeps the decimal point,
        ' for example zoom: 1.25, even under locales that write a decimal comma.
        Dim modifiedHtml As String = _reportHtml.Replace("<html>", "<html style='zoom: " & scaleFactor.Width.ToString(System.Globalization.CultureInfo.InvariantCulture) & ";'>")
        ' The page width grows with the zoom so the layout does not wrap differently. At a scale
        ' of 1.25 it becomes 1000.
        htmlToPdfConverter.PageWidth = CInt(800 * scaleFactor.Width)

        htmlToPdfConverter.PdfDocumentOptions.FitWidth = False
        ' With FitWidth off and AutoSizePdfPage on, the content keeps the scaled page width rather
        ' than being shrunk to fit the Letter page.
        htmlToPdfConverter.PdfDocumentOptions.AutoSizePdfPage = True

        ' set the compression level higher than None will compress the content and will generate smaller files
        htmlToPdfConverter.PdfDocumentOptions.PdfCompressionLevel = PdfCompressionLevel.Normal
        htmlToPdfConverter.PdfDocumentOptions.GenerateSelectablePdf = True

        htmlToPdfConverter.PdfDocumentOptions.LeftMargin = 30
        htmlToPdfConverter.PdfDocumentOptions.RightMargin = 30
        htmlToPdfConverter.PdfDocumentOptions.TopMargin = 18
        htmlToPdfConverter.PdfDocumentOptions.BottomMargin = 18

        htmlToPdfConverter.PdfDocumentOptions.ShowHeader = True

        htmlToPdfConverter.PdfHeaderOptions.HeaderTextColor = System.Drawing.Color.Black
        htmlToPdfConverter.PdfHeaderOptions.DrawHeaderLine = False
        htmlToPdfConverter.PdfHeaderOptions.HeaderHeight = 10
        ' The header shows today's date, right-aligned, in the short date format of the current
        ' culture.
        htmlToPdfConverter.PdfHeaderOptions.TextArea = New TextArea(0, 0, Today.ToShortDateString(), font)
        htmlToPdfConverter.PdfHeaderOptions.TextArea.EmbedTextFont = True
        htmlToPdfConverter.PdfHeaderOptions.TextArea.TextAlign = HorizontalTextAlign.Right
        htmlToPdfConverter.PdfHeaderOptions.TextArea.VerticalTextAlign = ExpertPdf.HtmlToPdf.VerticalTextAlign.Middle

        htmlToPdfConverter.PdfDocumentOptions.ShowFooter = True

        htmlToPdfConverter.PdfFooterOptions.FooterTextColor = System.Drawing.Color.Black
        htmlToPdfConverter.PdfFooterOptions.DrawFooterLine = False
        htmlToPdfConverter.PdfFooterOptions.FooterHeight = 28
        ' The page-number template is filled in per page by the converter. The text is placed 16
        ' units down inside the 28-unit footer.
        htmlToPdfConverter.PdfFooterOptions.TextArea = New TextArea(0, 16, PAGE_NUMBER_STRING, font)
        htmlToPdfConverter.PdfFooterOptions.TextArea.EmbedTextFont = True
        htmlToPdfConverter.PdfFooterOptions.TextArea.TextAlign = HorizontalTextAlign.Center
        htmlToPdfConverter.PdfFooterOptions.TextArea.VerticalTextAlign = ExpertPdf.HtmlToPdf.VerticalTextAlign.Middle

        htmlToPdfConverter.AvoidImageBreak = True

        Dim filePath As String = Path.Combine(_tempDirectory, FILE_NAME)
        Try
            ' CreateDirectory also builds any missing parent folders, so the nested temp path can
            ' be created on the first run.
            If (Not IO.Directory.Exists(_tempDirectory)) Then
                System.IO.Directory.CreateDirectory(_tempDirectory)
            End If

            htmlToPdfConverter.SavePdfFromHtmlStringToFile(modifiedHtml, filePath)
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(ex.Message, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return False
        Finally
            ' Runs on both success and failure, because Finally executes even after Return False
            ' in the Catch block.
            font.Dispose()
        End Try

        Return True
    End Function

    Private Sub DisplayAdobeReaderPrompt()
        Dim pdfError As New TTUI.frmPDFErrorPrompt()
        pdfError.ShowDialog()
        ' Dispose is called because a form shown with ShowDialog is not disposed when it closes.
        pdfError.Dispose()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' These locals repeat the combo-to-enum mapping from GenerateReport, so both paths treat
        ' the same options the same way. If either mapping changes, the other has to change with
        ' it.
        Dim participantInfo As TTParticipantReport.ParticipantInfoType

        Dim sessionDetails As TTParticipantReport.SessionDetailsType

        Dim selectedParticipant As TTParticipant = Nothing
        Select Case cboParticipantInfo.SelectedIndex
            Case 0
                participantInfo = TTParticipantReport.ParticipantInfoType.DisplayNameOnly
            Case 1
                participantInfo = TTParticipantReport.ParticipantInfoType.AllNonEmptyFields
        End Select
        Select Case cboSessionDetails.SelectedIndex
            Case 0
                sessionDetails = TTParticipantReport.SessionDetailsType.AllRelevantQuestions
            Case 1
                sessionDetails = TTParticipantReport.SessionDetailsType.QuestionsWithResponse
            Case 2
                sessionDetails = TTParticipantReport.SessionDetailsType.None
        End Select
        If cboParticipantOption.SelectedIndex > 0 Then
            selectedParticipant = _course.MasterList.Participants(cboParticipantOption.SelectedIndex - 1)
        End If

        ' The export form gets the course, the optional participant, both detail levels, the four
        ' checkbox flags and the global settings.
        Dim exportCSV = New frmExportToCSV(_course, selectedParticipant, participantInfo, sessionDetails, chkPerformancePoints.Checked, chkParticipationPoints.Checked, chkBenchmark.Checked, chkPerformanceScale.Checked, g_oSettings)
        ' The export form is shown, hidden right away and then closed within the same handler, so
        ' it only appears for that brief moment.
        exportCSV.Show()
        exportCSV.Visible = False
        exportCSV.Close()
    End Sub



#End Region

End Class
End Namespace
