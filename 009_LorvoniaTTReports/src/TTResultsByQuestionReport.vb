' Builds an HTML results-by-question report for a polling session and, alongside it, fills an
' export data object with the same figures. DisplayReport drives each run: it fills the export
' labels and options, optionally splits participants into top and bottom percentile groups, then
' walks the session's questions either in order or grouped under each standard. For each question
' AddQuestion writes the heading and sets _currentQuestionData, which the chart, statistics,
' word-cloud and image methods that follow write into; a repeated question leaves it Nothing, so
' only HTML is added. Chart and hotspot images go to a temp folder as PNG files, and ExportAsHtml
' copies them beside an exported file and rewrites their URIs to relative paths.
Imports Turning.TTSessionLibrary
Imports System.Text
Imports System.IO
Imports System.Web
Imports System.Windows.Forms
Imports TTUI

''' <summary>
''' Holds the option flags that DisplayReport and AddQuestionContent read, plus per-run state
''' (_currentQuestionData, _currentStandardData and the scroll index) that is overwritten as each
''' question and standard is written, so one instance renders one report at a time.
''' </summary>
Public Class TTResultsByQuestionReport
    Inherits TTBaseSessionReport
#Region "Properties"
    ''' <summary>
    ''' When True, DisplayReport builds the top and bottom percentile groups and AddQuestionContent
    ''' appends the difficulty and discrimination table to each answered question. The value is also
    ''' copied into the export options and the options panel checkbox.
    ''' </summary>
    Protected _showDifficultyIndex As Boolean = False
    Public Property ShowDifficultyIndex() As Boolean
        Get
            Return _showDifficultyIndex
        End Get
        Set(value As Boolean)
            _showDifficultyIndex = value
        End Set
    End Property

    ''' <summary>
    ''' When True, each answered question gets a mean, median, variance and standard deviation
    ''' table. The figures are computed only for numeric, multiple-choice, multi-response and
    ''' priority-ranking questions and show as NA for every other type.
    ''' </summary>
    Protected _showQuestionStats As Boolean = False
    Public Property ShowQuestionStats() As Boolean
        Get
            Return _showQuestionStats
        End Get
        Set(value As Boolean)
            _showQuestionStats = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses between the two layouts in DisplayReport. False lists every question once in session
    ''' order. True groups questions under each standard, and each standard shows its overall
    ''' percentage.
    ''' </summary>
    Protected _showOverallStandards As Boolean = False
    Public Property ShowOverallStandards() As Boolean
        Get
            Return _showOverallStandards
        End Get
        Set(value As Boolean)
            _showOverallStandards = value
        End Set
    End Property

    ''' <summary>
    ''' When True, AddQuestionContent looks for a JPG named after the question GUID in the session's
    ''' Screenshots folder, and ExportAsHtml copies that folder beside the exported file.
    ''' </summary>
    Protected _showScreenshots As Boolean = False
    Public Property ShowScreenshots() As Boolean
        Get
            Return _showScreenshots
        End Get
        Set(value As Boolean)
            _showScreenshots = value
        End Set
    End Property

    ''' <summary>
    ''' Selects how many distinct answers AddResponseChart_Common lists for short-answer and numeric
    ''' questions. highLow shares the value 0 with TOP, so it is handled exactly like TOP.
    ''' </summary>
    Public Enum ResponseAmount As Integer
        TOP = 0
        ALL = 1
        highLow = TOP
    End Enum

    ''' <summary>
    ''' Stays at its default value of 0 (TOP) unless set. By default, short-answer and numeric
    ''' tables therefore show at most NUM_RESPONSES_DISPLAYED rows.
    ''' </summary>
    Private _shortAnswerNumericResponseAmount As ResponseAmount
    Public Property ShortAnswerNumericResponseAmount As ResponseAmount
        Get
            Return _shortAnswerNumericResponseAmount
        End Get
        Set(value As ResponseAmount)
            _shortAnswerNumericResponseAmount = value
        End Set
    End Property

    ''' <summary>
    ''' When True, essay questions list every response text, sorted. When False, essays show no
    ''' response table at all. The constructor sets it to False.
    ''' </summary>
    Private _ShowEssayResponses As Boolean
    Public Property ShowEssayResponses As Boolean
        Get
            Return _ShowEssayResponses
        End Get
        Set(value As Boolean)
            _ShowEssayResponses = value
        End Set
    End Property

    ''' <summary>
    ''' When True, essay and short-answer questions get a word-cloud PNG, embedded inline as a
    ''' base64 data URI and also stored in the export images. The constructor sets it to False.
    ''' </summary>
    Private _ShowWordClouds As Boolean
    Public Property ShowWordClouds As Boolean
        Get
            Return _ShowWordClouds
        End Get
        Set(value As Boolean)
            _ShowWordClouds = value
        End Set
    End Property


#End Region
#Region "Member Variables"
    ''' <summary>
    ''' Row limit passed to ShowTopResults when the TOP amount is chosen. For example, a
    ''' short-answer question with 30 distinct answers lists 11 of them, while the totals row still
    ''' counts all responses.
    ''' </summary>
    Private Const NUM_RESPONSES_DISPLAYED As Integer = 11
    ''' <summary>
    ''' Lower cutoff in GetTopAndBottomPercent: participants whose percentile rank is at or below 27
    ''' join the bottom group. The top group is chosen by a separate test against 73.
    ''' </summary>
    Private Const TOP_BOTTOM_PERCENTAGE As Double = 27.0
    ''' <summary>
    ''' Filled by GetTopAndBottomPercent only when ShowDifficultyIndex is True; otherwise it keeps
    ''' whatever value it already had.
    ''' </summary>
    Private _topParticipants As List(Of Turning.TTSessionLibrary.TTParticipant)
    Private _bottomParticipants As List(Of Turning.TTSessionLibrary.TTParticipant)
    ''' <summary>
    ''' Index into the browser's Links collection, used by the scroll methods. Each DisplayReport
    ''' resets it to 0.
    ''' </summary>
    Private _currentQuestion As Integer = 0

    ''' <summary>
    ''' Participant filter passed to every GetResults call. When it is Nothing, AddStandard falls
    ''' back to the session's participants and AddDifficultyIndexChart to the question's parent
    ''' participants.
    ''' </summary>
    Protected _participants As List(Of TTParticipant) = Nothing
    ''' <summary>
    ''' Created by InitializeExportData. DisplayReport and the Add methods write labels, options,
    ''' questions and standards into it, so it has to exist before DisplayReport runs.
    ''' </summary>
    Protected _exportData As TTJavaLibrary.TTResultsByQuestionExportData = Nothing

    ''' <summary>
    ''' Export entry for the question being rendered, set by AddQuestion. Nothing means the question
    ''' was already exported: every export write below is skipped by an IsNothing check, while the
    ''' HTML is still written.
    ''' </summary>
    Private _currentQuestionData As TTJavaLibrary.QuestionData = Nothing
    ''' <summary>
    ''' Export entry of the standard most recently written by AddStandard.
    ''' DisplayReportWithStandards appends the IDs of that standard's questions to it.
    ''' </summary>
    Private _currentStandardData As TTJavaLibrary.StandardData = Nothing

    ''' <summary>
    ''' Shared by all instances and created on first use in AddChartBitmap. Its display properties
    ''' are set again before each bitmap, so settings do not carry over from one question to the
    ''' next.
    ''' </summary>
    Protected Shared oChart As TTUI.TTChart
    ''' <summary>
    ''' One font object shared by all instances and assigned to the chart before each bitmap is
    ''' drawn.
    ''' </summary>
    Private Shared ReadOnly _chartFont As New Font("Arial", 8)

#End Region
#Region "Constructors"
    ''' <summary>
    ''' Sets the localized title and the report type that the base class uses, and turns off essay
    ''' responses and word clouds until a caller enables them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ShowEssayResponses = False
        ShowWordClouds = False

        _reportTitle = My.Resources.Localization.resultsByQuestion
        _reportType = ReportTypes.RESULTS_BY_QUESTION
    End Sub
#End Region
#Region "Methods"

#Region "Standard Methods"

    ''' <summary>
    ''' Adds the two CSS classes this report uses after the base styles: questionDiv for question
    ''' headings written by AddQuestion, and standardDiv for standard headings written by
    ''' AddStandard. With no HTML builder, the null-conditional calls write nothing.
    ''' </summary>
    Protected Overrides Sub AddCSS()
        MyBase.AddCSS()
        _htmlString?.Append("div.questionDiv {" & vbCrLf)
        _htmlString?.Append(vbTab & "font-weight: bold;" & vbCrLf)
        _htmlString?.Append(vbTab & "text-align: left;" & vbCrLf)
        _htmlString?.Append(vbTab & "line-height: 22px;" & vbCrLf)
        _htmlString?.Append(vbTab & "padding-bottom: 20px;" & vbCrLf)
        _htmlString?.Append("}" & vbCrLf & vbCrLf)

        _htmlString?.Append("div.standardDiv {" & vbCrLf)
        _htmlString?.Append(vbTab & "font-weight: bold;" & vbCrLf)
        _htmlString?.Append(vbTab & "text-align: left;" & vbCrLf)
        _htmlString?.Append("}" & vbCrLf & vbCrLf)
    End Sub

    ''' <summary>
    ''' Entry point for one render, and the order of its steps matters. Labels and options go into
    ''' _exportData first. The percentile groups are built before any question is written. The
    ''' questions dictionary is replaced so that AddQuestion's duplicate check starts empty for this
    ''' run.
    ''' </summary>
    Protected Overrides Sub DisplayReport()
        ' Resets the scroll position so the next and previous buttons start from the first
        ' question of the newly rendered page.
        _currentQuestion = 0
        SetExportDataLabels()
        SetExportDataReportOptions()

        If _showDifficultyIndex = True Then
            _topParticipants = New List(Of TTParticipant)
            _bottomParticipants = New List(Of TTParticipant)
            GetTopAndBottomPercent(_topParticipants, _bottomParticipants)
        End If

        ' Fixed-width wrapper that every question and standard block floats inside; it is closed
        ' at the end of this method.
        _htmlString?.Append("<div style='width: 730px;'>")

        _exportData.questions = New Dictionary(Of String, TTJavaLibrary.QuestionData)

        If ShowOverallStandards = False Then
            DisplayReportWithoutStandards()
        Else
            DisplayReportWithStandards()
        End If

        _htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Stores each localized caption under a fixed key so the exporter can label its output in the
    ''' user's language. The six keys from keywords to valuesInRange also get the label separator
    ''' appended.
    ''' </summary>
    Private Sub SetExportDataLabels()
        _exportData.labels.Add("responses", My.Resources.Localization.responses)
        _exportData.labels.Add("percent", My.Resources.Localization.percent)
        _exportData.labels.Add("count", My.Resources.Localization.count)
        _exportData.labels.Add("weightedCount", My.Resources.Localization.weightedCount)
        _exportData.labels.Add("totals", My.Resources.Localization.totals)
        _exportData.labels.Add("questionStatistics", My.Resources.Localization.questionStatistics)
        _exportData.labels.Add("mean", My.Resources.Localization.mean)
        _exportData.labels.Add("median", My.Resources.Localization.median)
        _exportData.labels.Add("variance", My.Resources.Localization.variance)
        _exportData.labels.Add("standardDeviation", My.Resources.Localization.standardDeviation)
        _exportData.labels.Add("difficultyDiscrimination", My.Resources.Localization.difficultyDiscrimination)
        _exportData.labels.Add("meanScoreCorrect", My.Resources.Localization.meanScoreCorrect)
        _exportData.labels.Add("meanScoreIncorrect", My.Resources.Localization.meanScoreIncorrect)
        _exportData.labels.Add("standardDeviationOfScores", My.Resources.Localization.standardDeviationOfScores)
        _exportData.labels.Add("difficulty", My.Resources.Localization.difficulty)
        _exportData.labels.Add("discrimination", My.Resources.Localization.discrimination)
        _exportData.labels.Add("keywords", My.Resources.Localization.keywords & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("keywordMatches", My.Resources.Localization.keywordMatches & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("acceptableValue", My.Resources.Localization.acceptableValue & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("acceptableValueMatches", My.Resources.Localization.acceptableValueMatches & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("range", My.Resources.Localization.range & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("valuesInRange", My.Resources.Localization.valuesInRange & My.Resources.Localization.labelSeparator)
        _exportData.labels.Add("correctAnswerIndicator", My.Resources.Localization.correctAnswerIndicator)
        _exportData.labels.Add("noResponses", My.Resources.Localization.noResponses)
        _exportData.labels.Add("noStandards", My.Resources.Localization.noStandards)
    End Sub

    ''' <summary>
    ''' Mirrors the current option flags into the export data. Charts are switched on for export
    ''' whatever the flags say, and the Excel export type for this report is set to XLSM.
    ''' </summary>
    Private Sub SetExportDataReportOptions()
        _exportData.options = New TTJavaLibrary.ResultsByQuestionOptionsData
        _exportData.options.charts = True
        _exportData.options.difficultyDiscrimination = _showDifficultyIndex
        _exportData.options.screenshots = _showScreenshots
        _exportData.options.standards = _showOverallStandards
        _exportData.options.statistics = _showQuestionStats

        _excelExportFileType = ExcelExportFileTypes.XLSM
    End Sub

    ''' <summary>
    ''' Writes every question in session order, numbered from 1. Each question's GUID goes into
    ''' questionsOrder, so the export lists questions in the same order as the HTML.
    ''' </summary>
    Private Sub DisplayReportWithoutStandards()
        Dim question As ITTQuestion
        _exportData.questionsOrder = New List(Of String)

        For index As Integer = 0 To _session.QuestionCount - 1
            question = _session.Question(index)
            _exportData.questionsOrder.Add(ShowGUID(question.Base.GUID))

            AddQuestionContent(question, index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Layout used when ShowOverallStandards is True. With no standards it writes a notice and
    ''' falls back to the plain layout. Otherwise each standard gets a heading with its score,
    ''' followed by an indented block of the questions that carry it.
    ''' </summary>
    Private Sub DisplayReportWithStandards()
        Dim standards As List(Of TTStandard) = GetStandards()
        Dim questionNumber As Integer = 1

        ' With an empty standard list, the notice is followed by the ordinary question-order
        ' layout, so the report still shows every question.
        If standards.Count = 0 Then
            Me._htmlString?.Append("<div style='float: left; padding-bottom: 40px; font-style: italic;'>" & My.Resources.Localization.noStandards & "</div>")
            DisplayReportWithoutStandards()
        Else
            _exportData.standards = New Dictionary(Of String, TTJavaLibrary.StandardData)
            _exportData.standardsOrder = New List(Of String)

            For Each standard As TTStandard In standards
                Me._htmlString?.Append("<div style='float: left; width: 100%; padding-bottom: 40px; page-break-inside: avoid;'>")

                ' Has to run before the inner loop, because it sets _currentStandardData, which
                ' receives the question IDs appended below.
                AddStandard(standard)
                Me._htmlString?.Append("<div style='float: left; width: 100%; padding-left: 30px;'>")

                ' Numbering restarts for every standard but advances for every session question,
                ' matched or not, so each question keeps its session position. For example, if
                ' only questions 1 and 3 carry a standard, they appear as 1 and 3.
                questionNumber = 1
                For Each question As ITTQuestion In Me._session.Questions
                    ' A question that carries several standards is written under each one. Only
                    ' its first occurrence gets an export QuestionData entry, because AddQuestion
                    ' checks the questions dictionary.
                    If question.Base.HasStandard(standard) = True Then
                        Me._currentStandardData.questionIds.Add(ShowGUID(question.Base.GUID))
                        AddQuestionContent(question, questionNumber)
                    End If
                    questionNumber += 1
                Next

                Me._htmlString?.Append("</div>")
                Me._htmlString?.Append("</div>")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes one question block. The heading comes first, then either the response table and chart
    ''' with the optional statistics, difficulty and screenshot sections, or a no-responses line.
    ''' AddQuestion has to run first because it sets _currentQuestionData for every later step.
    ''' </summary>
    Protected Sub AddQuestionContent(question As ITTQuestion, questionNumber As Integer)
        ' page-break-inside: avoid keeps a question's block on one printed page where possible,
        ' and the bottom padding separates consecutive questions.
        Me._htmlString?.Append("<div style='float: left; width: 100%; padding-bottom: 76px; page-break-inside: avoid;'>")

        AddQuestion(questionNumber, question)

        ' Only questions with at least one response get tables, charts, statistics or screenshots,
        ' so every step inside this branch has results to work with.
        If question.ResponseCount > 0 Then    'Has Responses
            Me._htmlString?.Append("<div style='float: left; position: relative; width: 100%;'>")

            AddResponseChart(question)
            AddChartBitmap(question)

            Me._htmlString?.Append("</div>")

            ' The statistics and difficulty tables share one row container, which is written only
            ' when at least one of them is enabled. Each table floats left inside it, so they sit
            ' side by side when both are on.
            If _showQuestionStats = True OrElse _showDifficultyIndex = True Then
                Me._htmlString?.Append("<div style='float: left; width: 100%; padding-top: 30px;'>")
                If _showQuestionStats = True Then
                    AddQuestionStatsChart(question, Me._htmlString)
                End If
                If _showDifficultyIndex Then
                    AddDifficultyIndexChart(question, Me._htmlString)
                End If
                Me._htmlString?.Append("</div>")
            End If

            ' Screenshots are reached only inside the has-responses branch, so an unanswered
            ' question shows no screenshot even when one exists.
            If _showScreenshots = True Then
                'Screen Shots
                AddScreenShots(question)
            End If
        Else
            ' Unanswered questions show only this message, and their export entry gets no results
            ' object.
            Me._htmlString?.Append("<div style='float: left; width: 100%;'>" & My.Resources.Localization.noResponses & "</div>")
        End If

        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Writes the question heading and registers the export entry. The heading reads: number,
    ''' bullet punctuation, encoded question text, then the localized type in parentheses. The same
    ''' type text is reused in the export label.
    ''' </summary>
    Protected Sub AddQuestion(questionNumber As Integer, question As ITTQuestion)
        Dim questionText As String
        Dim questionID As String
        Dim qType As TTQuestionType = question.TPQuestionType

        Me._htmlString?.Append("<div class='questionDiv' style='float: left; width: 100%;'>")
        ' Each question writes exactly one anchor with an href. ScrollToNextQuestion and
        ' ScrollToPreviousQuestion step through questions by their index in the document's Links
        ' collection.
        Me._htmlString?.Append("<a name='" & question.Key & "' href=''></a>")
        Me._htmlString?.Append(questionNumber & My.Resources.Localization.bulletPunctuation & " ")
        Me._htmlString?.Append(HTMLEncode(question.Text) & " ")

        ' Picks the localized type label shown after the question text. Multiple-choice questions
        ' are further split into true/false, demographic assignment and plain multiple choice. M2S
        ' uses the same label as M2M, and any unlisted type shows as Unknown.
        Select Case qType
            Case TTQuestionType.Essay
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Essay)
            Case TTQuestionType.ShortAnswer
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.ShortAnswer)
            Case TTQuestionType.MultiChoiceMultiResponse
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.MultiChoiceMultiResponse)
            Case TTQuestionType.MultiChoice
                ' The cast requires the Base of every MultiChoice question to be a
                ' MultiChoiceQuestion. TrueFalse is tested before GroupAssignment, so a question
                ' with both flags is labelled true/false.
                Dim mcQuestion As MultiChoiceQuestion = CType(question.Base, MultiChoiceQuestion)

                If mcQuestion.TrueFalse Then
                    questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.TrueFalse)
                Else
                    If mcQuestion.GroupAssignment Then
                        questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.DemographicAssignment)
                    Else
                        questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.MultiChoice)
                    End If
                End If

            Case TTQuestionType.Numeric
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Numeric)
            Case TTQuestionType.Matching
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Matching)
            Case TTQuestionType.M2M
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.M2M)
            Case TTQuestionType.M2S
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.M2M)
            Case TTQuestionType.PriorityRanking
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.PriorityRanking)
            Case TTQuestionType.Hotspot
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Hotspot)
            Case TTQuestionType.Unknown
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Unknown)
            Case Else
                questionText = DisplayString(My.Resources.Localization.ParanVal, My.Resources.Localization.Unknown)
        End Select

        Me._htmlString?.Append(questionText)
        Me._htmlString?.Append("</div>")

        ' Export entries are keyed by the formatted GUID. The first time a GUID is seen, a new
        ' entry becomes _currentQuestionData. A repeat sets it to Nothing, so later steps for that
        ' question add HTML only and leave the first entry untouched.
        questionID = ShowGUID(question.Base.GUID)
        If Not _exportData.questions.ContainsKey(questionID) Then
            Dim exportQuestion As New TTJavaLibrary.QuestionData
            exportQuestion.questionType = TTJavaLibrary.TTBaseReportExportData.getQuestionType(question)
            exportQuestion.questionText = New TTJavaLibrary.BulletedLabel()
            exportQuestion.questionText.bullet = questionNumber & My.Resources.Localization.bulletPunctuation
            exportQuestion.questionText.text = question.Text & " " & questionText
            _exportData.questions.Add(questionID, exportQuestion)

            Me._currentQuestionData = exportQuestion
        Else
            Me._currentQuestionData = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Chooses the table layout by question type. Hotspot, short-answer and essay questions also
    ''' get an extra picture after the table (the hotspot image or a word cloud). M2M, Survey and
    ''' any type not listed here, such as M2S, write no table.
    ''' </summary>
    Protected Sub AddResponseChart(question As ITTQuestion)
        Select Case question.TPQuestionType
            Case TTQuestionType.MultiChoice, TTQuestionType.MultiChoiceMultiResponse, TTQuestionType.PriorityRanking
                AddResponseChart_MultipleChoice(CType(question, ITTMultiChoiceQuestion))
            Case TTQuestionType.Hotspot
                AddResponseChart_Generic(question)

                AddHotSpotResults(CType(question.Base, HotSpotQuestion))
            Case TTQuestionType.ShortAnswer
                AddResponseChart_ShortAnswer(question)
                AddWordCloud_ShortAnswer(question)
            Case TTQuestionType.Numeric
                AddResponseChart_NumericResponse(question)
            Case TTQuestionType.Matching
                AddResponseChart_Matching(CType(question, ITTMultiChoiceQuestion))
            Case TTQuestionType.Essay
                AddResponseChart_Essay(question)
                AddWordCloud_Essay(question)
            Case TTQuestionType.M2M, TTQuestionType.Survey
                'NOTHING
        End Select
    End Sub

    ''' <summary>
    ''' Table for multiple-choice, multi-response and priority-ranking questions. It has one row per
    ''' answer with percent and count, in answer order, followed by a totals row. For priority
    ''' ranking the count column is labelled as a weighted count.
    ''' </summary>
    Protected Sub AddResponseChart_MultipleChoice(multipleChoiceQuestion As ITTMultiChoiceQuestion)
        ' counts(i) belongs to Answers(i). The loop below reads one answer per count, so the
        ' answer list must be at least as long as the counts array.
        Dim results As TTResults = multipleChoiceQuestion.GetResults(_participants)
        Dim counts() As Double = results.GetCounts

        ' The export results object is created here, before any later step writes keyword,
        ' statistics or difficulty data into it.
        If Not IsNothing(_currentQuestionData) Then
            _currentQuestionData.results = New TTJavaLibrary.ResultsData
            _currentQuestionData.results.responses = New List(Of TTJavaLibrary.ResponseCountsData)
        End If

        Me._htmlString?.Append("<div style='float: left; margin-left: 14px;'>")
        Me._htmlString?.Append("<table class='reportTable'>")

        Me._htmlString?.Append("<tr>")
        Me._htmlString?.Append("<td class='responseColumn'>&nbsp;</td>")
        Me._htmlString?.Append("<th colspan='2'>" & My.Resources.Localization.responses & "</th>")
        Me._htmlString?.Append("</tr>")

        Dim countTitle As String
        If multipleChoiceQuestion.TPQuestionType <> TTQuestionType.PriorityRanking Then
            countTitle = My.Resources.Localization.count
        Else
            countTitle = My.Resources.Localization.weightedCount
        End If

        Me._htmlString?.Append("<tr>")
        Me._htmlString?.Append("<td class='responseColumn' style='width: 140px;'>&nbsp;</td>")
        Me._htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" & My.Resources.Localization.percent & "</td>")
        Me._htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" & countTitle & "</td>")
        Me._htmlString?.Append("</tr>")

        Dim percent As Double = 0
        Dim totalResponses As Double = 0
        Dim answer As TTAnswer = Nothing

        ' Percent uses total responses as the denominator. For example, 3 of 12 responses gives
        ' 0.25, shown as 25 through XPercent and stored as 0.25 in the export. With zero
        ' responses, every percent is 0.
        totalResponses = results.Responses
        For index As Integer = 0 To counts.Length - 1 Step 1
            answer = multipleChoiceQuestion.Answers(index)

            If totalResponses <> 0 Then
                percent = counts(index) / totalResponses
            Else
                percent = 0
            End If

            Dim correctAnswer As String = ""
            If answer.IsCorrect = True Then
                correctAnswer = " class='correctAnswer'"
            End If

            Dim columnHighlight As String = ""
            ' Even-indexed rows (first, third and so on) get the highlighted column class, which
            ' gives alternating shading.
            If index Mod 2 = 0 Then
                columnHighlight = " class='highlightedColumn'"
            End If

            ' For a correct answer, the whole row gets the correctAnswer class and the indicator
            ' is added after the encoded text, so it stands out both by style and by symbol.
            Me._htmlString?.Append("<tr" & correctAnswer & ">")
            'Response
            Me._htmlString?.Append("<td class='responseColumn' style='width: 140px;'>")
            Me._htmlString?.Append(HTMLEncode(answer.Text))

            If answer.IsCorrect = True Then
                Me._htmlString?.Append(" " & _correctAnswerIndicator)
            End If

            Me._htmlString?.Append("</td>")
            'Percentage

            Me._htmlString?.Append("<td" & columnHighlight & ">" & DisplayString(My.Resources.Localization.XPercent, CStr(Math.Round(percent * 100, 2))) & "</td>")

            'Count
            Me._htmlString?.Append("<td" & columnHighlight & ">" & counts(index) & "</td>")

            Me._htmlString?.Append("</tr>")

            'Add to export templates
            If Not IsNothing(_currentQuestionData) Then
                Dim exportData As New TTJavaLibrary.ResponseCountsData()
                exportData.text = answer.Text
                exportData.percentage = percent
                ' The Double count is converted to Integer for export, so a fractional weighted
                ' count from priority ranking is rounded to a whole number.
                exportData.count = CType(counts(index), Integer)
                exportData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(answer.ValueType)

                _currentQuestionData.results.responses.Add(exportData)
            End If
        Next

        ' The totals row goes inside the same table, before the table is closed.
        AddResultChartTotals(results, multipleChoiceQuestion)

        Me._htmlString?.Append("</table>")
        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Table for matching questions. Each match pair gets one row, labelled "match (answer)", and
    ''' every row is styled as correct because each row is a correct pairing. The percentages and
    ''' the totals row both use the number of responders rather than responses.
    ''' </summary>
    Private Sub AddResponseChart_Matching(question As ITTMultiChoiceQuestion)
        Dim matchingQuestion As MatchingQuestion = CType(question.Base, MatchingQuestion)
        Dim results As TTResults = matchingQuestion.GetResults(_participants)
        Dim counts() As Double = results.GetCounts

        If Not IsNothing(_currentQuestionData) Then
            _currentQuestionData.results = New TTJavaLibrary.ResultsData
            _currentQuestionData.results.responses = New List(Of TTJavaLibrary.ResponseCountsData)
        End If

        Me._htmlString?.AppendLine("<div style='float: left; margin-left: 14px;'>")
        Me._htmlString?.AppendLine("<table class='reportTable'>")

        Me._htmlString?.AppendLine("<tr>")
        Me._htmlString?.AppendLine("<td class='responseColumn'>&nbsp;</td>")
        Me._htmlString?.AppendLine("<th colspan='2'>" & My.Resources.Localization.responses & "</th>")
        Me._htmlString?.AppendLine("</tr>")

        Me._htmlString?.AppendLine("<tr>")
        Me._htmlString?.AppendLine("<td class='responseColumn' style='width: 140px;'>&nbsp;</td>")
        Me._htmlString?.AppendLine("<td style='width: 100px; text-align: center; font-weight: bold;'>" & My.Resources.Localization.percent & "</td>")
        Me._htmlString?.AppendLine("<td style='width: 100px; text-align: center; font-weight: bold;'>" & My.Resources.Localization.count & "</td>")
        Me._htmlString?.AppendLine("</tr>")

        Dim percent As Double = 0
        Dim totalResponses As Double = 0

        ' The denominator is responders. For example, 8 of 10 responders matching a pair gives
        ' 0.8, shown as 80.
        totalResponses = results.Responders

        ' The row count comes from MatchCount, so counts must hold an entry for every match index.
        For index As Integer = 0 To matchingQuestion.MatchCount - 1 Step 1
            Dim match As MatchingQuestion.MatchAnswer = matchingQuestion.Match(index)

            percent = counts(index) / totalResponses

            Dim columnHighlight As String = ""
            If index Mod 2 = 0 Then
                columnHighlight = " class='highlightedColumn'"
            End If

            Dim answerText As String = match.Text & " (" & match.Answer.Text & ")"

            Me._htmlString?.AppendLine("<tr class='correctAnswer'>")
            'Response
            Me._htmlString?.AppendLine("<td class='responseColumn' style='width: 140px;'>")
            Me._htmlString?.AppendLine(HTMLEncode(answerText))
            Me._htmlString?.AppendLine("</td>")

            'Percentage
            Me._htmlString?.AppendLine("<td" & columnHighlight & ">" & DisplayString(My.Resources.Localization.XPercent, CStr(Math.Round(percent * 100, 2))) & "</td>")

            'Count
            Me._htmlString?.AppendLine("<td" & columnHighlight & ">" & counts(index) & "</td>")

            Me._htmlString?.AppendLine("</tr>")

            'Add to export template
            If Not IsNothing(_currentQuestionData) Then
                Dim exportData As New TTJavaLibrary.ResponseCountsData()
                exportData.text = answerText
                exportData.percentage = percent
                exportData.count = CType(counts(index), Integer)
                ' Every matching row is exported as a correct value, consistent with the
                ' correctAnswer row class above.
                exportData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(TTValueType.CorrectValue)

                _currentQuestionData.results.responses.Add(exportData)
            End If
        Next

        AddResultChartTotals(results, question)

        Me._htmlString?.AppendLine("</table>")
        Me._htmlString?.AppendLine("</div>")
    End Sub

    ''' <summary>
    ''' Shared table builder for hotspot, short-answer and numeric questions, listing results by
    ''' name. It opens an outer relative div and an inner div but closes only the inner one. Callers
    ''' have to append the closing div after adding anything positioned inside it.
    ''' </summary>
    Protected Sub AddResponseChart_Common(question As ITTQuestion)
        Dim allResults As TTResults = question.GetResults(_participants)
        Dim individualResults As TTResults

        ' For short-answer and numeric questions, the rows listed depend on
        ' ShortAnswerNumericResponseAmount. TOP and highLow list at most 11 rows via
        ' ShowTopResults with True; ALL lists every result with False. Other types list all
        ' results unchanged.
        If question.TPQuestionType = TTQuestionType.ShortAnswer OrElse question.TPQuestionType = TTQuestionType.Numeric Then
            If _shortAnswerNumericResponseAmount = ResponseAmount.TOP Then
                individualResults = allResults.ShowTopResults(NUM_RESPONSES_DISPLAYED, True)
            ElseIf _shortAnswerNumericResponseAmount = ResponseAmount.ALL Then
                individualResults = allResults.ShowTopResults(allResults.Results.Count, False)
            Else
                individualResults = allResults.ShowTopResults(NUM_RESPONSES_DISPLAYED, True)
            End If
        Else
            individualResults = allResults
        End If

        If Not IsNothing(_currentQuestionData) Then
            _currentQuestionData.results = New TTJavaLibrary.ResultsData
            _currentQuestionData.results.responses = New List(Of TTJavaLibrary.ResponseCountsData)
        End If

        ' The outer div is position: relative. The keyword and acceptable-value tables that
        ' callers add use position: absolute with bottom 0, so they sit at the bottom of this
        ' block.
        Me._htmlString?.Append("<div style='float: left; position: relative;'>")
        Me._htmlString?.Append("<div style='float: left;'>")
        Me._htmlString?.Append("<table class='reportTable'>")

        Me._htmlString?.Append("<tr>")
        Me._htmlString?.Append("<td class='responseColumn'>&nbsp;</td>")
        Me._htmlString?.Append("<th colspan='2'>" & My.Resources.Localization.responses & "</th>")
        Me._htmlString?.Append("</tr>")


        Me._htmlString?.Append("<tr>")
        Me._htmlString?.Append("<td class='responseColumn' style='width: 140px;'>&nbsp;</td>")
        Me._htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" & My.Resources.Localization.percent & "</td>")
        Me._htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" & My.Resources.Localization.count & "</td>")
        Me._htmlString?.Append("</tr>")

        Dim result As TTResult
        Dim percent As Double = 0

        ' A hotspot question with a single result writes no HTML rows here, only the totals row
        ' below. The export gets one entry labelled with the localized responses caption, at 100
        ' percent, with that result's count.
        If question.TPQuestionType = TTQuestionType.Hotspot AndAlso individualResults.Results.Count = 1 Then
            'Expand individual results
            If Not IsNothing(_currentQuestionData) Then
                Dim questData As New TTJavaLibrary.ResponseCountsData()
                questData.text = My.Resources.Localization.responses
                questData.percentage = 1
                questData.count = CInt(individualResults.Result(0).Count)
                questData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(individualResults.Result(0).ValueType)

                _currentQuestionData.results.responses.Add(questData)
            End If
        Else
            For index As Integer = 0 To individualResults.Results.Count - 1 Step 1
                result = individualResults.Result(index)

                ' Percent is taken against all responses even when only the top rows are shown.
                ' Visible rows can therefore sum to less than 100 while the totals row still reads
                ' 100%. For example, 4 of 40 gives 0.1, shown as 10.
                percent = result.Count / allResults.Responses

                Dim correctAnswer As String = ""
                If result.ValueType = TTValueType.CorrectValue Then
                    correctAnswer = " class='correctAnswer'"
                End If

                Dim columnHighlight As String = ""
                If index Mod 2 = 0 Then
                    columnHighlight = " class='highlightedColumn'"
                End If

                Me._htmlString?.Append("<tr" & correctAnswer & ">")
                Me._htmlString?.Append("<td class='responseColumn' style='width: 140px;'>")
                Me._htmlString?.Append(HTMLEncode(result.Name))

                'Correct Indicator
                If result.ValueType = TTValueType.CorrectValue Then
                    Me._htmlString?.Append(" " & _correctAnswerIndicator)
                End If

                Me._htmlString?.Append("</td>")
                'Percentage
                Me._htmlString?.Append("<td" & columnHighlight & ">" & DisplayString(My.Resources.Localization.XPercent, CStr(Math.Round(percent * 100, 2))) & "</td>")
                'Count
                Me._htmlString?.Append("<td" & columnHighlight & ">" & result.Count & "</td>")
                Me._htmlString?.Append("</tr>")

                'Add to export template
                If Not IsNothing(_currentQuestionData) Then
                    Dim exportData As New TTJavaLibrary.ResponseCountsData()
                    exportData.text = result.Name
                    exportData.percentage = percent
                    exportData.count = CType(result.Count, Integer)
                    exportData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(result.ValueType)

                    _currentQuestionData.results.responses.Add(exportData)
                End If
            Next
        End If
        ' Totals come from allResults, not from the trimmed list.
        AddResultChartTotals(allResults, question)

        Me._htmlString?.Append("</table>")
        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Hotspot wrapper: builds the common table, then closes the outer div that
    ''' AddResponseChart_Common left open.
    ''' </summary>
    Protected Sub AddResponseChart_Generic(question As ITTQuestion)
        AddResponseChart_Common(question)

        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Adds the keyword summary inside the block that AddResponseChart_Common left open, then
    ''' closes it. The keyword step has to come after the common table because it writes into the
    ''' export results object that the common step creates.
    ''' </summary>
    Protected Sub AddResponseChart_ShortAnswer(shortAnswerQuestion As ITTQuestion)
        Dim allResults As TTResults = shortAnswerQuestion.GetResults(_participants)

        AddResponseChart_Common(shortAnswerQuestion)

        AddKeywordDataTable(CType(shortAnswerQuestion.Base, ShortAnswerQuestion), allResults)

        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Same pattern as the short-answer path: the acceptable-value and range summary is placed
    ''' inside the open block before it is closed.
    ''' </summary>
    Protected Sub AddResponseChart_NumericResponse(numericQuestion As ITTQuestion)
        Dim allResults As TTResults = numericQuestion.GetResults(_participants)

        AddResponseChart_Common(numericQuestion)

        AddAcceptableValueDataTable(CType(numericQuestion.Base, NumericResponseQuestion), allResults)

        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Writes every essay response as its own row, sorted case-insensitively in the current
    ''' culture, but only when ShowEssayResponses is on and there are responses. Each export entry
    ''' has count 1 and a share of 1 divided by the response count; for example, 4 responses give
    ''' 0.25 each.
    ''' </summary>
    Protected Sub AddResponseChart_Essay(essayQuestion As ITTQuestion)
        If ShowEssayResponses = True AndAlso essayQuestion.ResponseCount > 0 Then
            Dim essayResponseList As New List(Of String)
            Dim essayResponse As String

            For index As Integer = 0 To essayQuestion.ResponseCount - 1 Step 1
                essayResponseList.Add(essayQuestion.Responses(index).ReportResponse)
            Next

            essayResponseList.Sort(StringComparer.CurrentCultureIgnoreCase)

            If Not IsNothing(_currentQuestionData) Then
                _currentQuestionData.results = New TTJavaLibrary.ResultsData
                _currentQuestionData.results.responses = New List(Of TTJavaLibrary.ResponseCountsData)
            End If

            Me._htmlString?.Append("<div style='float: left; position: relative;'>")
            Me._htmlString?.Append("<div style='float: left;'>")
            Me._htmlString?.Append("<table class='reportTable' style='margin-left: 10px; margin-right: 10px'>")

            Me._htmlString?.Append("<tr>")
            Me._htmlString?.Append("<th style='width: 600px;'>" & My.Resources.Localization.responses & "</th>")
            Me._htmlString?.Append("</tr>")

            Dim percent As Double = 0
            For index As Integer = 0 To essayResponseList.Count - 1 Step 1
                essayResponse = essayResponseList(index)

                percent = 1 / essayQuestion.ResponseCount

                Dim heightString As String = ""
                ' Empty responses get a fixed row height so that their row stays visible in the
                ' table.
                If String.IsNullOrEmpty(essayResponse) Then
                    heightString = " height: 30px;"
                End If

                Dim highlightString As String = ""
                If index Mod 2 = 0 Then
                    highlightString = " class='highlightedRow'"
                End If

                Me._htmlString?.Append("<tr" & highlightString & ">")
                Me._htmlString?.Append("<td style='width: 600px; text-align: left; max-width: 600px;" & heightString & "'>")
                Me._htmlString?.Append(HTMLEncode(essayResponse))
                Me._htmlString?.Append("</td>")
                Me._htmlString?.Append("</tr>")

                'Add to export template
                If Not IsNothing(_currentQuestionData) Then
                    Dim exportData As New TTJavaLibrary.ResponseCountsData()
                    exportData.text = essayResponse
                    exportData.percentage = percent
                    exportData.count = 1
                    exportData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(TTValueType.Text)

                    _currentQuestionData.results.responses.Add(exportData)
                End If
            Next


            Me._htmlString?.Append("</table>")
            Me._htmlString?.Append("</div>")
            Me._htmlString?.Append("</div>")
        End If
    End Sub

    ''' <summary>
    ''' Builds a word cloud from the raw essay texts. Word counts are generated from the response
    ''' strings and rendered to a 1024 by 768 image using ten palette colours. The image is saved as
    ''' PNG, embedded inline, and added to the export images when this question is being exported.
    ''' </summary>
    Protected Sub AddWordCloud_Essay(essayQuestion As ITTQuestion)
        If ShowWordClouds = True AndAlso essayQuestion.ResponseCount > 0 Then
            Me._htmlString?.Append("<div style='clear: both;'></div>")
            Me._htmlString?.Append("<div style='float: left; position: relative;'>")
            Me._htmlString?.Append("<div style='float: left; width: 100%; padding-top: 30px;'>")

            ' The palette is read from g_oSettings indexes 0 to 9, ten colours in all.
            Dim colors As New List(Of Color)
            For index As Integer = 0 To 9 Step 1
                colors.Add(g_oSettings(index))
            Next

            Dim responses As New List(Of String)
            For Each response As TTResponse In essayQuestion.Responses
                responses.Add(response.ReportResponse)
            Next

            Dim wc As List(Of TTChart.TTWordCloud.WordCount) = TTChart.TTWordCloud.GenerateWordCounts(responses)
            Dim wordCloudImage As Image = New TTChart.TTWordCloud(1024, 768, colors).GenerateWordCloud(wc)

            Dim memStream As New MemoryStream
            wordCloudImage.Save(memStream, System.Drawing.Imaging.ImageFormat.Png)

            memStream.Flush()

            'save the bytes in the list of images
            If Not IsNothing(_currentQuestionData) Then
                If _currentQuestionData.images Is Nothing Then
                    _currentQuestionData.images = New List(Of TTJavaLibrary.ImageData)
                End If
                ' ToArray copies only the bytes written, which gives exactly the PNG data for the
                ' export image.
                Dim imgData As New TTJavaLibrary.ImageData("WordCloud", Convert.ToBase64String(memStream.ToArray()))
                _currentQuestionData.images.Add(imgData)
            End If

            ' GetBuffer returns the stream's internal buffer, which can be longer than the data
            ' written, so the base64 conversion is bounded by memStream.Length.
            Me._htmlString?.Append("<img src='data:image/png;base64," & Convert.ToBase64String(memStream.GetBuffer, 0, memStream.Length) & "' width='100%'>")
            ' The stream and the image are both disposed once the HTML is written, since neither
            ' is needed afterwards.
            memStream.Dispose()
            wordCloudImage.Dispose()

            Me._htmlString?.Append("</div>")
            Me._htmlString?.Append("</div>")
        End If
    End Sub

    ''' <summary>
    ''' Short-answer version of the word cloud. It builds from the grouped results rather than from
    ''' raw response strings. It has no response-count test of its own, since AddQuestionContent
    ''' calls it only for questions with responses.
    ''' </summary>
    Protected Sub AddWordCloud_ShortAnswer(shortAnswerQuestion As ITTQuestion)
        If ShowWordClouds = True Then
            Dim responses As TTResults = shortAnswerQuestion.GetResults(_participants)

            Me._htmlString?.Append("<div style='clear: both;'></div>")
            Me._htmlString?.Append("<div style='float: left; position: relative;'>")
            Me._htmlString?.Append("<div style='float: left; width: 100%; padding-top: 30px;'>")

            Dim colors As New List(Of Color)
            For index As Integer = 0 To 9 Step 1
                colors.Add(g_oSettings(index))
            Next

            Dim wordCloudImage As Image = New TTChart.TTWordCloud(1024, 768, colors).GenerateWordCloudFromResults(responses)
            Dim memStream As New MemoryStream
            wordCloudImage.Save(memStream, System.Drawing.Imaging.ImageFormat.Png)

            memStream.Flush()

            'save the bytes in the list of images
            If Not IsNothing(_currentQuestionData) Then
                If _currentQuestionData.images Is Nothing Then
                    _currentQuestionData.images = New List(Of TTJavaLibrary.ImageData)
                End If
                Dim imgData As New TTJavaLibrary.ImageData("WordCloud", Convert.ToBase64String(memStream.ToArray()))
                _currentQuestionData.images.Add(imgData)
            End If

            Me._htmlString?.Append("<img src='data:image/png;base64," & Convert.ToBase64String(memStream.GetBuffer, 0, memStream.Length) & "' width='100%'>")
            memStream.Dispose()
            wordCloudImage.Dispose()

            Me._htmlString?.Append("</div>")
            Me._htmlString?.Append("</div>")
        End If
    End Sub

    ''' <summary>
    ''' Encodes an image as PNG bytes, disposing the stream afterwards; used for the hotspot export
    ''' image.
    ''' </summary>
    Private Function ImageToByteArray(image As Image) As Byte()
        Dim data As Byte()
        Using memStream As New System.IO.MemoryStream()
            image.Save(memStream, System.Drawing.Imaging.ImageFormat.Png)

            data = memStream.ToArray
        End Using

        Return data
    End Function

    ''' <summary>
    ''' Draws the hotspot results over the question image, writes the result to the temp reports
    ''' folder as GUID_Results.png and links it by file URI. The same image is base64-encoded into
    ''' the export. ExportAsHtml later rewrites this URI to a relative path.
    ''' </summary>
    Protected Sub AddHotSpotResults(ByVal question As HotSpotQuestion)
        Dim questionImage As Image = question.LoadHotSpotImage()
        Dim imagePath As String = Lorvonia.Repository.Repository.ReportsTempDirectory & ShowGUID(question.GUID) & "_Results.png"
        Dim imageUri As New System.Uri(imagePath)
        ' The temp folder is created before the file is written. CreateDirectory does nothing if
        ' the folder already exists.
        System.IO.Directory.CreateDirectory(Lorvonia.Repository.Repository.ReportsTempDirectory)

        ' The loaded question image is passed in and replaced by the returned result image, which
        ' is what gets saved and exported.
        questionImage = TTBaseReport.GenerateHotSpotResultImage(questionImage, question, _participants)
        Dim pngStream As New IO.MemoryStream : questionImage.Save(pngStream, System.Drawing.Imaging.ImageFormat.Png) : IO.File.WriteAllBytes(imagePath, pngStream.ToArray())

        If Not IsNothing(_currentQuestionData) Then
            If _currentQuestionData.images Is Nothing Then
                _currentQuestionData.images = New List(Of TTJavaLibrary.ImageData)
            End If
            Dim imgData As New TTJavaLibrary.ImageData("Hotspot Results", Convert.ToBase64String(ImageToByteArray(questionImage)))
            _currentQuestionData.images.Add(imgData)
        End If

        Me._htmlString?.Append("<div style='clear: both;'></div>")
        Me._htmlString?.Append("<div style='float: left; position: relative; padding-top: 30px;'>")
        Me._htmlString?.Append("<img style='max-width: 100%; max-height: auto' src=""" & imageUri.AbsoluteUri & """>")
        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Final table row, which shows 100% in every case. The count is total responses, except for
    ''' matching questions, where it is responders so that it agrees with the per-row percentages.
    ''' </summary>
    Private Sub AddResultChartTotals(results As TTResults, question As ITTQuestion)
        Dim totalCount As Integer = results.Responses

        If question.TPQuestionType = TTQuestionType.Matching Then
            totalCount = results.Responders
        End If

        Me._htmlString?.Append("<tr>")
        Me._htmlString?.Append("<td class='responseColumn' style='font-weight: bold;'>" & My.Resources.Localization.totals & "</td>")
        Me._htmlString?.Append("<td class='totals'>100%</td>")
        Me._htmlString?.Append("<td class='totals'>" & totalCount & "</td>")
        Me._htmlString?.Append("</tr>")
    End Sub

    ''' <summary>
    ''' Summary of the keywords and the keyword match count, placed at the bottom right of the open
    ''' block by absolute positioning. Without keywords, both cells show "-" and nothing is added to
    ''' the export.
    ''' </summary>
    Protected Sub AddKeywordDataTable(shortAnswerQuestion As ShortAnswerQuestion, results As TTResults)
        Dim keywords As String
        Dim keywordMatchCount As String

        If shortAnswerQuestion.KeywordCount > 0 Then
            Dim totalMatches As Integer = shortAnswerQuestion.GetMatchCount(results)
            ' The keywords are joined with "; " and HTML-encoded.
            keywords = CStr(HTMLEncode(Join(shortAnswerQuestion.Keywords.ToArray(), "; ")))
            keywordMatchCount = CStr(totalMatches)

            If Not IsNothing(_currentQuestionData) Then
                _currentQuestionData.keywords = New List(Of String)
                _currentQuestionData.keywords.AddRange(shortAnswerQuestion.Keywords)
                ' Writes into the results object created by AddResponseChart_Common, so that step
                ' has to have run first for this question.
                _currentQuestionData.results.keywordMatchCount = totalMatches
            End If
        Else
            keywords = "-"
            keywordMatchCount = "-"
        End If

        Me._htmlString?.Append("<div style='float: left; position: absolute; bottom: 0px; left: 420px;'>")
        Me._htmlString?.Append("<table class='noBordersTable' style='width: 320px;'>")
        Me._htmlString?.Append("<tr>" & _
        "<td style='font-weight: bold; width: 140px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.keywords) & "</td>" & _
        "<td style='width: 180px;'>" & keywords & "</td></tr>")
        Me._htmlString?.Append("<tr><td style='font-weight: bold; width: 140px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.keywordMatches) & "</td>" & _
        "<td style='width: 180px;'>" & keywordMatchCount & "</td></tr>")
        Me._htmlString?.Append("</table>")
        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Summary of a numeric question's acceptable value and range, each with its match count; a
    ''' value or range that is not set shows "-". The export numericResponseValues object is created
    ''' only when at least one of them is set.
    ''' </summary>
    Protected Sub AddAcceptableValueDataTable(numericQuestion As NumericResponseQuestion, results As TTResults)
        Dim acceptableValue As String = "-"
        Dim acceptableMatches As String = "-"

        Dim minMax As String = "-"
        Dim minMaxMatches As String = "-"

        Dim hasAcceptable As Boolean = HasAcceptableValue(numericQuestion)
        Dim hasRange As Boolean = Me.HasRange(numericQuestion)

        If Not IsNothing(_currentQuestionData) Then
            If hasAcceptable = True OrElse hasRange = True Then
                _currentQuestionData.numericResponseValues = New TTJavaLibrary.NumericResponseValuesData
            End If
        End If

        If hasAcceptable = True Then
            ' Counts responses whose result name equals the acceptable value as text; see
            ' GetTotalMatches.
            Dim totalMatches As Integer = GetTotalMatches(numericQuestion, results)
            acceptableValue = numericQuestion.AcceptableValue.ToString()
            acceptableMatches = CStr(totalMatches)

            If Not IsNothing(_currentQuestionData) Then
                _currentQuestionData.numericResponseValues.acceptableValue = numericQuestion.AcceptableValue
                _currentQuestionData.results.acceptableValueMatchCount = totalMatches
            End If
        End If

        If hasRange = True Then
            Dim totalInRange As Integer = GetTotalInRange(numericQuestion, results)
            ' The range is shown as "min - max", for example 1 - 10, next to the number of
            ' responses whose value falls in it.
            minMax = CStr(numericQuestion.MinimumValue) & " - " & CStr(numericQuestion.MaximumValue)
            minMaxMatches = CStr(totalInRange)

            If Not IsNothing(_currentQuestionData) Then
                _currentQuestionData.numericResponseValues.minValue = numericQuestion.MinimumValue
                _currentQuestionData.numericResponseValues.maxValue = numericQuestion.MaximumValue
                _currentQuestionData.results.rangeMatchCount = totalInRange
            End If
        End If

        Me._htmlString?.Append("<div style='float: left; position: absolute; bottom: 0px; left: 420px;'>")
        Me._htmlString?.Append("<table class='noBordersTable' style='width: 320px;'>")
        Me._htmlString?.Append("<tr><td style='font-weight: bold; width: 200px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.acceptableValue) & "</td>" & _
        "<td style='width: 120px;'>" & acceptableValue & "</td></tr>")

        Me._htmlString?.Append("<tr><td style='font-weight: bold; width: 200px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.acceptableValueMatches) & "</td>" & _
        "<td style='width: 120px;'>" & acceptableMatches & "</td></tr>")

        Me._htmlString?.Append("<tr><td style='font-weight: bold; width: 200px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.range) & "</td>" & _
        "<td style='width: 120px;'>" & minMax & "</td></tr>")

        Me._htmlString?.Append("<tr><td style='font-weight: bold; width: 200px;'>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.valuesInRange) & "</td>" & _
        "<td style='width: 120px;'>" & minMaxMatches & "</td></tr>")

        Me._htmlString?.Append("</table>")
        Me._htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Draws a bar chart for chartable types other than hotspot, M2M and M2S. The bitmap is saved
    ''' as GUID_Chart.png in the temp reports folder and positioned absolutely to the right of the
    ''' response table. The time spent is added to chartGenerationTime.
    ''' </summary>
    Protected Sub AddChartBitmap(question As ITTQuestion)
        Dim perfStartTime As Date = Now

        If IsNothing(oChart) Then
            oChart = New TTUI.TTChart
        End If

        If question.TPQuestionType <> TTQuestionType.Hotspot AndAlso oChart.CanGraphData(question.TPQuestionType) = True Then
            If question.TPQuestionType <> TTQuestionType.M2M AndAlso question.TPQuestionType <> TTQuestionType.M2S Then
                Dim chartPath As String = Lorvonia.Repository.Repository.ReportsTempDirectory & ShowGUID(question.Base.GUID) & "_Chart.png"
                Dim chartUri As New System.Uri(chartPath)
                ' counts is used here only to size the chart; the chart object reads the results
                ' itself.
                Dim counts() As Double = question.GetResults(_participants).GetCounts

                oChart.DisplayFont = _chartFont
                oChart.LabelOffset = -6
                oChart.ChartType = TTUI.TTChart.TPAWChartType.Bar
                oChart.UseAntiAliasing = True
                oChart.Denominator = TTUI.TTChart.DenominatorInfo.Responses
                oChart.CorrectColor = Color.FromArgb(111, 165, 67)
                oChart.IncorrectColor = Color.FromArgb(194, 50, 49)
                oChart.NoValueColor = Color.FromArgb(43, 91, 127)

                ' Width is 250 and height grows with the number of answers. For example, 4 answers
                ' give (4 + 1) * 30 + 112 = 262 pixels.
                Dim bmp As Bitmap = oChart.GetChartBitmap(question, 250, ((counts.Length + 1) * 30) + 112, _participants)

                ' Any error while creating the folder or writing the file is swallowed. The img
                ' tag below is still written and points at the path whether or not the file
                ' exists.
                Try
                    If Not System.IO.Directory.Exists(Lorvonia.Repository.Repository.ReportsTempDirectory) Then
                        System.IO.Directory.CreateDirectory(Lorvonia.Repository.Repository.ReportsTempDirectory)
                    End If
                    Dim pngStream As New IO.MemoryStream : bmp.Save(pngStream, System.Drawing.Imaging.ImageFormat.Png) : IO.File.WriteAllBytes(chartPath, pngStream.ToArray())

                Catch ex As System.Exception
                End Try
                ' The bitmap is disposed whether or not saving succeeded.
                bmp?.Dispose()

                Me._htmlString?.Append("<div style='float: left; width: 300px; position: absolute; bottom: 0px; left: 440px;'>")
                Me._htmlString?.Append("<img src=""" & chartUri.AbsoluteUri & """>")
                Me._htmlString?.Append("</div>")

                ' Elapsed time is added only for questions that actually got a chart.
                chartGenerationTime = chartGenerationTime.Add(Now - perfStartTime)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Question statistics table. Numbers are computed only for numeric, multiple-choice,
    ''' multi-response and priority-ranking questions and are formatted to two decimals. They are
    ''' also exported when the question is being exported.
    ''' </summary>
    Protected Sub AddQuestionStatsChart(question As ITTQuestion, ByRef sBuilder As StringBuilder)
        sBuilder.Append("<div style='float: left; padding-right: 20px'>")

        Dim mean As String
        Dim median As String
        Dim variance As String
        Dim stdDev As String
        ' Numeric questions use the response values themselves; the choice types use answer
        ' positions, as described at CalculateMean.
        If question.TPQuestionType = TTQuestionType.Numeric OrElse _
        question.TPQuestionType = TTQuestionType.MultiChoice OrElse _
        question.TPQuestionType = TTQuestionType.MultiChoiceMultiResponse OrElse _
        question.TPQuestionType = TTQuestionType.PriorityRanking Then
            Dim tempMean As Double = CalculateMean(question)
            Dim tempMed As Double = CalculateMedian(question)
            Dim tempVar As Double = CalculateVariance(question)
            Dim tempStd As Double = CalculateStandDev(question)
            mean = Format(tempMean, DOUBLE_FORMAT_TWO_DECIMALS)
            median = Format(tempMed, DOUBLE_FORMAT_TWO_DECIMALS)
            variance = Format(tempVar, DOUBLE_FORMAT_TWO_DECIMALS)
            stdDev = Format(tempStd, DOUBLE_FORMAT_TWO_DECIMALS)

            ' Writes into the results object that the response-chart step created for this
            ' question.
            If Not IsNothing(_currentQuestionData) Then
                Dim statData As New TTJavaLibrary.QuestionStatisticsData()
                statData.mean = tempMean
                statData.median = tempMed
                statData.variance = tempVar
                statData.standardDeviation = tempStd
                _currentQuestionData.results.stats = statData
            End If
        Else
            ' Types without numeric meaning show NA in every cell, and their export entry gets no
            ' statistics.
            mean = "NA"
            median = "NA"
            variance = "NA"
            stdDev = "NA"
        End If

        sBuilder.Append("<table class='reportTable'>" & vbNewLine)
        sBuilder.Append("<tr>")
        sBuilder.Append("<th colspan=""2"">" & My.Resources.Localization.questionStatistics & "</th>" & vbNewLine)
        sBuilder.Append("</tr>")

        'Mean
        sBuilder.Append("<tr>")
        sBuilder.Append("<td width='188px'>")
        sBuilder.Append(My.Resources.Localization.mean)
        sBuilder.Append("</td>")
        sBuilder.Append("<td width='70px'>")
        sBuilder.Append(mean)
        sBuilder.Append("</td>")
        sBuilder.Append("</tr>")

        'Median
        sBuilder.Append("<tr class='highlightedRow'>")
        sBuilder.Append("<td>")
        sBuilder.Append(My.Resources.Localization.median)
        sBuilder.Append("</td>")
        sBuilder.Append("<td width='70px'>")
        sBuilder.Append(median)
        sBuilder.Append("</td>")
        sBuilder.Append("</tr>")

        'Variance
        sBuilder.Append("<tr>")
        sBuilder.Append("<td>")
        sBuilder.Append(My.Resources.Localization.variance)
        sBuilder.Append("</td>")
        sBuilder.Append("<td width='70px'>")
        sBuilder.Append(variance)
        sBuilder.Append("</td>")
        sBuilder.Append("</tr>")

        'Standard Deviation
        sBuilder.Append("<tr class='highlightedRow'>")
        sBuilder.Append("<td>")
        sBuilder.Append(My.Resources.Localization.standardDeviation)
        sBuilder.Append("</td>")
        sBuilder.Append("<td width='70px'>")
        sBuilder.Append(stdDev)
        sBuilder.Append("</td>")
        sBuilder.Append("</tr>")

        'Empty Space
        sBuilder.Append("<tr>")
        sBuilder.Append("<td>")
        sBuilder.Append("&nbsp;")
        sBuilder.Append("</td>")
        sBuilder.Append("<td>")
        sBuilder.Append("&nbsp;")
        sBuilder.Append("</td>")
        sBuilder.Append("</tr>")

        sBuilder.Append("</table>")
        sBuilder.Append("</div>")
    End Sub

    ''' <summary>
    ''' Difficulty and discrimination table, with values chosen in order of precedence. An anonymous
    ''' session or question shows "anonymous" in every cell; an ungraded question shows not
    ''' applicable; no responses shows the no-responses text. Only otherwise are the figures
    ''' computed.
    ''' </summary>
    Protected Sub AddDifficultyIndexChart(question As ITTQuestion, ByRef strBuilder As StringBuilder)
        Dim meanScoreOfCorrect As String
        Dim meanScoreOfIncorrect As String
        Dim standardDeviationOfScores As String
        Dim difficultyIndex As String
        Dim discriminationIndex As String

        If _session.BaseSession.Anonymous = True OrElse question.Base.Anonymous Then
            meanScoreOfCorrect = My.Resources.Localization.anonymous
            meanScoreOfIncorrect = My.Resources.Localization.anonymous
            standardDeviationOfScores = My.Resources.Localization.anonymous
            difficultyIndex = My.Resources.Localization.anonymous
            discriminationIndex = My.Resources.Localization.anonymous
        Else
            If question.Base.IsGraded = False Then
                meanScoreOfCorrect = My.Resources.Localization.notApplicable
                meanScoreOfIncorrect = My.Resources.Localization.notApplicable
                standardDeviationOfScores = My.Resources.Localization.notApplicable
                difficultyIndex = My.Resources.Localization.notApplicable
                discriminationIndex = My.Resources.Localization.notApplicable
            Else
                If question.ResponseCount = 0 Then
                    meanScoreOfCorrect = My.Resources.Localization.noResponses
                    meanScoreOfIncorrect = My.Resources.Localization.noResponses
                    standardDeviationOfScores = My.Resources.Localization.noResponses
                    difficultyIndex = My.Resources.Localization.noResponses
                    discriminationIndex = My.Resources.Localization.noResponses
                Else
                    Dim participants As IEnumerable(Of TTParticipant)

                    If IsNothing(Me._participants) Then
                        participants = question.Parent.Participants    'question.Parent is being used because question.Session loses the changes to the chosen participants of OverallResults session
                    Else
                        participants = Me._participants
                    End If

                    ' Counts participants in the chosen list who gave at least one response in the
                    ' session.
                    Dim totalRespondersCount As Integer = GetTotalRespondersCount(question, participants)
                    Dim correctResponseCount As Integer = GetCorrectResponseCount(participants, question)
                    ' Every responder who did not answer this question correctly counts as
                    ' incorrect, including those who gave no response to it.
                    Dim incorrectResponseCount As Integer = totalRespondersCount - correctResponseCount

                    Dim meanCorrect As Double = GetCorrectAverageScore(participants, question)
                    Dim meanIncorrect As Double = GetIncorrectAverageScore(participants, question)

                    Dim stDevAll As Double = GetStandardDeviation(participants)
                    ' Difficulty is the share of responders who answered correctly. For example, 3
                    ' correct out of 4 responders gives 0.75.
                    Dim diffIndex As Double = correctResponseCount / totalRespondersCount
                    Dim discIndex As Double
                    ' Discrimination compares the mean total score of those who answered correctly
                    ' with that of the rest, scaled by the spread of scores and the group sizes.
                    ' Example: 3 correct and 1 incorrect, means 8 and 4, deviation 2. (8 - 4) / 2
                    ' = 2, times sqrt(3 * 1 / (4 * 3)) = 0.5, gives 1.00.
                    discIndex = (meanCorrect - meanIncorrect) / stDevAll
                    discIndex = discIndex * Math.Sqrt((correctResponseCount * incorrectResponseCount) / ((correctResponseCount + incorrectResponseCount) * (correctResponseCount + incorrectResponseCount - 1)))

                    meanScoreOfCorrect = Format(meanCorrect, DOUBLE_FORMAT_TWO_DECIMALS)
                    meanScoreOfIncorrect = Format(meanIncorrect, DOUBLE_FORMAT_TWO_DECIMALS)
                    standardDeviationOfScores = Format(stDevAll, DOUBLE_FORMAT_TWO_DECIMALS)
                    difficultyIndex = Format(diffIndex, DOUBLE_FORMAT_TWO_DECIMALS)

                    ' NaN arises, for example, with a single responder, where the factor under the
                    ' square root is 0 / 0. It is then shown as not applicable and left unset in
                    ' the export.
                    If Double.IsNaN(discIndex) Then
                        discriminationIndex = My.Resources.Localization.notApplicable
                    Else
                        discriminationIndex = Format(discIndex, DOUBLE_FORMAT_TWO_DECIMALS)
                    End If

                    If Not IsNothing(_currentQuestionData) Then
                        Dim diffData As New TTJavaLibrary.DifficultyAndDiscriminationStatisticsData()
                        diffData.meanScoreOfCorrect = meanCorrect
                        diffData.meanScoreOfIncorrect = meanIncorrect
                        diffData.standardDeviationOfScores = stDevAll
                        diffData.difficultyIndex = diffIndex

                        If Not Double.IsNaN(discIndex) Then
                            diffData.discriminationIndex = discIndex
                        End If

                        _currentQuestionData.results.difficultyAndDiscriminationStats = diffData
                    End If
                End If
            End If
        End If

        strBuilder.Append("<div style='float: left;'>")
        strBuilder.Append("<table class='reportTable'>" & vbNewLine)
        strBuilder.Append("<tr>")
        strBuilder.Append("<th colspan='2'>" & My.Resources.Localization.difficultyDiscrimination & "</th>" & vbNewLine)
        strBuilder.Append("</tr>")

        strBuilder.Append("<tr>")
        strBuilder.Append("<td width='260px'>")
        strBuilder.Append(My.Resources.Localization.meanScoreCorrect)
        strBuilder.Append("</td>")
        strBuilder.Append("<td width='94px'>")
        strBuilder.Append(meanScoreOfCorrect)
        strBuilder.Append("</td>")
        strBuilder.Append("</tr>")

        strBuilder.Append("<tr class='highlightedRow'>")
        strBuilder.Append("<td>")
        strBuilder.Append(My.Resources.Localization.meanScoreIncorrect)
        strBuilder.Append("</td>")
        strBuilder.Append("<td>")
        strBuilder.Append(meanScoreOfIncorrect)
        strBuilder.Append("</td>")
        strBuilder.Append("</tr>")

        strBuilder.Append("<tr>")
        strBuilder.Append("<td>")
        strBuilder.Append(My.Resources.Localization.standardDeviationOfScores)
        strBuilder.Append("</td>")
        strBuilder.Append("<td>")
        strBuilder.Append(standardDeviationOfScores)
        strBuilder.Append("</td>")
        strBuilder.Append("</tr>")

        strBuilder.Append("<tr class='highlightedRow'>")
        strBuilder.Append("<td>")
        strBuilder.Append(My.Resources.Localization.difficulty)
        strBuilder.Append("</td>")
        strBuilder.Append("<td>")
        strBuilder.Append(difficultyIndex)
        strBuilder.Append("</td>")
        strBuilder.Append("</tr>")

        strBuilder.Append("<tr>")
        strBuilder.Append("<td>")
        strBuilder.Append(My.Resources.Localization.discrimination)
        strBuilder.Append("</td>")
        strBuilder.Append("<td>")
        strBuilder.Append(discriminationIndex)
        strBuilder.Append("</td>")
        strBuilder.Append("</tr>")

        strBuilder.Append("</table>")
        strBuilder.Append("</div>")

    End Sub

    ''' <summary>
    ''' Adds the question's screenshot, a JPG named after its GUID in the session's Screenshots
    ''' folder, only when that file exists. Any exception while building the path or URI is caught,
    ''' and the screenshot is left out.
    ''' </summary>
    Protected Sub AddScreenShots(question As ITTQuestion)
        Try
            'Screen Shots
            Dim screenShotPath As String = Me._session.BaseSession.WorkingDirectory & "Screenshots\" & ShowGUID(question.Base.GUID) & ".jpg"
            Dim imageUri As New System.Uri(screenShotPath)

            If System.IO.File.Exists(screenShotPath) Then
                Me._htmlString?.Append("<div style='float: left; width: 100%; padding-top: 30px;'>")
                Me._htmlString?.Append("<img src='" & imageUri.AbsoluteUri & "' width='100%'>")
                Me._htmlString?.Append("</div>")
            End If
        Catch
            'File does not exist - do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Splits responders by the percentile rank from CalculatePercentiles. A rank of 73 or higher
    ''' goes to the top list and 27 or lower to the bottom list; anyone in between goes to neither.
    ''' Participants are looked up by device ID.
    ''' </summary>
    Protected Sub GetTopAndBottomPercent(ByRef topParticipants As List(Of TTParticipant), ByRef bottomParticipants As List(Of TTParticipant))
        Dim percentileList As Dictionary(Of String, Double) = CalculatePercentiles(Me._session.ActiveParticipants)
        For Each kvp As KeyValuePair(Of String, Double) In percentileList
            If kvp.Value >= 73 Then
                topParticipants.Add(_session.Participant(kvp.Key))
            ElseIf kvp.Value <= TOP_BOTTOM_PERCENTAGE Then
                bottomParticipants.Add(_session.Participant(kvp.Key))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts participants whose ResponseCount is above zero, meaning they responded at least once
    ''' in the session.
    ''' </summary>
    Private Function GetTotalRespondersCount(question As ITTQuestion, participants As IEnumerable(Of TTParticipant)) As Integer
        Dim count As Integer = 0

        For Each participant As TTParticipant In participants
            If participant.ResponseCount > 0 Then
                count += 1
            End If
        Next

        Return count
    End Function

    ''' <summary>
    ''' Population standard deviation of TotalCorrect over participants with at least one response,
    ''' dividing by the count rather than the count minus one. Example: scores 2, 4 and 6 have mean
    ''' 4, squared deviations summing to 8, and 8 / 3 gives about 1.63 after the root. The Static
    ''' locals keep the last list and its result for this instance.
    ''' </summary>
    Private Function GetStandardDeviation(participants As IEnumerable(Of TTParticipant)) As Double
        Static memberParticipants As List(Of TTParticipant) = Nothing
        Static memberStandardDeviation As Double = 0

        ' The cache test is by reference, so a different list holding the same participants is
        ' recomputed.
        If participants Is memberParticipants Then
            Return memberStandardDeviation
        End If

        memberStandardDeviation = 0
        Dim participantCount As Integer = 0
        Dim percentCorrectAverage As Double = 0
        For Each participant As TTParticipant In participants
            If participant.ResponseCount > 0 Then
                participantCount += 1
                percentCorrectAverage += participant.TotalCorrect
            End If
        Next
        ' With no responders, both divisions are 0 / 0 and the result is NaN.
        percentCorrectAverage /= participantCount

        For Each participant As TTParticipant In participants
            If participant.ResponseCount > 0 Then
                memberStandardDeviation += (participant.TotalCorrect - percentCorrectAverage) ^ 2
            End If
        Next
        memberStandardDeviation = Math.Sqrt(memberStandardDeviation / participantCount)

        memberParticipants = participants

        Return memberStandardDeviation
    End Function

    ''' <summary>
    ''' Mean TotalCorrect of participants whose response to this question is marked correct.
    ''' Participants without a response are skipped, and 0 is returned when nobody answered
    ''' correctly.
    ''' </summary>
    Private Function GetCorrectAverageScore(participants As IEnumerable(Of TTParticipant), question As ITTQuestion) As Double
        Dim total As Double = 0.0
        Dim response As TTResponse = Nothing
        Dim participantCount As Integer = 0

        For Each participant As TTParticipant In participants
            response = question.Responses(participant.FormatedDeviceID)
            If Not IsNothing(response) Then
                If response.State = TTValueType.CorrectValue Then
                    participantCount += 1
                    total += participant.TotalCorrect
                End If
            End If
        Next

        If participantCount <> 0 Then
            Return total / participantCount
        Else
            Return 0.0
        End If
    End Function

    ''' <summary>
    ''' Mean TotalCorrect of participants who either gave no response to this question or answered
    ''' it incorrectly, limited to those who responded to something in the session. A response in
    ''' any other state counts toward neither this average nor the correct one. Returns 0 when the
    ''' group is empty.
    ''' </summary>
    Private Function GetIncorrectAverageScore(participants As IEnumerable(Of TTParticipant), question As ITTQuestion) As Double
        Dim total As Double = 0.0
        Dim response As TTResponse = Nothing
        Dim participantCount As Integer = 0

        For Each participant As TTParticipant In participants
            response = question.Responses(participant.FormatedDeviceID)
            If IsNothing(response) OrElse response.State = TTValueType.IncorrectValue Then
                If participant.ResponseCount > 0 Then
                    participantCount += 1
                    total += participant.TotalCorrect
                End If
            End If
        Next

        If participantCount <> 0 Then
            Return total / participantCount
        Else
            Return 0.0
        End If
    End Function

    ''' <summary>
    ''' Number of participants in the list whose response to this question is marked correct.
    ''' </summary>
    Private Function GetCorrectResponseCount(participants As IEnumerable(Of TTParticipant), question As ITTQuestion) As Integer
        Dim count As Integer = 0
        Dim response As TTResponse = Nothing

        For Each participant As TTParticipant In participants
            response = question.Responses(participant.FormatedDeviceID)
            If Not IsNothing(response) Then
                If response.State = TTValueType.CorrectValue Then
                    count += 1
                End If
            End If
        Next

        Return count
    End Function

    ''' <summary>
    ''' Weighted mean of the responses. Numeric questions use each result's name, parsed as a
    ''' number, times its count. Choice questions use the answer position: 1-based, or 0-based when
    ''' the bullet style is Alpha. Example: counts 2, 1, 1 with 1-based positions give (1*2 + 2*1 +
    ''' 3*1) / 4 = 1.75. With no responses the result is NaN.
    ''' </summary>
    Protected Function CalculateMean(question As ITTQuestion) As Double
        Dim mean As Double = 0.0

        Dim results As TTResults = question.GetResults(_participants)
        Dim counts() As Double = results.GetCounts
        Dim totalHits As Integer = 0
        Dim decrement As Integer = 1

        If question.TPQuestionType = TTQuestionType.Numeric Then
            For i As Integer = 0 To counts.Length - 1 Step 1
                ' CDbl parses the result name in the current culture, so numeric result names have
                ' to be valid numbers in that culture.
                mean += CDbl(results.Result(i).Name) * counts(i)
                totalHits += counts(i)
            Next
        Else
            If CType(question.Base, MultiChoiceQuestion).BulletStyle = TTBulletStyle.Alpha Then
                decrement = 0
            End If

            For i As Integer = 0 To counts.Length - 1 Step 1
                mean += (i + decrement) * counts(i)
                totalHits += counts(i)
            Next
        End If

        Return mean / totalHits
    End Function

    ''' <summary>
    ''' Median of all individual responses, built by repeating each value by its count. Choice
    ''' values are added in answer order, which is already ascending; numeric values are sorted.
    ''' Example: counts 2, 1, 1 with 1-based positions give 1, 1, 2, 3, and the even-length branch
    ''' returns (2 + 1) / 2 = 1.5. An empty list gives NaN.
    ''' </summary>
    Protected Function CalculateMedian(question As ITTQuestion) As Double
        Dim average As Double
        Dim responses As New List(Of Double)
        Dim results As TTResults = question.GetResults(_participants)
        Dim counts() As Double = results.GetCounts

        If question.TPQuestionType = TTQuestionType.Numeric Then
            For i As Integer = 0 To counts.Length - 1 Step 1
                For j As Integer = 0 To counts(i) - 1 Step 1
                    responses.Add(CDbl(results.Result(i).Name))
                Next
            Next
            responses.Sort()
        Else
            Dim increment As Integer = 1

            If CType(question.Base, MultiChoiceQuestion).BulletStyle = TTBulletStyle.Alpha Then
                increment = 0
            End If

            For i As Integer = 0 To counts.Length - 1 Step 1
                For j As Integer = 0 To counts(i) - 1 Step 1
                    responses.Add(i + increment)
                Next
            Next
        End If

        If responses.Count = 0 Then
            average = Double.NaN
        ElseIf responses.Count Mod 2 = 1 Then
            ' An odd-length list takes the middle item; for example, 5 values take index 2.
            average = responses(((responses.Count) - 1) / 2)
        Else
            ' An even-length list averages the two middle items; for example, 4 values average
            ' indexes 2 and 1.
            average = (responses(responses.Count / 2) + responses(responses.Count / 2 - 1)) / 2
        End If

        Return average
    End Function

    ''' <summary>
    ''' Population variance around CalculateMean, using the same value mapping. Example: counts 2,
    ''' 1, 1 with mean 1.75 give (0.75² * 2 + 0.25² + 1.25²) / 4 = 2.75 / 4 = 0.6875.
    ''' CalculateStandDev returns its square root, about 0.83.
    ''' </summary>
    Protected Function CalculateVariance(question As ITTQuestion) As Double
        Dim variance As Double = 0.0
        Dim mean As Double = CalculateMean(question)

        Dim results As TTResults = question.GetResults(_participants)
        Dim counts() As Double = results.GetCounts
        Dim totalHits As Integer = 0
        Dim decrement As Integer = 1

        If question.TPQuestionType = TTQuestionType.Numeric Then
            For i As Integer = 0 To counts.Length - 1 Step 1
                totalHits += CInt(counts(i))
                variance += ((CDbl(results.Result(i).Name) - mean) ^ 2) * counts(i)
            Next
        Else
            If CType(question.Base, MultiChoiceQuestion).BulletStyle = TTBulletStyle.Alpha Then
                decrement = 0
            End If

            For i As Integer = 0 To counts.Length - 1 Step 1
                totalHits += CInt(counts(i))
                variance += ((i + decrement - mean) ^ 2) * counts(i)
            Next
        End If

        Return variance / totalHits
    End Function

    Protected Function CalculateStandDev(question As ITTQuestion) As Double
        Return CalculateVariance(question) ^ 0.5
    End Function

    ''' <summary>
    ''' Count of the result whose name equals the acceptable value converted to text. For example,
    ''' an acceptable value of 3.5 counts the responses named "3.5".
    ''' </summary>
    Protected Function GetTotalMatches(question As NumericResponseQuestion, results As TTResults) As Integer
        Return CInt(results.ResultByName(CStr(question.AcceptableValue)).Count)
    End Function

    ''' <summary>
    ''' Sums the counts of every result whose name IsInRange accepts for this question.
    ''' </summary>
    Protected Function GetTotalInRange(question As NumericResponseQuestion, results As TTResults) As Integer
        Dim count As Integer = 0
        Dim result As TTResult

        For index As Integer = 0 To results.Results.Count - 1
            result = results.Result(index)
            If IsInRange(question, result.Name) = True Then
                count += result.Count
            End If
        Next

        Return count
    End Function

    ''' <summary>
    ''' Percentile rank of each responder's PercentCorrect among all responders, keyed by device ID:
    ''' (number below + half of the ties after itself) / responders * 100. Example: for the sorted
    ''' scores 50, 70, 70, 90, each 70 has first index 1 and last index 2, giving (1 + 0.5 * 1) / 4
    ''' * 100 = 37.5. The 90 gives 75 and the 50 gives 0.
    ''' </summary>
    Private Function CalculatePercentiles(participants As List(Of TTParticipant)) As Dictionary(Of String, Double)
        Dim percentileList As New Dictionary(Of String, Double)()
        Dim correctPercents As New List(Of Double)
        Dim totalResponders As Integer = 0

        'Get list of correct percents
        For Each participant As TTParticipant In participants
            If participant.ResponseCount > 0 Then
                correctPercents.Add(participant.PercentCorrect)
                totalResponders += 1
            End If
        Next
        ' Sorting lets IndexOf and LastIndexOf give the number of lower scores and the span of
        ' equal scores.
        correctPercents.Sort()

        Dim percent As Double = 0
        Dim firstIndex As Integer
        Dim lastIndex As Integer
        For Each participant As TTParticipant In participants
            If participant.ResponseCount > 0 Then
                firstIndex = correctPercents.IndexOf(participant.PercentCorrect)
                lastIndex = correctPercents.LastIndexOf(participant.PercentCorrect)

                Dim numLessThan As Integer = firstIndex
                Dim numEqualTo As Integer = lastIndex - firstIndex

                percent = (numLessThan + 0.5 * (numEqualTo)) / totalResponders * 100
                ' Device IDs are dictionary keys, so each participant in the list needs a distinct
                ' ID.
                percentileList.Add(participant.FormatedDeviceID, percent)
            End If
        Next

        Return percentileList
    End Function

    ''' <summary>
    ''' Writes a standard's heading with the share of points earned on its questions, and registers
    ''' its export entry. For every question carrying the standard, and every participant who
    ''' responded to it, the earned points and the question's maximum points are summed. For
    ''' example, 9 points earned out of 12 possible shows 75.00%.
    ''' </summary>
    Private Sub AddStandard(standard As TTStandard)
        'Calculates and display standard
        Dim responseTotal As Double = 0
        Dim possibleTotal As Double = 0
        Dim percentageString As String
        Dim participants As List(Of TTParticipant) = Nothing

        Dim standardData As New TTJavaLibrary.StandardData()

        ' Uses the session's participants when no filter list is set.
        If IsNothing(Me._participants) Then
            participants = _session.Participants
        Else
            participants = Me._participants
        End If

        For Each question As ITTQuestion In _session.Questions
            If question.Base.HasStandard(standard) = True Then
                For Each participant As TTParticipant In participants
                    ' question.Key indexes the participant's responses.
                    If Not IsNothing(participant.Responses(question.Key)) Then
                        responseTotal += participant.Responses(question.Key).Points
                        possibleTotal += question.Base.MaxPoints
                    End If
                Next
            End If
        Next

        standardData.text = standard.Text
        standardData.questionIds = New List(Of String)

        ' With no possible points, the heading shows 0.00% and the export overallPercentage is
        ' left unset.
        If possibleTotal <> 0 Then
            Dim percentage As Double = responseTotal / possibleTotal
            percentageString = DisplayString(My.Resources.Localization.XPercent, Format(percentage * 100, DOUBLE_FORMAT_TWO_DECIMALS))
            standardData.overallPercentage = percentage
        Else
            percentageString = "0.00%"
        End If

        Me._htmlString?.Append("<div class='standardDiv' style='float: left; width: 100%; margin-bottom: 26px;'>")
        Me._htmlString?.Append(HTMLEncode(standard.Text))
        Me._htmlString?.Append(" - " & percentageString)
        Me._htmlString?.Append("</div>")

        ' The standard's ID keys the export entry and also fixes its position in standardsOrder,
        ' matching the HTML order.
        _exportData.standards.Add(standard.ID, standardData)
        _exportData.standardsOrder.Add(standard.ID)

        ' Becomes the target for the question IDs that DisplayReportWithStandards appends.
        Me._currentStandardData = standardData
    End Sub

    ''' <summary>
    ''' Creates this report's options panel, with its four checkboxes set from the current flags;
    ''' the panel is named pnlReportOptions.
    ''' </summary>
    Public Overrides Function GetOptions(browser As System.Windows.Forms.WebBrowser) As BaseReportOptions
        Dim options As ResultsByQuestionOptions = New ResultsByQuestionOptions(Me, browser)

        options.chkQuestionStatistics.Checked = _showQuestionStats
        options.chkDifficultyDiscrimination.Checked = _showDifficultyIndex
        options.chkScreenshots.Checked = _showScreenshots
        options.chkOverallStandards.Checked = _showOverallStandards

        options.Name = "pnlReportOptions"

        Return options
    End Function

    ''' <summary>
    ''' Moves to the next question anchor, wrapping from the last link back to the first; for
    ''' example, with 5 links, index 4 moves to 0. Because DisplayReport resets the index to 0, the
    ''' first press goes to the second anchor.
    ''' </summary>
    Public Sub ScrollToNextQuestion(browser As WebBrowser)
        If browser.Document.Links.Count > 0 Then
            _currentQuestion = (_currentQuestion + 1) Mod browser.Document.Links.Count
            browser.Document.Links.Item(_currentQuestion).ScrollIntoView(True)
        End If
    End Sub

    ''' <summary>
    ''' Moves to the previous anchor, wrapping from the first to the last; for example, with 5
    ''' links, index 0 moves to 4.
    ''' </summary>
    Public Sub ScrollToPreviousQuestion(browser As WebBrowser)
        If browser.Document.Links.Count > 0 Then
            _currentQuestion -= 1
            If _currentQuestion < 0 Then
                _currentQuestion = browser.Document.Links.Count - 1
            End If
            browser.Document.Links.Item(_currentQuestion).ScrollIntoView(True)
        End If
    End Sub

    ''' <summary>
    ''' Exports the rendered HTML to a file the user chooses. Images are copied into a sibling
    ''' folder named after the file with "_files", and absolute image URIs are rewritten to the
    ''' relative path. Returns False if the dialog is cancelled, or after showing an error box if
    ''' anything fails.
    ''' </summary>
    Public Overrides Function ExportAsHtml(ByVal html As String) As Boolean
        Dim fileName As String = HtmlExportSaveDialog(_session.BaseSession.Name)

        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If

        Try
            'Get HTML File Path Folder
            Dim dirPath As String = System.IO.Path.GetDirectoryName(fileName) & "\" & System.IO.Path.GetFileNameWithoutExtension(fileName) & "_files\"
            ' Relative prefix that replaces the temp-folder and screenshot-folder URIs in the
            ' HTML; for example, report.html refers to ./report_files/.
            Dim relativeDirPath As String = "./" & System.IO.Path.GetFileNameWithoutExtension(fileName) & "_files/"
            Dim dirInfo As System.IO.DirectoryInfo = Nothing
            Dim srcDirInfo As System.IO.DirectoryInfo = Nothing

            'Do chart graphic
            srcDirInfo = New System.IO.DirectoryInfo(Lorvonia.Repository.Repository.ReportsTempDirectory)
            ' Every file in the temp reports folder is copied, not only those this page
            ' references. The target folder is created only when there is something to copy.
            If srcDirInfo.Exists AndAlso srcDirInfo.GetFiles.Length > 0 Then
                'Find and replace Chart source absolute path with a relative path 
                Dim imageUri As New System.Uri(Lorvonia.Repository.Repository.ReportsTempDirectory)
                html = html.Replace(imageUri.AbsoluteUri, relativeDirPath)

                'Create directory upon first file copy
                If IsNothing(dirInfo) Then
                    dirInfo = System.IO.Directory.CreateDirectory(dirPath)
                End If
                For Each fi As FileInfo In srcDirInfo.GetFiles
                    fi.CopyTo(Path.Combine(dirInfo.FullName, fi.Name), True)
                Next
            End If

            'Copy any screenshots
            If Me._showScreenshots = True Then
                Dim screenShotPath As String = Path.Combine(Me._session.BaseSession.WorkingDirectory, "Screenshots\")
                srcDirInfo = New System.IO.DirectoryInfo(screenShotPath)
                If srcDirInfo.Exists Then
                    Dim files() As FileInfo = srcDirInfo.GetFiles()
                    If files.Length > 0 Then
                        'Find and replace Screenshot source absolute path with a relative path 
                        Dim imageUri As New System.Uri(screenShotPath)
                        ' The same rewrite for screenshot URIs, so both kinds of image end up in
                        ' the one _files folder.
                        html = html.Replace(imageUri.AbsoluteUri, relativeDirPath)

                        'Create directory upon first file copy
                        If IsNothing(dirInfo) Then
                            dirInfo = System.IO.Directory.CreateDirectory(dirPath)
                        End If
                        For Each fi As FileInfo In files
                            fi.CopyTo(Path.Combine(dirInfo.FullName, fi.Name), True)
                        Next
                    End If
                End If
            End If

            'Head to base method
            Return ExportHtmlFile(fileName, html)

        Catch ex As Exception
            ' Any failure in copying or writing shows a localized error box and reports the export
            ' as not done.
            TTMsgBox.ShowForm(My.Resources.Localization.ExportError, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the export object that the rest of the class writes into and returns it to the
    ''' caller; DisplayReport depends on this having run first.
    ''' </summary>
    Protected Overrides Function InitializeExportData() As TTJavaLibrary.TTBaseReportExportData
        _exportData = New TTJavaLibrary.TTResultsByQuestionExportData
        Return _exportData
    End Function

#End Region
#End Region
End Class
