' Plain data class pairing an error code string with free-text additional information.
Namespace TurningPoint
Public Class ErrorResponse
    Public Property errorcode As String
    Public Property additionalInfo As String
End Class

End Namespace
