''' <summary>
''' User records in a chain of inheritance: common name and contact fields, then an LMS user id,
''' then licence, device and response-card data. The comparer orders users by last name, then by id,
''' using culture-sensitive String.Compare, in which Nothing sorts before any value.
''' </summary>
Public MustInherit Class BaseUserInfo
    Public id As String
    Public firstName As String
    Public lastName As String
    Public lmsUsername As String
    Public email As String
End Class

Public Class LMSUserInfo
    Inherits BaseUserInfo

    Public lmsUserId As String
End Class

Public Class TurningAccountInfo
    Inherits LMSUserInfo

    Public isLicensed As Boolean

    Public expirationDate As Date?

    Public hasDevice As Boolean
    Public responseWareId As String
    Public responseCards As List(Of String)
End Class

Public Class RosterParticipantInfoComparer
    Implements IComparer(Of BaseUserInfo)

    Public Function Compare(x As BaseUserInfo, y As BaseUserInfo) As Integer Implements IComparer(Of BaseUserInfo).Compare
        Dim result As Integer = String.Compare(x.lastName, y.lastName)
        If result = 0 Then
            result = String.Compare(x.id, y.id)
        End If
        Return result
    End Function
End Class
