Imports System.Globalization

''' <summary>
''' A text box for a number between Minimum and Maximum: keys that cannot make such a number are
''' refused; when the box is left (or Enter pressed, with ValidateOnEnter) the text is checked and
''' a blank or out-of-range entry is put back as BlankAction says. While empty it can show
''' PlaceHolderText in grey.
''' </summary>
Public Class TTNumericBox
    Inherits TextBox

    ''' <summary>What a blank (or unreadable) entry becomes when the box is left.</summary>
    Public Enum RevertType
        None = 0 : DoNotRevert = 0 : Number = 0
        Minimum = 1 : MinimumValue = 1 : ResetToMin = 1 : ToMinimum = 1 : UseMinValue = 1
        LastValidValue = 2 : RevertText = 2 : RevertToLast = 2 : RevertValue = 2
    End Enum

    Private _lastValid As String = ""

    Public Property Maximum As Double = Double.MaxValue
    Public Property Minimum As Double = 0
    Public Property AllowDecimal As Boolean
    ''' <summary>"007" is shown as "7" once the box is left.</summary>
    Public Property RemoveLeadingZeroes As Boolean = True
    Public Property UsePlaceHolder As Boolean
    Public Property PlaceHolderText As String = ""
    ''' <summary>Enter checks the entry as leaving the box does.</summary>
    Public Property ValidateOnEnter As Boolean
    Public Property BlankAction As RevertType = RevertType.None
    ''' <summary>A blank entry goes back to the last valid value (overrides BlankAction).</summary>
    Public Property RevertOnBlank As Boolean
    ''' <summary>The box may be left empty; Value is then Minimum.</summary>
    Public Property AllowNoValue As Boolean = True

    ''' <summary>The number in the box (Minimum when it holds none).</summary>
    Public Property Value As Double
        Get
            Dim d As Double
            If Double.TryParse(Text, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return d
            Return Minimum
        End Get
        Set(v As Double)
            v = Math.Max(Minimum, Math.Min(Maximum, v))
            Text = If(AllowDecimal, v.ToString(CultureInfo.CurrentCulture), CLng(Math.Round(v)).ToString(CultureInfo.CurrentCulture))
            _lastValid = Text
        End Set
    End Property

    ''' <summary>
    ''' True when the key must be refused (for a KeyPress handler's e.Handled): it is no digit, sign
    ''' or decimal separator that fits, or the number it makes lies past a bound that more digits
    ''' cannot bring back (above a positive Maximum, below a negative Minimum).
    ''' </summary>
    Public Shared Function NumbersOnly(box As Control, key As Char, min As Double, max As Double, allowDecimal As Boolean) As Boolean
        If Char.IsControl(key) Then Return False
        Dim sep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim text As String = If(box IsNot Nothing, box.Text, "")
        Dim selStart As Integer = text.Length, selLen As Integer = 0
        If TypeOf box Is TextBoxBase Then
            selStart = DirectCast(box, TextBoxBase).SelectionStart : selLen = DirectCast(box, TextBoxBase).SelectionLength
        End If
        If Not Char.IsDigit(key) AndAlso key <> "-"c AndAlso key.ToString() <> sep Then Return True
        Dim result As String = text.Substring(0, selStart) & key & text.Substring(Math.Min(text.Length, selStart + selLen))
        If key = "-"c AndAlso (min >= 0 OrElse result.IndexOf("-"c) <> 0 OrElse result.LastIndexOf("-"c) <> 0) Then Return True
        If key.ToString() = sep AndAlso (Not allowDecimal OrElse result.IndexOf(sep) <> result.LastIndexOf(sep)) Then Return True
        If result = "-" OrElse result = sep OrElse result = "-" & sep Then Return False
        Dim d As Double
        If Not Double.TryParse(result, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return True
        If d > max AndAlso d > 0 Then Return True
        If d < min AndAlso d < 0 Then Return True
        Return False
    End Function

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If ValidateOnEnter AndAlso e.KeyChar = ChrW(Keys.Enter) Then
            ValidateEntry() : e.Handled = True : Return
        End If
        e.Handled = NumbersOnly(Me, e.KeyChar, Minimum, Maximum, AllowDecimal)
        If Not e.Handled Then MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        ValidateEntry()
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnEnter(e As EventArgs)
        If Text = "" OrElse Value >= Minimum AndAlso Value <= Maximum Then _lastValid = Text
        MyBase.OnEnter(e)
    End Sub

    ''' <summary>Puts the entry right: blank as BlankAction says, out-of-range to the nearest bound.</summary>
    Public Sub ValidateEntry()
        Dim d As Double
        If Not Double.TryParse(Text, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then
            If RevertOnBlank OrElse BlankAction = RevertType.LastValidValue Then
                Text = _lastValid
            ElseIf BlankAction = RevertType.Minimum OrElse Not AllowNoValue Then
                Value = Minimum
            Else
                Text = ""
            End If
            Return
        End If
        If d < Minimum OrElse d > Maximum OrElse (Not AllowDecimal AndAlso d <> Math.Truncate(d)) Then
            Value = d
        ElseIf RemoveLeadingZeroes Then
            Text = d.ToString(CultureInfo.CurrentCulture)
        End If
        _lastValid = Text
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = &HF AndAlso UsePlaceHolder AndAlso Text = "" AndAlso Not Focused AndAlso Not String.IsNullOrEmpty(PlaceHolderText) Then
            Using g As Graphics = CreateGraphics()
                TextRenderer.DrawText(g, PlaceHolderText, Font, ClientRectangle, SystemColors.GrayText, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            End Using
        End If
    End Sub
End Class
