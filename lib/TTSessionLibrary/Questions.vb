' Questions of every type, their answers, and the scoring of their responses.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

''' <summary>
''' Models session questions and their answers, each keeping a text, an HTML form and attached files
''' through a shared content base. TTQuestion records device responses, keeps their history, scores
''' them and tallies results. AddResponse finds or adds the responder in the parent session, then
''' replaces or appends that device's current response and appends it to the history. It then scores
''' the response through the overridable ScoreResponse, and Score reruns that over all current
''' responses, as ApplyTemplate does after changing point values. Answers take their points from
''' their question's ScoringInfo unless overridden, so changing a question's scoring changes its
''' answers' points.
''' </summary>
Public Enum QuestionListTypeEnum
    Master = 0
    Version = 1
End Enum

''' <summary>
''' TTQuestion implements this interface and raises PropertyChanged only when Text or HTML is set
''' through it; its public Text, QuestionText and HTML setters raise nothing.
''' </summary>
Public Interface ITTQuestion
    ReadOnly Property Base As TTQuestion
    Property Text As String
    ReadOnly Property TPQuestionType As TTQuestionType
    ReadOnly Property Parent As ITTQuestionList
    Property HTML As String
    ReadOnly Property HTMLWithFullImagePaths As String
    ReadOnly Property IsVersion As Boolean
    ReadOnly Property Key As Integer
    Property NarrativeGUID As Guid
    Property HTMLRationale As String
    ReadOnly Property HTMLRationaleWithFullImagePaths As String
    ReadOnly Property ResponseCount As Integer
    ReadOnly Property Responses As TTResponseCollection
    Function AddResponse(deviceID As String, response As String, time As DateTime) As TTResponse
    Function GetResults(Optional participants As Object = Nothing) As TTResults
    Function ResponseHistoryEntries(deviceID As String) As List(Of ResponseEntry)
    Function GetQuestionHTML(Optional fullImagePaths As Boolean = False) As String
    Sub Score()
    Sub Remove()
    Function TotalCorrect() As Integer
    Event PropertyChanged As PropertyChangedEventHandler
End Interface

''' <summary>
''' Base, Parent, TPQuestionType and GetResults repeat ITTQuestion's signatures, so a class
''' implementing both interfaces can map each pair to a single member.
''' </summary>
Public Interface ITTMultiChoiceQuestion
    ReadOnly Property Base As TTQuestion
    ReadOnly Property TPQuestionType As TTQuestionType
    ReadOnly Property MultichoiceBase As MultiChoiceQuestion
    ReadOnly Property MCBase As MultiChoiceQuestion
    ReadOnly Property IsGraded As Boolean
    ReadOnly Property Parent As ITTQuestionList
    ReadOnly Property Answers As TTAnswerList
    Function AnswerCount() As Integer
    Function GetBullet(index As Integer) As String
    Function GetBullet(answer As TTAnswer) As String
    Function GetResults(Optional participants As Object = Nothing) As TTResults
    Sub MoveAnswer(fromIndex As Integer, toIndex As Integer)
End Interface

''' <summary>Points given for a correct and an incorrect response.</summary>
Public Class TTScoringInfo
    ''' <summary>
    ''' These defaults hold only when the question has no session template; the TTQuestion
    ''' constructor and ApplyTemplate overwrite Correct and Incorrect from the template.
    ''' </summary>
    Public Property Correct As Double = 1
    Public Property Incorrect As Double = 0
    Public Property KeywordValueType As TTValueType = TTValueType.Correct
    Public Property SpeedScoring As Boolean
End Class

Public Class TTStandard
    Public Property Text As String
    Public Property Source As String
    Public Property ID As String
    Public Property State As String

    Public Sub New()
    End Sub

    Public Const AcademicBenchmarks As String = "academicbenchmarks"

    Public Sub New(id As String, text As String, source As String, Optional state As String = "")
        Me.ID = id : Me.Text = text : Me.Source = source : Me.State = state
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>A text with an HTML form and attached files (question, answer, match).</summary>
Public MustInherit Class TTContentItem
    ''' <summary>
    ''' Stays Nothing until HTML is set; the HTML getter then builds markup from Text instead.
    ''' </summary>
    Private _html As String
    Public Property Text As String = ""
    Public ReadOnly Property Files As New List(Of String)
    Friend MustOverride ReadOnly Property WorkingDirectory As String

    Public Property HTML As String
        Get
            ' Nothing and an empty string both fall back, e.g. Text "a<b" gives
            ' "<div>a&lt;b</div>" and an empty Text gives "".
            If String.IsNullOrEmpty(_html) Then Return If(String.IsNullOrEmpty(Text), "", "<div>" & System.Net.WebUtility.HtmlEncode(Text) & "</div>")
            Return _html
        End Get
        Set(value As String)
            ' Setting Nothing clears the stored markup but keeps Text, so the getter rebuilds from
            ' Text; assigning Text alone never touches a stored _html, which then keeps winning.
            _html = value
            ' Keeps Text as the plain form of the new markup so the two stay in step.
            If value IsNot Nothing Then Text = HTMLUtilities.PlainText(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike HTML it has no fallback, so callers can tell stored markup (non-Nothing) from markup
    ''' generated from Text.
    ''' </summary>
    Friend ReadOnly Property RawHTML As String
        Get
            Return _html
        End Get
    End Property

    Public ReadOnly Property HTMLWithFullImagePaths As String
        Get
            ' Goes through the HTML getter, so text-only items also get a generated div before
            ' paths are resolved.
            Return HTMLUtilities.WithFullImagePaths(HTML, Files, WorkingDirectory)
        End Get
    End Property

    Public Sub AddFile(fileName As String)
        ' Adding a name that is already listed does nothing, so each file appears once.
        If Not Files.Contains(fileName) Then Files.Add(fileName)
    End Sub

    Public Sub DeleteFile(fileName As String)
        ' List.Remove drops the name if present and does nothing otherwise.
        Files.Remove(fileName)
    End Sub
End Class

Public Class TTAnswer
    Inherits TTContentItem
    ''' <summary>
    ''' Read only while IsOverriden is True; UnsetPoints leaves the value here unused.
    ''' </summary>
    Private _points As Double
    Private _valueType As TTValueType

    ''' <summary>
    ''' Each new answer gets a fresh GUID string unless the caller assigns another.
    ''' </summary>
    Public Property ID As String = Guid.NewGuid().ToString()
    Public Property IsOverriden As Boolean
    ''' <summary>
    ''' Set by the owning question; while Nothing the answer has an empty working directory and,
    ''' unless overridden, zero points.
    ''' </summary>
    Friend Property Question As TTQuestion

    Friend Overrides ReadOnly Property WorkingDirectory As String
        Get
            Return If(Question Is Nothing, "", Question.WorkingDirectory)
        End Get
    End Property

    Public Property ValueType As TTValueType
        Get
            Return _valueType
        End Get
        Set(value As TTValueType)
            _valueType = value
        End Set
    End Property

    Public Property IsCorrect As Boolean
        Get
            ' Only the Correct value type reads True; assigning False stores Incorrect, so any
            ' other value type is lost by a round trip through this property.
            Return _valueType = TTValueType.Correct
        End Get
        Set(value As Boolean)
            _valueType = If(value, TTValueType.Correct, TTValueType.Incorrect)
        End Set
    End Property

    ''' <summary>The answer's own points when overridden, else the question's value for its type.</summary>
    Public ReadOnly Property Points As Double
        Get
            ' Example: with ScoringInfo.Correct 1 and a Correct answer this returns 1; after
            ' SetPoints(5) it returns 5 whatever the type, and after UnsetPoints it returns 1
            ' again.
            If IsOverriden Then Return _points
            If Question Is Nothing Then Return 0
            Select Case _valueType
                Case TTValueType.Correct : Return Question.ScoringInfo.Correct
                Case TTValueType.Incorrect : Return Question.ScoringInfo.Incorrect
                ' Value types other than Correct and Incorrect earn nothing unless overridden.
                Case Else : Return 0
            End Select
        End Get
    End Property

    Public Sub SetPoints(points As Double)
        _points = points
        IsOverriden = True
    End Sub

    ''' <summary>
    ''' Only the flag is cleared; the old override value stays in _points and comes back with the
    ''' next SetPoints.
    ''' </summary>
    Public Sub UnsetPoints()
        IsOverriden = False
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>
''' A narrative passage referenced by questions through its GUID, with content kept as HTML and a
''' plain-text view derived from it.
''' </summary>
Public Class TTNarrative
    Public Property GUID As System.Guid = System.Guid.NewGuid()
    Public Property title As String = ""
    Public Property html As String = ""
    Friend Property Session As TTSession

    Public Sub New(Optional session As TTSession = Nothing)
        Me.Session = session
    End Sub

    Public Property text As String
        Get
            ' Derived from html on every read, so it always reflects the current markup.
            Return HTMLUtilities.PlainText(html)
        End Get
        Set(value As String)
            ' The value is encoded, so markup typed into text is shown literally and replaces any
            ' earlier HTML.
            html = System.Net.WebUtility.HtmlEncode(value)
        End Set
    End Property

    Public Function GetHTML() As String
        Return html
    End Function

    Public Function HTMLNarrativeWithFullImagePaths(workingDirectory As String) As String
        ' Passes no file list, so only the working directory guides the path rewriting.
        Return HTMLUtilities.WithFullImagePaths(html, Nothing, workingDirectory)
    End Function

    Public Overrides Function ToString() As String
        Return title
    End Function
End Class

''' <summary>A question of the list; the subclasses hold the type's answers and rules.</summary>
Public Class TTQuestion
    Inherits TTContentItem
    Implements ITTQuestion

    Public Const EmptyQuestionText As String = ""

    ''' <summary>
    ''' Several names share a number (None and noGrid are 0, bar and PercentResponses are 5), so
    ''' such names compare equal and are interchangeable when stored.
    ''' </summary>
    Public Enum TTResponseGrid
        None = 0 : noGrid = 0
        ResponseGrid = 1 : ParticipantResponse = 1
        AnonymousResponse = 2
        NonResponders = 3 : ParticipantGrid = 3
        NumberResponses = 4
        PercentResponses = 5 : bar = 5
        Points = 6
        ResponseTable = 7
        Small = 8
        Medium = 9
        Large = 10
        round = 11
        square = 12
        triangle = 13
    End Enum

    Public Enum eResponseGrid
        None = 0
        Response = 1
        NonResponse = 2
        Correct_Incorrect = 3
        Bias = 4
        Custom = 5
        Horizontal = 6
        Vertical = 7
        Rotating = 8
        Table = 9
    End Enum

    ''' <summary>
    ''' AddResponse keeps one current response per device here, while _history keeps every accepted
    ''' response in arrival order, replaced ones included.
    ''' </summary>
    Protected _responses As New TTResponseCollection
    Protected _history As New List(Of TTResponse)
    Private _rationale As String
    ''' <summary>
    ''' Subclass constructors set this after the base constructor runs; the base never assigns it.
    ''' </summary>
    Protected _type As TTQuestionType

    Public Event PropertyChanged As PropertyChangedEventHandler Implements ITTQuestion.PropertyChanged

    Public Property Parent As TTSession
    Public Property GUID As System.Guid = System.Guid.NewGuid()
    Public Property ResponseGrid As TTResponseGrid
    Public Property CountdownTime As Integer = 30
    Public Property CountdownTimer As Boolean
    Public Property ScoringInfo As New TTScoringInfo
    Public Property ShowResults As Boolean = True
    Public Property UseCorrectAnswerIndicator As Boolean
    Public Property Anonymous As Boolean
    Public Property FirstResponseOnly As Boolean
    Public Property Group As HotSpotGroup
    Public Property GroupAssignment As Boolean
    Public Property SourceID As String
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime
    Public ReadOnly Property FilesRational As New List(Of String)
    Public Property NarrativeGUID As Guid Implements ITTQuestion.NarrativeGUID
    Public Property RepollGUID As Guid
    ''' <summary>The question whose points are wagered on this one (Nothing: no wager).</summary>
    Public Property Wager As TTQuestion
    Public ReadOnly Property Standards As New List(Of TTStandard)

    ''' <summary>
    ''' Only the point values are copied here; the timer, grid, indicator and bullet settings come
    ''' from the template only when ApplyTemplate is called.
    ''' </summary>
    Public Sub New(Optional parent As TTSession = Nothing)
        Me.Parent = parent
        If parent IsNot Nothing AndAlso parent.Template IsNot Nothing Then
            ScoringInfo.Correct = parent.Template.CorrectValue
            ScoringInfo.Incorrect = parent.Template.IncorrectValue
        End If
    End Sub

    Friend Overrides ReadOnly Property WorkingDirectory As String
        Get
            Return If(Parent Is Nothing, "", Parent.WorkingDirectory)
        End Get
    End Property

    Public ReadOnly Property Base As TTQuestion Implements ITTQuestion.Base
        Get
            Return Me
        End Get
    End Property

    Public Overridable ReadOnly Property TPQuestionType As TTQuestionType Implements ITTQuestion.TPQuestionType
        Get
            Return _type
        End Get
    End Property

    ''' <summary>The type the question is stored as (true/false and multiple response are multiple choice).</summary>
    Public ReadOnly Property BaseQuestionType As TTQuestionType
        Get
            ' Example: a TrueFalse or MultipleResponse question is stored as MultipleChoice, and
            ' every other type maps to itself.
            Select Case TPQuestionType
                Case TTQuestionType.TrueFalse, TTQuestionType.MultipleResponse : Return TTQuestionType.MultipleChoice
                Case Else : Return TPQuestionType
            End Select
        End Get
    End Property

    Public Overridable ReadOnly Property IsGraded As Boolean
        Get
            ' The base type is ungraded, so MaxPoints is 0 unless a subclass overrides this.
            Return False
        End Get
    End Property

    ''' <summary>Whether saving records the chosen answers in the participant list (multiple choice only).</summary>
    Public Property IncludeinParticipantList As Boolean

    ''' <summary>
    ''' Does nothing in the base; IncludeinParticipantList matters only to subclasses that override
    ''' this.
    ''' </summary>
    Public Overridable Sub AddToParticipantList()
    End Sub

    ''' <summary>
    ''' Writes Text directly, so unlike the interface's Text it raises no PropertyChanged.
    ''' </summary>
    Public Property QuestionText As String
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
        End Set
    End Property

    Private Property ITTQuestion_Text As String Implements ITTQuestion.Text
        Get
            Return Text
        End Get
        Set(value As String)
            Text = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Text"))
        End Set
    End Property

    Private Property ITTQuestion_HTML As String Implements ITTQuestion.HTML
        Get
            Return HTML
        End Get
        Set(value As String)
            ' The HTML setter also rewrites Text, yet only an "HTML" change is raised.
            HTML = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("HTML"))
        End Set
    End Property

    Private ReadOnly Property ITTQuestion_HTMLWithFullImagePaths As String Implements ITTQuestion.HTMLWithFullImagePaths
        Get
            Return HTMLWithFullImagePaths
        End Get
    End Property

    Public Property HTMLRationale As String Implements ITTQuestion.HTMLRationale
        Get
            Return _rationale
        End Get
        Set(value As String)
            _rationale = value
        End Set
    End Property

    Public ReadOnly Property HTMLRationaleWithFullImagePaths As String Implements ITTQuestion.HTMLRationaleWithFullImagePaths
        Get
            ' Uses the raw rationale with no fallback and the separate FilesRational list, not the
            ' question's Files.
            Return HTMLUtilities.WithFullImagePaths(_rationale, FilesRational, WorkingDirectory)
        End Get
    End Property

    Public ReadOnly Property QuestionListParent As ITTQuestionList
        Get
            ' The same TTSession as Parent, seen as a question list.
            Return Parent
        End Get
    End Property

    Private ReadOnly Property ITTQuestion_Parent As ITTQuestionList Implements ITTQuestion.Parent
        Get
            Return Parent
        End Get
    End Property

    Public ReadOnly Property IsVersion As Boolean Implements ITTQuestion.IsVersion
        Get
            Return False
        End Get
    End Property

    ''' <summary>The question's index in its list.</summary>
    Public ReadOnly Property Key As Integer Implements ITTQuestion.Key
        Get
            ' Recomputed on each read from the parent's list, so it follows reordering; it is -1
            ' when there is no parent.
            Return If(Parent Is Nothing, -1, Parent.Questions.IndexOf(Me))
        End Get
    End Property

    Public ReadOnly Property Index As Integer
        Get
            Return Key
        End Get
    End Property

    Public ReadOnly Property ResponseCount As Integer Implements ITTQuestion.ResponseCount
        Get
            Return _responses.Count
        End Get
    End Property

    Friend ReadOnly Property ResponseList As TTResponseCollection
        Get
            Return _responses
        End Get
    End Property

    Friend ReadOnly Property HistoryList As List(Of TTResponse)
        Get
            Return _history
        End Get
    End Property

    ''' <summary>The responses, by index or by the responder's device ID.</summary>
    Public ReadOnly Property Responses As TTResponseCollection Implements ITTQuestion.Responses
        Get
            Return _responses
        End Get
    End Property

    Public Function ResponseOf(participant As TTParticipant) As TTResponse
        ' Returns the response of the participant's first device that has one, or Nothing if none
        ' of their devices responded.
        For Each d In participant.Devices
            Dim r = Responses(d)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>Records a response of a device; the responder is added to the session when new.
    ''' With FirstResponseOnly a later response of the same device is ignored.</summary>
    Public Overridable Function AddResponse(deviceID As String, response As String, time As DateTime) As TTResponse Implements ITTQuestion.AddResponse
        Dim responder As TTResponder = Nothing
        ' With a session the responder is looked up and, if missing, added with empty extra
        ' fields; without one a detached responder is made and nothing is registered.
        If Parent IsNot Nothing Then
            responder = Parent.Responder(deviceID)
            If responder Is Nothing Then responder = Parent.AddResponder(deviceID, "", "")
        Else
            responder = New TTResponder(deviceID)
        End If
        Dim existing = Responses(deviceID)
        ' With FirstResponseOnly a repeat returns the earlier response unchanged: nothing is added
        ' to the history, nothing is rescored and the session is not marked dirty.
        If existing IsNot Nothing AndAlso FirstResponseOnly Then Return existing
        ' Subclasses override CreateResponse so the response object suits their scoring.
        Dim r As TTResponse = CreateResponse()
        r.Question = Me : r.Responder = responder : r.Response = response : r.Time = time
        _history.Add(r)
        ' A repeat replaces the old response at its position. Example: device A answers "B" then
        ' "C"; the current list holds one entry "C" where "B" was, and the history holds both.
        If existing IsNot Nothing Then _responses(_responses.IndexOf(existing)) = r Else _responses.Add(r)
        ' Each new response is scored at once, so its state and points are set before it is
        ' returned.
        ScoreResponse(r)
        If Parent IsNot Nothing Then Parent.MakeDirty()
        Return r
    End Function

    ''' <summary>A response of the device (its responder found or added in the session), not yet recorded.</summary>
    Friend Function NewResponse(session As TTSession, deviceID As String, response As String, time As DateTime) As TTResponse
        ' Unlike AddResponse it leaves _responses and _history alone, neither scores nor checks
        ' FirstResponseOnly, and registers a missing responder through AddResponderObject.
        Dim responder As TTResponder = Nothing
        If session IsNot Nothing Then
            responder = session.Responder(deviceID)
            If responder Is Nothing Then
                responder = New TTResponder(deviceID)
                session.AddResponderObject(responder)
            End If
        Else
            responder = New TTResponder(deviceID)
        End If
        Dim r As TTResponse = CreateResponse()
        r.Question = Me : r.Responder = responder : r.Response = response : r.Time = time
        Return r
    End Function

    Protected Overridable Function CreateResponse() As TTResponse
        Return New TTResponse()
    End Function

    Public Sub AddRationaleFile(fileName As String)
        If Not FilesRational.Contains(fileName) Then FilesRational.Add(fileName)
    End Sub

    Public Sub DeleteRationaleFile(fileName As String)
        FilesRational.Remove(fileName)
    End Sub

    ''' <summary>
    ''' Clears both the current responses and the full history together.
    ''' </summary>
    Public Sub ClearResponses()
        _responses.Clear()
        _history.Clear()
    End Sub

    Public Function ResponseHistoryEntries(deviceID As String) As List(Of ResponseEntry) Implements ITTQuestion.ResponseHistoryEntries
        ' Both sides are normalized so IDs written in different forms still match; entries come
        ' out in arrival order.
        Dim d As String = PublicMethods.NormalizeDevice(deviceID)
        Return _history.Where(Function(r) PublicMethods.NormalizeDevice(r.Responder.DeviceID) = d).
            Select(Function(r) New ResponseEntry With {.Response = r.Response, .Time = r.Time}).ToList()
    End Function

    ''' <summary>Recomputes state and points of every response.</summary>
    Public Sub Score() Implements ITTQuestion.Score
        ' Only current responses are rescored; replaced ones kept in the history keep their old
        ' state.
        For Each r In _responses
            ScoreResponse(r)
        Next
    End Sub

    ''' <summary>Sets the state and points of one response by the type's rules.</summary>
    Protected Friend Overridable Sub ScoreResponse(r As TTResponse)
        ' The base sets every response to NotSet with zero points; graded subclasses override
        ' this.
        r.State = TTValueType.NotSet
        r.Points = 0
    End Sub

    Public Function TotalCorrect() As Integer Implements ITTQuestion.TotalCorrect
        ' Depends on the last scoring, so counts are stale if scoring settings change without
        ' Score or ApplyTemplate.
        Return _responses.Where(Function(r) r.State = TTValueType.Correct).Count()
    End Function

    Public Overridable ReadOnly Property MaxPoints As Double
        Get
            Return If(IsGraded, ScoringInfo.Correct, 0)
        End Get
    End Property

    ''' <summary>The answer tally of the responses (of the given participants, a demographic group, or all).</summary>
    Public Function GetResults(Optional participants As Object = Nothing) As TTResults Implements ITTQuestion.GetResults
        Return BuildResults(FilterResponses(participants))
    End Function

    Friend Function FilterResponses(participants As Object) As List(Of TTResponse)
        ' With no filter the result is a copy of all current responses, so callers may change it
        ' freely.
        If participants Is Nothing Then Return _responses.ToList()
        ' A demographic option is unwrapped first, so its participants may themselves be a
        ' TTParticipantList, which the next line unwraps; any remaining value must enumerate
        ' TTParticipant or the cast fails.
        If TypeOf participants Is TTDemographicGroupOption Then participants = DirectCast(participants, TTDemographicGroupOption).Participants
        If TypeOf participants Is TTParticipantList Then participants = DirectCast(participants, TTParticipantList).Participants
        Dim devices As New HashSet(Of String)
        For Each p As TTParticipant In DirectCast(participants, IEnumerable)
            For Each d In p.Devices
                devices.Add(PublicMethods.NormalizeDevice(d))
            Next
        Next
        ' Matches on normalized device IDs; participants with no devices or no responses add
        ' nothing, so an empty group gives an empty list.
        Return _responses.Where(Function(r) devices.Contains(PublicMethods.NormalizeDevice(r.Responder.DeviceID))).ToList()
    End Function

    ''' <summary>Counts the responses by answer; the base tallies the raw response texts.</summary>
    Protected Friend Overridable Function BuildResults(list As List(Of TTResponse)) As TTResults
        Dim res As New TTResults()
        For Each r In list
            ' A response with no text is tallied under the empty string, with its scored state.
            res.Tally(If(r.Response, ""), r, r.State)
        Next
        ' Totals come from the filtered list, so percentages cover only the selected participants.
        res.SetTotals(list)
        Return res
    End Function

    ''' <summary>The question's page, with its answers, as the content view previews it.</summary>
    Public Function GetQuestionHTML(Optional fullImagePaths As Boolean = False) As String Implements ITTQuestion.GetQuestionHTML
        Return GetPresentationHTML(fullImagePaths)
    End Function

    ''' <summary>Applies the list template's timer, grid and point values.</summary>
    Public Sub ApplyTemplate()
        ' Does nothing without a session template.
        If Parent Is Nothing OrElse Parent.Template Is Nothing Then Return
        Dim t = Parent.Template
        CountdownTime = t.CountdownTime : CountdownTimer = t.CountdownTimer
        ResponseGrid = t.ResponseGrid : ShowResults = t.ShowResults
        UseCorrectAnswerIndicator = t.CorrectAnswerIndicator
        ScoringInfo.Correct = t.CorrectValue : ScoringInfo.Incorrect = t.IncorrectValue
        ' Bullet style applies only to multiple-choice questions.
        If TypeOf Me Is MultiChoiceQuestion Then DirectCast(Me, MultiChoiceQuestion).BulletStyle = t.BulletStyle
        ' Rescores because the point values may just have changed.
        Score()
    End Sub

    Public Sub Remove()
        ' A question with no parent has no list to leave, so this does nothing.
        If Parent IsNot Nothing Then Parent.RemoveQuestion(Me)
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>
''' Marks a question of unknown type; it keeps the base rules, so responses score NotSet with zero
''' points.
''' </summary>
Public Class UnknownQuestion
    Inherits TTQuestion
    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.Unknown
    End Sub
End Class

''' <summary>
''' Essay questions keep the base scoring: every response is NotSet with zero points, and results
''' tally the raw response texts.
''' </summary>
Public Class EssayQuestion
    Inherits TTQuestion
    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.Essay
    End Sub
End Class
