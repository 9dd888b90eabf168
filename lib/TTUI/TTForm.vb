''' <summary>
''' Base of the program's dialogs. In the old look it fills its background with a gradient
''' (a gloss band when DrawGlossGradient; light at the bottom when InvertDrawGradientFill); in the
''' new look (TTStyle.IsNewUI) it is plain white.
''' </summary>
Public Class TTForm
    Inherits Form

    Private _gloss As Boolean
    Private _invert As Boolean

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Public Property DrawGlossGradient As Boolean
        Get
            Return _gloss
        End Get
        Set(value As Boolean)
            _gloss = value : Invalidate()
        End Set
    End Property

    Public Property InvertDrawGradientFill As Boolean
        Get
            Return _invert
        End Get
        Set(value As Boolean)
            _invert = value : Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        Dim r As Rectangle = ClientRectangle
        If TTStyle.IsNewUI OrElse r.Width <= 0 OrElse r.Height <= 0 Then
            Using b As New SolidBrush(If(TTStyle.IsNewUI, TTStyle.NewBackColor, BackColor))
                e.Graphics.FillRectangle(b, r)
            End Using
            Return
        End If
        Dim light As Color = ControlPaint.LightLight(BackColor), dark As Color = BackColor
        If _invert Then
            Dim t As Color = light : light = dark : dark = t
        End If
        Using b As New Drawing2D.LinearGradientBrush(r, light, dark, Drawing2D.LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(b, r)
        End Using
        If _gloss Then
            Dim top As New Rectangle(r.X, r.Y, r.Width, Math.Max(1, r.Height \ 2))
            Using b As New SolidBrush(Color.FromArgb(60, Color.White))
                e.Graphics.FillRectangle(b, top)
            End Using
        End If
    End Sub
End Class
