' Builds an HTML report for one course participant, or for every participant in the course master
' list, with each shown as a block of identity and grade summary fields followed by a table of
' per-session grades and a totals row. DisplayReport picks the participants and passes each to
' HandleParticipant, which wraps AddParticipantInfo and AddGradeOverview in one div. All markup
' goes into the inherited _htmlString builder, and AddCSS supplies the classes the info block
' uses. The option fields are only read while rendering, so they must be set before the report is
' built. _insertPageBreak carries state from one participant to the next so that each block after
' the first starts on a new printed page.
Imports System.Net
Imports Turning.TTSessionLibrary
Public Class TTParticipantReport
    Inherits TTBaseCourseReport


#Region " Properties "
    Private _selectedParticipant As TTParticipant = Nothing        ' If value = null, include all Participants
    ''' <summary>
    ''' Only INCLUDE_ALL adds the Devices, User ID and Demographics rows; the name, session count,
    ''' points and percentage rows appear either way.
    ''' </summary>
    Private _participantInfoType As ParticipantInfoType = ParticipantInfoType.INCLUDE_ALL
    ''' <summary>
    ''' Chooses which of the Date and Session Name columns the grade table has, and so also how wide
    ''' the Totals label cell must be.
    ''' </summary>
    Private _sessionDetailsType As SessionDetailsType = SessionDetailsType.INCLUDE_ALL
    Private _showPerformancePoints As Boolean = False
    Private _showParticipationPoints As Boolean = False
    Private _showBenchmark As Boolean = False
    Private _showPerformanceScale As Boolean = False
    ''' <summary>
    ''' When True, the name row shows FlippedDisplayName instead of DisplayName.
    ''' </summary>
    Private _flipDisplayName As Boolean = False
    ''' <summary>
    ''' Has no public property; HandleParticipant sets it after the first block, so only later
    ''' blocks get a page-break style.
    ''' </summary>
    Private _insertPageBreak As Boolean = False

    ''' <summary>
    ''' The aliases share numeric values, so a check against INCLUDE_ALL also matches
    ''' AllNonEmptyFields and Full.
    ''' </summary>
    Public Enum ParticipantInfoType
        NAME_ONLY = 1 : DisplayNameOnly = 1
        INCLUDE_ALL = 2 : AllNonEmptyFields = 2 : Full = 2
    End Enum

    ''' <summary>
    ''' The code compares only against NAME_ONLY, DATE_ONLY and INCLUDE_ALL, so an alias acts like
    ''' the member with the same number: None shows the session name column, and
    ''' QuestionsWithResponse shows only the date column.
    ''' </summary>
    Public Enum SessionDetailsType
        NAME_ONLY = 1 : SessionNameOnly = 1 : None = 1
        DATE_ONLY = 2 : DateOnly = 2 : QuestionsWithResponse = 2
        INCLUDE_ALL = 3 : Both = 3 : AllRelevantQuestions = 3
    End Enum

    Public Property SelectedParticipant() As TTParticipant
        Get
            Return _selectedParticipant
        End Get
        Set(ByVal value As TTParticipant)
            _selectedParticipant = value
        End Set
    End Property

    Public Property ParticipantInfo() As ParticipantInfoType
        Get
            Return _participantInfoType
        End Get
        Set(ByVal value As ParticipantInfoType)
            _participantInfoType = value
        End Set
    End Property

    Public Property FlipDisplayName() As Boolean
        Get
            Return _flipDisplayName
        End Get
        Set(ByVal value As Boolean)
            _flipDisplayName = value
        End Set
    End Property

    Public Property SessionDetails() As SessionDetailsType
        Get
            Return _sessionDetailsType
        End Get
        Set(ByVal value As SessionDetailsType)
            _sessionDetailsType = value
        End Set
    End Property

    Public Property ShowPerformancePoints() As Boolean
        Get
            Return _showPerformancePoints
        End Get
        Set(ByVal value As Boolean)
            _showPerformancePoints = value
        End Set
    End Property

    Public Property ShowParticipationPoints() As Boolean
        Get
            Return _showParticipationPoints
        End Get
        Set(ByVal value As Boolean)
            _showParticipationPoints = value
        End Set
    End Property

    Public Property ShowBenchmark() As Boolean
        Get
            Return _showBenchmark
        End Get
        Set(ByVal value As Boolean)
            _showBenchmark = value
        End Set
    End Property

    Public Property ShowPerformanceScale() As Boolean
        Get
            Return _showPerformanceScale
        End Get
        Set(ByVal value As Boolean)
            _showPerformanceScale = value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New
        ' Title text comes from the localized resources, and the report type tells the base report
        ' which kind this is.
        Me._reportTitle = My.Resources.Localization.participantReport
        Me._reportType = TTBaseReport.ReportTypes.PARTICIPANT
    End Sub

    ''' <summary>
    ''' Add the CSS for this Report.  Must be overridden for each Report that is added.
    ''' </summary>
    Protected Overrides Sub AddCSS()
        ' The base styles are written first; the two classes below are used only by
        ' AddParticipantInfo.
        MyBase.AddCSS()

        _htmlString?.Append("div.participantInfoDiv {" & vbCrLf)
        _htmlString?.Append(vbTab & "float: left;" & vbCrLf)
        _htmlString?.Append(vbTab & "width: 100%;" & vbCrLf)
        _htmlString?.Append(vbTab & "border-collapse: collapse;" & vbCrLf)
        _htmlString?.Append(vbTab & "border-spacing: 0px;" & vbCrLf)
        _htmlString?.Append(vbTab & "padding-bottom: 30px;" & vbCrLf)
        _htmlString?.Append("}" & vbCrLf & vbCrLf)

        _htmlString?.Append("div.participantChildDiv {" & vbCrLf)
        _htmlString?.Append(vbTab & "float: left;" & vbCrLf)
        ' At 48% width plus padding, two child divs fit side by side, so the info fields lay out
        ' in two columns unless a div overrides its width.
        _htmlString?.Append(vbTab & "width: 48%;" & vbCrLf)
        _htmlString?.Append(vbTab & "border-collapse: collapse;" & vbCrLf)
        _htmlString?.Append(vbTab & "border-spacing: 0px;" & vbCrLf)
        _htmlString?.Append(vbTab & "padding: 3px;" & vbCrLf)
        _htmlString?.Append("}" & vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Add the HTML that will display this Report.  Must be overridden for each Report that is added.
    ''' </summary>
    Protected Overrides Sub DisplayReport()
        _htmlString?.Append("<div style='float: left; width: 760px;'>")  '760 forces the width of the report to be the size of the page so that the next div doesnt get floated next to the top div

        If IsNothing(_selectedParticipant) Then
            ' Cleared before the loop so the first participant's block does not start with a page
            ' break.
            _insertPageBreak = False
            For Each participant As TTParticipant In _course.MasterList.Participants
                HandleParticipant(participant)
            Next
        Else
            ' Only this participant is rendered; the page-break flag keeps whatever value it
            ' already had.
            HandleParticipant(_selectedParticipant)
        End If

        _htmlString?.Append("</div>")

    End Sub

    Private Sub HandleParticipant(ByVal participant As TTParticipant)

        Dim pagebreakStyle As String
        ' The first call finds the flag False, sets it and emits no break; each later call adds
        ' page-break-before.
        If _insertPageBreak Then
            pagebreakStyle = "page-break-before: always;"
        Else
            _insertPageBreak = True
            pagebreakStyle = ""
        End If

        _htmlString?.Append("<div style='float: left; width: 100%; " & pagebreakStyle & "'>")

        AddParticipantInfo(participant)
        AddGradeOverview(participant)

        _htmlString?.Append("</div>")
    End Sub

    Private Sub AddParticipantInfo(participant As TTParticipant)
        _htmlString?.Append("<div class='participantInfoDiv'>")


        '/ Display Name
        _htmlString?.Append("<div class='participantChildDiv' style='width: 100%; padding-bottom: 12px;'><table><tr>")
        _htmlString?.Append("<td style='font-weight: bold; width: 60px;'>Name:</td>")
        Dim displayName As String
        If Not _flipDisplayName Then
            displayName = participant.DisplayName
        Else
            displayName = participant.FlippedDisplayName
        End If

        ' A null or empty name shows as "-"; names and other free text are HTML-encoded before
        ' being written.
        If Not String.IsNullOrEmpty(displayName) Then
            _htmlString?.Append("<td>" & WebUtility.HtmlEncode(displayName) & "</td>")
        Else
            _htmlString?.Append("<td>-</td>")
        End If
        _htmlString?.Append("</tr></table></div>")


        ' Demographics come from participant.GetGroups, and devices are joined with ", ", so
        ' several values share one cell.
        If ParticipantInfo = ParticipantInfoType.INCLUDE_ALL Then
            '/ Devices
            _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
            _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>Devices:</td>")
            ' DeviceCount gates the cell, while the text comes from the Devices list.
            If participant.DeviceCount > 0 Then
                _htmlString?.Append("<td>" & WebUtility.HtmlEncode(Join(participant.Devices.ToArray(), ", ")) & "</td>")
            Else
                _htmlString?.Append("<td>-</td>")
            End If
            _htmlString?.Append("</tr></table></div>")

            '/ User ID
            _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
            _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>User ID:</td>")
            If Not String.IsNullOrEmpty(participant.Userinfo) Then
                _htmlString?.Append("<td>" & WebUtility.HtmlEncode(participant.Userinfo) & "</td>")
            Else
                _htmlString?.Append("<td>-</td>")
            End If
            _htmlString?.Append("</tr></table></div>")

            '/ Demographic
            _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
            _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>Demographics:</td>")
            Dim groups As List(Of String) = participant.GetGroups
            If groups.Count > 0 Then
                _htmlString?.Append("<td>" & WebUtility.HtmlEncode(Join(groups.ToArray(), ", ")) & "</td>")
            Else
                _htmlString?.Append("<td>-</td>")
            End If
            _htmlString?.Append("</tr></table></div>")
        End If


        '/ Session Count
        _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
        _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>Session Count:</td>")
        ' The count includes only non-excluded, non-manual sessions where the participant has a
        ' scored entry (see GetSessionCount); the denominator is taken from the course as it
        ' stands.
        _htmlString?.Append("<td>" & GetSessionCount(participant) & " of " & _course.IncludedSessionCount & "</td>")
        _htmlString?.Append("</tr></table></div>")

        '/ Total Points Earned
        Dim totalPointsEarned As Double = GetTotalPointsEarned(participant)
        _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
        _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>Total Points:</td>")
        _htmlString?.Append("<td>" & Format(totalPointsEarned, DOUBLE_FORMAT_TWO_DECIMALS) & " of " & Format(_course.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & "</td>")
        _htmlString?.Append("</tr></table></div>")

        '/ Percentage and Performance
        Dim percentDbl As Double = 0.0
        Dim percentStr, performanceStr, benchmarkStr As String
        ' With a zero course total, all three derived values become "-" instead of dividing.
        ' Example: 45 of 60 points gives 0.75, which shows as "75.00%", looks up the performance
        ' scale with 75.0 and yields the benchmark from 0.75.
        If _course.TotalPoints <> 0.0 Then                      '/   dont want the divide by zero error
            percentDbl = totalPointsEarned / _course.TotalPoints
            percentStr = FormatPercent(percentDbl, 2)
            performanceStr = _course.GetPerformance(percentDbl * 100.0)
            ' Computed even when the benchmark row is hidden; the flag only controls whether it is
            ' written.
            benchmarkStr = CalculateBenchmark(percentDbl)
        Else
            percentStr = "-"
            performanceStr = "-"
            benchmarkStr = "-"
        End If

        _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
        _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>Percentage:</td>")
        _htmlString?.Append("<td>" & percentStr & "</td>")
        _htmlString?.Append("</tr></table></div>")

        If _showPerformanceScale Then
            _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
            _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>Performance Scale:</td>")
            _htmlString?.Append("<td>" & performanceStr & "</td>")
            _htmlString?.Append("</tr></table></div>")
        End If

        If _showBenchmark Then
            _htmlString?.Append("<div class='participantChildDiv'><table><tr>")
            _htmlString?.Append("<td style='font-weight: bold; width: 140px;'>Benchmark:</td>")
            _htmlString?.Append("<td>" & benchmarkStr & "</td>")
            _htmlString?.Append("</tr></table></div>")
        End If

        _htmlString?.Append("</div>")

    End Sub

    ''' <summary>
    ''' Writes one row per non-excluded session plus a totals row; the cells in each row must follow
    ''' the header order from AddGradeOverviewHeaders.
    ''' </summary>
    Private Sub AddGradeOverview(participant As TTParticipant)
        _htmlString?.Append("<table class='reportTable'>")

        AddGradeOverviewHeaders()

        Dim gradeEntry As TTGradeEntry
        Dim percentageString As String
        Dim totalScore As Double = 0
        Dim totalParticipationPoints As Double = 0

        For Each session As TTSessionMetaData In _course.Sessions
            If Not session.IsExcluded Then
                ' The entry can be Nothing when the participant has no grade for the session; the
                ' null-conditional sums below then add 0.
                gradeEntry = session.GradeEntry(participant.ID)

                _htmlString?.Append("<tr>")

                If _sessionDetailsType = SessionDetailsType.DATE_ONLY OrElse _sessionDetailsType = SessionDetailsType.INCLUDE_ALL Then
                    _htmlString?.Append("<td>")
                    _htmlString?.Append(Format(session.DateCreated.ToShortDateString()))
                    _htmlString?.Append("</td>")
                End If

                If _sessionDetailsType = SessionDetailsType.NAME_ONLY OrElse _sessionDetailsType = SessionDetailsType.INCLUDE_ALL Then
                    _htmlString?.Append("<td>")
                    _htmlString?.Append(WebUtility.HtmlEncode(session.Name))
                    _htmlString?.Append("</td>")
                End If

                ' Totals are summed whether or not the column is shown, because the totals row
                ' percentage needs them.
                totalScore += If(gradeEntry?.Score, 0)
                If _showPerformancePoints Then
                    _htmlString?.Append("<td>")
                    ' A cell shows "-" when there is no entry or HasScore is False, but the
                    ' entry's Score was still added to the total above.
                    If Not IsNothing(gradeEntry) AndAlso gradeEntry.HasScore Then
                        _htmlString?.Append(Format(gradeEntry.Score, DOUBLE_FORMAT_TWO_DECIMALS))
                    Else
                        _htmlString?.Append("-")
                    End If
                    _htmlString?.Append("</td>")
                End If

                totalParticipationPoints += If(gradeEntry?.ParticipationPoints, 0)
                If _showParticipationPoints Then
                    _htmlString?.Append("<td>")
                    ' Participation points also depend on HasScore for display, though they are
                    ' summed whether or not it is set.
                    If Not IsNothing(gradeEntry) AndAlso gradeEntry.HasScore Then
                        _htmlString?.Append(Format(gradeEntry.ParticipationPoints, DOUBLE_FORMAT_TWO_DECIMALS))
                    Else
                        _htmlString?.Append("-")
                    End If
                    _htmlString?.Append("</td>")
                End If

                _htmlString?.Append("<td>")
                _htmlString?.Append(Format(session.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS))
                _htmlString?.Append("</td>")

                ' Session percentage is (Score + ParticipationPoints) / session total. For
                ' example, 8 + 2 of 10 gives "100.00%"; a zero total or a missing entry gives "-".
                If session.TotalPoints <> 0 AndAlso Not IsNothing(gradeEntry) Then
                    percentageString = FormatPercent((gradeEntry.Score + gradeEntry.ParticipationPoints) / session.TotalPoints, 2)
                Else
                    percentageString = "-"
                End If
                _htmlString?.Append("<td>")
                _htmlString?.Append(percentageString)
                _htmlString?.Append("</td>")

                _htmlString?.Append("</tr>")
            End If
        Next

        _htmlString?.Append("<tr>")
        ' Spans the Date and Session Name header cells: 2 when both are shown, otherwise 1, so
        ' later totals line up under their headers.
        Dim colSpan As Integer = 1
        If _sessionDetailsType = SessionDetailsType.INCLUDE_ALL Then
            colSpan = 2
        End If
        _htmlString?.Append("<td class='totals' colspan='" & colSpan & "'>Totals</td>")
        If _showPerformancePoints Then
            _htmlString?.Append("<td class='totals'>" & Format(totalScore, DOUBLE_FORMAT_TWO_DECIMALS) & "</td>")
        End If
        If _showParticipationPoints Then
            _htmlString?.Append("<td class='totals'>" & Format(totalParticipationPoints, DOUBLE_FORMAT_TWO_DECIMALS) & "</td>")
        End If
        _htmlString?.Append("<td class='totals'>" & Format(_course.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & "</td>")
        ' The overall percentage divides by the course total, not by a sum of the per-session
        ' totals in this table.
        If _course.TotalPoints <> 0 Then
            percentageString = FormatPercent((totalScore + totalParticipationPoints) / _course.TotalPoints, 2)
        Else
            percentageString = "-"
        End If
        _htmlString?.Append("<td class='totals'>" & percentageString & "</td>")
        _htmlString?.Append("</tr>")

        _htmlString?.Append("</table>")

    End Sub

    ''' <summary>
    ''' The header cells must appear in the same order as the cells in AddGradeOverview; adding a
    ''' column means changing both.
    ''' </summary>
    Private Sub AddGradeOverviewHeaders()
        _htmlString?.Append("<tr>")

        If _sessionDetailsType = SessionDetailsType.DATE_ONLY OrElse _sessionDetailsType = SessionDetailsType.INCLUDE_ALL Then
            _htmlString?.Append("<th>Date</th>")
        End If

        If _sessionDetailsType = SessionDetailsType.NAME_ONLY OrElse _sessionDetailsType = SessionDetailsType.INCLUDE_ALL Then
            _htmlString?.Append("<th>Session Name</th>")
        End If

        If _showPerformancePoints Then
            _htmlString?.Append("<th>Performance Points</th>")
        End If

        If _showParticipationPoints Then
            _htmlString?.Append("<th>Participation Points</th>")
        End If

        _htmlString?.Append("<th>Total Points Possible</th>")
        _htmlString?.Append("<th>Percentage</th>")
        _htmlString?.Append("</tr>")
    End Sub

    ''' <summary>
    ''' Counts sessions that are neither excluded nor manual and where the participant has an entry
    ''' with HasScore set; an absent entry adds nothing.
    ''' </summary>
    Private Function GetSessionCount(ByVal participant As TTParticipant) As Integer
        Dim count As Integer = 0
        Dim gradeEntry As TTGradeEntry
        For Each session As TTSessionMetaData In _course.Sessions
            If Not session.IsExcluded AndAlso Not session.IsManual Then
                gradeEntry = session.GradeEntry(participant.ID)
                If Not IsNothing(gradeEntry) AndAlso gradeEntry.HasScore Then
                    count += 1
                End If
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' Adds Score plus ParticipationPoints for every non-excluded session where an entry exists,
    ''' whatever its HasScore, which matches the totals row of AddGradeOverview.
    ''' </summary>
    Private Function GetTotalPointsEarned(ByVal participant As TTParticipant) As Double
        Dim pointsEarned As Double = 0

        Dim gradeEntry As TTGradeEntry
        For Each session As TTSessionMetaData In _course.Sessions
            If Not session.IsExcluded Then
                gradeEntry = session.GradeEntry(participant.ID)
                If Not IsNothing(gradeEntry) Then
                    pointsEarned += gradeEntry.Score + gradeEntry.ParticipationPoints
                End If
            End If
        Next
        Return pointsEarned
    End Function

    ''' <summary>
    ''' Takes a fraction, turns it into a percent and subtracts the course benchmark percent.
    ''' Example: 0.82 against a benchmark of 75 gives 7.0, shown as "+" plus 7.00 through the
    ''' localized XPercent pattern; 0.60 gives -15.00, where Format supplies the minus sign.
    ''' </summary>
    Private Function CalculateBenchmark(ByVal percentage As Double) As String
        Dim percentResult As Double = (percentage * 100.0) - _course.Benchmark
        Dim prefix As String
        ' Zero counts as meeting the benchmark and gets "+".
        If percentResult >= 0.0 Then
            prefix = "+"
        Else
            prefix = ""
        End If
        Return (prefix & Common.DisplayString(My.Resources.Localization.XPercent, Format(percentResult, DOUBLE_FORMAT_TWO_DECIMALS)))
    End Function

End Class
