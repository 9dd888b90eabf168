Imports System.IO
Imports System.Xml
Imports Turning.TTSessionLibrary
Imports Xunit

' The session model: scoring, result counts, versions, merging and the file layouts.
Public Class SessionLibraryTests
    ''' <summary>A session of four questions, a list of three participants (one a team and group
    ''' header) and responses from them and from one device in no list.</summary>
    Private Shared Function MakeSession() As TTSession
        Dim s As New TTSession(TTSessionType.Session) With {.Name = "Quiz 1"}
        Dim pl As New TTParticipantList With {.Name = "Period 2"}
        ' The "team" header is created with True here; the participant list round trip later
        ' expects the loaded header's Team flag to be true.
        pl.AddGroupHeader("team", True)
        Dim names = {"Ann", "Bob", "Cid"}
        For i As Integer = 0 To 2
            Dim p = pl.AddParticipant()
            p.FirstName = names(i) : p.LastName = "L" & i
            ' Devices are registered as "00A0" to "00A2", but responses below come from "A0" to
            ' "A2". They still reach these participants because device IDs match without their
            ' leading zeros.
            p.Register("00A" & i)
            ' Ann and Bob are put in "Red" and Cid in "Blue", so the Red group used in the results
            ' test holds exactly Ann and Bob.
            p.Header("team") = If(i = 2, "Blue", "Red")
        Next
        ' Bob's weight of 2 doubles his entry in WeightedCount but not in the plain counts.
        pl.Participants(1).VotingWeight = 2
        s.ParticipantList = pl

        Dim mc = DirectCast(s.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
        mc.Text = "Capital of France?"
        mc.AddAnswer("Paris", TTValueType.Correct) : mc.AddAnswer("Rome", TTValueType.Incorrect) : mc.AddAnswer("Oslo", TTValueType.Incorrect)
        Dim tf = DirectCast(s.AddQuestion(TTQuestionType.TrueFalse), MultiChoiceQuestion)
        tf.Answers(0).IsCorrect = True : tf.Answers(1).IsCorrect = False
        Dim nr = DirectCast(s.AddQuestion(TTQuestionType.Numeric), NumericResponseQuestion)
        nr.HasCorrectValue = True : nr.NumericValueType = NumericResponseValueType.Range : nr.MinimumValue = 3 : nr.MaximumValue = 4
        Dim sa = DirectCast(s.AddQuestion(TTQuestionType.ShortAnswer), ShortAnswerQuestion)
        sa.SetKeywords({"blue", " navy "})

        ' Cid answers with the letter "A" rather than the number "1"; both forms pick Paris, so
        ' Cid's answer is scored correct.
        mc.AddResponse("A0", "1", Now) : mc.AddResponse("A1", "2", Now) : mc.AddResponse("A2", "A", Now)
        tf.AddResponse("A0", "1", Now) : tf.AddResponse("A1", "1", Now)
        ' 3.5 lies inside the range 3 to 4 and is correct; 5 lies outside it and is incorrect.
        nr.AddResponse("A0", "3.5", Now) : nr.AddResponse("A1", "5", Now)
        ' "Navy" matches the keyword " navy " because matching ignores case and surrounding
        ' spaces, unless the question is made case sensitive.
        sa.AddResponse("A0", "Navy", Now) : sa.AddResponse("A2", "red", Now)
        ' "FF9" is registered to no participant, so the session adds a participant for it when
        ' this response arrives.
        mc.AddResponse("FF9", "3", Now)
        Return s
    End Function

    <Fact>
    Public Sub ResponsesAreScoredByTheAnswersValues()
        Dim s = MakeSession()
        Dim ann = s.Participants("A0"), bob = s.Participants("A1"), cid = s.Participants("A2")
        Assert.Equal(TTValueType.Correct, s.Question(0).Responses("A0").State)
        Assert.Equal(TTValueType.Incorrect, s.Question(0).Responses("A1").State)
        ' Each of the four questions is worth one point for a correct answer, so the total is 4.
        Assert.Equal(4.0, s.TotalPoints)
        ' Ann is correct on all four questions, so she scores 4 points. Bob is correct only on
        ' True/False, so he scores 1. Cid is correct only on the first question, with "A".
        Assert.Equal(4.0, ann.PerformancePoints)
        Assert.Equal(1.0, bob.PerformancePoints)
        Assert.Equal(1, cid.TotalCorrect)
        Assert.Equal(4, ann.TotalCorrect)
        ' Changing the correct answer and rescoring moves the points.
        DirectCast(s.Question(0), MultiChoiceQuestion).Answers(1).ValueType = TTValueType.Correct
        s.Question(0).Score()
        Assert.Equal(2.0, bob.PerformancePoints)
    End Sub

    <Fact>
    Public Sub DeviceInNoListBecomesAnIdlessParticipant()
        Dim s = MakeSession()
        ' The count is Ann, Bob and Cid plus the participant made for "FF9".
        Assert.Equal(4, s.ParticipantCount)
        Dim stranger = s.Participants("FF9")
        Assert.Equal("", stranger.ID)
        Assert.Equal(TTValueType.Incorrect, s.Question(0).ResponseOf(stranger).State)
        ' Even against an empty list, one merging suggestion is expected, for the participant with
        ' no ID.
        Assert.Equal(1, s.CreateMergingSuggestions(New TTParticipantList).Count)
    End Sub

    <Fact>
    Public Sub ResultsCountAnswersAndVotingWeight()
        Dim s = MakeSession()
        Dim res = s.Question(0).GetResults()
        Assert.Equal({"Paris", "Rome", "Oslo"}, res.GetAnswers())
        ' Paris is chosen by Ann and Cid, Rome by Bob and Oslo by "FF9". That gives counts of 2, 1
        ' and 1 from 4 responders.
        Assert.Equal({2.0, 1.0, 1.0}, res.GetCounts())
        ' Rome's weighted count is 2 because its only voter, Bob, has a voting weight of 2.
        Assert.Equal(2.0, res.Result(1).WeightedCount)
        Assert.Equal(4, res.Responders)
        ' Only the given participants are counted.
        Dim red = s.BuildDemographics().First(Function(d) d.Name = "team").GetGroup("Red")
        ' Only Ann (Paris) and Bob (Rome) are in Red, so Oslo's count drops to 0.
        Assert.Equal({1.0, 1.0, 0.0}, s.Question(0).GetResults(red).GetCounts())
        Dim top = res.ShowTopResults(1, True)
        ' Keeping the top 1 answer folds Rome (1) and Oslo (1) into "Other", whose count is 2.
        Assert.Equal({"Paris", "Other"}, top.GetAnswers())
        Assert.Equal(2.0, top.Result(1).Count)
    End Sub

    <Fact>
    Public Sub MultipleResponseAllOrNothingNeedsEveryCorrectAnswer()
        Dim s As New TTSession()
        Dim q = DirectCast(s.AddQuestion(TTQuestionType.MultipleResponse), MultiChoiceQuestion)
        q.AddAnswer("a", TTValueType.Correct) : q.AddAnswer("b", TTValueType.Correct) : q.AddAnswer("c", TTValueType.Incorrect)
        q.AllOrNothingScoring = True
        Assert.Equal(TTQuestionType.MultipleResponse, q.TPQuestionType)
        ' "BA" gives both correct answers in reverse order and is still correct, so letter order
        ' does not matter here. With all-or-nothing scoring, "A" alone earns nothing.
        Assert.Equal(TTValueType.Correct, q.AddResponse("1", "BA", Now).State)
        ' The expected 2 points equal MaxPoints, the value for picking every correct answer.
        Assert.Equal(2.0, q.Responses("1").Points)
        Assert.Equal(TTValueType.Incorrect, q.AddResponse("2", "A", Now).State)
        Assert.Equal(0.0, q.Responses("2").Points)
        Assert.Equal(2.0, q.MaxPoints)
    End Sub

    <Fact>
    Public Sub ShortAnswerNumericAndMatchingRules()
        Dim s As New TTSession()
        Dim sa = DirectCast(s.AddQuestion(TTQuestionType.ShortAnswer), ShortAnswerQuestion)
        sa.SetKeywords({"Blue"})
        ' Spaces and case are ignored by default, so " blue " matches "Blue".
        Assert.Equal(TTValueType.Correct, sa.AddResponse("1", " blue ", Now).State)
        ' Setting IsCaseSensitive does not rescore responses already given; Score() must be called
        ' for the state to change.
        sa.IsCaseSensitive = True : sa.Score()
        Assert.Equal(TTValueType.Incorrect, sa.Responses("1").State)
        ' When keywords are marked Incorrect, a response that matches no keyword is scored
        ' correct.
        sa.ScoringInfo.KeywordValueType = TTValueType.Incorrect : sa.AddResponse("2", "green", Now)
        Assert.Equal(TTValueType.Correct, sa.Responses("2").State)

        Dim nr = DirectCast(s.AddQuestion(TTQuestionType.Numeric), NumericResponseQuestion)
        nr.HasCorrectValue = True : nr.AcceptableValue = 7
        ' The comparison is numeric: "7.0" equals 7, while "7.5" is wrong, and text that does not
        ' parse, such as "seven", is left NotSet.
        Assert.Equal(TTValueType.Correct, nr.AddResponse("1", "7.0", Now).State)
        Assert.Equal(TTValueType.Incorrect, nr.AddResponse("2", "7.5", Now).State)
        Assert.Equal(TTValueType.NotSet, nr.AddResponse("3", "seven", Now).State)

        Dim ma = DirectCast(s.AddQuestion(TTQuestionType.Matching), MatchingQuestion)
        Dim dog = ma.AddAnswer("dog"), cat = ma.AddAnswer("cat")
        ma.SetMatch(0, "woof", "", dog) : ma.SetMatch(1, "meow", "", cat)
        ' Each letter is the answer given for the matching item at that position. "AB" pairs woof
        ' with dog and meow with cat; "BA" swaps them and is scored incorrect.
        Assert.Equal(TTValueType.Correct, ma.AddResponse("1", "AB", Now).State)
        Assert.Equal(TTValueType.Incorrect, ma.AddResponse("2", "BA", Now).State)
        Assert.Equal({"dog", "cat"}, ma.Responses("1").Answers(False, False, False))
    End Sub

    <Fact>
    Public Sub PriorityRankingWeighsFirstChoicesMost()
        Dim s As New TTSession()
        Dim q = DirectCast(s.AddQuestion(TTQuestionType.PriorityRanking), PriorityRankingQuestion)
        q.AddAnswer("x") : q.AddAnswer("y") : q.AddAnswer("z")
        q.AddResponse("1", "ABC", Now) : q.AddResponse("2", "BA", Now)
        Dim res = q.GetResults()
        ' x and y each appear in both rankings and z in only one, so the plain counts are 2, 2 and
        ' 1.
        Assert.Equal({2.0, 2.0, 1.0}, res.GetCounts())
        ' With three answers, first place is worth 3, second 2 and third 1. Response 1 gives x 3,
        ' y 2 and z 1; response 2 gives y 3 and x 2. The totals are 5, 5 and 1.
        Assert.Equal({5.0, 5.0, 1.0}, res.Results.Select(Function(r) r.WeightedCount).ToArray())
        Assert.False(q.IsGraded)
    End Sub

    <Fact>
    Public Sub LaterResponseReplacesUnlessFirstResponseOnly()
        Dim s = MakeSession()
        Dim q = s.Question(0)
        ' Bob answers again. The new answer replaces his "2", and both answers stay in his
        ' history.
        q.AddResponse("A1", "1", Now)
        Assert.Equal("1", q.Responses("A1").Response)
        Assert.Equal(2, q.ResponseHistoryEntries("A1").Count)
        q.FirstResponseOnly = True
        ' Once FirstResponseOnly is set, the "3" is ignored, and the question still has four
        ' responders.
        q.AddResponse("A1", "3", Now)
        Assert.Equal("1", q.Responses("A1").Response)
        Assert.Equal(4, q.ResponseCount)
    End Sub

    <Fact>
    Public Sub VersionResponsesMapToTheBaseAnswers()
        Dim s = MakeSession()
        Dim v = s.AddVersion("B")
        Dim vq = DirectCast(v.AddQuestion(s.Question(0)), TTVersionedMultiChoiceQuestion)
        vq.MoveAnswer(2, 0)                      ' the version shows Oslo, Paris, Rome
        vq.AddResponse("A0", "2", Now)           ' the second shown answer: Paris
        ' The answer given in the version is stored on the base question, mapped back to Paris,
        ' and counted against the version in vq.ResponseCount.
        Dim r = s.Question(0).Responses("A0")
        Assert.Equal(TTValueType.Correct, r.State)
        Assert.Same(v, s.Participants("A0").ValidVersionRef)
        ' The first argument changes the letter returned: the same response reads "B" in one case
        ' and "A" in the other.
        Assert.Equal({"B"}, r.Answers(True, False, True))
        Assert.Equal({"A"}, r.Answers(False, False, True))
        Assert.Equal(1, vq.ResponseCount)
    End Sub

    <Fact>
    Public Sub SessionSavedAndLoadedBackScoresTheSame()
        Dim s = MakeSession()
        s.AddVersion("B").AddQuestion(s.Question(1))
        ' Setting Cid's version makes the reloaded copy check that responders keep a reference to
        ' the loaded version object, not just its name.
        s.Responder("A2").Version = s.Version("B")
        s.AddNarrative(New TTNarrative With {.title = "Story", .html = "<p>Once</p>"})
        s.Question(0).NarrativeGUID = s.Narratives(0).GUID
        Dim copy As New TTSession()
        Using ms = s.Save()
            copy.Load(ms)
        End Using
        Assert.Equal(s.Name, copy.Name)
        Assert.Equal(s.SessionID, copy.SessionID)
        Assert.Equal(s.QuestionCount, copy.QuestionCount)
        Assert.Equal(s.ParticipantCount, copy.ParticipantCount)
        Assert.Equal(s.TotalPoints, copy.TotalPoints)
        For Each p In s.Participants
            ' Participants are matched by device rather than by ID, because the "FF9"
            ' participant's ID is empty.
            Dim c = copy.Participants(p.AssignedDeviceID)
            Assert.Equal(p.ID, c.ID)
            Assert.Equal(p.DisplayName, c.DisplayName)
            Assert.Equal(p.PerformancePoints, c.PerformancePoints)
            Assert.Equal(p.TotalCorrect, c.TotalCorrect)
        Next
        Assert.Equal(s.Question(0).GetResults().GetCounts(), copy.Question(0).GetResults().GetCounts())
        Assert.Equal(s.Question(0).GUID, copy.Question(0).GUID)
        Assert.Equal("Story", copy.Narratives.Single(Function(n) n.GUID = copy.Question(0).NarrativeGUID).title)
        Assert.Same(copy.Version("B"), copy.Responder("A2").Version)
        ' The keywords come back trimmed, so " navy " is reloaded as "navy".
        Assert.Equal({"blue", "navy"}, DirectCast(copy.Question(3), ShortAnswerQuestion).Keywords)
        Assert.Equal(2.0, copy.Participants("A1").VotingWeight)
        Assert.Equal("Blue", copy.Participants("A2").Header("team"))
    End Sub

    <Fact>
    Public Sub QuestionListKeepsQuestionsWithoutResponses()
        Dim s = MakeSession()
        s.Template.CorrectValue = 5
        Dim ms As New MemoryStream()
        s.SaveQuestionList(ms)
        ms.Position = 0
        Dim ql As New TTSession(TTSessionType.QuestionList)
        ' Loading a question list keeps the questions, their answers, correct values, range limits
        ' and template values, but not the responses.
        ql.LoadQuestionList(ms, Nothing, True)
        Assert.Equal(4, ql.QuestionCount)
        Assert.Equal(0, ql.Questions.Sum(Function(q) q.ResponseCount))
        Assert.Equal(5.0, ql.Template.CorrectValue)
        Dim mc = DirectCast(ql.Question(0), MultiChoiceQuestion)
        Assert.Equal({"Paris", "Rome", "Oslo"}, mc.Answers.Select(Function(a) a.Text).ToArray())
        Assert.True(mc.Answers(0).IsCorrect)
        Assert.True(DirectCast(ql.Question(1), MultiChoiceQuestion).TrueFalse)
        Assert.Equal(4.0, DirectCast(ql.Question(2), NumericResponseQuestion).MaximumValue)
        ' Extracting drops the responses of the session too.
        Assert.Equal(4, s.ExtractQuestionList(Nothing).Questions.Where(Function(q) q.ResponseCount = 0).Count())
    End Sub

    <Fact>
    Public Sub ParticipantListAndTemplateRoundTrip()
        Dim pl = MakeSession().ParticipantList
        For Each asTemplate In {False, True}
            Dim sb As New Text.StringBuilder()
            Using w = XmlWriter.Create(sb)
                ' Saved as a template, the list keeps its name, GUID and headers but none of its
                ' participants, so its loaded count is 0.
                pl.Save(w, "participantlist", asTemplate)
            End Using
            Dim back As New TTParticipantList()
            back.Load(XmlReader.Create(New StringReader(sb.ToString())), "participantlist")
            Assert.Equal(pl.Name, back.Name)
            Assert.Equal(pl.GUID, back.GUID)
            Assert.True(back.Header("team").Team)
            Assert.Equal(If(asTemplate, 0, pl.Count), back.Count)
            If Not asTemplate Then
                Assert.Equal("Bob", back.Participants("A1").FirstName)
                Assert.Equal(pl.Participants(2).ID, back.Participants(2).ID)
            End If
        Next
    End Sub

    <Fact>
    Public Sub MetadataComputesGradesAndRoundTrips()
        Dim s = MakeSession()
        Dim m = s.UpdateMetaData()
        ' The threshold is the percentage of questions answered that earns the participation
        ' points.
        m.ParticipationPoints = 2 : m.ParticipationThreshold = 75
        Dim ann = m.GradeEntry(s.Participants("A0").ID), cid = m.GradeEntry(s.Participants("A2").ID)
        Assert.Equal(4.0, ann.Score)
        Assert.Equal(6.0, ann.Total)                  ' answered 4 of 4: participation points
        Assert.Equal(0.0, cid.ParticipationPoints)    ' answered 2 of 4
        cid.SetPointOverride(3)
        m.OverrideMaxPoints(10)
        ' The "FF9" participant has no ID, so its grade entry is found by device.
        Assert.NotNull(m.FindUnassignedGradeEntry("FF9"))
        Dim back As New TTSessionMetaData()
        Using ms As New MemoryStream()
            m.Save(ms)
            back.Load(New MemoryStream(ms.ToArray()))
        End Using
        Assert.Equal(m.GradeEntryCount, back.GradeEntryCount)
        Assert.Equal(3.0, back.GradeEntry(cid.ParticipantID).Score)
        Assert.True(back.GradeEntry(cid.ParticipantID).IsOverriden)
        Assert.Equal(6.0, back.GradeEntry(ann.ParticipantID).Total)
        ' After the maximum is overridden to 10, the reloaded total is 12, which matches that 10
        ' plus the 2 participation points.
        Assert.Equal(12.0, back.TotalPoints)
    End Sub

    <Fact>
    Public Sub MergingMovesDevicesAndResponses()
        Dim s = MakeSession()
        ' The stranger's device is merged into Cid: Cid keeps its own answer to question 0.
        Dim cid = s.Participants("A2"), stranger = s.Participants("FF9")
        ' Each inner list is one group to merge, and its first participant is the one that
        ' remains. Here Cid absorbs the "FF9" device and its responses.
        s.MergeParticipantLists(New List(Of List(Of TTParticipant)) From {New List(Of TTParticipant) From {cid, stranger}})
        Assert.Equal(3, s.ParticipantCount)
        Assert.Null(s.Responder("FF9"))
        Assert.Equal("A", s.Question(0).ResponseOf(cid).Response)
        ' A device without a response of its own takes over the source's answers.
        s.Question(0).AddResponse("B7", "2", Now)
        s.MergeAssignedDevices("A2", "B7")
        ' Cid already answered question 0, so B7's answer is dropped and the count returns to
        ' three.
        Assert.Equal(3, s.Question(0).ResponseCount)
        s.Question(1).AddResponse("B8", "1", Now)
        s.MergeAssignedDevices("A2", "B8")
        ' Cid had not answered question 1, so B8's "1" becomes Cid's answer and is scored correct.
        Assert.Equal(TTValueType.Correct, s.Question(1).ResponseOf(cid).State)
    End Sub

    <Fact>
    Public Sub DuplicateDeviceRegistrationsStayWithTheFirst()
        Dim pl As New TTParticipantList()
        Dim a = pl.AddParticipant(), b = pl.AddParticipant()
        a.Register("12")
        ' A second registration of the same device succeeds; only
        ' RemoveDuplicateDeviceRegistrations resolves it.
        Assert.True(b.Register("12"))                ' a repeat is registered, then reported below
        Dim dups = pl.RemoveDuplicateDeviceRegistrations()
        ' The duplicates are reported by device ID, listed in registration order. Every
        ' participant after the first loses the device, so b ends with none.
        Assert.Equal(New List(Of TTParticipant) From {a, b}, dups("12"))
        Assert.Equal(0, b.DeviceCount)
        Assert.Same(a, pl.Participants("0012"))      ' device IDs match without leading zeros
    End Sub
    <Fact>
    Public Sub HotspotAndMomentToMomentResponses()
        Dim s As New TTSession()
        Dim hs = DirectCast(s.AddQuestion(TTQuestionType.Hotspot), HotSpotQuestion)
        Dim area As New HotSpotGroup With {.Name = "eye"}
        ' The rectangle runs from 10 to 30 on both axes. The point 15,25 falls inside it and is
        ' correct; 5,5 falls outside and is incorrect.
        area.Shapes.Add(New HotSpotRectangle With {.rectangle = New Drawing.Rectangle(10, 10, 20, 20)})
        hs.Areas.Add(area)
        Assert.Equal(TTValueType.Correct, hs.AddResponse("1", "15,25", Now).State)
        Assert.Equal(TTValueType.Incorrect, hs.AddResponse("2", "5,5", Now).State)
        Assert.Equal({1.0, 1.0}, hs.GetResults().GetCounts())
        Dim m2m = DirectCast(s.AddQuestion(TTQuestionType.M2M), M2MQuestion)
        ' Each "period=value" pair records a change. A value holds from its period until the next
        ' change: 5 from period 0 and 8 from period 3 on.
        m2m.AddResponse("1", "0=5;3=8", Now)
        Dim r = m2m.M2MResponses(CType("1", TTDeviceID))
        ' Periods 1 and 2 fall before the change at 3 and read 5; period 9 is past the last change
        ' and reads 8.
        Assert.Equal({5.0, 5.0, 8.0}, {r.ValueAtPeriod(1), r.ValueAtPeriod(2), r.ValueAtPeriod(9)})
        Assert.Equal(3, m2m.HighestPeriod)
        ' Both come back from the session file with their areas and changes.
        Dim copy As New TTSession()
        copy.Load(s.Save())
        Assert.Equal(TTValueType.Correct, copy.Question(0).Responses("1").State)
        Assert.Equal(8.0, DirectCast(copy.Question(1), M2MQuestion).M2MResponses(CType("1", TTDeviceID)).ValueAtPeriod(4))
    End Sub

    <Fact>
    Public Sub QuestionListTemplateRoundTripsAndShapesNewQuestions()
        Dim t As New TTQuestionListTemplate With {.Name = "Fav", .QuestionType = TTQuestionListTemplate.TTExternalQuestionType.TrueFalse,
            .CorrectValue = 3, .BulletStyle = TTBulletStyle.Number, .AnswerFont = "Verdana", .AnswerFontSize = 9.5F}
        ' The template goes through its XML as text and back, so the font name and the
        ' single-precision size must survive that conversion.
        Dim back = TTQuestionListTemplate.FromXml(XElement.Parse(t.ToXml().ToString()))
        Assert.Equal(t.Name, back.Name)
        Assert.Equal(t.QuestionType, back.QuestionType)
        Assert.Equal("Verdana", back.AnswerFont)
        Assert.Equal(9.5F, back.AnswerFontSize)
        Dim s As New TTSession() With {.Template = back}
        ' The new question takes its type, correct value and bullet style from the template.
        ' Number style gives "1" as the first bullet.
        Dim q = DirectCast(s.AddQuestionFromTemplate(back.QuestionType), MultiChoiceQuestion)
        Assert.True(q.TrueFalse)
        Assert.Equal(3.0, q.ScoringInfo.Correct)
        Assert.Equal("1", q.GetBullet(0))
    End Sub
End Class
