' Builds a results-by-question report limited to participants picked through selected demographic
' group options. Assigning Demographics rebuilds the participant list from the session right away.
' DisplayReport then writes a summary of the chosen options and shows either a no-data message or
' the base report. InitializeExportData must run before DisplayReport, because labels and option
' names are written into the export object it creates.
Imports Turning.TTSessionLibrary
Imports Turning.TTJavaLibrary

Public Class TTDemographicReport
    Inherits TTResultsByQuestionReport

    Private _demographics As List(Of TTDemographic)
    Private _demographicExportData As TTResultsByDemographicExportData

    Public Property Demographics As List(Of TTDemographic)
        Get
            Return _demographics
        End Get
        Set(value As List(Of TTDemographic))
            _demographics = value
            ' The list is rebuilt at once, so _session must already be set whenever a non-empty
            ' list is assigned.
            GenerateParticipantList()
        End Set
    End Property

    Public Sub New()
        _reportTitle = My.Resources.Localization.resultsByDemographic
        _reportType = ReportTypes.RESULTS_BY_DEMOGRAPHIC
    End Sub

    Protected Overrides Sub DisplayReport()
        SetExportDataLabels()
        AddDemographicFilters()

        ' Nothing means no demographic had a selected option. An empty list means the merging left
        ' no participants.
        If IsNothing(_participants) OrElse _participants.Count = 0 Then
            _htmlString?.AppendLine(My.Resources.Localization.noDemographicData)
            _demographicExportData.emptyDataMessage = My.Resources.Localization.noDemographicData
        Else
            MyBase.DisplayReport()
        End If
    End Sub

    Private Sub SetExportDataLabels()
        _demographicExportData.labels.Add("DEMOGRAPHIC", My.Resources.Localization.demographics)
    End Sub

    Private Sub AddDemographicFilters()
        Dim tempList As New List(Of String)
        _htmlString?.Append("<div style='padding-bottom: 20px; width: 690px;'><b>" & My.Resources.Localization.demographics & My.Resources.Localization.labelSeparator & "</b> ")
        ' A null demographic list is treated as empty, so the summary shows "-".
        For Each demographic As TTDemographic In If(_demographics, New List(Of TTDemographic))
            For Each demographicGroupOption As TTDemographicGroupOption In demographic.DemographicGroupOptions
                If demographicGroupOption.IsSelected Then
                    ' Names are HTML-encoded before they go to both the page and the export list.
                    tempList.Add(CStr(HTMLEncode(demographicGroupOption.DisplayName)))
                End If
            Next
        Next
        If tempList.Count > 0 Then
            _htmlString?.Append(Join(tempList.ToArray(), ", "))
            _demographicExportData.demographics = New List(Of String)
            _demographicExportData.demographics.AddRange(tempList)
        Else
            _htmlString?.Append("-")
        End If
        _htmlString?.Append("</div>")
    End Sub

    Private Sub GenerateParticipantList()
        ' When the list is null or empty, _participants keeps its previous value.
        If Not IsNothing(_demographics) AndAlso _demographics.Count <> 0 Then
            _participants = New List(Of TTParticipant)
            _participants.AddRange(_session.Participants)

            Dim hasSelection As Boolean = False
            Dim hasParticipants As Boolean = False
            For Each demographic As TTDemographic In _demographics
                Dim participantsHolder As New List(Of TTParticipant)
                For Each demographicGroupOption As TTDemographicGroupOption In demographic.DemographicGroupOptions
                    If demographicGroupOption.IsSelected Then
                        hasSelection = True
                        ' Within one demographic, the participants of every selected option are
                        ' merged inclusively into a holder that starts empty.
                        participantsHolder = TTDemographic.MergeInclusive(demographicGroupOption.Participants, participantsHolder)
                    End If
                Next

                If hasSelection Then
                    ' Each demographic with a selection is merged exclusively with the running
                    ' list, which starts as all session participants. Demographics without a
                    ' selection are skipped.
                    _participants = TTDemographic.MergeExclusive(participantsHolder, _participants)
                    hasSelection = False
                    hasParticipants = True
                End If
            Next
            ' Without any selection the result is Nothing, not the whole session, so DisplayReport
            ' shows the no-data message.
            If Not hasParticipants Then _participants = Nothing
        End If
    End Sub

    Public Overrides Function GetOptions(browser As WebBrowser) As BaseReportOptions
        Dim options As New DemographicOptions(Me, browser, _session)
        options.chkQuestionStatistics.Checked = _showQuestionStats
        options.chkScreenshots.Checked = _showScreenshots
        options.chkOverallStandards.Checked = _showOverallStandards
        options.Name = "pnlReportOptions"
        Return options
    End Function

    Protected Overrides Function InitializeExportData() As TTBaseReportExportData
        ' Keeps a typed reference to the same object that the base class holds as _exportData.
        _demographicExportData = New TTResultsByDemographicExportData
        _exportData = _demographicExportData
        Return _exportData
    End Function
End Class
