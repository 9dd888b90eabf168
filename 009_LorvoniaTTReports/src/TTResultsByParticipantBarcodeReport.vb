' Builds a per-participant results report as HTML, with each page headed by barcodes, and fills a
' parallel export object with the same data. DisplayReport picks the participant list. For each
' participant, AddQuestionTable writes either one page of all questions or one page per standard.
' The row helpers run in a fixed order: AddQuestion, then AddResponse, then the optional answer,
' choice, history and time columns. That order matters because later helpers read the most recent
' export entries through GetCurrentParticipantData, GetCurrentResponseData and
' _currentQuestionData. Because every HTML append goes through _htmlString?, export data is still
' built when no HTML buffer exists.
Imports Turning.TTSessionLibrary
Imports Turning.TTSessionLibrary.PublicMethods
Imports System.Text
Imports Turning.TTJavaLibrary

''' <summary>
''' Extends the participant results report and reuses its HTML buffer, session and _show* option
''' flags. It adds barcode section headers, per-standard pages, and export-data population.
''' </summary>
Public Class TTResultsByParticipantBarcodeReport
    Inherits TTResultsByParticipantReport

#Region "Member Variables"

    ''' <summary>
    ''' Number of columns in the current question table: 2 for question and response, plus one per
    ''' optional column turned on. AddStandard uses it as the colspan of the standard heading row.
    ''' </summary>
    Private _headerCount As Integer = 2
    ''' <summary>
    ''' Standards loaded by DisplayReport, and only when ShowOverallStandards is set. Otherwise it
    ''' stays Nothing, so readers must test ShowOverallStandards before touching it.
    ''' </summary>
    Private _standards As List(Of TTStandard) = Nothing
    ''' <summary>
    ''' Index into browser.Document.Links, where there is one anchor per participant. DisplayReport
    ''' resets it to 0, and the scroll methods wrap it at both ends.
    ''' </summary>
    Private _currentParticipant As Integer = 0 'Value used when scrolling through participant links
    ''' <summary>
    ''' Export object created by InitializeExportData. DisplayReport and every helper dereference it
    ''' without a null check, so it must exist before the report is displayed.
    ''' </summary>
    Private _exportData As TTJavaLibrary.TTResultsByParticipantExportData = Nothing
    ''' <summary>
    ''' Export entry for the question in the current row, or Nothing when that question was already
    ''' exported by an earlier participant. Answer, match and keyword details are therefore exported
    ''' only once per question.
    ''' </summary>
    Private _currentQuestionData As TTJavaLibrary.QuestionData = Nothing
    ''' <summary>
    ''' Shown and exported in place of an empty response-history entry.
    ''' </summary>
    Private Const RESPONSE_CLEARED As String = "Response Cleared"

#End Region

#Region "Implemented Methods"

    ''' <summary>
    ''' Sets the localized title and the report type that the base report uses to identify this
    ''' report.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _reportTitle = My.Resources.Localization.BarcodeReportName
        _reportType = ReportTypes.RESULTS_BY_PARTICIPANT
    End Sub

    ''' <summary>
    ''' Appends this report's rules after the base CSS. participantInfoTable styles the name, user
    ''' and score block, and td.Standards styles the grey heading row for each standard.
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
    ''' Resets the scroll position, prepares the standards and export containers, then writes one
    ''' block per participant in list order. The export labels and options are set before any
    ''' participant is processed.
    ''' </summary>
    Protected Overrides Sub DisplayReport()
        _currentParticipant = 0

        ' With no standards defined, a notice is written and AddQuestionTable falls back to the
        ' plain layout. The export standards dictionary is created only when at least one standard
        ' exists.
        If ShowOverallStandards Then
            _standards = GetStandards()
            If _standards.Count = 0 Then
                _htmlString?.Append("<div style='float: left; width: 100%; padding-bottom: 40px; font-style: italic;'>" & My.Resources.Localization.noStandards & "</div>")
                _exportData.labels.Add("noStandards", My.Resources.Localization.noStandards)
            Else
                _exportData.standards = New Dictionary(Of String, TTJavaLibrary.StandardData)
            End If
        End If

        Dim participantList As List(Of TTParticipant)
        ' ActiveParticipants narrows the list when the active-only option is on. Otherwise every
        ' session participant gets a page.
        If Not ShowActiveParticipantsOnly Then
            participantList = _session.Participants
        Else
            participantList = _session.ActiveParticipants
        End If

        SetExportDataLabels()
        SetExportDataReportOptions()

        ' The participants list is created only when there is someone to add. The loop below runs
        ' no iterations on an empty list, so nothing reads it in that case.
        If participantList.Count > 0 Then
            _exportData.participants = New List(Of TTJavaLibrary.ParticipantData)
        End If

        ' Keyed by question GUID string. AddQuestion adds each question only on its first
        ' appearance, so a question seen again for later participants reuses the first
        ' participant's entry.
        _exportData.questions = New Dictionary(Of String, TTJavaLibrary.QuestionData)
        For i As Integer = 0 To participantList.Count - 1
            AddQuestionTable(participantList(i))

            _htmlString?.Append("</div>")
        Next
    End Sub

    ''' <summary>
    ''' Fills the export label table with localized captions. The three header labels get the label
    ''' separator appended, matching how AddCorrectAnswers prints them in HTML.
    ''' </summary>
    Private Sub SetExportDataLabels()
        _exportData.labels.Add("firstName", My.Resources.Localization.firstName)
        _exportData.labels.Add("lastName", My.Resources.Localization.lastName)
        _exportData.labels.Add("name", My.Resources.Localization.name)
        _exportData.labels.Add("userId", My.Resources.Localization.userId)
        _exportData.labels.Add("respondingDevice", My.Resources.Localization.respondingDevice)
        _exportData.labels.Add("totalPoints", My.Resources.Localization.totalPoints)
        _exportData.labels.Add("score", My.Resources.Localization.score)
        _exportData.labels.Add("question", My.Resources.Localization.question)
        _exportData.labels.Add("response", My.Resources.Localization.response)
        _exportData.labels.Add("correctAnswer", My.Resources.Localization.correctAnswer)
        _exportData.labels.Add("answerChoices", My.Resources.Localization.answerChoices)
        _exportData.labels.Add("responseHistory", My.Resources.Localization.responseHistory)
        _exportData.labels.Add("responseTime", My.Resources.Localization.responseTime)
        _exportData.labels.Add("correctAnswerIndicator", My.Resources.Localization.correctAnswerIndicator)
        _exportData.labels.Add("incorrectAnswerIndicator", My.Resources.Localization.incorrectAnswerIndicator)
        _exportData.labels.Add("secondsAbbreviation", My.Resources.Localization.secondsAbbreviation)

        'Header Labels
        _exportData.labels.Add("keywords", My.Resources.Localization.keywords & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("acceptableValue", My.Resources.Localization.acceptableValue & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("range", My.Resources.Localization.range & My.Resources.Localization.labelSeparator)
    End Sub

    ''' <summary>
    ''' Creates the options block only when at least one optional column is on. When all four are
    ''' off, options is not assigned here.
    ''' </summary>
    Private Sub SetExportDataReportOptions()
        If _showAnswerChoices OrElse _showCorrectAnswers OrElse _showResponseHistory OrElse _showResponseTimes Then
            _exportData.options = New TTJavaLibrary.ResultsByParticipantOptionsData
            _exportData.options.answerChoices = _showAnswerChoices
            _exportData.options.correctAnswers = _showCorrectAnswers
            _exportData.options.responseHistory = _showResponseHistory
            _exportData.options.responseTimes = _showResponseTimes
        End If
    End Sub

    ''' <summary>
    ''' Writes the name, user ID, device, total points and score block for the current participant,
    ''' and copies the values into the participant's export entry. The entry must already be the
    ''' last one in _exportData.participants. In the standards layout this runs once per standard
    ''' page, so the same entry is written repeatedly with the same values.
    ''' </summary>
    Private Sub AddParticipantInfo(ByVal participant As TTParticipant)
        Dim participantData As TTJavaLibrary.ParticipantData = GetCurrentParticipantData()

        _htmlString?.Append("<div style='width: 100%'>")
        ' Names are skipped in anonymous sessions. With only a first or only a last name, no extra
        ' space is added. If no name is available, the cell shows "-".
        Dim fullName As String = ""
        If Not _session.BaseSession.IsAnonymous Then
            If Not String.IsNullOrEmpty(participant.FirstName) Then
                fullName = participant.FirstName
                participantData.firstName = participant.FirstName
            End If
            If Not String.IsNullOrEmpty(participant.LastName) Then
                If fullName <> "" Then fullName &= " "
                fullName &= participant.LastName
                participantData.lastName = participant.LastName
            End If
        End If
        If String.IsNullOrEmpty(fullName) Then
            fullName = "-"
        End If
        _htmlString?.Append("<div style='width: 100%;'>")
        _htmlString?.Append("<table class='participantInfoTable'>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td style='padding-bottom: 10px; padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.name) & "</b></td>")
        _htmlString?.Append("<td style='padding-bottom: 10px;' nowrap>")
        ' This empty named anchor is what browser.Document.Links counts.
        ' ScrollToNextParticipant and ScrollToPreviousParticipant step through one anchor per
        ' participant, written on the first info block only.
        If IsNothing(participantData.responses) Then
            _htmlString?.Append("<a name='" & participant.Key & "' href=''></a>")
        End If
        _htmlString?.Append(HTMLEncode(fullName))
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")

        _htmlString?.Append("<div style='padding-bottom: 8px; width: 100%'>")
        _htmlString?.Append("<table class='participantInfoTable'>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.userId) & "</b></td>")
        _htmlString?.Append("<td style='padding-right: 50px;' nowrap>")
        If Not _session.BaseSession.IsAnonymous AndAlso Not String.IsNullOrEmpty(participant.Userinfo) Then
            _htmlString?.Append(HTMLEncode(participant.Userinfo))
            participantData.userId = participant.Userinfo
        Else
            _htmlString?.Append("-")
        End If
        _htmlString?.Append("</td>")
        _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.totalPoints) & "</b></td>")
        _htmlString?.Append("<td style='padding-right: 50px;' nowrap>")
        ' Points are hidden behind an asterisk for participants that are not viewable, and then
        ' they are not exported either.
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
        ' The device ID is shown only outside anonymous sessions and only when it is non-empty.
        If Not _session.BaseSession.IsAnonymous AndAlso participant.AssignedDeviceID.Length > 0 Then
            _htmlString?.Append(HTMLEncode(participant.AssignedDeviceID))
            participantData.deviceId = participant.AssignedDeviceID
        Else
            _htmlString?.Append("-")
        End If
        _htmlString?.Append("</td>")
        ' Score is points divided by the session's total points. For example, 7.5 of 10 points
        ' gives 0.75, which FormatPercent renders. A zero session total leaves the score at 0 and
        ' unexported, avoiding a division by zero.
        Dim participantScore As Double = 0
        Dim totalSessionPoints As Double = _session.BaseSession.TotalPoints
        If totalSessionPoints <> 0 Then
            participantScore = participant.TotalPoints / totalSessionPoints
            participantData.score = participantScore
        End If
        _htmlString?.Append("<td style='padding-right: 8px;' nowrap><b>" & Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.score) & "</b></td>")
        ' A viewable participant shows the percentage, including 0 when the session has no points.
        ' Otherwise the cell shows an asterisk if the session has points, or a dash if it has
        ' none.
        If participant.IsViewable Then
            _htmlString?.Append("<td style='padding-right: 50px;' nowrap>" & FormatPercent(participantScore) & "</td>")
        ElseIf totalSessionPoints <> 0 Then
            _htmlString?.Append("<td style='padding-right: 50px;' nowrap>" & My.Resources.Localization.Asterisk & "</td>")
        Else
            _htmlString?.Append("<td style='padding-right: 50px;' nowrap>" & My.Resources.Localization.Dash & "</td>")
        End If
        _htmlString?.Append("</tr>")
        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")
        _htmlString?.Append("</div>")

        ' This creates the response list for the current participant on its first info block
        ' only. It must run before any
        ' AddQuestionRow for this participant, because AddResponse appends to it.
        If IsNothing(participantData.responses) Then
            participantData.responses = New List(Of TTJavaLibrary.ResponseData)
        End If
    End Sub

    ''' <summary>
    ''' Writes one participant's page or pages. Non-viewable participants get only the explanatory
    ''' notice and no export entry. Viewable participants use the standards layout only when
    ''' standards are on and at least one exists. The participant's export entry is added before
    ''' AddParticipantInfo and the rows read it back as the current participant.
    ''' </summary>
    Private Sub AddQuestionTable(ByVal participant As TTParticipant)
        If Not participant.IsViewable Then
            _htmlString?.Append("<div style=""float: left; width: 100%; padding-top: 10px; padding-bottom: 40px; font-style: italic;"">" & My.Resources.Localization.AsteriskDescription & "</div>")
        Else
            _htmlString?.Append("<div style='width: 100%; padding-top: 10px;'>")
            ' OrElse short-circuits, so _standards, which is Nothing when standards are off, is
            ' never read in that case.
            If Not ShowOverallStandards OrElse _standards.Count = 0 Then
                Dim participantData As New TTJavaLibrary.ParticipantData
                If participant.IsViewable Then
                    _exportData.participants.Add(participantData)
                End If

                ' Each participant's page starts on a new printed page and is kept whole where the
                ' printer allows.
                _htmlString?.Append("<div style='float: left; width: 98%; padding-bottom: 60px; padding-right: 20px; page-break-inside: avoid;")
                _htmlString?.Append(" page-break-before: always;")
                _htmlString?.Append("'>")
                _htmlString?.Append("<table class='reportTable' style='width: 100%;'>")
                ' An empty session ID omits the Session barcode column. That column appears only
                ' on per-standard pages.
                AddSectionHeaders(participant, String.Empty, Session.BaseSession.CreationDate)
                _htmlString?.Append("</table>")

                AddParticipantInfo(participant)

                _htmlString?.Append("<table class='reportTable' style='width: 100%;'>")
                AddQuestionTableHeaders()
                AddQuestionsWithoutStandards(participant)
                _htmlString?.Append("</table>")
                _htmlString?.Append("</div>")
            Else
                AddQuestionsWithStandards(participant)
            End If
            _htmlString?.Append("</div>")
        End If

        ' Resets the column count so the next participant's AddQuestionTableHeaders starts again
        ' from the two fixed columns.
        _headerCount = 2
    End Sub

    ''' <summary>
    ''' Writes every session question in order, numbered from 1. Rows alternate starting unshaded,
    ''' so the second, fourth and later rows get highlightedRow.
    ''' </summary>
    Private Sub AddQuestionsWithoutStandards(ByVal participant As TTParticipant)
        Dim isEvenRow As Boolean = False

        For i As Integer = 0 To _session.QuestionCount - 1
            AddQuestionRow(_session.Question(i), i + 1, isEvenRow, participant)
            isEvenRow = Not isEvenRow
        Next
    End Sub

    ''' <summary>
    ''' Writes one page per standard for a participant, each with the heading row, participant info
    ''' and only the questions tagged with that standard. A question tagged with several standards
    ''' produces a row, and a response export entry, on each of those pages. The row shading
    ''' continues across pages rather than restarting.
    ''' </summary>
    Private Sub AddQuestionsWithStandards(ByVal participant As TTParticipant)
        Dim numCorrect As Integer = 0
        Dim numQuestions As Integer = 0
        Dim response As TTResponse
        Dim isEvenRow As Boolean = False
        Dim x As Integer = 0
        Dim participantData As New TTJavaLibrary.ParticipantData
        If participant.IsViewable Then
            _exportData.participants.Add(participantData)
        End If
        Dim standardData As TTJavaLibrary.StandardData = Nothing
        participantData.standardsPercentages = New List(Of TTJavaLibrary.StandardsPercentageData)

        ' First pass per standard: counts correct responses among its tagged questions, and counts
        ' how many of those questions are graded, for AddStandard's percentage.
        For Each myStandard As TTStandard In _standards
            numCorrect = 0
            numQuestions = 0

            ' A participant with no response to a question gets Nothing from Responses, which
            ' counts as not correct.
            For x = 0 To _session.QuestionCount - 1
                If _session.Question(x).Base.HasStandard(myStandard) Then
                    response = participant.Responses(_session.Question(x).Key)
                    If Not IsNothing(response) AndAlso response.State = TTValueType.Correct Then
                        numCorrect += 1
                    End If
                    If _session.Question(x).Base.IsGraded Then
                        numQuestions += 1
                    End If
                End If
            Next

            ' Unlike the plain layout, these pages break after themselves, so each standard of a
            ' participant ends its own printed page.
            _htmlString?.Append("<div style='float: left; width: 98%; padding-bottom: 60px; padding-right: 20px; page-break-inside: avoid;")
            _htmlString?.Append(" page-break-after: always;")
            _htmlString?.Append("'>")
            _htmlString?.Append("<table class='reportTable' style='width: 100%;'>")
            AddSectionHeaders(participant, myStandard.Text, Session.BaseSession.CreationDate)
            _htmlString?.Append("</table>")

            AddParticipantInfo(participant)

            _htmlString?.Append("<table class='reportTable' style='width: 100%;'>")
            ' Each standard page writes its own headers, which count the columns afresh.
            _headerCount = 2
            AddQuestionTableHeaders()
            AddStandard(myStandard, numCorrect, numQuestions)

            ' The standard's question list is exported only the first time its ID is met, which is
            ' on the first viewable participant. Later participants set standardData to Nothing
            ' and skip recording IDs.
            If Not _exportData.standards.ContainsKey(myStandard.ID) Then
                standardData = New TTJavaLibrary.StandardData
                standardData.questionIds = New List(Of String)
                standardData.text = myStandard.Text
                _exportData.standards.Add(myStandard.ID, standardData)
            Else
                standardData = Nothing
            End If

            ' Second pass writes the rows. Question numbers keep their session position, so a
            ' standard tagged on the second and fifth questions shows rows 2 and 5.
            For x = 0 To _session.QuestionCount - 1
                If _session.Question(x).Base.HasStandard(myStandard) Then
                    If Not IsNothing(standardData) Then
                        standardData.questionIds.Add(PublicMethods.ShowGUID(_session.Question(x).Base.GUID))
                    End If
                    AddQuestionRow(_session.Question(x), x + 1, isEvenRow, participant)
                    isEvenRow = Not isEvenRow
                End If
            Next
            _htmlString?.Append("</table>")
            _htmlString?.Append("</div>")
        Next
    End Sub

    ''' <summary>
    ''' Writes the standard's heading row across all columns and adds a percentage entry to the
    ''' current participant's export data. The percentage is the ratio of correct responses to
    ''' graded tagged questions. For example, 3 correct of 4 graded gives 0.75, displayed as 75.00
    ''' through XPercent and exported as 0.75.
    ''' </summary>
    Private Sub AddStandard(ByVal standard As TTStandard, ByVal totalCorrect As Integer, ByVal totalQuestions As Integer)
        Dim participantData As TTJavaLibrary.ParticipantData = GetCurrentParticipantData()
        Dim percentageData As New TTJavaLibrary.StandardsPercentageData
        Dim percentCorrect As Double = totalCorrect / totalQuestions

        _htmlString?.Append("<tr><td colspan='" & _headerCount & "' class='Standards'>")
        _htmlString?.Append(HTMLEncode(standard.Text))
        ' When no tagged question is graded, the heading shows only the standard text and the
        ' percentage is not exported. The entry is still added with the standard ID.
        If totalQuestions > 0 Then
            _htmlString?.Append(" - " & Common.DisplayString(My.Resources.Localization.XPercent, Format(percentCorrect * 100, DOUBLE_FORMAT_TWO_DECIMALS)))
            percentageData.percentage = percentCorrect
        End If
        _htmlString?.Append("</td></tr>")

        percentageData.standardId = standard.ID
        participantData.standardsPercentages.Add(percentageData)
    End Sub

    ''' <summary>
    ''' Writes one table row in a fixed order. AddQuestion sets _currentQuestionData and AddResponse
    ''' appends the response entry before the optional helpers read them. The optional cells must
    ''' follow the same flag order as AddQuestionTableHeaders, or the columns misalign.
    ''' </summary>
    Private Sub AddQuestionRow(ByVal question As TTSessionLibrary.ITTQuestion, questionNum As Integer, isEvenRow As Boolean, ByVal participant As TTParticipant)

        If isEvenRow Then
            _htmlString?.Append("<tr class='highlightedRow'>")
        Else
            _htmlString?.Append("<tr>")
        End If

        AddQuestion(question, questionNum)
        AddResponse(question, participant)

        ' Correct answers run before answer choices. For multiple-choice questions,
        ' AddCorrectAnswers fills the exported answer choices, and AddAnswerChoices then finds the
        ' list present and does not export it again.
        If _showCorrectAnswers Then
            _htmlString?.Append("<td style='text-align: left; font-style: italic;'>")
            AddCorrectAnswers(question)
            _htmlString?.Append("</td>")
        End If

        If _showAnswerChoices Then
            _htmlString?.Append("<td style='text-align: left;'>")
            AddAnswerChoices(question)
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
    ''' Writes the numbered question cell and, for matching questions, the list of match items. The
    ''' question's export entry is created only on its first appearance. Otherwise
    ''' _currentQuestionData is cleared, which stops the later helpers from re-exporting details.
    ''' </summary>
    Private Sub AddQuestion(ByVal question As ITTQuestion, ByVal questionNum As Integer)
        Dim questionKey As String = PublicMethods.ShowGUID(question.Base.GUID)
        Dim questionData As TTJavaLibrary.QuestionData
        _htmlString?.Append("<td style='text-align: left;'><b>" & questionNum & ".</b> ")
        _htmlString?.Append(HTMLEncode(question.Text))

        If Not _exportData.questions.ContainsKey(questionKey) Then
            questionData = New TTJavaLibrary.QuestionData
            questionData.questionType = TTJavaLibrary.TTBaseReportExportData.getQuestionType(question)
            questionData.questionText = New TTJavaLibrary.BulletedLabel
            questionData.questionText.bullet = questionNum & My.Resources.Localization.bulletPunctuation
            questionData.questionText.text = question.Text
            _exportData.questions.Add(questionKey, questionData)
            _currentQuestionData = questionData
        Else
            _currentQuestionData = Nothing
        End If

        'Display the matches
        If question.TPQuestionType = TTQuestionType.Matching Then
            Dim matchingQuestion As MatchingQuestion = DirectCast(question.Base, MatchingQuestion)
            ' Sized from MatchCount so Join receives exactly one string per match.
            Dim matchStrings(0 To matchingQuestion.MatchCount - 1) As String
            Dim matchData As TTJavaLibrary.BulletedLabel = Nothing

            If Not IsNothing(_currentQuestionData) Then
                _currentQuestionData.matches = New List(Of TTJavaLibrary.BulletedLabel)
            End If

            _htmlString?.Append("<div style='padding-left: 14px; padding-top: 6px;'>")
            For i As Integer = 0 To matchingQuestion.MatchCount - 1
                matchStrings(i) = matchingQuestion.GetMatchBullet(i) & ". " & HTMLEncode(matchingQuestion.Match(i).Text)
                If Not IsNothing(_currentQuestionData) Then
                    matchData = New TTJavaLibrary.BulletedLabel
                    matchData.bullet = matchingQuestion.GetMatchBullet(i) & My.Resources.Localization.bulletPunctuation
                    matchData.text = matchingQuestion.Match(i).Text
                    _currentQuestionData.matches.Add(matchData)
                End If
            Next
            _htmlString?.Append(Join(matchStrings, "<br><br class='emptySpace'>"))
            _htmlString?.Append("</div>")
        End If

        _htmlString?.Append("</td>")
    End Sub

    ''' <summary>
    ''' Writes the header row and counts each optional column into _headerCount. For example, with
    ''' correct answers and response times on, the count rises from 2 to 4. Callers must reset the
    ''' count to 2 beforehand, or the counts accumulate across pages.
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
    ''' Writes a three-row header: column captions, then barcode-encoded values, then the same
    ''' values as plain text. The sessionId parameter receives the standard text on standards pages
    ''' and is empty otherwise. An empty value omits that column from all three rows.
    ''' </summary>
    Private Sub AddSectionHeaders(ByVal participant As TTParticipant, ByVal sessionId As String, ByVal dateCreated As Date)
        ' Anonymous sessions print "-" in place of the user ID in both the barcode and text rows.
        Dim userInfo As String = If(_session.BaseSession.IsAnonymous, "-", participant.Userinfo)
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<th>" & My.Resources.Localization.userId & "</th>")
        If Not String.IsNullOrEmpty(sessionId) Then _htmlString?.Append("<th>Session</th>")
        _htmlString?.Append("<th>" & My.Resources.Localization.dateCreated & "</th>")
        _htmlString?.Append("</tr>")
        ' The value is HTML-encoded before barcode encoding. The date uses the short date format
        ' in both the barcode and the text row.
        _htmlString?.Append("<tr><td style='text-align: center;'>" & BarcodeEncode(HTMLEncode(userInfo)) & "</td>")
        If Not String.IsNullOrEmpty(sessionId) Then _htmlString?.Append("<td style='text-align: center;'>" & BarcodeEncode(HTMLEncode(sessionId)) & "</td>")
        _htmlString?.Append("<td style='text-align: center;'>" & BarcodeEncode(FormatDateTime(dateCreated, DateFormat.ShortDate).ToString) & "</td></tr>")
        _htmlString?.Append("<tr><td style='text-align: center;'>" & HTMLEncode(userInfo) & "</td>")
        If Not String.IsNullOrEmpty(sessionId) Then _htmlString?.Append("<td style='text-align: center;'>" & HTMLEncode(sessionId) & "</td>")
        _htmlString?.Append("<td style='text-align: center;'>" & FormatDateTime(dateCreated, DateFormat.ShortDate).ToString & "</td></tr>")
    End Sub

    ''' <summary>
    ''' Writes the response cell with correct or incorrect shading and an indicator, and appends a
    ''' new response entry to the current participant. Every call adds an entry, even for anonymous
    ''' questions or missing responses, so GetCurrentResponseData always returns this row's entry
    ''' afterwards.
    ''' </summary>
    Private Sub AddResponse(ByVal question As ITTQuestion, ByVal participant As TTParticipant)
        Dim response As TTResponse = participant.Responses(question.Key)
        Dim cssClass As String = ""
        Dim answers() As String = Nothing
        Dim responseString As String = ""
        Dim isCorrect As String = ""
        Dim participantData As TTJavaLibrary.ParticipantData = GetCurrentParticipantData()
        Dim responseData As New TTJavaLibrary.ResponseData
        participantData.responses.Add(responseData)
        responseData.questionId = PublicMethods.ShowGUID(question.Base.GUID)

        ' Anonymous questions show only the anonymous label and export it as the value with a
        ' not-set correctness. The method then returns before any response is looked up.
        If question.Base.Anonymous Then
            _htmlString?.Append("<td style='text-align: left; font-style: italic'>" & My.Resources.Localization.anonymous & "</td>")
            responseData.responseValue = My.Resources.Localization.anonymous
            responseData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(TTValueType.NotSet)
            Exit Sub
        End If

        If Not IsNothing(response) Then
            ' Move-to-move questions display their answer changes as the response and also export
            ' them as response history.
            If Not question.TPQuestionType = TTQuestionType.M2M Then
                answers = response.Answers(question.IsVersion, True, False, True)
            Else
                answers = DirectCast(response, M2MResponse).AnswerChanges
                If answers.Length > 0 Then
                    responseData.responseHistory = New List(Of String)
                    responseData.responseHistory.AddRange(answers)
                End If
            End If

            If Not IsNothing(answers) Then
                ' Each answer is HTML-encoded separately before joining, so the break markup
                ' between them is not escaped.
                responseString = Join(Array.ConvertAll(answers, Function(a As String) HTMLEncode(a)), "<br><br class='emptySpace'>")
            Else
                responseString = ""
            End If

            ' States other than Correct or Incorrect leave the cell unshaded and without an
            ' indicator.
            If response.State = TTValueType.Correct Then
                cssClass = " class='correctAnswerShaded'"
                isCorrect = " " & TTBaseReport._correctAnswerIndicator
            ElseIf response.State = TTValueType.Incorrect Then
                cssClass = " class='incorrectAnswerShaded'"
                isCorrect = " " & TTBaseReport._incorrectAnswerIndicator
            End If

            ' Correctness is exported from the response state, and the value is exported in a form
            ' that depends on the question type.
            responseData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(response.State)
            SetResponseDataResponseValue(question, response, responseData)
        Else
            responseData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(TTValueType.NotSet)
        End If

        _htmlString?.Append("<td style='text-align: left;'" & cssClass & ">")
        _htmlString?.Append(responseString)
        ' Multiple-choice cells get a trailing break before the indicator, so the indicator sits
        ' on its own line.
        If question.TPQuestionType = TTQuestionType.MC Then
            _htmlString?.Append("<br><br class='emptySpace'>")
        End If
        _htmlString?.Append(isCorrect)
        _htmlString?.Append("</td>")
    End Sub

    ''' <summary>
    ''' For choice-based types, exports each chosen answer with its bullet and correctness instead
    ''' of one string. Every other type except move-to-move exports the response's report text.
    ''' </summary>
    Private Sub SetResponseDataResponseValue(ByVal question As TTSessionLibrary.ITTQuestion, ByVal response As TTSessionLibrary.TTResponse, ByVal responseData As TTJavaLibrary.ResponseData)
        Dim answers As List(Of TTAnswer)
        Select Case question.TPQuestionType
            Case TTQuestionType.MC, TTQuestionType.TF, TTQuestionType.Matching, TTQuestionType.Order
                answers = response.MultiChoiceAnswers
                Dim answerChoiceData As TTJavaLibrary.AnswerChoiceData
                responseData.multipleChoiceResponseValue = New List(Of TTJavaLibrary.AnswerChoiceData)
                For Each answer As TTAnswer In answers
                    answerChoiceData = New TTJavaLibrary.AnswerChoiceData
                    answerChoiceData.text = answer.Text
                    answerChoiceData.bullet = DirectCast(question, ITTMultiChoiceQuestion).GetBullet(answer) & My.Resources.Localization.bulletPunctuation
                    answerChoiceData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(answer.ValueType)
                    responseData.multipleChoiceResponseValue.Add(answerChoiceData)
                Next
            ' Move-to-move responses were already exported as history by AddResponse, so there is
            ' nothing to add here.
            Case TTQuestionType.M2M
            Case Else
                responseData.responseValue = response.ReportResponse
        End Select
    End Sub

    ''' <summary>
    ''' Only the four choice-based types produce a list. Any other type leaves the cell holding just
    ''' the non-breaking space that AddQuestionRow appends.
    ''' </summary>
    Private Sub AddAnswerChoices(ByVal question As ITTQuestion)
        Select Case question.TPQuestionType
            Case TTQuestionType.MC, TTQuestionType.TF
                AddAnswerChoices(DirectCast(question, ITTMultiChoiceQuestion))
            Case TTQuestionType.Order, TTQuestionType.Matching
                AddAnswerChoices(DirectCast(question, ITTMultiChoiceQuestion))
        End Select
    End Sub

    ''' <summary>
    ''' Lists every answer choice with its bullet and marks correct ones green with the correct
    ''' indicator. The choices are exported only when this question is exported for the first time
    ''' and AddCorrectAnswers has not already filled them.
    ''' </summary>
    Private Sub AddAnswerChoices(ByVal question As TTSessionLibrary.ITTMultiChoiceQuestion)
        Dim answerChoices(0 To question.AnswerCount - 1) As String
        Dim answerChoice As String
        Dim bullet As String = Nothing
        Dim answerChoiceData As TTJavaLibrary.AnswerChoiceData = Nothing
        Dim answerChoicesData As List(Of TTJavaLibrary.AnswerChoiceData) = Nothing

        ' answerChoicesData stays Nothing unless this call created the list. That gate decides
        ' whether the loop exports anything.
        If Not IsNothing(_currentQuestionData) AndAlso question.AnswerCount > 0 AndAlso IsNothing(_currentQuestionData.answerChoices) Then
            _currentQuestionData.answerChoices = New List(Of TTJavaLibrary.AnswerChoiceData)
            answerChoicesData = _currentQuestionData.answerChoices
        End If

        For i As Integer = 0 To question.AnswerCount - 1
            ' Bullets come from the answer index in the base question, so they follow its bullet
            ' style.
            bullet = DirectCast(question.Base, MultiChoiceQuestion).GetBullet(i)
            answerChoice = "<b>" & bullet & ".</b> " & HTMLEncode(question.Answers(i).Text)
            If question.Answers(i).IsCorrect Then
                answerChoice = "<font style='color: green;'>" & answerChoice & " " & TTBaseReport._correctAnswerIndicator & "</font>"
            End If
            answerChoices(i) = answerChoice

            'Save the data
            If Not IsNothing(answerChoicesData) Then
                answerChoiceData = New AnswerChoiceData
                answerChoiceData.bullet = bullet & My.Resources.Localization.bulletPunctuation
                answerChoiceData.text = question.Answers(i).Text
                answerChoiceData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(question.Answers(i).ValueType)
                _currentQuestionData.answerChoices.Add(answerChoiceData)
            End If
        Next
        _htmlString?.Append(Join(answerChoices, "<br><br class='emptySpace'>"))
    End Sub

    Private Sub AddCorrectAnswers(ByVal question As ITTQuestion)
        Select Case question.TPQuestionType
            Case TTQuestionType.MC, TTQuestionType.TF
                AddCorrectAnswers(CType(question, ITTMultiChoiceQuestion))
            Case TTQuestionType.SA
                AddCorrectAnswers(DirectCast(question.Base, ShortAnswerQuestion))
            Case TTQuestionType.NR
                AddCorrectAnswers(DirectCast(question.Base, NumericResponseQuestion))
            Case TTQuestionType.Matching
                AddCorrectAnswers(DirectCast(question.Base, MatchingQuestion), CType(question, ITTMultiChoiceQuestion))
            Case TTQuestionType.M2M, TTQuestionType.Likert
                'There are no correct answers for these types of questions
        End Select
    End Sub

    ''' <summary>
    ''' Shows only the correct choices, but exports every choice with its correctness. The export
    ''' list is replaced on each first-time export of a question.
    ''' </summary>
    Private Sub AddCorrectAnswers(ByVal question As TTSessionLibrary.ITTMultiChoiceQuestion)
        Dim correctAnswers As New List(Of String)
        Dim answerChoiceData As AnswerChoiceData = Nothing

        ' A question with no answers gets no export list. The loop below then runs no iterations,
        ' so the Add is never reached.
        If Not IsNothing(_currentQuestionData) AndAlso question.AnswerCount > 0 Then
            _currentQuestionData.answerChoices = New List(Of TTJavaLibrary.AnswerChoiceData)
        End If

        For i As Integer = 0 To question.AnswerCount - 1
            If question.Answers(i).IsCorrect Then
                correctAnswers.Add("<b>" & DirectCast(question.Base, MultiChoiceQuestion).GetBullet(i) & ". </b>" & HTMLEncode(question.Answers(i).Text))
            End If

            'Save the data
            If Not IsNothing(_currentQuestionData) Then
                answerChoiceData = New AnswerChoiceData
                answerChoiceData.bullet = DirectCast(question.Base, MultiChoiceQuestion).GetBullet(i) & My.Resources.Localization.bulletPunctuation
                answerChoiceData.text = question.Answers(i).Text
                answerChoiceData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(question.Answers(i).ValueType)
                _currentQuestionData.answerChoices.Add(answerChoiceData)
            End If
        Next

        _htmlString?.Append(Join(correctAnswers.ToArray, "<br><br class='emptySpace'>"))
    End Sub

    ''' <summary>
    ''' Prints the keywords joined by "; " after the keywords label, even when the list is empty.
    ''' They are exported only when there is at least one keyword.
    ''' </summary>
    Private Sub AddCorrectAnswers(ByVal question As ShortAnswerQuestion)
        _htmlString?.Append("<b>" & My.Resources.Localization.keywords & My.Resources.Localization.labelSeparator & "</b> ")
        _htmlString?.Append(HTMLEncode(Join(question.Keywords.ToArray, "; ")))
        If Not IsNothing(_currentQuestionData) AndAlso question.KeywordCount > 0 Then
            _currentQuestionData.keywords = New List(Of String)
            _currentQuestionData.keywords.AddRange(question.Keywords)
        End If
    End Sub

    ''' <summary>
    ''' Prints the acceptable value and the range, each only when its check passes, and exports
    ''' whichever is present into one shared values object.
    ''' </summary>
    Private Sub AddCorrectAnswers(ByVal question As NumericResponseQuestion)
        If HasAcceptableValue(question) Then
            _htmlString?.Append("<b>" & My.Resources.Localization.acceptableValue & My.Resources.Localization.labelSeparator & "</b> ")
            _htmlString?.Append(question.AcceptableValue)
            If Not IsNothing(_currentQuestionData) Then
                _currentQuestionData.numericResponseValues = New TTJavaLibrary.NumericResponseValuesData
                _currentQuestionData.numericResponseValues.acceptableValue = question.AcceptableValue
            End If
        End If
        ' Expression-type questions get a line break between the two parts even when only one part
        ' is printed.
        If question.NumericValueType = NumericResponseValueType.Expression Then
            _htmlString?.Append("<br><br class='emptySpace'>")
        End If
        If HasRange(question) Then
            _htmlString?.Append("<b>" & My.Resources.Localization.range & My.Resources.Localization.labelSeparator & "</b> ")
            _htmlString?.Append("{" & question.MinimumValue & ", " & question.MaximumValue & "}")
            If Not IsNothing(_currentQuestionData) Then
                ' The values object may already exist from the acceptable-value part. It is
                ' created only when missing, so that value is kept.
                If IsNothing(_currentQuestionData.numericResponseValues) Then
                    _currentQuestionData.numericResponseValues = New TTJavaLibrary.NumericResponseValuesData
                End If
                _currentQuestionData.numericResponseValues.minValue = question.MinimumValue
                _currentQuestionData.numericResponseValues.maxValue = question.MaximumValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each match, shows the answer it pairs with, using the bullet that answer has among the
    ''' question's choices, in match order. The same pairs are exported when this is the question's
    ''' first appearance.
    ''' </summary>
    Private Sub AddCorrectAnswers(ByVal matchingQuestion As MatchingQuestion, ByVal question As ITTMultiChoiceQuestion)
        Dim correctMatches As New List(Of String)
        Dim matchAnswer As TTAnswer = Nothing
        Dim matchBullet As String = Nothing
        Dim matchData As TTJavaLibrary.BulletedLabel = Nothing

        If Not IsNothing(_currentQuestionData) AndAlso matchingQuestion.MatchCount > 0 Then
            _currentQuestionData.correctMatches = New List(Of TTJavaLibrary.BulletedLabel)
        End If

        For i As Integer = 0 To matchingQuestion.MatchCount - 1
            matchAnswer = matchingQuestion.Match(i).Answer
            matchBullet = question.GetBullet(matchAnswer)
            correctMatches.Add("<b>" & matchBullet & ". </b>" & HTMLEncode(matchAnswer.Text))

            If Not IsNothing(_currentQuestionData) Then
                matchData = New TTJavaLibrary.BulletedLabel
                matchData.bullet = matchBullet & My.Resources.Localization.bulletPunctuation
                matchData.text = matchAnswer.Text
                _currentQuestionData.correctMatches.Add(matchData)
            End If
        Next
        _htmlString?.Append(Join(correctMatches.ToArray, "<br><br class='emptySpace'>"))
    End Sub

    ''' <summary>
    ''' Writes the participant's response history for this question, looked up by assigned device
    ''' ID, as one line per entry. The entries go into the response entry that AddResponse just
    ''' created. Move-to-move and undefined questions are skipped here, since AddResponse already
    ''' handled the move-to-move history.
    ''' </summary>
    Private Sub AddResponseHistory(ByVal question As ITTQuestion, ByVal participant As TTParticipant)
        Dim isMC As Boolean = (question.TPQuestionType = TTQuestionType.MC OrElse question.TPQuestionType = TTQuestionType.TF OrElse _
                               question.TPQuestionType = TTQuestionType.Order OrElse question.TPQuestionType = TTQuestionType.Matching)
        Dim multiChoiceQuestion As MultiChoiceQuestion = Nothing
        Dim responseHistory As List(Of ResponseEntry)
        Dim responseHistoryList As List(Of String)
        Dim answerInt As Integer
        ' This relies on AddResponse having run earlier in the same row. Otherwise this would be
        ' the previous question's entry.
        Dim responseData As TTJavaLibrary.ResponseData = GetCurrentResponseData()

        If question.Base.Anonymous Then
            _htmlString?.Append("<i>" & My.Resources.Localization.anonymous & "</i>")
            responseData.responseHistory = New List(Of String)
            responseData.responseHistory.Add(My.Resources.Localization.anonymous)
            Exit Sub
        End If

        If question.TPQuestionType <> TTQuestionType.M2M AndAlso question.TPQuestionType <> TTQuestionType.Undefined Then
            If isMC Then
                multiChoiceQuestion = DirectCast(question.Base, MultiChoiceQuestion)
            End If
            responseHistory = question.ResponseHistoryEntries(participant.AssignedDeviceID)
            If Not IsNothing(responseHistory) Then
                responseHistoryList = New List(Of String)
                ' The export list is created only when entries exist. The loop only adds when
                ' there are entries, so the list is never Nothing when written to.
                If responseHistory.Count > 0 Then
                    responseData.responseHistory = New List(Of String)
                End If
                For Each entry As ResponseEntry In responseHistory
                    ' Free-text entries are shown as recorded. An empty entry means the response
                    ' was cleared.
                    If Not isMC Then
                        If Not String.IsNullOrEmpty(entry.Response) Then
                            responseHistoryList.Add(HTMLEncode(entry.Response))
                            responseData.responseHistory.Add(entry.Response)
                        Else
                            responseHistoryList.Add(RESPONSE_CLEARED)
                            responseData.responseHistory.Add(RESPONSE_CLEARED)
                        End If
                    Else
                        ' Each digit in a choice entry becomes a bullet and any other character is
                        ' kept, each followed by "; ". The trailing "; " is removed with
                        ' ToString(0, Length - 2). A three-character entry yields three items
                        ' separated by "; ".
                        Dim sb As New System.Text.StringBuilder("")
                        For Each ch As Char In entry.Response
                            If Char.IsNumber(ch) Then
                                ' For non-numerical bullet styles the digit is shifted to a
                                ' zero-based index: '1' becomes 0, '2' becomes 1, and '0' becomes
                                ' 9. With numerical bullets the digit is used directly as the
                                ' index.
                                If multiChoiceQuestion.BulletStyle <> TTBulletStyle.Numerical Then
                                    answerInt = (CInt(CStr(ch)) + 9) Mod 10
                                Else
                                    answerInt = CInt(CStr(ch))
                                End If
                                sb.Append(multiChoiceQuestion.GetBullet(answerInt) & "; ")
                            Else
                                sb.Append(ch & "; ")
                            End If
                        Next
                        ' The length check also keeps the ToString trim from running on an empty
                        ' builder, which would need a negative length.
                        If entry.Response.Length > 0 Then
                            responseHistoryList.Add(HTMLEncode(sb.ToString(0, sb.Length - 2)))
                            responseData.responseHistory.Add(sb.ToString(0, sb.Length - 2))
                        Else
                            responseHistoryList.Add(RESPONSE_CLEARED)
                            responseData.responseHistory.Add(RESPONSE_CLEARED)
                        End If
                    End If
                Next
                _htmlString?.Append(Join(responseHistoryList.ToArray, "<br><br class='emptySpace'>"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Response time is the seconds between the question's start time and the response time, shown
    ''' to three decimals. It is also stored on the row's response entry. With no response the cell
    ''' stays empty.
    ''' </summary>
    Private Sub AddResponseTime(ByVal question As ITTQuestion, ByVal participant As TTParticipant)
        Dim response As TTResponse = participant.Responses(question.Key)
        Dim responseTime As Double
        If Not IsNothing(response) Then
            responseTime = response.Time.Subtract(response.Question.StartTime).TotalSeconds
            _htmlString?.Append(Format(responseTime, DOUBLE_FORMAT_THREE_DECIMALS) & " " & My.Resources.Localization.secondsAbbreviation)
            GetCurrentResponseData.responseTime = responseTime
        End If
    End Sub

    ''' <summary>
    ''' Builds the options panel with its checkboxes preset from the current flags, so it opens
    ''' showing the report's present settings.
    ''' </summary>
    Public Overrides Function GetOptions(ByVal browser As System.Windows.Forms.WebBrowser) As BaseReportOptions
        Dim options As New ResultsByParticipantOptions(Me, browser, _session)
        With options
            .chkCorrectAnswers.Checked = _showCorrectAnswers
            .chkAnswerChoices.Checked = _showAnswerChoices
            .chkResponseHistory.Checked = _showResponseHistory
            .chkResponseTimes.Checked = _showResponseTimes
            .chkOverallStandards.Checked = _showOverallStandards
            .chkActiveParticipantsOnly.Checked = _showActiveParticipantsOnly
            .Name = "pnlReportOptions"
        End With
        Return options
    End Function

    ''' <summary>
    ''' Steps to the next participant anchor and wraps to the first after the last. With 3 anchors,
    ''' index 2 moves to 0. Since DisplayReport resets the index to 0, the first call after display
    ''' scrolls to index 1.
    ''' </summary>
    Public Overrides Sub ScrollToNextParticipant(ByVal browser As System.Windows.Forms.WebBrowser)
        If browser.Document.Links.Count > 0 Then
            _currentParticipant = (_currentParticipant + 1) Mod browser.Document.Links.Count
            browser.Document.Links(_currentParticipant).ScrollIntoView(True)
        End If
    End Sub

    ''' <summary>
    ''' Steps back one anchor and wraps from the first to the last. With 3 anchors, index 0 moves to
    ''' 2.
    ''' </summary>
    Public Overrides Sub ScrollToPreviousParticipant(ByVal browser As System.Windows.Forms.WebBrowser)
        If browser.Document.Links.Count > 0 Then
            _currentParticipant -= 1
            If _currentParticipant < 0 Then _currentParticipant = browser.Document.Links.Count - 1
            browser.Document.Links(_currentParticipant).ScrollIntoView(True)
        End If
    End Sub

    ''' <summary>
    ''' Creates a fresh export object for each run and keeps a typed reference in _exportData for
    ''' the helpers to fill.
    ''' </summary>
    Protected Overrides Function InitializeExportData() As TTBaseReportExportData
        _exportData = New TTResultsByParticipantExportData
        Return _exportData
    End Function

#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' Returns the most recently added participant entry, or Nothing when none exists yet. The
    ''' helpers treat that last entry as the participant being written.
    ''' </summary>
    Private Function GetCurrentParticipantData() As TTJavaLibrary.ParticipantData
        Dim participantData As TTJavaLibrary.ParticipantData = Nothing
        If Not IsNothing(_exportData.participants) AndAlso _exportData.participants.Count > 0 Then
            participantData = _exportData.participants(_exportData.participants.Count - 1)
        End If
        Return participantData
    End Function

    ''' <summary>
    ''' Returns the last response entry of the current participant, which is the one AddResponse
    ''' added for the row being written. It returns Nothing when there is no participant or no
    ''' response entry.
    ''' </summary>
    Private Function GetCurrentResponseData() As TTJavaLibrary.ResponseData
        Dim responseData As TTJavaLibrary.ResponseData = Nothing
        Dim participantData As TTJavaLibrary.ParticipantData = GetCurrentParticipantData()
        If Not IsNothing(participantData) AndAlso Not IsNothing(participantData.responses) AndAlso participantData.responses.Count > 0 Then
            responseData = participantData.responses(participantData.responses.Count - 1)
        End If

        Return responseData
    End Function

#End Region

End Class
