' A button that can't be selected and can paint a filled arrow over its normal face. Setting
' ButtonImage stores the choice and repaints at once. OnPaint lets the base class draw the button
' first, then DrawArrow lays a shaft rectangle and a triangular head on top in ForeColor. All
' arrow coordinates are fractions of the current Width and Height, so the arrow scales when the
' button is resized.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Friend Class GridButton
    Inherits Button

#Region "Painting"

    Public Sub New()
        MyBase.New()
        'Disable mouse hovering from "selecting" the control
        Me.SetStyle(ControlStyles.Selectable, False)
    End Sub

    ''' <summary>
    ''' Arrow choice read by OnPaint and DrawArrow; defaults to None, which paints a plain button.
    ''' </summary>
    Private eImageType As ImageType

    Public Enum ImageType
        None
        RightArrow
        LeftArrow
    End Enum

    <Category("Appearance"), Description("Sets the image to appear on the button.")> _
    Public Property ButtonImage() As ImageType
        Get
            Return Me.eImageType
        End Get
        Set(ByVal value As ImageType)
            Me.eImageType = value
            ' Refresh repaints synchronously, so a change made in the designer or at run time
            ' shows immediately.
            Me.Refresh()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Set before the base paint so the arrow edges drawn afterwards are anti-aliased.
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        Select Case Me.eImageType
            Case ImageType.RightArrow
                ' Base face is painted first so the arrow lands on top of it; reversing the order
                ' would cover the arrow.
                MyBase.OnPaint(e)
                DrawArrow(e.Graphics)

            Case ImageType.LeftArrow
                MyBase.OnPaint(e)
                DrawArrow(e.Graphics)

            Case Else
                MyBase.OnPaint(e)
        End Select
    End Sub

    ''' <summary>
    ''' Example for a 40x20 left arrow: the shaft is x 18..30, y 8..13, and the head runs from a tip
    ''' at (5,10) to a base at x 20 spanning y 5..15. The shaft overlaps the head base by 2 pixels,
    ''' so no gap shows between them.
    ''' </summary>
    Private Sub DrawArrow(ByRef oGraphics As System.Drawing.Graphics)
        Dim oGp As New GraphicsPath
        If Me.eImageType = ImageType.LeftArrow Then
            'Left Arrow
            Dim recCenter As New Rectangle(CInt(Me.Width * 0.5 - 2), CInt(Me.Height * 0.375), CInt(Me.Width * 0.25 + 2), CInt(Me.Height * 0.25))
            oGp.AddRectangle(recCenter)
            Using oBrush As New SolidBrush(Me.ForeColor)
                oGraphics.FillPath(oBrush, oGp)
            End Using
            ' The head gets its own path because two overlapping figures in one path, under the
            ' default alternate fill mode, would leave the overlap unfilled.
            oGp.Dispose()
            oGp = New GraphicsPath
            Dim p1 As New PointF(CSng(Me.Width * 0.125), CSng(Me.Height * 0.5))
            Dim p2 As New PointF(CSng(Me.Width * 0.5), CSng(Me.Height * 0.25))
            Dim p3 As New PointF(CSng(Me.Width * 0.5), CSng(Me.Height * 0.75))
            Dim oP() As PointF = {p1, p2, p3}
            oGp.AddPolygon(oP)
            Using oBrush As New SolidBrush(Me.ForeColor)
                oGraphics.FillPath(oBrush, oGp)
            End Using

        ElseIf Me.eImageType = ImageType.RightArrow Then
            'Right arrow
            Dim recCenter As New Rectangle(CInt(Me.Width * 0.2), CInt(Me.Height * 0.375), CInt(Me.Width * 0.25 + 2), CInt(Me.Height * 0.25))
            oGp.AddRectangle(recCenter)
            Using oBrush As New SolidBrush(Me.ForeColor)
                oGraphics.FillPath(oBrush, oGp)
            End Using
            oGp.Dispose()
            oGp = New GraphicsPath
            ' Right arrow at 40x20: the shaft covers x 8..20, the head base sits at x 18 and the
            ' tip at (34,10), giving the same 2-pixel overlap.
            Dim p1 As New PointF(CSng(Me.Width * 0.85), CSng(Me.Height * 0.5))
            Dim p2 As New PointF(CSng(Me.Width * 0.45), CSng(Me.Height * 0.25))
            Dim p3 As New PointF(CSng(Me.Width * 0.45), CSng(Me.Height * 0.75))
            Dim oP() As PointF = {p1, p2, p3}
            oGp.AddPolygon(oP)
            Using oBrush As New SolidBrush(Me.ForeColor)
                oGraphics.FillPath(oBrush, oGp)
            End Using

        End If
        ' Also disposes the unused path when ButtonImage is None.
        oGp.Dispose()
    End Sub
#End Region

End Class
