' Stand-in for the Wiris equation services (com.wiris.editor.services), which are not served: a
' MathML formula is drawn as a PNG image of its text, in reading order, on one line.
Imports System.Drawing
Imports System.Text.RegularExpressions

Namespace com.wiris.editor.services
    Public Class PublicServices
        ''' <summary>The PNG bytes of the formula's text (its mi, mn, mo and mtext elements).</summary>
        Public Function renderPng(mml As String, latex As String, param As Dictionary(Of String, String), outProperties As Dictionary(Of String, String)) As Byte()
            Dim text = String.Concat(Regex.Matches(mml, "<m(?:i|n|o|text)\b[^>]*>([^<]*)</m(?:i|n|o|text)>").Cast(Of Match).Select(Function(m) Net.WebUtility.HtmlDecode(m.Groups(1).Value)))
            If text = "" Then Throw New ArgumentException("The formula has no text to draw.")
            Using font As New Font(FontFamily.GenericSerif, 16), measure As New Bitmap(1, 1), g0 = Graphics.FromImage(measure)
                Dim size = g0.MeasureString(text, font).ToSize
                Using bmp As New Bitmap(size.Width + 4, size.Height + 4), g = Graphics.FromImage(bmp), ms As New IO.MemoryStream
                    g.Clear(Color.White)
                    g.DrawString(text, font, Brushes.Black, 2, 2)
                    bmp.Save(ms, Imaging.ImageFormat.Png)
                    Return ms.ToArray
                End Using
            End Using
        End Function
    End Class
End Namespace
