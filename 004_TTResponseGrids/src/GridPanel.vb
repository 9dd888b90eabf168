' A double-buffered panel that paints its background as a rounded rectangle filled with a vertical
' gradient. The gradient runs from TransparentColor at the top to dark gray at the bottom, and the
' gray carries the same alpha. The standard background is painted first, so the corners outside
' the rounded shape show BackColor. Changing BackColor or TransparentColor repaints at once.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Friend Class GridPanel
    Inherits Panel

    ''' <summary>
    ''' Top colour of the gradient, and source of its alpha; defaults to opaque black.
    ''' </summary>
    Private oTransparentColor As Color = System.Drawing.Color.Black
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
            Me.Refresh()
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' The background is painted twice per pass, base then gradient, so buffering keeps that
        ' from flickering.
        Me.DoubleBuffered = True
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(pevent)
        'Draw a transparent rectangle from a transparent gradient.
        Dim oTransparentGradient As Color = Color.FromArgb(oTransparentColor.A, 64, 64, 64)
        Dim oGradientBrush As Brush = New LinearGradientBrush(Me.ClientRectangle, oTransparentColor, oTransparentGradient, LinearGradientMode.Vertical)
        'Fill a rounded rectangle with the gradient
        DrawRoundRect(pevent.Graphics, oGradientBrush)
        oGradientBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Shape comes from the control's own Width and Height, not from the clip area, so the whole
    ''' outline is rebuilt on every paint.
    ''' </summary>
    Public Sub DrawRoundRect(ByVal oGraphics As Graphics, ByVal oBrush As Brush)
        Dim height As Integer = Me.Height
        Dim width As Integer = Me.Width
        Dim x As Integer = 0
        Dim y As Integer = 0
        ' CInt rounds half to even: a Height of 50 gives 12.5, which becomes 12.
        Dim cornerRadius As Integer = CInt(Me.Height / 4)
        Dim path As New GraphicsPath()
        oGraphics.SmoothingMode = SmoothingMode.AntiAlias
        ' The outline is traced clockwise from the top edge, each arc sweeping 90 degrees at the
        ' next corner.
        path.AddLine(x + cornerRadius, y, x + width - cornerRadius, y)
        path.AddArc(x + width - cornerRadius, y, cornerRadius, cornerRadius, 270, 90)
        path.AddLine(x + width, y + cornerRadius, x + width, y + height - cornerRadius)
        path.AddArc(x + width - cornerRadius, y + height - cornerRadius, cornerRadius, cornerRadius, 0, 90)
        path.AddLine(x + width - cornerRadius, y + height, x + cornerRadius, y + height)
        path.AddArc(x, y + height - cornerRadius, cornerRadius, cornerRadius, 90, 90)
        path.AddLine(x, y + height - cornerRadius, x, y + cornerRadius)
        path.AddArc(x, y, cornerRadius, cornerRadius, 180, 90)
        ' Joins the last arc back to the starting point of the top line.
        path.CloseFigure()
        oGraphics.FillPath(oBrush, path)
        path.Dispose()
    End Sub

    Public Property TransparentColor() As Color
        Get
            Return oTransparentColor
        End Get
        Set(ByVal value As Color)
            oTransparentColor = value
            Me.Refresh()
        End Set
    End Property
End Class
