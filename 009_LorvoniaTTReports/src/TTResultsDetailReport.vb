' Renders a session's results-detail report as HTML tables and fills a TTResultsDetailExportData
' object with the same facts at the same time. DisplayReport picks the participant list and splits
' the questions into sets. Each set gets a table with a header row, an answer-key row, one row per
' participant and an averages row; AdjustSet moves the shared _setStart/_setEnd range forward
' between sets. The first set (start 0) creates the export lists and records, and later sets look
' them up and append to them, so sets must run in order. The _current* fields point at the export
' record being filled. Every HTML append uses ?., so with no HTML buffer only the export data is
' built.
Imports System.Collections.Generic
Imports System.Web
Imports System.Windows.Forms
Imports Turning.TTJavaLibrary
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports Lorvonia.TTReports.My.Resources

Public Class TTResultsDetailReport
	Inherits TTBaseSessionReport

	''' <summary>
	''' Stored in ParticipantInfoType; the participant columns actually written come from the
	''' ParticipantInfo headers.
	''' </summary>
	Public Enum ParticipantInformationType
		NAME
		USER_ID
		DEVICE_ID
	End Enum
	''' <summary>
	''' Chooses what each question cell shows and which label the answer-key row carries; NONE drops
	''' the question columns entirely.
	''' </summary>
	Public Enum QuestionResultType
		NONE 'Don't show the question results
		ANSWERS 'The letter answers
		SCORES 'The actual questions scores
		ANSWERS_TEXT 'The answer text
		''' <summary>
		''' Alias with the same underlying value as SCORES, so every SCORES check also matches it.
		''' </summary>
		number = SCORES
	End Enum

	''' <summary>
	''' A header with this Name is treated specially: its column shows the localized device-ID label
	''' and the participant's AssignedDeviceID instead of a header lookup.
	''' </summary>
	Private Const DEVICE_ID_HEADER_NAME As String = "deviceid"
	Private Const DEVICE_ID_HEADER_KEY As String = "deviceId"
	Private Const USER_ID_HEADER_KEY As String = "userId"
	Private Const FIRST_NAME_HEADER_KEY As String = "firstName"
	Private Const LAST_NAME_HEADER_KEY As String = "lastName"
	Private Const VOTING_WEIGHT_HEADER_KEY As String = "votingWeight"
	Private Const ACTIVE_LICENSE_KEY As String = "activeLicense"
	Private Const EMAIL_KEY As String = "email"

	''' <summary>
	''' Each display flag adds a header, an answer-key cell, a participant cell and an averages cell
	''' together, so the stat columns stay aligned across rows.
	''' </summary>
	Private _participantInfoType As ParticipantInformationType = ParticipantInformationType.NAME
	Private _activeParticipantsOnly As Boolean = False
	Private _questionResultType As QuestionResultType = QuestionResultType.NONE
	Private _displayTotalPoints As Boolean = False
	Private _displayParticipationPoints As Boolean = False
	Private _displayScore As Boolean = False
	Private _displayBenchmark As Boolean = False
	Private _displayPerformanceScale As Boolean = False
	Private _displayFullResponse As Boolean = False
	''' <summary>
	''' When set, this list replaces the session's participant lists as the source of rows;
	''' RunPageLessExport clears it for one run.
	''' </summary>
	Protected _pagedParticipants As IEnumerable(Of TTParticipant) = Nothing

	''' <summary>
	''' When true, questions are split into sets of 12 and the stat columns move to a separate table
	''' after all sets.
	''' </summary>
	Private _divideQuestions As Boolean = False

	''' <summary>
	''' -1 is the reset state; AdjustSet needs _setEnd to be -1 before set 0 so the first set starts
	''' at question 0.
	''' </summary>
	Private _setSize As Integer = -1
	Private _setCount As Integer = -1
	Private _setStart As Integer = -1
	Private _setEnd As Integer = -1

	Private _participants As List(Of TTParticipant)
	Private _course As TTCourse
	''' <summary>
	''' Running sums over participants, added in AddParticipantStats and divided in
	''' AddStatsAverages; each participant is added once per report because the stats run in only
	''' one place per mode.
	''' </summary>
	Private _totalTotalPoints As Double = 0
	Private _totalParticipationPoints As Double = 0
	''' <summary>
	''' Session total points; every division by it is guarded against zero and shows "-" instead.
	''' </summary>
	Private _maxPoints As Double = 0
	Private _participantInfo As New List(Of TTParticipantHeader)
	Private _exportData As TTResultsDetailExportData = Nothing
	''' <summary>
	''' Export records currently being filled, shared between the row writers and the
	''' GetCorrectAnswer/GetMaxPoints helpers.
	''' </summary>
	Private _currentParticipantData As ParticipantData = Nothing
	Private _currentQuestionData As QuestionData = Nothing
	Private _currentResponseData As ResponseData = Nothing

	''' <summary>
	''' Set when any listed participant is not viewable; it adds the asterisk footnote and changes
	''' the spacing between tables.
	''' </summary>
	Private _displayUnlicensedDescription As Boolean = False

	Public Property DivideQuestions() As Boolean
		Get
			Return _divideQuestions
		End Get
		Set(ByVal bDivideQuestions As Boolean)
			_divideQuestions = bDivideQuestions
		End Set
	End Property

	Public Property ParticipantInfoType() As ParticipantInformationType
		Get
			Return _participantInfoType
		End Get
		Set(ByVal nValue As ParticipantInformationType)
			_participantInfoType = nValue
		End Set
	End Property

	Public Property ActiveParticipantsOnly() As Boolean
		Get
			Return _activeParticipantsOnly
		End Get
		Set(ByVal bValue As Boolean)
			_activeParticipantsOnly = bValue
		End Set
	End Property

	Public Property DisplayQuestionResults() As QuestionResultType
		Get
			Return _questionResultType
		End Get
		Set(ByVal nValue As QuestionResultType)
			_questionResultType = nValue
		End Set
	End Property

	Public Property DisplayTotalPoints() As Boolean
		Get
			Return _displayTotalPoints
		End Get
		Set(ByVal bValue As Boolean)
			_displayTotalPoints = bValue
		End Set
	End Property

	Public Property DisplayScore() As Boolean
		Get
			Return _displayScore
		End Get
		Set(ByVal bValue As Boolean)
			_displayScore = bValue
		End Set
	End Property

	Public Property DisplayFullResponse() As Boolean
		Get
			Return _displayFullResponse
		End Get
		Set(ByVal bValue As Boolean)
			_displayFullResponse = bValue
		End Set
	End Property

	Public Property ParticipantInfo() As List(Of TTParticipantHeader)
		Get
			Return _participantInfo
		End Get
		Set(ByVal lstValue As List(Of TTParticipantHeader))
			_participantInfo = lstValue
		End Set
	End Property

	Public Property PagedParticipants() As IEnumerable(Of TTParticipant)
		Get
			Return _pagedParticipants
		End Get
		Set(ByVal value As IEnumerable(Of TTParticipant))
			_pagedParticipants = value
		End Set
	End Property

	''' <summary>
	''' Sets the localized title and the report type that the base class reports.
	''' </summary>
	Public Sub New()
		MyBase.New()
		_reportTitle = Localization.resultsDetail
		_reportType = ReportTypes.RESULTS_DETAIL
	End Sub

	Public Overrides Sub RunPageLessExport()
		' The paged list is cleared so DisplayReport falls back to the session lists during
		' InitiateReport, then restored; nothing runs when no paged list is set.
		If _pagedParticipants IsNot Nothing Then
			Dim participants As IEnumerable(Of TTParticipant) = _pagedParticipants
			_pagedParticipants = Nothing
			InitiateReport(Nothing, True, True)
			_pagedParticipants = participants
		End If
	End Sub

	Protected Overrides Sub AddCSS()
		' The base styles go first; these rules define the questionsTable, response and shaded
		' classes used by the markup below.
		MyBase.AddCSS()

		_htmlString?.Append("table.questionsTable {" & vbCrLf)
		_htmlString?.Append(vbTab & "border: 1px solid black;" & vbCrLf)
		_htmlString?.Append(vbTab & "border-collapse: collapse;" & vbCrLf)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbCrLf)
		_htmlString?.Append(vbTab & "font-family: Segoe UI;" & vbCrLf)
		_htmlString?.Append(vbTab & "font-size: 12px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.questionsTable th {" & vbCrLf)
		_htmlString?.Append(vbTab & "border: 1px solid black;" & vbCrLf)
		_htmlString?.Append(vbTab & "font-size: 12px;" & vbCrLf)
		_htmlString?.Append(vbTab & "font-weight: bold;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding: 10px;" & vbCrLf)
		_htmlString?.Append(vbTab & "text-align: center;" & vbCrLf)
		_htmlString?.Append(vbTab & "word-wrap: break-word;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.questionsTable td {" & vbCrLf)
		_htmlString?.Append(vbTab & "border: 1px solid black;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding: 10px;" & vbCrLf)
		_htmlString?.Append(vbTab & "text-align: left;" & vbCrLf)
		_htmlString?.Append(vbTab & "white-space: nowrap;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.questionsTable td.response {" & vbCrLf)
		_htmlString?.Append(vbTab & "border: 0px;" & vbCrLf)
		_htmlString?.Append(vbTab & "border-top: 1px solid black;" & vbCrLf)
		_htmlString?.Append(vbTab & "text-align: center;" & vbCrLf)
		_htmlString?.Append(vbTab & "font-size: 10px;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding: 1px;" & vbCrLf)
		_htmlString?.Append(vbTab & "word-wrap: break-word;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.questionsTable tr {" & vbCrLf)
		' Keeps a single table row from being split across printed pages.
		_htmlString?.Append(vbTab & "page-break-inside: avoid;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.questionsTable tr.shaded {" & vbCrLf)
		_htmlString?.Append(vbTab & "background-color: #ECECEC;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

	End Sub

	Protected Overrides Sub DisplayReport()
		' Anonymous sessions get only a message, written to both the HTML and the export data, and
		' no labels, options or tables.
		If _session.BaseSession.Anonymous Then
			_htmlString?.Append(Localization.anonymousSession)
			_exportData.emptyDataMessage = Localization.anonymousSession
			Exit Sub
		End If

		SetExportDataLabels()
		SetExportDataReportOptions()

		' Clears set bookkeeping and sums so a second run on the same instance starts from zero
		' and AdjustSet starts at question 0.
		Reset()

		If _courseInfo Is Nothing Then
			_course = Nothing
		Else
			_course = _courseInfo.OpenCourse
		End If
		' Precedence: a paged list wins, then all session participants, then only the active ones.
		If _pagedParticipants IsNot Nothing Then
			_participants = _pagedParticipants
		ElseIf _activeParticipantsOnly = False Then
			_participants = _session.Participants
		Else
			_participants = _session.ActiveParticipants
		End If

		_maxPoints = _session.BaseSession.TotalPoints

		' Example: 30 questions divided gives size 12 and Ceiling(30/12) = 3 sets; undivided, the
		' size is the question count, so there is one set.
		If _divideQuestions Then
			_setSize = 12
		Else
			_setSize = _session.QuestionCount
		End If
		_setCount = Math.Ceiling(_session.QuestionCount / _setSize)

		' Stops at the first non-viewable participant, since one is enough to need the footnote.
		For Each participant In _participants
			If participant.IsViewable = False Then
				_displayUnlicensedDescription = True
				Exit For
			End If
		Next

		For setNumber As Integer = 0 To _setCount - 1

			AdjustSet(setNumber)

			' Bottom padding and a line break are added only when there are several sets or no
			' footnote, so a single table followed by the footnote stays tight.
			AddQuestionsTable(_setCount > 1 OrElse Not _displayUnlicensedDescription)

			If _setCount > 1 OrElse Not _displayUnlicensedDescription Then
				_htmlString?.Append("<br/>")
			End If
		Next

		' The separate stats table is written after every set, so it sees the participant records
		' that set 0 created.
		If _divideQuestions Then
			_htmlString?.Append("<br/>")

			AddStats()
		End If

		If _displayUnlicensedDescription Then
			' Explains the asterisks shown in place of values for participants who are not
			' viewable.
			_htmlString?.Append("<div style=""float: left; width: 100%; padding-top: 10px; padding-bottom: 20px; font-style: italic; margin-top: 0;"">" & Localization.AsteriskDescription & "</div>")
		End If
	End Sub

	Private Sub SetExportDataLabels()
		' Fixed keys map to localized labels for whatever reads the export data.
		_exportData.labels.Add("totalPoints", Localization.totalPoints)
		_exportData.labels.Add("score", Localization.score)
		_exportData.labels.Add("answerKey", Localization.answerKey)
		_exportData.labels.Add("maxPoints", Localization.maxPoints)
		_exportData.labels.Add("participantListAverages", Localization.participantListAverages)
	End Sub

	Private Sub SetExportDataReportOptions()
		' The result type is stored by its name as a string; participant fields mirror the header
		' columns, using the header Name as the key in both branches.
		_exportData.options = New ResultsDetailOptionsData()
		_exportData.options.totalPoints = _displayTotalPoints
		_exportData.options.score = _displayScore

		Select Case _questionResultType
			Case QuestionResultType.NONE
				_exportData.options.questionResults = "NONE"
			Case QuestionResultType.ANSWERS
				_exportData.options.questionResults = "ANSWERS"
			Case QuestionResultType.ANSWERS_TEXT
				_exportData.options.questionResults = "ANSWERS_TEXT"
			Case QuestionResultType.SCORES
				_exportData.options.questionResults = "SCORES"
		End Select

		If _participantInfo.Count > 0 Then
			_exportData.options.participantFields = New List(Of ParticipantFieldData)
			For Each column In _participantInfo
				Dim field = New ParticipantFieldData()
				' Same device-ID rule as the HTML header: the localized label replaces the
				' header's display name.
				If column.Name = DEVICE_ID_HEADER_NAME Then
					field.text = Localization.deviceId
				Else
					field.text = column.DisplayName
				End If
				If column.Standard Then
					field.builtIn = column.Standard
					Dim txtData = column.Name.ToLower()
					field.key = column.Name
					field.builtIn = False
				Else
					field.key = column.Name
				End If
				_exportData.options.participantFields.Add(field)
			Next
		End If
	End Sub

	Private Sub Reset()
		' Only the totals and the footnote flag are reset here; the display options stay as set
		' through the properties.
		_setSize = -1
		_setCount = -1
		_setStart = -1
		_setEnd = -1

		_totalTotalPoints = 0
		_totalParticipationPoints = 0
		_displayUnlicensedDescription = False
	End Sub

	Private Sub AdjustSet(ByVal setNum As Integer)
		' Each set starts right after the previous end, so calls must go 0, 1, 2… in order. With
		' size 12 and 30 questions: 0–11, 12–23, then the last set is clamped to 24–29.
		_setStart = _setEnd + 1
		If setNum < _setCount - 1 Then
			_setEnd = _setStart + _setSize - 1
		Else
			_setEnd = _session.QuestionCount - 1
		End If
	End Sub

	Private Sub AddQuestionsTable(ByVal addBottomPadding As Boolean)
		' Outer div gives each set table its own full-width block; padding is chosen by
		' DisplayReport.
		If addBottomPadding Then
			_htmlString?.Append("<div style='float: left; width: 100%; padding-bottom: 26px;'>")
		Else
			_htmlString?.Append("<div style='float: left; width: 100%;'>")
		End If
		_htmlString?.Append("<table class='questionsTable'>")

		' Headers must run first because they create the question export records that the answer
		' key and averages look up by GUID.
		AddQuestionsTableHeaders()
		AddAnswerKey()

		' With no participants, no export participant list is created here and only the key and
		' averages rows are written.
		If _participants.Count > 0 Then
			' The list is made with the first set; later sets add their responses to the same
			' participant records.
			If _setStart = 0 Then _exportData.participants = New List(Of ParticipantData)
			For Each participant In _participants
				AddParticipantRecord(participant)
			Next
		End If

		AddAverages()

		_htmlString?.Append("</table>")
		_htmlString?.Append("</div>")
	End Sub

	Private Sub AddQuestionsTableHeaders()
		' Header row: participant columns, then one column per question in the current set, then
		' the stat columns when undivided.
		_htmlString?.Append("<tr style='background-color: #CCCCCC;'>")

		AddParticipantInfoHeaders()

		If _questionResultType <> QuestionResultType.NONE Then
			Dim bulletExtra As String
			If _displayFullResponse Then
				bulletExtra = " width: 100px;"
			Else
				bulletExtra = ""
			End If

			' These collections are made with the first set and each set adds its questions, as
			' with the participant list. When results are NONE they are never created, and the
			' answer key and averages also skip their question loops.
			If _setStart = 0 Then
				_exportData.questionsOrder = New List(Of String)
				_exportData.questions = New Dictionary(Of String, QuestionData)
			End If

			For questionNum As Integer = _setStart To _setEnd
				' Header text uses the 1-based question number, e.g. index 0 shows as question 1.
				Dim bulletLabel As String = DisplayString(Localization.QuestionHeader_ResultsDetail, CStr(questionNum + 1))
				_htmlString?.Append("<th style='font-size: 10px;" & bulletExtra & "'>" & bulletLabel & "</th>")

				Dim question = _session.Question(questionNum)
				' The same GUID string is used for questionsOrder, the questions dictionary and
				' each ResponseData.questionId.
				Dim key As String = ShowGUID(question.Base.GUID)
				_exportData.questionsOrder.Add(key)

				Dim questionData = New QuestionData()
				questionData.questionType = TTBaseReportExportData.getQuestionType(question)
				questionData.questionText = New BulletedLabel()
				questionData.questionText.bullet = (questionNum + 1) & Localization.bulletPunctuation
				questionData.questionText.text = bulletLabel
				questionData.maxPoints = _session.Question(questionNum).Base.MaxPoints
				_exportData.questions.Add(key, questionData)
			Next
		End If

		' Stat headers here must match the order used by AddStatsAnswerKey, AddParticipantStats
		' and AddStatsAverages.
		If _divideQuestions = False Then
			AddStatsHeaders()
		End If

		_htmlString?.Append("</tr>")
	End Sub

	Private Sub AddParticipantInfoHeaders()
		' Custom display names are HTML-encoded; with no headers, one empty column is written so
		' every colspan of 1 lines up.
		If _participantInfo.Count > 0 Then
			For Each column In _participantInfo
				_htmlString?.Append("<th style='text-align: left;'>")
				If column.Name <> DEVICE_ID_HEADER_NAME Then
					_htmlString?.Append(HttpUtility.HtmlEncode(column.DisplayName))
				Else
					_htmlString?.Append(Localization.deviceId)
				End If
				_htmlString?.Append("</th>")
			Next
		Else
			_htmlString?.Append("<th style='text-align: left;'></th>")
		End If
	End Sub 'AddParticipantInfoHeaders

	Private Sub AddStatsHeaders()
		' Column order is fixed: total points, participation points, score, benchmark, performance
		' scale.
		If _displayTotalPoints Then
			_htmlString?.Append("<th style='width: 90px;'>" & Localization.totalPoints & "</th>")
		End If
		If _displayParticipationPoints Then
			_htmlString?.Append("<th style='width: 90px;'>" & Localization.ParticipationPoints & "</th>")
		End If
		If _displayScore Then
			_htmlString?.Append("<th style='width: 90px;'>" & Localization.score & "</th>")
		End If
		If _displayBenchmark Then
			_htmlString?.Append("<th style='width: 90px;'>" & Localization.Benchmark & "</th>")
		End If
		If _displayPerformanceScale Then
			_htmlString?.Append("<th style='width: 90px;'>" & Localization.PerformanceScale & "</th>")
		End If
	End Sub

	Private Sub AddAnswerKey()
		' The label cell spans all participant columns (at least one). It reads answer key for
		' ANSWERS/ANSWERS_TEXT, max points for SCORES, and is blank for NONE.
		_htmlString?.Append("<tr class='shaded'>")

		Dim participantColSpan As Integer = 1
		If _participantInfo.Count > 0 Then
			participantColSpan = _participantInfo.Count
		End If
		_htmlString?.Append("<td style='font-weight: bold;' colspan='" & participantColSpan & "'>")
		If _questionResultType = QuestionResultType.ANSWERS OrElse _questionResultType = QuestionResultType.ANSWERS_TEXT Then
			_htmlString?.Append(Localization.answerKey)
		ElseIf _questionResultType = QuestionResultType.SCORES Then
			_htmlString?.Append(Localization.maxPoints)
		End If
		_htmlString?.Append("</td>")

		If _questionResultType <> QuestionResultType.NONE Then
			Dim bulletExtra As String
			If _displayFullResponse Then
				bulletExtra = " style='width: 100px;'"
			Else
				bulletExtra = ""
			End If

			For questionIndex As Integer = _setStart To _setEnd

				Dim question = _session.Question(questionIndex)
				_htmlString?.Append("<td class='response'" & bulletExtra & ">")

				' The helpers fill the question's export record with full values before the
				' display text is shortened, so export data is never truncated.
				If _questionResultType = QuestionResultType.ANSWERS OrElse _questionResultType = QuestionResultType.ANSWERS_TEXT Then
					Dim correctAnswerText As String = Nothing
					correctAnswerText = GetCorrectAnswer(question)
					' Encoding runs before the line-break swap so the inserted <br /> tags are not
					' escaped.
					correctAnswerText = HttpUtility.HtmlEncode(correctAnswerText).Replace(vbCrLf, "<br />")
					_htmlString?.Append(correctAnswerText)
				Else
					_htmlString?.Append(GetMaxPoints(question))
				End If

				_htmlString?.Append("</td>")
			Next
		End If

		If _divideQuestions = False Then
			AddStatsAnswerKey()
		End If

		_htmlString?.Append("</tr>")
	End Sub
	Private Sub AddStatsAnswerKey()
		' Reference values for the best possible row: session max points, participation points,
		' 100% when max points is non-zero, the course benchmark and the performance at 100.
		If _displayTotalPoints Then
			_htmlString?.Append("<td>")
			_htmlString?.Append(Math.Round(_maxPoints, 4))
			_htmlString?.Append("</td>")
			_exportData.totalPoints = _maxPoints
		End If
		If _displayParticipationPoints Then
			_htmlString?.Append("<td>")
			_htmlString?.Append(_session.BaseSession.ParticipationPoints)
			_htmlString?.Append("</td>")
		End If
		If _displayScore Then
			If (_maxPoints <> 0) Then
				' A perfect score is shown as 100% because the answer key earns every point.
				_htmlString?.Append("<td>" & FormatPercent(1) & "</td>")
				_exportData.score = 1
			Else
				_htmlString?.Append("<td>-</td>")
			End If
		End If
		If _displayBenchmark Then
			Dim benchmarkText As String
			If Not IsNothing(_course) Then
				benchmarkText = DisplayString(Localization.XPercent, Format(_course.Benchmark, DOUBLE_FORMAT_TWO_DECIMALS))
			Else
				benchmarkText = "-"
			End If
			_htmlString?.Append("<td>" & benchmarkText & "</td>")
		End If

		If _displayPerformanceScale Then
			Dim performanceText As String
			If Not IsNothing(_course) Then
				performanceText = _course.GetPerformance(100.0)
			Else
				performanceText = "-"
			End If
			_htmlString?.Append("<td>" & performanceText & "</td>")
		End If
	End Sub
	Private Function GetCorrectAnswer(ByVal question As ITTQuestion) As String
		' Multiple response, multiple choice and matching go through the interface overload; short
		' answer and numeric use their concrete base types; any other type shows "-".
		Dim correctAnswer As String
		If question.TPQuestionType = TTQuestionType.QUESTION_MULTIPLE_RESPONSE OrElse question.TPQuestionType = TTQuestionType.QUESTION_MULTIPLE_CHOICE OrElse question.TPQuestionType = TTQuestionType.QUESTION_MATCHING Then
			correctAnswer = GetCorrectAnswer(DirectCast(question, ITTMultiChoiceQuestion))
		ElseIf question.TPQuestionType = TTQuestionType.QUESTION_SHORTANSWER Then
			correctAnswer = GetCorrectAnswer(DirectCast(question.Base, ShortAnswerQuestion))
		ElseIf question.TPQuestionType = TTQuestionType.QUESTION_NUMERIC Then
			correctAnswer = GetCorrectAnswer(DirectCast(question.Base, NumericResponseQuestion))
		Else
			correctAnswer = ""
		End If

		' Compact mode keeps the first 3 characters: "B, D" becomes "B, " and "5, {4, 6}" becomes
		' "5, ".
		If Not _displayFullResponse Then
			If correctAnswer.Length > 3 Then
				correctAnswer = correctAnswer.Substring(0, 3)
			End If
		End If
		If String.IsNullOrEmpty(correctAnswer) Then
			correctAnswer = "-"
		End If

		Return correctAnswer
	End Function

	Private Function GetMaxPoints(ByVal question As ITTQuestion) As Object
		' The full Double goes into the export data, while the text is cut to 3 characters unless
		' expanded, e.g. 12.5 shows as "12.".
		Dim maxPoints As Double = question.Base.MaxPoints
		Dim path As String = question.Base.MaxPoints
		If Not _displayFullResponse Then
			If path.Length > 3 Then
				path = path.Substring(0, 3)
			End If
		End If
		If String.IsNullOrEmpty(path) Then
			path = "-"
		End If

		_currentQuestionData = _exportData.questions.Item(ShowGUID(question.Base.GUID))
		_currentQuestionData.maxPoints = maxPoints

		Return path
	End Function

	Private Function GetCorrectAnswer(ByVal question As ITTMultiChoiceQuestion) As String
		' Non-matching questions record every choice (bullet, text, correct flag) and collect the
		' correct bullets, or the texts in ANSWERS_TEXT mode. Matching questions collect the
		' answer bullet of each match in order.
		Dim correctAnswerBullets As New List(Of String)
		Dim answer As TTAnswer
		Dim correctAnswer As String
		Dim bullet As String

		_currentQuestionData = _exportData.questions.Item(ShowGUID(DirectCast(question, ITTQuestion).Base.GUID))
		If DirectCast(question, ITTQuestion).TPQuestionType <> TTQuestionType.QUESTION_MATCHING Then
			_currentQuestionData.answerChoices = New List(Of AnswerChoiceData)
			For answerIndex As Integer = 0 To question.AnswerCount - 1
				answer = question.Answers(answerIndex)
				bullet = CType(DirectCast(question, ITTQuestion).Base, MultiChoiceQuestion).GetBullet(answerIndex)
				If answer.IsCorrect Then
					If _questionResultType = QuestionResultType.ANSWERS_TEXT Then
						correctAnswerBullets.Add(answer.Text)
					Else
						correctAnswerBullets.Add(bullet)
					End If
				End If
				Dim choice = New AnswerChoiceData()
				choice.bullet = bullet
				choice.text = answer.Text
				choice.correctValue = TTBaseReportExportData.getCorrectValue(answer.ValueType)
				_currentQuestionData.answerChoices.Add(choice)
			Next
		Else
			Dim matchQuestion As MatchingQuestion = CType(CType(question, ITTQuestion).Base, MatchingQuestion)
			_currentQuestionData.correctMatches = New List(Of BulletedLabel)
			For matchIndex As Integer = 0 To matchQuestion.MatchCount - 1
				bullet = question.GetBullet(matchQuestion.Match(matchIndex).Answer)
				correctAnswerBullets.Add(bullet)
				Dim match = New BulletedLabel()
				match.bullet = bullet
				_currentQuestionData.correctMatches.Add(match)
			Next
		End If

		' Texts are joined with "; " and bullets with ", ". Example: choices A–D with B and D
		' correct gives "B, D" in ANSWERS mode.
		If correctAnswerBullets.Count > 0 Then
			If _questionResultType = QuestionResultType.ANSWERS_TEXT Then
				correctAnswer = Join(correctAnswerBullets.ToArray, "; ")
			Else
				correctAnswer = Join(correctAnswerBullets.ToArray, ", ")
			End If
		Else
			correctAnswer = ""
		End If

		Return correctAnswer
	End Function

	Private Function GetCorrectAnswer(ByVal question As ShortAnswerQuestion) As String
		Dim correctAnswer As String
		' Keywords are joined with ", " for display; the export keyword list is written only when
		' there is at least one keyword.
		If question.KeywordCount > 0 Then
			_currentQuestionData = _exportData.questions.Item(ShowGUID(question.GUID))
			_currentQuestionData.keywords = New List(Of String)
			_currentQuestionData.keywords.AddRange(question.Keywords)
			correctAnswer = Join(question.Keywords.ToArray, ", ")
		Else
			correctAnswer = ""
		End If
		Return correctAnswer
	End Function

	Private Function GetCorrectAnswer(ByVal question As NumericResponseQuestion) As String
		' Example, if both checks pass with value 5, range 4 to 6 and type
		' AcceptableValueTolerance: "5, {4, 6}". The ", " separator depends only on the value
		' type.
		Dim correctAnswer As New System.Text.StringBuilder("")
		_currentQuestionData = _exportData.questions.Item(ShowGUID(question.GUID))

		If HasAcceptableValue(question) Then
			correctAnswer.Append(question.AcceptableValue)
			_currentQuestionData.numericResponseValues = New NumericResponseValuesData()
			_currentQuestionData.numericResponseValues.acceptableValue = question.AcceptableValue
		End If

		If question.NumericValueType = NumericResponseValueType.AcceptableValueTolerance Then
			correctAnswer.Append(", ")
		End If

		If HasRange(question) Then
			correctAnswer.Append("{" & question.MinimumValue & ", " & question.MaximumValue & "}")
			' Created lazily so a range-only question still gets an export record.
			If IsNothing(_currentQuestionData.numericResponseValues) Then _currentQuestionData.numericResponseValues = New NumericResponseValuesData()
			_currentQuestionData.numericResponseValues.minValue = question.MinimumValue
			_currentQuestionData.numericResponseValues.maxValue = question.MaximumValue
		End If

		Return correctAnswer.ToString()
	End Function


	'''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' Participant record functions
	'''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Private Sub AddParticipantRecord(ByVal participant As TTParticipant)
		' Writes one participant row for the current set: info cells, one result cell per
		' question, then stats when undivided.
		_htmlString?.Append("<tr>")

		' Set 0 creates the participant's record. Later sets find it by position with IndexOf, so
		' the list order must not change between sets, and a repeated entry resolves to its first
		' record.
		If _setStart = 0 Then
			_currentParticipantData = New ParticipantData()
			_exportData.participants.Add(_currentParticipantData)
		Else
			_currentParticipantData = _exportData.participants(_participants.IndexOf(participant))
		End If
		AddParticipantInfo(participant)

		If _questionResultType <> QuestionResultType.NONE Then
			' The responses list is made once and later sets append to it, keeping the responses
			' in question order across sets.
			If _setStart = 0 Then _currentParticipantData.responses = New List(Of ResponseData)
			' Responses are looked up by the question's Key; AddQuestionResult treats a Nothing
			' response as unanswered.
			For questionIndex As Integer = _setStart To _setEnd

				' Add response records for every provided question
				AddQuestionResult(participant.Responses.Item(_session.Question(questionIndex).Key), _session.Question(questionIndex), participant.IsViewable)
			Next
		End If

		' When questions are divided, AddStats writes these cells once in its own table instead.
		If _divideQuestions = False Then
			AddParticipantStats(participant)
		End If

		_htmlString?.Append("</tr>")
	End Sub

	Private Sub AddParticipantInfo(ByVal participant As TTParticipant)
		' Width is 200px for zero or one info column and 100px when there are two or more.
		Dim columnWidth As Integer = 100
		If _participantInfo.Count < 2 Then
			columnWidth = 200
		End If

		If _participantInfo.Count > 0 Then
			For Each column In _participantInfo
				_htmlString?.Append("<td style='width: " & columnWidth & "px; word-wrap: break-word;'>")
				' Check and add the device ID if it's an option
				Dim data As String
				If column.Name <> DEVICE_ID_HEADER_NAME Then
					' Header values come from the participant by header Name; the device-ID column
					' uses the assigned device instead.
					data = participant.Header(column.Name)
				Else
					data = participant.AssignedDeviceID
				End If
				_htmlString?.Append(HttpUtility.HtmlEncode(data))

				' Only non-empty values reach the export; the key is overwritten rather than added
				' because later sets fill the same record again.
				If Not String.IsNullOrEmpty(data) Then
					If IsNothing(_currentParticipantData.customFields) Then
						_currentParticipantData.customFields = New Dictionary(Of String, String)
					End If
					If _currentParticipantData.customFields.ContainsKey(column.Name) Then
						_currentParticipantData.customFields.Item(column.Name) = data
					Else
						_currentParticipantData.customFields.Add(column.Name, data)
					End If
				End If
				_htmlString?.Append("</td>")
			Next
		Else
			_htmlString?.Append("<td style='width: " & columnWidth & "px;'>")
		End If
	End Sub

	Private Sub AddParticipantStats(ByVal participant As TTParticipant)
		' Sums are added for every participant, viewable or not and whatever columns are shown, so
		' the averages cover the whole list; hidden participants show an asterisk and are not
		' saved to the export.
		Dim participantPercentage As Double

		If _displayTotalPoints Then
			Dim totalPoints As Double = participant.TotalPoints
			If participant.IsViewable Then
				_currentParticipantData.totalPoints = totalPoints
			End If
			_htmlString?.Append("<td>")
			If participant.IsViewable Then
				_htmlString?.Append(Math.Round(totalPoints, 4))
			Else
				_htmlString?.Append(Localization.Asterisk)
			End If
			_htmlString?.Append("</td>")
		End If

		_totalTotalPoints += participant.TotalPoints
		If _displayParticipationPoints Then
			_htmlString?.Append("<td>")
			If participant.IsViewable Then
				_htmlString?.Append(Math.Round(participant.ParticipationPoints, 4))
			Else
				_htmlString?.Append(Localization.Asterisk)
			End If
			_htmlString?.Append("</td>")
		End If

		_totalParticipationPoints += participant.ParticipationPoints

		participantPercentage = 0
		' Example: 18 points out of 24 gives 0.75, used for the score, for the benchmark (75 minus
		' the course benchmark) and as 75 on the performance scale.
		If _maxPoints <> 0 Then
			participantPercentage = participant.TotalPoints / _maxPoints
		End If

		Dim score As String
		If _displayScore Then
			If _maxPoints <> 0 Then
				Dim percentage As Double = participant.TotalPoints / _maxPoints
				' Save participant score
				If participant.IsViewable Then
					_currentParticipantData.score = percentage
				End If

				score = FormatPercent(percentage)
				If Not participant.IsViewable Then
					score = Localization.Asterisk
				End If
			Else
				score = "-"
			End If

			_htmlString?.Append("<td>")
			_htmlString?.Append(score)
			_htmlString?.Append("</td>")
		End If

		If _displayBenchmark Then
			Dim benchmark As String
			If Not IsNothing(_course) Then
				' The benchmark is computed even for hidden participants and then replaced by the
				' asterisk.
				benchmark = CalculateBenchmark(participantPercentage)
				If Not participant.IsViewable Then
					benchmark = Localization.Asterisk
				End If
			Else
				benchmark = "-"
			End If
			_htmlString?.Append("<td>" & benchmark & "</td>")
		End If

		If _displayPerformanceScale Then
			Dim performance As String
			If Not IsNothing(_course) Then
				performance = _course.GetPerformance(participantPercentage * 100)
				If Not participant.IsViewable Then
					performance = Localization.Asterisk
				End If
			Else
				performance = "-"
			End If
			_htmlString?.Append("<td>" & performance & "</td>")
		End If
	End Sub

	Private Sub AddQuestionResult(ByVal response As TTResponse, ByVal question As ITTQuestion, ByVal participantIsViewable As Boolean)
		' A ResponseData is always added, even with no response, so every participant has one
		' entry per question in order.
		Dim responseText As String = ""
		Dim style As String = ""
		_currentResponseData = New ResponseData()
		_currentResponseData.questionId = ShowGUID(question.Base.GUID)
		_currentParticipantData.responses.Add(_currentResponseData)

		If Not IsNothing(response) Then
			' Correct/incorrect shading appears only for viewable participants, and hidden
			' participants export the NONE value.
			If participantIsViewable Then
				If response.State = TTValueType.CORRECT Then
					style = "correctAnswerShaded"
				ElseIf response.State = TTValueType.INCORRECT Then
					style = "incorrectAnswerShaded"
				End If
			End If

			If participantIsViewable Then
				_currentResponseData.correctValue = TTBaseReportExportData.getCorrectValue(response.State)
			Else
				_currentResponseData.correctValue = TTBaseReportExportData.getCorrectValue(TTValueType.NONE)
			End If

			If _questionResultType = QuestionResultType.ANSWERS OrElse
				 _questionResultType = QuestionResultType.ANSWERS_TEXT Then
				' Essay and matching-multiple/one-star responses show fixed labels; other types
				' join the response answers, with ", " in ANSWERS mode and "; " in text mode. The
				' version flag is read from the session's first question for every cell.
				Select Case response.Question.TPQuestionType
					Case TTQuestionType.QUESTION_ESSAY
						responseText = Localization.ESSAY_CAP
					Case TTQuestionType.QUESTION_MATCHINGMULTIPLE, TTQuestionType.QUESTION_ONESTAR
						responseText = Localization.MTM_inResultDetail
					Case Else
						If _questionResultType = QuestionResultType.ANSWERS Then
							responseText = Join(response.Answers(_session.Question(0).IsVersion, False, True, True), ", ")
						Else
							responseText = Join(response.Answers(_session.Question(0).IsVersion, False, False, False), "; ")
						End If
				End Select

				If participantIsViewable = True Then
					' Export detail depends on type: chosen choices (text or bullet), the
					' answer-change history, or the report response otherwise.
					Select Case response.Question.TPQuestionType
						Case TTQuestionType.QUESTION_MULTIPLE_RESPONSE, TTQuestionType.QUESTION_MULTIPLE_CHOICE, TTQuestionType.QUESTION_MATCHING, TTQuestionType.QUESTION_YESNO
							Dim answers As List(Of TTAnswer) = response.MultiChoiceAnswers
							_currentResponseData.multipleChoiceResponseValue = New List(Of AnswerChoiceData)
							For Each answer In answers
								Dim choice = New AnswerChoiceData()
								If _questionResultType = QuestionResultType.ANSWERS_TEXT Then
									choice.text = answer.Text
								Else
									choice.bullet = DirectCast(question, ITTMultiChoiceQuestion).GetBullet((answer))
								End If
								_currentResponseData.multipleChoiceResponseValue.Add(choice)
							Next
						Case TTQuestionType.QUESTION_MATCHINGMULTIPLE, TTQuestionType.QUESTION_ONESTAR
							Dim answerChanges As String() = CType(response, M2MResponse).AnswerChanges
							If answerChanges.Length > 0 Then
								_currentResponseData.responseHistory = New List(Of String)
								_currentResponseData.responseHistory.AddRange(answerChanges)
							End If
						Case Else
							_currentResponseData.responseValue = response.ReportResponse
					End Select
				End If
			ElseIf _questionResultType = QuestionResultType.SCORES Then
				' Points are rounded to 4 decimals and shown as text; e.g. 1.66666 becomes 1.6667,
				' then "1.6" in compact mode.
				responseText = Math.Round(response.Points, 4)
				If participantIsViewable Then
					_currentResponseData.pointsReceived = response.Points
				End If
			End If

			If Not _displayFullResponse AndAlso Not IsNothing(responseText) Then
				If responseText.Length > 3 Then
					responseText = responseText.Substring(0, 3)
				End If
			End If
			' The asterisk replaces any text, so hidden participants never show response content.
			If participantIsViewable = False Then
				responseText = Localization.Asterisk
			End If
		Else
			_currentResponseData.correctValue = TTBaseReportExportData.getCorrectValue(TTValueType.NONE)
		End If

		' Empty text shows "-" for viewable participants; otherwise the text is encoded and line
		' breaks become <br />.
		If String.IsNullOrEmpty(responseText) Then
			If participantIsViewable Then
				responseText = "-"
			Else
				responseText = Localization.Asterisk
			End If
		Else
			responseText = HttpUtility.HtmlEncode(responseText)
			responseText = responseText.Replace(vbCrLf, "<br />")
		End If

		Dim bulletExtra As String
		If _displayFullResponse Then
			bulletExtra = ""
		Else
			bulletExtra = ""
		End If

		_htmlString?.Append("<td class='response'>")
		_htmlString?.Append("<center>")
		_htmlString?.Append("<div style='border: 1px solid #474747; font-size: 10px; height: 30px;' class='" & style & "'>")
		_htmlString?.Append("<table style='height: 100%;'><tr><td style='border: 0px; padding: 0px; text-align: center;" & bulletExtra & "'>" & responseText & "</td></tr></table>")
		_htmlString?.Append("</div>")
		_htmlString?.Append("</center>")
		_htmlString?.Append("</td>")
	End Sub

	Private Sub AddAverages()
		' The label cell spans the participant columns; graded questions show percent correct
		' rounded to a whole number, e.g. 0.666 shows "67", and others show "-".
		_htmlString?.Append("<tr class='shaded'>")

		Dim participantColSpan As Integer = 1
		If _participantInfo.Count > 0 Then
			participantColSpan = _participantInfo.Count
		End If
		_htmlString?.Append("<td style='font-weight: bold;' colspan='" & participantColSpan & "'>")
		_htmlString?.Append(Localization.participantListAverages)
		_htmlString?.Append("</td>")

		If _questionResultType <> QuestionResultType.NONE Then
			For questionIndex As Integer = _setStart To _setEnd
				_htmlString?.Append("<td class='response'>")

				If _session.Question(questionIndex).Base.IsGraded Then
					Dim question = _session.Question(questionIndex)
					Dim percent As Double = GetPercentCorrect(question)
					_htmlString?.Append(Format(percent * 100, "0"))

					' The fraction is stored unrounded in the question's export results.
					_currentQuestionData = _exportData.questions.Item(ShowGUID(question.Base.GUID))
					_currentQuestionData.results = New ResultsData()
					_currentQuestionData.results.percentCorrect = percent
				Else
					_htmlString?.Append("-")
				End If

				_htmlString?.Append("</td>")
			Next
		End If

		If _divideQuestions = False Then
			AddStatsAverages()
		End If

		_htmlString?.Append("</tr>")
	End Sub

	Private Sub AddStatsAverages()
		' Averages use the whole participant list as the divisor; an empty list gives 0 or "-".
		' This must run after every AddParticipantStats call so the sums are complete.
		If _displayTotalPoints Then
			Dim averageTotalPoints As Double = 0
			If _participants.Count <> 0 Then
				averageTotalPoints = _totalTotalPoints / _participants.Count
			End If
			_htmlString?.Append("<td>")
			_htmlString?.Append(Math.Round(averageTotalPoints, 4))
			_htmlString?.Append("</td>")
			_exportData.participantListAverageTotalPoints = averageTotalPoints
		End If
		If (_displayParticipationPoints) Then
			Dim averageParticipationPoints As Double = 0
			If (_participants.Count <> 0) Then
				averageParticipationPoints = _totalParticipationPoints / _participants.Count
			End If
			_htmlString?.Append("<td>")
			_htmlString?.Append(Math.Round(averageParticipationPoints, 4))
			_htmlString?.Append("</td>")
		End If
		If _displayScore Then
			Dim percentage As String
			If _participants.Count <> 0 AndAlso _maxPoints <> 0 Then
				' Class score divides by the total possible points, e.g. 3 participants, 54 points
				' in all, max 24 → 54 / 72 = 0.75.
				Dim classScore As Double = _totalTotalPoints / (_participants.Count * _maxPoints)
				percentage = FormatPercent(classScore)
				_exportData.participantListAverageScore = classScore
			Else
				percentage = "-"
			End If
			_htmlString?.Append("<td>")
			_htmlString?.Append(percentage)
			_htmlString?.Append("</td>")
		End If
		If _displayBenchmark Then
			Dim benchmark As String
			If Not IsNothing(_course) Then
				Dim averagePercentage As Double = 0
				If _participants.Count <> 0 AndAlso
					 _maxPoints <> 0 Then
					averagePercentage = _totalTotalPoints / (_participants.Count * _maxPoints)
				End If
				benchmark = CalculateBenchmark(averagePercentage)
			Else
				benchmark = "-"
			End If
			_htmlString?.Append("<td>" & benchmark & "</td>")
		End If
		If _displayPerformanceScale Then
			Dim performance As String
			If Not IsNothing(_course) Then
				Dim averagePercentage As Double = 0
				If (_participants.Count <> 0) AndAlso (_maxPoints <> 0) Then
					' The performance scale takes a 0–100 value, so the fraction is multiplied by
					' 100 here, unlike the benchmark path.
					averagePercentage = (_totalTotalPoints / (_participants.Count * _maxPoints)) * 100
				End If
				performance = _course.GetPerformance(averagePercentage)
			Else
				performance = "-"
			End If
			_htmlString?.Append("<td>" & performance & "</td>")
		End If
	End Sub

	Private Sub AddStats()
		' Written only when some stat column is enabled. It repeats the participant columns and
		' reuses the export records created in set 0.
		If _displayTotalPoints OrElse _displayParticipationPoints OrElse _displayScore OrElse _displayBenchmark OrElse _displayPerformanceScale Then
			_htmlString?.Append("<table class='questionsTable'>")
			_htmlString?.Append("<tr style='background-color: #CCCCCC;'>")
			AddParticipantInfoHeaders()
			AddStatsHeaders()
			_htmlString?.Append("</tr>")
			_htmlString?.Append("<tr class='shaded'>")
			Dim participantColSpan As Integer = 1
			If _participantInfo.Count > 0 Then
				participantColSpan = _participantInfo.Count
			End If
			_htmlString?.Append("<td style='font-weight: bold;' colspan='" & participantColSpan & "'>")
			' Only ANSWERS and SCORES get a label in this row; other result types leave it blank.
			If _questionResultType = QuestionResultType.ANSWERS Then
				_htmlString?.Append(Localization.answerKey)
			ElseIf _questionResultType = QuestionResultType.SCORES Then
				_htmlString?.Append(Localization.maxPoints)
			End If
			_htmlString?.Append("</td>")
			AddStatsAnswerKey()
			_htmlString?.Append("</tr>")
			For Each participant In _participants
				_htmlString?.Append("<tr>")
				_currentParticipantData = _exportData.participants(_participants.IndexOf(participant))
				AddParticipantInfo(participant)
				AddParticipantStats(participant)
				_htmlString?.Append("</tr>")
			Next participant
			_htmlString?.Append("<tr class='shaded'>")
			_htmlString?.Append("<td style='font-weight: bold;' colspan='" & participantColSpan & "'>" & Localization.participantListAverages & "</td>")
			AddStatsAverages()
			_htmlString?.Append("</tr>")
			_htmlString?.Append("</table>")
		End If
	End Sub

	Private Function CalculateBenchmark(ByVal percentage As Double) As String
		' Example: 0.75 with benchmark 70 gives diff 5 and a "+" sign; a negative diff keeps its
		' own minus and zero gets "+". Callers check _course first.
		Dim diff As Double = percentage * 100 - _course.Benchmark
		Dim sign As String = If(diff >= 0, "+", "")
		Return sign & DisplayString(Localization.XPercent, Format(diff, DOUBLE_FORMAT_TWO_DECIMALS))
	End Function

	Public Overrides Function GetOptions(ByVal browser As WebBrowser) As BaseReportOptions
		' The expand checkbox is enabled only when question results are shown; otherwise it is
		' forced off.
		Dim options As New ResultsDetailOptions(Me, browser, _session)

		options.chkActiveParticipantsOnly.Checked = _activeParticipantsOnly
		If _questionResultType <> QuestionResultType.NONE Then
			options.chkExpand.Enabled = True
			options.chkExpand.Checked = _displayFullResponse
		Else
			options.chkExpand.Checked = False
			options.chkExpand.Enabled = False
		End If
		options.chkTotalPoints.Checked = _displayTotalPoints
		options.Name = "pnlReportOptions"

		Return options
	End Function

	'==========================================================================================
	' Accessory functions
	'==========================================================================================
	Private Function GetPercentCorrect(ByVal question As ITTQuestion) As Double
		' Fraction of the current participant list, e.g. 12 correct of 16 gives 0.75; an empty
		' list returns 0 rather than dividing by zero.
		Dim percent As Double = 0.0
		If _participants.Count > 0 Then
			percent = CDbl(question.TotalCorrect()) / CDbl(_participants.Count)
		End If

		Return percent
	End Function

	' CanPrint override
	Public Overrides ReadOnly Property CanPrint() As Boolean
		Get
			Return True
		End Get
	End Property

	Protected Overrides Function InitializeExportData() As TTBaseReportExportData
		' Keeps the typed reference so every method here fills the object returned to the caller;
		' DisplayReport uses _exportData without a null check, so this must run first.
		_exportData = New TTResultsDetailExportData()
		Return _exportData
	End Function

End Class
