' Builds the team points session report as HTML while filling a matching export data object with
' the same values. DisplayReport drives everything: it loads and orders the teams into _teams,
' then always writes the overall team table, and then writes either the per-member tables or the
' per-question table, depending on the summary type. The overall table must be written first,
' because it creates the name-keyed TeamData dictionary that the member and question sections add
' their rows to. The sort, summary and highlight settings are kept as fields, so GetOptions can
' restore them into the options panel.
Imports System.Collections.Generic
Imports System.Net
Imports System.Windows.Forms
Imports Turning.TTJavaLibrary
Imports Turning.TTSessionLibrary

''' <summary>Team Points Report.</summary>
Public Class TTTeamPointsReport
    Inherits TTBaseSessionReport

#Region "Properties"

    ''' <summary>
    ''' When true, rows whose score is within 0.0001 of the top score use the highlight-orange style
    ''' and are flagged topScore in the export. This applies to both the team table and the member
    ''' tables.
    ''' </summary>
    Public Property HighLightTopScores As Boolean
        Get
            Return _highlightTopScores
        End Get
        Set(value As Boolean)
            _highlightTopScores = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as an Integer so GetOptions can use it directly as the summary combo box's
    ''' SelectedIndex. The enum values must therefore match the order of the combo items.
    ''' </summary>
    Public Property ReportSummaryType As SummaryType
        Get
            Return CType(_summaryType, SummaryType)
        End Get
        Set(value As SummaryType)
            _summaryType = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as an Integer so GetOptions can use it directly as the sort combo box's
    ''' SelectedIndex. Any value outside the enum falls back to name order wherever it is used.
    ''' </summary>
    Public Property ReportSortType As SortType
        Get
            Return CType(_sortType, SortType)
        End Get
        Set(value As SortType)
            _sortType = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Passed to every team score and leaderboard call. In the member tables, it decides whether
    ''' participants with a ResponseCount of zero get a row.
    ''' </summary>
    Public Property IncludeNonResponders As Boolean
        Get
            Return _includeNonResponders
        End Get
        Set(value As Boolean)
            _includeNonResponders = value
        End Set
    End Property

#End Region

#Region "Private Members"

    Private _highlightTopScores As Boolean = False
    ''' <summary>
    ''' Set by DisplayReport before any table is written, and read by every Display method and by
    ''' the leaderboard lookups that use its count.
    ''' </summary>
    Private _teams As List(Of TTTeam)
    Private _summaryType As Integer = 0
    Private _sortType As Integer = 0
    Private _includeNonResponders As Boolean = False
    ''' <summary>
    ''' Created by InitializeExportData. DisplayReport and its helpers use it without a null check,
    ''' so that method must run before the report is displayed.
    ''' </summary>
    Private _exportData As TTTeamPointsExportData = Nothing
    ''' <summary>
    ''' Keyed by team name and rebuilt by DisplayTeamPointsTable. DisplayMemberTables and
    ''' DisplayQuestionTables look teams up here, so they fail with a missing key if they run before
    ''' it.
    ''' </summary>
    Private _teamDataDictionary As Dictionary(Of String, TeamData)

#End Region

#Region "Enumerations"

    Public Enum SortType
        NAME = 0
        POINTS = 1
        ''' <summary>
        ''' Alias with the same value as POINTS (1), so selecting Descending gives the points
        ''' ordering.
        ''' </summary>
        Descending = POINTS
    End Enum

    Public Enum SummaryType
        NONE = 0
        QUESTION = 1
        PARTICIPANT = 2
        ''' <summary>
        ''' Alias with the same value as NONE (0), so it shows only the overall team table.
        ''' </summary>
        total = NONE
    End Enum


#End Region

#Region "Sorting Classes"

    ''' <summary>
    ''' Orders teams by score, highest first, with ties broken by StrComp on team name. For example,
    ''' A=10, B=12 and C=10 sort as B, A, C. It holds the report so that scores respect the current
    ''' IncludeNonResponders setting.
    ''' </summary>
    Private Class TeamScoreComparer
        Implements IComparer(Of TTTeam)
        Private _report As TTTeamPointsReport

        Public Function Compare(ByVal x As TTTeam, ByVal y As TTTeam) As Integer Implements System.Collections.Generic.IComparer(Of TTTeam).Compare
            ' TeamScore is called again on each comparison rather than cached, so the score must
            ' not change while the list is being sorted.
            If (x.TeamScore(_report.IncludeNonResponders) > y.TeamScore(_report.IncludeNonResponders)) Then
                Return -1
            ElseIf (x.TeamScore(_report.IncludeNonResponders) < y.TeamScore(_report.IncludeNonResponders)) Then
                Return 1
            Else
                Return StrComp(x.TeamName, y.TeamName)
            End If
        End Function

        Public Sub New(report As TTTeamPointsReport)
            _report = report
        End Sub
    End Class

    ''' <summary>
    ''' Orders participants by PerformancePoints, highest first, falling back to StrComp on
    ''' DisplayName when the points are equal.
    ''' </summary>
    Private Class ParticipantPerformanceScoreComparer
        Implements IComparer(Of TTParticipant)

        Public Function Compare(ByVal x As TTParticipant, ByVal y As TTParticipant) As Integer Implements System.Collections.Generic.IComparer(Of TTParticipant).Compare
            If (x.PerformancePoints > y.PerformancePoints) Then
                Return -1
            ElseIf (x.PerformancePoints < y.PerformancePoints) Then
                Return 1
            Else
                Return StrComp(x.DisplayName, y.DisplayName)
            End If
        End Function
    End Class

    Private Class ParticipantNameComparer
        Implements IComparer(Of TTParticipant)

        Public Function Compare(ByVal x As TTParticipant, ByVal y As TTParticipant) As Integer Implements System.Collections.Generic.IComparer(Of TTParticipant).Compare
            Return StrComp(x.DisplayName, y.DisplayName)
        End Function
    End Class

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Sets the inherited title, report type and version-handling flag that the base report reads.
    ''' </summary>
    Public Sub New()
        _reportTitle = My.Resources.Localization.teamPoints
        _reportType = ReportTypes.TEAM_SCORES
        _handlesVersions = False
    End Sub

#End Region

#Region "Overrides"

    ''' <summary>
    ''' Appends this report's style rules after the base CSS. The class names defined here
    ''' (report-table, borderless-column, sub-header, highlight-odd, highlight-orange,
    ''' section-header) are the ones the Display methods write into their markup. Renaming one here
    ''' without renaming it there drops the styling.
    ''' </summary>
    Protected Overrides Sub AddCSS()
        MyBase.AddCSS()
        _htmlString?.AppendLine("body {")
        _htmlString?.AppendLine(vbTab & "font-family: ""Lucida Sans Unicode"", ""Lucida Grande"", Sans-Serif;")
        _htmlString?.AppendLine(vbTab & "background-color: #FFFFFF;")
        _htmlString?.AppendLine(vbTab & "font-weight: normal;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("#title {")
        _htmlString?.AppendLine(vbTab & "font-weight: bold;")
        _htmlString?.AppendLine(vbTab & "text-align: left;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("#info {")
        _htmlString?.AppendLine(vbTab & "font-weight: bold;")
        _htmlString?.AppendLine(vbTab & "text-align: left;")
        _htmlString?.AppendLine(vbTab & "margin: 2em 0 0 0;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.report-table {")
        _htmlString?.AppendLine(vbTab & "font-size: 12px;")
        _htmlString?.AppendLine(vbTab & "float: left;")
        _htmlString?.AppendLine(vbTab & "margin: 45px;")
        _htmlString?.AppendLine(vbTab & "margin-left: 70px;")
        _htmlString?.AppendLine(vbTab & "text-align: left;")
        _htmlString?.AppendLine(vbTab & "border-collapse: collapse;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.report-table tr {")
        ' Keeps each table row whole across printed pages.
        _htmlString?.AppendLine(vbTab & "page-break-inside: avoid;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.report-table th {")
        _htmlString?.AppendLine(vbTab & "font-size: 13px;")
        _htmlString?.AppendLine(vbTab & "font-weight: normal;")
        _htmlString?.AppendLine(vbTab & "padding: 8px;")
        _htmlString?.AppendLine(vbTab & "background-color: #B2B2B2;")
        _htmlString?.AppendLine(vbTab & "border: 1px #404040 solid;")
        _htmlString?.AppendLine(vbTab & "font-weight: bold;")
        _htmlString?.AppendLine(vbTab & "text-align: center;")
        _htmlString?.AppendLine("}")
        ' Styles the narrow question-label column in the question table, which has no fill and
        ' shows only a right border.
        _htmlString?.AppendLine("table.report-table th.borderless-column {")
        _htmlString?.AppendLine(vbTab & "text-align: right;")
        _htmlString?.AppendLine(vbTab & "padding-left: 5px;")
        _htmlString?.AppendLine(vbTab & "padding-right: 14px;")
        _htmlString?.AppendLine(vbTab & "border: 1px Transparent solid;")
        _htmlString?.AppendLine(vbTab & "border-right: 1px #404040 solid;")
        _htmlString?.AppendLine(vbTab & "background-color: transparent;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.report-table td {")
        _htmlString?.AppendLine(vbTab & "text-align: right;")
        _htmlString?.AppendLine(vbTab & "padding: 8px;")
        _htmlString?.AppendLine(vbTab & "padding-top: 6px;")
        _htmlString?.AppendLine(vbTab & "padding-bottom: 6px;")
        _htmlString?.AppendLine(vbTab & "background-color: #F2F5FC;")
        _htmlString?.AppendLine(vbTab & "border: 1px #9B9B9B solid;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.report-table td.borderless-column {")
        _htmlString?.AppendLine(vbTab & "text-align: right;")
        _htmlString?.AppendLine(vbTab & "padding-left: 5px;")
        _htmlString?.AppendLine(vbTab & "padding-right: 14px;")
        _htmlString?.AppendLine(vbTab & "border: 1px Transparent solid;")
        _htmlString?.AppendLine(vbTab & "border-right: 1px #9B9B9B solid;")
        _htmlString?.AppendLine(vbTab & "background-color: transparent;")
        _htmlString?.AppendLine("}")
        ' Striping colour for odd data rows. Because it is declared after the plain td rule with a
        ' more specific selector, it overrides the default cell fill.
        _htmlString?.AppendLine("table.report-table td.highlight-odd {")
        _htmlString?.AppendLine(vbTab & "background-color: #FFFFFF;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.report-table td.sub-header {")
        _htmlString?.AppendLine(vbTab & "padding: 8px;")
        _htmlString?.AppendLine(vbTab & "background-color: #D7D7D7;")
        _htmlString?.AppendLine(vbTab & "border: 1px #404040 solid;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.report-table td.highlight-orange {")
        _htmlString?.AppendLine(vbTab & "background-color: #FFAD33;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("div.section-header {")
        _htmlString?.AppendLine(vbTab & "font-weight: bold;")
        _htmlString?.AppendLine(vbTab & "text-align: left;")
        _htmlString?.AppendLine(vbTab & "line-height: 22px;")
        _htmlString?.AppendLine(vbTab & "padding-bottom: 20px;")
        _htmlString?.AppendLine("}")
    End Sub

    ''' <summary>
    ''' Entry point for rendering the report body. With no teams, it writes only the no-teams
    ''' message, stores it as the export's emptyDataMessage, and skips the labels, options and all
    ''' tables.
    ''' </summary>
    Protected Overrides Sub DisplayReport()
        'Set the Teams list and sort it
        Select Case _sortType
            Case SortType.NAME
                _teams = GetTeamsAlphabetical()
            Case SortType.POINTS
                'Sort the list of teams based on number of points
                _teams = GetTeamsByPoints()
            Case Else
                _teams = GetTeamsAlphabetical()
        End Select

        If (_teams Is Nothing OrElse _teams.Count <= 0) Then
            'No teams were found, log it.
            _htmlString?.Append("<div>" + My.Resources.Localization.noTeamsMessage + "</div>")
            _exportData.emptyDataMessage = My.Resources.Localization.noTeamsMessage
            Exit Sub
        End If

        ' Labels and options are set only when there is team data, so an empty export carries just
        ' the message.
        SetExportDataLabels()
        SetExportDataReportOptions()

        'Display the main Score table
        DisplayTeamPointsTable()

        ' The summary sections run after DisplayTeamPointsTable because they fill the TeamData
        ' entries it creates. A summary type of NONE, or any other value, adds nothing more.
        If (_summaryType = SummaryType.PARTICIPANT) Then
            ' Display team membership points tables
            DisplayMemberTables()
        ElseIf (_summaryType = SummaryType.QUESTION) Then
            'Display the question scores tables
            DisplayQuestionTables()
        End If
    End Sub

    ''' <summary>
    ''' Adds every label, including both summary headings, whatever the chosen summary type.
    ''' Dictionary Add throws if a key already exists, so this must run only once per export object.
    ''' </summary>
    Private Sub SetExportDataLabels()
        'Team scores labels
        _exportData.labels.Add("teamPoints", My.Resources.Localization.teamPoints)
        _exportData.labels.Add("teamName", My.Resources.Localization.teamName)
        _exportData.labels.Add("points", My.Resources.Localization.pointsItem)

        'Question label
        _exportData.labels.Add("pointsByQuestion", My.Resources.Localization.pointsByQuestion)

        'Participant labels
        _exportData.labels.Add("pointsByTeamMember", My.Resources.Localization.pointsByTeamMember)
        _exportData.labels.Add("name", My.Resources.Localization.name)
    End Sub

    ''' <summary>
    ''' Converts the single summary type into two booleans, at most one of which is true, and marks
    ''' the Excel export as XLSX.
    ''' </summary>
    Private Sub SetExportDataReportOptions()
        'Set the report options data
        _exportData.options = New TeamPointsOptionsData

        _exportData.options.displayQuestionSummary = (Me._summaryType = SummaryType.QUESTION)
        _exportData.options.displayTeamMemberSummary = (Me._summaryType = SummaryType.PARTICIPANT)

        'We want to be able to export to any version for this report
        _excelExportFileType = ExcelExportFileTypes.XLSX
    End Sub

    ''' <summary>
    ''' Writes one two-column table per team, in _teams order, listing members with their
    ''' PerformancePoints. At the same time it adds a TeamMemberData entry to that team's TeamData
    ''' for each row written.
    ''' </summary>
    Private Sub DisplayMemberTables()
        Dim teamCount As Integer = 1
        Dim highLightHolder As Boolean = False

        'Display the heading
        _htmlString?.Append("<div style=""float: left; width: 100%; padding-bottom: 10px; page-break-inside: avoid;"">")
        _htmlString?.Append("<div class=""section-header"" style=""float: left; width: 100%;"">" + My.Resources.Localization.pointsByTeamMember + "</div>")

        'One table per team
        For Each currentTeam As TTTeam In _teams
            _htmlString?.Append("<div style=""float: left; width: 100%;"">")

            _htmlString?.Append("<table class=""report-table"" style=""width: 600px;""><tbody>")
            _htmlString?.Append("<tr><th colspan=""2"">" + WebUtility.HtmlEncode(currentTeam.TeamName) + "</th></tr>")
            _htmlString?.Append("<tr><td class=""sub-header"" style=""text-align: center; font-weight: bold; width: 300px;"">" + My.Resources.Localization.name + "</td>")
            _htmlString?.Append("<td class=""sub-header"" style=""text-align: center; font-weight: bold; width: 300px;"">" + My.Resources.Localization.pointsItem + "</td></tr>")

            ' The top score is taken over all of the team's participants, including ones that may
            ' be skipped below when non-responders are excluded.
            Dim topScoreHolder As Double = GetTopParticipantScore(currentTeam)

            'Reset the team count
            teamCount = 1

            Dim sortedParticipants As List(Of TTParticipant)
            Select Case _sortType
                Case SortType.NAME
                    sortedParticipants = OrderTeamParticipantsByName(currentTeam)
                Case SortType.POINTS
                    sortedParticipants = OrderTeamParticipantsByScore(currentTeam)
                Case Else
                    sortedParticipants = OrderTeamParticipantsByName(currentTeam)
            End Select

            Dim currentTeamData As TeamData
            Dim participantData As TeamMemberData
            currentTeamData = _teamDataDictionary(currentTeam.TeamName)

            For Each participant As TTParticipant In sortedParticipants
                ' A participant is shown if they answered at least once, or if they never answered
                ' and IncludeNonResponders is on.
                If (participant.ResponseCount > 0 OrElse (participant.ResponseCount = 0 And IncludeNonResponders)) Then
                    Dim tempScore As Double = participant.PerformancePoints

                    ' The 0.0001 tolerance avoids exact floating-point equality. Every member tied
                    ' with the top score is highlighted, so a team can have several highlighted
                    ' rows.
                    If (HighLightTopScores AndAlso Math.Abs(tempScore - topScoreHolder) < 0.0001) Then
                        highLightHolder = True
                    Else
                        highLightHolder = False
                    End If

                    ' The highlight style takes priority over striping, but the row still advances
                    ' teamCount, so the stripe pattern continues beneath it.
                    If (highLightHolder = True) Then
                        _htmlString?.Append("<tr><td class=""highlight-orange"" style=""text-align: left; width: 300px;"">" + WebUtility.HtmlEncode(participant.DisplayName) + "</td>")
                        ' F2 always gives two decimals, for example 7.5 becomes "7.50", using the
                        ' current culture's decimal separator.
                        _htmlString?.Append("<td class=""highlight-orange"" style=""width: 300px;"">" + tempScore.ToString("F2") + "</td></tr>")
                    ElseIf (teamCount Mod 2 = 1) Then
                        _htmlString?.Append("<tr><td class=""highlight-odd"" style=""text-align: left; width: 300px;"">" + WebUtility.HtmlEncode(participant.DisplayName) + "</td>")
                        _htmlString?.Append("<td class=""highlight-odd"" style=""width: 300px;"">" + tempScore.ToString("F2") + "</td></tr>")
                    Else
                        _htmlString?.Append("<tr><td style=""text-align: left; width: 300px;"">" + WebUtility.HtmlEncode(participant.DisplayName) + "</td>")
                        _htmlString?.Append("<td style=""width: 300px;"">" + tempScore.ToString("F2") + "</td></tr>")
                    End If

                    teamCount = teamCount + 1

                    ' The member list is created lazily, so teams with no shown participants keep
                    ' it as Nothing in the export.
                    If (IsNothing(currentTeamData.teamMembers)) Then
                        currentTeamData.teamMembers = New List(Of TeamMemberData)
                    End If
                    participantData = New TeamMemberData
                    participantData.name = participant.DisplayName
                    participantData.points = tempScore
                    participantData.topScore = highLightHolder
                    currentTeamData.teamMembers.Add(participantData)
                End If
            Next

            _htmlString?.Append("</tbody></table></div>")
        Next

        _htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Writes one table with a row per session question and a column per team, in _teams order.
    ''' Each cell is the team's score for that question, and the same value is added to the team's
    ''' teamQuestions export list.
    ''' </summary>
    Private Sub DisplayQuestionTables()
        Dim questionCount As Integer = 1

        _htmlString?.Append("<div style=""float: left; width: 100%; page-break-inside: avoid;"">")
        _htmlString?.Append("<div class=""section-header"" style=""float: left; width: 100%;"">" + My.Resources.Localization.pointsByQuestion + "</div>")
        _htmlString?.Append("<table class=""report-table"" style=""margin-left: 20px;""><tbody>")

        ' Leading empty header cell that sits above the question-label column.
        _htmlString?.Append("<tr><th class=""borderless-column""><div style=""width: 30px;""></div></th>")

        For Each currentTeam As TTTeam In _teams
            _htmlString?.Append("<th><div style=""width: 130px;"">" + WebUtility.HtmlEncode(currentTeam.TeamName) + "</div></th>")
        Next
        _htmlString?.Append("</tr>")

        For Each currentQuestion As TTQuestion In _session.Questions
            ' The question label is built from questionCount, starting at 1 in session order. The
            ' same label becomes the export's questionText, so the HTML and the export name
            ' questions identically.
            Dim questionNumber As String = Common.DisplayString(My.Resources.Localization.QuestionHeader_ResultsDetail, questionCount.ToString)
            _htmlString?.Append("<tr><td class=""borderless-column""><div style=""width: 30px;"">" + questionNumber + "</div></td>")

            For Each currentTeam As TTTeam In _teams
                Dim teamScoreForQuestion As Double = currentTeam.TeamScoreForQuestion(currentQuestion, _includeNonResponders)

                ' Striping here is by question row, not by cell, so every team cell in an
                ' odd-numbered question row gets highlight-odd.
                If (questionCount Mod 2) = 1 Then
                    _htmlString?.Append("<td class=""highlight-odd""><div style=""width: 130px;"">" + teamScoreForQuestion.ToString("F2") + "</div></td>")
                Else
                    _htmlString?.Append("<td><div style=""width: 130px;"">" + teamScoreForQuestion.ToString("F2") + "</div></td>")
                End If

                Dim currentTeamData As TeamData = _teamDataDictionary(currentTeam.TeamName)

                ' The question list is created the first time a team is reached, then grows by one
                ' entry per question, in session order.
                If (IsNothing(currentTeamData.teamQuestions)) Then
                    currentTeamData.teamQuestions = New List(Of TeamQuestionData)
                End If

                Dim questionData As New TeamQuestionData
                questionData.questionText = questionNumber
                questionData.points = teamScoreForQuestion
                currentTeamData.teamQuestions.Add(questionData)
            Next

            _htmlString?.Append("</tr>")

            questionCount = questionCount + 1
        Next

        _htmlString?.Append("</tbody></table></div>")
    End Sub

    ''' <summary>
    ''' Writes the overall team points table and rebuilds both the export team list and
    ''' _teamDataDictionary from _teams. The dictionary's Add throws if two teams share a name.
    ''' </summary>
    Private Sub DisplayTeamPointsTable()
        ' Read before the loop. The leaderboard is sized with _teams.Count, so _teams must already
        ' be set.
        Dim topScore As Double = GetTopTeamScore()

        _exportData.teams = New List(Of TeamData)
        _teamDataDictionary = New Dictionary(Of String, TeamData)

        'Team Points Table Display
        _htmlString?.Append("<div style=""float: left; width: 100%; padding-bottom: 20px; page-break-inside: avoid;"">")
        _htmlString?.Append("<table class=""report-table"" style=""width: 600px;"">")
        _htmlString?.Append("<tbody><tr><th colspan=""2"">" + My.Resources.Localization.teamPoints + "</th></tr>")
        _htmlString?.Append("<tr><td class=""sub-header"" style=""text-align: center; font-weight: bold; width: 300px;"">" + My.Resources.Localization.teamName + "</td>")
        _htmlString?.Append("<td class=""sub-header"" style=""text-align: center; font-weight: bold; width: 300px;"">" + My.Resources.Localization.pointsItem + "</td></tr>")

        Dim teamCount As Integer = 1

        Dim currentTeamData As TeamData
        Dim highLight As Boolean = False
        Dim teamScore As Double

        For Each currentTeam As TTTeam In _teams
            'Get number of points
            highLight = HighLightTopScores AndAlso Math.Abs(currentTeam.TeamScore(IncludeNonResponders) - topScore) < 0.0001
            teamScore = currentTeam.TeamScore(_includeNonResponders)

            If (highLight) Then

                _htmlString?.Append("<tr><td class=""highlight-orange"" style=""text-align: left; width: 300px;"">" + WebUtility.HtmlEncode(currentTeam.TeamName) + "</td>")
                _htmlString?.Append("<td class=""highlight-orange"" style=""width: 300px;"">" + teamScore.ToString("F2") + "</td></tr>")
            ElseIf (teamCount Mod 2 = 1) Then

                _htmlString?.Append("<tr><td class=""highlight-odd"" style=""text-align: left; width: 300px;"">" + WebUtility.HtmlEncode(currentTeam.TeamName) + "</td>")
                _htmlString?.Append("<td class=""highlight-odd"" style=""width: 300px;"">" + teamScore.ToString("F2") + "</td></tr>")
            Else

                _htmlString?.Append("<tr><td style=""text-align: left; width: 300px;"">" + WebUtility.HtmlEncode(currentTeam.TeamName) + "</td>")
                _htmlString?.Append("<td style=""width: 300px;"">" + teamScore.ToString("F2") + "</td></tr>")
            End If

            ' Row parity advances on every team, so with no highlight, rows 1, 3, 5 get the
            ' highlight-odd style.
            teamCount = teamCount + 1

            currentTeamData = New TeamData
            currentTeamData.name = currentTeam.TeamName
            currentTeamData.points = teamScore
            currentTeamData.topScore = highLight
            ' The same TeamData is placed in both the dictionary and the export list, so the
            ' summary sections can find it by team name and add to it.
            _teamDataDictionary.Add(currentTeam.TeamName, currentTeamData)
            _exportData.teams.Add(currentTeamData)
        Next

        _htmlString?.Append("</tbody>" & vbCrLf & "</table>" & vbCrLf & "</div>")
    End Sub

    ''' <summary>
    ''' Builds the options panel and loads it with the current summary, sort and highlight settings.
    ''' The stored integers are used as combo box indexes.
    ''' </summary>
    Public Overrides Function GetOptions(ByVal browser As WebBrowser) As BaseReportOptions
        'creates the pnlOptions
        Dim options As New TeamPointsOptions(Me, browser)
        options.cboSummaryType.SelectedIndex = _summaryType
        options.cboSortType.SelectedIndex = _sortType
        options.chkTopScores.Checked = _highlightTopScores
        options.Name = "pnlReportOptions"
        Return options
    End Function

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Requests a team leaderboard as large as the current team list and returns the name of its
    ''' Highest entry.
    ''' </summary>
    Private Function GetTopTeam() As String
        Dim board = Session.BaseSession.GetTeamLeaderboard(_teams.Count, True, _includeNonResponders)
        Dim highest = board.Highest
        Return highest.Name
    End Function

    ''' <summary>
    ''' Returns the Count of the leaderboard's Highest entry, which DisplayTeamPointsTable uses as
    ''' the top team score for highlighting.
    ''' </summary>
    Private Function GetTopTeamScore() As Double
        Dim board = Session.BaseSession.GetTeamLeaderboard(_teams.Count, True, _includeNonResponders)
        Dim highest = board.Highest
        Return highest.Count

    End Function

    ''' <summary>
    ''' Returns the Name of the Highest entry from the session's GetTeamMVP board.
    ''' </summary>
    Private Function GetTopParticipant() As String
        Dim board = Session.BaseSession.GetTeamMVP(3, 1, True)
        Dim highest = board.Highest

        Return highest.Name
    End Function

    ''' <summary>
    ''' Finds the maximum PerformancePoints among all the team's participants. The first participant
    ''' seeds the maximum so that all-negative scores still give the true highest, and a team with
    ''' no participants returns 0.0.
    ''' </summary>
    Private Function GetTopParticipantScore(team As TTTeam) As Double
        Dim topScorerScore As Double = 0.0
        Dim counter As Integer = 0

        For Each participant As TTParticipant In team.Participants
            If (counter = 0) Then
                topScorerScore = participant.PerformancePoints
            End If

            If (participant.PerformancePoints > topScorerScore) Then
                topScorerScore = participant.PerformancePoints
            End If

            counter = counter + 1
        Next

        Return topScorerScore
    End Function

    ''' <summary>
    ''' Copies the teams from BuildTeams into a SortedDictionary, so they come out ordered by the
    ''' dictionary's string keys under the default comparer rather than by StrComp.
    ''' </summary>
    Private Function GetTeamsAlphabetical() As List(Of TTTeam)
        'Sort the list of teams based on the teamName
        Dim sortedTeamsTemp As New SortedDictionary(Of String, TTTeam)(Session.BaseSession.BuildTeams())

        Return New List(Of TTTeam)(sortedTeamsTemp.Values)
    End Function

    ''' <summary>
    ''' Copies the built teams into a list and sorts it with TeamScoreComparer, giving score
    ''' descending with name as the tie-breaker.
    ''' </summary>
    Private Function GetTeamsByPoints() As List(Of TTTeam)
        'Sort the list of teams based on the number of points
        Dim sortedTeamsTemp As New List(Of TTTeam)(Session.BaseSession.BuildTeams().Values)

        sortedTeamsTemp.Sort(New TeamScoreComparer(Me))

        Return sortedTeamsTemp
    End Function

    ''' <summary>
    ''' Works on a copy, so the team's own Participants order is left unchanged.
    ''' </summary>
    Private Function OrderTeamParticipantsByScore(ByVal team As TTTeam) As List(Of TTParticipant)
        'Sort the list of participants based on their points
        Dim sortedParticipantsByPointsTemp As New List(Of TTParticipant)(team.Participants)

        sortedParticipantsByPointsTemp.Sort(New ParticipantPerformanceScoreComparer())

        Return sortedParticipantsByPointsTemp
    End Function

    Private Function OrderTeamParticipantsByName(ByVal team As TTTeam) As List(Of TTParticipant)
        'Sort the list of participants based on their name
        Dim sortedParticipantsNameTemp As New List(Of TTParticipant)(team.Participants)

        sortedParticipantsNameTemp.Sort(New ParticipantNameComparer())

        Return sortedParticipantsNameTemp
    End Function

#End Region

#Region "Abstract Methods"
    ''' <summary>
    ''' Creates the export object that the Display methods fill, keeping a typed reference in
    ''' _exportData and returning the same instance to the base class.
    ''' </summary>
    Protected Overrides Function InitializeExportData() As TTBaseReportExportData
        _exportData = New TTTeamPointsExportData()
        Return _exportData
    End Function

#End Region

End Class
