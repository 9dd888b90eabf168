' A form row that edits one performance range: a one-based range label, an editable minimum value
' and text, and a label showing the upper bound. SetData or the properties load the values into
' both the fields and the boxes. User edits are committed when the user presses Enter or focus
' leaves a box. MinimumChanged or TextChanged is raised only when the committed value differs from
' the stored one.
Namespace TurningPoint
Friend Class ttcPerformanceRange


    Public Event MinimumChanged(sender As ttcPerformanceRange)
    Public Event TextChanged(sender As ttcPerformanceRange)
    Private _index As Integer
    Private _range As Double
    Private _text As String
    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set
            _index = Value
            ' The minimum box is disabled at index 20. SetData repeats this check, so change both
            ' places together.
            If _index = 20 Then
                txtRange.Enabled = False
            Else
                txtRange.Enabled = True
            End If
            ' The label is one-based, so index 0 shows as range 1.
            lblRange1.Text = Common.DisplayString(My.Resources.Localization.RangeX, (Index + 1).ToString())
        End Set
    End Property
    ''' <summary>
    ''' Writes the fields directly, so loading data raises neither event.
    ''' </summary>
    Public Sub SetData(newIndex As Integer, dMinValue As Double, dMax As Double, sText As String)
        _index = newIndex
        lblRange1.Text = Common.DisplayString(My.Resources.Localization.RangeX, (newIndex + 1).ToString())
        Maxiumum = dMax
        _range = dMinValue
        _text = sText
        txtRange.Text = CStr(dMinValue)
        txtText.Text = sText
        If _index = 20 Then
            txtRange.Enabled = False
        Else
            txtRange.Enabled = True
        End If

    End Sub

    Public WriteOnly Property Maxiumum() As Double
        Set(value As Double)
            ' A zero maximum means the range is open-ended. For example, 50 shows as "to 50%".
            If value = 0.0 Then
                lblTo.Text = My.Resources.Localization.PerformanceRangeAndUp
            Else
                lblTo.Text = Common.DisplayString(My.Resources.Localization.PerformanceRangeToX, Common.DisplayString(My.Resources.Localization.XPercent, CStr(value)))
            End If
        End Set
    End Property

    Public Property Miniumum() As Double
        Get
            Return _range
        End Get
        Set
            ' The field is updated first, so a later focus loss sees no difference and raises
            ' nothing.
            _range = Value
            txtRange.Text = CStr(Value)
        End Set
    End Property
    Public ReadOnly Property Text() As String
        Get
            Return _text
        End Get
    End Property


    Private Sub txtRange_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRange.KeyDown
        If e.KeyCode = Keys.Return Then
            ' Enter reuses the focus-loss commit path. Passing Nothing is harmless because the
            ' handler never reads its arguments.
            txtRange_LostFocus(sender, Nothing)
        End If
    End Sub
    Private Sub txtRange_LostFocus(sender As Object, e As EventArgs) Handles txtRange.LostFocus
        ' Repeated Enter presses or focus losses without an edit raise no event.
        If txtRange.Value <> _range Then
            _range = txtRange.Value
            RaiseEvent MinimumChanged(Me)
        End If
    End Sub
    Private Sub txtText_KeyDown(sender As Object, e As KeyEventArgs) Handles txtText.KeyDown
        If e.KeyCode = Keys.Return Then
            txtText_LostFocus(sender, Nothing)
        End If
    End Sub
    Private Sub txtText_LostFocus(sender As Object, e As EventArgs) Handles txtText.LostFocus
        If txtText.Text <> _text Then
            _text = txtText.Text
            RaiseEvent TextChanged(Me)
        End If
    End Sub
End Class
End Namespace
