Imports System.IO
Imports System.Net
Imports Newtonsoft.Json

''' <summary>
''' Usage records (reports, imports, LMS use, receivers, polling sessions, ExamView
''' conversions) of one run. Terminate saves them to a file in AnalyticsDirectory;
''' StartUpload posts the saved files to the gateway's /analytics and deletes those accepted.
''' Nothing is recorded while IsEnabled is off.
''' </summary>
Partial Public Module Analytics

    ''' <summary>
    ''' Stored as text: AddReport writes the member name through ToString.
    ''' </summary>
    Public Enum OutputType
        Onscreen
        Print
        Excel
        CSV
        HTML
    End Enum

    ''' <summary>
    ''' The upper-case members from COMPARATIVE_RESULTS on share values with earlier members.
    ''' Enum.ToString does not fix which of two names with the same value it returns, so the
    ''' report_type text is not chosen by the spelling the caller used.
    ''' </summary>
    Public Enum ReportType
        Assessment
        ATTENDANCE
        ComparativeResults
        DemographicComparison
        Participant
        ResultsByDemographic
        ResultsByParticipant
        ResultsByQuestion
        ResultsDetail
        ResultsQuestionDetail
        ResultsQuestionExtendedSummary
        ResultsQuestionSummary
        Session
        SessionLog
        SLTSessionDetail
        StudentEvent
        StudentGroup
        TeamScores
        SESSION_INFO
        STUDENT_QUESTION_LIST
        TEACHER_QUESTION_LIST
        ANSWER_KEY
        COMPARATIVE_RESULTS = ComparativeResults
        DEMOGRAPHIC_COMPARISON = DemographicComparison
        RESULTS_BY_DEMOGRAPHIC = ResultsByDemographic
        RESULTS_BY_PARTICIPANT = ResultsByParticipant
        RESULTS_BY_QUESTION = ResultsByQuestion
        RESULTS_DETAIL = ResultsDetail
        SESSION_LOG = SessionLog
        TEAM_SCORES = TeamScores
    End Enum

    Public Enum LMSType
        LORVONIA_ACCOUNT_SERVER
        Acuity
        BRIRERA
        OTHER
    End Enum

    Public Enum ReceiverType
        UNKNOWN
        RF
        PULSE
    End Enum

    Public Enum DeviceType
        HID
        FTDI
    End Enum

    ''' <summary>
    ''' A row bound for a named table. Terminate serializes the whole list of these to JSON, so row
    ''' can be any serializable object, including an anonymous one.
    ''' </summary>
    Public Class Record
        Public table As String
        Public row As Object
    End Class

    ''' <summary>
    ''' Guards _records and _receivers. _pollingSession and _conversion are swapped without it.
    ''' </summary>
    Private ReadOnly _lock As New Object
    Private _records As New List(Of Record)
    Private _receivers As New List(Of PollingData.ReceiverRecord)
    Private _pollingSession As New PollingData
    Private _conversion As New ConversionData
    ''' <summary>
    ''' Start of the current conversion. ExamViewConverted measures from here and then resets it.
    ''' </summary>
    Private _conversionStart As Date = Now

    Public Property IsEnabled As Boolean
    Public Property UsingRWWRemotePoll As Boolean
    ''' <summary>
    ''' Links every row of one run and names the file Terminate writes. Initialize replaces it.
    ''' </summary>
    Public Property SoftwareLogId As String = Guid.NewGuid.ToString
    Public Property AnalyticsDirectory As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TurningPoint8", "Analytics")

    ''' <summary>The polling session being recorded; EndPollingSession starts the next one.</summary>
    Public ReadOnly Property PollingSession As PollingData
        Get
            Return _pollingSession
        End Get
    End Property

    ''' <summary>The ExamView conversion being recorded.</summary>
    Public ReadOnly Property EVConversion As ConversionData
        Get
            Return _conversion
        End Get
    End Property

    ''' <summary>
    ''' A copy taken under the lock, so callers can enumerate it while other threads keep adding.
    ''' </summary>
    Public ReadOnly Property PendingRecords As List(Of Record)
        Get
            SyncLock _lock
                Return New List(Of Record)(_records)
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Pending records are discarded and the run starts with a software_log row. Add drops that row
    ''' too while IsEnabled is off.
    ''' </summary>
    Public Sub Initialize()
        SyncLock _lock
            SoftwareLogId = Guid.NewGuid.ToString
            _records.Clear()
        End SyncLock
        Add("software_log", New With {.software_log_id = SoftwareLogId, .date_created = WriteDate(Now), .version = Application.ProductVersion})
    End Sub

    ''' <summary>
    ''' Converts to UTC before formatting, and the text carries no zone marker.
    ''' </summary>
    Public Function WriteDate(value As Date) As String
        Return value.ToUniversalTime.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    Private Sub Add(table As String, row As Object)
        ' Checked before the lock. A disabled call records nothing, but callers such as
        ' EndPollingSession and ExamViewConverted have already started their next record.
        If Not IsEnabled Then Exit Sub
        SyncLock _lock
            _records.Add(New Record With {.table = table, .row = row})
        End SyncLock
    End Sub

    Public Sub AddReport(type As ReportType, output As OutputType, milliseconds As Double, participants As Integer, questions As Integer)
        ' CLng rounds half to even, so 1234.5 ms is stored as 1234 and 1235.5 as 1236.
        Add("report", New With {.software_log_id = SoftwareLogId, .report_type = type.ToString, .output_type = output.ToString,
            .duration = CLng(milliseconds), .participant_count = participants, .question_count = questions, .date_created = WriteDate(Now)})
    End Sub

    Public Sub AddQuestionListImport(fileType As String, milliseconds As Integer, Optional questionCount As Integer = 0)
        Add("question_list_import", New With {.software_log_id = SoftwareLogId, .file_type = fileType, .duration = milliseconds, .question_count = questionCount, .date_created = WriteDate(Now)})
    End Sub

    Public Sub LMSExport(lms As LMSType)
        Add("lms_export", New With {.software_log_id = SoftwareLogId, .lms = lms.ToString, .date_created = WriteDate(Now)})
    End Sub

    Public Sub LMSImport(lms As LMSType)
        Add("lms_import", New With {.software_log_id = SoftwareLogId, .lms = lms.ToString, .date_created = WriteDate(Now)})
    End Sub

    ''' <summary>
    ''' Matches member names ignoring case, so "acuity" gives Acuity. Enum.TryParse also accepts
    ''' numeric text, so "1" gives Acuity. Nothing or an unknown name falls back to OTHER.
    ''' </summary>
    Public Function GetLMSType(name As String) As LMSType
        Dim result As LMSType
        If [Enum].TryParse(name, True, result) Then Return result
        Return LMSType.OTHER
    End Function

    Public Sub ClearReceivers()
        SyncLock _lock
            _receivers.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' type goes through CStr, so either an enum value or text works. Unmatched or empty text gives
    ''' UNKNOWN. The receiver stays listed until ClearReceivers, and every EndPollingSession copies
    ''' it into the session it ends.
    ''' </summary>
    Public Sub AddReceiver(serialNumber As String, type As Object, isFTDI As Boolean, version As String)
        Dim receiver As ReceiverType
        If Not [Enum].TryParse(CStr(type), True, receiver) Then receiver = ReceiverType.UNKNOWN
        Dim record As New PollingData.ReceiverRecord(receiver, If(isFTDI, DeviceType.FTDI, DeviceType.HID), version)
        record.receiver_id = serialNumber
        SyncLock _lock
            _receivers.Add(record)
        End SyncLock
    End Sub

    ''' <summary>
    ''' conversion_time is the whole number of seconds since the previous conversion ended, or since
    ''' the module started. For example, 90.6 s is stored as 91. date_created holds local time here,
    ''' not WriteDate text.
    ''' </summary>
    Public Sub ExamViewConverted()
        Dim data = _conversion
        _conversion = New ConversionData
        data.conversion_time = CLng((Now - _conversionStart).TotalSeconds)
        data.date_created = Now
        _conversionStart = Now
        Add(ConversionData.TABLE_NAME, data)
    End Sub

    ''' <summary>
    ''' The error is set on the open record, which is then closed like a successful one.
    ''' </summary>
    Public Sub ConversionFailure(problem As ConversionData.ConversionErrors)
        _conversion.error = problem
        ExamViewConverted()
    End Sub

    ''' <summary>Saves the records of this run into AnalyticsDirectory.</summary>
    Public Sub Terminate()
        Dim items As List(Of Record)
        ' Records are taken and cleared under the lock, and the file is written outside it.
        SyncLock _lock
            items = New List(Of Record)(_records)
            _records.Clear()
        End SyncLock
        ' An empty run writes no file.
        If items.Count = 0 Then Exit Sub
        Directory.CreateDirectory(AnalyticsDirectory)
        ' The file is named by SoftwareLogId. A second Terminate without Initialize overwrites it
        ' with only the records added since.
        File.WriteAllText(Path.Combine(AnalyticsDirectory, SoftwareLogId & ".json"), JsonConvert.SerializeObject(items))
    End Sub

    ''' <summary>Posts the saved files in the background; a file the server accepts is deleted.</summary>
    Public Sub StartUpload()
        ' Uploading needs recording enabled, a gateway URL and an existing folder, so there is
        ' nothing to post without them.
        If Not IsEnabled OrElse String.IsNullOrEmpty(TTConfig.GatewayUrl) OrElse Not Directory.Exists(AnalyticsDirectory) Then Exit Sub
        Dim url = TTConfig.GatewayUrl & "/analytics"
        ' Runs on the thread pool. The caller does not wait for it or see its result.
        Threading.Tasks.Task.Run(Sub() Upload(url))
    End Sub

    Friend Sub Upload(url As String)
        ' Each file is posted whole and deleted only after UploadString returns without an
        ' exception.
        For Each f In Directory.GetFiles(AnalyticsDirectory, "*.json")
            Try
                Using client As New WebClient
                    client.Headers(HttpRequestHeader.ContentType) = "application/json"
                    client.UploadString(url, "POST", File.ReadAllText(f))
                End Using
                File.Delete(f)
            Catch ex As WebException
                TTLog.LogMessage(TTLog.LogEventType.Warning, "Analytics upload failed", ex.Message)
                Exit For
            End Try
        Next
    End Sub
End Module
