''' <summary>
''' Renders a session's questions as an HTML answer-key report, appending everything to the
''' inherited _htmlString buffer. AddCSS writes the style rules first, then DisplayReport opens a
''' 700px table and fills it in order: the title row, a file-info row, and one nested table per
''' question. Each question gets its shared narrative, its text, a type-specific answer block, an
''' optional rationale and, when ShowStandards is set, a summary line with the correct answer and
''' the tagged standards. ShowMaxPoints and ShowStandards must be set before the report is built,
''' because the question loop reads them. Fonts and sizes come from the base session's template, so
''' _session must be set before AddCSS runs.
''' </summary>
Public Class TTTeacherQuestionListReport
	Inherits TTBaseSessionReport

    ''' <summary>
    ''' When true, each question ends with an italic summary line holding the correct answer
    ''' letters, point values, standards and narrative title.
    ''' </summary>
    Private _showStandards As Boolean = False
    ''' <summary>
    ''' When true, graded questions get their point value after the question text, as in " (3
    ''' points)".
    ''' </summary>
    Private _showMaxPoints As Boolean = False
    ''' <summary>
    ''' Starts as an empty list so it is never Nothing, and DisplayReport replaces it with
    ''' GetStandards() before any rows are written.
    ''' </summary>
    Private _standards As List(Of TTSessionLibrary.TTStandard) = New List(Of TTSessionLibrary.TTStandard)
	'****PROPERTIES****
	Public Property ShowStandards() As Boolean
		Get
			Return _showStandards
		End Get
		Set(ByVal value As Boolean)
			_showStandards = value
		End Set
	End Property
	Public Property ShowMaxPoints() As Boolean
		Get
			Return _showMaxPoints
		End Get
		Set(ByVal value As Boolean)
			_showMaxPoints = value
		End Set
	End Property
	'****CONSTRUCTORS****
	Public Sub New()
		MyBase.New()
		' The title comes from the localized resources, so it follows the UI language rather than
		' being fixed in code.
		_reportTitle = My.Resources.Localization.teacherQuestionList
		_reportType = TTBaseReport.ReportTypes.TEACHER_QUESTION_LIST
	End Sub
	'****PROTECTED FUNCTIONS****
	Protected Overrides Sub AddCSS()
		' The base rules go first, so any rule below with the same selector and weight overrides
		' them because it comes later in the stylesheet.
		MyBase.AddCSS()
		_htmlString?.Append("table.questionListNameTable {" & vbNewLine)
		_htmlString?.Append(vbTab & "font-weight: bold;" & vbNewLine)
		_htmlString?.Append(vbTab & "text-decoration: underline;" & vbNewLine)
		_htmlString?.Append(vbTab & "font-size: 18px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.questionListNameTable td {" & vbNewLine)
		_htmlString?.Append(vbTab & "text-align: center;" & vbNewLine)
		_htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.questionTable {" & vbNewLine)
		_htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
		_htmlString?.Append(vbTab & "margin-top: 0px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.questionTable td {" & vbNewLine)
		_htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
		_htmlString?.Append(vbTab & "word-wrap: break-word;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.questionTable tr.question {" & vbNewLine)
		' Question rows take their font from the session template, so the printed report matches
		' the fonts the teacher chose for questions.
		_htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.QuestionFont & ";" & vbNewLine)
		_htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.QuestionFontSize & "px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.answersTable {" & vbNewLine)
		_htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
		_htmlString?.Append(vbTab & "margin-top: 0px;" & vbNewLine)
		_htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.AnswerFont & ";" & vbNewLine)
		_htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.AnswerFontSize & "px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.answersTable td {" & vbNewLine)
		_htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
		_htmlString?.Append(vbTab & "text-align: left;" & vbNewLine)
		_htmlString?.Append(vbTab & "word-wrap: break-word;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.nonMultiChoiceAnswersTable {" & vbNewLine)
		_htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
		_htmlString?.Append(vbTab & "margin-top: 0px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.nonMultiChoiceAnswersTable td {" & vbNewLine)
		_htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
		_htmlString?.Append(vbTab & "text-align: left;" & vbNewLine)
		_htmlString?.Append(vbTab & "word-wrap: break-word;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.sessionInfoTable {" & vbNewLine)
		_htmlString?.Append(vbTab & "float: left;" & vbNewLine)
		_htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.sessionInfoTable td {" & vbNewLine)
		_htmlString?.Append(vbTab & "vertical-align:text-top;" & vbNewLine)
		_htmlString?.Append(vbTab & "padding-bottom: 6px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.sessionInfoTable td.header {" & vbNewLine)
		_htmlString?.Append(vbTab & "text-align: right;" & vbNewLine)
		_htmlString?.Append(vbTab & "padding-right: 30px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("table.sessionInfoTable td.data {" & vbNewLine)
		_htmlString?.Append(vbTab & "text-align: left;" & vbNewLine)
		_htmlString?.Append(vbTab & "padding-right: 145px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		' These ID selectors match the id attributes written by addNarrative, AddQuestionRationale
		' and AddStandards, so renaming either side breaks the styling.
		_htmlString?.Append("#RationaleParentDiv {" & vbNewLine)
		_htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.RationaleFont & ";" & vbNewLine)
		_htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.RationaleFontSize & "px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("#NarrativeDivParent {" & vbNewLine)
		_htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.NarrativeFont & ";" & vbNewLine)
		_htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.NarrativeFontSize & "px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
		_htmlString?.Append("#StandardsPrint {" & vbNewLine)
		_htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.StandardFont & ";" & vbNewLine)
		_htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.StandardFontSize & "px;" & vbNewLine)
		_htmlString?.Append("}" & vbNewLine & vbNewLine)
	End Sub
	Protected Overrides Sub DisplayReport()
        ' Standards are loaded before any rows are built so they are ready when the question loop
        ' runs.
        _standards = GetStandards()
		' The three sections below are each written as full <tr> rows, so they must be called
		' while this outer table is open.
		_htmlString?.Append("<table style='width: 700px;'>")
		AddQuestionListName()
		AddQuestionListInfo()
		AddQuestionList()
		_htmlString?.Append("</table>")
	End Sub

	'****PRIVATE FUNCTIONS****
	Private Sub AddQuestionListName()
		_htmlString?.Append("<tr>")
		_htmlString?.Append("<td>")
		_htmlString?.Append("<table class='questionListNameTable' style='width: 680px;'>")
		_htmlString?.Append("<tr>")
		_htmlString?.Append("<td style='padding-bottom: 30px;'>")
		' The title uses the base session's file name, so every version of a question list shares
		' the same heading.
		_htmlString?.Append(_session.BaseSession.PlainFileName)
		' The version text is added only when the current session is a separate version object and
		' the base actually has versions, so an unversioned list shows only the file name.
		If _session.BaseSession IsNot _session AndAlso _session.BaseSession.HasVersions Then _htmlString?.Append(" " & _session.Text)
		_htmlString?.Append("</td>")
		_htmlString?.Append("</tr>")
		_htmlString?.Append("</table>")
		_htmlString?.Append("</td>")
		_htmlString?.Append("</tr>")
	End Sub

	Private Sub AddQuestionListInfo()
		_htmlString?.Append("<tr>")
		_htmlString?.Append("<td style='padding-bottom: 20px;'>")
		_htmlString?.Append("<table class='sessionInfoTable'>")
		_htmlString?.Append("<tr>")
		' Labels go through DisplayString with the FieldColon resource so the label and colon
		' follow the localized format.
		_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.dateCreated) & "</b></td>")
		' The creation and modification dates come from the file system for the base session's
		' file, not from data stored in the session.
		_htmlString?.Append("<td class='data' nowrap>" & System.IO.File.GetCreationTime(_session.BaseSession.FileName) & "</td>")
		_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.questionCount) & "</b></td>")
		_htmlString?.Append("<td class='data' nowrap>" & _session.QuestionCount & "</td>")
		_htmlString?.Append("</tr>")
		_htmlString?.Append("<tr>")
		_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.dateModified) & "</b></td>")
		_htmlString?.Append("<td class='data' nowrap>" & System.IO.File.GetLastWriteTime(_session.BaseSession.FileName) & "</td>")
		' Each row keeps four columns: with no versions, a blank cell spanning two columns stands
		' in for the version label and value, so the table layout does not shift.
		If _session.BaseSession.VersionCount > 0 Then
			_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.versionCount) & "</b></td>")
			_htmlString?.Append("<td class='data' nowrap>" & _session.BaseSession.VersionCount & "</td>")
		Else
			_htmlString?.Append("<td colspan='2'>&nbsp;</td>")
		End If
		_htmlString?.Append("</tr>")
		_htmlString?.Append("</table>")
		_htmlString?.Append("</td>")
		_htmlString?.Append("</tr>")
	End Sub

	Private Sub AddQuestionList()
		' One variable is reused for every question, and each pass of the loop overwrites it.
		Dim question As TTSessionLibrary.ITTQuestion = Nothing

		For i As Integer = 0 To _session.QuestionCount - 1
			_htmlString?.Append("<tr>")
			_htmlString?.Append("<td>")
			' page-break-inside: avoid asks the printer to keep a question, its answers and its
			' rationale together on one page.
			_htmlString?.Append("<table class='questionTable' style='page-break-inside: avoid;'>")
			question = _session.Question(i)

            ' The narrative is written before the question so a shared passage appears above the
            ' first question that uses it.
            addNarrative(question, i)

            AddQuestion(question, i)
			' Matching is handled here with the choice types because AddAnswerChoices draws the
			' match column as well, and it then gets an extra correct-matches row below.
			If question.TPQuestionType = TTSessionLibrary.TTQuestionType.MultipleChoice OrElse question.TPQuestionType = TTSessionLibrary.TTQuestionType.TrueFalse OrElse question.TPQuestionType = TTSessionLibrary.TTQuestionType.YesNo OrElse question.TPQuestionType = TTSessionLibrary.TTQuestionType.Matching Then
				AddAnswerChoices(question)
			ElseIf question.TPQuestionType = TTSessionLibrary.TTQuestionType.NumericResponse Then
				' Numeric and short-answer questions pass their Base object, because those helpers
				' need the concrete question type to read values, ranges or keywords.
				AddAcceptableValueAndRange(question.Base)
			ElseIf question.TPQuestionType = TTSessionLibrary.TTQuestionType.ShortAnswer Then
				AddKeywords(question.Base)
			End If
			If question.TPQuestionType = TTSessionLibrary.TTQuestionType.Matching Then
				AddCorrectMatches(question)
			End If
			AddQuestionRationale(question, i)
			If _showStandards Then
				AddStandards(question)
			End If
			' This blank spacer row separates one question block from the next.
			_htmlString?.Append("<tr><td colspan='2' style='height:40;'>&nbsp;</td></tr>")
			_htmlString?.Append("</table>")
			_htmlString?.Append("</td>")
			_htmlString?.Append("</tr>")
		Next
        ' Cleanup runs once, after the loop, on the whole buffer built so far (including the CSS
        ' and header rows), and then the buffer is replaced with the cleaned text.
        Dim cleanedHtml As String = RemoveEmptySpans(_htmlString)
        _htmlString.Clear().Append(cleanedHtml)
	End Sub

    Private Sub addNarrative(question As TTSessionLibrary.ITTQuestion, i As Integer)
        ' Questions with no narrative (Guid.Empty) get no narrative row.
        If Not question.NarrativeGUID = Guid.Empty Then
            Dim narrativeHTML As String = String.Empty
            ' Seeding with a fresh GUID means the first question never matches a "previous"
            ' narrative, so its narrative is always shown.
            Dim prevNarrativeGuid As Guid = Guid.NewGuid()
            Dim narrativeGuid As Guid = question.NarrativeGUID
            ' The previous question is found by its position in the session.
            If i > 0 Then
                prevNarrativeGuid = _session.Question(i - 1).NarrativeGUID
            End If

            ' A narrative is printed only when it differs from the previous question's. For
            ' example, if questions 1 to 3 share narrative N, N appears once, above question 1.
            If prevNarrativeGuid <> narrativeGuid Then
                ' The narrative is looked up by GUID in the parent session's narrative list, and
                ' its stored HTML is inserted as is.
                narrativeHTML = question.Parent.Narratives.Find(Function(s) s.GUID = narrativeGuid).GetHTML()
                _htmlString?.Append("<br/>")
                _htmlString?.Append("<tr class='question' style='page-break-inside: avoid;'>")
                ' Three non-breaking spaces fill the 30px number column so the narrative lines up
                ' with the question text.
                _htmlString?.Append("<td style='width: 30px;'> " & "&nbsp;" & "&nbsp;" & "&nbsp;" & " </td>")
                _htmlString?.Append(String.Format("<td style='width: 630px;' id='NarrativeDivParent'><br/>{0}</td>", narrativeHTML))
                _htmlString?.Append("</tr>")
            End If
        End If
    End Sub
    Private Sub AddQuestion(ByVal question As TTSessionLibrary.ITTQuestion, ByVal index As Integer)
        Dim questionHTML As String = Nothing
        Dim maxPoints As String = ""

        ' Rich HTML is preferred, with image paths made full so images still load when the report
        ' is shown elsewhere. Plain text is HTML-encoded, and an empty question falls back to the
        ' question's placeholder text.
        If Not String.IsNullOrEmpty(question.HTML) Then
            questionHTML = question.HTMLWithFullImagePaths
        ElseIf Not String.IsNullOrEmpty(question.Text) Then
            questionHTML = Web.HttpUtility.HtmlEncode(question.Text)
        Else
            questionHTML = question.Base.EmptyQuestionText
        End If

        ' When ShowMaxPoints is off, maxPoints stays empty and nothing is added after the
        ' question.
        If _showMaxPoints Then
            If question.Base.IsGraded Then
                ' The plural label is used only above 1. For example, MaxPoints 3 gives " (3
                ' points)" in italics, while 1 gives " (1 point)".
                If question.Base.MaxPoints() > 1 Then
                    maxPoints = " (<i>" & question.Base.MaxPoints() & " " & My.Resources.Localization.points & "</i>)"
                Else
                    maxPoints = " (<i>" & question.Base.MaxPoints() & " " & My.Resources.Localization.point & "</i>)"
                End If
            Else
                maxPoints = ""
            End If
        End If

        _htmlString?.Append("<tr class='question' style='page-break-inside: avoid;'>")

        ' The number cell copies the line height of the question's first line, so the "1." sits on
        ' the same baseline as the first line of a large-font question.
        Dim lineHeight As String = TTSessionLibrary.HTMLUtilities.FindFirstLineHeight(questionHTML)
        If lineHeight IsNot Nothing Then
            ' index is zero-based, so index + 1 shows questions numbered from 1.
            _htmlString?.Append(String.Format("<td style='width: 30px; line-height: {0};'>{1}.</td>", lineHeight, index + 1))
        Else
            _htmlString?.Append(String.Format("<td style='width: 30px;'>{0}.</td>", index + 1))
        End If

        _htmlString?.Append("<td style='width: 630px;'>" & questionHTML & maxPoints & "</td>")

        _htmlString?.Append("</tr>")
    End Sub
    Private Sub AddQuestionRationale(ByVal question As TTSessionLibrary.ITTQuestion, ByVal index As Integer)
        Dim rationaleHTML As String = Nothing
        ' Only the HTML rationale is checked; when it is empty the sub returns without adding a
        ' row, so questions without a rationale get no heading.
        If Not String.IsNullOrEmpty(question.HTMLRationale) Then
            rationaleHTML = question.HTMLRationaleWithFullImagePaths
        ElseIf String.IsNullOrEmpty(question.HTMLRationale) Then
            Exit Sub
        Else
            rationaleHTML = question.HTMLRationale
        End If

        Dim rationale As String = My.Resources.Localization.Rationale

        _htmlString?.Append("</br>")
        _htmlString?.Append("<tr class='question'>")
        _htmlString?.Append("<td style='width: 30px;'> " + "&nbsp;" + "&nbsp;" + "&nbsp;" + " </td>")
        ' The label span's id carries the question index, such as rationalePrint0 for the first
        ' question, so each rationale label has its own id.
        _htmlString?.Append(String.Format("<td style='width: 630px;' id='RationaleParentDiv'> <span id='rationalePrint{0}'>{1}:</span> <br/> {2}</td>", index, rationale, rationaleHTML))
        _htmlString?.Append("</tr>")
    End Sub
    Private Sub AddAnswerChoices(ByVal question As TTSessionLibrary.ITTMultiChoiceQuestion)
        ' Bullets come from the concrete MultiChoiceQuestion, because GetBullet lives there rather
        ' than on the interface.
        Dim MCQ As TTSessionLibrary.MultiChoiceQuestion = CType(question.Base, TTSessionLibrary.MultiChoiceQuestion)
        Dim bullet As String = Nothing
        Dim answerLetter As String = Nothing
        Dim answerText As String = Nothing
        Dim containerWidth As String = "625px;"

        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td>&nbsp;</td><td style='padding-top: 16px;'>")

        ' For matching questions, the match list is drawn first in its own 300px float, and the
        ' answers float is narrowed from 625px to 300px so the two columns sit side by side.
        If question.TPQuestionType = TTSessionLibrary.TTQuestionType.Matching Then
            AddMatches(CType(question.Base, TTSessionLibrary.MatchingQuestion))
            containerWidth = "300px;"
        End If
        _htmlString?.Append("<div style='float: left; width: " & containerWidth & "; page-break-inside: avoid;'>")
        _htmlString?.Append("<table class='answersTable'>")
        For j As Integer = 0 To question.AnswerCount - 1
            bullet = MCQ.GetBullet(j)
            _htmlString?.Append("<tr>")
            ' Correct answers are marked with a check mark (&#x2713;) in the first column;
            ' incorrect ones get an empty cell, so the column width stays the same.
            If question.Answers(j).IsCorrect Then
                answerLetter = "&#x2713;"
            Else
                answerLetter = ""
            End If
            ' The same order as question text applies: HTML with full image paths, then encoded
            ' plain text, then the shared empty-answer placeholder.
            If Not String.IsNullOrEmpty(question.Answers(j).HTML) Then
                answerText = question.Answers(j).HTMLWithFullImagePaths
            ElseIf Not String.IsNullOrEmpty(question.Answers(j).Text) Then
                answerText = Web.HttpUtility.HtmlEncode(question.Answers(j).Text)
            Else
                answerText = TTSessionLibrary.MultiChoiceQuestion.EmptyAnswerText
            End If

            _htmlString?.Append("<td class='correctAnswer' style='width: 20px;'>" & answerLetter & "</td>")

            _htmlString?.Append("<td style='padding-bottom: 6px; ")
            _htmlString?.Append("font-size: " & _session.BaseSession.Template.AnswerFontSize & "px; ")
            _htmlString?.Append("font-family: " & _session.BaseSession.Template.AnswerFont & ";")
            _htmlString?.Append("'>" & bullet & ". </td>")

            _htmlString?.Append("<td style='padding-bottom: 6px;")
            ' Only true/false answer text gets the template answer font inline. Other answer HTML
            ' keeps its own formatting and otherwise falls back to the answersTable class style.
            If question.MultichoiceBase.TrueFalse = True Then
                _htmlString?.Append(" font-size: " & _session.BaseSession.Template.AnswerFontSize & "px; ")
                _htmlString?.Append("font-family: " & _session.BaseSession.Template.AnswerFont & ";")
            End If
            _htmlString?.Append("'>" & answerText & "</td>")
            _htmlString?.Append("</tr>")
        Next
        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
    End Sub

    Private Sub AddMatches(ByVal question As TTSessionLibrary.MatchingQuestion)
        Dim answerText As String = Nothing
        _htmlString?.Append("<div style='float: left; width: 300px;'>")
        _htmlString?.Append("<table class='answersTable' style='float: left; padding-right: 10px; page-break-inside: avoid;'>")
        ' Match items follow the same order: HTML, then encoded text, then the question's
        ' empty-match placeholder, each labelled by GetMatchBullet.
        For i As Integer = 0 To question.MatchCount - 1
            If Not String.IsNullOrEmpty(question.Match(i).HTML) Then
                answerText = question.Match(i).HTMLWithFullImagePaths
            ElseIf Not String.IsNullOrEmpty(question.Match(i).Text) Then
                answerText = Web.HttpUtility.HtmlEncode(question.Match(i).Text)
            Else
                answerText = question.EmptyMatchText
            End If
            _htmlString?.Append("<tr>")
            _htmlString?.Append("<td style='padding-bottom: 6px; ")
            _htmlString?.Append("font-size: " & _session.BaseSession.Template.AnswerFontSize & "px; ")
            _htmlString?.Append("font-family: " & _session.BaseSession.Template.AnswerFont & ";")
            _htmlString?.Append("'>" & question.GetMatchBullet(i) & ". </td>")
            _htmlString?.Append("<td style='padding-bottom: 6px;'>" & answerText & "</td>")
            _htmlString?.Append("</tr>")
        Next
        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")
    End Sub

    Private Sub AddAcceptableValueAndRange(ByVal question As TTSessionLibrary.NumericResponseQuestion)
        Dim responseText As String = Nothing

        ' Each part is added only when the question defines it. If neither exists, responseText
        ' stays Nothing and the cell is empty.
        If HasAcceptableValue(question) Then responseText = DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.acceptableValue) & " " & question.AcceptableValue
        If HasRange(question) Then
            ' A <br> separates the two parts only when an acceptable value came first. For
            ' example, value 5 and range 4 to 6 give the value line, then "{4, 6}" for the range.
            If Not IsNothing(responseText) Then responseText &= "<br>" Else responseText = ""
            responseText &= DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.range) & " {" & question.MinimumValue & ", " & question.MaximumValue & "}"
        End If
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td>&nbsp;</td><td colspan='2' style='padding-top: 16px;'>")
        _htmlString?.Append("<table class='nonMultiChoiceAnswersTable'>")
        _htmlString?.Append("<tr><td style='padding-bottom: 6px;'>" & responseText & "</td></tr>")
        _htmlString?.Append("</table>")
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
    End Sub

    Private Sub AddKeywords(ByVal question As TTSessionLibrary.ShortAnswerQuestion)
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td>&nbsp;</td><td colspan='2' style='padding-top: 16px;'>")
        _htmlString?.Append("<table class='nonMultiChoiceAnswersTable'>")
        _htmlString?.Append("<tr><td style='padding-bottom: 6px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.keywords) & " ")
        ' Keywords are joined with "; " before encoding, so keyword text with markup characters is
        ' shown as literal text.
        _htmlString?.Append(HTMLEncode(Join(question.Keywords.ToArray(), "; ")))
        _htmlString?.Append("</td></tr>")
        _htmlString?.Append("</table>")
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
    End Sub

    Private Sub AddCorrectMatches(ByVal question As TTSessionLibrary.ITTMultiChoiceQuestion)
        Dim matchingQuestion As TTSessionLibrary.MatchingQuestion = CType(question.Base, TTSessionLibrary.MatchingQuestion)
        ' The array has one slot per match, in match order, so the joined result reads in the same
        ' order as the match column.
        Dim matches(matchingQuestion.MatchCount - 1) As String
        For i As Integer = 0 To matchingQuestion.MatchCount - 1
            For j As Integer = 0 To question.AnswerCount - 1
                ' The answer is found by object identity (Is), not by comparing text, so two
                ' answers with the same text cannot be confused.
                If question.Answers(j) Is matchingQuestion.Match(i).Answer Then
                    ' The bullet for answer j is stored. If no answer is the same object, the slot
                    ' stays Nothing and shows as an empty entry between commas.
                    matches(i) = CType(matchingQuestion, TTSessionLibrary.MultiChoiceQuestion).GetBullet(j)
                    Exit For
                End If
            Next
        Next

        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td>&nbsp;</td><td colspan='2' style='padding-top: 16px;'>")
        _htmlString?.Append("<table class='nonMultiChoiceAnswersTable'>")
        _htmlString?.Append("<tr><td style='padding-bottom: 6px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.correctMatches) & " ")
        _htmlString?.Append(Join(matches, ", "))
        _htmlString?.Append("</td></tr>")
        _htmlString?.Append("</table>")
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
    End Sub
    'Adds standards to the input question
    Private Sub AddStandards(ByVal question As TTSessionLibrary.ITTQuestion)
        ' The order of this list sets the order of the standards lines. Each source name must
        ' equal the Source values stored on the standards to match.
        Dim sList As New List(Of String)(New String() {"difficulty", "reference", "learningobjective", "nationalstandard", "statestandard", "localstandard", "topic", "keywords", "miscellaneous", "notes", "otherstandards"})
        Dim sHTML As String = correctAnswer(question)
        For Each s As TTSessionLibrary.TTStandard In question.Base.Standards.Where(Function(r) r.Source = "otherstandards")
            Dim ptsValue As Integer
            ' Only "otherstandards" entries whose text parses as a whole number produce a "PTS:"
            ' line. Other text in that source is listed again later by addStandardBySource.
            If Integer.TryParse(s.Text, ptsValue) Then
                sHTML &= String.Format("<div>PTS: {0}</div>", ptsValue)
            End If
        Next
        For Each source As String In sList
            sHTML &= addStandardBySource(source, question.Base)
        Next
        ' The null-conditional calls give Nothing when the narrative list is missing or has no
        ' matching GUID, so the "NAR:" line is left out in those cases.
        Dim narrativeTitle As String = question.Parent.Narratives?.Find(Function(s) s.GUID = question.NarrativeGUID)?.title
        sHTML += IIf(narrativeTitle IsNot Nothing, String.Format("<div>NAR: {0}</div>", narrativeTitle), "")
        _htmlString?.Append("<tr><td>&nbsp;</td><td style='padding-bottom: 4px; font-style: italic;' id='StandardsPrint'>" & sHTML & "</td></tr>")
    End Sub

    'Builds the answers in a string for one question.
    Private Function correctAnswer(ByVal question As TTSessionLibrary.ITTQuestion) As String
        Dim ansHTML As String
        ' Only questions that are MultiChoiceQuestion instances get an "ANS:" line; every other
        ' type returns an empty string.
        If TypeOf question Is TTSessionLibrary.MultiChoiceQuestion Then
            Dim q As TTSessionLibrary.MultiChoiceQuestion = CType(question, TTSessionLibrary.MultiChoiceQuestion)
            Dim curLetterIndex As Integer = 0
            Dim correctList As String = String.Empty
            For Each q_ans As TTSessionLibrary.TTAnswer In q.Answers
                If q_ans.IsCorrect Then
                    ' Correct answers are listed by bullet, joined with ", ". For example, if
                    ' answers 1 and 3 (zero-based) are correct, the result is the bullet for index
                    ' 1, then ", ", then the bullet for index 3.
                    correctList = IIf(correctList <> String.Empty, correctList + String.Format(", {0}", q.GetBullet(curLetterIndex)), q.GetBullet(curLetterIndex))
                End If
                ' The index advances for every answer, correct or not, so each bullet matches the
                ' answer's position.
                curLetterIndex += 1
            Next
            ansHTML = String.Format("<div>ANS: {0}</div>", correctList)
        Else
            ansHTML = String.Empty
        End If
        Return ansHTML
    End Function
    'Builds the standards of one source in a string for one question.
    'Or an empty string if there are no standards entered for that source.
    'after source is <some val>: use if not empty, combine if multiple exists, nothing if no values in that source
    Public Function addStandardBySource(ByVal source As String, ByVal q As TTSessionLibrary.TTQuestion) As String
        Dim stateStandardHTML As String = String.Empty
        ' A source with no standards returns an empty string at once, so the closing </div> at the
        ' end is never written without an opening tag.
        If (q.Standards.Where(Function(s) s.Source = source).Count() = 0) Then
            Return stateStandardHTML
        End If
        For Each stand As TTSessionLibrary.TTStandard In q.Standards.Where(Function(s) s.Source = source)
            ' The header is the first three letters of the source, uppercased (for example "topic"
            ' gives "TOP" and "reference" gives "REF"), except learning objectives, which use
            ' "OBJ".
            Dim localheader As String = IIf(source <> "learningobjective", stand.Source.Substring(0, 3).ToUpper(), "OBJ")
            Dim sourceText As String = stand.Text
            ' State standards are kept only when their state equals the user's state in
            ' g_oSettings. Each kept one gets its own closed div with the state shown.
            If source = "statestandard" And stand.State <> g_oSettings.UserState Then
                Continue For
            ElseIf source = "statestandard" Then
                stateStandardHTML &= String.Format("<div>{0}: {1}: {2}</div>", localheader, stand.State, sourceText)
            Else
                ' For other sources, the first entry opens a div with the header, and later
                ' entries are added with " | ". For example, two topics A and B give "<div>TOP: A
                ' | B</div>".
                If Not stateStandardHTML.Contains(localheader) Then
                    stateStandardHTML &= String.Format("<div>{0}: {1}", localheader, sourceText)
                Else
                    stateStandardHTML &= String.Format(" | {0}", sourceText)
                End If
            End If
        Next
        ' Non-state sources leave their single div open inside the loop, so it is closed here
        ' once.
        If source <> "statestandard" Then stateStandardHTML &= "</div>"
        Return stateStandardHTML
    End Function
    Protected Overrides Function InitializeExportData() As TTJavaLibrary.TTBaseReportExportData
        ' This report returns Nothing here, so it supplies no export data object.
        Return Nothing
    End Function
End Class
