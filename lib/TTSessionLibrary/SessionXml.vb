' The file layouts: TTSession.xml (a whole session), QuestionList.xml (.tpqx content),
' Metadata.xml, participant lists (.tplx, and .tptx templates) and question-list templates.
' Each is read and written by the code here, numbers and dates in the invariant culture.
Imports System.Drawing
Imports System.Globalization
Imports System.IO

''' <summary>
''' Converts sessions, question lists, question-list templates, participant lists and metadata to
''' and from XML, with writers and readers in matching pairs that use the same element and attribute
''' names. Writers leave out values that are Nothing or marked unset, and readers turn missing
''' attributes back into fixed defaults, so an object that is written and then read keeps those
''' defaults.
''' </summary>
Friend Module SessionXml
    ''' <summary>
    ''' All numbers and dates go through this culture so a file reads the same on any machine; for
    ''' example 1.5 is written and parsed as "1.5" even where the local decimal separator is a
    ''' comma.
    ''' </summary>
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

#Region "Helpers"
    ''' <summary>
    ''' The order of the checks matters. DateTime, Guid and Enum are tested before the general
    ''' IFormattable case because an enum is also IFormattable and would otherwise be written by
    ''' name rather than as its integer, and a DateTime would lose the round-trip "o" format.
    ''' Booleans are not IFormattable, so they fall through to ToString and give "True" or "False",
    ''' which AttrBool accepts.
    ''' </summary>
    Private Function Fmt(v As Object) As String
        If v Is Nothing Then Return ""
        If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("o", Inv)
        If TypeOf v Is Guid Then Return PublicMethods.ShowGUID(v)
        If TypeOf v Is [Enum] Then Return Convert.ToInt32(v).ToString(Inv)
        If TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(Nothing, Inv)
        Return v.ToString()
    End Function

    ''' <summary>An element with the attributes of the name/value pairs (Nothing values left out).</summary>
    Private Function ElementWith(name As String, ParamArray pairs() As Object) As XElement
        Dim e As New XElement(name)
        ' Pairs are read two at a time, as name then value, and an odd trailing name is ignored. A
        ' value of Nothing leaves the attribute out entirely, which is how callers mark a value as
        ' unset. A boxed value type is never Nothing, so only an explicit Nothing chosen through
        ' If(..., Nothing, CObj(...)) is skipped.
        For i As Integer = 0 To pairs.Length - 2 Step 2
            If pairs(i + 1) IsNot Nothing Then e.SetAttributeValue(CStr(pairs(i)), Fmt(pairs(i + 1)))
        Next
        Return e
    End Function

    Private Function WithContent(e As XElement, ParamArray content() As Object) As XElement
        ' XElement.Add spreads arrays and enumerables, so the ParamArray or a Select result adds
        ' each item as a child. A string becomes a text node, which the readers take back through
        ' Value.
        e.Add(content)
        Return e
    End Function

    Private Function AttrString(e As XElement, name As String, Optional def As String = "") As String
        Dim at = e.Attribute(name)
        Return If(at Is Nothing, def, at.Value)
    End Function

    Private Function AttrInt(e As XElement, name As String, Optional def As Integer = 0) As Integer
        Dim v As Integer
        ' Missing, empty or unparsable text gives def instead of throwing; for example
        ' countdown="abc" reads as the caller's default of 30.
        Return If(Integer.TryParse(AttrString(e, name), NumberStyles.Integer, Inv, v), v, def)
    End Function

    Private Function AttrDouble(e As XElement, name As String, Optional def As Double = 0) As Double
        Dim v As Double
        Return If(Double.TryParse(AttrString(e, name), NumberStyles.Float, Inv, v), v, def)
    End Function

    Private Function AttrBool(e As XElement, name As String, Optional def As Boolean = False) As Boolean
        Dim v = AttrString(e, name)
        ' Only "true", "True" and "1" read as True. An absent or empty attribute gives def, and
        ' any other text gives False.
        Return If(v = "", def, v = "true" OrElse v = "True" OrElse v = "1")
    End Function

    Private Function AttrDate(e As XElement, name As String) As DateTime
        Dim v As DateTime
        ' RoundtripKind keeps the Kind that the "o" format wrote. Anything unreadable becomes
        ' DateTime.MinValue, the same value that writers treat as unset and leave out.
        Return If(DateTime.TryParse(AttrString(e, name), Inv, DateTimeStyles.RoundtripKind, v), v, DateTime.MinValue)
    End Function

    Private Function AttrGuid(e As XElement, name As String) As Guid
        Return PublicMethods.ParseGUID(AttrString(e, name))
    End Function

    Private Function AttrNullableDouble(e As XElement, name As String) As Double?
        ' An absent or empty attribute means no value. Text that is present but unparsable reads
        ' as 0 through AttrDouble's default.
        If AttrString(e, name) = "" Then Return Nothing
        Return AttrDouble(e, name)
    End Function

    Private Function Txt(e As XElement, name As String) As String
        Dim c = e.Element(name)
        ' Returns Nothing rather than "" when the child is missing, so callers can tell an absent
        ' element from an empty one.
        Return If(c Is Nothing, Nothing, c.Value)
    End Function

    Private Function Items(e As XElement, listName As String, itemName As String) As IEnumerable(Of XElement)
        Dim l = e.Element(listName)
        ' A missing list element reads as an empty sequence, so optional lists need no Nothing
        ' checks in the readers.
        Return If(l Is Nothing, Enumerable.Empty(Of XElement)(), l.Elements(itemName))
    End Function

    Private Function StringList(name As String, itemName As String, values As IEnumerable(Of String)) As XElement
        Return New XElement(name, values.Select(Function(v) New XElement(itemName, v)))
    End Function

    Private Sub SaveDoc(root As XElement, stream As Stream)
        ' The output is indented UTF-8 without a byte-order mark. Disposing the writer flushes it,
        ' and with the default settings it leaves the caller's stream open.
        Dim settings As New Xml.XmlWriterSettings With {.Indent = True, .Encoding = New System.Text.UTF8Encoding(False)}
        Using w = Xml.XmlWriter.Create(stream, settings)
            root.WriteTo(w)
        End Using
    End Sub
#End Region

#Region "Content items"
    Private Sub WriteContent(e As XElement, c As TTContentItem)
        ' Text is always written, as "" when it is Nothing, while html and files appear only when
        ' present; ReadContent mirrors this.
        e.Add(New XElement("text", If(c.Text, "")))
        If c.RawHTML IsNot Nothing Then e.Add(New XElement("html", c.RawHTML))
        If c.Files.Count > 0 Then e.Add(StringList("files", "file", c.Files))
    End Sub

    Private Sub ReadContent(e As XElement, c As TTContentItem)
        Dim h = Txt(e, "html")
        ' HTML is assigned before Text, and only when the html element exists, so an item stored
        ' without html keeps the HTML it already had.
        If h IsNot Nothing Then c.HTML = h
        c.Text = If(Txt(e, "text"), "")
        ' Files are cleared first, so reading into an item replaces its list rather than appending
        ' to it.
        c.Files.Clear()
        c.Files.AddRange(Items(e, "files", "file").Select(Function(x) x.Value))
    End Sub
#End Region

#Region "Questions"
    Friend Function WriteQuestion(q As TTQuestion, withResponses As Boolean) As XElement
        ' Holds the attributes common to every kind of question. GUIDs equal to Guid.Empty and
        ' times equal to DateTime.MinValue are passed as Nothing so ElementWith omits them;
        ' ReadQuestion then gets MinValue back from AttrDate for the missing times.
        Dim e = ElementWith("question", "type", KindOf(q), "guid", q.GUID, "source", q.SourceID,
                   "countdown", q.CountdownTime, "timer", q.CountdownTimer, "grid", q.ResponseGrid, "showresults", q.ShowResults,
                   "indicator", q.UseCorrectAnswerIndicator, "anonymous", q.Anonymous, "firstonly", q.FirstResponseOnly,
                   "groupassignment", q.GroupAssignment, "narrative", If(q.NarrativeGUID = Guid.Empty, Nothing, CObj(q.NarrativeGUID)),
                   "repoll", If(q.RepollGUID = Guid.Empty, Nothing, CObj(q.RepollGUID)),
                   "start", If(q.StartTime = DateTime.MinValue, Nothing, CObj(q.StartTime)), "end", If(q.EndTime = DateTime.MinValue, Nothing, CObj(q.EndTime)),
                   "correct", q.ScoringInfo.Correct, "incorrect", q.ScoringInfo.Incorrect, "keywordvalue", q.ScoringInfo.KeywordValueType, "speed", q.ScoringInfo.SpeedScoring)
        WriteContent(e, q)
        If q.HTMLRationale IsNot Nothing Then e.Add(New XElement("rationale", q.HTMLRationale))
        If q.FilesRational.Count > 0 Then e.Add(StringList("rationalefiles", "file", q.FilesRational))
        If q.Standards.Count > 0 Then e.Add(New XElement("standards", q.Standards.Select(Function(st) ElementWith("standard", "id", st.ID, "text", st.Text, "source", st.Source, "state", st.State))))
        ' Each subtype section below is an independent TryCast, so a question whose class derives
        ' from several of these types gets every matching section. ReadQuestion tests the same
        ' types in the same order.
        Dim mc = TryCast(q, MultiChoiceQuestion)
        If mc IsNot Nothing Then
            ' These attribute names are not among those ElementWith set above; adding an attribute
            ' name that is already present would throw.
            e.Add(New XAttribute("bullet", Fmt(mc.BulletStyle)), New XAttribute("truefalse", Fmt(mc.TrueFalse)), New XAttribute("limit", Fmt(mc.ResponseLimit)),
                  New XAttribute("team", Fmt(mc.Team)), New XAttribute("allornothing", Fmt(mc.AllOrNothingScoring)), New XAttribute("duplicates", Fmt(mc.AllowDuplicates)),
                  New XAttribute("inparticipantlist", Fmt(mc.IncludeinParticipantList)))
            If mc.GroupName IsNot Nothing Then e.SetAttributeValue("groupname", mc.GroupName)
            Dim answers As New XElement("answers")
            For Each ans In mc.Answers
                ' Points are written only when the answer overrides them, and ReadQuestion calls
                ' SetPoints only when the attribute is present.
                Dim ae = ElementWith("answer", "id", ans.ID, "value", ans.ValueType, "points", If(ans.IsOverriden, CObj(ans.Points), Nothing))
                WriteContent(ae, ans)
                answers.Add(ae)
            Next
            e.Add(answers)
        End If
        Dim ma = TryCast(q, MatchingQuestion)
        If ma IsNot Nothing Then
            e.Add(New XElement("matches", ma.Matches.Select(Function(m)
                                                                 ' A match refers to its answer by index in
                                                                 ' ma.Answers, with -1 for none; for example, a match
                                                                 ' on the third answer writes answer="2". IndexOf
                                                                 ' also returns -1 when the answer is not in the
                                                                 ' list.
                                                                 Dim matchElement = ElementWith("match", "answer", If(m.Answer Is Nothing, -1, ma.Answers.IndexOf(m.Answer)))
                                                                 WriteContent(matchElement, m)
                                                                 Return matchElement
                                                             End Function)))
        End If
        Dim nr = TryCast(q, NumericResponseQuestion)
        If nr IsNot Nothing Then
            e.Add(New XAttribute("acceptable", Fmt(nr.AcceptableValue)), New XAttribute("minimum", Fmt(nr.MinimumValue)), New XAttribute("maximum", Fmt(nr.MaximumValue)),
                  New XAttribute("valuetype", Fmt(nr.NumericValueType)), New XAttribute("hascorrect", Fmt(nr.HasCorrectValue)))
        End If
        Dim sa = TryCast(q, ShortAnswerQuestion)
        If sa IsNot Nothing Then
            ' The keywords element is always written for short-answer questions, even when the
            ' list is empty.
            e.Add(New XAttribute("casesensitive", Fmt(sa.IsCaseSensitive)), StringList("keywords", "keyword", sa.Keywords))
        End If
        Dim m2m = TryCast(q, M2MQuestion)
        If m2m IsNot Nothing Then
            e.Add(New XAttribute("period", Fmt(m2m.PeriodLength)), New XAttribute("low", Fmt(m2m.LowValue)), New XAttribute("high", Fmt(m2m.HighValue)),
                  New XElement("tags", m2m.Tags.Select(Function(t) ElementWith("tag", "name", t.Name, "period", t.Period, "description", t.Description))))
        End If
        Dim hs = TryCast(q, HotSpotQuestion)
        If hs IsNot Nothing Then
            If hs.ImageFile IsNot Nothing Then e.SetAttributeValue("image", hs.ImageFile)
            ' Each area's shapes become its child elements, and ReadQuestion reads every child of
            ' an area back through ReadShape.
            e.Add(New XElement("areas", hs.Areas.Select(Function(ar) WithContent(ElementWith("area", "name", ar.Name, "value", ar.ValueType),
                                                                               ar.Shapes.Select(AddressOf WriteShape)))))
        End If
        If withResponses Then
            ' Current responses and history share one shape; ReadQuestion relinks entries that
            ' appear in both lists into a single object.
            e.Add(New XElement("responses", q.ResponseList.Select(Function(r) ElementWith("response", "device", r.Responder.DeviceID, "time", r.Time, "value", r.Response))))
            e.Add(New XElement("history", q.HistoryList.Select(Function(r) ElementWith("response", "device", r.Responder.DeviceID, "time", r.Time, "value", r.Response))))
        End If
        Return e
    End Function

    ''' <summary>The stored kind: the question's own type (multiple response and true/false are
    ''' kept as attributes of multiple choice).</summary>
    Private Function KindOf(q As TTQuestion) As TTQuestionType
        ' TypeOf is also true for derived types, so the more specific types are tested before
        ' MultiChoiceQuestion. Any other question keeps its BaseQuestionType.
        If TypeOf q Is PriorityRankingQuestion Then Return TTQuestionType.PriorityRanking
        If TypeOf q Is MatchingQuestion Then Return TTQuestionType.Matching
        If TypeOf q Is MultiChoiceQuestion Then Return TTQuestionType.MultipleChoice
        Return q.BaseQuestionType
    End Function

    Private Function WriteShape(sh As HotSpotShape) As XElement
        Dim r = TryCast(sh, HotSpotRectangle)
        ' Only a rectangle gets its own element; every other shape is written as a polygon of its
        ' points.
        If r IsNot Nothing Then Return ElementWith("rectangle", "x", r.rectangle.X, "y", r.rectangle.Y, "width", r.rectangle.Width, "height", r.rectangle.Height)
        Return New XElement("polygon", sh.Points.Select(Function(p) ElementWith("point", "x", p.X, "y", p.Y)))
    End Function

    Private Function ReadShape(e As XElement) As HotSpotShape
        ' Any element not named rectangle becomes a plain HotSpotShape filled from its point
        ' children, so no subtype other than rectangle survives a round trip.
        If e.Name.LocalName = "rectangle" Then Return New HotSpotRectangle With {.rectangle = New Rectangle(AttrInt(e, "x"), AttrInt(e, "y"), AttrInt(e, "width"), AttrInt(e, "height"))}
        Dim sh As New HotSpotShape()
        sh.Points.AddRange(e.Elements("point").Select(Function(p) New Point(AttrInt(p, "x"), AttrInt(p, "y"))))
        Return sh
    End Function

    ''' <summary>A question of the session from its element; responses are added when present.</summary>
    Friend Function ReadQuestion(e As XElement, session As TTSession, withResponses As Boolean) As TTQuestion
        ' The stored type picks the concrete class through CreateQuestion, and a missing type
        ' reads as 0.
        Dim q = TTSession.CreateQuestion(CType(AttrInt(e, "type"), TTQuestionType), session)
        q.GUID = AttrGuid(e, "guid") : q.SourceID = AttrString(e, "source", Nothing)
        ' The defaults for absent attributes are countdown 30, showresults True, correct 1 and
        ' keywordvalue TTValueType.Correct; the other attributes fall back to 0, False or Nothing.
        q.CountdownTime = AttrInt(e, "countdown", 30) : q.CountdownTimer = AttrBool(e, "timer")
        q.ResponseGrid = CType(AttrInt(e, "grid"), TTQuestion.TTResponseGrid) : q.ShowResults = AttrBool(e, "showresults", True)
        q.UseCorrectAnswerIndicator = AttrBool(e, "indicator") : q.Anonymous = AttrBool(e, "anonymous") : q.FirstResponseOnly = AttrBool(e, "firstonly")
        q.GroupAssignment = AttrBool(e, "groupassignment")
        q.NarrativeGUID = AttrGuid(e, "narrative") : q.RepollGUID = AttrGuid(e, "repoll")
        q.StartTime = AttrDate(e, "start") : q.EndTime = AttrDate(e, "end")
        q.ScoringInfo.Correct = AttrDouble(e, "correct", 1) : q.ScoringInfo.Incorrect = AttrDouble(e, "incorrect")
        q.ScoringInfo.KeywordValueType = CType(AttrInt(e, "keywordvalue", TTValueType.Correct), TTValueType) : q.ScoringInfo.SpeedScoring = AttrBool(e, "speed")
        ReadContent(e, q)
        q.HTMLRationale = Txt(e, "rationale")
        q.FilesRational.AddRange(Items(e, "rationalefiles", "file").Select(Function(x) x.Value))
        q.Standards.AddRange(Items(e, "standards", "standard").Select(Function(x) New TTStandard(AttrString(x, "id"), AttrString(x, "text"), AttrString(x, "source"), AttrString(x, "state"))))
        Dim mc = TryCast(q, MultiChoiceQuestion)
        If mc IsNot Nothing Then
            mc.BulletStyle = CType(AttrInt(e, "bullet"), TTBulletStyle) : mc.TrueFalse = AttrBool(e, "truefalse") : mc.ResponseLimit = AttrInt(e, "limit", 1)
            mc.Team = AttrBool(e, "team") : mc.AllOrNothingScoring = AttrBool(e, "allornothing") : mc.AllowDuplicates = AttrBool(e, "duplicates")
            mc.IncludeinParticipantList = AttrBool(e, "inparticipantlist") : mc.GroupName = AttrString(e, "groupname", Nothing)
            For Each ae In Items(e, "answers", "answer")
                ' The answer is created with its value type, and its text, HTML and files then
                ' come from ReadContent. An absent id keeps the ID that AddAnswer assigned.
                Dim ans = mc.AddAnswer(AttrString(ae, "text"), CType(AttrInt(ae, "value"), TTValueType))
                ans.ID = AttrString(ae, "id", ans.ID)
                ReadContent(ae, ans)
                If AttrString(ae, "points") <> "" Then ans.SetPoints(AttrDouble(ae, "points"))
            Next
        End If
        Dim ma = TryCast(q, MatchingQuestion)
        If ma IsNot Nothing Then
            ' Matches are appended at MatchCount in file order. An index is resolved against the
            ' answers present by this point; an index outside ma.Answers, including -1, gives a
            ' match with no answer.
            For Each matchElement In Items(e, "matches", "match")
                Dim i = AttrInt(matchElement, "answer", -1)
                Dim m = ma.SetMatch(ma.MatchCount, "", Nothing, If(i >= 0 AndAlso i < ma.Answers.Count, ma.Answers(i), Nothing))
                ReadContent(matchElement, m)
            Next
        End If
        Dim nr = TryCast(q, NumericResponseQuestion)
        If nr IsNot Nothing Then
            nr.AcceptableValue = AttrDouble(e, "acceptable") : nr.MinimumValue = AttrDouble(e, "minimum") : nr.MaximumValue = AttrDouble(e, "maximum")
            nr.NumericValueType = CType(AttrInt(e, "valuetype"), NumericResponseValueType) : nr.HasCorrectValue = AttrBool(e, "hascorrect")
        End If
        Dim sa = TryCast(q, ShortAnswerQuestion)
        If sa IsNot Nothing Then
            sa.IsCaseSensitive = AttrBool(e, "casesensitive")
            sa.Keywords.AddRange(Items(e, "keywords", "keyword").Select(Function(x) x.Value))
        End If
        Dim m2m = TryCast(q, M2MQuestion)
        If m2m IsNot Nothing Then
            ' The M2M defaults when attributes are absent are period 1, low 1 and high 9.
            m2m.PeriodLength = AttrInt(e, "period", 1) : m2m.LowValue = AttrInt(e, "low", 1) : m2m.HighValue = AttrInt(e, "high", 9)
            For Each t In Items(e, "tags", "tag")
                m2m.AddTag(AttrString(t, "name"), AttrInt(t, "period")).Description = AttrString(t, "description", Nothing)
            Next
        End If
        Dim hs = TryCast(q, HotSpotQuestion)
        If hs IsNot Nothing Then
            hs.ImageFile = AttrString(e, "image", Nothing)
            For Each ar In Items(e, "areas", "area")
                ' An area stored without a value reads as TTValueType 1.
                Dim g As New HotSpotGroup With {.Name = AttrString(ar, "name"), .ValueType = CType(AttrInt(ar, "value", 1), TTValueType)}
                g.Shapes.AddRange(ar.Elements().Select(AddressOf ReadShape))
                hs.Areas.Add(g)
            Next
        End If
        If withResponses Then
            ' History is rebuilt first so the current responses can be matched against it.
            For Each re In Items(e, "history", "response")
                Dim r = q.NewResponse(session, AttrString(re, "device"), AttrString(re, "value"), AttrDate(re, "time"))
                q.HistoryList.Add(r)
            Next
            For Each re In Items(e, "responses", "response")
                ' The device is normalized before comparing. A history entry is reused only when
                ' its device, time and value all match, and LastOrDefault takes the latest such
                ' entry. Otherwise a new response is created, so a response that is missing from
                ' history still loads.
                Dim device = PublicMethods.NormalizeDevice(AttrString(re, "device")), time = AttrDate(re, "time")
                Dim r = q.HistoryList.LastOrDefault(Function(h) h.Responder.DeviceID = device AndAlso h.Time = time AndAlso h.Response = AttrString(re, "value"))
                If r Is Nothing Then r = q.NewResponse(session, device, AttrString(re, "value"), time)
                q.ResponseList.Add(r)
            Next
            ' Scoring runs once, after both lists are complete.
            q.Score()
        End If
        Return q
    End Function

    Friend Function CloneQuestion(q As TTQuestion, parent As TTSession) As TTQuestion
        ' Copies a question by writing and rereading it without responses. The copy belongs to
        ' parent and keeps the source's GUID, and anything WriteQuestion does not write is not
        ' copied.
        Return ReadQuestion(WriteQuestion(q, False), parent, False)
    End Function
#End Region

#Region "Question lists and sessions"
    Private Function WriteTemplateAttrs(t As TTQuestionListTemplate) As XElement
        ' Font names and sizes are stored alongside the scoring and timing settings. ReadTemplate
        ' falls back to a fresh template's own font values for any that are missing.
        Return ElementWith("template", "name", t.Name, "type", t.QuestionType, "questions", t.NumberOfQuestions, "choices", t.NumberOfChoices, "bullet", t.BulletStyle,
                  "indicator", t.CorrectAnswerIndicator, "correct", t.CorrectValue, "incorrect", t.IncorrectValue, "countdown", t.CountdownTime,
                  "timer", t.CountdownTimer, "grid", t.ResponseGrid, "showresults", t.ShowResults,
                  "questionfont", t.QuestionFont, "questionsize", t.QuestionFontSize, "answerfont", t.AnswerFont, "answersize", t.AnswerFontSize,
                  "narrativefont", t.NarrativeFont, "narrativesize", t.NarrativeFontSize, "rationalefont", t.RationaleFont, "rationalesize", t.RationaleFontSize,
                  "standardfont", t.StandardFont, "standardsize", t.StandardFontSize)
    End Function

    Friend Function WriteTemplate(t As TTQuestionListTemplate) As XElement
        Return WriteTemplateAttrs(t)
    End Function

    Friend Function ReadTemplate(e As XElement) As TTQuestionListTemplate
        Dim t As New TTQuestionListTemplate()
        ' A missing template element gives a default template rather than Nothing.
        If e Is Nothing Then Return t
        t.Name = AttrString(e, "name") : t.QuestionType = CType(AttrInt(e, "type"), TTQuestionListTemplate.TTExternalQuestionType)
        t.NumberOfQuestions = AttrInt(e, "questions", 1) : t.NumberOfChoices = AttrInt(e, "choices", 4) : t.BulletStyle = CType(AttrInt(e, "bullet"), TTBulletStyle)
        t.CorrectAnswerIndicator = AttrBool(e, "indicator") : t.CorrectValue = AttrDouble(e, "correct", 1) : t.IncorrectValue = AttrDouble(e, "incorrect")
        t.CountdownTime = AttrInt(e, "countdown", 30) : t.CountdownTimer = AttrBool(e, "timer") : t.ResponseGrid = CType(AttrInt(e, "grid"), TTQuestion.TTResponseGrid)
        t.ShowResults = AttrBool(e, "showresults", True)
        ' Each font default is the new template's current value, so only stored fonts replace it;
        ' sizes are narrowed from Double to Single.
        t.QuestionFont = AttrString(e, "questionfont", t.QuestionFont) : t.QuestionFontSize = CSng(AttrDouble(e, "questionsize", t.QuestionFontSize))
        t.AnswerFont = AttrString(e, "answerfont", t.AnswerFont) : t.AnswerFontSize = CSng(AttrDouble(e, "answersize", t.AnswerFontSize))
        t.NarrativeFont = AttrString(e, "narrativefont", t.NarrativeFont) : t.NarrativeFontSize = CSng(AttrDouble(e, "narrativesize", t.NarrativeFontSize))
        t.RationaleFont = AttrString(e, "rationalefont", t.RationaleFont) : t.RationaleFontSize = CSng(AttrDouble(e, "rationalesize", t.RationaleFontSize))
        t.StandardFont = AttrString(e, "standardfont", t.StandardFont) : t.StandardFontSize = CSng(AttrDouble(e, "standardsize", t.StandardFontSize))
        Return t
    End Function

    ''' <summary>The question-list part shared by both layouts: template, narratives, tags, sources,
    ''' questions and versions.</summary>
    Private Function WriteList(s As TTSession, rootName As String, withResponses As Boolean) As XElement
        ' Holds the root attributes shared by question lists and sessions. rootName tells the two
        ' layouts apart, and withResponses is True only for sessions.
        Dim root = ElementWith(rootName, "name", s.Name, "description", s.Description, "created", s.CreationDate, "type", s.SessionType,
                      "anonymous", s.IsAnonymous, "readonly", s.IsReadOnly)
        root.Add(WriteTemplateAttrs(s.Template))
        root.Add(New XElement("sources", s.Sources.Select(Function(kv) ElementWith("source", "key", kv.Key, "value", kv.Value))))
        root.Add(StringList("tags", "tag", s.Tags))
        ' Narrative HTML is stored as the element's text and read back through Value.
        root.Add(New XElement("narratives", s.Narratives.Select(Function(n) WithContent(ElementWith("narrative", "guid", n.GUID, "title", n.title), n.html))))
        root.Add(New XElement("questions", s.Questions.Select(Function(q) WriteQuestion(q, withResponses))))
        ' A version lists its questions by base GUID. For multiple-choice versions the answer map
        ' is joined with commas; for example, a map of 2, 0, 1 writes map="2,0,1".
        root.Add(New XElement("versions", s.Versions.Select(Function(v) WithContent(ElementWith("version", "code", v.Code),
            v.Questions.Select(Function(vq) ElementWith("question", "guid", vq.Base.GUID,
                                               "map", If(TypeOf vq Is TTVersionedMultiChoiceQuestion, String.Join(",", DirectCast(vq, TTVersionedMultiChoiceQuestion).AnswerMap), Nothing)))))))
        Return root
    End Function

    Private Sub ReadList(s As TTSession, root As XElement, withResponses As Boolean)
        s.Name = AttrString(root, "name") : s.Description = AttrString(root, "description")
        Dim created = AttrDate(root, "created")
        ' The created date and the type are set only when present, so the session otherwise keeps
        ' its existing values.
        If created <> DateTime.MinValue Then s.CreationDate = created
        If AttrString(root, "type") <> "" Then s.SessionType = CType(AttrInt(root, "type"), TTSessionType)
        s.IsAnonymous = AttrBool(root, "anonymous") : s.IsReadOnly = AttrBool(root, "readonly")
        s.Template = ReadTemplate(root.Element("template"))
        For Each src In Items(root, "sources", "source")
            s.Sources(AttrString(src, "key")) = AttrString(src, "value")
        Next
        s.Tags.AddRange(Items(root, "tags", "tag").Select(Function(x) x.Value))
        For Each n In Items(root, "narratives", "narrative")
            s.Narratives.Add(New TTNarrative(s) With {.GUID = AttrGuid(n, "guid"), .title = AttrString(n, "title"), .html = n.Value})
        Next
        ' Questions are read before versions, because version entries find their base question by
        ' GUID among s.Questions.
        For Each qe In Items(root, "questions", "question")
            s.Questions.Add(ReadQuestion(qe, s, withResponses))
        Next
        For Each ve In Items(root, "versions", "version")
            Dim v As New TTVersion(s) With {.Code = AttrString(ve, "code")}
            For Each vq In ve.Elements("question")
                Dim g = AttrGuid(vq, "guid")
                Dim baseQ = s.Questions.FirstOrDefault(Function(q) q.GUID = g)
                ' A version entry whose GUID matches no loaded question is skipped.
                If baseQ Is Nothing Then Continue For
                Dim added = v.AddQuestion(baseQ)
                Dim mv = TryCast(added, TTVersionedMultiChoiceQuestion)
                ' An empty or missing map keeps the map that AddQuestion set up; otherwise the map
                ' is replaced. Each entry must parse as an integer, or Integer.Parse throws and
                ' the read stops.
                If mv IsNot Nothing AndAlso AttrString(vq, "map") <> "" Then
                    mv.AnswerMap.Clear()
                    mv.AnswerMap.AddRange(AttrString(vq, "map").Split(","c).Select(Function(x) Integer.Parse(x, Inv)))
                End If
            Next
            s.Versions.Add(v)
        Next
    End Sub

    Friend Sub WriteQuestionList(s As TTSession, stream As Stream)
        ' A question list is the shared part under the root "questionlist", written without
        ' responses.
        SaveDoc(WriteList(s, "questionlist", False), stream)
    End Sub

    ''' <summary>
    ''' Takes a root that is already parsed, so loading the document is the caller's job.
    ''' </summary>
    Friend Sub ReadQuestionList(s As TTSession, root As XElement)
        ReadList(s, root, False)
    End Sub

    Friend Sub WriteSession(s As TTSession, stream As Stream)
        Dim root = WriteList(s, "session", True)
        ' These strings use "" in place of Nothing because an XAttribute cannot hold a Nothing
        ' value; reading them gives "" back, not Nothing.
        root.Add(New XAttribute("id", Fmt(s.SessionID)), New XAttribute("autolist", Fmt(s.IsAutoList)), New XAttribute("merged", Fmt(s.Merged)),
                 New XAttribute("simulated", Fmt(s.Simulated)), New XAttribute("repositoryid", If(s.RepositoryID, "")), New XAttribute("sourceid", If(s.SourceID, "")),
                 New XAttribute("seats", Fmt(s.ActiveSeatCount)), New XAttribute("product", If(s.ProductName, "")), New XAttribute("productversion", If(s.ProductVersion, "")))
        root.Add(New XElement("feedback", s.UserFeedBack.Select(Function(f) WithContent(ElementWith("message", "device", f.ID, "time", f.Time), f.Message))))
        ' AddFirst puts the participant list ahead of every other child of the root.
        root.AddFirst(WriteParticipantList(s.ParticipantList, "participantlist"))
        ' A responder's version is saved by its code, and ReadSession looks it up only after the
        ' versions exist.
        root.Add(New XElement("responders", s.Responders.Select(Function(r) ElementWith("responder", "device", r.DeviceID, "first", r.FirstName, "last", r.LastName,
                     "user", r.UserID, "anonymous", r.AnonymousID, "version", If(r.Version Is Nothing, Nothing, r.Version.Code),
                     "testindex", r.DeviceTestIndex, "teststate", r.TestState))))
        root.Add(New XElement("events", s.Events.Select(Function(ev) ElementWith("event", "time", ev.Time, "name", ev.Name, "detail", ev.Detail))))
        root.Add(StringList("licenses", "license", s.InstructorLicenses))
        SaveDoc(root, stream)
    End Sub

    Friend Sub ReadSession(s As TTSession, root As XElement)
        Dim pl As New TTParticipantList()
        Dim ple = root.Element("participantlist")
        ' The participant list is always replaced, so a session stored without one gets an empty
        ' list.
        If ple IsNot Nothing Then ReadParticipantList(pl, ple)
        s.ParticipantList = pl
        ' Responders come before the questions so that responses find them.
        For Each re In Items(root, "responders", "responder")
            Dim r As New TTResponder(AttrString(re, "device")) With {.FirstName = AttrString(re, "first"), .LastName = AttrString(re, "last"), .UserID = AttrString(re, "user"),
                .AnonymousID = AttrString(re, "anonymous"), .DeviceTestIndex = AttrInt(re, "testindex"), .TestState = CType(AttrInt(re, "teststate"), TTResponder.eTestState)}
            s.AddResponderObject(r)
        Next
        ReadList(s, root, True)
        ' Versions exist only after ReadList has run, so this second pass over the responders
        ' assigns them by code.
        For Each re In Items(root, "responders", "responder")
            If AttrString(re, "version") <> "" Then s.Responder(AttrString(re, "device")).Version = s.Version(AttrString(re, "version"))
        Next
        s.SessionID = AttrGuid(root, "id") : s.IsAutoList = AttrBool(root, "autolist") : s.Merged = AttrBool(root, "merged") : s.Simulated = AttrBool(root, "simulated")
        s.RepositoryID = AttrString(root, "repositoryid") : s.SourceID = AttrString(root, "sourceid") : s.ActiveSeatCount = AttrInt(root, "seats")
        For Each ev In Items(root, "events", "event")
            s.Events.Add(New TTSessionEvent With {.Time = AttrDate(ev, "time"), .Name = AttrString(ev, "name"), .Detail = AttrString(ev, "detail")})
        Next
        s.ProductName = AttrString(root, "product") : s.ProductVersion = AttrString(root, "productversion")
        For Each f In Items(root, "feedback", "message")
            s.UserFeedBack.Add(New TTUserFeedback With {.ID = AttrString(f, "device"), .Time = AttrDate(f, "time"), .Message = f.Value})
        Next
        s.InstructorLicenses.AddRange(Items(root, "licenses", "license").Select(Function(x) x.Value))
    End Sub
#End Region

#Region "Participant lists"
    ''' <summary>
    ''' With asTemplate the participants are left out, keeping only the name, flags and headers.
    ''' </summary>
    Friend Function WriteParticipantList(list As TTParticipantList, elementName As String, Optional asTemplate As Boolean = False) As XElement
        Dim root = ElementWith(elementName, "name", list.Name, "guid", list.GUID, "created", list.CreationDate, "lmsurl", list.LmsUrl,
                      "lmssource", list.LMSSource, "locked", list.IsLocked)
        root.Add(New XElement("headers", list.Headers.Select(Function(h) WithContent(ElementWith("header", "name", h.Name, "hidden", h.IsHidden,
            "standard", h.Standard, "group", h.Group, "readonly", h.IsReadOnly, "team", h.Team),
            Enumerable.Range(0, h.ChoiceCount).Select(Function(i) New XElement("choice", h.Choice(i)))))))
        If Not asTemplate Then
            ' Each participant carries its devices as device children and its named values as
            ' value children, with each value's text as the content.
            root.Add(New XElement("participants", list.Participants.Select(Function(p) WithContent(ElementWith("participant", "id", p.ID,
                "userid", p.Userinfo, "email", p.Email, "lmsid", p.LmsId, "turningid", p.TurningId, "licensed", p.IsLicensed,
                "viewable", p.IsViewable, "weight", p.VotingWeight, "initial", p.InitialPoints, "anonymous", p.AnonymousName, "status", p.TestSubmitStatus),
                p.Devices.Select(Function(d) New XElement("device", d)),
                p.Values.Select(Function(kv) WithContent(ElementWith("value", "name", kv.Key), kv.Value))))))
        End If
        Return root
    End Function

    Friend Sub ReadParticipantList(list As TTParticipantList, e As XElement)
        list.Name = AttrString(e, "name") : list.GUID = AttrGuid(e, "guid")
        Dim created = AttrDate(e, "created")
        If created <> DateTime.MinValue Then list.CreationDate = created
        list.LmsUrl = AttrString(e, "lmsurl") : list.LMSSource = AttrString(e, "lmssource") : list.IsLocked = AttrBool(e, "locked")
        For Each he In Items(e, "headers", "header")
            Dim h = list.AddHeader(AttrString(he, "name"))
            h.IsHidden = AttrBool(he, "hidden") : h.Standard = AttrBool(he, "standard") : h.Group = AttrBool(he, "group") : h.IsReadOnly = AttrBool(he, "readonly") : h.Team = AttrBool(he, "team")
            For Each c In he.Elements("choice")
                h.AddChoice(c.Value)
            Next
        Next
        For Each pe In Items(e, "participants", "participant")
            ' Absent optional strings read as Nothing, matching the writer, which leaves Nothing
            ' out. licensed and viewable default to True, and weight defaults to 1.
            Dim p As New TTParticipant With {.ID = AttrString(pe, "id"), .Userinfo = AttrString(pe, "userid", Nothing), .Email = AttrString(pe, "email", Nothing),
                .LmsId = AttrString(pe, "lmsid", Nothing), .TurningId = AttrString(pe, "turningid", Nothing), .IsLicensed = AttrBool(pe, "licensed", True),
                .IsViewable = AttrBool(pe, "viewable", True), .VotingWeight = AttrDouble(pe, "weight", 1), .InitialPoints = AttrDouble(pe, "initial"),
                .AnonymousName = AttrString(pe, "anonymous", Nothing), .TestSubmitStatus = CType(AttrInt(pe, "status"), TTSubmitStatus)}
            p.Devices.AddRange(pe.Elements("device").Select(Function(d) d.Value))
            For Each v In pe.Elements("value")
                p.Values(AttrString(v, "name")) = v.Value
            Next
            ' The participant is added to the list only after its devices and values are filled.
            list.AddParticipant(p)
        Next
    End Sub
#End Region

#Region "Metadata"
    ''' <summary>
    ''' Unlike the other writers, this returns an XDocument and leaves saving to the caller.
    ''' </summary>
    Friend Function WriteMetaData(m As TTSessionMetaData) As XDocument
        Dim root = ElementWith("metadata", "name", m.Name, "description", m.Description, "excluded", m.IsExcluded, "repositoryguid", m.RepositoryGUID,
                      "created", m.DateCreated, "type", m.SessionType, "manual", m.IsManual, "participationpoints", m.ParticipationPoints,
                      "participationthreshold", m.ParticipationThreshold, "attendancepoints", m.AttendancePoints, "attendancethreshold", m.AttendanceThreshold,
                      "questioncount", m.QuestionCount, "activecount", m.ActiveParticipantsCount, "respondercount", m.ResponderCount,
                      "maxpoints", m.CalculatedMaxPoints, "maxoverride", If(m.MaxOverride.HasValue, CObj(m.MaxOverride.Value), Nothing),
                      "lastupload", If(m.LastUpload.HasValue, CObj(m.LastUpload.Value), Nothing))
        For Each g In m.GradeEntries
            root.Add(ElementWith("gradeentry", "participant", g.ParticipantID, "device", g.AssignedDevice, "responses", g.ResponseCount, "score", g.CalculatedScore,
                        "showgrade", g.DoShowGrade, "email", g.DeviceEmail, "first", g.DeviceFirstName, "last", g.DeviceLastName, "userid", g.DeviceUserId,
                        "uploaded", If(g.UploadedScore.HasValue, CObj(g.UploadedScore.Value), Nothing),
                        "pointoverride", If(g.PointOverride.HasValue, CObj(g.PointOverride.Value), Nothing),
                        "participationoverride", If(g.ParticipationOverride.HasValue, CObj(g.ParticipationOverride.Value), Nothing),
                        "attendanceoverride", If(g.AttendanceOverride.HasValue, CObj(g.AttendanceOverride.Value), Nothing)))
        Next
        Return New XDocument(root)
    End Function

    Friend Sub ReadMetaData(m As TTSessionMetaData, e As XElement)
        ' Guid.TryParse leaves Guid.Empty in RepositoryGUID, through VB's ByRef passing, when the
        ' attribute is missing or unreadable.
        m.Name = AttrString(e, "name") : m.Description = AttrString(e, "description") : m.IsExcluded = AttrBool(e, "excluded") : Guid.TryParse(AttrString(e, "repositoryguid"), m.RepositoryGUID)
        ' SessionType defaults to TTSessionType.Session here, whereas ReadList leaves the type
        ' unchanged when it is absent.
        m.DateCreated = AttrDate(e, "created") : m.SessionType = CType(AttrInt(e, "type", TTSessionType.Session), TTSessionType) : m.SetManual(AttrBool(e, "manual"))
        m.ParticipationPoints = AttrDouble(e, "participationpoints") : m.ParticipationThreshold = AttrDouble(e, "participationthreshold")
        m.AttendancePoints = AttrDouble(e, "attendancepoints") : m.AttendanceThreshold = AttrDouble(e, "attendancethreshold")
        m.QuestionCount = AttrInt(e, "questioncount") : m.ActiveParticipantsCount = AttrInt(e, "activecount") : m.ResponderCount = AttrInt(e, "respondercount")
        m.CalculatedMaxPoints = AttrDouble(e, "maxpoints")
        Dim mo = AttrNullableDouble(e, "maxoverride")
        ' The stored value decides the call: a present maxoverride goes to OverrideMaxPoints, and
        ' an absent one calls UnsetMaxPoints.
        If mo.HasValue Then m.OverrideMaxPoints(mo.Value) Else m.UnsetMaxPoints()
        ' LastUpload stays unchanged when absent, matching the writer, which omits it when it has
        ' no value.
        If AttrString(e, "lastupload") <> "" Then m.LastUpload = AttrDate(e, "lastupload")
        For Each ge In e.Elements("gradeentry")
            Dim g As New TTGradeEntry(m) With {.AssignedDevice = AttrString(ge, "device"), .ResponseCount = AttrInt(ge, "responses"), .CalculatedScore = AttrDouble(ge, "score"),
                .DoShowGrade = AttrBool(ge, "showgrade", True), .DeviceEmail = AttrString(ge, "email"), .DeviceFirstName = AttrString(ge, "first"), .DeviceLastName = AttrString(ge, "last"),
                .DeviceUserId = AttrString(ge, "userid"), .UploadedScore = AttrNullableDouble(ge, "uploaded")}
            ' The entry is added to m before ParticipantID and the overrides are set, so those
            ' setters act on an entry that already belongs to m; keep this order when editing.
            m.AddEntry(g)
            g.ParticipantID = AttrString(ge, "participant")
            Dim v = AttrNullableDouble(ge, "pointoverride")
            ' Each override is applied only when it was stored, so absent overrides stay unset.
            If v.HasValue Then g.SetPointOverride(v.Value)
            v = AttrNullableDouble(ge, "participationoverride")
            If v.HasValue Then g.OverrideParticipationPoints(v.Value)
            v = AttrNullableDouble(ge, "attendanceoverride")
            If v.HasValue Then g.OverrideAttendancePoints(v.Value)
        Next
        ' Cleared last, after all the setters above, so freshly loaded metadata reads as
        ' unchanged.
        m.IsDirty = False
    End Sub
#End Region
End Module
