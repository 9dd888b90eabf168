''' <summary>A StandardButton that stays pressed after a click until clicked again; drawn filled while pressed.</summary>
Public Class ToggleButton
    Inherits StandardButton

    Public Class PressedStateChangeArgs
        Inherits EventArgs
        Public ReadOnly Property Pressed As Boolean

        Public Sub New(pressed As Boolean)
            Me.Pressed = pressed
        End Sub
    End Class

    Public Event PressedStateChanged(sender As ToggleButton, args As PressedStateChangeArgs)

    Private _pressed As Boolean

    Public Property Pressed As Boolean
        Get
            Return _pressed
        End Get
        Set(value As Boolean)
            ' An equal value returns early, so the event fires only on a real change.
            If value = _pressed Then Return
            _pressed = value
            Invalidate()
            ' The event is raised for changes set from code as well as for clicks.
            RaiseEvent PressedStateChanged(Me, New PressedStateChangeArgs(value))
        End Set
    End Property

    Protected Overrides ReadOnly Property IsOn As Boolean
        Get
            ' IsOn feeds ButtonPainter, which fills the face while pressed.
            Return _pressed
        End Get
    End Property

    Protected Overrides Sub OnClick(e As EventArgs)
        ' The state flips before base OnClick, so Click handlers see the new Pressed value.
        Pressed = Not Pressed
        MyBase.OnClick(e)
    End Sub
End Class
