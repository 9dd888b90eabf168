' Carries a single string id in a settable property, with no validation or other behavior.
Namespace TurningPoint

Public Class StatusRequest
    Public Property id As String
End Class
End Namespace
