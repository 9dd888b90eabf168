' Checks candidate offline passwords and decides whether to prompt for one. Both functions work
' only on their arguments and share no state.
Namespace TurningPoint
Public Module OfflinePasswordHelper
    Public Function MeetsRequirements(password As String) As Boolean
        ' The length test counts UTF-16 characters, so a password must have at least eight.
        If password.Length < 8 Then
            Return False
        End If
        Dim hasDigit As Boolean = False
        Dim hasUpper As Boolean = False
        Dim hasLower As Boolean = False
        Dim hasWhiteSpace As Boolean = False
        ' Each character sets at most one flag, since the checks run in order: digit, lower,
        ' upper, then whitespace. For example, "Abcdefg1" passes, but "Abc defg1" fails because of
        ' the space.
        For Each character As Char In password
            If Char.IsDigit(character) Then
                hasDigit = True
            ElseIf Char.IsLower(character) Then
                hasLower = True
            ElseIf Char.IsUpper(character) Then
                hasUpper = True
            ElseIf Char.IsWhiteSpace(character) Then
                hasWhiteSpace = True
            End If
        Next
        Return hasDigit And hasLower And hasUpper And (Not hasWhiteSpace)
    End Function

    Public Function DoShowPasswordPrompt(allowOffline As Boolean, isOffline As Boolean, suppress As Boolean, offlinePassword As String) As Boolean
        ' The prompt is shown only when offline use is allowed, the session is online, the prompt
        ' isn't suppressed, and no offline password is stored yet.
        Return allowOffline AndAlso (Not isOffline) AndAlso (Not suppress) AndAlso String.IsNullOrEmpty(offlinePassword)
    End Function

End Module
End Namespace
