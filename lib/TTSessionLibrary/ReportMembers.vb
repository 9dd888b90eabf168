' Members the reports (part 009) read: standards of a question, answer bullets, team scores,
' the session's participation points, its messages and its session and participant events.

Partial Public Class TTQuestion
    ''' <summary>
    ''' True only when the given standard is not Nothing and one of the question's Standards has the
    ''' same ID. Matching goes by ID, so a different object with an equal ID still counts.
    ''' </summary>
    Public Function HasStandard(standard As TTStandard) As Boolean
        Return standard IsNot Nothing AndAlso Standards.Any(Function(s) s.ID = standard.ID)
    End Function
End Class

Partial Public Class MultiChoiceQuestion
    ''' <summary>
    ''' Finds the answer's position in Answers and passes it to the index-based GetBullet overload.
    ''' An answer that is not in the list gives index -1.
    ''' </summary>
    Public Function GetBullet(answer As TTAnswer) As String Implements ITTMultiChoiceQuestion.GetBullet
        Return GetBullet(Answers.IndexOf(answer))
    End Function
End Class

Partial Public Class TTVersionedMultiChoiceQuestion
    ''' <summary>The bullet the answer shows in this version.</summary>
    Public Function GetBullet(answer As TTAnswer) As String Implements ITTMultiChoiceQuestion.GetBullet
        ' This is the same lookup as the unversioned question, but the index comes from this
        ' version's own Answers order.
        Return GetBullet(Answers.IndexOf(answer))
    End Function
End Class

Partial Public Class TTTeam
    ''' <summary>The team's average points: over all members, or over those who responded.</summary>
    Public Function TeamScore(includeNonResponders As Boolean) As Double
        ' With includeNonResponders every member counts. Otherwise only members with at least one
        ' response count, so a member who never answered does not pull the average down.
        Dim members = Participants.Where(Function(p) includeNonResponders OrElse p.ResponseCount > 0).ToList()
        ' An empty selection scores 0 instead of letting Average throw. Example: members score 10,
        ' 0 and 20, and the 0-point member never responded; the result is 15 without
        ' non-responders and 10 with them.
        Return If(members.Count = 0, 0, members.Average(Function(p) p.PerformancePoints))
    End Function

    ''' <summary>The team's average points on one question: over all members, or over its responders.</summary>
    Public Function TeamScoreForQuestion(question As TTQuestion, includeNonResponders As Boolean) As Double
        ' ResponseOf gives Nothing for a member with no response to this question. Those Nothing
        ' entries stay in the list only when non-responders are included.
        Dim responses = Participants.Select(Function(p) question.ResponseOf(p)).Where(Function(r) includeNonResponders OrElse r IsNot Nothing).ToList()
        ' Kept Nothing entries count as 0 points. For example, two members with 4 points and one
        ' silent member average to 8/3 with includeNonResponders; an empty list yields 0.
        Return If(responses.Count = 0, 0, responses.Average(Function(r) If(r Is Nothing, 0, r.Points)))
    End Function
End Class

Partial Public Class TTSession
    Public ReadOnly Property ParticipationPoints As Double
        Get
            ' A session without MetaData reports 0 participation points.
            Return If(MetaData Is Nothing, 0, MetaData.ParticipationPoints)
        End Get
    End Property

    ''' <summary>
    ''' Only the reference is read-only: events are added to and removed from these lists in place.
    ''' </summary>
    Public ReadOnly Property TTSessionEvents As New List(Of TTEvents.TTSessionEvent)
    Public ReadOnly Property TTParticipantEvents As New List(Of TTEvents.TTParticipantEvent)
End Class

Namespace TTEvents
    Public Class TTSessionEvent
        Public Enum SessionEventType
            SessionStarted = 0
            SessionEnded = 1
            PollOpened = 2
            PollClosed = 3
        End Enum
        Public Property EventType As SessionEventType
        Public Property TimeStamp As DateTime
        Public Property Detail As String

        Public Function GetDescription() As String
            ' Puts a space at each lower-to-upper case boundary of the enum name, so PollOpened
            ' becomes "Poll Opened". A non-empty Detail is appended after ": ".
            Return System.Text.RegularExpressions.Regex.Replace(EventType.ToString(), "(?<=[a-z])(?=[A-Z])", " ") & If(String.IsNullOrEmpty(Detail), "", ": " & Detail)
        End Function
    End Class

    Public Class TTParticipantEvent
        Public Enum ParticipantEventType
            Joined = 0
            Left = 1
        End Enum
        Public Property EventType As ParticipantEventType
        Public Property TimeStamp As DateTime
        Public Property DeviceID As String
        Public Property FirstName As String
        Public Property LastName As String

        Public Function GetDescription() As String
            ' Trim drops the joining space when one name part is empty, and gives "" when both
            ' parts are empty or Nothing.
            Dim name = Trim(FirstName & " " & LastName)
            ' Without a name the device ID is shown alone, e.g. "abc joined". With a name the
            ' result looks like "Ann Lee (abc) left".
            Return If(name = "", DeviceID, name & " (" & DeviceID & ")") & " " & EventType.ToString().ToLower()
        End Function
    End Class
End Namespace

Partial Public Class TTUserFeedback
    Public Enum MessageType
        Feedback = 0
    End Enum
    ''' <summary>
    ''' Every message reports Feedback; the enum has no other member.
    ''' </summary>
    Public ReadOnly Property Type As MessageType = MessageType.Feedback
    Public ReadOnly Property TimeStamp As DateTime
        Get
            ' Exposes Time under the same TimeStamp name that session and participant events use.
            Return Time
        End Get
    End Property

    ''' <summary>"name: message", the name of the participant whose device sent it (else the device ID).</summary>
    Public Function GetDescription(participantList As TTParticipantList) As String
        ' The sender's ID is the key into the participant list. When the list is missing or gives
        ' Nothing for the ID, the raw ID is printed in place of a display name.
        Dim p As TTParticipant = If(participantList Is Nothing, Nothing, participantList.Participants(ID))
        Return If(p Is Nothing, ID, p.DisplayName) & ": " & Message
    End Function
End Class
