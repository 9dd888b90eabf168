Partial Public Class TTQuestionSettings
    ''' <summary>
    ''' Takes out of the text every character a keypad (ResponseCard NXT) cannot show: its display
    ''' holds the printable Latin-1 characters only. Returns how many characters were taken out, so
    ''' a caller can move the caret back by as many.
    ''' </summary>
    Public Shared Function RemoveInvalidNXTCharacters(ByRef text As String) As Integer
        If String.IsNullOrEmpty(text) Then Return 0
        Dim kept As String = New String(text.Where(Function(c) (c >= " "c AndAlso c <= "~"c) OrElse (AscW(c) >= 160 AndAlso AscW(c) <= 255)).ToArray())
        Dim removed As Integer = text.Length - kept.Length
        If removed > 0 Then text = kept
        Return removed
    End Function
End Class
