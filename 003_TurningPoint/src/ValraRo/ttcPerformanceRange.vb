' A row control for editing one performance range: a numeric lower bound, a text label and a
' displayed upper bound. SetData loads everything at once. An edit is committed when the box loses
' focus or Enter is pressed. The handler then updates the cached value and raises MinimumChanged
' or TextChanged, but only if the value really changed.
Namespace ValraRo
Public Class ttcPerformanceRange


    Private Sub txtRange_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRange.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Return Then
            ' Enter commits at once by reusing the focus-loss handler, which never reads its event
            ' argument.
            txtRange_LostFocus(sender, Nothing)
        End If
    End Sub

    Public Event MinimumChanged(ByVal sender As ttcPerformanceRange)

    Private _Index As Integer

    Public Event TextChanged(ByVal Sender As ttcPerformanceRange)

    Public Property Index() As Integer
        Get
            Return _Index
        End Get
        Set(ByVal value As Integer)
            _Index = value
            ' Index 20 locks the lower-bound box, and every other index unlocks it.
            If _Index = 20 Then
                txtRange.Enabled = False
            Else
                txtRange.Enabled = True
            End If
            ' The label is one-based, so Index 3 shows "Range 4".
            lblRange1.Text = "Range " & CType(Index + 1, String)
        End Set
    End Property

    Private _Range As Double
    Private _Text As String

    Public Sub SetData(ByVal Index As Integer, ByVal dMinValue As Double, ByVal dMax As Double, ByVal sText As String)
        ' Setting the field directly skips the Index setter, so its enable and label steps are
        ' repeated here.
        _Index = Index
        lblRange1.Text = "Range " & CType(Index + 1, String)
        Maxiumum = dMax
        ' The cache is filled with the values shown, so a later focus loss without an edit raises
        ' no event.
        _Range = dMinValue
        _Text = sText

        txtRange.Text = CType(dMinValue, String)
        txtText.Text = sText
        If _Index = 20 Then
            txtRange.Enabled = False
        Else
            txtRange.Enabled = True
        End If

    End Sub
    Public WriteOnly Property Maxiumum() As Double
        Set(ByVal value As Double)
            ' Zero means there is no upper bound: 0 shows "and up", while 50 shows "to 50%".
            If value = 0 Then
                lblTo.Text = "%    and up"
            Else
                lblTo.Text = "%    to " & value & "%"
            End If
        End Set
    End Property

    Public Property Miniumum() As Double
        Get
            Return _Range
        End Get
        Set(ByVal value As Double)
            ' Updates the cache and the box together, so no MinimumChanged is raised.
            _Range = value
            txtRange.Text = CType(value, String)
        End Set
    End Property

    Public ReadOnly Property Text() As String
        Get
            Return _Text
        End Get
    End Property

    Private Sub txtRange_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRange.LostFocus
        ' An unchanged value is ignored, so repeated Enter presses or focus losses don't refire
        ' the event.
        If txtRange.Value = _Range Then Exit Sub
        _Range = txtRange.Value
        RaiseEvent MinimumChanged(Me)
    End Sub

    Private Sub txtText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Return Then
            txtText_LostFocus(sender, Nothing)
        End If
    End Sub

    Private Sub txtText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.LostFocus
        If txtText.Text = _Text Then Exit Sub
        _Text = txtText.Text
        RaiseEvent TextChanged(Me)
    End Sub
End Class
End Namespace
