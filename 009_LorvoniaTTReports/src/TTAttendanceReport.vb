' Builds a session attendance report as an HTML table and fills an export data object with the
' same rows. DisplayReport drives the run: it labels the export, turns the chosen participant
' headers into export field options, clears per-run state, selects participants by ParticipantView
' and Calculation, then writes one header row and one row per participant. Attended decides each
' present or absent mark from the Calculation mode, and the same result is stored in the export
' under the attendance field key. InitializeExportData must have created _exportData before
' DisplayReport runs, because export writes are not null-guarded while HTML appends are.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports TTUI.XMLTile
Imports TTUI

Public Class TTAttendanceReport : Inherits TTBaseSessionReport

    'Const
    Const DEVICE_ID_HEADER_NAME As String = "deviceid"
    ''' <summary>
    ''' The *_KEY constants are matched case-insensitively against standard header names and supply
    ''' the exact camel-case key written to the export.
    ''' </summary>
    Const DEVICE_ID_HEADER_KEY As String = "deviceId"
    Const USER_ID_HEADER_KEY As String = "userId"
    Const FIRST_NAME_HEADER_KEY As String = "firstName"
    Const LAST_NAME_HEADER_KEY As String = "lastName"
    Const VOTING_WEIGHT_HEADER_KEY As String = "votingWeight"
    Const ACTIVE_LICENSE_KEY As String = "activeLicense"
    Const EMAIL_KEY As String = "email"
    Const ATTENDANCE_FIELD_KEY As String = "attendanceField"

    'Public Enums
    Public Enum AttendanceParticipantType
        ''' <summary>
        ''' Any value other than ALL or ABSENT falls into the attendee branch of GetParticipantList.
        ''' </summary>
        ALL
        PRESENT
        ABSENT
        ''' <summary>
        ''' Alias of PRESENT, so both values select attendees.
        ''' </summary>
        active = PRESENT
    End Enum

    Public Enum AttendanceDisplayType
        ICONS
        NUMERIC
        ''' <summary>
        ''' Alias of ICONS, so it renders check and cross marks.
        ''' </summary>
        none = ICONS
    End Enum

    Public Enum AttendanceCalculationType
        ''' <summary>
        ''' ACTIVE_INACTIVE judges presence by device assignment, while ANY_ATTENDANCE and
        ''' ALL_ATTENDANCE check every attendance item in the session. The Case Else branches that
        ''' use the single Attendance property are reached only by values outside the three named
        ''' members, because duration equals ACTIVE_INACTIVE.
        ''' </summary>
        ACTIVE_INACTIVE
        ANY_ATTENDANCE
        ALL_ATTENDANCE
        duration = ACTIVE_INACTIVE
    End Enum

    'Member Variables
    Private _setSize As Integer = -1
    ''' <summary>
    ''' Reset sets these back to -1 at the start of each display.
    ''' </summary>
    Private _setStart As Integer = -1
    Private _setEnd As Integer = -1
    ''' <summary>
    ''' Rebuilt from scratch by GetParticipantList on every DisplayReport call.
    ''' </summary>
    Private _participants As List(Of TTParticipant)
    Private _course As TTCourse
    ''' <summary>
    ''' The list order sets both the HTML column order and the order of the export participant
    ''' fields.
    ''' </summary>
    Private _participantInfo As List(Of TTParticipantHeader) = New List(Of TTParticipantHeader)
    Private _exportData As TTJavaLibrary.TTAttendanceExportData = Nothing
    ''' <summary>
    ''' Created per row by AddParticipantRecord and filled by AddParticipantInfo.
    ''' </summary>
    Private _currentParticipantData As TTJavaLibrary.ParticipantData = Nothing
    Private _currentQuestionData As TTJavaLibrary.QuestionData = Nothing
    Private _currentResponseData As TTJavaLibrary.ResponseData = Nothing
    ''' <summary>
    ''' Set when any selected participant is not viewable. Reset clears it before each run.
    ''' </summary>
    Dim _displayUnlicensedDescription As Boolean = False

    'Properties
    Public Property Display As AttendanceDisplayType = AttendanceDisplayType.ICONS
    Public Property Calculation As AttendanceCalculationType = AttendanceCalculationType.ACTIVE_INACTIVE
    Public Property ParticipantView As AttendanceParticipantType = AttendanceParticipantType.ALL
    ''' <summary>
    ''' The single attendance item consulted by the Case Else branches of GetParticipantList and
    ''' Attended.
    ''' </summary>
    Public Property Attendance As TTAttendance = Nothing
    ''' <summary>
    ''' When False, GetParticipantList drops participants whose ID is null or empty.
    ''' </summary>
    Public Property ShowUnassignedDevices As Boolean = False

    Public Property ParticipantInfo As List(Of TTParticipantHeader)
        Get
            Return _participantInfo
        End Get
        Set(value As List(Of TTParticipantHeader))
            _participantInfo = value
        End Set
    End Property

    Protected Overrides ReadOnly Property HasReportableData As Boolean
        Get
            ' Reports data only when a session is loaded and its base session says it has
            ' recordable data.
            Return Not IsNothing(_session) AndAlso _session.BaseSession.HasRecordableData
        End Get
    End Property

    'Constructors
    Public Sub New()
        _reportTitle = My.Resources.Localization.Attendance
        _reportType = ReportTypes.ATTENDANCE
    End Sub


    ''' <summary>
    ''' Appends the attendance table rules after the base styles. The row rule keeps each row
    ''' unsplit across printed pages.
    ''' </summary>
    Protected Overrides Sub AddCSS()
        MyBase.AddCSS()
        _htmlString?.Append("table.attendanceTable {" & vbNewLine)
        _htmlString?.Append(vbTab & "border: 1px solid black;" & vbNewLine)
        _htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
        _htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-family: Segoe UI;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: 12px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.attendanceTable th {" & vbNewLine)
        _htmlString?.Append(vbTab & "border: 1px solid black;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: 12px;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-weight: bold;" & vbNewLine)
        _htmlString?.Append(vbTab & "padding: 10px;" & vbNewLine)
        _htmlString?.Append(vbTab & "text-align: center;" & vbNewLine)
        _htmlString?.Append(vbTab & "word-wrap: break-word;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.attendanceTable td {" & vbNewLine)
        _htmlString?.Append(vbTab & "border: 1px solid black;" & vbNewLine)
        _htmlString?.Append(vbTab & "padding: 10px;" & vbNewLine)
        _htmlString?.Append(vbTab & "text-align: left;" & vbNewLine)
        _htmlString?.Append(vbTab & "white-space: nowrap;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.attendanceTable td.response {" & vbNewLine)
        _htmlString?.Append(vbTab & "border: 0px;" & vbNewLine)
        _htmlString?.Append(vbTab & "border-top: 1px solid black;" & vbNewLine)
        _htmlString?.Append(vbTab & "text-align: center;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: 10px;" & vbNewLine)
        _htmlString?.Append(vbTab & "padding: 1px;" & vbNewLine)
        _htmlString?.Append(vbTab & "word-wrap: break-word;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.attendanceTable tr {" & vbNewLine)
        _htmlString?.Append(vbTab & "page-break-inside: avoid;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.attendanceTable tr.shaded {" & vbNewLine)
        _htmlString?.Append(vbTab & "background-color: #ECECEC;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)
    End Sub


    ''' <summary>
    ''' With ALL, every session participant is taken. With ABSENT or an attendee value,
    ''' ACTIVE_INACTIVE uses the session's inactive or active lists directly, ANY and ALL filter
    ''' through Attended, and other values use the Attendance property's absentee or attendee list.
    ''' </summary>
    Private Sub GetParticipantList()
        _participants = New List(Of TTParticipant)

        If ParticipantView = AttendanceParticipantType.ALL Then
            _participants.AddRange(_session.Participants)
        Else
            If ParticipantView = AttendanceParticipantType.ABSENT Then
                Select Case Calculation
                    Case AttendanceCalculationType.ACTIVE_INACTIVE
                        _participants.AddRange(_session.BaseSession.InactiveParticipants)
                    Case AttendanceCalculationType.ANY_ATTENDANCE, AttendanceCalculationType.ALL_ATTENDANCE
                        For Each participant As TTParticipant In _session.Participants
                            If Not Attended(participant) Then
                                _participants.Add(participant)
                            End If
                        Next
                    Case Else
                        _participants.AddRange(_Attendance.Absentees)
                End Select
            Else
                Select Case Calculation
                    Case AttendanceCalculationType.ACTIVE_INACTIVE
                        _participants.AddRange(_session.ActiveParticipants)
                    Case AttendanceCalculationType.ANY_ATTENDANCE, AttendanceCalculationType.ALL_ATTENDANCE
                        For Each participant As TTParticipant In _session.Participants
                            If Attended(participant) Then
                                _participants.Add(participant)
                            End If
                        Next
                    Case Else
                        _participants.AddRange(_Attendance.Attendees)
                End Select
            End If
        End If

        ' The index only advances when nothing is removed, so an element shifted into slot i is
        ' checked too. For IDs "", "", "A": i=0 removes twice, then "A" is kept at i=0.
        If Not _ShowUnassignedDevices Then
            Dim i As Integer = 0

            While (i < _participants.Count)
                If (String.IsNullOrEmpty(_participants(i).ID)) Then
                    _participants.RemoveAt(i)
                Else
                    i += 1
                End If
            End While
        End If
    End Sub


    Protected Overrides Sub DisplayReport()
        ' Anonymous sessions get only the localized message in both the HTML and the export's
        ' empty-data message, with no table.
        If _session.BaseSession.Anonymous Then
            _htmlString?.Append(My.Resources.Localization.anonymousSession)
            Me._exportData.emptyDataMessage = My.Resources.Localization.anonymousSession
        Else
            ' The export labels and field options are set before the rows are built, so the
            ' per-row keys line up with the declared fields.
            SetExportDataLabels()
            SetExportDataReportOptions()
            Reset()

            ' With no course info, _course is cleared rather than left over from an earlier run.
            If _courseInfo Is Nothing Then
                _course = Nothing
            Else
                _course = _courseInfo.OpenCourse
            End If

            GetParticipantList()

            ' Stops at the first participant that is not viewable, since one is enough to set the
            ' flag.
            For Each stu As TTParticipant In _participants
                If Not stu.IsViewable Then
                    _displayUnlicensedDescription = True
                    Exit For
                End If
            Next

            _htmlString?.Append("<div style='float: left; width: 100%;'>")
            _htmlString?.Append("<table class='attendanceTable'>")
            _htmlString?.Append("<tr style='background-color: #CCCCCC;'>")
            ' The header row has one cell per participant header, or one blank cell, followed by
            ' the Attendance cell.
            AddParticipantInfoHeaders()

            _htmlString?.Append("</tr>")

            ' The export participant list is created only when there are rows, so an empty
            ' selection leaves it untouched.
            If _participants.Count > 0 Then
                _exportData.participants = New List(Of TTJavaLibrary.ParticipantData)

                For Each participant As TTParticipant In _participants
                    AddParticipantRecord(participant)
                Next
            End If

            _htmlString?.Append("</table>")
            _htmlString?.Append("</div>")
        End If
    End Sub

    Private Sub SetExportDataLabels()
        ' Adds the localized title under the "attendance" label key.
        _exportData.labels.Add("attendance", My.Resources.Localization.Attendance)
    End Sub

    Private Sub SetExportDataReportOptions()
        ' The options object is recreated on each call, so fields never pile up across runs.
        _exportData.options = New TTJavaLibrary.ResultsDetailOptionsData

        _exportData.options.participantFields = New List(Of TTJavaLibrary.ParticipantFieldData)

        If _participantInfo.Count > 0 Then

            For Each header As TTParticipantHeader In _participantInfo
                Dim ParticipantOption As New TTJavaLibrary.ParticipantFieldData

                ' The device-ID column gets the localized title, as in the HTML header.
                If header.Name = DEVICE_ID_HEADER_NAME Then
                    ParticipantOption.text = My.Resources.Localization.deviceId
                Else
                    ParticipantOption.text = header.DisplayName
                End If

                ' A standard header whose name matches none of these cases ends up with no key
                ' assigned.
                If header.Standard Then
                    Select Case header.Name.ToLower

                        Case DEVICE_ID_HEADER_KEY.ToLower
                            ParticipantOption.key = DEVICE_ID_HEADER_KEY

                        Case USER_ID_HEADER_KEY.ToLower
                            ParticipantOption.key = USER_ID_HEADER_KEY

                        Case FIRST_NAME_HEADER_KEY.ToLower
                            ParticipantOption.key = FIRST_NAME_HEADER_KEY

                        Case LAST_NAME_HEADER_KEY.ToLower
                            ParticipantOption.key = LAST_NAME_HEADER_KEY

                        Case VOTING_WEIGHT_HEADER_KEY.ToLower
                            ParticipantOption.key = VOTING_WEIGHT_HEADER_KEY

                        Case ACTIVE_LICENSE_KEY.ToLower
                            ParticipantOption.key = ACTIVE_LICENSE_KEY

                        Case EMAIL_KEY.ToLower
                            ParticipantOption.key = EMAIL_KEY

                    End Select
                Else
                    ' A custom header uses its name as the key, the same key AddParticipantInfo
                    ' uses in customFields.
                    ParticipantOption.key = header.Name
                End If

                ParticipantOption.builtIn = header.Standard
                _exportData.options.participantFields.Add(ParticipantOption)
            Next
        End If

        ' The attendance field is always appended last, matching the customFields entry added for
        ' every row.
        Dim attendanceOption As New TTJavaLibrary.ParticipantFieldData
        attendanceOption.text = My.Resources.Localization.Attendance
        attendanceOption.key = ATTENDANCE_FIELD_KEY
        attendanceOption.builtIn = False
        _exportData.options.participantFields.Add(attendanceOption)

    End Sub

    Private Sub Reset()
        _setSize = -1
        _setStart = -1
        _setEnd = -1
        _displayUnlicensedDescription = False
    End Sub


    'participant attendance by calculation
    Private Function Attended(participant As TTParticipant) As Boolean
        ' With ALL_ATTENDANCE an empty attendance list gives True, while ANY_ATTENDANCE gives
        ' False. For example, items A and B with only A attended give False under ALL and True
        ' under ANY.
        Select Case Calculation
            Case AttendanceCalculationType.ACTIVE_INACTIVE
                ' Here, being present means having a non-empty assigned device ID.
                Return Not String.IsNullOrEmpty(participant.AssignedDeviceID)
            Case AttendanceCalculationType.ALL_ATTENDANCE
                For Each attendanceItem As TTAttendance In _session.BaseSession.AttendanceList()
                    If Not participant.Attended(attendanceItem) Then
                        Return False
                    End If
                Next
                Return True
            Case AttendanceCalculationType.ANY_ATTENDANCE
                For Each attendanceItem As TTAttendance In _session.BaseSession.AttendanceList()
                    If participant.Attended(attendanceItem) Then
                        Return True
                    End If
                Next
                Return False
            Case Else
                Return participant.Attended(_Attendance)
        End Select

    End Function


    ''' <summary>
    ''' When no headers are chosen, one blank heading keeps the column count equal to the blank cell
    ''' written per row.
    ''' </summary>
    Private Sub AddParticipantInfoHeaders()
        If _participantInfo.Count > 0 Then
            For Each header As TTParticipantHeader In _participantInfo
                _htmlString?.Append("<th style='text-align: left;'>")

                If header.Name <> DEVICE_ID_HEADER_NAME Then
                    ' Display names are HTML-encoded. The localized device-ID title is appended as
                    ' it is.
                    _htmlString?.Append(System.Net.WebUtility.HtmlEncode(header.DisplayName))
                Else
                    _htmlString?.Append(My.Resources.Localization.deviceId)
                End If

                _htmlString?.Append("</th>")
            Next
        Else
            _htmlString?.Append("<th style='text-align: left;'></th>")
        End If

        _htmlString?.Append("<th style='text-align: left;'>" & My.Resources.Localization.Attendance & "</th>")
    End Sub

    ''' <summary>
    ''' The export record is created and added to the export list before AddParticipantInfo fills
    ''' it, so each HTML row has exactly one export entry in the same order.
    ''' </summary>
    Private Sub AddParticipantRecord(participant As TTParticipant)
        _htmlString?.Append("<tr>")
        _currentParticipantData = New TTJavaLibrary.ParticipantData
        _exportData.participants.Add(_currentParticipantData)
        AddParticipantInfo(participant)
        _htmlString?.Append("</tr>")
    End Sub

    Private Sub AddParticipantInfo(participant As TTParticipant)
        ' Cells are 100px wide, or 200px when fewer than two headers are chosen. For example, a
        ' single header gives a 200px cell.
        Dim tdWidth As Integer = 100

        If _participantInfo.Count < 2 Then
            tdWidth = 200
        End If

        If _participantInfo.Count > 0 Then
            For Each header As TTParticipantHeader In _participantInfo
                _htmlString?.Append("<td style='width: " & tdWidth & "px; word-wrap: break-word;'>")

                Dim headerValue As String

                ' The device-ID column reads AssignedDeviceID, and every other column is looked up
                ' by header name.
                If header.Name <> DEVICE_ID_HEADER_NAME Then
                    headerValue = participant.Header(header.Name)
                Else
                    headerValue = participant.AssignedDeviceID
                End If

                ' Values are HTML-encoded before they are appended to the table.
                _htmlString?.Append(System.Net.WebUtility.HtmlEncode(headerValue))

                ' Custom values go into customFields only when non-empty. Dictionary.Add throws if
                ' two custom headers share a name.
                If Not header.Standard Then
                    If Not String.IsNullOrEmpty(headerValue) Then
                        If IsNothing(_currentParticipantData.customFields) Then
                            _currentParticipantData.customFields = New Dictionary(Of String, String)
                        End If

                        _currentParticipantData.customFields.Add(header.Name, headerValue)
                    End If
                Else
                    ' Standard fields are copied from the participant's own properties rather than
                    ' from headerValue, and only when non-empty. The active license is read
                    ' through the "activelicense" header.
                    Select Case header.Name.ToLower
                        Case DEVICE_ID_HEADER_KEY.ToLower
                            If Not String.IsNullOrEmpty(participant.AssignedDeviceID) Then
                                _currentParticipantData.deviceId = participant.AssignedDeviceID
                            End If
                        Case USER_ID_HEADER_KEY.ToLower
                            If Not String.IsNullOrEmpty(participant.Userinfo) Then
                                _currentParticipantData.userId = participant.Userinfo
                            End If
                        Case FIRST_NAME_HEADER_KEY.ToLower
                            If Not String.IsNullOrEmpty(participant.FirstName) Then
                                _currentParticipantData.firstName = participant.FirstName
                            End If
                        Case LAST_NAME_HEADER_KEY.ToLower
                            If Not String.IsNullOrEmpty(participant.LastName) Then
                                _currentParticipantData.lastName = participant.LastName
                            End If
                        Case VOTING_WEIGHT_HEADER_KEY.ToLower
                            If Not String.IsNullOrEmpty(participant.VotingWeight) Then
                                _currentParticipantData.votingWeight = participant.VotingWeight
                            End If
                        Case ACTIVE_LICENSE_KEY.ToLower
                            If Not String.IsNullOrEmpty(participant.Header("activelicense")) Then
                                _currentParticipantData.activeLicense = participant.Header("activelicense")
                            End If
                        Case EMAIL_KEY.ToLower
                            If Not String.IsNullOrEmpty(participant.Email) Then
                                _currentParticipantData.email = participant.Email
                            End If
                    End Select
                End If

                _htmlString?.Append("</td>")
            Next
        Else
            _htmlString?.Append("<td style='width: " & tdWidth & "px;'>")
        End If

        _htmlString?.Append("<td style='width: 100px; word-wrap: break-word;'>")

        ' Ensures the dictionary exists, since the attendance entry is added for every row even
        ' when there are no custom fields.
        If IsNothing(_currentParticipantData.customFields) Then
            _currentParticipantData.customFields = New Dictionary(Of String, String)
        End If

        ' The same Calculation rule used for selection decides the mark, so a participant chosen
        ' as present under ANY or ALL is marked present.
        If Attended(participant) Then
            _currentParticipantData.customFields.Add(ATTENDANCE_FIELD_KEY, My.Resources.Localization.PresentValue)

            ' ICONS writes a green check. NUMERIC writes the localized present text.
            If Display = AttendanceDisplayType.ICONS Then
                _htmlString?.Append("<font size='.5em' color='green'>&#x2713;</font>")
            Else
                _htmlString?.Append(My.Resources.Localization.PresentValue)
            End If
        Else
            _currentParticipantData.customFields.Add(ATTENDANCE_FIELD_KEY, My.Resources.Localization.AbsentValue)

            ' ICONS writes a red cross. NUMERIC writes the localized absent text.
            If Display = AttendanceDisplayType.ICONS Then
                _htmlString?.Append("<font size='.5em' color='red'>&#x2717;</font>")
            Else
                _htmlString?.Append(My.Resources.Localization.AbsentValue)
            End If
        End If

        _htmlString?.Append("</td>")
    End Sub


    ''' <summary>
    ''' Returns the attendance options panel tied to this report, the browser and the current
    ''' session.
    ''' </summary>
    Public Overrides Function GetOptions(browser As WebBrowser) As BaseReportOptions
        Return New AttendanceOptions(Me, browser, _session) With {
            .Name = "pnlReportOptions"
        }
    End Function

    Public Overrides ReadOnly Property CanPrint As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Keeps a typed reference to the export object it returns, so the report methods can write
    ''' attendance-specific fields without casting.
    ''' </summary>
    Protected Overrides Function InitializeExportData() As TTJavaLibrary.TTBaseReportExportData
        _exportData = New TTJavaLibrary.TTAttendanceExportData
        Return _exportData
    End Function

End Class
