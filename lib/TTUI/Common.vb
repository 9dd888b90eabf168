''' <summary>Enums shared by the TTUI controls and their callers.</summary>
Public NotInheritable Class Common

    ''' <summary>The colour a control's image is drawn in. Spellings of one meaning share a value.</summary>
    Public Enum DefaultImageColor
        ' the image as it is
        None = 0 : NoColor = 0 : Color = 0 : Colorized = 0 : Default_Color = 0 : Normal = 0 : Transparent = 0
        ''' <summary>
        ''' Every spelling on this line and the one above has the value 0. DrawImage draws these
        ''' images unchanged, except that a disabled control still gets the greyed, faded form.
        ''' </summary>
        Image1 = 0 : ImageColor1 = 0 : [Default] = 0 : DefaultButton = 0 : UseTPDefault = 0 : Themed = 0 : AppStyle = 0
        ToolBarActionButtons = 0
        ''' <summary>
        ''' DrawImage chooses its colour or matrix by the value, not the name, so all the names on
        ''' one line draw alike.
        ''' </summary>
        Black = 1 : Dark = 1 : Mono = 1
        Blue = 2
        White = 5
        ''' <summary>
        ''' Every name with the value 3 goes to DrawImage's grayscale branch. The image keeps its
        ''' full alpha unless the control is disabled.
        ''' </summary>
        Gray = 3 : Grey = 3 : GrayScale = 3 : Color_Grey = 3 : Silver = 3 : Neutral = 3 : GraySoft = 3 : Light = 3
        DarkGray = 4
        ''' <summary>
        ''' Green draws in Teal, because it shares the value 6.
        ''' </summary>
        Teal = 6 : TPTeal = 6 : Green = 6
        ' black or white, whichever stands out on the control's background
        Auto = 7 : AutoDetect = 7 : Automatic = 7
        ' blue, or white on a dark background
        BlueOrWhite = 9
        ' the image's colours inverted
        Negative = 10
        ' the control's ForeColor
        TextColor = 8
    End Enum

    ''' <summary>Whether a button draws the arrow of its drop-down menu.</summary>
    Public Enum MenuArrow
        None = 0 : DoNotDisplay = 0 : [False] = 0 : Hide = 0 : NoArrow = 0 : off = 0
        Down = 1 : Bottom = 1 : DownArrow = 1 : Dropdown = 1 : Show = 1 : ShowDownArrow = 1 : Visible = 1 : Normal = 1 : All = 1
    End Enum

    ''' <summary>Which corners are rounded.</summary>
    <Flags> Public Enum Corners
        ''' <summary>
        ''' Each corner is a single bit, so corners combine with Or. All is 1+2+4+8 = 15, and
        ''' RoundedPath tests each bit with And.
        ''' </summary>
        None = 0 : TopLeft = 1 : TopRight = 2 : BottomLeft = 4 : BottomRight = 8 : All = 15
    End Enum

    ''' <summary>
    ''' The constructor is private, so the class is never created; it only holds the enums and the
    ''' Friend shared helpers.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>A rounded rectangle path; only the corners named are rounded.</summary>
    Friend Shared Function RoundedPath(r As Rectangle, radius As Single, corners As Corners) As Drawing2D.GraphicsPath
        Dim p As New Drawing2D.GraphicsPath()
        ' The arc box's side d is twice the radius, but no larger than the shorter side of the
        ' rectangle. For a 100x20 rectangle, radius 8 gives 16 and radius 20 gives 20, so the ends
        ' become half circles.
        Dim d As Single = Math.Min(radius * 2, Math.Min(r.Width, r.Height))
        ' A zero or negative radius, an empty rectangle or no rounded corner gives a plain
        ' rectangle path.
        If d <= 0 OrElse corners = Corners.None Then p.AddRectangle(r) : Return p
        ' Corners are added clockwise from the top left, with arcs starting at 180, 270, 0 and 90
        ' degrees. A square corner is a zero-length line at the corner point, which puts that
        ' point into the figure so the edges meet there.
        If (corners And Corners.TopLeft) <> 0 Then p.AddArc(r.X, r.Y, d, d, 180, 90) Else p.AddLine(r.X, r.Y, r.X, r.Y)
        If (corners And Corners.TopRight) <> 0 Then p.AddArc(r.Right - d, r.Y, d, d, 270, 90) Else p.AddLine(r.Right, r.Y, r.Right, r.Y)
        If (corners And Corners.BottomRight) <> 0 Then p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90) Else p.AddLine(r.Right, r.Bottom, r.Right, r.Bottom)
        If (corners And Corners.BottomLeft) <> 0 Then p.AddArc(r.X, r.Bottom - d, d, d, 90, 90) Else p.AddLine(r.X, r.Bottom, r.X, r.Bottom)
        ' Closing the figure joins the bottom-left corner back to the top-left one, which draws
        ' the left edge.
        p.CloseFigure()
        Return p
    End Function

    ''' <summary>Draws an image recoloured as DefaultImageColor says (background decides Auto).</summary>
    Friend Shared Sub DrawImage(g As Graphics, img As Image, dest As Rectangle, mode As DefaultImageColor, foreColor As Drawing.Color, backColor As Drawing.Color, enabled As Boolean)
        ' There is nothing to draw when the image is missing.
        If img Is Nothing Then Return
        ' Empty marks the modes that do not paint one colour: None and its spellings, Gray and
        ' Negative.
        Dim target As Drawing.Color = Drawing.Color.Empty
        Select Case mode
            Case DefaultImageColor.Black : target = Drawing.Color.Black
            Case DefaultImageColor.White : target = Drawing.Color.White
            Case DefaultImageColor.DarkGray : target = Drawing.Color.DimGray
            Case DefaultImageColor.Blue : target = Drawing.Color.FromArgb(43, 91, 127)
            Case DefaultImageColor.Teal : target = Drawing.Color.Teal
            ' Auto and BlueOrWhite choose their colour from the background at each draw, through
            ' TTStyle.IsDarkBackground.
            Case DefaultImageColor.Auto : target = If(TTStyle.IsDarkBackground(backColor), Drawing.Color.White, Drawing.Color.Black)
            Case DefaultImageColor.TextColor : target = foreColor
            Case DefaultImageColor.BlueOrWhite : target = If(TTStyle.IsDarkBackground(backColor), Drawing.Color.White, Drawing.Color.FromArgb(43, 91, 127))
        End Select
        Dim m As Imaging.ColorMatrix = Nothing
        If Not target.IsEmpty Then
            ' This matrix drops the pixel's own red, green and blue, adds the target's in the last
            ' row and keeps alpha, so every visible pixel becomes the target colour with its own
            ' transparency. Because this branch comes first, a disabled control is not greyed in
            ' these modes.
            m = New Imaging.ColorMatrix(New Single()() {
                New Single() {0, 0, 0, 0, 0}, New Single() {0, 0, 0, 0, 0}, New Single() {0, 0, 0, 0, 0},
                New Single() {0, 0, 0, 1, 0}, New Single() {target.R / 255.0F, target.G / 255.0F, target.B / 255.0F, 0, 1}})
        ElseIf mode = DefaultImageColor.Negative Then
            ' Each channel becomes 1 minus itself (c times -1, plus 1) and alpha is kept, so white
            ' turns black. A disabled image in this mode is not greyed.
            m = New Imaging.ColorMatrix(New Single()() {
                New Single() {-1, 0, 0, 0, 0}, New Single() {0, -1, 0, 0, 0}, New Single() {0, 0, -1, 0, 0},
                New Single() {0, 0, 0, 1, 0}, New Single() {1, 1, 1, 0, 1}})
        ElseIf mode = DefaultImageColor.Gray OrElse Not enabled Then
            ' Each output channel is 0.3 R + 0.59 G + 0.11 B; the weights sum to 1, so white stays
            ' white. A disabled control also halves alpha, so its image is both grey and faded.
            m = New Imaging.ColorMatrix(New Single()() {
                New Single() {0.3F, 0.3F, 0.3F, 0, 0}, New Single() {0.59F, 0.59F, 0.59F, 0, 0}, New Single() {0.11F, 0.11F, 0.11F, 0, 0},
                New Single() {0, 0, 0, If(enabled, 1.0F, 0.5F), 0}, New Single() {0, 0, 0, 0, 1}})
        End If
        ' With no matrix, the image is just scaled into dest.
        If m Is Nothing Then g.DrawImage(img, dest) : Return
        Using ia As New Imaging.ImageAttributes()
            ia.SetColorMatrix(m)
            ' The whole image, measured in pixels, is the source, scaled into dest through the
            ' matrix.
            g.DrawImage(img, dest, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
        End Using
    End Sub

    ''' <summary>Where an item of the given size sits in a rectangle for a ContentAlignment.</summary>
    Friend Shared Function Align(outer As Rectangle, size As Size, a As ContentAlignment) As Rectangle
        Dim x As Integer = outer.X, y As Integer = outer.Y
        ' ContentAlignment values are single bits, so each mask picks a column or a row. Left and
        ' top need no test, because x and y start at outer's corner. Example: outer
        ' (10,10,100,40), size 20x10 and MiddleCenter give x = 10+80\2 = 50 and y = 10+30\2 = 25.
        ' A size larger than outer gives a position before outer's edge.
        If (a And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then x = outer.X + (outer.Width - size.Width) \ 2
        If (a And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then x = outer.Right - size.Width
        If (a And (ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight)) <> 0 Then y = outer.Y + (outer.Height - size.Height) \ 2
        If (a And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then y = outer.Bottom - size.Height
        Return New Rectangle(New Point(x, y), size)
    End Function

    ''' <summary>
    ''' Maps a ContentAlignment to TextRenderer flags the same way Align places an item. Left and
    ''' Top are the zero flags, so they need no test. Every result wraps at words and ends with an
    ''' ellipsis when the text overflows.
    ''' </summary>
    Friend Shared Function TextFlags(a As ContentAlignment) As TextFormatFlags
        Dim f As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis
        If (a And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then f = f Or TextFormatFlags.HorizontalCenter
        If (a And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then f = f Or TextFormatFlags.Right
        If (a And (ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight)) <> 0 Then f = f Or TextFormatFlags.VerticalCenter
        If (a And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then f = f Or TextFormatFlags.Bottom
        Return f
    End Function
End Class
