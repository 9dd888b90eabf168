''' <summary>A radio button drawn as a company-style button: the checked one is filled. Pairs sit side by side with their outer corners rounded.</summary>
Public Class StandardRadioButton
    Inherits RadioButton

    Private _style As TurningButtonStyle = TurningButtonStyle.Standard
    Private _corners As Corners = Corners.None
    Private _hover As Boolean

    Public Sub New()
        Appearance = Appearance.Button
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
    End Sub

    Public Property ButtonStyle As TurningButtonStyle
        Get
            Return _style
        End Get
        Set(value As TurningButtonStyle)
            _style = value : Invalidate()
        End Set
    End Property

    ''' <summary>The rounded side; the other side stays square to join its neighbour.</summary>
    Public Property RoundCorners As Corners
        Get
            Return _corners
        End Get
        Set(value As Corners)
            _corners = value : Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim st As StandardButton.ImageState = If(Not Enabled, StandardButton.ImageState.Disabled, If(_hover, StandardButton.ImageState.Hover, StandardButton.ImageState.Normal))
        ' The image styles show the designer's Image; the others show the text.
        Dim style As TurningButtonStyle = If(ButtonPainter.IsImageStyle(_style), _style, TurningButtonStyle.Secondary)
        ButtonPainter.Paint(Me, e.Graphics, style, st, Checked, TurningIcon.TurningIconEnum.None, Color.Empty, _corners, Focused AndAlso ShowFocusCues)
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        _hover = True : Invalidate() : MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        _hover = False : Invalidate() : MyBase.OnMouseLeave(e)
    End Sub
End Class
