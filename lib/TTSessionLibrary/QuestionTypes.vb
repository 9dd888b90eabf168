' The question types: multiple choice (true/false, multiple response), priority ranking, matching,
' numeric, short answer, moment to moment and hotspot.
Imports System.Drawing

''' <summary>
''' A choice question whose responses are answer keys. ChosenAnswers turns a response into answers,
''' and both scoring and results are built on top of it. Subclasses override these steps.
''' </summary>
Public Class MultiChoiceQuestion
    Inherits TTQuestion
    Implements ITTMultiChoiceQuestion

    Public Const EmptyAnswerText As String = ""

    ''' <summary>
    ''' The default is overwritten by the session template's bullet style when the question is
    ''' created inside a session.
    ''' </summary>
    Public Property BulletStyle As TTBulletStyle = TTBulletStyle.Alpha
    Public Property TrueFalse As Boolean
    Public Property ResponseLimit As Integer = 1
    Public Property Team As Boolean
    Public Property AllOrNothingScoring As Boolean
    Public Property AllowDuplicates As Boolean
    Public Property GroupName As String
    Private ReadOnly _answers As New TTAnswerList

    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.MultipleChoice
        If parent IsNot Nothing AndAlso parent.Template IsNot Nothing Then BulletStyle = parent.Template.BulletStyle
    End Sub

    Public Overrides ReadOnly Property TPQuestionType As TTQuestionType Implements ITTMultiChoiceQuestion.TPQuestionType
        Get
            ' A multiple-choice question that allows more than one answer reports itself as
            ' MultipleResponse. The stored _type is left unchanged.
            If _type = TTQuestionType.MultipleChoice AndAlso ResponseLimit > 1 Then Return TTQuestionType.MultipleResponse
            Return _type
        End Get
    End Property

    Public ReadOnly Property Answers As TTAnswerList Implements ITTMultiChoiceQuestion.Answers
        Get
            Return _answers
        End Get
    End Property

    Public ReadOnly Property AnswerCount As Integer
        Get
            Return _answers.Count
        End Get
    End Property

    Private Function ITTMultiChoiceQuestion_AnswerCount() As Integer Implements ITTMultiChoiceQuestion.AnswerCount
        Return _answers.Count
    End Function

    ''' <summary>The highest answer number a device may send.</summary>
    Public ReadOnly Property HighestResponse As Integer
        Get
            ' This equals the answer count because keys map one-to-one onto answers (key 0 is
            ' answer 1).
            Return _answers.Count
        End Get
    End Property

    Private ReadOnly Property ITTMultiChoiceQuestion_Base As TTQuestion Implements ITTMultiChoiceQuestion.Base
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property MultichoiceBase As MultiChoiceQuestion Implements ITTMultiChoiceQuestion.MultichoiceBase
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property MCBase As MultiChoiceQuestion Implements ITTMultiChoiceQuestion.MCBase
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property ITTMultiChoiceQuestion_Parent As ITTQuestionList Implements ITTMultiChoiceQuestion.Parent
        Get
            Return Parent
        End Get
    End Property

    Public Overrides ReadOnly Property IsGraded As Boolean Implements ITTMultiChoiceQuestion.IsGraded
        Get
            ' Passing -1 excludes no answer, so the question is graded when any answer is marked
            ' Correct.
            Return HasCorrectAnswer(-1)
        End Get
    End Property

    Public Function GetBullet(index As Integer) As String Implements ITTMultiChoiceQuestion.GetBullet
        Return PublicMethods.Bullet(BulletStyle, index)
    End Function

    Public Function AddAnswer(text As String, Optional valueType As TTValueType = TTValueType.NotSet) As TTAnswer
        Dim a As New TTAnswer With {.Text = text, .ValueType = valueType, .Question = Me}
        _answers.Add(a)
        Return a
    End Function

    Friend Function AddAnswer(a As TTAnswer) As TTAnswer
        a.Question = Me
        _answers.Add(a)
        Return a
    End Function

    ''' <summary>Records each responder's chosen answer as its value in the list's group header
    ''' named after the question (added when missing).</summary>
    Public Overrides Sub AddToParticipantList()
        If Parent Is Nothing Then Return
        ' The group header is named after GroupName, or after the question text when GroupName is
        ' empty. A header that already exists is reused, and the answer choices are added to it.
        Dim name As String = If(String.IsNullOrEmpty(GroupName), Text, GroupName)
        Dim header = Parent.ParticipantList.Header(name)
        If header Is Nothing Then header = Parent.ParticipantList.AddGroupHeader(name, Team)
        For Each a In _answers
            header.AddChoice(a.Text)
        Next
        For Each p In Parent.Participants
            Dim r = ResponseOf(p)
            If r Is Nothing Then Continue For
            Dim chosen = ChosenAnswers(r.Response)
            ' Only the first chosen answer becomes the participant's value, even when the response
            ' limit allows more. Participants with no response or no valid key are left untouched.
            If chosen.Count > 0 Then p.Header(name) = chosen(0).Text
        Next
        Parent.MakeDirty()
    End Sub

    Public Sub RemoveAnswer(index As Integer)
        _answers.RemoveAt(index)
        ' The remaining answers shift down, so existing keys now point at different answers, and
        ' every response is rescored.
        Score()
    End Sub

    Public Sub RemoveAnswer(answer As TTAnswer)
        _answers.Remove(answer)
        Score()
    End Sub

    Public Sub ClearAnswers()
        _answers.Clear()
    End Sub

    Public Sub MoveAnswer(fromIndex As Integer, toIndex As Integer) Implements ITTMultiChoiceQuestion.MoveAnswer
        Dim a = _answers(fromIndex)
        ' Because the item is removed before it is inserted, toIndex refers to positions in the
        ' shortened list.
        _answers.RemoveAt(fromIndex)
        _answers.Insert(toIndex, a)
    End Sub

    ''' <summary>True when an answer other than the one at exceptIndex (-1: none) is correct.</summary>
    Public Function HasCorrectAnswer(exceptIndex As Integer) As Boolean
        For i As Integer = 0 To _answers.Count - 1
            ' Passing an index lets a caller ask whether some other answer would still be correct,
            ' for example before clearing the Correct mark on that one.
            If i <> exceptIndex AndAlso _answers(i).ValueType = TTValueType.Correct Then Return True
        Next
        Return False
    End Function

    ''' <summary>The answer a response key (0-based) stands for, or Nothing.</summary>
    Public Overridable Function AnswerLookup(index As Integer) As TTAnswer
        If index < 0 OrElse index >= _answers.Count Then Return Nothing
        Return _answers(index)
    End Function

    ''' <summary>The answers a response chose, in order, within the response limit.</summary>
    Public Overridable Function ChosenAnswers(response As String) As List(Of TTAnswer)
        ' Keys past the answer list are dropped first, then duplicates (unless allowed), and only
        ' then is the limit applied. With limit 2 and no duplicates, "ACA" gives A and C, while
        ' "AAC" also gives A and C. With duplicates allowed, "AAC" gives A and A.
        Dim result As New List(Of TTAnswer)
        For Each i In PublicMethods.ParseKeys(response)
            Dim a = AnswerLookup(i)
            If a Is Nothing Then Continue For
            If Not AllowDuplicates AndAlso result.Contains(a) Then Continue For
            ' A limit of 0 or below still admits one answer.
            If result.Count >= Math.Max(1, ResponseLimit) Then Exit For
            result.Add(a)
        Next
        Return result
    End Function

    Protected Friend Overrides Sub ScoreResponse(r As TTResponse)
        Dim chosen = ChosenAnswers(r.Response)
        r.MultiChoiceAnswers = chosen
        If chosen.Count = 0 Then
            r.State = TTValueType.NotSet : r.Points = 0 : Return
        End If
        ' Without all-or-nothing scoring, points are the sum of the chosen answers' points even
        ' when the response is incorrect. For example, with A correct (10), B correct (5) and C
        ' incorrect (0), the response "AC" is Incorrect but earns 10.
        Dim points As Double = chosen.Sum(Function(a) a.Points)
        If Not IsGraded Then
            r.State = TTValueType.NotSet : r.Points = points : Return
        End If
        Dim allCorrect As Boolean = chosen.All(Function(a) a.ValueType = TTValueType.Correct)
        If AllOrNothingScoring Then
            Dim correctSet = _answers.Where(Function(a) a.ValueType = TTValueType.Correct).ToList()
            ' All-or-nothing also requires every correct answer to be chosen. In the same example,
            ' "AB" scores 15 and "A" gets ScoringInfo.Incorrect.
            allCorrect = allCorrect AndAlso correctSet.All(Function(a) chosen.Contains(a))
            points = If(allCorrect, correctSet.Sum(Function(a) a.Points), ScoringInfo.Incorrect)
        End If
        r.State = If(allCorrect, TTValueType.Correct, TTValueType.Incorrect)
        r.Points = points
    End Sub

    ''' <summary>The most a response can earn: its best answers up to the response limit.</summary>
    Public Overrides ReadOnly Property MaxPoints As Double
        Get
            Dim pts = _answers.Select(Function(a) a.Points).Where(Function(p) p > 0).OrderByDescending(Function(p) p).ToList()
            ' For all-or-nothing questions the maximum is the sum of the correct answers' points,
            ' whatever the response limit.
            If AllOrNothingScoring Then Return _answers.Where(Function(a) a.ValueType = TTValueType.Correct).Sum(Function(a) a.Points)
            ' The highest positive answer points are taken up to the limit. With points 10, 5 and
            ' 0 and a limit of 2, the maximum is 15; with a limit of 1 it is 10.
            Return pts.Take(Math.Max(1, ResponseLimit)).Sum()
        End Get
    End Property

    Protected Friend Overrides Function BuildResults(list As List(Of TTResponse)) As TTResults
        Dim res As New TTResults()
        For i As Integer = 0 To _answers.Count - 1
            Dim a = _answers(i)
            ' Results line up with answers by index, and the bullet is used as the label when an
            ' answer has no text.
            res.Results.Add(New TTResult(If(String.IsNullOrEmpty(a.Text), GetBullet(i), a.Text), a.ValueType, Nothing))
        Next
        For Each r In list
            For Each a In ChosenAnswers(r.Response)
                ' IndexOf finds the answer because ChosenAnswers returns items from _answers. With
                ' duplicates allowed, a response counts once for each time it chose the answer.
                Dim result = res.Results(_answers.IndexOf(a))
                result.Count += 1
                result.WeightedCount += r.Weight
            Next
        Next
        res.SetTotals(list)
        Return res
    End Function

    Private Function ITTMultiChoiceQuestion_GetResults(Optional participants As Object = Nothing) As TTResults Implements ITTMultiChoiceQuestion.GetResults
        Return GetResults(participants)
    End Function
End Class

''' <summary>A ranking: a response orders the answers; the first choice gets the most weight.</summary>
Public Class PriorityRankingQuestion
    Inherits MultiChoiceQuestion

    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.PriorityRanking
        ' Three ranks by default. The response limit is also the weight given to the first choice.
        ResponseLimit = 3
    End Sub

    Public Overrides ReadOnly Property IsGraded As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Rankings are collected for the results but never scored, so State stays NotSet and Points
    ''' stays 0.
    ''' </summary>
    Protected Friend Overrides Sub ScoreResponse(r As TTResponse)
        r.MultiChoiceAnswers = ChosenAnswers(r.Response)
        r.State = TTValueType.NotSet
        r.Points = 0
    End Sub

    ''' <summary>Count = times ranked; WeightedCount = rank points (limit for 1st, limit-1 for 2nd ...).</summary>
    Protected Friend Overrides Function BuildResults(list As List(Of TTResponse)) As TTResults
        Dim res As New TTResults()
        For i As Integer = 0 To Answers.Count - 1
            res.Results.Add(New TTResult(If(String.IsNullOrEmpty(Answers(i).Text), GetBullet(i), Answers(i).Text), TTValueType.NotSet, Nothing))
        Next
        For Each r In list
            Dim chosen = ChosenAnswers(r.Response)
            For rank As Integer = 0 To chosen.Count - 1
                Dim result = res.Results(Answers.IndexOf(chosen(rank)))
                result.Count += 1
                ' With limit 3, a response of "BAC" with weight 1 adds 3 to B, 2 to A and 1 to C.
                ' The ranks follow the order that ChosenAnswers keeps.
                result.WeightedCount += (Math.Max(1, ResponseLimit) - rank) * r.Weight
            Next
        Next
        res.SetTotals(list)
        Return res
    End Function
End Class

''' <summary>Matching: each match (prompt) is to be paired with one of the answers; a response
''' gives, in match order, the answer key of each match.</summary>
Public Class MatchingQuestion
    Inherits MultiChoiceQuestion

    Public Class MatchAnswer
        Inherits TTContentItem
        Public Property Answer As TTAnswer
        Friend Property Question As MatchingQuestion
        Friend Overrides ReadOnly Property WorkingDirectory As String
            Get
                ' Match content resolves its files in the owning question's working directory, or
                ' "" before it is attached to one.
                Return If(Question Is Nothing, "", Question.WorkingDirectory)
            End Get
        End Property
    End Class

    Public Const EmptyMatchText As String = ""
    Public ReadOnly Property Matches As New List(Of MatchAnswer)

    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.Matching
    End Sub

    Public ReadOnly Property MatchCount As Integer
        Get
            Return Matches.Count
        End Get
    End Property

    Public Function Match(index As Integer) As MatchAnswer
        Return Matches(index)
    End Function

    Public Overrides ReadOnly Property IsGraded As Boolean
        Get
            ' The question is graded once any match has an answer assigned.
            Return Matches.Any(Function(m) m.Answer IsNot Nothing)
        End Get
    End Property

    Public Overrides ReadOnly Property MaxPoints As Double
        Get
            ' A matching response is scored as a whole, so the maximum is the single Correct
            ' value.
            Return If(IsGraded, ScoringInfo.Correct, 0)
        End Get
    End Property


    ''' <summary>Sets (or appends, at index = MatchCount) a match and the answer it belongs to.</summary>
    Public Function SetMatch(index As Integer, text As String, html As String, answer As TTAnswer) As MatchAnswer
        Dim m As MatchAnswer
        ' Any index at or past the end appends one match to the end of the list, not at that
        ' index.
        If index >= Matches.Count Then
            m = New MatchAnswer With {.Question = Me}
            Matches.Add(m)
        Else
            m = Matches(index)
        End If
        m.Text = text
        ' Empty HTML keeps the match's existing HTML rather than clearing it.
        If Not String.IsNullOrEmpty(html) Then m.HTML = html
        m.Answer = answer
        Return m
    End Function

    Public Sub DeleteMatch(index As Integer)
        Matches.RemoveAt(index)
    End Sub

    Public Function GetMatchBullet(index As Integer) As String
        Return CStr(index + 1)
    End Function

    ''' <summary>The answer given for each match, in match order.</summary>
    Public Overrides Function ChosenAnswers(response As String) As List(Of TTAnswer)
        ' Each key becomes an answer, or Nothing when it is out of range. The placeholders keep
        ' position i aligned with match i, and no limit or duplicate filter is applied. For
        ' example, "BA" pairs match 1 with B and match 2 with A.
        Return PublicMethods.ParseKeys(response).Select(Function(i) If(i >= 0 AndAlso i < Answers.Count, Answers(i), Nothing)).ToList()
    End Function

    ''' <summary>Correct when every match got its answer; points are the correct value per matched pair share.</summary>
    Protected Friend Overrides Sub ScoreResponse(r As TTResponse)
        Dim chosen = ChosenAnswers(r.Response)
        r.MultiChoiceAnswers = chosen.Where(Function(a) a IsNot Nothing).ToList()
        If Not IsGraded OrElse chosen.Count = 0 Then r.State = TTValueType.NotSet : r.Points = 0 : Return
        Dim right As Integer = 0
        ' Keys beyond the number of matches are ignored.
        For i As Integer = 0 To Math.Min(chosen.Count, Matches.Count) - 1
            ' The test compares object identity with the assigned answer, so a match whose Answer
            ' is Nothing never counts as right.
            If chosen(i) IsNot Nothing AndAlso chosen(i) Is Matches(i).Answer Then right += 1
        Next
        ' Only a response with every match right is Correct. Any miss makes the whole response
        ' Incorrect.
        If right = Matches.Count Then
            r.State = TTValueType.Correct : r.Points = ScoringInfo.Correct
        Else
            r.State = TTValueType.Incorrect : r.Points = ScoringInfo.Incorrect
        End If
    End Sub

    ''' <summary>One result per match and answer pair: how many responses gave that answer to that match.</summary>
    Protected Friend Overrides Function BuildResults(list As List(Of TTResponse)) As TTResults
        Dim res As New TTResults()
        For m As Integer = 0 To Matches.Count - 1
            For a As Integer = 0 To Answers.Count - 1
                ' This builds a grid with one row of answers per match, labelled like "1A". A cell
                ' is marked Correct where the answer is that match's assigned answer.
                res.Results.Add(New TTResult(GetMatchBullet(m) & GetBullet(a), If(Matches(m).Answer Is Answers(a), TTValueType.Correct, TTValueType.Incorrect), Nothing))
            Next
        Next
        For Each r In list
            Dim chosen = ChosenAnswers(r.Response)
            For m As Integer = 0 To Math.Min(chosen.Count, Matches.Count) - 1
                If chosen(m) Is Nothing Then Continue For
                ' The grid index is match × answer count + answer. With 2 answers, match 2 given B
                ' lands at 1×2+1 = 3.
                Dim result = res.Results(m * Answers.Count + Answers.IndexOf(chosen(m)))
                result.Count += 1 : result.WeightedCount += r.Weight
            Next
        Next
        res.SetTotals(list)
        Return res
    End Function
End Class

Public Class NumericResponseQuestion
    Inherits TTQuestion

    Public Property AcceptableValue As Double
    Public Property MaximumValue As Double
    Public Property MinimumValue As Double
    Public Property NumericValueType As NumericResponseValueType = NumericResponseValueType.AcceptableValue
    Public Property HasCorrectValue As Boolean

    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.Numeric
    End Sub

    Public Overrides ReadOnly Property IsGraded As Boolean
        Get
            Return HasCorrectValue
        End Get
    End Property

    ''' <summary>True when the value is the acceptable value or (by the value type) lies in the range.</summary>
    Public Function IsCorrectValue(value As Double) As Boolean
        ' A fixed tolerance of 1e-7 absorbs rounding when the value is compared to
        ' AcceptableValue.
        Dim exact As Boolean = Math.Abs(value - AcceptableValue) < 0.0000001
        Dim inRange As Boolean = value >= MinimumValue AndAlso value <= MaximumValue
        Select Case NumericValueType
            Case NumericResponseValueType.AcceptableValue : Return exact
            Case NumericResponseValueType.Range : Return inRange
            ' The range bounds are inclusive. Value types other than AcceptableValue and Range
            ' accept either test.
            Case Else : Return exact OrElse inRange
        End Select
    End Function

    Protected Friend Overrides Sub ScoreResponse(r As TTResponse)
        Dim v As Double
        ' The text is parsed with the invariant culture, so "3,5" fails. A response that can't be
        ' parsed, or any response to an ungraded question, is left NotSet with 0 points.
        If Not IsGraded OrElse Not Double.TryParse(If(r.Response, "").Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then
            r.State = TTValueType.NotSet : r.Points = 0 : Return
        End If
        If IsCorrectValue(v) Then
            r.State = TTValueType.Correct : r.Points = ScoringInfo.Correct
        Else
            r.State = TTValueType.Incorrect : r.Points = ScoringInfo.Incorrect
        End If
    End Sub
End Class

Public Class ShortAnswerQuestion
    Inherits TTQuestion

    Private ReadOnly _keywords As New List(Of String)
    Public Property IsCaseSensitive As Boolean

    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.ShortAnswer
    End Sub

    Public ReadOnly Property Keywords As List(Of String)
        Get
            Return _keywords
        End Get
    End Property

    Public ReadOnly Property KeywordCount As Integer
        Get
            Return _keywords.Count
        End Get
    End Property

    ''' <summary>Replaces the keywords; blanks are dropped and each is trimmed.</summary>
    Public Sub SetKeywords(keywords As IEnumerable(Of String))
        _keywords.Clear()
        For Each k In keywords
            ' Keywords are trimmed on the way in because MatchesKeyword compares them with the
            ' trimmed response.
            If k IsNot Nothing AndAlso k.Trim() <> "" Then _keywords.Add(k.Trim())
        Next
        ' Changing the keywords changes IsGraded and the outcome of each response, so all
        ' responses are rescored.
        Score()
    End Sub

    Public Overrides ReadOnly Property IsGraded As Boolean
        Get
            Return _keywords.Count > 0
        End Get
    End Property

    Public Function MatchesKeyword(response As String) As Boolean
        If response Is Nothing Then Return False
        Dim cmp = If(IsCaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        ' The whole trimmed response must equal a keyword. "Paris!" does not match "Paris".
        Return _keywords.Any(Function(k) String.Equals(response.Trim(), k, cmp))
    End Function

    ''' <summary>How many responses in the results match a keyword.</summary>
    Public Function GetMatchCount(results As TTResults) As Integer
        Dim n As Integer = 0
        For Each r In results.Results
            ' Each result's name is the grouped response text, so the counts of results that match
            ' a keyword are added up.
            If MatchesKeyword(r.Name) Then n += r.Count
        Next
        Return n
    End Function

    ''' <summary>A keyword match takes the keyword value type (correct or incorrect); other responses the opposite.</summary>
    Protected Friend Overrides Sub ScoreResponse(r As TTResponse)
        If Not IsGraded OrElse String.IsNullOrEmpty(r.Response) Then r.State = TTValueType.NotSet : r.Points = 0 : Return
        Dim match = MatchesKeyword(r.Response)
        ' If KeywordValueType is Incorrect, a keyword match is wrong and anything else is right.
        ' For example, keyword "Paris" with response "paris" (case-insensitive) is scored
        ' Incorrect. With any other value type, a match is right.
        Dim correct As Boolean = (match = (ScoringInfo.KeywordValueType <> TTValueType.Incorrect))
        r.State = If(correct, TTValueType.Correct, TTValueType.Incorrect)
        r.Points = If(correct, ScoringInfo.Correct, ScoringInfo.Incorrect)
    End Sub

    ''' <summary>Responses grouped by text (case-insensitive unless the question is case sensitive).</summary>
    Protected Friend Overrides Function BuildResults(list As List(Of TTResponse)) As TTResults
        Dim res As New TTResults()
        For Each r In list
            Dim text As String = If(r.Response, "").Trim()
            ' The first spelling seen becomes the group name. That first response's State stands
            ' for the whole group.
            Dim result = res.Results.FirstOrDefault(Function(x) String.Equals(x.Name, text, If(IsCaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)))
            If result Is Nothing Then result = New TTResult(text, r.State, Nothing) : res.Results.Add(result)
            result.Count += 1 : result.WeightedCount += r.Weight
        Next
        res.SetTotals(list)
        Return res
    End Function
End Class

Public Class M2MQuestion
    Inherits TTQuestion

    Public Class M2MTag
        Public Property Name As String
        Public Property Period As Integer
        Public Property Description As String
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Property PeriodLength As Integer = 1
    Public Property LowValue As Integer = 1
    Public Property HighValue As Integer = 9
    Public ReadOnly Property Tags As New List(Of M2MTag)

    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.M2M
    End Sub

    ''' <summary>
    ''' Responses of this question are M2MResponse objects, which HighestPeriod and M2MResponses
    ''' depend on.
    ''' </summary>
    Protected Overrides Function CreateResponse() As TTResponse
        Return New M2MResponse()
    End Function

    Public Function AddTag(name As String, period As Integer) As M2MTag
        Dim t As New M2MTag With {.Name = name, .Period = period}
        Tags.Add(t)
        Return t
    End Function

    Public Function FindTag(name As String) As M2MTag
        ' The name comparison is exact and case-sensitive, and the first tag with that name is
        ' returned.
        Return Tags.FirstOrDefault(Function(t) t.Name = name)
    End Function

    Public Sub RemoveTag(tag As Object)
        ' A tag object is removed directly. Anything else is converted to a name and looked up
        ' with FindTag.
        If TypeOf tag Is M2MTag Then Tags.Remove(tag) Else Tags.Remove(FindTag(CStr(tag)))
    End Sub

    ''' <summary>The last period in which any response changed.</summary>
    Public ReadOnly Property HighestPeriod As Integer
        Get
            ' The result is 0 when no response has a readable change.
            Dim h As Integer = 0
            For Each r As M2MResponse In _responses
                For Each c In r.Changes
                    h = Math.Max(h, c.Key)
                Next
            Next
            Return h
        End Get
    End Property

    Public Function M2MResponses(deviceID As TTDeviceID) As M2MResponse
        ' The result is Nothing when the device has no response here or its response is of another
        ' type.
        Return TryCast(Responses(deviceID.ID), M2MResponse)
    End Function
End Class

''' <summary>A moment-to-moment response: "period=value" pairs, separated by ';'.</summary>
Public Class M2MResponse
    Inherits TTResponse

    Friend ReadOnly Property Changes As List(Of KeyValuePair(Of Integer, Double))
        Get
            Dim list As New List(Of KeyValuePair(Of Integer, Double))
            ' The pairs are parsed again on each access. Parts that aren't exactly
            ' "integer=number" are dropped, so "1=5;x;3=7" gives (1,5) and (3,7).
            For Each part In If(Response, "").Split(";"c)
                Dim kv = part.Split("="c)
                Dim p As Integer, v As Double
                If kv.Length = 2 AndAlso Integer.TryParse(kv(0), p) AndAlso Double.TryParse(kv(1), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then
                    list.Add(New KeyValuePair(Of Integer, Double)(p, v))
                End If
            Next
            ' OrderBy is stable, so changes with the same period keep their text order.
            Return list.OrderBy(Function(x) x.Key).ToList()
        End Get
    End Property

    Public ReadOnly Property AnswerChanges As String()
        Get
            Return Changes.Select(Function(c) c.Key & ": " & c.Value).ToArray()
        End Get
    End Property

    ''' <summary>The value in force at the period (the last change at or before it; 0 before the first).</summary>
    Public Function ValueAtPeriod(period As Integer) As Double
        Dim v As Double = 0
        For Each c In Changes
            ' Changes are sorted, so the loop stops at the first later period. With "1=5;3=7",
            ' period 0 gives 0, period 2 gives 5 and period 3 gives 7. For two changes in the same
            ' period, the later one wins.
            If c.Key > period Then Exit For
            v = c.Value
        Next
        Return v
    End Function
End Class

Public Class PointResponse
    Public Property InnerPoint As Point
    Public Sub New()
    End Sub
    Public Sub New(p As Point)
        InnerPoint = p
    End Sub
End Class

Public Class HotSpotShape
    Public Property Points As New List(Of Point)
    Public Overridable Function Contains(p As Point) As Boolean
        ' Fewer than three points can't form an area, so such a shape never contains a point.
        If Points.Count < 3 Then Return False
        Using path As New Drawing2D.GraphicsPath()
            path.AddPolygon(Points.ToArray())
            ' The test is done with the GDI+ path's fill, and the path is disposed after it.
            Return path.IsVisible(p)
        End Using
    End Function
End Class

Public Class HotSpotRectangle
    Inherits HotSpotShape
    Public Property rectangle As Rectangle
    Public Overrides Function Contains(p As Point) As Boolean
        ' Rectangle.Contains counts the left and top edges but not the right and bottom.
        Return rectangle.Contains(p)
    End Function
End Class

Public Class HotSpotGroup
    Public Property Name As String
    Public Property ValueType As TTValueType = TTValueType.Correct
    Public ReadOnly Property Shapes As New List(Of HotSpotShape)
    Public Function Contains(p As Point) As Boolean
        Return Shapes.Any(Function(s) s.Contains(p))
    End Function
End Class

Public Class HotSpotResponse
    Inherits TTResponse
    Public ReadOnly Property PointResponse As PointResponse
        Get
            Dim parts = If(Response, "").Split(","c)
            Dim x As Integer, y As Integer
            ' Integer.TryParse allows surrounding spaces, so "10, 20" is read. Decimals or extra
            ' parts give Nothing.
            If parts.Length = 2 AndAlso Integer.TryParse(parts(0), x) AndAlso Integer.TryParse(parts(1), y) Then Return New PointResponse(New Point(x, y))
            Return Nothing
        End Get
    End Property
End Class

''' <summary>A click on an image ("x,y"); correct when inside a correct area.</summary>
Public Class HotSpotQuestion
    Inherits TTQuestion

    Public Const IMAGE_FILTER As String = "Image Files|*.bmp;*.gif;*.jpg;*.jpeg;*.png"
    Public Const MAX_HOTSPOT_IMAGE_SIZE As Integer = 1024
    Public ReadOnly Property Areas As New List(Of HotSpotGroup)
    Public Property ImageFile As String

    Public Sub New(Optional parent As TTSession = Nothing)
        MyBase.New(parent)
        _type = TTQuestionType.Hotspot
    End Sub

    Protected Overrides Function CreateResponse() As TTResponse
        Return New HotSpotResponse()
    End Function

    Public Overrides ReadOnly Property IsGraded As Boolean
        Get
            Return Areas.Any(Function(a) a.ValueType = TTValueType.Correct)
        End Get
    End Property

    Protected Friend Overrides Sub ScoreResponse(r As TTResponse)
        ' The cast relies on CreateResponse having produced a HotSpotResponse.
        Dim pr = DirectCast(r, HotSpotResponse).PointResponse
        If pr Is Nothing OrElse Not IsGraded Then r.State = TTValueType.NotSet : r.Points = 0 : Return
        ' Areas are tried in list order and the first one containing the click decides. An earlier
        ' incorrect area that overlaps a correct one therefore wins, and a click outside every
        ' area is Incorrect.
        Dim hit = Areas.FirstOrDefault(Function(a) a.Contains(pr.InnerPoint))
        If hit IsNot Nothing AndAlso hit.ValueType = TTValueType.Correct Then
            r.State = TTValueType.Correct : r.Points = ScoringInfo.Correct
        Else
            r.State = TTValueType.Incorrect : r.Points = ScoringInfo.Incorrect
        End If
    End Sub

    Protected Friend Overrides Function BuildResults(list As List(Of TTResponse)) As TTResults
        Dim res As New TTResults()
        For Each a In Areas
            res.Results.Add(New TTResult(a.Name, a.ValueType, New List(Of PointResponse)))
        Next
        Dim outside As New TTResult("", TTValueType.Incorrect, New List(Of PointResponse))
        For Each r As HotSpotResponse In list
            Dim pr = r.PointResponse
            If pr Is Nothing Then Continue For
            ' FindIndex uses the same first-match rule as scoring, so each click is counted in the
            ' area that scored it.
            Dim i = Areas.FindIndex(Function(a) a.Contains(pr.InnerPoint))
            Dim result = If(i >= 0, res.Results(i), outside)
            result.Count += 1 : result.WeightedCount += r.Weight : result.PointResponses.Add(pr)
        Next
        ' A nameless "outside" result is added only when some click missed every area.
        If outside.Count > 0 Then res.Results.Add(outside)
        res.SetTotals(list)
        Return res
    End Function

    ''' <summary>The question image, from the working directory.</summary>
    Public Function LoadHotSpotImage() As Image
        If String.IsNullOrEmpty(ImageFile) Then Return Nothing
        Dim p = IO.Path.Combine(WorkingDirectory, ImageFile)
        If Not IO.File.Exists(p) Then Return Nothing
        Using fs As New IO.FileStream(p, IO.FileMode.Open, IO.FileAccess.Read)
            ' The decoded image is copied into a new Bitmap, because an image read from a stream
            ' needs that stream open for its whole life. The copy lets the file be closed and left
            ' unlocked.
            Return New Bitmap(Image.FromStream(fs))
        End Using
    End Function

    ''' <summary>Saves the image (scaled to the maximum size) as PNG in the working directory's images folder, which the list's file keeps.</summary>
    Public Sub SaveHotSpotImage(img As Image)
        ' A new image is named after the question's GUID and kept under images/. An existing
        ' ImageFile name is reused and overwritten.
        If ImageFile Is Nothing Then ImageFile = "images/" & PublicMethods.ShowGUID(GUID) & ".png"
        If Not String.IsNullOrEmpty(WorkingDirectory) Then IO.Directory.CreateDirectory(IO.Path.Combine(WorkingDirectory, "images"))
        ' With no working directory the path is relative to the process's current directory. The
        ' scaled copy is disposed after it is saved.
        Using small = CompressImage(img), file As New IO.FileStream(IO.Path.Combine(WorkingDirectory, ImageFile), IO.FileMode.Create)
            small.Save(file, Imaging.ImageFormat.Png)
        End Using
        AddFile(ImageFile)
    End Sub

    Public Shared Function CompressImage(img As Image) As Image
        ' The longest side is limited to 1024 and images are never enlarged. For example,
        ' 2048×1024 becomes 1024×512. The result is always a new bitmap.
        Dim scale As Double = Math.Min(1.0, MAX_HOTSPOT_IMAGE_SIZE / Math.Max(img.Width, img.Height))
        Return New Bitmap(img, Math.Max(1, CInt(img.Width * scale)), Math.Max(1, CInt(img.Height * scale)))
    End Function
End Class

''' <summary>The answers of a question. An index past the end gives Nothing, since the reports
''' read two questions' answers side by side up to the longer list.</summary>
Public Class TTAnswerList
    Inherits List(Of TTAnswer)
    Public Sub New()
    End Sub
    Public Sub New(items As IEnumerable(Of TTAnswer))
        MyBase.New(items)
    End Sub
    ''' <summary>
    ''' The index check works only through a TTAnswerList reference. Through List(Of TTAnswer) the
    ''' shadowed base indexer is used and throws. The setter still throws when the index is out of
    ''' range.
    ''' </summary>
    Default Public Shadows Property Item(index As Integer) As TTAnswer
        Get
            Return If(index >= 0 AndAlso index < Count, MyBase.Item(index), Nothing)
        End Get
        Set(value As TTAnswer)
            MyBase.Item(index) = value
        End Set
    End Property
End Class
