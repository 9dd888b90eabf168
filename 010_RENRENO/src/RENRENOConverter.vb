Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

''' <summary>
''' Turns HTML into a PDF file: wkhtmltopdf (Debian package wkhtmltopdf) renders the page, then
''' the header and footer are written on every page with PDFsharp. In their text "&amp;p;" is the
''' page number and "&amp;P;" the number of pages.
''' </summary>
Public Class RENRENOConverter

    ''' <summary>On which pages a header or footer is written; PageN: on every page.</summary>
    Public Enum HeaderFooterPageOption
        PageN = 0
    End Enum

    Private Const FONT_FILE As String = "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf"
    Private ReadOnly m_ScaleFactor As Single
    Private m_Header As String
    Private m_Footer As String

    ''' <summary>Seconds a conversion may take before it is stopped and fails.</summary>
    Public Property ConversionTimeoutSeconds As Int32 = 60

    ''' <summary>scaleFactor is the screen's scale (1.25 at 120 DPI); the page is zoomed by it.</summary>
    Public Sub New(Optional scaleFactor As Single = 1)
        m_ScaleFactor = If(scaleFactor > 0, scaleFactor, 1)
    End Sub

    Public Sub AddHeader(text As String, pageOption As HeaderFooterPageOption)
        m_Header = text
    End Sub

    Public Sub AddFooter(text As String, pageOption As HeaderFooterPageOption)
        m_Footer = text
    End Sub

    ''' <summary>False when the tool is missing, fails or runs past the timeout; pdfPath then holds no new PDF.</summary>
    Public Function GeneratePDF(html As String, pdfPath As String) As Boolean
        Dim htmlPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".html")
        ' The tool is no Mono program: a path with "\" (the repository's, under MONO_IOMAP) goes to it in the platform's form.
        pdfPath = pdfPath.Replace("\"c, Path.DirectorySeparatorChar)
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(pdfPath)))
            If File.Exists(pdfPath) Then File.Delete(pdfPath)
            File.WriteAllText(htmlPath, html, Text.Encoding.UTF8)
            Dim info As New ProcessStartInfo("wkhtmltopdf", String.Format(Globalization.CultureInfo.InvariantCulture,
                "--quiet --encoding utf-8 --zoom {0} --margin-top 15mm --margin-bottom 15mm ""{1}"" ""{2}""", m_ScaleFactor, htmlPath, pdfPath)) With {
                .UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardError = True}
            info.EnvironmentVariables("QT_QPA_PLATFORM") = "offscreen"
            Using p As Process = Process.Start(info)
                If Not p.WaitForExit(ConversionTimeoutSeconds * 1000) Then
                    p.Kill()
                    Return False
                End If
            End Using
            If Not File.Exists(pdfPath) Then Return False
            If m_Header IsNot Nothing OrElse m_Footer IsNot Nothing Then AddHeaderAndFooter(pdfPath)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If File.Exists(htmlPath) Then File.Delete(htmlPath)
        End Try
    End Function

    Private Sub AddHeaderAndFooter(pdfPath As String)
        If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FileFontResolver()
        Dim font As New XFont("DejaVu Sans", 9)
        Using document As PdfDocument = PdfReader.Open(pdfPath, PdfDocumentOpenMode.Modify)
            For i As Integer = 0 To document.PageCount - 1
                Dim page As PdfPage = document.Pages(i)
                Using gfx As XGraphics = XGraphics.FromPdfPage(page)
                    Dim width As Double = page.Width.Point, height As Double = page.Height.Point
                    If m_Header IsNot Nothing Then gfx.DrawString(PageText(m_Header, i + 1, document.PageCount), font, XBrushes.Black, New XRect(0, 14, width, 20), XStringFormats.TopCenter)
                    If m_Footer IsNot Nothing Then gfx.DrawString(PageText(m_Footer, i + 1, document.PageCount), font, XBrushes.Black, New XRect(0, height - 34, width, 20), XStringFormats.BottomCenter)
                End Using
            Next
            document.Save(pdfPath)
        End Using
    End Sub

    Private Shared Function PageText(text As String, page As Integer, pages As Integer) As String
        Return text.Replace("&p;", page.ToString).Replace("&P;", pages.ToString)
    End Function

    ''' <summary>Every face the header and footer ask for is DejaVu Sans (Debian's fonts-dejavu-core).</summary>
    Private Class FileFontResolver
        Implements IFontResolver
        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo("DejaVuSans")
        End Function
        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(FONT_FILE)
        End Function
    End Class
End Class
