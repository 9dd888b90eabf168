''' <summary>A LinkLabel that opens its link text (when it is an address) on a click nobody handles.</summary>
Public Class MyLinkLabel
    Inherits LinkLabel
    Protected Overrides Sub OnLinkClicked(e As LinkLabelLinkClickedEventArgs)
        MyBase.OnLinkClicked(e)
        Dim target As String = If(e.Link IsNot Nothing AndAlso e.Link.LinkData IsNot Nothing, e.Link.LinkData.ToString(), "")
        If target.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then Process.Start(target)
    End Sub
End Class

''' <summary>A button that never takes the focus (clicking it leaves the focus where it was).</summary>
Public Class NoFocusButton
    Inherits Button
    Public Sub New()
        SetStyle(ControlStyles.Selectable, False)
    End Sub
    Protected Overrides ReadOnly Property ShowFocusCues As Boolean
        Get
            Return False
        End Get
    End Property
End Class

''' <summary>The program's browser (a WebBrowser that does not show script errors).</summary>
Public Class TTBrowser
    Inherits WebBrowser
    Public Sub New()
        ScriptErrorsSuppressed = True
    End Sub
End Class

''' <summary>
''' A label whose text is a format with values: DisplayString fills {1}, {2}, ... with the values
''' in order, and the label draws the values in bold and the rest of the text plain.
''' </summary>
Public Class TTSplitLabel
    Inherits Label

    Private _parts As New List(Of KeyValuePair(Of String, Boolean))

    Public Sub DisplayString(format As String, ParamArray values() As Object)
        _parts.Clear()
        Dim rx As New Text.RegularExpressions.Regex("\{(\d+)\}")
        Dim pos As Integer = 0
        For Each m As Text.RegularExpressions.Match In rx.Matches(If(format, ""))
            If m.Index > pos Then _parts.Add(New KeyValuePair(Of String, Boolean)(format.Substring(pos, m.Index - pos), False))
            Dim i As Integer = CInt(m.Groups(1).Value)
            _parts.Add(New KeyValuePair(Of String, Boolean)(If(i >= 1 AndAlso i <= values.Length AndAlso values(i - 1) IsNot Nothing, values(i - 1).ToString(), ""), True))
            pos = m.Index + m.Length
        Next
        If pos < If(format, "").Length Then _parts.Add(New KeyValuePair(Of String, Boolean)(format.Substring(pos), False))
        Text = String.Concat(_parts.Select(Function(p) p.Key))
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        If _parts.Count = 0 OrElse String.Concat(_parts.Select(Function(p) p.Key)) <> Text Then MyBase.OnPaint(e) : Return
        Dim x As Single = Padding.Left
        Using bold As New Font(Font, FontStyle.Bold), fmt As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat), b As New SolidBrush(ForeColor)
            fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            For Each p In _parts
                Dim f As Font = If(p.Value, bold, Font)
                Dim sz As SizeF = e.Graphics.MeasureString(p.Key, f, New PointF(x, 0), fmt)
                e.Graphics.DrawString(p.Key, f, b, x, (Height - sz.Height) / 2, fmt)
                x += sz.Width
            Next
        End Using
    End Sub
End Class

''' <summary>A TabControl painted through a back buffer.</summary>
Public Class TTDoubleBufferedTabControl
    Inherits TabControl
    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub
End Class

''' <summary>
''' A tab page that swaps its form without flicker: TakePicture keeps a picture of what it shows,
''' drawn as its background until the next form is added. With Removal set, the forms taken off
''' the page are dropped (disposed) rather than kept for later.
''' </summary>
Public Class TTDoubleBufferedTabPage
    Inherits TabPage

    Public Property Removal As Boolean

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Public Sub TakePicture()
        If Width <= 0 OrElse Height <= 0 Then Return
        Dim bmp As New Bitmap(Width, Height)
        DrawToBitmap(bmp, New Rectangle(0, 0, Width, Height))
        BackgroundImage = bmp
    End Sub

    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        Dim old As Image = BackgroundImage
        BackgroundImage = Nothing
        If old IsNot Nothing Then old.Dispose()
        Removal = False
    End Sub

    Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
        MyBase.OnControlRemoved(e)
        If Removal AndAlso TypeOf e.Control Is Form Then e.Control.Dispose()
    End Sub
End Class
