' Builds a results-by-participant report as HTML and, alongside it, fills a structured export
' object with the same content. DisplayReport picks the participant list, then writes an info
' block and a question table for each participant. The table's rows come either in session order
' or grouped under standards, each standard with a per-participant percentage. The row helpers
' share state: AddQuestion sets _currentQuestionData, so later cells in the same row export
' question details only the first time a question is seen. The current participant and response
' records are the last entries appended, so rows must be built in order. Every HTML write in this
' class is null-conditional, so with no HTML builder only the export data is produced.
Imports System.Text
Imports Turning.TTJavaLibrary
Imports Turning.TTSessionLibrary

Public Class TTResultsByParticipantReport
Inherits TTBaseSessionReport

	''' <summary>
	''' The first four flags each add one optional column to the question table. The standards flag
	''' groups rows under standards, and the active-only flag narrows the participant list.
	''' </summary>
	Protected _showAnswerChoices As Boolean = False
	Protected _showCorrectAnswers As Boolean = False
	Protected _showResponseHistory As Boolean = False
	Protected _showResponseTimes As Boolean = False
	Protected _showOverallStandards As Boolean = False
    Protected _showActiveParticipantsOnly As Boolean = False
    ''' <summary>
    ''' When set, this subset overrides both session participant lists in DisplayReport.
    ''' RunPageLessExport clears it for the duration of a full export.
    ''' </summary>
    Protected _pagedParticipants As IEnumerable(Of TTParticipant) = Nothing

    ''' <summary>
    ''' Counts the table's columns: the two fixed columns plus one for each enabled optional column.
    ''' AddQuestionTableHeaders does the counting, AddStandard uses the count as the colspan of
    ''' standard header rows, and it is reset to 2 after every participant's table. For example,
    ''' showing correct answers and response times gives 4.
    ''' </summary>
    Private _headerCount As Integer = 2
	''' <summary>
	''' Filled only when overall standards are shown. AddQuestionTable tests that flag before
	''' reading this list.
	''' </summary>
	Private _standards As List(Of TTStandard) = Nothing
	''' <summary>
	''' Position in the browser's link collection used for keyboard navigation. It is reset to 0
	''' each time the report is displayed.
	''' </summary>
	Private _currentParticipant As Integer = 0

	''' <summary>
	''' Typed export object created by InitializeExportData. DisplayReport and the row helpers write
	''' into it directly.
	''' </summary>
	Private _exportData As TTResultsByParticipantExportData = Nothing
	''' <summary>
	''' Export record for the question in the row being built, or Nothing when that question was
	''' already exported. The answer-choice and correct-answer helpers add details only when it is
	''' set.
	''' </summary>
	Private _currentQuestionData As QuestionData = Nothing

    ''' <summary>
    ''' Text used in the response history for an entry whose response is empty.
    ''' </summary>
    Private Const RESPONSE_CLEARED As String = "Response Cleared"

#Region "Properties"

#Region "Report Options"

    ''' <summary>
    ''' Plain option accessors. The values are read when the report is next built.
    ''' </summary>
    Public Property ShowAnswerChoices() As Boolean
		Get
			Return _showAnswerChoices
		End Get
		Set(ByVal value As Boolean)
			_showAnswerChoices = value
		End Set
	End Property
	Public Property ShowCorrectAnswers() As Boolean
		Get
			Return _showCorrectAnswers
		End Get
		Set(ByVal value As Boolean)
			_showCorrectAnswers = value
		End Set
	End Property
	Public Property ShowResponseHistory() As Boolean
		Get
			Return _showResponseHistory
		End Get
		Set(ByVal value As Boolean)
			_showResponseHistory = value
		End Set
	End Property
	Public Property ShowResponseTimes() As Boolean
		Get
			Return _showResponseTimes
		End Get
		Set(ByVal value As Boolean)
			_showResponseTimes = value
		End Set
	End Property
	Public Property ShowOverallStandards() As Boolean
		Get
			Return _showOverallStandards
		End Get
		Set(ByVal value As Boolean)
			_showOverallStandards = value
		End Set
	End Property
	Public Property ShowActiveParticipantsOnly() As Boolean
		Get
			Return _showActiveParticipantsOnly
		End Get
		Set(ByVal value As Boolean)
			_showActiveParticipantsOnly = value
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
	''' Sets the localized title and the report type used by the base report.
	''' </summary>
	Public Sub New()
		MyBase.New()

		_reportTitle = My.Resources.Localization.resultsByParticipant
		_reportType = ReportTypes.RESULTS_BY_PARTICIPANT
	End Sub

#End Region

#End Region

	''' <summary>
	''' Runs a full export without paging. The paged list is saved and cleared so DisplayReport
	''' falls back to the session's participant lists, then restored so the paged view keeps its
	''' subset. Nothing happens when no paged list is set.
	''' </summary>
	Public Overrides Sub RunPageLessExport()
        If _pagedParticipants IsNot Nothing Then

            Dim activeParticipants As IEnumerable(Of TTParticipant) = _pagedParticipants
            _pagedParticipants = Nothing

            InitiateReport(Nothing, True, True)

            _pagedParticipants = activeParticipants
        End If
    End Sub

	''' <summary>
	''' Adds styles for the participant info tables and for the grey, bold standard header rows, on
	''' top of the base report styles.
	''' </summary>
	Protected Overrides Sub AddCSS()
		MyBase.AddCSS()

		_htmlString?.Append("table.participantInfoTable {" & vbCrLf)
        _htmlString?.Append(vbTab & "border-collapse: collapse;" & vbCrLf)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.participantInfoTable td {" & vbCrLf)
		_htmlString?.Append(vbTab & "text-align: left;" & vbCrLf)
		_htmlString?.Append(vbTab & "vertical-align:text-top;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding-top: 3px;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding-bottom: 3px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.reportTable td.Standards {" & vbCrLf)
		_htmlString?.Append(vbTab & "text-align: left;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding-top: 8px;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding-bottom: 8px;" & vbCrLf)
		_htmlString?.Append(vbTab & "font-weight: bold;" & vbCrLf)
		_htmlString?.Append(vbTab & "background-color: #B0B0B0;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)
	End Sub

	''' <summary>
	''' Writes the report body: it resets keyboard navigation, prepares standards and export
	''' containers, then writes one block per participant. _exportData must already exist, because
	''' labels, options and lists are written straight into it.
	''' </summary>
	Protected Overrides Sub DisplayReport()
		_currentParticipant = 0

		'standards
		If ShowOverallStandards = True Then
			' Standards are fetched once per build, so every participant is grouped against the
			' same list.
			_standards = GetStandards()
			' If the option is on but the session has no standards, a note is shown and
			' AddQuestionTable falls back to plain session order.
			If _standards.Count = 0 Then
				_htmlString?.Append("<div style='float: left; width: 100%; padding-bottom: 40px; font-style: italic;'>" & My.Resources.Localization.noStandards & "</div>")
				CType(_exportData, TTBaseReportExportData).labels.Add("noStandards", My.Resources.Localization.noStandards)
			Else
				' Created once per report. AddQuestionsWithStandards adds each standard the first
				' time it meets it.
				_exportData.standards = New Dictionary(Of String, StandardData)()
			End If
		End If

		'participants
		Dim participants As List(Of TTParticipant)
        ' Precedence: a paged subset wins; otherwise all participants, or only active ones when
        ' that option is set.
        If _pagedParticipants IsNot Nothing Then
            participants = PagedParticipants
        ElseIf Not ShowActiveParticipantsOnly Then
            participants = _session.Participants
        Else
            participants = _session.ActiveParticipants
		End If

		SetExportDataLabels()
		SetExportDataReportOptions()

		' The list is created only when there is someone to add, so an empty report exports no
		' participant list. The loop below then runs zero times.
		If participants.Count > 0 Then
			_exportData.participants = New List(Of ParticipantData)()
		End If
		' Questions are keyed by GUID and shared by all participants, so each one is described
		' once however many tables it appears in.
		_exportData.questions = New Dictionary(Of String, QuestionData)()

        For i As Integer = 0 To participants.Count - 1
            ' Each participant is one block that avoids splitting across pages. Every block after
            ' the first also starts a new printed page.
            _htmlString?.Append("<div style='float: left; width: 98%; padding-bottom: 60px; padding-right: 20px; page-break-inside: avoid;")
            If i > 0 Then
                _htmlString?.Append(" page-break-before: always;")
            End If
            _htmlString?.Append("'>")

            ' Order matters: AddParticipantInfo appends the export record that the table helpers
            ' then fetch as the last entry.
            AddParticipantInfo(participants(i))
            AddQuestionTable(participants(i))

            _htmlString?.Append("</div>")
		Next
	End Sub


	''' <summary>
	''' Localized captions for the export consumer, keyed by field name. The last three include the
	''' label separator, matching how AddCorrectAnswers prints those captions before their values.
	''' </summary>
	Private Sub SetExportDataLabels()
		CType(_exportData, TTBaseReportExportData).labels.Add("firstName", My.Resources.Localization.firstName)
		CType(_exportData, TTBaseReportExportData).labels.Add("lastName", My.Resources.Localization.lastName)
		CType(_exportData, TTBaseReportExportData).labels.Add("name", My.Resources.Localization.name)
		CType(_exportData, TTBaseReportExportData).labels.Add("userId", My.Resources.Localization.userId)
		CType(_exportData, TTBaseReportExportData).labels.Add("respondingDevice", My.Resources.Localization.respondingDevice)
		CType(_exportData, TTBaseReportExportData).labels.Add("totalPoints", My.Resources.Localization.totalPoints)
		CType(_exportData, TTBaseReportExportData).labels.Add("score", My.Resources.Localization.score)
		CType(_exportData, TTBaseReportExportData).labels.Add("question", My.Resources.Localization.question)
		CType(_exportData, TTBaseReportExportData).labels.Add("response", My.Resources.Localization.response)
		CType(_exportData, TTBaseReportExportData).labels.Add("correctAnswer", My.Resources.Localization.correctAnswer)
		CType(_exportData, TTBaseReportExportData).labels.Add("answerChoices", My.Resources.Localization.answerChoices)
		CType(_exportData, TTBaseReportExportData).labels.Add("responseHistory", My.Resources.Localization.responseHistory)
		CType(_exportData, TTBaseReportExportData).labels.Add("responseTime", My.Resources.Localization.responseTime)
		CType(_exportData, TTBaseReportExportData).labels.Add("correctAnswerIndicator", My.Resources.Localization.correctAnswerIndicator)
		CType(_exportData, TTBaseReportExportData).labels.Add("incorrectAnswerIndicator", My.Resources.Localization.incorrectAnswerIndicator)
		CType(_exportData, TTBaseReportExportData).labels.Add("secondsAbbreviation", My.Resources.Localization.secondsAbbreviation)
		CType(_exportData, TTBaseReportExportData).labels.Add("keywords", My.Resources.Localization.keywords & My.Resources.Localization.labelSeparator)
		CType(_exportData, TTBaseReportExportData).labels.Add("acceptableValue", My.Resources.Localization.acceptableValue & My.Resources.Localization.labelSeparator)
		CType(_exportData, TTBaseReportExportData).labels.Add("range", My.Resources.Localization.range & My.Resources.Localization.labelSeparator)
	End Sub

	''' <summary>
	''' The options object is exported only when at least one optional column is on; otherwise it is
	''' left unset. The standards and active-only flags are not part of it.
	''' </summary>
	Private Sub SetExportDataReportOptions()
        If ShowAnswerChoices OrElse ShowCorrectAnswers OrElse ShowResponseHistory OrElse ShowResponseTimes Then
            _exportData.options = New ResultsByParticipantOptionsData()
            _exportData.options.answerChoices = ShowAnswerChoices
            _exportData.options.correctAnswers = ShowCorrectAnswers
            _exportData.options.responseHistory = ShowResponseHistory
            _exportData.options.responseTimes = ShowResponseTimes
        End If
	End Sub

	''' <summary>
	''' Writes the name, user ID, total points, device and score block, and builds the participant's
	''' export record. The record joins the export list only for viewable participants. Hidden
	''' participants get no question rows, so the last list entry always belongs to whoever is
	''' having rows written.
	''' </summary>
	Private Sub AddParticipantInfo(ByVal participant As TTParticipant)
		Dim participantData As New ParticipantData()
        If participant.IsViewable Then
            _exportData.participants.Add(participantData)
        End If

        _htmlString?.Append("<div style='width: 100%'>")

        Dim strName As String = ""
        ' In anonymous sessions the name, user ID and device are never written, so each of those
        ' fields shows a dash.
        If _session.BaseSession.IsAnonymous = False Then
            If Not String.IsNullOrEmpty(participant.FirstName) Then
                strName = participant.FirstName
                participantData.firstName = participant.FirstName
            End If
            If Not String.IsNullOrEmpty(participant.LastName) Then
                ' A space is added only between two present names; for example, a participant with
                ' only a last name shows just that name.
                If strName <> "" Then
                    strName += " "
                End If
                strName += participant.LastName
                participantData.lastName = participant.LastName
            End If
        End If
        If String.IsNullOrEmpty(strName) Then
            strName = "-"
        End If
        _htmlString?.Append("<div style='width: 100%;'>")
        _htmlString?.Append("<table class='participantInfoTable'>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td style='padding-bottom: 10px; padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.name) & "</b></td>")
        _htmlString?.Append("<td style='padding-bottom: 10px;' nowrap>")
		' Because of its href, the anchor counts in Document.Links, which the scroll methods index
		' by position: one entry per participant.
		_htmlString?.Append("<a name='" & participant.Key & "' href=''></a>") 'need this for keyboard shortcut code
        _htmlString?.Append(HTMLEncode(strName))
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")

        _htmlString?.Append("<div style='padding-bottom: 8px; width: 100%'>")
        _htmlString?.Append("<table class='participantInfoTable'>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.userId) & "</b></td>")
        _htmlString?.Append("<td style='padding-right: 50px;' nowrap>")
		If _session.BaseSession.IsAnonymous = False AndAlso String.IsNullOrEmpty(participant.Userinfo) = False Then
            _htmlString?.Append(HTMLEncode(participant.Userinfo))
            participantData.userId = participant.Userinfo
        Else
            _htmlString?.Append("-")
        End If
		_htmlString?.Append("</td>")

        _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.totalPoints) & "</b></td>")
        _htmlString?.Append("<td style='padding-right: 50px;' nowrap>")
		' For non-viewable participants, points and score are replaced by an asterisk, which the
		' note printed by AddQuestionTable explains.
		If participant.IsViewable Then
            _htmlString?.Append(Format(participant.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS))
            participantData.totalPoints = participant.TotalPoints
        Else
            _htmlString?.Append(My.Resources.Localization.Asterisk)
        End If
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.respondingDevice) & "</b></td>")
        _htmlString?.Append("<td style='padding-right: 50px;'>")

        ' The device cell falls back to a dash when the session is anonymous or no device ID is
        ' assigned.
        If _session.BaseSession.IsAnonymous = False AndAlso participant.AssignedDeviceID.Length > 0 Then
            _htmlString?.Append(HTMLEncode(participant.AssignedDeviceID))
            participantData.deviceId = participant.AssignedDeviceID
        Else
            _htmlString?.Append("-")
        End If
        _htmlString?.Append("</td>")

        ' The score is the participant's fraction of session points; for example, 7.5 of 10 gives
        ' 0.75, shown as a percentage. With zero session points no division happens, the score
        ' stays 0, and it is left out of the export.
        Dim participantScore As Double = 0
        Dim sessionPoints As Double = _session.BaseSession.TotalPoints
        If sessionPoints <> 0 Then
            participantScore = participant.TotalPoints / sessionPoints
            participantData.score = participantScore
        End If
        _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.score) & "</b></td>")

		If participant.IsViewable Then
			_htmlString?.Append("<td style='padding-right: 50px;' nowrap>" & FormatPercent(participantScore) & "</td>")
		Else
            ' For a hidden participant the cell shows an asterisk when a score exists and a dash
            ' when the session has no points.
            If sessionPoints <> 0 Then
                _htmlString?.Append("<td style='padding-right: 50px;' nowrap>" & My.Resources.Localization.Asterisk & "</td>")
            Else
                _htmlString?.Append("<td style='padding-right: 50px;' nowrap>" & My.Resources.Localization.Dash & "</td>")
			End If
        End If
        _htmlString?.Append("</tr>")

        _htmlString?.Append("</table>")
		_htmlString?.Append("</div>")
		_htmlString?.Append("</div>")

		' Filled row by row by AddResponse, which appends to the list of the last participant
		' record.
		participantData.responses = New List(Of ResponseData)()
	End Sub

	''' <summary>
	''' Hidden participants get only the explanatory note and no rows, so no response data is
	''' exported for them.
	''' </summary>
	Private Sub AddQuestionTable(ByVal participant As TTParticipant)
		If participant.IsViewable = False Then
			_htmlString?.Append("<div style=""float: left; width: 100%; padding-top: 10px; padding-bottom: 40px; font-style: italic;"">" & My.Resources.Localization.AsteriskDescription & "</div>")
		Else
			_htmlString?.Append("<div style='width: 100%; padding-top: 10px;'>")
			_htmlString?.Append("<table class='reportTable' style='width: 100%;'>")

			AddQuestionTableHeaders()

			' OrElse keeps _standards from being read when the option is off.
			If ShowOverallStandards = False OrElse _standards.Count = 0 Then
				AddQuestionsWithoutStandards(participant)
			Else
				AddQuestionsWithStandards(participant)
			End If

            _htmlString?.Append("</table>")
			_htmlString?.Append("</div>")
		End If

		' Resets the column count so the next participant's headers count again from the two fixed
		' columns.
		_headerCount = 2
	End Sub

	''' <summary>
	''' Rows alternate shading, and numbers follow the session's question order starting at 1.
	''' </summary>
	Private Sub AddQuestionsWithoutStandards(ByVal participant As TTParticipant)
		Dim isEvenRow As Boolean = False

		For i As Integer = 0 To _session.QuestionCount - 1
			AddQuestionRow(_session.Question(i), i + 1, isEvenRow, participant)
			isEvenRow = Not isEvenRow
		Next
	End Sub

	''' <summary>
	''' For each standard, writes a header row with the participant's percentage, then every
	''' question tagged with that standard. A question with several standards appears under each of
	''' them.
	''' </summary>
	Private Sub AddQuestionsWithStandards(ByVal participant As TTParticipant)
		Dim totalCorrectAnswers As Integer = 0
		Dim totalQuestions As Integer = 0
		Dim response As TTResponse

		Dim isEvenRow As Boolean = False
		Dim q As Integer = 0

		Dim participantData As ParticipantData = GetCurrentParticipantData()
		Dim standardData As StandardData = Nothing
		participantData.standardsPercentages = New List(Of StandardsPercentageData)()

		For Each standard As TTStandard In _standards
			' The counts restart for each standard. A correct answer is counted for any tagged
			' question, but only graded tagged questions add to the total. For example, 3 tagged
			' questions of which 2 are graded, with 2 correct answers, give 2 / 2 = 100%.
			totalCorrectAnswers = 0
			totalQuestions = 0

            For q = 0 To _session.QuestionCount - 1
                If _session.Question(q).Base.HasStandard(standard) Then
					response = participant.Responses(_session.Question(q).Key)

					If Not IsNothing(response) AndAlso response.State = TTValueType.Correct Then
						totalCorrectAnswers += 1
					End If

					If (_session.Question(q).Base.IsGraded = True) Then
						totalQuestions += 1
					End If
				End If
			Next

            AddStandard(standard, totalCorrectAnswers, totalQuestions)
            ' Each standard is stored once per report. Only the first participant processed
            ' records the standard's question IDs; for later participants standardData is Nothing
            ' and nothing is added.
            If Not _exportData.standards.ContainsKey(standard.ID) Then
                standardData = New StandardData()
                standardData.questionIds = New List(Of String)()
                standardData.text = standard.Text
                _exportData.standards.Add(standard.ID, standardData)
			Else
				standardData = Nothing
			End If

			For q = 0 To _session.QuestionCount - 1
                If _session.Question(q).Base.HasStandard(standard) Then
					If IsNothing(standardData) = False Then
                        standardData.questionIds.Add(ShowGUID(_session.Question(q).Base.GUID))
                    End If
                    ' Numbers keep the session position (q + 1), so within a standard they can
                    ' skip, such as 2 then 5. Shading continues across standards.
                    AddQuestionRow(_session.Question(q), q + 1, isEvenRow, participant)
                    isEvenRow = Not isEvenRow
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Writes the standard header row spanning all current columns. The percentage is shown and
	''' exported only when the standard has graded questions. For example, 3 correct of 4 gives
	''' 0.75, and 0.75 * 100 = 75 is passed through the two-decimal format.
	''' </summary>
	Private Sub AddStandard(ByVal standard As TTStandard, ByVal totalCorrect As Integer, ByVal totalQuestions As Integer)
		Dim participantData As ParticipantData = GetCurrentParticipantData()
		Dim standardsPercentageData As New StandardsPercentageData()

		Dim percentage As Double = totalCorrect / totalQuestions
        _htmlString?.Append("<tr><td colspan='" & _headerCount & "' class='Standards'>")
        _htmlString?.Append(HTMLEncode(standard.Text))

		If totalQuestions > 0 Then
			_htmlString?.Append(" - " & Common.DisplayString(My.Resources.Localization.XPercent, Format(percentage * 100, DOUBLE_FORMAT_TWO_DECIMALS)))
			standardsPercentageData.percentage = percentage
		End If

		_htmlString?.Append("</td></tr>")

		' Every standard gets an entry with its ID, whether or not it has a percentage.
		standardsPercentageData.standardId = standard.ID
		participantData.standardsPercentages.Add(standardsPercentageData)
    End Sub

    ''' <summary>
    ''' The cell order here must match the header order in AddQuestionTableHeaders: question,
    ''' response, then correct answers, answer choices, history and time as enabled.
    ''' </summary>
    Private Sub AddQuestionRow(ByVal question As ITTQuestion, ByVal questionNum As Integer, ByVal isEvenRow As Boolean, ByVal participant As TTParticipant)
		If (isEvenRow = True) Then
            _htmlString?.Append("<tr class='highlightedRow'>")
        Else
            _htmlString?.Append("<tr>")
        End If

        ' AddQuestion must run first because it sets _currentQuestionData. AddResponse must come
        ' before history and time, which write into the response record it appends.
        AddQuestion(question, questionNum)
		AddResponse(question, participant)

		If _showCorrectAnswers Then
			_htmlString?.Append("<td style='text-align: left; font-style: italic;'>")
            AddCorrectAnswers(question)
            _htmlString?.Append("</td>")
        End If

        If _showAnswerChoices Then
            _htmlString?.Append("<td style='text-align: left;'>")
            AddAnswerChoices(question)
            ' A non-breaking space keeps the cell from being empty for question types that have no
            ' choices.
            _htmlString?.Append("&nbsp;")
            _htmlString?.Append("</td>")
		End If

		If _showResponseHistory Then
			_htmlString?.Append("<td style='text-align: left;'>")
			AddResponseHistory(question, participant)
			_htmlString?.Append("</td>")
        End If

        If _showResponseTimes Then
            _htmlString?.Append("<td style='text-align: left;'>")
            AddResponseTime(question, participant)
            _htmlString?.Append("</td>")
        End If

		_htmlString?.Append("</tr>")
    End Sub

    ''' <summary>
    ''' Writes the numbered question text and, for matching questions, the list of match items below
    ''' it. The export record is created only the first time the GUID is seen, so its bullet carries
    ''' the number at which the question first appeared.
    ''' </summary>
    Private Sub AddQuestion(ByVal question As ITTQuestion, ByVal questionNum As Integer)
        Dim questionData As QuestionData
		Dim questionGUID As String = ShowGUID(question.Base.GUID)

        _htmlString?.Append("<td style='text-align: left;'><b>" & questionNum & ".</b> ")
        _htmlString?.Append(HTMLEncode(question.Text))

        'add question data if it does not already exist
        'a question could be addressed to more than one standard but should only appear once in the report
        If _exportData.questions.ContainsKey(questionGUID) = False Then
            'question details haven't been exported yet
            questionData = New QuestionData()
            questionData.questionType = TTBaseReportExportData.getQuestionType(question)
            questionData.questionText = New BulletedLabel()
			questionData.questionText.bullet = questionNum & My.Resources.Localization.bulletPunctuation
			questionData.questionText.text = question.Text

			_exportData.questions.Add(questionGUID, questionData)
            ' Later helpers in this row add answer choices, correct answers or numeric values to
            ' this record; Nothing tells them to skip.
            _currentQuestionData = questionData
        Else
            _currentQuestionData = Nothing
        End If

		If question.TPQuestionType = TTQuestionType.MatchingQuestion Then

			Dim matchingQuestion As MatchingQuestion = CType(question.Base, MatchingQuestion)
			' Holds one display line per match; the lines are joined with an empty spacer line
			' between items.
			Dim matches(matchingQuestion.MatchCount - 1) As String

			Dim matchData As BulletedLabel = Nothing
			If Not IsNothing(_currentQuestionData) Then
				_currentQuestionData.matches = New List(Of BulletedLabel)()
			End If

			_htmlString?.Append("<div style='padding-left: 14px; padding-top: 6px;'>")
			For i As Integer = 0 To matchingQuestion.MatchCount - 1
				matches(i) = matchingQuestion.GetMatchBullet(i) & ". " & HTMLEncode(matchingQuestion.Match(i).Text)

				If Not IsNothing(_currentQuestionData) Then
					matchData = New BulletedLabel()
					matchData.bullet = matchingQuestion.GetMatchBullet(i) & My.Resources.Localization.bulletPunctuation
					matchData.text = matchingQuestion.Match(i).Text
					_currentQuestionData.matches.Add(matchData)
				End If
			Next
			_htmlString?.Append(Join(matches, "<br><br class='emptySpace'>"))
			_htmlString?.Append("</div>")
		End If

        _htmlString?.Append("</td>")
	End Sub

	''' <summary>
	''' Adds one header for each enabled optional column and increments _headerCount for each. It
	''' must run before any standard header row in the same table.
	''' </summary>
	Private Sub AddQuestionTableHeaders()
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<th>" & My.Resources.Localization.question & "</th>")
        _htmlString?.Append("<th>" & My.Resources.Localization.response & "</th>")

		If _showCorrectAnswers Then
            _htmlString?.Append("<th>" & My.Resources.Localization.correctAnswer & "</th>")
            _headerCount += 1
		End If

		If _showAnswerChoices Then
            _htmlString?.Append("<th>" & My.Resources.Localization.answerChoices & "</th>")
            _headerCount += 1
		End If

		If _showResponseHistory Then
            _htmlString?.Append("<th>" & My.Resources.Localization.responseHistory & "</th>")
            _headerCount += 1
		End If

		If _showResponseTimes Then
            _htmlString?.Append("<th>" & My.Resources.Localization.responseTime & "</th>")
            _headerCount += 1
		End If

        _htmlString?.Append("</tr>")
    End Sub

	''' <summary>
	''' Writes the response cell and appends a response record to the current participant.
	''' AddResponseHistory and AddResponseTime later fetch that record as the last entry, so this
	''' must run once per row before them.
	''' </summary>
	Private Sub AddResponse(ByVal question As ITTQuestion, ByVal participant As TTParticipant)

		Dim response As TTResponse = participant.Responses(question.Key)
		Dim oddStyle As String = ""
		Dim answers As String = ""
		Dim correctIndicator As String = ""

		Dim participantData As ParticipantData = GetCurrentParticipantData()
		Dim responseData As New ResponseData()

		participantData.responses.Add(responseData)
        responseData.questionId = ShowGUID(question.Base.GUID)

		' Anonymous questions reveal nothing: the cell and the export say anonymous, the record is
		' marked as no answer, and the answer text is skipped.
		If question.Base.Anonymous Then
			_htmlString?.Append("<td style='text-align: left; font-style: italic'>" & My.Resources.Localization.anonymous & "</td>")
			responseData.responseValue = My.Resources.Localization.anonymous
			responseData.correctValue = TTBaseReportExportData.getCorrectValue(TTValueType.NoAnswer)

			Exit Sub
		End If

		If Not IsNothing(response) Then
			Dim answerChanges() As String
			' Multiple-response questions take their list of answer changes from the response
			' itself and export it as history here, because AddResponseHistory skips that type.
			If question.TPQuestionType <> TTQuestionType.MultipleResponse Then
                answerChanges = response.Answers(question.IsVersion, True, False, True)
            Else
                answerChanges = CType(response, M2MResponse).AnswerChanges
                If answerChanges.Length > 0 Then
                    responseData.responseHistory = New List(Of String)
                    responseData.responseHistory.AddRange(answerChanges)
                End If
            End If

            ' Each answer is encoded separately and then joined with spacer lines, so answer text
            ' is displayed literally.
            If Not IsNothing(answerChanges) Then
				Dim encodedAnswers(answerChanges.Length - 1) As String
				For i As Integer = 0 To answerChanges.Length - 1
					encodedAnswers(i) = HTMLEncode(answerChanges(i))
				Next
				answers = Join(encodedAnswers, "<br><br class='emptySpace'>")
			Else
				answers = ""
			End If

			' Only the correct and incorrect states get shading and an indicator; other states
			' leave the cell plain.
			If response.State = TTValueType.Correct Then
                oddStyle = " class='correctAnswerShaded'"
                correctIndicator = " " & _correctAnswerIndicator
            ElseIf response.State = TTValueType.Incorrect Then
                oddStyle = " class='incorrectAnswerShaded'"
                correctIndicator = " " & _incorrectAnswerIndicator
            End If
            responseData.correctValue = TTBaseReportExportData.getCorrectValue(response.State)
            SetResponseDataResponseValue(question, response, responseData)
        Else
            ' With no response at all, the cell stays empty and the record is marked as no answer.
            responseData.correctValue = TTBaseReportExportData.getCorrectValue(TTValueType.NoAnswer)
        End If

        _htmlString?.Append("<td style='text-align: left;'" & oddStyle & ">")

        _htmlString?.Append(answers)
		' Multiple-choice cells get an extra spacer line before the indicator.
		If question.TPQuestionType = TTQuestionType.MultipleChoice Then
			_htmlString?.Append("<br><br class='emptySpace'>")
		End If
		_htmlString?.Append(correctIndicator)

		_htmlString?.Append("</td>")
	End Sub

	''' <summary>
	''' Chooses how the response value is exported. Choice-based types get a bulleted list of the
	''' chosen answers, multiple response gets nothing extra (its history already carries the
	''' answers), and other types get the report text.
	''' </summary>
	Private Sub SetResponseDataResponseValue(ByVal question As ITTQuestion, ByVal response As TTResponse, ByVal responseData As ResponseData)
		Select Case question.TPQuestionType
			Case TTQuestionType.TrueFalse,
				TTQuestionType.MultipleChoice,
				TTQuestionType.MatchingQuestion,
				TTQuestionType.AdvancedMultipleChoice 'type=dropdown
				Dim multiChoiceAnswers As List(Of TTAnswer) = response.MultiChoiceAnswers
				Dim multipleChoiceResponseValue As AnswerChoiceData

                responseData.multipleChoiceResponseValue = New List(Of AnswerChoiceData)

                For Each item As TTAnswer In multiChoiceAnswers
					multipleChoiceResponseValue = New AnswerChoiceData()
                    multipleChoiceResponseValue.text = item.Text
                    ' The bullet comes from the answer's position in the question, with the
                    ' localized bullet punctuation appended.
                    multipleChoiceResponseValue.bullet = CType(question, ITTMultiChoiceQuestion).GetBullet(item) & My.Resources.Localization.bulletPunctuation
                    multipleChoiceResponseValue.correctValue = TTBaseReportExportData.getCorrectValue(item.ValueType)

                    responseData.multipleChoiceResponseValue.Add(multipleChoiceResponseValue)
                Next

			Case TTQuestionType.MultipleResponse

			Case Else
                responseData.responseValue = response.ReportResponse
        End Select
    End Sub

	''' <summary>
	''' Only choice-based types have answer choices. For any other type the cell holds just the
	''' spacer.
	''' </summary>
	Private Sub AddAnswerChoices(ByVal question As ITTQuestion)
		Select Case question.TPQuestionType
			Case TTQuestionType.TrueFalse,
				TTQuestionType.MultipleChoice,
				TTQuestionType.MatchingQuestion,
				TTQuestionType.AdvancedMultipleChoice 'type=dropdown
				AddAnswerChoices(CType(question, ITTMultiChoiceQuestion))

        End Select
    End Sub
    ''' <summary>
    ''' Lists every choice with its bullet; correct choices are shown in green and followed by the
    ''' correct indicator.
    ''' </summary>
    Private Sub AddAnswerChoices(ByVal question As ITTMultiChoiceQuestion)
		Dim answers(question.AnswerCount - 1) As String
		Dim answer As String
		Dim answerText As String = Nothing
		Dim matchData As AnswerChoiceData = Nothing
		Dim matchesData As List(Of AnswerChoiceData) = Nothing

		' The export list is filled only if no earlier helper filled it. When correct answers are
		' also shown, AddCorrectAnswers has already exported the choices for true/false and
		' multiple-choice questions.
		If Not IsNothing(_currentQuestionData) AndAlso question.AnswerCount > 0 AndAlso
		  IsNothing(_currentQuestionData.answerChoices) Then

			_currentQuestionData.answerChoices = New List(Of AnswerChoiceData)()
			matchesData = _currentQuestionData.answerChoices
		End If

		For i As Integer = 0 To question.AnswerCount - 1
			answerText = CType(question.Base, MultiChoiceQuestion).GetBullet(i)

			answer = "<b>" & answerText & ".</b> " & HTMLEncode(question.Answers(i).Text)
			If (question.Answers(i).IsCorrect = True) Then
				answer = "<font style='color: green;'>" & answer & " " & _correctAnswerIndicator & "</font>"
            End If
            answers(i) = answer

			If Not IsNothing(matchesData) Then
				matchData = New AnswerChoiceData()
				matchData.bullet = answerText & My.Resources.Localization.bulletPunctuation
				matchData.text = question.Answers(i).Text
				matchData.correctValue = TTBaseReportExportData.getCorrectValue(question.Answers(i).ValueType)
				_currentQuestionData.answerChoices.Add(matchData)
			End If
		Next

		_htmlString?.Append(Join(answers, "<br><br class='emptySpace'>"))
	End Sub

	''' <summary>
	''' Builds the correct-answer cell by question type. Advanced multiple choice, and any other
	''' type not listed, leaves the cell empty.
	''' </summary>
	Private Sub AddCorrectAnswers(ByVal question As ITTQuestion)
		Select Case question.TPQuestionType
			Case TTQuestionType.TrueFalse,
				TTQuestionType.MultipleChoice
				AddCorrectAnswers(CType(question, ITTMultiChoiceQuestion))
			Case TTQuestionType.ShortAnswer
				AddCorrectAnswers(CType(question.Base, ShortAnswerQuestion))
			Case TTQuestionType.Numeric
				AddCorrectAnswers(CType(question.Base, NumericResponseQuestion))
			Case TTQuestionType.MatchingQuestion
				AddCorrectAnswers(CType(question.Base, MatchingQuestion), CType(question, ITTMultiChoiceQuestion))
		End Select
	End Sub

	''' <summary>
	''' Shows only the correct choices, but exports all choices with their correctness, replacing
	''' any list already on the question record.
	''' </summary>
	Private Sub AddCorrectAnswers(ByVal question As ITTMultiChoiceQuestion)
		Dim correctAnswers As New List(Of String)
		Dim answerChoice As AnswerChoiceData = Nothing

		If Not IsNothing(_currentQuestionData) AndAlso question.AnswerCount > 0 Then _currentQuestionData.answerChoices = New List(Of AnswerChoiceData)()
		For i As Integer = 0 To question.AnswerCount - 1
			If question.Answers(i).IsCorrect = True Then
				correctAnswers.Add("<b>" & CType(question.Base, MultiChoiceQuestion).GetBullet(i) & ". </b>" & HTMLEncode(question.Answers(i).Text))
			End If

			If Not IsNothing(_currentQuestionData) Then
				answerChoice = New AnswerChoiceData()
                answerChoice.bullet = CType(question.Base, MultiChoiceQuestion).GetBullet(i) & My.Resources.Localization.bulletPunctuation
                answerChoice.text = question.Answers(i).Text
                answerChoice.correctValue = TTBaseReportExportData.getCorrectValue(question.Answers(i).ValueType)
                _currentQuestionData.answerChoices.Add(answerChoice)
            End If
		Next

		' With no correct choice the cell is empty.
		_htmlString?.Append(Join(correctAnswers.ToArray(), "<br><br class='emptySpace'>"))
	End Sub

	''' <summary>
	''' Keywords are joined with "; " and encoded as one string. They are exported only when there
	''' is at least one.
	''' </summary>
	Private Sub AddCorrectAnswers(ByVal question As ShortAnswerQuestion)
        _htmlString?.Append("<b>" & My.Resources.Localization.keywords & My.Resources.Localization.labelSeparator & "</b> ")
        _htmlString?.Append(HTMLEncode(Join(question.Keywords.ToArray(), "; ")))
        If Not IsNothing(_currentQuestionData) AndAlso question.KeywordCount > 0 Then
            _currentQuestionData.keywords = New List(Of String)()
            _currentQuestionData.keywords.AddRange(question.Keywords)
        End If
	End Sub

	''' <summary>
	''' Shows the acceptable value and the range, each only if present. A line break is written
	''' between them whenever the question is of range type.
	''' </summary>
	Private Sub AddCorrectAnswers(ByVal question As NumericResponseQuestion)
		If HasAcceptableValue(question) = True Then
            _htmlString?.Append("<b>" & My.Resources.Localization.acceptableValue & My.Resources.Localization.labelSeparator & "</b> ")
            _htmlString?.Append(question.AcceptableValue)

            If Not IsNothing(_currentQuestionData) Then
                _currentQuestionData.numericResponseValues = New NumericResponseValuesData()
                _currentQuestionData.numericResponseValues.acceptableValue = question.AcceptableValue
            End If
        End If

        If question.NumericValueType = NumericResponseValueType.NumericRange Then
            _htmlString?.Append("<br><br class='emptySpace'>")
        End If

        If HasRange(question) = True Then
            _htmlString?.Append("<b>" & My.Resources.Localization.range & My.Resources.Localization.labelSeparator & "</b> ")
            _htmlString?.Append("{" & question.MinimumValue & ", " & question.MaximumValue & "}")

            If Not IsNothing(_currentQuestionData) Then
                ' Reuses the record made for the acceptable value when both parts exist, so both
                ' land in one object.
                If IsNothing(_currentQuestionData.numericResponseValues) Then
                    _currentQuestionData.numericResponseValues = New NumericResponseValuesData()
                End If
                _currentQuestionData.numericResponseValues.minValue = question.MinimumValue
                _currentQuestionData.numericResponseValues.maxValue = question.MaximumValue
            End If
        End If
	End Sub

	''' <summary>
	''' For each match, the correct answer is the one tied to that match. Its bullet comes from the
	''' multi-choice view of the same question.
	''' </summary>
	Private Sub AddCorrectAnswers(ByVal matchingQuestion As MatchingQuestion, ByVal question As ITTMultiChoiceQuestion) 'note: ITTMultiChoiceQuestion Base = matchingQuestion
		Dim correctAnswers As New List(Of String)
		Dim answerChoice As TTAnswer = Nothing
		Dim answerText As String = Nothing
		Dim matchData As BulletedLabel = Nothing

		If Not IsNothing(_currentQuestionData) AndAlso matchingQuestion.MatchCount > 0 Then
			_currentQuestionData.correctMatches = New List(Of BulletedLabel)()
		End If
		For i As Integer = 0 To matchingQuestion.MatchCount - 1
			answerChoice = matchingQuestion.Match(i).Answer
			answerText = question.GetBullet(answerChoice)

			correctAnswers.Add("<b>" & answerText & ". </b>" & HTMLEncode(answerChoice.Text))

            If Not IsNothing(_currentQuestionData) Then
                matchData = New BulletedLabel()
                matchData.bullet = answerText & My.Resources.Localization.bulletPunctuation
                matchData.text = answerChoice.Text
                _currentQuestionData.correctMatches.Add(matchData)
            End If
		Next

		_htmlString?.Append(Join(correctAnswers.ToArray(), "<br><br class='emptySpace'>"))
	End Sub

    ''' <summary>
    ''' Lists the participant's past responses, taken from the question's history for the
    ''' participant's device, one per line. Multiple-response, custom and highlight questions get an
    ''' empty cell here.
    ''' </summary>
    Private Sub AddResponseHistory(ByVal question As ITTQuestion, ByVal participant As TTParticipant)
		Dim isMultiChoiceResponse As Boolean = (question.TPQuestionType = TTQuestionType.MultipleChoice _
			OrElse question.TPQuestionType = TTQuestionType.TrueFalse _
			OrElse question.TPQuestionType = TTQuestionType.AdvancedMultipleChoice _
			OrElse question.TPQuestionType = TTQuestionType.MatchingQuestion)

		Dim answer As MultiChoiceQuestion = Nothing
		Dim bulletInt As Integer

		Dim responseData As ResponseData = GetCurrentResponseData()

		If question.Base.Anonymous Then
			_htmlString?.Append("<i>" & My.Resources.Localization.anonymous & "</i>")
			responseData.responseHistory = New List(Of String)
            responseData.responseHistory.Add(My.Resources.Localization.anonymous)
            Exit Sub
        End If

		If question.TPQuestionType <> TTQuestionType.MultipleResponse AndAlso
		  question.TPQuestionType <> TTQuestionType.CustomQuestion AndAlso
		  question.TPQuestionType <> TTQuestionType.HighlightQuestion Then

			' answer is set, and used, only for choice-based types.
			If isMultiChoiceResponse Then answer = CType(question.Base, MultiChoiceQuestion)

			Dim entries As List(Of ResponseEntry) = question.ResponseHistoryEntries(participant.AssignedDeviceID)

			If Not IsNothing(entries) Then
				Dim entryStrings As New List(Of String)

				' The history list is created only when entries exist, and the loop below is the
				' only thing that uses it.
				If entries.Count > 0 Then responseData.responseHistory = New List(Of String)

				For Each entry As ResponseEntry In entries
					' Free-form responses are shown as typed. An empty entry means the response
					' was cleared.
					If isMultiChoiceResponse = False Then
						If String.IsNullOrEmpty(entry.Response) = False Then
                            entryStrings.Add(HTMLEncode(entry.Response))
                            responseData.responseHistory.Add(entry.Response)
                        Else
                            entryStrings.Add(RESPONSE_CLEARED)
                            responseData.responseHistory.Add(RESPONSE_CLEARED)
                        End If
                    Else
                        Dim bullets As New StringBuilder("")

                        ' Each digit is a choice key mapped to a bullet index. For bullet styles
                        ' other than 0-9 the digits are shifted so that 1 is index 0 and 0 is
                        ' index 9; for example, "13" gives indices 0 and 2. Other characters are
                        ' kept as they are.
                        For Each c As Char In entry.Response
                            If Char.IsNumber(c) Then
                                If answer.BulletStyle <> TTBulletStyle._0_9 Then
                                    bulletInt = ((CInt(c.ToString()) + 9) Mod 10)
                                Else
                                    bulletInt = CInt(c.ToString())
                                End If

                                bullets.Append(answer.GetBullet(bulletInt) & "; ")
                            Else
                                bullets.Append(c & "; ")
                            End If
                        Next

                        ' Drops the trailing "; " left after the last item.
                        If entry.Response.Length > 0 Then
                            entryStrings.Add(bullets.ToString(0, bullets.Length - 2))
                            responseData.responseHistory.Add(bullets.ToString(0, bullets.Length - 2))
                        Else
                            entryStrings.Add(RESPONSE_CLEARED)
                            responseData.responseHistory.Add(RESPONSE_CLEARED)
                        End If
                    End If
                Next

				_htmlString?.Append(Join(entryStrings.ToArray(), "<br><br class='emptySpace'>"))
			End If
		End If
	End Sub

	''' <summary>
	''' Writes the time from the question's start to the response, in seconds with three decimals.
	''' For example, a response 4.25 seconds after the start shows 4.25. With no response, the cell
	''' stays empty and the record gets no time.
	''' </summary>
	Private Sub AddResponseTime(ByVal question As ITTQuestion, ByVal participant As TTParticipant)
		Dim response As TTResponse = participant.Responses(question.Key)

		'this time is measured from the server so that the client's date/time settings don't affect it
		If Not IsNothing(response) Then
			Dim timeTaken As Double = response.Time.Subtract(response.Question.StartTime).TotalSeconds()
			_htmlString?.Append(Format(timeTaken, DOUBLE_FORMAT_THREE_DECIMALS) & " " & My.Resources.Localization.secondsAbbreviation)
			' Stored on the response record that AddResponse appended for this row.
			GetCurrentResponseData().responseTime = timeTaken
		End If
	End Sub

    ''' <summary>
    ''' Builds the options panel with each checkbox mirroring the current flag, so reopening it
    ''' shows the settings of the last report.
    ''' </summary>
    Public Overrides Function GetOptions(ByVal browser As WebBrowser) As BaseReportOptions
        Dim options As New ResultsByParticipantOptions(Me, browser, _session)
        options.chkCorrectAnswers.Checked = _showCorrectAnswers
        options.chkAnswerChoices.Checked = _showAnswerChoices
        options.chkResponseHistory.Checked = _showResponseHistory
        options.chkResponseTimes.Checked = _showResponseTimes
        options.chkOverallStandards.Checked = _showOverallStandards
        options.chkActiveParticipantsOnly.Checked = _showActiveParticipantsOnly
        options.Name = "pnlReportOptions"
        Return options
    End Function

    ''' <summary>
    ''' Moves to the next participant anchor, wrapping from the last to the first; for example, with
    ''' 3 links, index 2 goes to 0. Starting from 0, the first move lands on index 1.
    ''' </summary>
    Public Overridable Sub ScrollToNextParticipant(ByVal browser As WebBrowser)
        If browser.Document.Links.Count > 0 Then
            _currentParticipant = (_currentParticipant + 1) Mod browser.Document.Links.Count
            browser.Document.Links.Item(_currentParticipant).ScrollIntoView(True)
        End If
    End Sub

    ''' <summary>
    ''' Moves back one anchor, wrapping from 0 to the last link.
    ''' </summary>
    Public Overridable Sub ScrollToPreviousParticipant(ByVal browser As WebBrowser)
        If browser.Document.Links.Count > 0 Then
            _currentParticipant -= 1
            If _currentParticipant < 0 Then
                _currentParticipant = browser.Document.Links.Count - 1
            End If
            browser.Document.Links.Item(_currentParticipant).ScrollIntoView(True)
        End If
    End Sub

	''' <summary>
	''' Creates the typed export object, keeps it for this report's helpers, and hands it to the
	''' base class.
	''' </summary>
	Protected Overrides Function InitializeExportData() As TTBaseReportExportData
		_exportData = New TTResultsByParticipantExportData()
		Return _exportData
	End Function

	''' <summary>
	''' The current participant is the last one appended by AddParticipantInfo, or Nothing when none
	''' has been added.
	''' </summary>
	Private Function GetCurrentParticipantData() As ParticipantData
		Dim participantData As ParticipantData = Nothing

		If Not IsNothing(_exportData.participants) AndAlso _exportData.participants.Count > 0 Then
			participantData = _exportData.participants.Item(_exportData.participants.Count - 1)
		End If

		Return participantData
	End Function
    ''' <summary>
    ''' The current response is the last one AddResponse appended for the current participant, or
    ''' Nothing when there is none.
    ''' </summary>
    Private Function GetCurrentResponseData() As ResponseData
        Dim responseData As ResponseData = Nothing

        Dim participantData As ParticipantData = GetCurrentParticipantData()
        If Not IsNothing(participantData) AndAlso Not IsNothing(participantData.responses) AndAlso
          participantData.responses.Count > 0 Then

            responseData = participantData.responses.Item(participantData.responses.Count - 1)
        End If

        Return responseData
    End Function
End Class
