' Provides the shared driver for reports built from one session's question list. Callers pass in
' the session, and optionally course info and session info, through SetSession and SetSessionInfo
' before InitiateReport runs. InitiateReport times the run and writes the header. It then has the
' subclass build its export data, fills the common export fields, and either calls the subclass's
' DisplayReport or writes a no-data message before the footer. Subclasses also get helpers that
' scan the session for standards, wagers and overridden points, and an HTML export that records
' analytics.
Imports System.Text
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Public MustInherit Class TTBaseSessionReport
    Inherits TTBaseReport

#Region "Private/Protected Variables"

    ''' <summary>
    ''' Question list the report reads. SetSession sets it, and GetStandards, ContainsWager,
    ''' ContainsOverriddenPoints and ExportAsHtml use it without checking for Nothing, so it must be
    ''' set before any of them runs.
    ''' </summary>
    Protected _session As ITTQuestionList
    ''' <summary>
    ''' Optional session summary. When it is present and the list is not a poll, its AverageScore is
    ''' used in place of the list's own average.
    ''' </summary>
    Protected _sessionInfo As TTSessionInfo
    Protected _courseInfo As TTCourseInfo
    ''' <summary>
    ''' Export payload that InitializeExportData rebuilds on each InitiateReport run. It stays
    ''' Nothing for reports whose override returns Nothing.
    ''' </summary>
    Private _exportData As TTJavaLibrary.TTBaseReportExportData
    ''' <summary>
    ''' Starts as XLSX here, and SetCommonExportData resets it to XLSX on every run that has export
    ''' data.
    ''' </summary>
    Protected _excelExportFileType As ExcelExportFileTypes

#End Region

#Region "Constructor"

    Protected Sub New()
        _excelExportFileType = ExcelExportFileTypes.XLSX
        ' Every session report starts out claiming version support; a subclass constructor can
        ' clear this because it runs after this one.
        _handlesVersions = True
    End Sub

#End Region

#Region "Public Properties/Methods"

    Public ReadOnly Property HandlesVersions As Boolean
        Get
            Return _handlesVersions
        End Get
    End Property

    Protected _handlesVersions As Boolean

    Public Overridable Sub RunPageLessExport()

    End Sub

    ''' <summary>
    ''' Sets the session and the course info together, so a call without courseInfo clears any
    ''' course info set earlier.
    ''' </summary>
    Public Sub SetSession(ByVal session As ITTQuestionList, Optional ByVal courseInfo As TTCourseInfo = Nothing)
        _session = session
        _courseInfo = courseInfo
    End Sub

    Public Sub SetSessionInfo(ByVal sessionInfo As TTSessionInfo)
        _sessionInfo = sessionInfo
    End Sub

    Public ReadOnly Property ExcelExportFileType As ExcelExportFileTypes
        Get
            Return _excelExportFileType
        End Get
    End Property

    Public Enum ExcelExportFileTypes
        XLS
        XLSX
        XLSM
    End Enum

#Region "Exports"

    ''' <summary>
    ''' Generates the export data for excel and json
    ''' </summary>
    Protected MustOverride Function InitializeExportData() As TTJavaLibrary.TTBaseReportExportData

#End Region

#End Region

#Region "Session Properties/Methods"

    Public ReadOnly Property Session As ITTQuestionList
        Get
            Return _session
        End Get
    End Property

    Public ReadOnly Property ExportData As TTJavaLibrary.TTBaseReportExportData
        Get
            Return _exportData
        End Get
    End Property

    ''' <summary>
    ''' False when no session is set or the session has zero questions. InitiateReport then writes
    ''' the no-data message instead of calling DisplayReport, except for session-info reports.
    ''' </summary>
    Protected Overridable ReadOnly Property HasReportableData As Boolean
        Get
            Return Not IsNothing(_session) AndAlso _session.QuestionCount > 0     '' Check test has questions 
        End Get
    End Property

#End Region

#Region "Protected Properties/Methods"

    ''' <summary>
    ''' Runs a whole report in a fixed order: header, export data, common export fields, body or
    ''' no-data message, footer, then timing logs. The export data must exist before
    ''' SetCommonExportData runs, because that method only fills an existing object.
    ''' </summary>
    Public Overrides Sub InitiateReport(ByRef html As String, Optional displayTitle As Boolean = True, Optional exportOnly As Boolean = False)
        Try
            reportStartTime = Now
            chartGenerationTime = New TimeSpan(0)
            ' With exportOnly the builder is dropped, so every null-conditional Append in the
            ' header, body and footer does nothing and html comes back as Nothing. The export data
            ' is still built.
            If exportOnly Then
                _htmlString = Nothing
            End If
            RaiseReportStartedEvent()
            AddHeader(displayTitle)

            'Build the export data
            _exportData = InitializeExportData()
            SetCommonExportData()

            'NOTE: if report has been modified to  handle zero or less question show just adding 
            ' setting this to true will not show the question. It must be safely handled. 
            If Me.ReportType <> ReportTypes.SESSION_INFO AndAlso Not HasReportableData Then

                _htmlString?.Append(My.Resources.Localization.noSessionData) 'Replaced empty string literal with localized resource
            Else
                DisplayReport()
            End If
            AddFooter()

            TTLog.LogTrace(TTLog.LogEventType.Information, "Report " & ToString() & " generated in " & (Now - reportStartTime).TotalMilliseconds & "ms", Nothing)
            If chartGenerationTime.TotalMilliseconds > 0 Then
                TTLog.LogTrace(TTLog.LogEventType.Information, "Charts took " & chartGenerationTime.TotalMilliseconds & "ms", Nothing)
            End If
            html = _htmlString?.ToString
            ' A fresh builder is left in place so the next run starts empty, including a run that
            ' follows an exportOnly one.
            _htmlString = New StringBuilder
        Catch e As Exception
            TTLog.LogMessage(TTLog.LogEventType.ExceptionThrown, "Exception thrown while generating report", TTUI.TTExceptionForm.RecursiveExceptionText(e, 2))
            _htmlString = New StringBuilder
            html = ""
            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.InsufficientMemory, My.Application.Info.ProductName), _
                          MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the distinct standards across all questions, in first-seen order. Standards without
    ''' a usable ID (empty, or NA in any case) are matched by text and get a new GUID ID the first
    ''' time they are seen; later standards with the same text have that GUID written into them. For
    ''' example, two questions each tagged Fractions with ID na give one list entry, and both
    ''' standard objects end up sharing one GUID. Because the IDs are written back, a later call
    ''' finds GUID IDs and deduplicates by ID instead.
    ''' </summary>
    Protected Function GetStandards() As List(Of TTStandard)
        Dim standardsList As New List(Of TTStandard)
        Dim standardsCache As New SortedList(Of String, TTStandard)

        'for every quesiton, add all of its standards to the list
        For i As Integer = 0 To _session.QuestionCount - 1
            For Each s In _session.Question(i).Base.Standards
                'If there is an ID, then check for duplicates
                If String.IsNullOrEmpty(s.ID) OrElse s.ID.ToUpper = "NA" Then
                    'We only need to cache standards without IDs, 
                    'because ID's are unique and only used if they exist
                    If standardsCache.ContainsKey(s.Text) = False Then
                        standardsCache.Add(s.Text, s)
                        s.ID = System.Guid.NewGuid.ToString
                        standardsList.Add(s)
                    Else
                        s.ID = standardsCache(s.Text).ID
                    End If
                Else
                    If standardsCache.ContainsKey(s.ID) = False Then
                        standardsCache.Add(s.ID, s)
                        standardsList.Add(s)
                    End If
                End If
            Next
        Next
        Return standardsList
    End Function

    ''' <summary>
    ''' Stops at the first question that has a wager; a list with no questions returns False.
    ''' </summary>
    Protected Function ContainsWager() As Boolean
        For i As Integer = 0 To _session.QuestionCount - 1
            Dim q = _session.Question(i)
            If Not IsNothing(q.Base.Wager) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True as soon as any participant has overridden points; a session with no participants gives
    ''' False.
    ''' </summary>
    Protected Function ContainsOverriddenPoints() As Boolean
        For Each p In _session.Participants
            If p.IsOverriden Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Asks HtmlExportSaveDialog for a target file, passing the session name, and returns False
    ''' when no name comes back or the write fails. On success it records an HTML report in
    ''' Analytics by mapping ReportType onto Analytics.ReportType by enum name. Both enums therefore
    ''' need a member with the same name, or Enum.Parse throws.
    ''' </summary>
    Public Overrides Function ExportAsHtml(ByVal html As String) As Boolean
        Dim fileName As String
        Dim result As Boolean

        fileName = HtmlExportSaveDialog(_session.BaseSession.Name)
        ' Timing starts after the dialog returns, so the recorded duration covers only the file
        ' write.
        Dim startTime As DateTime = Now

        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If

        result = ExportHtmlFile(fileName, html)
        If result Then
            Analytics.AddReport(System.Enum.Parse(GetType(Analytics.ReportType), ReportType.ToString), Analytics.OutputType.HTML, CInt((Now - startTime).TotalMilliseconds), _session.ParticipantCount, _session.QuestionCount)
        Else
            Return False
        End If
        Return True
    End Function

#End Region

#Region "Private Properties/Methods"

    ''' <summary>
    ''' Fills the fields that all session exports share. Reports whose InitializeExportData returns
    ''' Nothing skip this entirely.
    ''' </summary>
    Private Sub SetCommonExportData()
        If IsNothing(_exportData) Then
            Return
        End If
        ' Any file type set earlier, including one set inside InitializeExportData, is replaced by
        ' XLSX here.
        _excelExportFileType = ExcelExportFileTypes.XLSX
        _exportData.reportTitle = _reportTitle
        'Get session data
        If Not IsNothing(_session) AndAlso _session.BaseSession.HasRecordableData Then
            _exportData.sessionName = _session.BaseSession.Name
            _exportData.dateCreated = _session.BaseSession.CreationDate
            _exportData.activeParticipants = _session.ActiveParticipantsCount
            _exportData.totalParticipants = _session.ParticipantCount
            _exportData.questionCount = _session.QuestionCount

            ' With zero active participants, averageScore keeps whatever value
            ' InitializeExportData gave it.
            If _exportData.activeParticipants > 0 Then
                'The old form differentiated between clicker and paper polls with different report classes.
                'Clicker-based tests count the questions the student overall answered correctly, therefore, 
                'the average score should be a cumulative sum.
                If Not IsNothing(_sessionInfo) AndAlso _session.QuestionListType <> QuestionListTypes.Poll Then
                    _exportData.averageScore = _sessionInfo.AverageScore
                Else
                    _exportData.averageScore = _session.AverageScore
                End If
            End If
        Else
            _exportData.emptyDataMessage = My.Resources.Localization.noSessionData
        End If

        'Add labels for the data to be exported
        _exportData.labels = New Dictionary(Of String, String)

        _exportData.labels.Add("sessionName", My.Resources.Localization.sessionName)
        _exportData.labels.Add("dateCreated", My.Resources.Localization.dateCreated)
        _exportData.labels.Add("activeParticipants", My.Resources.Localization.activeParticipants)
        _exportData.labels.Add("totalParticipants", My.Resources.Localization.totalParticipants)
        _exportData.labels.Add("averageScore", My.Resources.Localization.averageScore)
        _exportData.labels.Add("questionCount", My.Resources.Localization.questionCount)
    End Sub

#End Region

End Class
