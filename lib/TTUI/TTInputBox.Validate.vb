Partial Public NotInheritable Class TTInputBox
    ''' <summary>
    ''' The input box with a check of the answer: while Validate refuses the text (it tells the user
    ''' why), the box opens again with that text. Returns "" when cancelled. Generic so that a call
    ''' passing Nothing in this place still means the font of the plain input box.
    ''' </summary>
    Public Shared Function ShowForm(Of TAnswer)(Title As String, Prompt As String, DefaultText As String, Password As Boolean, Owner As IWin32Window, InvalidChars As Char(), AcceptText As String, CancelText As String, MaxLength As Integer, Validate As Func(Of String, TAnswer)) As String
        Dim text As String = DefaultText
        Do
            text = ShowForm(Title, Prompt, text, Password, Owner, InvalidChars, AcceptText, CancelText, MaxLength)
            If text = "" OrElse CBool(CObj(Validate(text))) Then Return text
        Loop
    End Function
End Class
