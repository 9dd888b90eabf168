' Plain data class pairing a string payload with a filename string.
Namespace TurningPoint
Public Class DownloadResponse
    'Response class
    Public Property data As String
    Public Property filename As String
End Class

End Namespace
