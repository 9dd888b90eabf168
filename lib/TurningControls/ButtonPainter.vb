Imports System.Drawing.Drawing2D

''' <summary>Draws the company button styles for StandardButton, ToggleButton and StandardRadioButton.</summary>
Friend Module ButtonPainter
    ''' <summary>
    ''' These styles draw an image centred with no text. The enum alias Image has the same value as
    ''' ImageOnly.
    ''' </summary>
    Friend Function IsImageStyle(style As TurningButtonStyle) As Boolean
        Return style = TurningButtonStyle.ImageOnly OrElse style = TurningButtonStyle.ImageButton OrElse style = TurningButtonStyle.ImageHamburger
    End Function

    ''' <summary>Fill, border and text colours of a style in a state. on = pressed, checked or selected.</summary>
    Friend Sub StyleColors(style As TurningButtonStyle, state As StandardButton.ImageState, isOn As Boolean, hoverColor As Color, foreColor As Color,
                           ByRef fill As Color, ByRef border As Color, ByRef text As Color)
        ' The base colours come from the style alone. The on, hover and disabled rules below may
        ' then replace them.
        Select Case style
            Case TurningButtonStyle.Standard, TurningButtonStyle.Colored, TurningButtonStyle.NewAppButtonStyle, TurningButtonStyle.ThemeUI
                fill = Branding.Primary : border = Branding.Primary : text = Color.White
            Case TurningButtonStyle.DarkBackground
                fill = Branding.DeepGrey : border = Color.White : text = Color.White
            Case TurningButtonStyle.Glass, TurningButtonStyle.Silver
                fill = Branding.LightGrey : border = Color.Silver : text = Branding.DeepGrey
            Case TurningButtonStyle.Secondary, TurningButtonStyle.Alternate, TurningButtonStyle.Outline, TurningButtonStyle.SquareOutline, TurningButtonStyle.GhostGreen
                fill = Color.White : border = Branding.Primary : text = Branding.Primary
            Case TurningButtonStyle.GreenText
                fill = Color.Transparent : border = Color.Transparent : text = Branding.Primary
            Case Else ' Tertiary, Flat, TextOnly, Transparent, HoverFill, LightHover, Labeled and the image styles
                fill = Color.Transparent : border = Color.Transparent : text = foreColor
        End Select
        ' On wins over hover: a pressed ToggleButton or a checked StandardRadioButton is drawn
        ' Primary with white text even under the mouse.
        If isOn Then
            fill = Branding.Primary : border = Branding.Primary : text = Color.White
        ElseIf state = StandardButton.ImageState.Hover OrElse state = StandardButton.ImageState.Pressed Then
            If hoverColor.IsEmpty Then
                ' With no custom hover colour, a Primary fill lightens to MediumPrimary. Any other
                ' fill, transparent or white included, becomes LightPrimary; for example,
                ' Secondary hovers as LightPrimary with Primary text.
                fill = If(fill = Branding.Primary, Branding.MediumPrimary, Branding.LightPrimary)
            Else
                ' A custom hover colour always brings white text, whatever the style's own text
                ' colour.
                fill = hoverColor : text = Color.White
            End If
        End If
        ' Disabled is applied last, so it overrides on and hover for the text. A disabled on
        ' button gets a LightGrey fill but keeps its Primary border.
        If state = StandardButton.ImageState.Disabled Then
            text = Color.Gray
            If fill <> Color.Transparent Then fill = Branding.LightGrey
        End If
    End Sub

    Friend Function RoundedPath(r As Rectangle, radius As Integer, corners As Corners, square As Boolean) As GraphicsPath
        Dim p As New GraphicsPath
        ' d is the arc diameter, clamped to the shorter side so opposite arcs cannot cross. For
        ' example, radius 4 on a 30 by 6 rectangle gives d = 6.
        Dim d As Integer = Math.Min(radius * 2, Math.Min(r.Width, r.Height))
        ' Corners.None rounds both sides, Left only the left and Right only the right. With square
        ' set, or d = 0, the path is a plain rectangle.
        Dim roundLeft As Boolean = Not square AndAlso d > 0 AndAlso corners <> Corners.Right
        Dim roundRight As Boolean = Not square AndAlso d > 0 AndAlso corners <> Corners.Left
        ' A square corner adds a zero-length line so the path still passes through that corner
        ' point. The figure runs top-left, top-right, bottom-right, bottom-left, and CloseFigure
        ' joins the last point to the first.
        If roundLeft Then p.AddArc(r.X, r.Y, d, d, 180, 90) Else p.AddLine(r.X, r.Y, r.X, r.Y)
        If roundRight Then
            p.AddArc(r.Right - d, r.Y, d, d, 270, 90) : p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
        Else
            p.AddLine(r.Right, r.Y, r.Right, r.Bottom)
        End If
        If roundLeft Then p.AddArc(r.X, r.Bottom - d, d, d, 90, 90) Else p.AddLine(r.X, r.Bottom, r.X, r.Bottom)
        p.CloseFigure()
        Return p
    End Function

    ''' <summary>Paints a whole button face: background, border, icon and text as the style lays them out.</summary>
    Friend Sub Paint(c As ButtonBase, g As Graphics, style As TurningButtonStyle, state As StandardButton.ImageState, isOn As Boolean,
                     icon As TurningIcon.TurningIconEnum, hoverColor As Color, corners As Corners, showFocus As Boolean)
        ' Clearing to the parent's colour makes the corners outside the rounded path match the
        ' parent. A parent colour with alpha below 255 falls back to SystemColors.Control.
        Dim parentBack As Color = If(c.Parent IsNot Nothing, c.Parent.BackColor, SystemColors.Control)
        g.Clear(If(parentBack.A = 255, parentBack, SystemColors.Control))
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim fill, border, text As Color
        StyleColors(style, state, isOn, hoverColor, c.ForeColor, fill, border, text)
        Dim r As New Rectangle(0, 0, c.Width - 1, c.Height - 1)
        ' The corner radius is 4 px; SquareOutline and Flat are drawn square.
        Using path As GraphicsPath = RoundedPath(r, 4, corners, style = TurningButtonStyle.SquareOutline OrElse style = TurningButtonStyle.Flat)
            ' An alpha of zero (the Transparent fills and borders) skips the fill or border
            ' entirely.
            If fill.A > 0 Then
                If style = TurningButtonStyle.Glass AndAlso r.Height > 0 Then
                    ' Glass fades vertically from white at the top to the fill colour at the
                    ' bottom. The height check is there because LinearGradientBrush rejects an
                    ' empty rectangle.
                    Using b As New LinearGradientBrush(r, Color.White, fill, LinearGradientMode.Vertical) : g.FillPath(b, path) : End Using
                Else
                    Using b As New SolidBrush(fill) : g.FillPath(b, path) : End Using
                End If
            End If
            If border.A > 0 Then Using pen As New Pen(border) : g.DrawPath(pen, path) : End Using
        End Using
        Dim img As Image = TurningIcon.getIcon(icon, g.DpiX / 96.0F)
        ' On a filled, white-text face, the icon is moved halfway to white so it stands out
        ' against the fill.
        If img IsNot Nothing AndAlso (isOn OrElse text = Color.White) Then img = LightenImage(img)
        Dim textRect As Rectangle = Rectangle.Inflate(r, -4, -2)
        If img IsNot Nothing Then
            ' For the image styles, or when there is no text, the icon is centred alone. An empty
            ' textRect then suppresses the text.
            If IsImageStyle(style) OrElse String.IsNullOrEmpty(c.Text) Then
                g.DrawImage(img, (c.Width - img.Width) \ 2, (c.Height - img.Height) \ 2)
                textRect = Rectangle.Empty
            ElseIf style = TurningButtonStyle.Labeled Then
                g.DrawImage(img, (c.Width - img.Width) \ 2, 4)
                ' Labeled puts the icon at the top and the text below it. On a 40 px high button
                ' with a 16 px icon, textRect.Bottom is 37, so the text box starts at y 20 and is
                ' 17 px high.
                textRect = New Rectangle(textRect.X, 4 + img.Height, textRect.Width, Math.Max(0, textRect.Bottom - 4 - img.Height))
            Else
                g.DrawImage(img, textRect.X, (c.Height - img.Height) \ 2)
                ' Otherwise the icon sits at the left of the text area, and the text moves right
                ' by the icon width plus 4 px.
                textRect = New Rectangle(textRect.X + img.Width + 4, textRect.Y, Math.Max(0, textRect.Width - img.Width - 4), textRect.Height)
            End If
        ElseIf IsImageStyle(style) AndAlso c.Image IsNot Nothing Then
            g.DrawImage(c.Image, (c.Width - c.Image.Width) \ 2, (c.Height - c.Image.Height) \ 2)
            textRect = Rectangle.Empty
        End If
        If Not textRect.IsEmpty AndAlso Not String.IsNullOrEmpty(c.Text) Then
            ' DrawString shows "&&" literally, so it is shown as one "&": "A && B" appears as "A &
            ' B".
            Using b As New SolidBrush(text) : g.DrawString(c.Text.Replace("&&", "&"), c.Font, b, textRect, Branding.ImageButtonStringFormat) : End Using
        End If
        ' The focus rectangle is drawn 2 px inside the border.
        If showFocus Then ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(r, -2, -2))
    End Sub
End Module
