Imports System.Drawing.Drawing2D

''' <summary>A check box; with CheckBoxStyle Slider it is drawn as an on/off switch followed by its text.</summary>
Public Class StandardCheckBox
    Inherits CheckBox

    Private _style As TurningCheckBoxStyle = TurningCheckBoxStyle.Standard

    Public Property CheckBoxStyle As TurningCheckBoxStyle
        Get
            Return _style
        End Get
        Set(value As TurningCheckBoxStyle)
            _style = value
            ' Owner drawing is on only for Slider. Setting Standard turns UserPaint off again, so
            ' CheckBox draws itself.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, value = TurningCheckBoxStyle.Slider)
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' For the Standard style, CheckBox's own drawing is used.
        If _style <> TurningCheckBoxStyle.Slider Then MyBase.OnPaint(e) : Return
        Dim g As Graphics = e.Graphics
        g.Clear(If(Parent IsNot Nothing, Parent.BackColor, BackColor))
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' The track height is the font height, limited to 4 px less than the control and at least
        ' 8. For example, a font height of 15 in a 17 px control gives h = 13 and a 26 by 13
        ' track.
        Dim h As Integer = Math.Max(8, Math.Min(Height - 4, Font.Height))
        Dim track As New Rectangle(1, (Height - h) \ 2, h * 2, h)
        Using p As GraphicsPath = ButtonPainter.RoundedPath(track, h \ 2, Corners.None, False), b As New SolidBrush(If(Not Enabled, Branding.LightGrey, If(Checked, Branding.Primary, Color.Silver)))
            g.FillPath(b, p)
        End Using
        ' The knob is h - 4 across and inset 2 px, at the right end when checked. With h = 13 the
        ' track spans 1 to 27, so a checked knob starts at 16.
        Dim knobX As Integer = If(Checked, track.Right - h + 2, track.X + 2)
        g.FillEllipse(Brushes.White, knobX, track.Y + 2, h - 4, h - 4)
        ' The text begins 6 px after the track and is centred vertically.
        TextRenderer.DrawText(g, Text, Font, New Rectangle(track.Right + 6, 0, Math.Max(0, Width - track.Right - 6), Height), If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
    End Sub
End Class
