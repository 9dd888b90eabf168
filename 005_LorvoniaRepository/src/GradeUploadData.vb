Imports Newtonsoft.Json

''' <summary>
''' A class that stores grade data for uploading to the server
''' </summary>
Friend Class GradeUploadData
    ''' <summary>
    ''' JsonIgnore fields never go in the request body. participantListId and columnId are used in
    ''' the URI instead.
    ''' </summary>
    <JsonIgnore> Public participantListId As String
    Public Class ParticipantScore
        Public userId As String
        Public grade As Double
        Public Sub New(user As String, score As Double)
            userId = user
            grade = score
        End Sub
    End Class

    <JsonIgnore> Public userId As String
    Public name As String
    <JsonIgnore> Public columnId As String ' Set this to nothing for new columns
    Public maxScore As Double
    Public transactionDescription As String
    Public transactionMetaData As String
    ''' <summary>
    ''' Serialized as a list of {userId, grade} in the order AddScore was called.
    ''' </summary>
    Public scores As New List(Of ParticipantScore)

    Public Sub AddScore(userId As String, score As Double)
        ' No duplicate check. The same userId added twice is sent twice.
        scores.Add(New ParticipantScore(userId, score))
    End Sub

End Class
