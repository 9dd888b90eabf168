' The hot-spot editor's canvas: shows the question picture scaled to fit and lets the user draw,
' select, move (mouse or arrow keys), resize (drag the lower right corner) and delete (Delete key)
' the rectangles of one hot-spot area. Coordinates are picture pixels, as the session stores them.
Imports System.Drawing
Imports Turning.TTSessionLibrary

Public Class HSCanvas
    Inherits Panel

    Public Class HoverEventArgs
        Inherits EventArgs
        ''' <summary>The mouse position in picture pixels.</summary>
        Public ReadOnly point As PointF
        Public Sub New(p As PointF)
            point = p
        End Sub
    End Class

    Public Event Hover(sender As Object, e As HoverEventArgs)

    Private Const GRIP As Integer = 8
    Private _areas As New HotSpotGroup()
    Private _image As Image
    Private _shown As Image
    Private _selected As HotSpotRectangle
    Private _dragStart As Point
    Private _dragRect As Rectangle
    Private _resizing As Boolean

    Public Sub New()
        DoubleBuffered = True
    End Sub

    ''' <summary>The area being edited; Nothing clears it to an empty area.</summary>
    Public Property Areas As HotSpotGroup
        Get
            Return _areas
        End Get
        Set(value As HotSpotGroup)
            _areas = If(value, New HotSpotGroup())
            _selected = Nothing
            Invalidate()
        End Set
    End Property

    ''' <summary>The question picture (without any result overlay).</summary>
    Public ReadOnly Property HotSpotImage As Image
        Get
            Return _image
        End Get
    End Property

    Public Sub LoadData(image As Image, area As HotSpotGroup)
        _image = image
        _shown = image
        Areas = area
    End Sub

    ''' <summary>Shows another picture of the same size (e.g. the picture with responses drawn on it).</summary>
    Public Sub UpdateImage(image As Image)
        _shown = image
        Invalidate()
    End Sub

    ''' <summary>Adds a rectangle a quarter of the picture's size in its middle and selects it.</summary>
    Public Sub InsertArea()
        Dim size = If(_image Is Nothing, New Size(100, 100), _image.Size)
        Dim r As New HotSpotRectangle With {.rectangle = New Rectangle(size.Width * 3 \ 8, size.Height * 3 \ 8, Math.Max(1, size.Width \ 4), Math.Max(1, size.Height \ 4))}
        _areas.Shapes.Add(r)
        _selected = r
        Invalidate()
    End Sub

    ''' <summary>Delete removes the selected rectangle, the arrow keys move it (1 pixel, 10 with Shift,
    ''' Ctrl grows or shrinks it instead). Returns True when the key was used.</summary>
    Public Function HandleKeyDown(sender As Object, key As Keys, shift As Boolean, ctrl As Boolean, alt As Boolean) As Boolean
        If _selected Is Nothing OrElse alt Then Return False
        Dim r = _selected.rectangle
        Dim d = If(shift, 10, 1), dx = 0, dy = 0
        Select Case key
            Case Keys.Delete
                _areas.Shapes.Remove(_selected)
                _selected = Nothing
                Invalidate()
                Return True
            Case Keys.Left : dx = -d
            Case Keys.Right : dx = d
            Case Keys.Up : dy = -d
            Case Keys.Down : dy = d
            Case Else : Return False
        End Select
        MoveSelected(r, dx, dy, ctrl)
        Return True
    End Function

    ' Moves the selected rectangle from r, or (resize) moves its lower right corner.
    Private Sub MoveSelected(r As Rectangle, dx As Integer, dy As Integer, resize As Boolean)
        If resize Then
            r.Width = Math.Max(1, r.Width + dx) : r.Height = Math.Max(1, r.Height + dy)
        Else
            r.Offset(dx, dy)
        End If
        _selected.rectangle = r
        Invalidate()
    End Sub

    ' Picture placement: scaled to fit the client area, centred.
    Private Function ImageBounds() As RectangleF
        If _image Is Nothing Then Return RectangleF.Empty
        Dim s = Math.Min(ClientSize.Width / _image.Width, ClientSize.Height / _image.Height)
        Dim w = CSng(_image.Width * s), h = CSng(_image.Height * s)
        Return New RectangleF((ClientSize.Width - w) / 2, (ClientSize.Height - h) / 2, w, h)
    End Function

    Private Function ToImage(p As Point) As PointF
        Dim b = ImageBounds()
        If b.Width <= 0 Then Return PointF.Empty
        Return New PointF((p.X - b.X) * _image.Width / b.Width, (p.Y - b.Y) * _image.Height / b.Height)
    End Function

    Private Function ToScreen(r As Rectangle) As RectangleF
        Dim b = ImageBounds(), s = b.Width / _image.Width
        Return New RectangleF(b.X + r.X * s, b.Y + r.Y * s, r.Width * s, r.Height * s)
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _image Is Nothing Then Return
        e.Graphics.DrawImage(If(_shown, _image), ImageBounds())
        Using fill As New SolidBrush(Color.FromArgb(70, Color.LimeGreen)), pen As New Pen(Color.Green, 2), sel As New Pen(Color.Orange, 2)
            For Each r In _areas.Shapes.OfType(Of HotSpotRectangle)()
                Dim sr = ToScreen(r.rectangle)
                e.Graphics.FillRectangle(fill, sr)
                e.Graphics.DrawRectangle(If(r Is _selected, sel, pen), sr.X, sr.Y, sr.Width, sr.Height)
                If r Is _selected Then e.Graphics.FillRectangle(Brushes.Orange, sr.Right - GRIP \ 2, sr.Bottom - GRIP \ 2, CSng(GRIP), CSng(GRIP))
            Next
        End Using
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Focus()
        If _image Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
        Dim p = ToImage(e.Location)
        _resizing = False
        If _selected IsNot Nothing Then
            Dim sr = ToScreen(_selected.rectangle)
            _resizing = Math.Abs(e.X - sr.Right) <= GRIP AndAlso Math.Abs(e.Y - sr.Bottom) <= GRIP
        End If
        If Not _resizing Then
            _selected = _areas.Shapes.OfType(Of HotSpotRectangle)().LastOrDefault(Function(r) r.rectangle.Contains(Point.Round(p)))
        End If
        If _selected IsNot Nothing Then _dragStart = Point.Round(p) : _dragRect = _selected.rectangle
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _image Is Nothing Then Return
        Dim p = ToImage(e.Location)
        If e.Button = MouseButtons.Left AndAlso _selected IsNot Nothing Then
            MoveSelected(_dragRect, CInt(p.X) - _dragStart.X, CInt(p.Y) - _dragStart.Y, _resizing)
        End If
        RaiseEvent Hover(Me, New HoverEventArgs(p))
    End Sub
End Class
