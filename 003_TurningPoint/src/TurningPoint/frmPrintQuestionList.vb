Imports Turning.TTSessionLibrary
Imports Lorvonia.TTReports
Imports PdfViewer4WinNet
Imports ExpertPdf.PdfCreator
Imports ExpertPdf
Imports ExpertPdf.HtmlToPdf
Imports System.Drawing.Font
Imports System.Drawing
Imports System.IO

Namespace TurningPoint
Public Class frmPrintQuestionList
    Private _questionList As TTSession = Nothing
    Private _sQuestionListHtml As String = ""
    Private _report As Lorvonia.TTReports.TTBaseSessionReport = Nothing
    Private _reportChanged As Boolean = False
    Private _pdfViewer As frmPDFView
    Private _pdfPrinter As PdfViewer
    Private _action As PrintActions = PrintActions.NONE
    Private _pdfs As List(Of String) = New List(Of String)
    Private _currentVersion As Integer = 0
    Private _tempDirectory As String
    Private _initialVersion As TTVersion = Nothing
    Private scaleFactor As New SizeF(1.0F, 1.0F)
    Private _userState As String = ""


    Public Sub New(ByVal questionList As TTSession)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _questionList = questionList
 
        ' If either PDF component fails, both are left as Nothing and Preview and Print fall back
        ' to the browser actions.
        Try
            _pdfViewer = New frmPDFView()
            _pdfPrinter = New PdfViewer
            _pdfPrinter.LicenseKey = "PDF_LICENSE_KEY"

        Catch ex As Exception
            'We want to handle adobe not installed individually in each flow. So set to nothing.
            _pdfViewer = Nothing
            _pdfPrinter = Nothing
        End Try

        ' The whole folder is deleted when the form closes.
        _tempDirectory = Environment.GetEnvironmentVariable("Temp") & "\Example Vendor\Printing"
    End Sub

    Public Property InitialVersion() As TTVersion
        Get
            Return _initialVersion
        End Get
        Set(ByVal value As TTVersion)
            _initialVersion = value
        End Set
    End Property
    Public Property UserState() As String
        Get
            Return _userState
        End Get
        Set(ByVal value As String)
            _userState = value
        End Set
    End Property

    ''' <summary>
    ''' After every site, the form will scale by the same value. Save this as a field
    ''' and use it to set the screen dpi so it correctly scales images.
    ''' </summary>
    ''' <param name="factor">the scale factor to use to scale each control</param>
    ''' <param name="specified">the boundaries to scale</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        ' The last factor applied is kept and used when sizing the PDF.
        scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub


    ''' <summary>
    ''' When the form loads initiate the student copy report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmPrintQuestionList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This fires CheckedChanged, which sets _reportChanged, so the first Preview or Print
        ' always builds a report.
        radioBtnStudentCopy.Checked = True

        ' With no versions the combo stays empty and GenerateReport uses the whole session.
        If _questionList.VersionCount > 0 Then
            InitializeVersionMenu()
            lblVersions.Visible = True
            cboVersions.Visible = True
        Else
            lblVersions.Visible = False
            cboVersions.Visible = False
        End If
    End Sub


    Private Sub frmPrintQuestionList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The viewer is closed and the printer disposed before the temp files they may hold open
        ' are deleted.
        If Not IsNothing(_pdfViewer) Then
            _pdfViewer.Close()
        End If
        If Not IsNothing(_pdfPrinter) Then
            _pdfPrinter.Dispose()
        End If
        ' This removes every per-version PDF. The merged file is written under the startup path
        ' and is not removed here.
        If System.IO.Directory.Exists(_tempDirectory) Then
            System.IO.Directory.Delete(_tempDirectory, True)
        End If
    End Sub

    ''' <summary>
    ''' Set the report to generate and create the report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If Not IsNothing(_pdfViewer) Then
            _action = PrintActions.PDF_PREVIEW
        Else
            _action = PrintActions.BROWSER_PREVIEW
        End If

        GenerateReport()
    End Sub
    ''' <summary>
    ''' Set the report to generate and create the report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Not IsNothing(_pdfPrinter) Then
            _action = PrintActions.PDF_PRINT
        Else
            _action = PrintActions.BROWSER_PRINT
        End If

        GenerateReport()
    End Sub
    ''' <summary>
    ''' Close this dialog
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' When a different radio button is selected set that the report needs to be regenerated
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub radioBtnStudentCopy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioBtnTeacherCopy.CheckedChanged, radioBtnStudentCopy.CheckedChanged, radioBtnAnswerKey.CheckedChanged
        _reportChanged = True
    End Sub

    Private Sub cboVersions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVersions.SelectedIndexChanged
        _reportChanged = True
        ' Index 0 is the master version, which only allows the teacher copy.
        If cboVersions.SelectedIndex = 0 Then
            radioBtnStudentCopy.Enabled = False
            radioBtnAnswerKey.Enabled = False
            radioBtnTeacherCopy.Checked = True
        Else
            radioBtnStudentCopy.Enabled = True
            radioBtnAnswerKey.Enabled = True
        End If
    End Sub

    Private Sub InitializeVersionMenu()
        cboVersions.Items.Clear()
        cboVersions.Items.Add(My.Resources.Localization.MasterVersion)
        For Each version As TTVersion In _questionList.Versions
            cboVersions.Items.Add(version.Code)
        Next
        ' All Versions is offered, and chosen by default, only when both PDF components were
        ' created. InitialVersion is used only otherwise, so it must be set before the form loads.
        If Not IsNothing(_pdfViewer) AndAlso Not IsNothing(_pdfPrinter) Then
            cboVersions.Items.Add(My.Resources.Localization.AllVersions)
            cboVersions.SelectedIndex = cboVersions.Items.Count - 1
        ElseIf Not IsNothing(_initialVersion) Then
            cboVersions.SelectedItem = _initialVersion.Code
        Else
            cboVersions.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Generate the report for the given type
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GenerateReport()
        Try
            ' All Versions always re-renders, because each pass builds a different version even
            ' when no option changed.
            If Not _reportChanged AndAlso cboVersions.SelectedItem <> My.Resources.Localization.AllVersions Then
                HandlePrintAction()
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Cleared before building, so a later click reuses this HTML unless a radio button or
            ' the version changes.
            _reportChanged = False

            If radioBtnStudentCopy.Checked Then
                _report = New Lorvonia.TTReports.TTStudentQuestionListReport()
            ElseIf radioBtnTeacherCopy.Checked Then
                'Add EPP to Question List in Teacher View
                Dim teacherReport = New Lorvonia.TTReports.TTTeacherQuestionListReport()
                teacherReport.ShowStandards = True
                teacherReport.ShowMaxPoints = True
                _report = teacherReport
            ElseIf radioBtnAnswerKey.Checked Then
                _report = New Lorvonia.TTReports.TTAnswerKeyQuestionListReport()
            End If

            If _questionList.VersionCount = 0 Then
                   _report.SetSession(_questionList, Nothing)
            Else
                Dim questionList As ITTQuestionList = Nothing
                If cboVersions.SelectedIndex = 0 Then
                    questionList = _questionList
                ElseIf cboVersions.SelectedItem <> My.Resources.Localization.AllVersions Then
                    questionList = _questionList.Version(cboVersions.SelectedItem)
                Else
                    ' _currentVersion is a zero-based pass counter and is passed to Version as an
                    ' integer, not as a combo item.
                    questionList = _questionList.Version(_currentVersion)
                End If
                _report.SetSession(questionList, Nothing)
            End If
    
            TTReports.SetSettings(Common.g_oSettings)
            _report.InitiateReport(_sQuestionListHtml, False, False)
            ' An empty result leaves the dialog idle with no message.
            If Not String.IsNullOrEmpty(_sQuestionListHtml) Then
                SetTitle()
                HandlePrintAction()
            End If

        Catch ex As Exception
            TTUI.TTExceptionForm.Display(ex, My.Resources.Localization.UnknownError)
        End Try
        Me.Cursor = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Reinsert the name of the question list into the html title element so the pdf found on disk will reflect the question list name
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTitle()
        Dim tIndex As Integer = _sQuestionListHtml.IndexOf("<title>")
        Dim tLength As Integer = _sQuestionListHtml.IndexOf("</title>") + "</title>".Length() - tIndex
        Dim title As String = _sQuestionListHtml.Substring(tIndex, tLength)
        _sQuestionListHtml = _sQuestionListHtml.Replace(title, "<title>" + _questionList.Name + "</title>")
    End Sub

    ''' <summary>
    ''' Handles any PDF printing. If the report will be printed in the browser, this does nothing.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HandlePrintAction()
        Dim html As String = _sQuestionListHtml
        ' The version number in the name keeps All Versions passes from overwriting each other. A
        ' single version always writes QuestionList0.pdf.
        Dim safeName = "QuestionList" & _currentVersion & ".pdf"

        Select Case _action
            Case PrintActions.PDF_PREVIEW
                If CreateQuestionListPDF(html, _tempDirectory, safeName) Then
                    ' _pdfs is emptied after use so the next run does not pick up old files.
                    DisplayQuestionListPDF(_pdfs(0))
                    _pdfs.Clear()
                Else
                    Exit Sub
                End If
            Case PrintActions.PDF_PRINT
                If CreateQuestionListPDF(html, _tempDirectory, safeName) Then
                    PrintQuestionListPDF(_pdfs(0))
                    _pdfs.Clear()
                Else
                    Exit Sub
                End If
            Case PrintActions.BROWSER_PREVIEW
                DisplayAdobeReaderPrompt()
            Case PrintActions.BROWSER_PRINT
                DisplayAdobeReaderPrompt()
        End Select

        ' Early exits above skip this reset. Each button click sets _action again before
        ' generating.
        _action = PrintActions.NONE
    End Sub

    ''' <summary>
    ''' Set the pdf as the pdf source for PDFFormPreview and display for the user
    ''' </summary>
    ''' <param name="pdf"></param>
    ''' <remarks></remarks>
    Private Sub DisplayQuestionListPDF(pdf As String)
        If pdf <> "" Then
            _pdfViewer.PDF = pdf
            _pdfViewer.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Print the given pdf
    ''' </summary>
    ''' <param name="pdf"></param>
    ''' <remarks></remarks>
    Private Sub PrintQuestionListPDF(pdf As String)
        If pdf <> "" Then
            _pdfPrinter.LoadFile(pdf)
            _pdfPrinter.PrintWithDialog()
        End If
    End Sub

    ''' <summary>
    ''' Transform the html to a pdf and save the pdf to the given directory
    ''' </summary>
    ''' <param name="html"></param>
    ''' <param name="dir"></param>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateQuestionListPDF(html As String, dir As String, Optional ByVal fileName As String = "QuestionList.pdf") As Boolean
        Dim pdfFont As Font = New Font("Segoe UI", 8, GraphicsUnit.Point)
        Dim pdfConverter = New HtmlToPdf.PdfConverter()
        pdfConverter.LicenseKey = "PDF_LICENSE_KEY"
        ' The HTML zoom and the page width use the same DPI factor so the layout keeps its
        ' proportions. At 1.25 the page width is 710 × 1.25 = 887.5.
        Dim questionListHtml = html.Replace("<html>", "<html style='zoom: " & scaleFactor.Width & ";'>")
        pdfConverter.PdfDocumentOptions.PdfPageSize = PdfPageSize.A4
        pdfConverter.PdfDocumentOptions.FitWidth = False
        pdfConverter.PageWidth = 710 * scaleFactor.Width
        pdfConverter.PdfDocumentOptions.AutoSizePdfPage = False
        pdfConverter.PdfDocumentOptions.PdfCompressionLevel = PdfCompressionLevel.Normal
        pdfConverter.PdfDocumentOptions.GenerateSelectablePdf = True
        pdfConverter.PdfDocumentOptions.LeftMargin = 30
        pdfConverter.PdfDocumentOptions.RightMargin = 30
        pdfConverter.PdfDocumentOptions.TopMargin = 18
        pdfConverter.PdfDocumentOptions.BottomMargin = 18
        pdfConverter.PdfDocumentOptions.ShowHeader = True
        pdfConverter.PdfHeaderOptions.HeaderTextColor = Color.Black
        pdfConverter.PdfHeaderOptions.DrawHeaderLine = False
        pdfConverter.PdfHeaderOptions.HeaderHeight = 10
        ' The header holds only today's date, right-aligned.
        pdfConverter.PdfHeaderOptions.TextArea = New TextArea(0, 0, DateAndTime.Today.ToShortDateString(), pdfFont)
        pdfConverter.PdfHeaderOptions.TextArea.EmbedTextFont = True
        pdfConverter.PdfHeaderOptions.TextArea.TextAlign = HorizontalTextAlign.Right
        pdfConverter.PdfHeaderOptions.TextArea.VerticalTextAlign = VerticalTextAlign.Top
        pdfConverter.PdfDocumentOptions.ShowFooter = False
        pdfConverter.AvoidImageBreak = True
        Dim pdfFile As String = Path.Combine(dir, fileName)
        Try
            If Not Directory.Exists(dir) Then
                Directory.CreateDirectory(dir)
            End If
            pdfConverter.SavePdfFromHtmlStringToFile(questionListHtml, pdfFile)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Dropping the collected files keeps a part-built All Versions set from being merged
            ' on a later pass.
            _pdfs.Clear()
            _currentVersion = 0
            Return False
        Finally
            pdfFont.Dispose()
        End Try

        If pdfFile <> "" Then
            _pdfs.Add(pdfFile)
        End If

        ' All Versions renders one version per pass. Each non-final pass moves to the next
        ' version, calls GenerateReport again and returns False so this frame's caller shows
        ' nothing. The last pass merges the files and returns True, so only the innermost
        ' HandlePrintAction shows the merged file.
        If cboVersions.SelectedItem = My.Resources.Localization.AllVersions Then
            If _currentVersion < _questionList.VersionCount - 1 Then
                _currentVersion += 1
                GenerateReport()
                ' False tells the caller this pass produced nothing to show.
                Return False
            Else
                MergeQuestionListPDFs("MergedQuestionLists.pdf")
                ' Resetting here makes the next All Versions run start again at the first version.
                _currentVersion = 0
                If _pdfs.Count = 0 Then
                    Return False
                End If
            End If
        End If


        Return True
    End Function

    Private Sub MergeQuestionListPDFs(Optional ByVal fileName As String = "MergedQuestionLists.pdf")
        Dim m_MergePdf As MergePdf = New MergePdf()
        ' The merged file goes to the startup path, not the temp folder, so it survives form
        ' close.
        Dim m_MergedPdfFileName = Path.Combine(Application.StartupPath, fileName)
        LicensingManager.LicenseKey = "PDF_LICENSE_KEY"

        Try
            ' Files merge in list order, which is version order.
            MergePdf.Merge(_pdfs.ToArray, m_MergedPdfFileName)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            _pdfs.Clear()
            Exit Sub
        End Try
        _pdfs.Clear()
        ' The merged file becomes the only entry, so the caller's _pdfs(0) is the merged document.
        _pdfs.Add(m_MergedPdfFileName)
    End Sub

    ''' <summary>
    ''' This is a work around to show users how to open printed pdf in acrord to force the print dialog to display in those situations where the 
    ''' pdf plugin is disabled or not working in the default chrome pdf viewer.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplayAdobeReaderPrompt()
        Dim errorDialog As TTUI.frmPDFErrorPrompt = New TTUI.frmPDFErrorPrompt()
        errorDialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' The BROWSER_ actions are used only when the PDF components could not be created, and both
    ''' just show the Adobe Reader prompt.
    ''' </summary>
    Private Enum PrintActions
        NONE
        PDF_PREVIEW
        PDF_PRINT
        BROWSER_PREVIEW
        BROWSER_PRINT
    End Enum

End Class
End Namespace
