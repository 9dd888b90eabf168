''' <summary>Background of each alert style and the shared drawing of AlertLabel and AlertPanel.</summary>
Friend Module AlertPainter
    ''' <summary>
    ''' Warning and YellowAlert share the caution fill, and Alert and ErrorAndHelp share the alert
    ''' fill. Info gets the light primary, and Secondary or any other value falls to light grey.
    ''' </summary>
    Friend Function BackColorOf(style As TurningAlertStyle) As Color
        Select Case style
            Case TurningAlertStyle.Warning, TurningAlertStyle.YellowAlert : Return Branding.AlertCautionBackground
            Case TurningAlertStyle.Alert, TurningAlertStyle.ErrorAndHelp : Return Branding.AlertAlertBackground
            Case TurningAlertStyle.Info : Return Branding.LightPrimary
            Case Else : Return Branding.LightGrey
        End Select
    End Function

    ''' <summary>Fill, one-pixel border (the custom colour, else a darker fill), icon at the left and wrapped text after it.</summary>
    Friend Sub Paint(c As Control, g As Graphics, style As TurningAlertStyle, icon As TurningIcon.TurningIconEnum, border As Color, ellipsis As Boolean)
        Dim back As Color = BackColorOf(style)
        g.Clear(back)
        ' The size is one less in each direction because DrawRectangle draws one pixel past the
        ' rectangle's right and bottom edges. A full-size rectangle would lose those two border
        ' lines.
        Dim r As New Rectangle(0, 0, c.Width - 1, c.Height - 1)
        ' Color.Empty is the default of CustomBorderColor and means no custom border. In that case
        ' the border is ControlPaint.Dark of the fill.
        Using pen As New Pen(If(border.IsEmpty, ControlPaint.Dark(back), border)) : g.DrawRectangle(pen, r) : End Using
        Dim x As Integer = 6
        ' The scale is the surface DPI over 96, so at 144 DPI the icon is asked for at 1.5.
        ' Nothing comes back only for TurningIconEnum.None, and the text then starts at the 6 px
        ' margin.
        Dim img As Bitmap = TurningIcon.getIcon(icon, g.DpiX / 96.0F)
        If img IsNot Nothing Then
            g.DrawImage(img, x, (c.Height - img.Height) \ 2)
            ' The text starts 6 px after the icon. With a 16 px icon at 96 DPI, x = 6 + 16 + 6 =
            ' 28.
            x += img.Width + 6
        End If
        Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or If(ellipsis, TextFormatFlags.EndEllipsis, 0)
        ' The text box ends 6 px short of the right edge and sits 2 px in from top and bottom.
        ' Math.Max keeps its width and height at zero when the control is narrower than the icon
        ' and margins.
        TextRenderer.DrawText(g, c.Text, c.Font, New Rectangle(x, 2, Math.Max(0, c.Width - x - 6), Math.Max(0, c.Height - 4)), c.ForeColor, flags)
    End Sub
End Module

''' <summary>A label that shows a message as an alert: coloured by AlertStyle, with a border and an icon.</summary>
Public Class AlertLabel
    Inherits Label

    ''' <summary>
    ''' With these defaults, a new control draws as Warning with the Alert icon and a border
    ''' darkened from the fill.
    ''' </summary>
    Private _style As TurningAlertStyle = TurningAlertStyle.Warning
    Private _icon As TurningIcon.TurningIconEnum = TurningIcon.TurningIconEnum.Alert
    Private _border As Color = Color.Empty

    Public Sub New()
        ' ResizeRedraw repaints the whole face on resize, because the text wraps to the width and
        ' the icon is centred on the height.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property AlertStyle As TurningAlertStyle
        Get
            Return _style
        End Get
        Set(value As TurningAlertStyle)
            ' Each setter only stores the value and invalidates. OnPaint reads the fields on the
            ' next paint.
            _style = value : Invalidate()
        End Set
    End Property

    Public Property Icon As TurningIcon.TurningIconEnum
        Get
            Return _icon
        End Get
        Set(value As TurningIcon.TurningIconEnum)
            _icon = value : Invalidate()
        End Set
    End Property

    Public Property CustomBorderColor As Color
        Get
            Return _border
        End Get
        Set(value As Color)
            _border = value : Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Label's own drawing is not called. AutoEllipsis is passed on, so that property still
        ' decides whether text that does not fit ends in an ellipsis.
        AlertPainter.Paint(Me, e.Graphics, _style, _icon, _border, AutoEllipsis)
    End Sub
End Class

''' <summary>A panel drawn as an alert (see AlertLabel); it shows its Text and holds child controls.</summary>
Public Class AlertPanel
    Inherits Panel

    Private _style As TurningAlertStyle = TurningAlertStyle.Warning
    Private _icon As TurningIcon.TurningIconEnum = TurningIcon.TurningIconEnum.Alert
    Private _border As Color = Color.Empty

    Public Sub New()
        ' UserPaint and AllPaintingInWmPaint make OnPaint do all the drawing, background included.
        ' Clear in AlertPainter.Paint then covers the whole face.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Public Property AlertStyle As TurningAlertStyle
        Get
            Return _style
        End Get
        Set(value As TurningAlertStyle)
            _style = value : Invalidate()
        End Set
    End Property

    Public Property Icon As TurningIcon.TurningIconEnum
        Get
            Return _icon
        End Get
        Set(value As TurningIcon.TurningIconEnum)
            _icon = value : Invalidate()
        End Set
    End Property

    Public Property CustomBorderColor As Color
        Get
            Return _border
        End Get
        Set(value As Color)
            _border = value : Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Browsable(True) lists Text in the designer's property grid. The setter invalidates so the
    ''' new text is drawn at once.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value : Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Ellipsis is always on here, so panel text that does not fit is cut with an ellipsis.
        AlertPainter.Paint(Me, e.Graphics, _style, _icon, _border, True)
    End Sub
End Class
