' Pairs a status string with a percent that is stored as text rather than a number.
Namespace TurningPoint
Public Class StatusResponse
    Public Property status As String
    Public Property percent As String
End Class
End Namespace
