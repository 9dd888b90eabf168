''' <summary>The program's label (a plain Label).</summary>
Public Class TTLabel
    Inherits Label
End Class

''' <summary>A Panel painted through a back buffer, so that redrawing does not flicker.</summary>
Public Class TTDoubleBufferedPanel
    Inherits Panel
    ''' <summary>
    ''' ResizeRedraw repaints the whole panel on every resize, not only the newly shown strip. The
    ''' back buffer and AllPaintingInWmPaint draw the background and content in one pass off screen.
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
    End Sub
End Class

''' <summary>
''' A panel (a UserControl, as the main window's tabs and the polling choices are held) that takes
''' the focus when clicked and draws a focus rectangle while it has it.
''' </summary>
Public Class SelectablePanel
    Inherits UserControl
    ''' <summary>
    ''' This lets the UserControl take the focus, both by Tab (TabStop) and by Focus().
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.Selectable, True)
        TabStop = True
    End Sub
    ''' <summary>
    ''' Taking the focus before the base raises MouseDown means MouseDown handlers already see the
    ''' panel focused.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        Focus() : MyBase.OnMouseDown(e)
    End Sub
    ''' <summary>
    ''' Repainting on gaining and on losing the focus lets OnPaint add or drop the focus rectangle.
    ''' </summary>
    Protected Overrides Sub OnEnter(e As EventArgs)
        Invalidate() : MyBase.OnEnter(e)
    End Sub
    Protected Overrides Sub OnLeave(e As EventArgs)
        Invalidate() : MyBase.OnLeave(e)
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The rectangle is inset 2 pixels so the dotted outline sits inside the panel's edge.
        If Focused Then ControlPaint.DrawFocusRectangle(e.Graphics, Rectangle.Inflate(ClientRectangle, -2, -2))
    End Sub
End Class

''' <summary>
''' A panel that can draw a rounded border (DrawCustomBorder), fill its rounded area (FillArea),
''' a gloss band over its upper half (DrawGlossGradient) and a "pill": a rounded bar across its
''' top, PillInset from the edges and PillHeight high, holding PillText placed by TextAlign.
''' </summary>
Public Class TTPanel
    Inherits Panel

    ''' <summary>
    ''' These have the same bit values as Common.Corners. OnPaint passes RoundCorners to
    ''' Common.RoundedPath by a plain cast, which holds only while the two enums agree.
    ''' </summary>
    <Flags> Public Enum TTFormCorners
        None = 0 : TopLeft = 1 : TopRight = 2 : BottomLeft = 4 : BottomRight = 8 : All = 15
    End Enum

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property BorderColor As Color = Color.Gray
    Public Property DrawCustomBorder As Boolean
    Public Property DrawPill As Boolean
    Public Property FillArea As Boolean
    Public Property PillFillColor As Color = Color.White
    ''' <summary>
    ''' PillHeight and PillInset are in pixels. The pill's height is not limited by the panel's
    ''' height.
    ''' </summary>
    Public Property PillHeight As Integer = 25
    Public Property PillInset As Integer = 10
    Public Property PillText As String
    Public Property TextAlign As ContentAlignment = ContentAlignment.MiddleLeft
    Public Property DrawGlossGradient As Boolean
    Public Property RoundCorners As TTFormCorners = TTFormCorners.All

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The rectangle is one pixel short on the right and bottom, so the border pen's last
        ' column and row fall inside the panel.
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        ' The radius is fixed at 8, and RoundCorners chooses which corners use it. The same path
        ' is both filled and stroked.
        Using path As Drawing2D.GraphicsPath = Common.RoundedPath(r, 8, CType(RoundCorners, Common.Corners))
            If FillArea Then
                Using b As New SolidBrush(BackColor)
                    g.FillPath(b, path)
                End Using
            End If
            ' The gloss is a plain rectangle over the upper half (Height \ 2), not clipped to the
            ' rounded path, in white with alpha 60 of 255.
            If DrawGlossGradient AndAlso Height > 1 Then
                Using b As New SolidBrush(Color.FromArgb(60, Color.White))
                    g.FillRectangle(b, New Rectangle(0, 0, Width, Height \ 2))
                End Using
            End If
            ' The pill is drawn only when the panel is wider than both insets. Example: Width 200,
            ' PillInset 10 and PillHeight 25 give the rectangle (10,10,179,25); the radius of 12.5
            ' makes d = 25, so both ends are half circles.
            If DrawPill AndAlso Width > 2 * PillInset Then
                Dim pr As New Rectangle(PillInset, PillInset, Width - 2 * PillInset - 1, PillHeight)
                Using pp As Drawing2D.GraphicsPath = Common.RoundedPath(pr, PillHeight / 2.0F, Common.Corners.All), b As New SolidBrush(PillFillColor)
                    g.FillPath(b, pp)
                End Using
                If Not String.IsNullOrEmpty(PillText) Then
                    ' The text rectangle is narrowed by half the pill height on each side (25 \ 2
                    ' = 12) to keep the text off the rounded ends. TextAlign places the text
                    ' through Common.TextFlags.
                    TextRenderer.DrawText(g, PillText, Font, Rectangle.Inflate(pr, -PillHeight \ 2, 0), ForeColor, Common.TextFlags(TextAlign))
                End If
            End If
            ' The border is drawn last, so it lies over the fill, the gloss and the pill.
            If DrawCustomBorder Then
                Using p As New Pen(BorderColor)
                    g.DrawPath(p, path)
                End Using
            End If
        End Using
    End Sub
End Class

''' <summary>
''' A group box drawn by itself: a box (rounded by CornerRadius) in BoxColor or, with
''' DrawGradientBox, a vertical gradient GradientColor1 to GradientColor2, a border of
''' BorderThickness in BorderColor, and its title on TextBackColor, either on the border line
''' (TitleInBorder) or above the box.
''' </summary>
Public Class TTGroupBox
    Inherits GroupBox

    Public Sub New()
        ' UserPaint makes OnPaint draw the whole control instead of the system's group box
        ' drawing.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property BorderColor As Color = Color.Gray
    Public Property TextBackColor As Color = Color.Transparent
    Public Property BorderThickness As Integer = 1
    Public Property BoxColor As Color = Color.Transparent
    Public Property CornerRadius As Integer = 5
    Public Property DrawGradientBox As Boolean
    Public Property GradientColor1 As Color = Color.Empty
    Public Property GradientColor2 As Color = Color.Empty
    Public Property TitleInBorder As Boolean = True

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The parent's background is painted first, so the area outside the rounded box, and a
        ' transparent TextBackColor, show the parent.
        ButtonRenderer.DrawParentBackground(g, ClientRectangle, Me)
        Dim ts As Size = TextRenderer.MeasureText(Text, Font)
        ' With a title on the border line, the box starts at half the text height, so the line
        ' runs through the middle of the text. With a title above the box, it starts below the
        ' text plus 2 pixels, and with no title it starts at 0.
        Dim top As Integer = If(String.IsNullOrEmpty(Text), 0, If(TitleInBorder, ts.Height \ 2, ts.Height + 2))
        ' The pen is centred on the path, so the box is inset by half the thickness: 1 gives 0 and
        ' 3 gives 1. Example: a 100x60 box, thickness 3 and a 16-pixel-high title on the border
        ' give top 8 and the box (1,9,96,48).
        Dim half As Integer = Math.Max(1, BorderThickness) \ 2
        Dim box As New Rectangle(half, top + half, Width - 1 - 2 * half, Height - 1 - top - 2 * half)
        ' A control too small for the title and border skips the box but still draws the title.
        If box.Width > 0 AndAlso box.Height > 0 Then
            Using path As Drawing2D.GraphicsPath = Common.RoundedPath(box, CornerRadius, Common.Corners.All)
                ' The gradient needs both colours set. Otherwise BoxColor fills the box only when
                ' it is not fully transparent.
                If DrawGradientBox AndAlso Not GradientColor1.IsEmpty AndAlso Not GradientColor2.IsEmpty Then
                    Using b As New Drawing2D.LinearGradientBrush(box, GradientColor1, GradientColor2, Drawing2D.LinearGradientMode.Vertical)
                        g.FillPath(b, path)
                    End Using
                ElseIf BoxColor.A > 0 Then
                    Using b As New SolidBrush(BoxColor)
                        g.FillPath(b, path)
                    End Using
                End If
                If BorderThickness > 0 Then
                    Using p As New Pen(BorderColor, BorderThickness)
                        g.DrawPath(p, path)
                    End Using
                End If
            End Using
        End If
        If Not String.IsNullOrEmpty(Text) Then
            ' On the border, the title starts CornerRadius + 6 pixels in, past the rounded corner.
            ' Filling TextBackColor behind it hides the border line under the text.
            Dim tr As New Rectangle(If(TitleInBorder, CornerRadius + 6, 0), 0, ts.Width, ts.Height)
            If TextBackColor.A > 0 Then
                Using b As New SolidBrush(TextBackColor)
                    g.FillRectangle(b, tr)
                End Using
            End If
            ' A disabled group box draws its title in the system grey.
            TextRenderer.DrawText(g, Text, Font, tr, If(Enabled, ForeColor, SystemColors.GrayText))
        End If
    End Sub
End Class

''' <summary>
''' A panel filled with a gradient Color1 to Color2 (GradientMode; with Blend, the BlendFactors
''' at the BlendPositions), or with Color1 when UseGradient is off; corners rounded by Radius; a
''' border of BorderThickness in BorderColor on the BorderEdges (left, top, right, bottom).
''' </summary>
Public Class TTGradientPanel
    Inherits Panel

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property Blend As Boolean
    Public Property BlendFactors As Single() = {0.0F, 1.0F}
    Public Property BlendPositions As Single() = {0.0F, 1.0F}
    Public Property Border As Boolean
    Public Property BorderColor As Color = Color.Gray
    Public Property BorderEdges As Boolean() = {True, True, True, True}
    Public Property BorderThickness As Integer = 1
    Public Property Color1 As Color = Color.White
    Public Property Color2 As Color = Color.LightGray
    Public Property GradientMode As Drawing2D.LinearGradientMode = Drawing2D.LinearGradientMode.Vertical
    Public Property Radius As Integer
    Public Property UseGradient As Boolean = True

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ' The parent's background is painted before any size check, so the area outside the
        ' rounded corners shows the parent.
        ButtonRenderer.DrawParentBackground(g, ClientRectangle, Me)
        ' This stops before LinearGradientBrush, which cannot take an empty rectangle.
        If Width <= 0 OrElse Height <= 0 Then Return
        Dim r As New Rectangle(0, 0, Width, Height)
        ' An empty Color1 or Color2 falls back to BackColor.
        Dim c1 As Color = If(Color1.IsEmpty, BackColor, Color1), c2 As Color = If(Color2.IsEmpty, BackColor, Color2)
        ' A Radius of 0 makes RoundedPath return a plain rectangle, so smoothing is turned on only
        ' for rounded edges.
        If Radius > 0 Then g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Using path As Drawing2D.GraphicsPath = Common.RoundedPath(r, Radius, Common.Corners.All)
            If UseGradient Then
                Using b As New Drawing2D.LinearGradientBrush(r, c1, c2, GradientMode)
                    ' Custom blending is used only when both arrays are present, of equal length
                    ' and at least two entries long. Otherwise the brush keeps its even gradient
                    ' from c1 to c2.
                    If Blend AndAlso BlendFactors IsNot Nothing AndAlso BlendPositions IsNot Nothing AndAlso BlendFactors.Length = BlendPositions.Length AndAlso BlendFactors.Length >= 2 Then
                        b.Blend = New Drawing2D.Blend(BlendFactors.Length) With {.Factors = BlendFactors, .Positions = BlendPositions}
                    End If
                    g.FillPath(b, path)
                End Using
            Else
                Using b As New SolidBrush(c1)
                    g.FillPath(b, path)
                End Using
            End If
        End Using
        If Border AndAlso BorderThickness > 0 Then
            ' A BorderEdges of Nothing counts as all four edges.
            Dim edges As Boolean() = If(BorderEdges, New Boolean() {True, True, True, True})
            Using b As New SolidBrush(BorderColor)
                Dim t As Integer = BorderThickness
                ' The entries are left, top, right and bottom. Each edge is a filled band t pixels
                ' wide along the panel's outer edge, and an array shorter than four skips the
                ' edges it lacks.
                If edges.Length > 0 AndAlso edges(0) Then g.FillRectangle(b, 0, 0, t, Height)
                If edges.Length > 1 AndAlso edges(1) Then g.FillRectangle(b, 0, 0, Width, t)
                If edges.Length > 2 AndAlso edges(2) Then g.FillRectangle(b, Width - t, 0, t, Height)
                If edges.Length > 3 AndAlso edges(3) Then g.FillRectangle(b, 0, Height - t, Width, t)
            End Using
        End If
    End Sub
End Class

''' <summary>
''' A panel with a title bar (the Expanded/CollapsedImage and the Title in TitleFont). Clicking
''' the bar folds the panel to the bar or opens it to ExpandedHeight, and raises ExpandedChanged.
''' </summary>
Public Class TTExpandingPanel
    Inherits Panel

    Public Event ExpandedChanged()
    Private _expanded As Boolean = True
    ''' <summary>
    ''' The height is kept as a Double and rounded by CInt when it is applied as the panel's height.
    ''' </summary>
    Private _expandedHeight As Double = 100
    Private _title As String = ""

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property CollapsedImage As Image
    Public Property ExpandedImage As Image
    Public Property TitleFont As Font = New Font("Segoe UI", 9, FontStyle.Bold)

    Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            _title = value : Invalidate()
        End Set
    End Property

    Public Property ExpandedHeight As Double
        Get
            Return _expandedHeight
        End Get
        Set(value As Double)
            _expandedHeight = value
            ' The value is applied to Height only while the panel is expanded; when folded, it
            ' waits for the next unfold.
            If _expanded Then Height = CInt(value)
        End Set
    End Property

    Public Property Expanded As Boolean
        Get
            Return _expanded
        End Get
        Set(value As Boolean)
            ' Setting the same value does nothing, so ExpandedChanged is raised only on a real
            ' change, after the new height is set.
            If _expanded = value Then Return
            _expanded = value
            Height = If(value, CInt(_expandedHeight), TitleHeight)
            Invalidate()
            RaiseEvent ExpandedChanged()
        End Set
    End Property

    ''' <summary>The height of the title bar: the panel's height when folded.</summary>
    Public ReadOnly Property TitleHeight As Integer
        Get
            ' The bar is as tall as the taller of the title font and the collapsed image, plus 8
            ' pixels: a 15-pixel font and a 16-pixel image give 24. The expanded image does not
            ' count, though it is drawn in the same bar.
            Return Math.Max(TitleFont.Height, If(CollapsedImage IsNot Nothing, CollapsedImage.Height, 0)) + 8
        End Get
    End Property

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        ' Only clicks inside the title bar fold or open the panel. Clicks lower down reach only
        ' the base handler.
        If e.Y < TitleHeight Then Expanded = Not Expanded
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim x As Integer = 4
        Dim img As Image = If(_expanded, ExpandedImage, CollapsedImage)
        If img IsNot Nothing Then
            ' The image is drawn at its own size, centred vertically in the bar, and the title
            ' starts 4 pixels after it.
            e.Graphics.DrawImage(img, x, (TitleHeight - img.Height) \ 2, img.Width, img.Height)
            x += img.Width + 4
        End If
        ' The title is centred vertically in the bar and cut with an ellipsis when it is wider
        ' than the space left.
        TextRenderer.DrawText(e.Graphics, _title, TitleFont, New Rectangle(x, 0, Width - x, TitleHeight), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
    End Sub
End Class
