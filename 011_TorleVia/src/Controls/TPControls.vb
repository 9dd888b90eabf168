Imports System.Drawing.Drawing2D

' The self-paced window's own controls: TTUI's look, with the members 011's designers set.

''' <summary>Form of the self-paced window: TTForm's gradient background.</summary>
Public Class TPForm
    Inherits TTUI.TTForm
End Class

''' <summary>
''' Panel drawn as TTPanel, plus a dark-to-light gradient fill (DrawDarkGradient, flipped by
''' InvertDrawGradientFill), rounded by CornerRadius, and a pill filled solid or square-cornered.
''' </summary>
Public Class TPPanel
    Inherits TTUI.TTPanel

    ''' <summary>
    ''' CornerRadius only bends the pill. With a pill height of 20 it gives d = min(8, 10) * 2 = 16;
    ''' with a height of 10 it gives min(8, 5) * 2 = 10, which makes both ends full semicircles.
    ''' </summary>
    Public Property CornerRadius As Integer = 8
    Public Property DarkGradientColor As Color = Color.Gray
    Public Property LightGradientColor As Color = Color.White
    Public Property DrawDarkGradient As Boolean
    Public Property InvertDrawGradientFill As Boolean
    Public Property UseManualColorBounds As Boolean
    Public Property FillSolidPill As Boolean
    Public Property FillRectangle As Boolean
    Public Property PillInset_Top As Integer

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
        ' A size under 2 makes r zero wide or high, and LinearGradientBrush throws on an empty
        ' rectangle, so painting stops after the base background.
        If Width < 2 OrElse Height < 2 Then Return
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        If DrawDarkGradient Then
            ' By default the top of the gradient is dark and the bottom light;
            ' InvertDrawGradientFill swaps the two colours.
            Dim c1 As Color = If(InvertDrawGradientFill, LightGradientColor, DarkGradientColor)
            Dim c2 As Color = If(InvertDrawGradientFill, DarkGradientColor, LightGradientColor)
            Using b As New LinearGradientBrush(r, c1, c2, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, r)
            End Using
        End If
        ' The pill is drawn only when DrawPill is set and one fill mode is chosen. When both modes
        ' are set, FillRectangle wins.
        If DrawPill AndAlso (FillSolidPill OrElse FillRectangle) Then
            ' Width 100, PillInset 4, PillInset_Top 2, PillHeight 30 and Height 24 give
            ' Rectangle(4, 2, 92, min(30, 22) = 22). Math.Max keeps both sizes at least 1 on small
            ' panels.
            Dim p As New Rectangle(PillInset, PillInset_Top, Math.Max(1, Width - 2 * PillInset), Math.Max(1, Math.Min(PillHeight, Height - PillInset_Top)))
            Using b As New SolidBrush(PillFillColor)
                If FillRectangle Then
                    e.Graphics.FillRectangle(b, p)
                Else
                    Dim d As Integer = Math.Max(1, Math.Min(CornerRadius, p.Height \ 2) * 2)
                    Using path As New GraphicsPath()
                        ' Four 90° corner arcs are added clockwise from the top left. GraphicsPath
                        ' joins them with straight edges, and FillPath closes the figure.
                        path.AddArc(p.X, p.Y, d, d, 180, 90) : path.AddArc(p.Right - d, p.Y, d, d, 270, 90)
                        path.AddArc(p.Right - d, p.Bottom - d, d, d, 0, 90) : path.AddArc(p.X, p.Bottom - d, d, d, 90, 90)
                        e.Graphics.FillPath(b, path)
                    End Using
                End If
            End Using
        End If
    End Sub
End Class

''' <summary>TTButton whose image colour is chosen with the self-paced window's own enum.</summary>
Public Class TPButton
    Inherits TTUI.TTButton

    ''' <summary>
    ''' Shadows hides the base member of this name instead of overriding it. Code that reaches the
    ''' button through a TTButton reference gets the base member, not this one.
    ''' </summary>
    Friend Shadows Property DefaultImageColor As DefaultImageColor = DefaultImageColor.White
End Class

''' <summary>
''' An image above a caption, raising ButtonClicked when clicked while enabled. Toggled keeps it
''' drawn pressed; DisplayArrow draws a drop-down arrow; DynamicallyResize fits the width to the text.
''' </summary>
Public Class TPButtonAndText
    Inherits UserControl

    Public Event ButtonClicked()

    Private m_Image As Image
    Private m_Text As String = ""
    Private m_Toggled As Boolean

    Public Sub New()
        ' Double buffering with all painting in OnPaint avoids flicker, and ResizeRedraw repaints
        ' the whole control on every resize.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        Cursor = Cursors.Hand
    End Sub

    Public Property ButtonImage As Image
        Get
            Return m_Image
        End Get
        Set(value As Image)
            m_Image = value : Invalidate()
        End Set
    End Property

    Public Property ButtonText As String
        Get
            Return m_Text
        End Get
        Set(value As String)
            m_Text = If(value, "")
            ' DynamicallyResize is checked only here, so it must be set before ButtonText to take
            ' effect. A 32-pixel image and text 50 pixels wide give a width of max(32, 50) + 8 =
            ' 58.
            If DynamicallyResize Then Width = Math.Max(If(m_Image Is Nothing, 0, m_Image.Width), TextRenderer.MeasureText(m_Text, Font).Width) + 8
            Invalidate()
        End Set
    End Property

    Public Property Toggled As Boolean
        Get
            Return m_Toggled
        End Get
        Set(value As Boolean)
            m_Toggled = value : Invalidate()
        End Set
    End Property

    Public Property DisplayArrow As Boolean
    Public Property DynamicallyResize As Boolean
    Public Property ShowBorder As Boolean
    Public Property TextColor As Color = Color.Black

    Public Sub Enable()
        Enabled = True : Invalidate()
    End Sub

    Public Sub Disable()
        Enabled = False : Invalidate()
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        ' MyBase.OnClick raises the ordinary Click first; ButtonClicked follows only when the
        ' control is enabled.
        If Enabled Then RaiseEvent ButtonClicked()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        If m_Toggled Then
            ' The pressed look is black at alpha 60, laid over the whole control beneath the image
            ' and text.
            Using b As New SolidBrush(Color.FromArgb(60, Color.Black))
                g.FillRectangle(b, ClientRectangle)
            End Using
        End If
        If ShowBorder Then ControlPaint.DrawBorder(g, ClientRectangle, Color.Gray, ButtonBorderStyle.Solid)
        Dim textTop As Integer = 2
        If m_Image IsNot Nothing Then
            ' The image is drawn square with side s, which leaves room for one text line. With
            ' Height 60 and a font 15 high, the limit is 60 - 15 - 4 = 41, so a 32-pixel image
            ' keeps its 32.
            Dim s As Integer = Math.Min(m_Image.Height, Math.Max(1, Height - Font.Height - 4))
            If Enabled Then
                g.DrawImage(m_Image, (Width - s) \ 2, 2, s, s)
            Else
                ' The greyed image is drawn from a copy scaled to s by s, in the control's
                ' BackColor.
                ControlPaint.DrawImageDisabled(g, New Bitmap(m_Image, s, s), (Width - s) \ 2, 2, BackColor)
            End If
            ' The caption starts just below the image; without an image it starts 2 pixels from
            ' the top.
            textTop = s + 2
        End If
        TextRenderer.DrawText(g, m_Text, Font, New Rectangle(0, textTop, Width, Height - textTop), If(Enabled, TextColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak)
        If DisplayArrow Then
            ' The arrow is a downward triangle 6 pixels wide and 4 high, 10 pixels in from the
            ' right edge at mid-height.
            Dim x As Integer = Width - 10, y As Integer = Height \ 2
            g.FillPolygon(Brushes.Black, {New Point(x, y), New Point(x + 6, y), New Point(x + 3, y + 4)})
        End If
    End Sub
End Class

''' <summary>The window's menu bar.</summary>
Public Class TPMenuStrip
    Inherits MenuStrip

    Public Sub New()
    End Sub

    Public Sub New(container As System.ComponentModel.IContainer)
        ' Adding the strip to the container lets that container dispose it together with its other
        ' components.
        If container IsNot Nothing Then container.Add(Me)
    End Sub
End Class

''' <summary>A horizontal line across the control, LineThickness thick, in ForeColor.</summary>
Public Class TPTitleSeparator
    Inherits Control

    Public Property LineThickness As Double = 1

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Using p As New Pen(ForeColor, CSng(LineThickness))
            ' The line runs at mid-height across the full width; LineThickness is narrowed to
            ' Single for the Pen.
            e.Graphics.DrawLine(p, 0, Height \ 2, Width, Height \ 2)
        End Using
    End Sub
End Class

''' <summary>A text box that takes only ValidCharacters (all characters when it is empty).</summary>
Public Class TTRestrictedTextBox
    Inherits TextBox

    Public Property ValidCharacters As String = ""

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        ' Control characters such as Backspace always pass so editing still works. Any other key
        ' not in ValidCharacters is dropped by marking it handled before the base handler runs.
        If Not Char.IsControl(e.KeyChar) AndAlso ValidCharacters <> "" AndAlso ValidCharacters.IndexOf(e.KeyChar) < 0 Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub
End Class
