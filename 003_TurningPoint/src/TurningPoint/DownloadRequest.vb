' Plain data class carrying a single string identifier, id, with no behavior.
Namespace TurningPoint
Public Class DownloadRequest
    Public Property id As String
End Class

End Namespace
