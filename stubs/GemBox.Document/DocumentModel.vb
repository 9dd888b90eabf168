' Stand-in for GemBox.Document, which is not served: loads an HTML text into one section of
' paragraphs (text runs with bold, italic and underline, line breaks, pictures from local files,
' left and first-line indents from the style) and saves it as a plain RTF file.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace GemBox.Document
    Public Enum FreeLimitReachedAction
        ThrowException = 0 : [Stop] = 1 : ContinueAsTrial = 2
    End Enum
    Public Class FreeLimitReachedEventArgs
        Inherits EventArgs
        Public Property FreeLimitReachedAction As FreeLimitReachedAction
    End Class

    ''' <summary>The licence key is kept; this stand-in has no free limit, so FreeLimitReached is never raised.</summary>
    Public Class ComponentInfo
        Public Shared ReadOnly Property LicenseKey As String
        Public Shared Event FreeLimitReached As EventHandler(Of FreeLimitReachedEventArgs)
        Public Shared Sub SetLicense(serialKey As String)
            _LicenseKey = serialKey
        End Sub
    End Class

    ''' <summary>Margins in points.</summary>
    Public Class PageMargins
        Public Property Top As Double = 72
        Public Property Bottom As Double = 72
        Public Property Left As Double = 72
        Public Property Right As Double = 72
    End Class
    Public Class PageSetup
        Public Property PageMargins As New PageMargins
    End Class
    Public MustInherit Class Block
    End Class
    ''' <summary>Indents in points; SpecialIndentation is the first line's.</summary>
    Public Class ParagraphFormat
        Public Property LeftIndentation As Double
        Public Property SpecialIndentation As Double
    End Class
    Public Class Paragraph
        Inherits Block
        Public Property ParagraphFormat As New ParagraphFormat
        ''' <summary>The paragraph's content, already as RTF.</summary>
        Friend ReadOnly Content As New StringBuilder
    End Class
    Public Class Section
        Public Property PageSetup As New PageSetup
        Public ReadOnly Property Blocks As New List(Of Block)
    End Class

    Public Class SaveOptions
        Public Shared ReadOnly Property RtfDefault As RtfSaveOptions
            Get
                Return New RtfSaveOptions
            End Get
        End Property
    End Class
    Public Class RtfSaveOptions
        Inherits SaveOptions
        Public Property ExportPictureWithMetafile As Boolean
    End Class

    Public Class DocumentModel
        Public ReadOnly Property Sections As New List(Of Section)

        ''' <summary>
        ''' Reads every file as HTML, whatever its extension, while GemBox.Document picks the format
        ''' to load from the file's extension.
        ''' </summary>
        Public Shared Function Load(path As String) As DocumentModel
            Return FromHtml(File.ReadAllText(path))
        End Function
        Public Shared Function Load(stream As Stream) As DocumentModel
            Using reader As New StreamReader(stream, Encoding.UTF8)
                Return FromHtml(reader.ReadToEnd)
            End Using
        End Function

        Private Shared ReadOnly Tokens As New Regex("<!--.*?-->|<(/?)([a-zA-Z0-9]+)([^>]*)>|[^<]+|<", RegexOptions.Singleline)
        Private Shared ReadOnly BlockTags As New HashSet(Of String) From {"p", "div", "li", "h1", "h2", "h3", "h4", "h5", "h6", "tr", "table", "ul", "ol", "blockquote", "body"}

        Private Shared Function FromHtml(html As String) As DocumentModel
            Dim doc As New DocumentModel, section As New Section, par As Paragraph = Nothing
            doc.Sections.Add(section)
            Dim bold = 0, italic = 0, underline = 0, skip = 0
            For Each m As Match In Tokens.Matches(html)
                Dim tag = m.Groups(2).Value.ToLowerInvariant, closing = m.Groups(1).Value = "/"
                If m.Value.StartsWith("<!--") Then Continue For
                If tag = "" Then
                    If skip > 0 Then Continue For
                    Dim text = Regex.Replace(Net.WebUtility.HtmlDecode(m.Value), "\s+", " ")
                    If par Is Nothing Then
                        If text.Trim = "" Then Continue For
                        text = text.TrimStart
                    End If
                    If par Is Nothing Then par = NewParagraph(section, "")
                    par.Content.Append(Escape(text, bold > 0, italic > 0, underline > 0))
                    Continue For
                End If
                Dim delta = If(closing, -1, 1)
                Select Case tag
                    Case "head", "style", "script", "title" : skip = Math.Max(0, skip + delta)
                    Case "b", "strong", "th", "h1", "h2", "h3", "h4", "h5", "h6" : bold = Math.Max(0, bold + delta)
                    Case "i", "em" : italic = Math.Max(0, italic + delta)
                    Case "u" : underline = Math.Max(0, underline + delta)
                End Select
                If tag = "br" AndAlso skip = 0 Then
                    If par Is Nothing Then par = NewParagraph(section, "")
                    par.Content.Append("\line ")
                ElseIf tag = "img" AndAlso skip = 0 Then
                    Dim pic = Picture(m.Groups(3).Value)
                    If pic <> "" Then
                        If par Is Nothing Then par = NewParagraph(section, "")
                        par.Content.Append(pic)
                    End If
                ElseIf BlockTags.Contains(tag) Then
                    par = If(closing, Nothing, NewParagraph(section, m.Groups(3).Value))
                    If par IsNot Nothing AndAlso par.Content.Length = 0 AndAlso section.Blocks.Count > 1 Then
                        Dim before = TryCast(section.Blocks(section.Blocks.Count - 2), Paragraph)
                        If before IsNot Nothing AndAlso before.Content.Length = 0 Then section.Blocks.Remove(before)
                    End If
                End If
            Next
            Return doc
        End Function

        Private Shared Function NewParagraph(section As Section, attributes As String) As Paragraph
            Dim par As New Paragraph
            par.ParagraphFormat.LeftIndentation = StyleLength(attributes, "margin-left")
            par.ParagraphFormat.SpecialIndentation = StyleLength(attributes, "text-indent")
            section.Blocks.Add(par)
            Return par
        End Function

        ''' <summary>A length of the style attribute in points (px count 3/4 pt); 0 when absent.</summary>
        Private Shared Function StyleLength(attributes As String, name As String) As Double
            Dim m = Regex.Match(attributes, name & "\s*:\s*(-?[0-9.]+)\s*(pt|px)?", RegexOptions.IgnoreCase)
            If Not m.Success Then Return 0
            Dim value = Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
            Return If(m.Groups(2).Value.ToLowerInvariant = "px", value * 0.75, value)
        End Function

        ''' <summary>An RTF picture of a local PNG or JPEG file the img src names; "" for any other.</summary>
        Private Shared Function Picture(attributes As String) As String
            Dim src = Regex.Match(attributes, "src\s*=\s*[""']([^""']+)[""']", RegexOptions.IgnoreCase).Groups(1).Value
            Try
                Dim uri As Uri = Nothing
                Dim path = If(Uri.TryCreate(src, UriKind.Absolute, uri) AndAlso uri.IsFile, uri.LocalPath, src)
                If path = "" OrElse Not File.Exists(path) Then Return ""
                Dim bytes = File.ReadAllBytes(path)
                Dim kind = If(bytes.Length > 3 AndAlso bytes(0) = &H89 AndAlso bytes(1) = &H50, "\pngblip", If(bytes.Length > 2 AndAlso bytes(0) = &HFF AndAlso bytes(1) = &HD8, "\jpegblip", ""))
                If kind = "" Then Return ""
                Using img = Drawing.Image.FromStream(New MemoryStream(bytes))
                    Return String.Format("{{\pict{0}\picw{1}\pich{2}\picwgoal{3}\pichgoal{4} {5}}}", kind, img.Width, img.Height, img.Width * 15, img.Height * 15, BitConverter.ToString(bytes).Replace("-", ""))
                End Using
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Private Shared Function Escape(text As String, bold As Boolean, italic As Boolean, underline As Boolean) As String
            Dim sb As New StringBuilder("{")
            If bold Then sb.Append("\b")
            If italic Then sb.Append("\i")
            If underline Then sb.Append("\ul")
            If sb.Length > 1 Then sb.Append(" ")
            For Each c In text
                Select Case c
                    Case "\"c, "{"c, "}"c : sb.Append("\"c).Append(c)
                    Case ChrW(160) : sb.Append("\~")
                    Case Else
                        If AscW(c) < 128 Then sb.Append(c) Else sb.Append("\u").Append(CShort(If(AscW(c) > 32767, AscW(c) - 65536, AscW(c)))).Append("?"c)
                End Select
            Next
            Return sb.Append("}").ToString
        End Function

        ''' <summary>
        ''' The options are not read: the document is always written as ASCII RTF, while
        ''' GemBox.Document saves in the format of the options given.
        ''' </summary>
        Public Sub Save(path As String, options As SaveOptions)
            File.WriteAllText(path, ToRtf(), Encoding.ASCII)
        End Sub
        ''' <summary>
        ''' Writes RTF for any options as well, starting at the stream's current position and
        ''' leaving the stream open.
        ''' </summary>
        Public Sub Save(stream As Stream, options As SaveOptions)
            Dim bytes = Encoding.ASCII.GetBytes(ToRtf())
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        Private Function ToRtf() As String
            Dim sb As New StringBuilder("{\rtf1\ansi\ansicpg1252\deff0{\fonttbl{\f0\froman Times New Roman;}}\paperw12240\paperh15840" & vbCrLf)
            Dim twips = Function(points As Double) CInt(Math.Round(points * 20))
            For i = 0 To Sections.Count - 1
                Dim m = Sections(i).PageSetup.PageMargins
                If i > 0 Then sb.Append("\sect")
                sb.AppendFormat("\sectd\margl{0}\margr{1}\margt{2}\margb{3}" & vbCrLf, twips(m.Left), twips(m.Right), twips(m.Top), twips(m.Bottom))
                For Each par In Sections(i).Blocks.OfType(Of Paragraph)
                    sb.AppendFormat("\pard\li{0}\fi{1}\f0\fs24 ", twips(par.ParagraphFormat.LeftIndentation), twips(par.ParagraphFormat.SpecialIndentation))
                    sb.Append(par.Content.ToString).Append("\par" & vbCrLf)
                Next
            Next
            Return sb.Append("}").ToString
        End Function
    End Class
End Namespace
