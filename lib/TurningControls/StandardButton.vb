Imports System.ComponentModel

''' <summary>A button drawn in one of the company styles, with an optional icon; it follows hover, press and disabled states.</summary>
Public Class StandardButton
    Inherits Button

    ''' <summary>The visual state the button is drawn in.</summary>
    Public Enum ImageState
        Normal
        Hover
        Pressed
        Disabled
    End Enum

    Private _style As TurningButtonStyle = TurningButtonStyle.Standard
    Private _icon As TurningIcon.TurningIconEnum = TurningIcon.TurningIconEnum.None
    Private _hoverColor As Color = Color.Empty
    ''' <summary>
    ''' These are set by the mouse overrides below and read by State.
    ''' </summary>
    Private _hover, _down As Boolean

    Public Sub New()
        ' With UserPaint, OnPaint draws everything. Button's own drawing is reached only through
        ' MyBase.OnPaint.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
    End Sub

    <DefaultValue(GetType(TurningButtonStyle), "Standard")>
    Public Property ButtonStyle As TurningButtonStyle
        Get
            Return _style
        End Get
        Set(value As TurningButtonStyle)
            _style = value : Invalidate()
        End Set
    End Property

    <DefaultValue(GetType(TurningIcon.TurningIconEnum), "None")>
    Public Property Icon As TurningIcon.TurningIconEnum
        Get
            Return _icon
        End Get
        Set(value As TurningIcon.TurningIconEnum)
            _icon = value : Invalidate()
        End Set
    End Property

    ''' <summary>Fill colour under the mouse; empty gives the style's own hover colour.</summary>
    Public Property HoverColor As Color
        Get
            Return _hoverColor
        End Get
        Set(value As Color)
            _hoverColor = value : Invalidate()
        End Set
    End Property

    ''' <summary>The state the button is drawn in now.</summary>
    Private ReadOnly Property State As ImageState
        Get
            ' Disabled beats pressed, and pressed beats hover.
            If Not Enabled Then Return ImageState.Disabled
            If _down Then Return ImageState.Pressed
            If _hover Then Return ImageState.Hover
            Return ImageState.Normal
        End Get
    End Property

    ''' <summary>Drawn as on (filled); a ToggleButton is on while pressed.</summary>
    Protected Overridable ReadOnly Property IsOn As Boolean
        Get
            ' A StandardButton is never on; ToggleButton overrides this to return its pressed
            ' state.
            Return False
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' BuiltInButton and None fall back to Button's standard drawing.
        If _style = TurningButtonStyle.BuiltInButton OrElse _style = TurningButtonStyle.None Then
            MyBase.OnPaint(e)
        Else
            ' Corners.None rounds both sides. The focus rectangle shows only when focused and
            ' Windows asks for keyboard cues.
            ButtonPainter.Paint(Me, e.Graphics, _style, State, IsOn, _icon, _hoverColor, Corners.None, Focused AndAlso ShowFocusCues)
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        _hover = True : Invalidate() : MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        ' Leaving also clears _down, so a press dragged off the button is not left drawn pressed.
        _hover = False : _down = False : Invalidate() : MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        ' Only the left button draws the pressed state.
        If e.Button = MouseButtons.Left Then _down = True : Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        ' Any button release clears the pressed look.
        _down = False : Invalidate() : MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        ' State depends on Enabled, so the face must be redrawn when Enabled changes.
        Invalidate() : MyBase.OnEnabledChanged(e)
    End Sub
End Class
