''' <summary>
''' Renders stored report HTML into a PDF shown in an embedded viewer. LoadReport must be called
''' before the form loads, because Load converts sourceHtml into Report.pdf using a converter that
''' has a dated header and a page-numbered footer. Print sends the loaded PDF to the viewer's
''' printing.
''' </summary>
Public Class frmReportPrinter
    Private _pdfConverter As RENRENO.RENRENOConverter = Nothing
    Private Const PDF_NAME As String = "Report.pdf"

    'Need to retain scale factor so Pdf margins match screen
    Private scaleFactor As New Drawing.SizeF(1, 1)
    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)

        scaleFactor = factor
        MyBase.ScaleControl(factor, specified)

    End Sub

    Private Sub PreparePdfConverter()

        ' Only the width of the scale factor captured by ScaleControl is passed, so PDF margins
        ' follow the scaled screen layout.
        _pdfConverter = New RENRENO.RENRENOConverter(scaleFactor.Width)
        _pdfConverter.AddHeader(Date.Today.ToShortDateString, RENRENO.RENRENOConverter.HeaderFooterPageOption.PageN)
        _pdfConverter.AddFooter("Page &p; of &P;", RENRENO.RENRENOConverter.HeaderFooterPageOption.PageN)

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private sourceHtml As String
    Public Sub LoadReport(ByVal html As String)
        sourceHtml = html
    End Sub

    Public Sub Print()
        Me.pdfViewer.Print(True)
    End Sub

    Private Sub frmReportPrinter_Load(sender As Object, e As EventArgs) Handles Me.Load
        PreparePdfConverter()

        ' Because the file name is fixed, each load writes to the same file in the printing temp
        ' directory.
        Dim pdfFileName As String = System.IO.Path.Combine(Repository.Repository.PrintingTempDirectory, PDF_NAME)
        Me.pdfViewer.LoadPDFFromHTML(sourceHtml, pdfFileName, Me._pdfConverter)

    End Sub

End Class
