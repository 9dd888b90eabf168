' Stand-in for ExpertPdf (HTML to PDF, PDF merge), which is not served: the HTML is handed on to
' part 010's converter (wkhtmltopdf, header and footer text with PDFsharp); PDF files are merged
' with PDFsharp. The licence keys are kept, not checked.
Imports PdfSharp.Pdf
Imports RENRENO
Imports PdfSharp.Pdf.IO

Namespace ExpertPdf.HtmlToPdf
    Public Enum PdfPageSize
        Letter = 0 : A4 = 1
    End Enum
    Public Enum PdfCompressionLevel
        NoCompression = 0 : Normal = 1 : Best = 2
    End Enum
    Public Enum HorizontalTextAlign
        Left = 0 : Center = 1 : Right = 2
    End Enum
    Public Enum VerticalTextAlign
        Top = 0 : Middle = 1 : Bottom = 2
    End Enum

    ''' <summary>A text written on every page; "&amp;p;" is the page number, "&amp;P;" the number of pages.</summary>
    Public Class TextArea
        Public Sub New(x As Single, y As Single, text As String, font As Drawing.Font)
            Me.X = x : Me.Y = y : Me.Text = text : Me.Font = font
        End Sub
        Public Property X As Single
        Public Property Y As Single
        Public Property Text As String
        Public Property Font As Drawing.Font
        Public Property EmbedTextFont As Boolean
        Public Property TextAlign As HorizontalTextAlign
        Public Property VerticalTextAlign As VerticalTextAlign
    End Class

    Public Class PdfDocumentOptions
        Public Property PdfPageSize As PdfPageSize
        Public Property PdfCompressionLevel As PdfCompressionLevel
        Public Property FitWidth As Boolean = True
        Public Property AutoSizePdfPage As Boolean
        Public Property GenerateSelectablePdf As Boolean
        Public Property LeftMargin As Integer
        Public Property RightMargin As Integer
        Public Property TopMargin As Integer
        Public Property BottomMargin As Integer
        Public Property ShowHeader As Boolean
        Public Property ShowFooter As Boolean
    End Class
    Public Class PdfHeaderOptions
        Public Property HeaderTextColor As Drawing.Color
        Public Property DrawHeaderLine As Boolean
        Public Property HeaderHeight As Single
        Public Property TextArea As TextArea
    End Class
    Public Class PdfFooterOptions
        Public Property FooterTextColor As Drawing.Color
        Public Property DrawFooterLine As Boolean
        Public Property FooterHeight As Single
        Public Property TextArea As TextArea
    End Class

    Public Class PdfConverter
        Public Property LicenseKey As String
        Public Property PageWidth As Integer
        Public Property AvoidImageBreak As Boolean
        Public ReadOnly Property PdfDocumentOptions As New PdfDocumentOptions
        Public ReadOnly Property PdfHeaderOptions As New PdfHeaderOptions
        Public ReadOnly Property PdfFooterOptions As New PdfFooterOptions

        ''' <summary>Writes the HTML as a PDF file, with the header and footer text when shown; throws when it cannot.</summary>
        Public Sub SavePdfFromHtmlStringToFile(html As String, outFile As String)
            Dim converter As New RENRENOConverter()
            If PdfDocumentOptions.ShowHeader AndAlso PdfHeaderOptions.TextArea IsNot Nothing Then converter.AddHeader(PdfHeaderOptions.TextArea.Text, RENRENOConverter.HeaderFooterPageOption.PageN)
            If PdfDocumentOptions.ShowFooter AndAlso PdfFooterOptions.TextArea IsNot Nothing Then converter.AddFooter(PdfFooterOptions.TextArea.Text, RENRENOConverter.HeaderFooterPageOption.PageN)
            If Not converter.GeneratePDF(html, outFile) Then Throw New InvalidOperationException("The PDF could not be created: " & outFile)
        End Sub
    End Class
End Namespace

Namespace ExpertPdf.PdfCreator
    Public Class LicensingManager
        Public Shared Property LicenseKey As String
    End Class

    Public Class MergePdf
        ''' <summary>Writes the pages of the files, in order, into one PDF file.</summary>
        Public Shared Sub Merge(files As String(), outFile As String)
            Using merged As New PdfDocument
                For Each file In files
                    Using source = PdfReader.Open(file, PdfDocumentOpenMode.Import)
                        For Each page As PdfPage In source.Pages
                            merged.AddPage(page)
                        Next
                    End Using
                Next
                merged.Save(outFile)
            End Using
        End Sub
    End Class
End Namespace
