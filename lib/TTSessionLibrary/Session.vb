' The session: question list, versions, participant list, responders and responses.
Imports System.IO

''' <summary>
''' The session-wide question-list view. TTSession implements it as the master list: BaseSession
''' returns the session itself, IsMasterList is True and QuestionListType is Master.
''' </summary>
Public Interface ITTQuestionList
    ReadOnly Property BaseSession As TTSession
    ''' <summary>
    ''' Passing TTQuestionType.None, the default, means every question; any other type counts only
    ''' the questions of that type.
    ''' </summary>
    ReadOnly Property QuestionCount(Optional type As TTQuestionType = TTQuestionType.None) As Integer
    ReadOnly Property ActiveParticipants As List(Of TTParticipant)
    ReadOnly Property Participants As TTParticipantCollection
    ReadOnly Property QuestionListType As QuestionListTypeEnum
    ReadOnly Property ParticipantCount As Integer
    ReadOnly Property ActiveParticipantsCount As Integer
    ReadOnly Property Questions As List(Of ITTQuestion)
    ReadOnly Property Text As String
    ReadOnly Property AverageScore As Double
    ReadOnly Property IsMasterList As Boolean
    ReadOnly Property Narratives As List(Of TTNarrative)
    Function Question(index As Integer) As ITTQuestion
    Sub MakeDirty()
    Function BuildDemographics() As List(Of TTDemographic)
    Function Participant(index As Integer) As TTParticipant
End Interface

''' <summary>A logged event of the session (polling start/stop, messages ...).</summary>
Public Class TTSessionEvent
    ''' <summary>
    ''' AddEvent stores the device ID it is given in Detail, so Detail is an empty string for events
    ''' logged without a device.
    ''' </summary>
    Public Property Time As DateTime
    Public Property Name As String
    Public Property Detail As String
End Class

''' <summary>
''' Holds the questions, versions, responders, narratives and participant list of one session. Most
''' mutating methods end in MakeDirty, which raises SaveState(True). Load and LoadQuestionList reset
''' the dirty flag directly and raise no event.
''' </summary>
Public Class TTSession
    Implements ITTQuestionList

    Public Shared Property AlwaysIgnoreResultRestrictions As Boolean
    ''' <summary>
    ''' Shared by all sessions in the process, and replaced whenever SetQuestionSchemes is called.
    ''' </summary>
    Private Shared _schemes As Object

    Private ReadOnly _questions As New List(Of TTQuestion)
    Private ReadOnly _versions As New List(Of TTVersion)
    Private ReadOnly _responders As New List(Of TTResponder)
    Private ReadOnly _narratives As New List(Of TTNarrative)
    ''' <summary>
    ''' Keys are a participant's ID, or its AssignedDeviceID when the ID is empty.
    ''' ReapplyInstructorLicenses uses them to restore IsLicensed flags.
    ''' </summary>
    Private ReadOnly _instructorLicenses As New List(Of String)
    ''' <summary>
    ''' Never Nothing once the constructor has run, because the ParticipantList setter turns Nothing
    ''' into a new empty list.
    ''' </summary>
    Private _participantList As TTParticipantList
    Private _dirty As Boolean

    ''' <summary>
    ''' Raised with True on every MakeDirty call, even when the session is already dirty, and with
    ''' False on MakeClean.
    ''' </summary>
    Public Event SaveState(NeedSaved As Boolean)
    ''' <summary>
    ''' Raised once per merge group that MergeParticipantLists processes; groups it skips do not
    ''' raise it.
    ''' </summary>
    Public Event MergeProgress()
    Public Event QuestionAdded(question As TTQuestion)
    Public Event QuestionRemoved(question As TTQuestion)

    Public Property SessionType As TTSessionType
    Public Property Name As String = ""
    Public Property Description As String = ""
    Public Property FileName As String = ""
    Public Property WorkingDirectory As String = ""
    ''' <summary>
    ''' AddQuestion copies the countdown, response grid and show-results settings from here when it
    ''' creates a question, so later template changes do not reach existing questions.
    ''' </summary>
    Public Property Template As New TTQuestionListTemplate
    Public Property MetaData As TTSessionMetaData
    Public Property IsReadOnly As Boolean
    Public Property IsAnonymous As Boolean
    Public Property IsAutoList As Boolean
    Public Property Merged As Boolean
    Public Property Simulated As Boolean
    Public Property CreationDate As DateTime = DateTime.Now
    Public Property RepositoryID As String = ""
    ''' <summary>
    ''' A new GUID for every instance; loading a file may overwrite it.
    ''' </summary>
    Public Property SessionID As Guid = Guid.NewGuid()
    Public Property SourceID As String = ""
    ''' <summary>
    ''' SeatCount subtracts the licensed responders from this number.
    ''' </summary>
    Public Property ActiveSeatCount As Integer
    Public Property IgnoreResultRestrictions As Boolean
    Public Property WasSaved As Boolean
    Public Property CurrentQuestion As TTQuestion
    Public ReadOnly Property Events As New List(Of TTSessionEvent)
    Public ReadOnly Property Tags As New List(Of String)
    ''' <summary>
    ''' Keys ignore case, so QuestionListSource("LMSName") and QuestionListSource("lmsname") read
    ''' and write the same entry.
    ''' </summary>
    Public ReadOnly Property Sources As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(Optional type As TTSessionType = TTSessionType.Session)
        SessionType = type
        ' Assigning through the property rather than the field sets the list's Session
        ' back-reference.
        ParticipantList = New TTParticipantList()
    End Sub

#Region "Names and state"
    ''' <summary>FileName is Path (the folder with its closing separator) PlainFileName Extension; setting a part rebuilds it.</summary>
    Public Property PlainFileName As String
        Get
            ' If(FileName, "") keeps Path.GetFileNameWithoutExtension from seeing Nothing.
            Return System.IO.Path.GetFileNameWithoutExtension(If(FileName, ""))
        End Get
        Set(value As String)
            ' Rebuilds the full name from the current folder and extension. For example, with
            ' FileName "C:\a\Quiz.xml", setting "Test" gives "C:\a\Test.xml". With no FileName
            ' set, Path and Extension are empty and FileName becomes the plain value.
            FileName = System.IO.Path.Combine(Path, value & Extension)
        End Set
    End Property

    Public Property Path As String
        Get
            If String.IsNullOrEmpty(FileName) Then Return ""
            ' Cuts the file-name part off the end and keeps the trailing separator. For example,
            ' "C:\a\Quiz.xml" minus "Quiz.xml" (8 characters) gives "C:\a\". Path.Combine in the
            ' setters then adds no second separator.
            Return FileName.Substring(0, FileName.Length - System.IO.Path.GetFileName(FileName).Length)
        End Get
        Set(value As String)
            ' Path.Combine throws on Nothing, so a Nothing folder is treated as "". The name and
            ' extension stay as they were.
            FileName = System.IO.Path.Combine(If(value, ""), PlainFileName & Extension)
        End Set
    End Property

    Public Property Extension As String
        Get
            Return System.IO.Path.GetExtension(If(FileName, ""))
        End Get
        Set(value As String)
            ' The value is appended as it stands, so it must carry its dot: ".xml" gives
            ' "Quiz.xml", while "xml" would give "Quizxml".
            FileName = System.IO.Path.Combine(Path, PlainFileName & value)
        End Set
    End Property

    ''' <summary>A value of the list's source (e.g. "lmsname" of a list that came from an LMS); "" when unset.</summary>
    Public Property QuestionListSource(key As String) As String
        Get
            Dim v As String = Nothing
            ' A missing key yields "" instead of throwing, as the indexer would.
            Return If(Sources.TryGetValue(key, v), v, "")
        End Get
        Set(value As String)
            ' Adds the key or overwrites the existing entry, matching keys without regard to case.
            Sources(key) = value
        End Set
    End Property

    Public ReadOnly Property IsDirty As Boolean
        Get
            Return _dirty
        End Get
    End Property

    Public Sub MakeDirty() Implements ITTQuestionList.MakeDirty
        ' No check is made for an already-dirty state, so listeners receive SaveState(True) on
        ' every change.
        _dirty = True
        RaiseEvent SaveState(True)
    End Sub

    Public Sub MakeClean()
        _dirty = False
        RaiseEvent SaveState(False)
    End Sub

    Public ReadOnly Property BaseSession As TTSession Implements ITTQuestionList.BaseSession
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property QuestionListType As QuestionListTypeEnum Implements ITTQuestionList.QuestionListType
        Get
            ' A TTSession always reports itself as the master list.
            Return QuestionListTypeEnum.Master
        End Get
    End Property

    Public ReadOnly Property IsMasterList As Boolean Implements ITTQuestionList.IsMasterList
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Text As String Implements ITTQuestionList.Text
        Get
            ' VB's = treats Nothing as "", so an unset Name falls back too. For example, Name ""
            ' with FileName "C:\a\Quiz.xml" gives "Quiz".
            Return If(Name = "", PlainFileName, Name)
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Text
    End Function

    ''' <summary>The tags of the session joined by the separator.</summary>
    Public Function AllTags(separator As String) As String
        ' With no tags the result is an empty string.
        Return String.Join(separator, Tags)
    End Function

    Public Shared Sub SetQuestionSchemes(schemes As Object)
        _schemes = schemes
    End Sub

    Public Sub AddEvent(name As String, time As DateTime, Optional deviceID As String = "")
        ' The device ID goes into Detail. Logging an event marks the session dirty, so it counts
        ' as a change to save.
        Events.Add(New TTSessionEvent With {.Name = name, .Detail = deviceID, .Time = time})
        MakeDirty()
    End Sub
#End Region

#Region "Questions"
    Public ReadOnly Property Questions As List(Of TTQuestion)
        Get
            ' The live internal list. Adding to it directly skips InsertQuestion, so Parent is not
            ' set, QuestionAdded is not raised and the session is not marked dirty.
            Return _questions
        End Get
    End Property

    Private ReadOnly Property IQL_Questions As List(Of ITTQuestion) Implements ITTQuestionList.Questions
        Get
            ' Builds a new list on each call, so changes to the returned list do not affect the
            ' session.
            Return _questions.Cast(Of ITTQuestion).ToList()
        End Get
    End Property

    ''' <summary>The number of questions, or of those of one type.</summary>
    Public ReadOnly Property QuestionCount(Optional type As TTQuestionType = TTQuestionType.None) As Integer Implements ITTQuestionList.QuestionCount
        Get
            If type = TTQuestionType.None Then Return _questions.Count
            Return QuestionCountByType(type)
        End Get
    End Property

    Public Function QuestionCountByType(type As TTQuestionType) As Integer
        ' A question counts once if either its TPQuestionType or its BaseQuestionType equals the
        ' type.
        Return _questions.Where(Function(q) q.TPQuestionType = type OrElse q.BaseQuestionType = type).Count()
    End Function

    ''' <summary>The most questions a responder could see: the master list or the largest version.</summary>
    Public ReadOnly Property HighestQuestionCount As Integer
        Get
            ' The _versions.Count check is needed because Max throws on an empty sequence. For
            ' example, 10 master questions with versions of 8 and 12 questions gives 12; with no
            ' versions it gives 10.
            Return Math.Max(_questions.Count, If(_versions.Count = 0, 0, _versions.Max(Function(v) v.QuestionCount)))
        End Get
    End Property

    Public Function Question(index As Integer) As TTQuestion
        ' An out-of-range index returns Nothing instead of throwing, so callers must check the
        ' result.
        If index < 0 OrElse index >= _questions.Count Then Return Nothing
        Return _questions(index)
    End Function

    Private Function IQL_Question(index As Integer) As ITTQuestion Implements ITTQuestionList.Question
        Return Question(index)
    End Function

    Public Function IndexOf(question As TTQuestion) As Integer
        Return _questions.IndexOf(question)
    End Function

    Public Function FindQuestionByID(id As Object) As TTQuestion
        ' Compares the default (hyphenated) GUID text without regard to case, after stripping
        ' braces from the argument. Both "{…}" and bare forms match, but id must not be Nothing.
        ' With duplicate GUIDs, as ExactCopyQuestion makes, the first question in list order wins.
        Return _questions.FirstOrDefault(Function(q) String.Equals(q.GUID.ToString(), id.ToString().Trim("{"c, "}"c), StringComparison.OrdinalIgnoreCase))
    End Function

    Public Shared Function CreateQuestion(type As TTQuestionType, parent As TTSession) As TTQuestion
        ' Every type maps to a question object and never to Nothing. The single-answer choice
        ' variants share MultiChoiceQuestion, multiple-response variants get a ResponseLimit of
        ' 10, TrueFalse sets the TrueFalse flag, and unlisted types become UnknownQuestion.
        Select Case type
            Case TTQuestionType.MultipleChoice, TTQuestionType.MCSA_H, TTQuestionType.MCSA_V, TTQuestionType.Likert, TTQuestionType.YesNo
                Return New MultiChoiceQuestion(parent)
            Case TTQuestionType.MultipleResponse, TTQuestionType.MCMA_H, TTQuestionType.MCMA_V
                Return New MultiChoiceQuestion(parent) With {.ResponseLimit = 10}
            Case TTQuestionType.TrueFalse : Return New MultiChoiceQuestion(parent) With {.TrueFalse = True}
            Case TTQuestionType.PriorityRanking : Return New PriorityRankingQuestion(parent)
            Case TTQuestionType.Matching : Return New MatchingQuestion(parent)
            Case TTQuestionType.ShortAnswer : Return New ShortAnswerQuestion(parent)
            Case TTQuestionType.Numeric : Return New NumericResponseQuestion(parent)
            Case TTQuestionType.Essay : Return New EssayQuestion(parent)
            Case TTQuestionType.M2M : Return New M2MQuestion(parent)
            Case TTQuestionType.Hotspot : Return New HotSpotQuestion(parent)
            Case Else : Return New UnknownQuestion(parent)
        End Select
    End Function

    ''' <summary>Adds a new question of the type (a TTQuestionType or an eQuestionType) at the end.</summary>
    Public Function AddQuestion(type As Object) As TTQuestion
        Dim t As TTQuestionType
        ' An eQuestionType is translated with PublicMethods.ToQuestionType. Anything else goes
        ' through CType, so a boxed TTQuestionType or an integer works, and other values throw
        ' InvalidCastException.
        If TypeOf type Is eQuestionType Then
            t = PublicMethods.ToQuestionType(DirectCast(type, eQuestionType))
        Else
            t = CType(type, TTQuestionType)
        End If
        Dim q = CreateQuestion(t, Me)
        ' The template's settings are copied once, at creation.
        q.CountdownTime = Template.CountdownTime : q.CountdownTimer = Template.CountdownTimer
        q.ResponseGrid = Template.ResponseGrid : q.ShowResults = Template.ShowResults
        ' The DirectCast cannot fail here, because CreateQuestion returns a MultiChoiceQuestion
        ' for TrueFalse. These two answers are what AddQuestionFromTemplate later relies on to
        ' skip adding blanks.
        If t = TTQuestionType.TrueFalse Then
            DirectCast(q, MultiChoiceQuestion).AddAnswer("True", TTValueType.NotSet)
            DirectCast(q, MultiChoiceQuestion).AddAnswer("False", TTValueType.NotSet)
        End If
        ' Appending through InsertQuestion sets Parent, raises QuestionAdded and marks the session
        ' dirty.
        Return InsertQuestion(q, _questions.Count)
    End Function

    Friend Function InsertQuestion(q As TTQuestion, index As Integer) As TTQuestion
        ' Parent is reassigned even for clones, so the question points at this session.
        q.Parent = Me
        ' The index is clamped into range. With 5 questions, -3 inserts at 0 and 99 appends at 5.
        _questions.Insert(Math.Max(0, Math.Min(index, _questions.Count)), q)
        RaiseEvent QuestionAdded(q)
        MakeDirty()
        Return q
    End Function

    ''' <summary>Adds a question of the external type with the template's number of answers.</summary>
    Public Function AddQuestionFromTemplate(type As TTQuestionListTemplate.TTExternalQuestionType) As TTQuestion
        Dim q = AddQuestion(TTQuestionListTemplate.ToQuestionType(type))
        Dim mc = TryCast(q, MultiChoiceQuestion)
        ' True/false questions already hold their two answers, so only other multiple-choice
        ' questions get blank answers. That means Max(2, NumberOfChoices) of them: 0 gives 2 and 5
        ' gives 5. Non-choice types get none.
        If mc IsNot Nothing AndAlso Not mc.TrueFalse Then
            For i As Integer = 1 To Math.Max(2, Template.NumberOfChoices)
                mc.AddAnswer("", TTValueType.NotSet)
            Next
        End If
        Return q
    End Function

    ''' <summary>A copy of the question (new GUID, no responses) inserted after it.</summary>
    Public Function CopyQuestion(question As TTQuestion) As TTQuestion
        Dim q = SessionXml.CloneQuestion(question, Me)
        ' A fresh GUID lets FindQuestionByID tell the copy from the original.
        q.GUID = System.Guid.NewGuid()
        Dim i = _questions.IndexOf(question)
        ' A question that is not in this session gives index -1, so the copy is appended instead.
        Return InsertQuestion(q, If(i < 0, _questions.Count, i + 1))
    End Function

    ''' <summary>A copy keeping the question's GUID, appended at the end.</summary>
    Public Function ExactCopyQuestion(question As TTQuestion) As TTQuestion
        ' The GUID is kept, so two questions share it, and FindQuestionByID returns whichever
        ' comes first.
        Return InsertQuestion(SessionXml.CloneQuestion(question, Me), _questions.Count)
    End Function

    Public Sub MoveQuestion(fromIndex As Integer, toIndex As Integer)
        ' fromIndex must be in range, or the indexer throws. toIndex counts positions after
        ' removal: with 5 questions, moving 0 to 4 puts the question last. No QuestionAdded or
        ' QuestionRemoved events are raised.
        Dim q = _questions(fromIndex)
        _questions.RemoveAt(fromIndex)
        _questions.Insert(Math.Min(toIndex, _questions.Count), q)
        MakeDirty()
    End Sub

    Friend Sub RemoveQuestion(q As TTQuestion)
        ' A question that is not in the list is ignored: no version update, no event and no dirty
        ' flag.
        If Not _questions.Remove(q) Then Return
        For Each v In _versions
            ' Each version drops its reference to the removed question before listeners hear of
            ' the removal.
            v.RemoveBase(q)
        Next
        RaiseEvent QuestionRemoved(q)
        MakeDirty()
    End Sub

    Public ReadOnly Property Narratives As List(Of TTNarrative) Implements ITTQuestionList.Narratives
        Get
            Return _narratives
        End Get
    End Property

    ''' <summary>Adds the narrative, or replaces the one of the same GUID.</summary>
    Public Sub AddNarrative(narrative As TTNarrative)
        ' Narratives are matched by GUID, so a replacement keeps the position of the one it
        ' replaces.
        Dim i = _narratives.FindIndex(Function(n) n.GUID = narrative.GUID)
        narrative.Session = Me
        If i >= 0 Then _narratives(i) = narrative Else _narratives.Add(narrative)
        MakeDirty()
    End Sub

    Public Sub RemoveNarrative(narrative As TTNarrative)
        _narratives.Remove(narrative)
        ' Questions linked to this narrative are unlinked (Guid.Empty), even if the narrative was
        ' not in the list.
        For Each q In _questions.Where(Function(x) x.NarrativeGUID = narrative.GUID)
            q.NarrativeGUID = Guid.Empty
        Next
        MakeDirty()
    End Sub
#End Region

#Region "Versions"
    Public ReadOnly Property Versions As List(Of TTVersion)
        Get
            ' The live list. Items added to it directly do not get their Session set and do not
            ' mark the session dirty.
            Return _versions
        End Get
    End Property

    Public ReadOnly Property VersionCount As Integer
        Get
            Return _versions.Count
        End Get
    End Property

    Public ReadOnly Property HasVersions As Boolean
        Get
            Return _versions.Count > 0
        End Get
    End Property

    ''' <summary>A version by index (Integer) or by code (String).</summary>
    Public Function Version(key As Object) As TTVersion
        ' A string key returns the first version whose Code equals it, or Nothing when none does.
        If TypeOf key Is String Then Return _versions.FirstOrDefault(Function(v) v.Code = CStr(key))
        ' Any other key goes through CInt, so a non-numeric key throws. An out-of-range index
        ' returns Nothing.
        Dim i = CInt(key)
        Return If(i >= 0 AndAlso i < _versions.Count, _versions(i), Nothing)
    End Function

    Public Function ContainsVersion(code As String) As Boolean
        Return _versions.Any(Function(v) String.Equals(v.Code, code, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>Adds a version with the given code (or an existing TTVersion).</summary>
    Public Function AddVersion(version As Object) As TTVersion
        ' A TTVersion is used as it is. Anything else becomes the code via CStr, so 3 gives code
        ' "3". Codes are not checked for duplicates; ContainsVersion can be asked first.
        Dim v As TTVersion = TryCast(version, TTVersion)
        If v Is Nothing Then v = New TTVersion(Me) With {.Code = CStr(version)}
        v.Session = Me
        _versions.Add(v)
        MakeDirty()
        Return v
    End Function

    ''' <summary>Removes a version; with removeResponses its responders' responses go too,
    ''' else the responders are only released from it.</summary>
    Public Sub RemoveVersion(version As TTVersion, Optional removeResponses As Boolean = False)
        _versions.Remove(version)
        ' Responders stay in the session either way. Only their version link is cleared, and their
        ' history entries are not touched here.
        For Each r In _responders.Where(Function(x) x.Version Is version).ToList()
            If removeResponses Then
                For Each q In _questions
                    ' Removes this responder's responses from every question, as RemoveResponder
                    ' does, but leaves HistoryList as it is.
                    q.ResponseList.RemoveAll(Function(x) x.Responder Is r)
                Next
            End If
            r.ClearVersion()
        Next
        MakeDirty()
    End Sub

    Public Sub RenameVersion(version As TTVersion, newCode As String)
        ' No check for a clash with another version's code.
        version.Code = newCode
        MakeDirty()
    End Sub

    ''' <summary>Puts newVersion (taken from where AddVersion put it) in the place of oldVersion under the given code; responders move over.</summary>
    Public Sub ReplaceVersion(oldVersion As TTVersion, newVersion As TTVersion, code As String)
        ' Removing newVersion first prevents a second entry when AddVersion had appended it. It
        ' also happens before IndexOf, so the index of oldVersion is final. Example: [A, B, N]
        ' with A replaced by N becomes [A, B], then i = 0, then [N, B].
        _versions.Remove(newVersion)
        Dim i = _versions.IndexOf(oldVersion)
        newVersion.Session = Me
        newVersion.Code = code
        ' If oldVersion is not listed, newVersion is simply appended.
        If i < 0 Then _versions.Add(newVersion) Else _versions(i) = newVersion
        ' Every responder on the old version is moved to the new one; oldVersion itself is left
        ' unchanged.
        For Each r In _responders.Where(Function(x) x.Version Is oldVersion)
            r.Version = newVersion
        Next
        MakeDirty()
    End Sub
#End Region

#Region "Participants and responders"
    Public Property ParticipantList As TTParticipantList
        Get
            Return _participantList
        End Get
        Set(value As TTParticipantList)
            ' Nothing becomes an empty list, and the back-reference is set so the list can reach
            ' this session.
            _participantList = If(value, New TTParticipantList())
            _participantList.Session = Me
        End Set
    End Property

    Public ReadOnly Property Participants As TTParticipantCollection Implements ITTQuestionList.Participants
        Get
            Return _participantList.Participants
        End Get
    End Property

    Public Function Participant(index As Integer) As TTParticipant Implements ITTQuestionList.Participant
        Return _participantList.Participants(index)
    End Function

    Public ReadOnly Property ParticipantCount As Integer Implements ITTQuestionList.ParticipantCount
        Get
            Return _participantList.Count
        End Get
    End Property

    ''' <summary>The participants who responded to at least one question.</summary>
    Public ReadOnly Property ActiveParticipants As List(Of TTParticipant) Implements ITTQuestionList.ActiveParticipants
        Get
            ' Builds a new list on every read, using each participant's ResponseCount.
            Return Participants.Where(Function(p) p.ResponseCount > 0).ToList()
        End Get
    End Property

    Public ReadOnly Property ActiveParticipantsCount As Integer Implements ITTQuestionList.ActiveParticipantsCount
        Get
            ' Builds the whole active list just to count it.
            Return ActiveParticipants.Count
        End Get
    End Property

    ''' <summary>The attendance points of the session: each question that was answered, with the
    ''' participants who answered it as attendees.</summary>
    Public Function AttendanceList() As List(Of TTAttendance)
        ' One TTAttendance per question with at least one response, in question order.
        Return _questions.Where(Function(q) q.ResponseCount > 0).Select(Function(q) New TTAttendance(q)).ToList()
    End Function

    Public ReadOnly Property AttendanceCount As Integer
        Get
            Return AttendanceList().Count
        End Get
    End Property

    Public ReadOnly Property HasRecordableData As Boolean
        Get
            Return _questions.Any(Function(q) q.ResponseCount > 0)
        End Get
    End Property

    Public ReadOnly Property InactiveParticipants As List(Of TTParticipant)
        Get
            ' The complement of ActiveParticipants: those with a ResponseCount of zero.
            Return Participants.Where(Function(p) p.ResponseCount = 0).ToList()
        End Get
    End Property

    Public ReadOnly Property Anonymous As Boolean
        Get
            Return IsAnonymous
        End Get
    End Property

    Public ReadOnly Property Responders As List(Of TTResponder)
        Get
            Return _responders
        End Get
    End Property

    Public ReadOnly Property ResponderCount As Integer
        Get
            Return _responders.Count
        End Get
    End Property

    Public Function Responder(deviceID As String) As TTResponder
        Dim d = PublicMethods.NormalizeDevice(deviceID)
        ' Both sides are compared in normalized form, so device strings that normalize alike find
        ' the same responder.
        Return _responders.FirstOrDefault(Function(r) r.DeviceID = d)
    End Function

    ''' <summary>Adds (or updates) the responder of a device. A device that no participant of the
    ''' list has gets a participant of its own (empty ID) named from the responder, unless the list
    ''' is enforced or new devices are not accepted.</summary>
    Public Function AddResponder(deviceID As String, firstName As String, lastName As String, Optional userID As String = Nothing, Optional anonymousID As String = Nothing) As TTResponder
        ' An existing responder for the device is reused, and its user data is updated instead of
        ' being duplicated.
        Dim r = Responder(deviceID)
        If r Is Nothing Then
            r = New TTResponder(deviceID) With {.Session = Me}
            _responders.Add(r)
        End If
        r.AddUserData(firstName, lastName, userID)
        ' An empty anonymousID keeps whatever ID the responder already had.
        If Not String.IsNullOrEmpty(anonymousID) Then r.AnonymousID = anonymousID
        ' A participant is created only when three things hold: no participant owns the device,
        ' AcceptNewDevices is on, and the list is not enforced. Otherwise the responder exists
        ' without a participant.
        If _participantList.FindByDevice(r.DeviceID) Is Nothing AndAlso AcceptNewDevices AndAlso Not _participantList.EnforceParticipantList Then
            Dim p As New TTParticipant()
            p.Devices.Add(r.DeviceID)
            p.FirstName = r.FirstName : p.LastName = r.LastName : p.Userinfo = r.UserID
            ' The participant is left without an ID. That is what marks it as owned by the
            ' responder, so RemoveResponder and MergeAssignedDevices may delete it.
            p.IsLicensed = False
            _participantList.AddParticipant(p)
        End If
        ' The session is marked dirty even when an existing responder's data did not change.
        MakeDirty()
        Return r
    End Function

    Friend Sub AddResponderObject(r As TTResponder)
        ' No duplicate check, no participant creation and no MakeDirty. MergeAssignedDevices calls
        ' this and marks the session dirty itself.
        r.Session = Me
        _responders.Add(r)
    End Sub

    ''' <summary>Removes the responder, its responses and its own (ID-less) participant.</summary>
    Public Sub RemoveResponder(responder As TTResponder)
        For Each q In _questions
            ' Both current responses and response history of the responder are dropped from every
            ' question.
            q.ResponseList.RemoveAll(Function(x) x.Responder Is responder)
            q.HistoryList.RemoveAll(Function(x) x.Responder Is responder)
        Next
        _responders.Remove(responder)
        Dim p = _participantList.FindByDevice(responder.DeviceID)
        ' Only an ID-less participant is deleted; a roster participant with an ID stays in the
        ' list.
        If p IsNot Nothing AndAlso String.IsNullOrEmpty(p.ID) Then p.Remove()
        MakeDirty()
    End Sub

    Public Sub RemoveResponder(deviceID As String)
        Dim r = Responder(deviceID)
        ' An unknown device is silently ignored.
        If r IsNot Nothing Then RemoveResponder(r)
    End Sub

    Public Sub ClearResponders()
        ' Iterates over a snapshot because RemoveResponder removes from _responders. Iterating the
        ' live list would throw InvalidOperationException.
        For Each r In _responders.ToList()
            RemoveResponder(r)
        Next
    End Sub

    Public Sub ClearResponses()
        For Each q In _questions
            ' Responders and participants stay; only the responses go.
            q.ClearResponses()
        Next
        MakeDirty()
    End Sub

    ''' <summary>Uses the list as the session's participant list: participants of the old list that have
    ''' responses but no place in the new one are kept (ID-less) when keepUnassigned, else their
    ''' responders are dropped.</summary>
    Public Sub ApplyParticipantList(list As TTParticipantList, metadata As TTSessionMetaData, keepUnassigned As Boolean)
        ' Assigning through the property sets the back-reference and replaces Nothing with an
        ' empty list.
        ParticipantList = If(list, New TTParticipantList())
        ' A snapshot is needed because RemoveResponder may remove items from _responders inside
        ' the loop.
        For Each r In _responders.ToList()
            If _participantList.FindByDevice(r.DeviceID) IsNot Nothing Then Continue For
            ' Supplying metadata keeps unassigned responders just as keepUnassigned does. Only
            ' with keepUnassigned False and no metadata are such responders and all their
            ' responses removed.
            If keepUnassigned OrElse metadata IsNot Nothing Then
                Dim p As New TTParticipant()
                p.Devices.Add(r.DeviceID)
                p.FirstName = r.FirstName : p.LastName = r.LastName : p.Userinfo = r.UserID
                _participantList.AddParticipant(p)
            Else
                RemoveResponder(r)
            End If
        Next
        ' Existing metadata is replaced only when new metadata is supplied.
        If metadata IsNot Nothing Then MetaData = metadata
        MakeDirty()
    End Sub

    ''' <summary>For each session participant without an ID (a device in no list), the master-list
    ''' participants it may be: a candidate list starting with the session participant.</summary>
    Public Function CreateMergingSuggestions(masterList As TTParticipantList) As List(Of List(Of TTParticipant))
        Dim result As New List(Of List(Of TTParticipant))
        ' Only ID-less participants who answered something get a suggestion group.
        For Each p In Participants.Where(Function(x) String.IsNullOrEmpty(x.ID) AndAlso x.ResponseCount > 0)
            Dim suggestion As New List(Of TTParticipant) From {p}
            For Each m In masterList.Participants
                ' A name match needs a non-empty last name and equal first and last names,
                ' ignoring case; for example "ann lee" matches "Ann Lee". A user match needs a
                ' non-empty Userinfo. A group with no candidates holds just p, and
                ' MergeParticipantLists skips such groups.
                Dim byName = (p.LastName <> "" AndAlso String.Equals(p.LastName, m.LastName, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(p.FirstName, m.FirstName, StringComparison.OrdinalIgnoreCase))
                Dim byUser = (Not String.IsNullOrEmpty(p.Userinfo) AndAlso String.Equals(p.Userinfo, m.Userinfo, StringComparison.OrdinalIgnoreCase))
                If byName OrElse byUser Then suggestion.Add(m)
            Next
            result.Add(suggestion)
        Next
        Return result
    End Function

    ''' <summary>Each inner list: the first participant is the target, the devices and responses
    ''' of the others are merged into it and they leave the list.</summary>
    Public Sub MergeParticipantLists(mergeList As List(Of List(Of TTParticipant)))
        For Each group In mergeList
            ' Nothing or single-member groups have nothing to merge and raise no MergeProgress.
            If group Is Nothing OrElse group.Count < 2 Then Continue For
            ' The target is found by reference or by equal non-empty ID, so an object from another
            ' list with the same ID maps to this session's participant.
            Dim target = Participants.FirstOrDefault(Function(p) p Is group(0) OrElse (group(0).ID <> "" AndAlso p.ID = group(0).ID))
            ' A target not in the session is added first, and the object AddParticipant returns
            ' becomes the target.
            If target Is Nothing Then target = _participantList.AddParticipant(group(0))
            For Each other In group.Skip(1)
                ' Sources are resolved the same way. Missing ones, or one resolving to the target
                ' itself, are skipped so a participant is never merged into itself.
                Dim source = Participants.FirstOrDefault(Function(p) p Is other OrElse (other.ID <> "" AndAlso p.ID = other.ID))
                If source Is Nothing OrElse source Is target Then Continue For
                ' A snapshot, since UnregisterDevice changes source.Devices during the loop.
                For Each d In source.Devices.ToList()
                    source.UnregisterDevice(d)
                    ' A target with no assigned device just takes the device. Otherwise the
                    ' device's responses are folded into the target's assigned device.
                    If target.AssignedDeviceID = "" Then target.Devices.Add(d) Else MergeAssignedDevices(target.AssignedDeviceID, d)
                Next
                ' The source leaves the list only after all its devices have been moved.
                source.Remove()
            Next
            RaiseEvent MergeProgress()
        Next
        MakeDirty()
    End Sub

    ''' <summary>The responses of sourceDevice go to targetDevice where the target has none
    ''' (a target's own response wins); the source responder is removed.</summary>
    Public Sub MergeAssignedDevices(targetDevice As String, sourceDevice As String)
        Dim src = Responder(sourceDevice)
        ' Nothing happens for an unknown source device, or when both names normalize to the same
        ' device.
        If src Is Nothing OrElse PublicMethods.NormalizeDevice(targetDevice) = src.DeviceID Then Return
        Dim dst = Responder(targetDevice)
        If dst Is Nothing Then
            ' A missing target responder is created with the source's names, user ID and version,
            ' so the moved responses keep their owner data.
            dst = New TTResponder(targetDevice) With {.FirstName = src.FirstName, .LastName = src.LastName, .UserID = src.UserID, .Version = src.Version}
            AddResponderObject(dst)
        End If
        For Each q In _questions
            Dim sr = q.Responses(src.DeviceID)
            ' The target's own response wins. Example: on q1 the source has A and the target none,
            ' so A now belongs to the target; on q2 the source has B and the target has C, so B is
            ' discarded and C kept.
            If sr IsNot Nothing AndAlso q.Responses(dst.DeviceID) Is Nothing Then sr.Responder = dst Else If sr IsNot Nothing Then q.ResponseList.Remove(sr)
            ' All history entries move to the target, so both histories are kept.
            For Each h In q.HistoryList.Where(Function(x) x.Responder Is src)
                h.Responder = dst
            Next
        Next
        _responders.Remove(src)
        Dim owner = _participantList.FindByDevice(src.DeviceID)
        ' The source's participant is deleted only if it has no ID and this was its only device.
        If owner IsNot Nothing AndAlso String.IsNullOrEmpty(owner.ID) AndAlso owner.DeviceCount = 1 Then owner.Remove()
        MakeDirty()
    End Sub
#End Region

#Region "Scores"
    Public ReadOnly Property TotalPoints As Double
        Get
            ' The sum of every question's MaxPoints in the master list.
            Return _questions.Sum(Function(q) q.MaxPoints)
        End Get
    End Property

    ''' <summary>The points possible, as a version's CalculatedPoints gives them.</summary>
    Public ReadOnly Property CalculatedPoints As Double
        Get
            Return TotalPoints
        End Get
    End Property

    ''' <summary>The mean percentage (of the total points) of the active participants.</summary>
    Public ReadOnly Property AverageScore As Double Implements ITTQuestionList.AverageScore
        Get
            Dim active = ActiveParticipants
            If active.Count = 0 OrElse TotalPoints = 0 Then Return 0
            ' Example: active participants with 6 and 8 points and a TotalPoints of 10 give 7 / 10
            ' = 0.7. No participants, or zero total points, gives 0 instead of dividing by zero.
            Return active.Average(Function(p) p.PerformancePoints) / TotalPoints
        End Get
    End Property

    ''' <summary>Seats still free for instructor licences: the account's seats less the licensed responders.</summary>
    Public ReadOnly Property SeatCount As Integer
        Get
            ' Example: 30 seats with 12 licensed participants who responded gives 18. More used
            ' than available gives 0, not a negative number.
            Dim used = Participants.Where(Function(p) p.IsLicensed AndAlso p.ResponseCount > 0).Count()
            Return Math.Max(0, ActiveSeatCount - used)
        End Get
    End Property

    Public Sub SetInstructorLicense(participant As TTParticipant)
        participant.IsLicensed = True
        ' Participants without an ID are keyed by their assigned device; Contains keeps keys
        ' unique.
        Dim key = If(String.IsNullOrEmpty(participant.ID), participant.AssignedDeviceID, participant.ID)
        If Not _instructorLicenses.Contains(key) Then _instructorLicenses.Add(key)
    End Sub

    Public Sub ClearInstructorLicenses()
        For Each p In Participants
            ' Only participants that match a recorded key lose their license. The keys are then
            ' cleared, so a later Reapply does nothing.
            If _instructorLicenses.Contains(p.ID) OrElse _instructorLicenses.Contains(p.AssignedDeviceID) Then p.IsLicensed = False
        Next
        _instructorLicenses.Clear()
    End Sub

    Public Sub ReapplyInstructorLicenses()
        For Each p In Participants
            ' Sets IsLicensed on matching participants and does not unset it on any others.
            If _instructorLicenses.Contains(p.ID) OrElse _instructorLicenses.Contains(p.AssignedDeviceID) Then p.IsLicensed = True
        Next
    End Sub

    Friend ReadOnly Property InstructorLicenses As List(Of String)
        Get
            ' The live key list, not a copy.
            Return _instructorLicenses
        End Get
    End Property

    ''' <summary>One demographic per header of the list with values, plus one per multiple-choice
    ''' question marked for the participant list (grouped by the answer chosen).</summary>
    Public Function BuildDemographics() As List(Of TTDemographic) Implements ITTQuestionList.BuildDemographics
        Dim result As New List(Of TTDemographic)
        ' Each header of the participant list yields one demographic, grouping participants by
        ' their value for that header.
        For Each h In _participantList.Headers
            Dim d As New TTDemographic With {.Name = h.Name, .Origin = "header"}
            For Each p In Participants
                d.AddToGroup(p.Header(h.Name), p)
            Next
            ' Header demographics with no groups are dropped, while question-based ones below are
            ' added even when empty.
            If d.GroupCount > 0 Then result.Add(d)
        Next
        For Each q In _questions.OfType(Of MultiChoiceQuestion)().Where(Function(x) x.IncludeinParticipantList)
            ' Origin holds the question's GUID, which sets these apart from header demographics
            ' marked "header".
            Dim d As New TTDemographic With {.Name = If(String.IsNullOrEmpty(q.GroupName), q.Text, q.GroupName), .Origin = q.GUID.ToString()}
            For Each p In Participants
                ' Participants without a response are skipped. A response choosing several answers
                ' puts the participant in several groups.
                Dim r = q.ResponseOf(p)
                If r Is Nothing Then Continue For
                For Each a In q.ChosenAnswers(r.Response)
                    d.AddToGroup(a.Text, p)
                Next
            Next
            result.Add(d)
        Next
        Return result
    End Function

    ''' <summary>The teams: the values of the list's team headers, with their participants.</summary>
    Public Function BuildTeams() As Dictionary(Of String, TTTeam)
        Dim result As New Dictionary(Of String, TTTeam)
        ' Only team headers count. Because the dictionary is keyed by value, the same value under
        ' two team headers makes one team. The default comparer is case-sensitive, so "Red" and
        ' "red" are separate teams.
        For Each h In _participantList.Headers.Where(Function(x) x.Team)
            For Each p In Participants
                Dim v = p.Header(h.Name)
                ' Participants with an empty value for the header belong to no team from it.
                If String.IsNullOrEmpty(v) Then Continue For
                If Not result.ContainsKey(v) Then result(v) = New TTTeam With {.TeamName = v}
                result(v).Participants.Add(p)
            Next
        Next
        Return result
    End Function

    ''' <summary>The top teams by points (Count = team points), highest first.</summary>
    Public Function GetTeamLeaderboard(count As Integer, useAverage As Boolean, includeNonResponders As Boolean) As TTResults
        Dim res As New TTResults()
        For Each t In BuildTeams().Values
            ' Without includeNonResponders, only members with at least one response count toward
            ' the team.
            Dim members = If(includeNonResponders, t.Participants, t.Participants.Where(Function(p) p.ResponseCount > 0).ToList())
            Dim pts As Double = members.Sum(Function(p) p.PerformancePoints)
            ' Example: members with 4, 6 and 8 points give 18, or 6 with useAverage. A team with
            ' no counted members stays at 0 and avoids division by zero.
            If useAverage AndAlso members.Count > 0 Then pts /= members.Count
            res.Results.Add(New TTResult(t.TeamName, TTValueType.NotSet, Nothing) With {.Count = pts})
        Next
        Return res.ShowTopResults(count, False)
    End Function

    ''' <summary>The best participants (Count = points) of the teams, highest first.</summary>
    Public Function GetTeamMVP(count As Integer, perTeam As Integer, includeNonResponders As Boolean) As TTResults
        Dim res As New TTResults()
        For Each t In BuildTeams().Values
            ' Each team contributes at most perTeam of its best participants; someone in two teams
            ' can appear twice.
            For Each p In t.Participants.Where(Function(x) includeNonResponders OrElse x.ResponseCount > 0).OrderByDescending(Function(x) x.PerformancePoints).Take(perTeam)
                res.Results.Add(New TTResult(p.DisplayName, TTValueType.NotSet, Nothing) With {.Count = p.PerformancePoints})
            Next
        Next
        Return res.ShowTopResults(count, False)
    End Function

    ''' <summary>Makes MetaData (a new one when absent) hold one grade entry per participant with
    ''' the scores computed from the responses.</summary>
    Public Function UpdateMetaData() As TTSessionMetaData
        ' Created when absent, then recalculated from this session on every call.
        If MetaData Is Nothing Then MetaData = New TTSessionMetaData()
        MetaData.Calculate(Me)
        Return MetaData
    End Function
#End Region

#Region "Self-paced testing"
    Public Property ProductName As String = ""
    Public Property ProductVersion As String = ""
    ''' <summary>
    ''' Read by AddResponder; when False, unknown devices get no participant of their own.
    ''' </summary>
    Public Property AcceptNewDevices As Boolean = True
    Public ReadOnly Property UserFeedBack As New List(Of TTUserFeedback)

    Public Sub AddFeedback(deviceID As String, message As String, time As DateTime)
        ' The device ID is stored as the feedback's ID.
        UserFeedBack.Add(New TTUserFeedback With {.ID = deviceID, .Message = message, .Time = time})
        MakeDirty()
    End Sub

    Public Sub ClearUserFeedback()
        ' Unlike AddFeedback, this does not mark the session dirty.
        UserFeedBack.Clear()
    End Sub

    Public ReadOnly Property UserSubmittedFeedbackCount As Integer
        Get
            Return UserFeedBack.Count
        End Get
    End Property

    Public ReadOnly Property HasResponses As Boolean
        Get
            ' The same test as HasRecordableData: any question with a response.
            Return _questions.Any(Function(q) q.ResponseCount > 0)
        End Get
    End Property

    Public Sub MakeAutoList()
        ' Sets the flag only, with no MakeDirty.
        IsAutoList = True
    End Sub

    Public Sub MakeAnonymous()
        IsAnonymous = True
    End Sub

    Public Sub Clean()
        ' Goes through MakeClean, so listeners receive SaveState(False).
        MakeClean()
    End Sub

    ''' <summary>The responders whose test came in: their answers are in the session and no test of
    ''' theirs is under way (TestInitiated); a keypad that ends its test goes back to None.</summary>
    Public ReadOnly Property CompletedTests As Integer
        Get
            ' A responder counts when it is not in TestInitiated and has at least one response in
            ' the master questions.
            Return _responders.Where(Function(r) r.TestState <> TTResponder.eTestState.TestInitiated AndAlso HasAnswerIn(r, _questions)).Count()
        End Get
    End Property

    ''' <summary>Whether the responder has an answer in one of the questions.</summary>
    Private Shared Function HasAnswerIn(r As TTResponder, questions As IEnumerable(Of TTQuestion)) As Boolean
        ' Looks up each question's response by the responder's device ID; one hit is enough.
        Return questions.Any(Function(q) q.Responses(r.DeviceID) IsNot Nothing)
    End Function

    ''' <summary>How many responses each responder (of the version, or all) with an answer in the given questions gave there.</summary>
    Friend Function ResponseCounts(questions As IEnumerable(Of TTQuestion), version As TTVersion) As List(Of Integer)
        ' A Nothing version means all responders.
        Dim rs = _responders.Where(Function(r) version Is Nothing OrElse r.Version Is version).ToList()
        ' Example: a responder who answered 3 of 5 questions gives 3. Responders with 0 are
        ' dropped, so averages and maxima cover only those who answered.
        Return rs.Select(Function(r) questions.Where(Function(q) q.Responses(r.DeviceID) IsNot Nothing).Count()).Where(Function(c) c > 0).ToList()
    End Function

    ''' <summary>The share (0 to 1) of the points possible that the responders with an answer in the questions earned on average.</summary>
    Friend Function AverageScoreShare(questions As IEnumerable(Of TTQuestion), version As TTVersion) As Double
        ' The points possible over only the questions given.
        Dim total = questions.Sum(Function(q) q.MaxPoints)
        Dim rs = _responders.Where(Function(r) (version Is Nothing OrElse r.Version Is version) AndAlso HasAnswerIn(r, questions)).ToList()
        If total = 0 OrElse rs.Count = 0 Then Return 0
        ' A missing response scores 0. Example: questions worth 10 in total, with responders
        ' scoring 5 and 9, give 7 / 10 = 0.7.
        Return rs.Average(Function(r) questions.Sum(Function(q) If(q.Responses(r.DeviceID) Is Nothing, 0, q.Responses(r.DeviceID).Points))) / total
    End Function

    Public ReadOnly Property AverageResponseCountPerResponder As Double
        Get
            Dim c = ResponseCounts(_questions, Nothing)
            ' Average throws on an empty list, so no responses gives 0.
            Return If(c.Count = 0, 0, c.Average())
        End Get
    End Property

    Public ReadOnly Property HighestResponseCount As Integer
        Get
            Dim c = ResponseCounts(_questions, Nothing)
            Return If(c.Count = 0, 0, c.Max())
        End Get
    End Property

    Public ReadOnly Property AverageCalculatedScore As Double
        Get
            Return AverageScoreShare(_questions, Nothing)
        End Get
    End Property

    ''' <summary>The versions that at least one responder answered; a session without versions that has responses counts as one.</summary>
    Public ReadOnly Property RespondedVersionCount As Integer
        Get
            ' A session without versions counts as one version when it has any responses.
            If Not HasVersions Then Return If(HasResponses, 1, 0)
            ' A version counts when some responder assigned to it has an answer in the master
            ' questions.
            Return _versions.Where(Function(v) _responders.Any(Function(r) r.Version Is v AndAlso HasAnswerIn(r, _questions))).Count()
        End Get
    End Property

    ''' <summary>Writes the session (TTSession.xml layout) to a file.</summary>
    Public Sub SaveFile(path As String)
        ' File.Create overwrites an existing file, and Using closes it even if writing fails.
        ' Unlike Save(), this sets neither WasSaved nor the clean state.
        Using fs = File.Create(path)
            Save(fs)
        End Using
    End Sub
#End Region

#Region "Files"
    ''' <summary>A question list (.tpqx content) of this session: its questions, versions,
    ''' narratives and template, without responses; files go to the working directory given.</summary>
    Public Function ExtractQuestionList(workingDirectory As String) As TTSession
        ' A separate session of type QuestionList, so this session is left as it was.
        Dim ql As New TTSession(TTSessionType.QuestionList)
        Using ms As New MemoryStream()
            ' Writing the question list to memory and reading it back gives the new session its
            ' own question objects.
            SessionXml.WriteQuestionList(Me, ms)
            ' Rewinds the stream so the reader starts at the beginning.
            ms.Position = 0
            ' allowAnonymous is True, so the IsAnonymous value that was read is kept.
            ql.LoadQuestionList(ms, Nothing, True)
        End Using
        ql.Name = Name
        ql.WorkingDirectory = workingDirectory
        ' Files are copied only when a target folder is given and the source folder exists.
        ' GetFiles returns top-level files only, and existing files are overwritten.
        If Not String.IsNullOrEmpty(workingDirectory) AndAlso Directory.Exists(Me.WorkingDirectory) Then
            Directory.CreateDirectory(workingDirectory)
            For Each f In Directory.GetFiles(Me.WorkingDirectory)
                File.Copy(f, System.IO.Path.Combine(workingDirectory, System.IO.Path.GetFileName(f)), True)
            Next
        End If
        Return ql
    End Function

    ''' <summary>Reads a question list (the QuestionList.xml layout) into this session; with a
    ''' participant list given, it becomes the session's list.</summary>
    Public Sub LoadQuestionList(stream As Stream, participantList As TTParticipantList, allowAnonymous As Boolean)
        SessionXml.ReadQuestionList(Me, XDocument.Load(stream).Root)
        ' Without a list, the session keeps its current participant list.
        If participantList IsNot Nothing Then Me.ParticipantList = participantList
        ' allowAnonymous False forces IsAnonymous off, whatever the file said.
        If Not allowAnonymous Then IsAnonymous = False
        ' Set directly instead of through MakeClean, so the session reads as clean after loading
        ' without raising SaveState.
        _dirty = False
    End Sub

    ''' <summary>Writes the question list (QuestionList.xml layout).</summary>
    Public Sub SaveQuestionList(stream As Stream)
        SessionXml.WriteQuestionList(Me, stream)
    End Sub

    ''' <summary>Writes QuestionList.xml into the working directory.</summary>
    Public Sub SaveQuestionList()
        ' CreateDirectory does nothing for an existing folder, but an empty WorkingDirectory makes
        ' it throw.
        Directory.CreateDirectory(WorkingDirectory)
        ' Always the fixed name QuestionList.xml, overwritten if present.
        Using fs = File.Create(System.IO.Path.Combine(WorkingDirectory, "QuestionList.xml"))
            SaveQuestionList(fs)
        End Using
    End Sub

    ''' <summary>Reads a whole session (the TTSession.xml layout).</summary>
    Public Sub Load(stream As Stream)
        SessionXml.ReadSession(Me, XDocument.Load(stream).Root)
        ' Cleared directly, so no SaveState event is raised after loading.
        _dirty = False
    End Sub

    ''' <summary>Writes the whole session (TTSession.xml layout).</summary>
    Public Sub Save(stream As Stream)
        ' Writes only; WasSaved and the dirty flag are left for the caller.
        SessionXml.WriteSession(Me, stream)
    End Sub

    ''' <summary>The session as TTSession.xml content.</summary>
    Public Function Save() As MemoryStream
        Dim ms As New MemoryStream()
        Save(ms)
        ' Only this overload records the save and marks the session clean.
        WasSaved = True
        MakeClean()
        ' Rewound so the caller can read from the start; the caller owns and must dispose the
        ' stream.
        ms.Position = 0
        Return ms
    End Function
#End Region
End Class
