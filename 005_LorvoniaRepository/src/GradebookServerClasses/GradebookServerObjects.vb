' These types mirror the JSON bodies exchanged with the gradebook endpoints: the reply to a grade
' upload, a paged list of transactions with their per-user results, and the list of transaction
' ids sent back to acknowledge finished work. ListTransactionsResponse grows one page at a time
' through Load, appending each later page to the transactions already read.
Imports Newtonsoft

Namespace GradebookServerClasses

    Public Class PostGradeResponse
        Public transactionId As String
        Public columnId As String
    End Class

    Friend Class ListTransactionsResponse
        Inherits LorvoniaApi.PagingModel
        Public transactions As List(Of Transaction)

        ''' <summary>
        ''' Each extra page is parsed as its own response, its transactions are appended to this
        ''' list, and its maxResults replaces the stored one, so CurrentCount reports the running
        ''' total across pages.
        ''' </summary>
        Public Overrides Sub Load(additionalData As String)
            Dim data = Json.JsonConvert.DeserializeObject(Of ListTransactionsResponse)(additionalData, LorvoniaApi.jsonDateConverter)
            For Each t In data.transactions
                transactions.Add(t)
            Next
            paginginfo.maxResults = data.paginginfo.maxResults
        End Sub

        Public Overrides ReadOnly Property CurrentCount As Integer
            Get
                Return transactions.Count
            End Get
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

    End Class


    Public Class Transaction
        Public id As String
        Public status As String
        ''' <summary>
        ''' Brackets are needed because Error is a Visual Basic keyword.
        ''' </summary>
        Public [error] As String
        Public description As String
        Public metaData As String
        Public startTime As DateTime
        Public resultSuccess As List(Of ResultInfo)
        Public resultFailure As List(Of FailureInfo)

    End Class

    Public Class ResultInfo
        Public accountUserId As String
        Public lmsUserId As String
    End Class

    Public Class FailureInfo
        Inherits ResultInfo
        ''' <summary>
        ''' Adds the reason to the two user ids inherited from ResultInfo.
        ''' </summary>
        Public failureReason As String
    End Class

    Public Class AcknowledgeTransactionsRequest
        ''' <summary>
        ''' Created up front so callers can add ids straight away; it is serialized as the request
        ''' body.
        ''' </summary>
        Public transactionIds As New List(Of String)
    End Class

End Namespace
