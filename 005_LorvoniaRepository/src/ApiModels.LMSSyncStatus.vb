''' <summary>
''' Sync state of one LMS as reported by the server, with its identifying details and error text.
''' </summary>
Public Class LMSSyncStatus
    Enum SyncStatus
        SUCCESS
        SYNCING
        [ERROR]
    End Enum
    Public status As SyncStatus
    Public lmsId As String
    Public lmsName As String
    Public lmsType As String
    Public [error] As String
    Public lmsAuthenticationUrl As String
End Class
