' Versions of a question list: the base questions in another order, with answers reordered.

Public Class TTVersionedQuestion
    Implements ITTQuestion

    ''' <summary>
    ''' Every piece of question content lives on this shared base question, which is set once in the
    ''' constructor. Edits made through any version's wrapper therefore change the question in every
    ''' version and in the base list.
    ''' </summary>
    Private ReadOnly _base As TTQuestion
    ''' <summary>
    ''' The owning version, compared by reference with each responder's Version to decide which
    ''' responses belong to this wrapper.
    ''' </summary>
    Public Property Version As TTVersion
    Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ITTQuestion.PropertyChanged

    Public Sub New(base As TTQuestion, version As TTVersion)
        _base = base
        Me.Version = version
    End Sub

    Public ReadOnly Property Base As TTQuestion Implements ITTQuestion.Base
        Get
            Return _base
        End Get
    End Property

    Public Property Text As String Implements ITTQuestion.Text
        Get
            Return _base.Text
        End Get
        Set(value As String)
            ' Writes through to the base, so the new text appears in every version that wraps the
            ' same question.
            _base.Text = value
        End Set
    End Property

    Public ReadOnly Property TPQuestionType As TTQuestionType Implements ITTQuestion.TPQuestionType
        Get
            Return _base.TPQuestionType
        End Get
    End Property

    Public ReadOnly Property Parent As ITTQuestionList Implements ITTQuestion.Parent
        Get
            ' Reports the version, not the base question's own list, so callers walking up from
            ' this question stay inside the version.
            Return Version
        End Get
    End Property

    Public Property HTML As String Implements ITTQuestion.HTML
        Get
            Return _base.HTML
        End Get
        Set(value As String)
            _base.HTML = value
        End Set
    End Property

    Public ReadOnly Property HTMLWithFullImagePaths As String Implements ITTQuestion.HTMLWithFullImagePaths
        Get
            Return _base.HTMLWithFullImagePaths
        End Get
    End Property

    Public ReadOnly Property IsVersion As Boolean Implements ITTQuestion.IsVersion
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Key As Integer Implements ITTQuestion.Key
        Get
            Return _base.Key
        End Get
    End Property

    Public Property NarrativeGUID As Guid Implements ITTQuestion.NarrativeGUID
        Get
            Return _base.NarrativeGUID
        End Get
        Set(value As Guid)
            _base.NarrativeGUID = value
        End Set
    End Property

    Public Property HTMLRationale As String Implements ITTQuestion.HTMLRationale
        Get
            Return _base.HTMLRationale
        End Get
        Set(value As String)
            _base.HTMLRationale = value
        End Set
    End Property

    Public ReadOnly Property HTMLRationaleWithFullImagePaths As String Implements ITTQuestion.HTMLRationaleWithFullImagePaths
        Get
            Return _base.HTMLRationaleWithFullImagePaths
        End Get
    End Property

    ''' <summary>The base question's responses of the responders of this version.</summary>
    Public ReadOnly Property Responses As TTResponseCollection Implements ITTQuestion.Responses
        Get
            ' Filters by reference identity: responses from responders bound to another version,
            ' or to none, are excluded. A new collection is built on every call.
            Return New TTResponseCollection(_base.ResponseList.Where(Function(r) r.Responder.Version Is Version))
        End Get
    End Property

    Public ReadOnly Property ResponseCount As Integer Implements ITTQuestion.ResponseCount
        Get
            ' Builds the whole filtered collection just to count it, so repeated calls repeat the
            ' filtering.
            Return Responses.Count
        End Get
    End Property

    ''' <summary>Turns a response in this version's answer order into the base order.</summary>
    Protected Overridable Function ToBaseResponse(response As String) As String
        ' The identity mapping, for questions whose answers are not reordered per version; the
        ' multiple-choice subclass overrides it.
        Return response
    End Function

    ''' <summary>Records a response given in this version: the responder is bound to the version
    ''' and the answer keys are mapped to the base question's.</summary>
    Public Function AddResponse(deviceID As String, response As String, time As DateTime) As TTResponse Implements ITTQuestion.AddResponse
        ' Without a parent list there is no responder to bind, and the response is recorded on the
        ' base only.
        If _base.Parent IsNot Nothing Then
            Dim r = _base.Parent.Responder(deviceID)
            ' An unknown device gets a new responder with empty name fields before it is bound.
            If r Is Nothing Then r = _base.Parent.AddResponder(deviceID, "", "")
            ' Binding must happen before the response is recorded so the Responses and GetResults
            ' filters see it. Rebinding an existing responder moves all of that responder's
            ' responses on every question into this version's views.
            r.Version = Version
        End If
        ' The stored response is in base answer order, so scoring on the base works the same way
        ' for every version.
        Return _base.AddResponse(deviceID, ToBaseResponse(response), time)
    End Function

    Public Function GetResults(Optional participants As Object = Nothing) As TTResults Implements ITTQuestion.GetResults
        ' Applies the base's participant filter first and then keeps only this version's
        ' responders, before the base builds results from that reduced list.
        Dim list = _base.FilterResponses(participants).Where(Function(r) r.Responder.Version Is Version).ToList()
        Return _base.BuildResults(list)
    End Function

    Public Function ResponseHistoryEntries(deviceID As String) As List(Of ResponseEntry) Implements ITTQuestion.ResponseHistoryEntries
        Return _base.ResponseHistoryEntries(deviceID)
    End Function

    Public Function GetQuestionHTML(Optional fullImagePaths As Boolean = False) As String Implements ITTQuestion.GetQuestionHTML
        Return _base.GetQuestionHTML(fullImagePaths)
    End Function

    Public Sub Score() Implements ITTQuestion.Score
        ' Scores the base question, which holds the responses of all versions, not just this one.
        _base.Score()
    End Sub

    Public Function TotalCorrect() As Integer Implements ITTQuestion.TotalCorrect
        ' Counts only this version's responses whose state is Correct.
        Return Responses.Where(Function(r) r.State = TTValueType.Correct).Count()
    End Function

    Public Overrides Function ToString() As String
        Return _base.Text
    End Function
End Class

''' <summary>A multiple-choice question of a version: AnswerMap(i) is the base index of the answer shown i-th.</summary>
Public Class TTVersionedMultiChoiceQuestion
    Inherits TTVersionedQuestion
    Implements ITTMultiChoiceQuestion

    ''' <summary>
    ''' For example, [2,0,1] shows base answer 2 first, then 0, then 1.
    ''' </summary>
    Public ReadOnly Property AnswerMap As New List(Of Integer)

    Public Sub New(base As MultiChoiceQuestion, version As TTVersion)
        MyBase.New(base, version)
        ' Starts as the identity order, so a new version shows answers exactly as the base does.
        For i As Integer = 0 To base.AnswerCount - 1
            AnswerMap.Add(i)
        Next
    End Sub

    Public ReadOnly Property MultichoiceBase As MultiChoiceQuestion Implements ITTMultiChoiceQuestion.MultichoiceBase
        Get
            Return DirectCast(Base, MultiChoiceQuestion)
        End Get
    End Property

    Public ReadOnly Property MCBase As MultiChoiceQuestion Implements ITTMultiChoiceQuestion.MCBase
        Get
            Return MultichoiceBase
        End Get
    End Property

    ''' <summary>
    ''' These explicit implementations satisfy the ITTMultiChoiceQuestion copies of ITTQuestion
    ''' members and return the same values as the public ones.
    ''' </summary>
    Private ReadOnly Property IMC_Base As TTQuestion Implements ITTMultiChoiceQuestion.Base
        Get
            Return Base
        End Get
    End Property

    Private ReadOnly Property IMC_TPQuestionType As TTQuestionType Implements ITTMultiChoiceQuestion.TPQuestionType
        Get
            Return Base.TPQuestionType
        End Get
    End Property

    Private ReadOnly Property IMC_Parent As ITTQuestionList Implements ITTMultiChoiceQuestion.Parent
        Get
            Return Version
        End Get
    End Property

    Public ReadOnly Property IsGraded As Boolean Implements ITTMultiChoiceQuestion.IsGraded
        Get
            Return MultichoiceBase.IsGraded
        End Get
    End Property

    ''' <summary>The base answers in this version's order.</summary>
    Public ReadOnly Property Answers As TTAnswerList Implements ITTMultiChoiceQuestion.Answers
        Get
            ' Syncs first so answers added to or removed from the base since the last call are
            ' reflected before the map is used as indexes.
            SyncMap()
            Return New TTAnswerList(AnswerMap.Select(Function(i) MultichoiceBase.Answers(i)))
        End Get
    End Property

    Public Function AnswerCount() As Integer Implements ITTMultiChoiceQuestion.AnswerCount
        Return MultichoiceBase.AnswerCount
    End Function

    Public Function GetBullet(index As Integer) As String Implements ITTMultiChoiceQuestion.GetBullet
        ' The bullet is taken from the base by display position, so bullets follow the shown
        ' order, not the answer's base position.
        Return MultichoiceBase.GetBullet(index)
    End Function

    Private Function IMC_GetResults(Optional participants As Object = Nothing) As TTResults Implements ITTMultiChoiceQuestion.GetResults
        Return GetResults(participants)
    End Function

    Public Sub MoveAnswer(fromIndex As Integer, toIndex As Integer) Implements ITTMultiChoiceQuestion.MoveAnswer
        ' Example: with map [0,1,2,3], MoveAnswer(0,2) removes 0 to get [1,2,3], then inserts it
        ' at 2 to give [1,2,0,3]. Indexes outside the list make List throw.
        SyncMap()
        Dim v = AnswerMap(fromIndex)
        AnswerMap.RemoveAt(fromIndex)
        AnswerMap.Insert(toIndex, v)
    End Sub

    ''' <summary>Takes over another version question's order, as far as it fits this question's answers.</summary>
    Public Sub MapAnswers(map As List(Of Integer))
        ' Out-of-range and repeated indexes are dropped, then SyncMap appends the missing ones.
        ' With 3 answers, [3,1,1,0] becomes [1,0] and then [1,0,2].
        Dim n = MultichoiceBase.AnswerCount
        AnswerMap.Clear()
        For Each i In map
            If i >= 0 AndAlso i < n AndAlso Not AnswerMap.Contains(i) Then AnswerMap.Add(i)
        Next
        SyncMap()
    End Sub

    ''' <summary>Keeps the map a permutation of the base answers after answers were added or removed.</summary>
    Private Sub SyncMap()
        ' Indexes past the current answer count are removed, and missing indexes are appended at
        ' the end in ascending order. With 4 answers, [1,0,2] becomes [1,0,2,3].
        Dim n = MultichoiceBase.AnswerCount
        AnswerMap.RemoveAll(Function(i) i >= n)
        For i As Integer = 0 To n - 1
            If Not AnswerMap.Contains(i) Then AnswerMap.Add(i)
        Next
    End Sub

    Protected Overrides Function ToBaseResponse(response As String) As String
        SyncMap()
        ' Each key k is used as a zero-based position in this version's order and written back
        ' one-based in base order. With map [2,0,1], key 0 gives "3". A key outside the map is
        ' only shifted by one, so 5 gives "6".
        Dim keys = PublicMethods.ParseKeys(response)
        Return String.Join(",", keys.Select(Function(k) If(k >= 0 AndAlso k < AnswerMap.Count, AnswerMap(k) + 1, k + 1).ToString()))
    End Function
End Class

Public Class TTVersion
    Implements ITTQuestionList

    ''' <summary>
    ''' Holds one wrapper per question in this version's display order; the wrapped base questions
    ''' are shared with the session.
    ''' </summary>
    Private ReadOnly _questions As New List(Of ITTQuestion)
    Public Property Code As String = ""
    ''' <summary>
    ''' May be Nothing; the statistics and collections below then return zero or empty results
    ''' instead of failing.
    ''' </summary>
    Friend Property Session As TTSession

    Public Sub New(Optional session As TTSession = Nothing)
        Me.Session = session
    End Sub

    ''' <summary>The points possible in this version.</summary>
    Public ReadOnly Property CalculatedPoints As Double
        Get
            ' Sums each base question's maximum points, so the total does not depend on the answer
            ' order.
            Return _questions.Sum(Function(q) q.Base.MaxPoints)
        End Get
    End Property

    Private ReadOnly Property BaseQuestions As List(Of TTQuestion)
        Get
            Return _questions.Select(Function(q) q.Base).ToList()
        End Get
    End Property

    Public ReadOnly Property AverageResponseCountPerResponder As Double
        Get
            ' The zero guards are needed because Average and Max throw on an empty sequence.
            If Session Is Nothing Then Return 0
            Dim c = Session.ResponseCounts(BaseQuestions, Me)
            Return If(c.Count = 0, 0, c.Average())
        End Get
    End Property

    Public ReadOnly Property HighestResponseCount As Integer
        Get
            If Session Is Nothing Then Return 0
            Dim c = Session.ResponseCounts(BaseQuestions, Me)
            Return If(c.Count = 0, 0, c.Max())
        End Get
    End Property

    ''' <summary>The share (0 to 1) of this version's points its responders earned on average.</summary>
    Public ReadOnly Property AverageCalculatedScore As Double
        Get
            Return If(Session Is Nothing, 0, Session.AverageScoreShare(BaseQuestions, Me))
        End Get
    End Property

    Public ReadOnly Property VersionName As String
        Get
            Return Code
        End Get
    End Property

    Public ReadOnly Property Questions As List(Of ITTQuestion) Implements ITTQuestionList.Questions
        Get
            Return _questions
        End Get
    End Property

    Public ReadOnly Property QuestionCount(Optional type As TTQuestionType = TTQuestionType.None) As Integer Implements ITTQuestionList.QuestionCount
        Get
            ' None counts every question. Any other type matches either the reported type or the
            ' base question type.
            If type = TTQuestionType.None Then Return _questions.Count
            Return _questions.Where(Function(q) q.Base.TPQuestionType = type OrElse q.Base.BaseQuestionType = type).Count()
        End Get
    End Property

    Public Function Question(index As Integer) As ITTQuestion Implements ITTQuestionList.Question
        ' An out-of-range index returns Nothing instead of throwing.
        Return If(index >= 0 AndAlso index < _questions.Count, _questions(index), Nothing)
    End Function

    Public Function IndexOf(baseQuestion As TTQuestion) As Integer
        ' Returns -1 when no wrapper in this version holds that base question.
        Return _questions.FindIndex(Function(q) q.Base Is baseQuestion)
    End Function

    Friend Sub RemoveBase(baseQuestion As TTQuestion)
        ' Removes every wrapper of the base question, in case it was added more than once.
        _questions.RemoveAll(Function(q) q.Base Is baseQuestion)
    End Sub

    ''' <summary>Adds a base question (answers in base order) or a copy of another version's question.</summary>
    Public Function AddQuestion(question As Object) As TTVersionedQuestion
        Dim vq As TTVersionedQuestion
        ' Copying from another version creates a new wrapper on the same base and copies its
        ' answer order through MapAnswers. The two versions then keep separate maps.
        If TypeOf question Is TTVersionedQuestion Then
            Dim src = DirectCast(question, TTVersionedQuestion)
            vq = MakeVersioned(src.Base)
            If TypeOf src Is TTVersionedMultiChoiceQuestion AndAlso TypeOf vq Is TTVersionedMultiChoiceQuestion Then
                DirectCast(vq, TTVersionedMultiChoiceQuestion).MapAnswers(DirectCast(src, TTVersionedMultiChoiceQuestion).AnswerMap)
            End If
        Else
            ' Any argument that is neither a versioned question nor a TTQuestion fails this cast.
            vq = MakeVersioned(DirectCast(question, TTQuestion))
        End If
        _questions.Add(vq)
        MakeDirty()
        Return vq
    End Function

    Private Function MakeVersioned(q As TTQuestion) As TTVersionedQuestion
        ' Priority-ranking questions get the plain wrapper, so they have no per-version answer
        ' map.
        If TypeOf q Is MultiChoiceQuestion AndAlso Not TypeOf q Is PriorityRankingQuestion Then Return New TTVersionedMultiChoiceQuestion(DirectCast(q, MultiChoiceQuestion), Me)
        Return New TTVersionedQuestion(q, Me)
    End Function

    ''' <summary>Adds a base question showing at most limit answers: the correct ones first, then
    ''' the others in order (the map holds only those answers).</summary>
    Public Function AddQuestionLimited(question As TTQuestion, limit As Integer, questionList As TTSession) As TTVersionedQuestion
        Dim vq = AddQuestion(question)
        Dim mv = TryCast(vq, TTVersionedMultiChoiceQuestion)
        ' A limit of zero or less, or one at or above the answer count, keeps every answer.
        If mv IsNot Nothing AndAlso limit > 0 AndAlso limit < mv.AnswerMap.Count Then
            Dim mc = mv.MultichoiceBase
            ' OrderBy is stable, so correct answers come first in base order. After Take, the kept
            ' answers are sorted back to base order. With 5 answers, answer 3 correct and a limit
            ' of 3, the ordering [3,0,1,2,4] keeps [3,0,1], which becomes [0,1,3].
            Dim keep = mv.AnswerMap.OrderBy(Function(i) If(mc.Answers(i).ValueType = TTValueType.Correct, 0, 1)).Take(limit).OrderBy(Function(i) i).ToList()
            mv.AnswerMap.Clear()
            mv.AnswerMap.AddRange(keep)
        End If
        Return vq
    End Function

    Public Sub MoveQuestion(fromIndex As Integer, toIndex As Integer)
        Dim q = _questions(fromIndex)
        _questions.RemoveAt(fromIndex)
        ' After the removal, toIndex is clamped to the list end. Moving the first of 4 questions
        ' to 10 puts it at position 3, the last place.
        _questions.Insert(Math.Min(toIndex, _questions.Count), q)
        MakeDirty()
    End Sub

    ''' <summary>Shuffles the question order and/or each multiple-choice question's answer order.</summary>
    Public Sub Randomize(randomizeQuestions As Boolean, randomizeAnswers As Boolean)
        Dim rnd As New Random()
        If randomizeQuestions Then
            ' Sorting by random keys shuffles the list; OrderBy draws one key per element.
            Dim shuffled = _questions.OrderBy(Function(q) rnd.Next()).ToList()
            _questions.Clear()
            _questions.AddRange(shuffled)
        End If
        If randomizeAnswers Then
            For Each mv In _questions.OfType(Of TTVersionedMultiChoiceQuestion)()
                ' True/false questions keep their answer order.
                If mv.MultichoiceBase.TrueFalse Then Continue For
                Dim shuffled = mv.AnswerMap.OrderBy(Function(i) rnd.Next()).ToList()
                mv.AnswerMap.Clear()
                mv.AnswerMap.AddRange(shuffled)
            Next
        End If
        MakeDirty()
    End Sub

    Friend Function FindVersioned(baseQuestion As TTQuestion) As TTVersionedQuestion
        ' Returns Nothing when the base question is not in this version.
        Return _questions.OfType(Of TTVersionedQuestion)().FirstOrDefault(Function(q) q.Base Is baseQuestion)
    End Function

    Public ReadOnly Property BaseSession As TTSession Implements ITTQuestionList.BaseSession
        Get
            Return Session
        End Get
    End Property

    ''' <summary>The participants whose responders answer this version.</summary>
    Public ReadOnly Property Participants As TTParticipantCollection Implements ITTQuestionList.Participants
        Get
            If Session Is Nothing Then Return New TTParticipantCollection()
            ' Uses reference identity with each participant's version, and builds a new collection
            ' on every call.
            Return New TTParticipantCollection(Session.Participants.Where(Function(p) p.ValidVersionRef Is Me))
        End Get
    End Property

    Public ReadOnly Property ActiveParticipants As List(Of TTParticipant) Implements ITTQuestionList.ActiveParticipants
        Get
            ' A participant counts as active after giving at least one response.
            Return Participants.Where(Function(p) p.ResponseCount > 0).ToList()
        End Get
    End Property

    Public ReadOnly Property QuestionListType As QuestionListTypeEnum Implements ITTQuestionList.QuestionListType
        Get
            Return QuestionListTypeEnum.Version
        End Get
    End Property

    Public ReadOnly Property ParticipantCount As Integer Implements ITTQuestionList.ParticipantCount
        Get
            Return Participants.Count
        End Get
    End Property

    Public ReadOnly Property ActiveParticipantsCount As Integer Implements ITTQuestionList.ActiveParticipantsCount
        Get
            Return ActiveParticipants.Count
        End Get
    End Property

    Public ReadOnly Property Text As String Implements ITTQuestionList.Text
        Get
            Return Code
        End Get
    End Property

    Public ReadOnly Property AverageScore As Double Implements ITTQuestionList.AverageScore
        Get
            ' Returns the average earned share of all points. With 10 points and two active
            ' participants scoring 6 and 8, the result is 7/10 = 0.7. The guard prevents division
            ' by zero and Average on an empty list.
            Dim total = _questions.Sum(Function(q) q.Base.MaxPoints)
            Dim active = ActiveParticipants
            If total = 0 OrElse active.Count = 0 Then Return 0
            Return active.Average(Function(p) p.PerformancePoints) / total
        End Get
    End Property

    Public ReadOnly Property IsMasterList As Boolean Implements ITTQuestionList.IsMasterList
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Narratives As List(Of TTNarrative) Implements ITTQuestionList.Narratives
        Get
            Return If(Session Is Nothing, New List(Of TTNarrative), Session.Narratives)
        End Get
    End Property

    Public Sub MakeDirty() Implements ITTQuestionList.MakeDirty
        ' Without a session there is nothing to mark changed, so edits to a detached version are
        ' not flagged.
        If Session IsNot Nothing Then Session.MakeDirty()
    End Sub

    Public Function BuildDemographics() As List(Of TTDemographic) Implements ITTQuestionList.BuildDemographics
        Return If(Session Is Nothing, New List(Of TTDemographic), Session.BuildDemographics())
    End Function

    Public Function Participant(index As Integer) As TTParticipant Implements ITTQuestionList.Participant
        ' Indexes the filtered participant collection, which is rebuilt on each call.
        Return Participants(index)
    End Function

    Public Overrides Function ToString() As String
        Return Code
    End Function
End Class
