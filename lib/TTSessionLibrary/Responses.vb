' Responders, responses, result tallies, teams and demographics.
Imports System.Collections.ObjectModel

''' <summary>
''' A responding device: its names and user ID, its device-test state and the version of the
''' questions it was shown. It finds its participant through the session's participant list by
''' device ID.
''' </summary>
Public Class TTResponder
    Public Enum eTestState
        None = 0
        TestSent = 1
        TestInitiated = 2
        InProgress = 3
        Complete = 4
        DeviceMissing = 5
    End Enum

    ''' <summary>
    ''' Keys compare case-insensitively.
    ''' </summary>
    Private _userData As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Property FirstName As String = ""
    Public Property LastName As String = ""
    Public Property UserID As String = ""
    Public Property AnonymousID As String = ""
    Public Property DeviceTestIndex As Integer
    Public Property TestState As eTestState
    Public Property Version As TTVersion
    Friend Property Session As TTSession

    ''' <summary>
    ''' Holds only the normalized form, because every write goes through the DeviceID setter.
    ''' </summary>
    Private _deviceID As String = ""

    ''' <summary>A responder of a device ID, or (given a session) one whose device is set afterwards.</summary>
    Public Sub New(owner As Object)
        ' A TTSession owner sets Session and leaves the device empty. Any other owner is converted
        ' with CStr and stored, normalized, as the device ID.
        If TypeOf owner Is TTSession Then Session = DirectCast(owner, TTSession) Else DeviceID = CStr(owner)
    End Sub

    Public Property DeviceID As String
        Get
            Return _deviceID
        End Get
        Set(value As String)
            ' Storing the normalized form lets lookups compare device IDs directly, as the
            ' TTResponseCollection indexer does after normalizing its key the same way.
            _deviceID = PublicMethods.NormalizeDevice(value)
        End Set
    End Property

    Public Sub SetVersion(version As TTVersion)
        Me.Version = version
    End Sub

    ''' <summary>The participant of the session's list that owns this device.</summary>
    Public ReadOnly Property Participant As TTParticipant
        Get
            ' Without a session or a participant list there is no participant. A responder built
            ' from a device ID has no Session, so it gets Nothing here unless Session is assigned
            ' inside the library.
            If Session Is Nothing OrElse Session.ParticipantList Is Nothing Then Return Nothing
            Return Session.ParticipantList.FindByDevice(DeviceID)
        End Get
    End Property

    Public Sub AddUserData(firstName As String, lastName As String, userID As String)
        ' Empty or Nothing arguments keep the existing values, so a partial update never blanks a
        ' known name or ID.
        If Not String.IsNullOrEmpty(firstName) Then Me.FirstName = firstName
        If Not String.IsNullOrEmpty(lastName) Then Me.LastName = lastName
        If Not String.IsNullOrEmpty(userID) Then Me.UserID = userID
    End Sub

    Public Sub ClearVersion()
        Version = Nothing
    End Sub

    Public Overrides Function ToString() As String
        ' Lists and reports show the responder by its normalized device ID.
        Return DeviceID
    End Function
End Class

''' <summary>Responses by index, or by a device ID (Nothing when the device has none).</summary>
Public Class TTResponseCollection
    Inherits List(Of TTResponse)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fills the new collection from the given sequence.
    ''' </summary>
    Public Sub New(items As IEnumerable(Of TTResponse))
        MyBase.New(items)
    End Sub

    Default Public Overloads ReadOnly Property Item(deviceID As String) As TTResponse
        Get
            ' The key is normalized like TTResponder.DeviceID, so differently formatted IDs of one
            ' device match. The first matching response wins, and responses without a responder
            ' are skipped.
            Dim d = PublicMethods.NormalizeDevice(deviceID)
            Return Me.FirstOrDefault(Function(r) r.Responder IsNot Nothing AndAlso r.Responder.DeviceID = d)
        End Get
    End Property
End Class

Public Class ResponseEntry
    Public Property Response As String
    Public Property Time As DateTime
End Class

Public Class TTResponse
    Public Property Responder As TTResponder
    Public Property Response As String = ""
    Public Property State As TTValueType
    Public Property Question As TTQuestion
    Public Property Time As DateTime
    Public Property Points As Double
    Public Property MultiChoiceAnswers As New List(Of TTAnswer)

    ''' <summary>The voting weight of the responding participant (1 without one).</summary>
    Public ReadOnly Property Weight As Double
        Get
            ' Weight is 1 when there is no responder or no matching participant, otherwise the
            ' participant's VotingWeight. TTResults.Tally adds this value to WeightedCount.
            Dim p = If(Responder Is Nothing, Nothing, Responder.Participant)
            Return If(p Is Nothing, 1, p.VotingWeight)
        End Get
    End Property

    ''' <summary>The response as shown in reports: answer bullets for choices, else the text.</summary>
    Public ReadOnly Property ReportResponse As String
        Get
            ' Choice and matching questions show the bullets of their chosen answers, joined by ",
            ' ". The master bullets are used, and picks that resolve to no answer are dropped.
            If TypeOf Question Is MultiChoiceQuestion OrElse TypeOf Question Is MatchingQuestion Then
                Return Join(Answers(False, False, True, True), ", ")
            End If
            Return Response
        End Get
    End Property

    ''' <summary>The chosen answers as bullets (asBullets) or texts. With a version, the bullets are
    ''' those the responder saw.</summary>
    Public Function Answers(useVersion As Boolean, includeEmpty As Boolean, asBullets As Boolean, Optional trimText As Boolean = True) As String()
        Dim result As New List(Of String)
        Dim mc = TryCast(Question, MultiChoiceQuestion)
        Dim ma = TryCast(Question, MatchingQuestion)
        ' Any other question type returns the raw Response as the single element, whatever the
        ' flags say.
        If mc Is Nothing AndAlso ma Is Nothing Then Return {Response}
        ' ChosenAnswers turns the stored Response text into answer objects. Nothing entries stand
        ' for picks that match no answer, and includeEmpty decides below whether they appear as
        ' "".
        Dim chosen As List(Of TTAnswer) = If(mc IsNot Nothing, mc.ChosenAnswers(Response), ma.ChosenAnswers(Response))
        Dim all As List(Of TTAnswer) = If(mc IsNot Nothing, mc.Answers, ma.Answers)
        Dim vq As TTVersionedMultiChoiceQuestion = Nothing
        ' Versioned bullets apply only to multi-choice questions whose responder has a version.
        ' Matching questions, and text output, ignore the version.
        If useVersion AndAlso Responder IsNot Nothing AndAlso Responder.Version IsNot Nothing AndAlso mc IsNot Nothing Then
            vq = TryCast(Responder.Version.FindVersioned(mc), TTVersionedMultiChoiceQuestion)
        End If
        For Each a In chosen
            If a Is Nothing Then
                If includeEmpty Then result.Add("")
                Continue For
            End If
            If asBullets Then
                ' The index is taken in the master answer list, and AnswerMap then gives the
                ' position that answer had in the responder's version. For example, with AnswerMap
                ' {2,0,1} master index 2 becomes position 0, and position 0's bullet is returned.
                Dim i As Integer = all.IndexOf(a)
                If vq IsNot Nothing Then i = vq.AnswerMap.IndexOf(i)
                ' The mapped index is passed to the master question's GetBullet, not to the
                ' versioned question's.
                result.Add(If(mc IsNot Nothing, mc.GetBullet(i), ma.GetBullet(i)))
            Else
                ' With trimText a Nothing text becomes "". Without it the text is returned as
                ' stored, including Nothing.
                result.Add(If(trimText, If(a.Text, "").Trim(), a.Text))
            End If
        Next
        Return result.ToArray()
    End Function

    Public Overrides Function ToString() As String
        Return Response
    End Function
End Class

''' <summary>
''' One tallied answer: its name, its raw count and the sum of its responders' voting weights.
''' </summary>
Public Class TTResult
    Public Property Name As String
    Public Property ValueType As TTValueType
    Public Property Count As Double
    Public Property WeightedCount As Double
    Public Property PointResponses As List(Of PointResponse)

    Public Sub New(name As String, valueType As TTValueType, pointResponses As List(Of PointResponse))
        Me.Name = name
        Me.ValueType = valueType
        ' A Nothing list becomes an empty one, so PointResponses can be iterated without a check.
        Me.PointResponses = If(pointResponses, New List(Of PointResponse))
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class TTResults
    Public ReadOnly Property Results As New List(Of TTResult)
    Public Property Responses As Integer
    Public Property Responders As Integer
    Public Property Participants As Integer

    ''' <summary>
    ''' Finds or creates the result for the name; the first call fixes its ValueType from state.
    ''' Each call adds 1 to Count and the response's Weight to WeightedCount, so weights 1 and 2.5
    ''' give Count 2 and WeightedCount 3.5.
    ''' </summary>
    Friend Sub Tally(name As String, r As TTResponse, state As TTValueType)
        Dim result = ResultByName(name)
        If result Is Nothing Then result = New TTResult(name, state, Nothing) : Results.Add(result)
        result.Count += 1
        result.WeightedCount += r.Weight
    End Sub

    Friend Sub SetTotals(list As List(Of TTResponse))
        ' Responses counts every response and Responders counts distinct device IDs, so one device
        ' answering twice gives 2 and 1. Participants is left as it was.
        Responses = list.Count
        Responders = list.Select(Function(r) r.Responder.DeviceID).Distinct().Count()
    End Sub

    Public Function Result(index As Integer) As TTResult
        Return Results(index)
    End Function

    Public Function ResultByName(name As String) As TTResult
        ' Names match case-sensitively, and the first result with that name is returned.
        Return Results.FirstOrDefault(Function(r) r.Name = name)
    End Function

    Public Function GetCounts() As Double()
        Return Results.Select(Function(r) r.Count).ToArray()
    End Function

    Public Function GetAnswers() As String()
        Return Results.Select(Function(r) r.Name).ToArray()
    End Function

    ''' <summary>The result of the highest count (Nothing when empty).</summary>
    Public ReadOnly Property Highest As TTResult
        Get
            ' OrderByDescending is stable, so among equal counts the earliest tallied result is
            ' returned.
            Return Results.OrderByDescending(Function(r) r.Count).FirstOrDefault()
        End Get
    End Property

    ''' <summary>The top count results, highest first; with includeOthers the rest are summed as one result "Other".</summary>
    Public Function ShowTopResults(count As Integer, includeOthers As Boolean) As TTResults
        Dim res As New TTResults With {.Responses = Responses, .Responders = Responders, .Participants = Participants}
        Dim ordered = Results.OrderByDescending(Function(r) r.Count).ToList()
        ' The top entries are the same TTResult objects as in this instance, so changing one
        ' changes both. Take returns all results when count exceeds them, and the totals are
        ' copied unchanged.
        res.Results.AddRange(ordered.Take(count))
        ' Other is added only when some results were cut off. For example, counts 5, 3, 2, 1 with
        ' count 2 give 5, 3 and Other 3.
        If includeOthers AndAlso ordered.Count > count Then
            Dim other As New TTResult("Other", TTValueType.NotSet, Nothing)
            For Each r In ordered.Skip(count)
                other.Count += r.Count : other.WeightedCount += r.WeightedCount
            Next
            res.Results.Add(other)
        End If
        Return res
    End Function

    ''' <summary>These results restricted to the given names in that order (0 for absent ones);
    ''' with includeOthers the remaining counts are summed as "Other".</summary>
    Public Function GenerateResultsFor(names As String(), includeOthers As Boolean) As TTResults
        Dim res As New TTResults With {.Responses = Responses, .Responders = Responders, .Participants = Participants}
        For Each n In names
            Dim r = ResultByName(n)
            ' Each named entry is a new TTResult. A name with no tally gets Count 0 and ValueType
            ' NotSet.
            Dim copy As New TTResult(n, If(r Is Nothing, TTValueType.NotSet, r.ValueType), Nothing)
            If r IsNot Nothing Then copy.Count = r.Count : copy.WeightedCount = r.WeightedCount
            res.Results.Add(copy)
        Next
        If includeOthers Then
            Dim other As New TTResult("Other", TTValueType.NotSet, Nothing)
            ' Other sums every result whose name is not requested. For example, A5, B3, C2 with
            ' names {"C","X"} give C 2, X 0 and Other 8.
            For Each r In Results.Where(Function(x) Not names.Contains(x.Name))
                other.Count += r.Count : other.WeightedCount += r.WeightedCount
            Next
            ' Unlike in ShowTopResults, Other is added here even when its count is 0.
            res.Results.Add(other)
        End If
        Return res
    End Function
End Class

''' <summary>An attendance point: a question of the session and who answered it.</summary>
Public Class TTAttendance
    Public ReadOnly Property Question As TTQuestion

    Public Sub New(question As TTQuestion)
        Me.Question = question
    End Sub

    Public ReadOnly Property Name As String
        Get
            ' An untitled question is named by its one-based position, so Key 0 gives "#1".
            Return If(String.IsNullOrEmpty(Question.Text), "#" & (Question.Key + 1), Question.Text)
        End Get
    End Property

    Public ReadOnly Property Attendees As List(Of TTParticipant)
        Get
            If Question.Parent Is Nothing Then Return New List(Of TTParticipant)
            ' Attendees and Absentees split the parent's participants by whether ResponseOf finds
            ' a response, so each participant lands in exactly one of the two lists.
            Return Question.Parent.Participants.Where(Function(p) Question.ResponseOf(p) IsNot Nothing).ToList()
        End Get
    End Property

    Public ReadOnly Property Absentees As List(Of TTParticipant)
        Get
            If Question.Parent Is Nothing Then Return New List(Of TTParticipant)
            ' A question without a parent yields two empty lists.
            Return Question.Parent.Participants.Where(Function(p) Question.ResponseOf(p) Is Nothing).ToList()
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class TTTeam
    Public Property TeamName As String
    Public ReadOnly Property Participants As New List(Of TTParticipant)

    ''' <summary>The points of the team's participants over the session.</summary>
    Public Function TeamScore(session As TTSession) As Double
        ' Sums the PerformancePoints of all members, responders or not, rather than averaging them
        ' as the Boolean overload does.
        Return Participants.Sum(Function(p) p.PerformancePoints)
    End Function

    ''' <summary>The points of the team's participants on one question.</summary>
    Public Function TeamScoreForQuestion(session As TTSession, questionIndex As Integer) As Double
        Dim q = session.Question(questionIndex)
        ' Members with no response to that question add nothing. For example, 3 and 5 points plus
        ' one silent member give 8.
        Return Participants.Select(Function(p) q.ResponseOf(p)).Where(Function(r) r IsNot Nothing).Sum(Function(r) r.Points)
    End Function

    Public Overrides Function ToString() As String
        Return TeamName
    End Function
End Class

Public Class TTDemographicGroupOption
    Public Property Name As String
    Public Property IsSelected As Boolean
    Public ReadOnly Property Participants As New List(Of TTParticipant)
    Public ReadOnly Property DisplayName As String
        Get
            Return Name
        End Get
    End Property
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class

Public Class TTDemographicGroupOptions
    Inherits KeyedCollection(Of String, TTDemographicGroupOption)
    Protected Overrides Function GetKeyForItem(item As TTDemographicGroupOption) As String
        ' Options are keyed by Name, so names must be unique and name lookups are case-sensitive.
        Return item.Name
    End Function
End Class

''' <summary>A grouping of the participants: by a header of the list or by the answers of a question.</summary>
Public Class TTDemographic
    Public Property Name As String
    Public Property Origin As String
    Public ReadOnly Property DemographicGroupOptions As New TTDemographicGroupOptions

    Public ReadOnly Property DisplayName As String
        Get
            Return TTParticipantHeader.LookupDisplayHeader(Name)
        End Get
    End Property

    Public ReadOnly Property GroupCount As Integer
        Get
            Return DemographicGroupOptions.Count
        End Get
    End Property

    Public Function GroupName(index As Integer) As String
        ' Index is the position in the collection, which follows the order in which the groups
        ' were created.
        Return DemographicGroupOptions(index).Name
    End Function

    Public Function GetGroup(name As String) As List(Of TTParticipant)
        ' An unknown name gives a new empty list. A known name returns the option's own list, so
        ' changing that list changes the group.
        If Not DemographicGroupOptions.Contains(name) Then Return New List(Of TTParticipant)
        Return DemographicGroupOptions(name).Participants
    End Function

    Public Function GetGroupResults(index As Integer, question As ITTQuestion) As TTResults
        ' The question computes the results over that group's participants only.
        Return question.GetResults(DemographicGroupOptions(index).Participants)
    End Function

    Public Function HasSameOrigin(other As TTDemographic) As Boolean
        ' Two demographics count as the same only when both their Origin and their Name match.
        Return other IsNot Nothing AndAlso other.Origin = Origin AndAlso other.Name = Name
    End Function

    Friend Sub AddToGroup(value As String, p As TTParticipant)
        If String.IsNullOrEmpty(value) Then Return
        ' A group is created with the first participant having that value, so group order follows
        ' first appearance; empty values join no group, and each participant is added to a group
        ' at most once.
        If Not DemographicGroupOptions.Contains(value) Then DemographicGroupOptions.Add(New TTDemographicGroupOption With {.Name = value})
        If Not DemographicGroupOptions(value).Participants.Contains(p) Then DemographicGroupOptions(value).Participants.Add(p)
    End Sub

    ''' <summary>The participants in either list.</summary>
    Public Shared Function MergeInclusive(a As List(Of TTParticipant), b As List(Of TTParticipant)) As List(Of TTParticipant)
        ' Keeps a's order, including any duplicates, then appends the members of b not yet
        ' present.
        Dim result As New List(Of TTParticipant)(a)
        For Each p In b
            If Not result.Contains(p) Then result.Add(p)
        Next
        Return result
    End Function

    ''' <summary>The participants in both lists.</summary>
    Public Shared Function MergeExclusive(a As List(Of TTParticipant), b As List(Of TTParticipant)) As List(Of TTParticipant)
        ' Keeps a's order and its duplicates, filtered to the members that are also in b.
        Return a.Where(Function(p) b.Contains(p)).ToList()
    End Function

    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class

''' <summary>Feedback messages sent by participants during self-paced polling, as RTF paragraphs.</summary>
Public Class TTUserFeedback
    Public Enum FeedbackDisplay
        Normal = 0
        Highlighted = 1
    End Enum

    Public Property ID As String
    Public Property Message As String
    Public Property Time As DateTime

    ''' <summary>One RTF paragraph "time name: message" for a participant.</summary>
    Public Shared Function DisplayFeedbackRTF(participant As TTParticipant, display As FeedbackDisplay, time As DateTime, message As String) As String
        ' A Nothing participant gives a paragraph with no name.
        Return Paragraph(If(participant Is Nothing, "", participant.DisplayName), display, time, message)
    End Function

    ''' <summary>One RTF paragraph for a device that matches no participant.</summary>
    Public Shared Function DisplayFeedbackWithDeviceIdRTF(deviceID As String, display As FeedbackDisplay, time As DateTime, message As String) As String
        Return Paragraph(deviceID, display, time, message)
    End Function

    Private Shared Function Paragraph(name As String, display As FeedbackDisplay, time As DateTime, message As String) As String
        ' The time uses the current culture's short time format. An empty name leaves just "time:"
        ' as the heading.
        Dim head As String = RtfEscape(time.ToShortTimeString() & If(name = "", "", " " & name) & ":")
        Dim body As String = RtfEscape(message)
        ' Highlighted messages are set in italics; the heading is always bold.
        If display = FeedbackDisplay.Highlighted Then body = "\i " & body & "\i0"
        ' After \b0 the first space ends the control word and the second is shown as a visible
        ' space.
        Return "\b " & head & "\b0  " & body & "\par "
    End Function

    Private Shared Function RtfEscape(s As String) As String
        Dim sb As New Text.StringBuilder
        For Each c In If(s, "")
            Select Case c
                ' Backslashes and braces are RTF syntax, so each one gets a backslash escape.
                Case "\"c, "{"c, "}"c : sb.Append("\"c).Append(c)
                Case Else
                    If AscW(c) > 127 Then sb.Append("\u" & AscW(c) & "?") Else sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function
End Class
