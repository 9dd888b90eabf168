' Collects result sessions across pages. Load parses one JSON page with the shared date converter,
' appends its sessions after those already held and copies that page's maxResults, so CurrentCount
' grows with each page.
Imports Newtonsoft.Json

Friend Class GetResultSessionsResponse
    Inherits LorvoniaApi.PagingModel

    Public sessions As List(Of ResultSessionInfo)

    Friend Class ResultSessionInfo
        Public id As String
        Public name As String
        Public type As String
        Public dateCreated As Date
        Public dateCompleted As Date
        Public possibleScore As Double
        Public postGradeTransactionId As String
        Public postGradeStatus As String
        Public lastSuccessfulUpload As Date
        Public errorType As String
    End Class

    Public Overrides ReadOnly Property CurrentCount As Integer
        Get
            Return sessions.Count
        End Get
    End Property

    Public Overrides Sub Load(additionalData As String)
        Dim page As GetResultSessionsResponse = JsonConvert.DeserializeObject(Of GetResultSessionsResponse)(additionalData, LorvoniaApi.jsonDateConverter)
        ' Both this list and the page's list must be non-null, or the loop throws.
        For Each session As ResultSessionInfo In page.sessions
            Me.sessions.Add(session)
        Next
        Me.paginginfo.maxResults = page.paginginfo.maxResults
    End Sub
End Class
