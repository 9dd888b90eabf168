''' <summary>
''' The program's button, drawn by itself: rounded corners, a hover highlight, an image recoloured
''' as DefaultImageColor says, an optional drop-down menu with its arrow, toggling, or a plain
''' hyperlink look.
''' </summary>
Public Class TTButton
    Inherits Button

    Private _hover As Boolean
    Private _selected As Boolean
    Private _buttonText As String
    Private _toolTip As String
    Private _tip As ToolTip

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>Drawn in the highlight colour as the chosen one (a toggled or current button).</summary>
    Public Property Selected As Boolean
        Get
            Return _selected
        End Get
        Set(value As Boolean)
            _selected = value : Invalidate()
        End Set
    End Property
    ''' <summary>A click opens this menu under the button instead of raising Click.</summary>
    Public Property DropDownContextMenuStrip As ContextMenuStrip
    ''' <summary>Drawn as underlined link text with no background.</summary>
    Public Property AsHyperlink As Boolean
    ''' <summary>The image is recoloured as DefaultImageColor says.</summary>
    Public Property AutoAdjustImageColor As Boolean = True
    Public Property DefaultImageColor As Common.DefaultImageColor = Common.DefaultImageColor.None
    ''' <summary>A focus rectangle is drawn while the button has the focus.</summary>
    Public Property ShowFocus As Boolean = True
    ''' <summary>A click flips Selected.</summary>
    Public Property Toggleable As Boolean
    ''' <summary>Flat, square look in the highlight colour when hovered.</summary>
    Public Property UseTPStyle As Boolean
    ''' <summary>Opacity of the background, 0 to 255.</summary>
    Public Property ButtonAlpha As Integer = 255
    Public Property CornerRadius As Single = 3
    ''' <summary>The BackColor is painted even where the look would draw its own.</summary>
    Public Property DrawBGColor As Boolean
    Public Property HighlightColor As Color = Color.FromArgb(220, 232, 242)
    ''' <summary>A dark background with white text and image.</summary>
    Public Property UseDarkStyle As Boolean
    Public Property BorderColor As Color = Color.Gray
    ''' <summary>Hovering draws the highlight colour.</summary>
    Public Property Highlight As Boolean = True
    Public Property AntiAlias As Boolean
    Public Property DisplayMenuArrow As Common.MenuArrow = Common.MenuArrow.None
    Public Property ShowBorder As Boolean = True
    Public Property RoundCorners As Common.Corners = Common.Corners.All
    ''' <summary>Keeps this button's own look when TTStyle.IsNewUI is on.</summary>
    Public Property IgnoreNewStyle As Boolean

    ''' <summary>The text shown; the Text when not set.</summary>
    Public Property ButtonText As String
        Get
            Return If(String.IsNullOrEmpty(_buttonText), Text, _buttonText)
        End Get
        Set(value As String)
            _buttonText = value : Invalidate()
        End Set
    End Property

    Public Property ToolTip As String
        Get
            Return _toolTip
        End Get
        Set(value As String)
            _toolTip = value
            If _tip Is Nothing Then _tip = New ToolTip()
            _tip.SetToolTip(Me, value)
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        _hover = True : Invalidate() : MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        _hover = False : Invalidate() : MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        If Toggleable Then Selected = Not Selected
        If DropDownContextMenuStrip IsNot Nothing Then
            DropDownContextMenuStrip.Show(Me, New Point(0, Height))
            Return
        End If
        MyBase.OnClick(e)
    End Sub

    Private ReadOnly Property NewLook As Boolean
        Get
            Return TTStyle.IsNewUI AndAlso Not IgnoreNewStyle
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        If AntiAlias OrElse NewLook Then g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim parentBack As Color = If(Parent IsNot Nothing, Parent.BackColor, SystemColors.Control)
        ButtonRenderer.DrawParentBackground(g, ClientRectangle, Me)
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        Dim fore As Color = ForeColor
        Dim back As Color
        If AsHyperlink Then
            back = parentBack
        ElseIf UseDarkStyle Then
            back = Color.FromArgb(64, 64, 64) : fore = Color.White
        ElseIf NewLook AndAlso Not DrawBGColor Then
            back = TTStyle.NewBackColor
        Else
            back = BackColor
        End If
        If Not AsHyperlink AndAlso Enabled AndAlso (_selected OrElse (_hover AndAlso Highlight)) Then back = HighlightColor
        Dim corners As Common.Corners = If(UseTPStyle, Common.Corners.None, RoundCorners)
        If Not AsHyperlink Then
            Using path As Drawing2D.GraphicsPath = Common.RoundedPath(r, CornerRadius, corners)
                Using b As New SolidBrush(Color.FromArgb(Math.Max(0, Math.Min(255, ButtonAlpha)), back))
                    g.FillPath(b, path)
                End Using
                If ShowBorder AndAlso Not UseTPStyle Then
                    Using p As New Pen(If(NewLook, TTStyle.NewAccentColor, BorderColor))
                        g.DrawPath(p, path)
                    End Using
                End If
            End Using
        End If
        Dim content As Rectangle = Rectangle.Inflate(ClientRectangle, -Padding.Left - 3, -Padding.Top - 2)
        If DisplayMenuArrow <> Common.MenuArrow.None Then
            Dim ax As Integer = Width - 12, ay As Integer = Height \ 2 - 2
            Using b As New SolidBrush(fore)
                g.FillPolygon(b, New Point() {New Point(ax, ay), New Point(ax + 7, ay), New Point(ax + 3, ay + 4)})
            End Using
            content.Width -= 12
        End If
        Dim textRect As Rectangle = content
        If Image IsNot Nothing Then
            Dim ir As Rectangle = Common.Align(content, Image.Size, ImageAlign)
            Dim mode As Common.DefaultImageColor = If(AutoAdjustImageColor, DefaultImageColor, Common.DefaultImageColor.None)
            If UseDarkStyle AndAlso AutoAdjustImageColor Then mode = Common.DefaultImageColor.White
            Common.DrawImage(g, Image, ir, mode, fore, back, Enabled)
            Select Case TextImageRelation
                Case TextImageRelation.ImageBeforeText : textRect = Rectangle.FromLTRB(ir.Right + 2, content.Top, content.Right, content.Bottom)
                Case TextImageRelation.TextBeforeImage : textRect = Rectangle.FromLTRB(content.Left, content.Top, ir.Left - 2, content.Bottom)
                Case TextImageRelation.ImageAboveText : textRect = Rectangle.FromLTRB(content.Left, ir.Bottom, content.Right, content.Bottom)
                Case TextImageRelation.TextAboveImage : textRect = Rectangle.FromLTRB(content.Left, content.Top, content.Right, ir.Top)
            End Select
        End If
        Dim f As Font = Font
        If AsHyperlink AndAlso _hover Then f = New Font(Font, Font.Style Or FontStyle.Underline)
        TextRenderer.DrawText(g, ButtonText, f, textRect, If(Enabled, fore, SystemColors.GrayText), Common.TextFlags(TextAlign))
        If ShowFocus AndAlso Focused AndAlso ShowFocusCues Then ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(ClientRectangle, -3, -3))
    End Sub
End Class
