Imports System.Net

''' <summary>One AES key set of the account: Base64 key (32 bytes) and vector (16 bytes).</summary>
Public Class EncryptionKeySet
    Public id As Guid
    Public key As String
    Public vector As String
End Class

''' <summary>An LMS that the account is linked to.</summary>
Public Class LmsInfo
    Public name As String
    Public url As String
    ''' <summary>The account's user on that LMS (empty while the LMS is not linked).</summary>
    Public userId As String
    Public username As String
End Class

''' <summary>Integration levels of the account server's RPC interface.</summary>
Public Enum eIntegrationRpcVersion
    NewLMS_PostGradesApi = 2
End Enum

''' <summary>An account-server reply other than success.</summary>
Public Class TurningAccountException
    Inherits Exception

    Public ReadOnly Property StatusCode As HttpStatusCode
    Public ReadOnly Property Url As Uri

    Public Sub New(statusCode As HttpStatusCode, url As Uri)
        MyBase.New(CInt(statusCode) & " " & statusCode.ToString & " (" & url.ToString & ")")
        Me.StatusCode = statusCode
        Me.Url = url
    End Sub

    Public Shared Function CreateException(statusCode As HttpStatusCode, url As Uri) As TurningAccountException
        Return New TurningAccountException(statusCode, url)
    End Function
End Class
