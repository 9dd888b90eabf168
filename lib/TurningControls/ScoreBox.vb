Imports System.Globalization

''' <summary>
''' A box for a score or point value. Value is the number shown, limited to MinValue..MaxValue and
''' rounded to DecimalPlaces, or Nothing when the box is empty or holds no number (e.g. "-"). An empty
''' box shows NullText in grey (the value that applies without an entry). ValueChanged is raised when
''' Value changes, from typing (on Enter or leaving the box) or from setting Text. IsAltered marks an
''' overridden value by drawing it in the primary colour.
''' </summary>
Public Class ScoreBox
    Inherits TextBox

    Public Event ValueChanged(sender As Object, e As EventArgs)

    Private _value As Double? = Nothing
    Private _nullText As String = ""
    Private _isAltered As Boolean
    Private _normalFore As Color

    Public Sub New()
        TextAlign = HorizontalAlignment.Right
    End Sub

    Public Property DecimalPlaces As Integer = 0
    Public Property MinValue As Double = 0
    Public Property MaxValue As Double = 100

    Public ReadOnly Property Value As Double?
        Get
            Return _value
        End Get
    End Property

    Public Property NullText As String
        Get
            Return _nullText
        End Get
        Set(value As String)
            _nullText = If(value, "") : Invalidate()
        End Set
    End Property

    Public Property IsAltered As Boolean
        Get
            Return _isAltered
        End Get
        Set(value As Boolean)
            If value = _isAltered Then Return
            If value Then
                _normalFore = ForeColor : ForeColor = Branding.Primary
            Else
                ForeColor = _normalFore
            End If
            _isAltered = value
        End Set
    End Property

    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
            Commit(False)
        End Set
    End Property

    ''' <summary>Reads the number in the box. A typed entry is limited to the range and decimals and shown so; typed text that is no number brings the last value back. Text set by the program is taken as it is.</summary>
    Private Sub Commit(fromUser As Boolean)
        Dim old As Double? = _value
        Dim d As Double
        If Double.TryParse(MyBase.Text.Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then
            If fromUser Then
                d = Math.Round(Math.Min(MaxValue, Math.Max(MinValue, d)), Math.Max(0, Math.Min(15, DecimalPlaces)))
                MyBase.Text = d.ToString(CultureInfo.CurrentCulture)
            End If
            _value = d
        Else
            If fromUser AndAlso MyBase.Text.Trim() <> "" Then
                ' Not a number: the last value stands.
                MyBase.Text = If(_value.HasValue, _value.Value.ToString(CultureInfo.CurrentCulture), "")
                Return
            End If
            _value = Nothing
        End If
        If Not Nullable.Equals(old, _value) Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Dim sep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse (e.KeyChar = "-"c AndAlso MinValue < 0) OrElse
                (DecimalPlaces > 0 AndAlso sep.Contains(e.KeyChar))) Then e.Handled = True
        If e.KeyChar = ChrW(Keys.Enter) Then Commit(True) : e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        Commit(True)
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = CuePainter.WM_PAINT Then CuePainter.PaintCue(Me, _nullText)
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e) : Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e) : Invalidate()
    End Sub
End Class
