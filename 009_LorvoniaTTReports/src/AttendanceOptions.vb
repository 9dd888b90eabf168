Imports Turning.TTSessionLibrary

''' <summary>
''' Each control change is copied to the report and the saved settings, then the report is redrawn.
''' </summary>
Public Class AttendanceOptions
    Inherits BaseReportOptions

    Private _report As TTAttendanceReport
    Private _browser As WebBrowser
    Private _isLoading As Boolean = False
    Private _session As ITTQuestionList = Nothing
    Private _participantInfoOptions As Dictionary(Of String, CheckBox) = Nothing
    Private _attendanceLookup As SortedList(Of Integer, TTAttendance) = New SortedList(Of Integer, TTAttendance)

    ''' <summary>
    ''' Attendance report options
    ''' </summary>
    ''' <param name="report">the report instance</param>
    ''' <param name="browser">the report viewer webbrowser</param>
    ''' <param name="session">session used to initiate report</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal report As TTAttendanceReport, ByVal browser As WebBrowser, ByVal session As ITTQuestionList)
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        Me._report = report
        Me._browser = browser
        Me._session = session

        ' Add any initialization after the InitializeComponent() call.
        InitializeOptions()
    End Sub

    ''' <summary>
    ''' Initialize the report options per the current user setings
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeOptions()
        ' Each SelectedIndex and Checked assignment below raises its handler, which copies the
        ' value into _report; this flag keeps those handlers from redrawing the report.
        _isLoading = True
        ' The saved index must be within the item count or the assignment throws.
        cboDisplay.SelectedIndex = g_oSettings.AttendanceDisplayType
        cboViewBy.SelectedIndex = g_oSettings.AttendanceParticipantType

        chkShowUnassignedDevices.Checked = g_oSettings.ShowUnassignedDevices

        cboCalculation.Items.Clear()
        _attendanceLookup.Clear()
        cboCalculation.Items.Add(My.Resources.Localization.ActiveInactive)
        _attendanceLookup.Add(0, Nothing)
        cboCalculation.Items.Add(My.Resources.Localization.AnyAttendancePoll)
        _attendanceLookup.Add(1, Nothing)
        If _session.BaseSession.AttendanceCount() > 1 Then
            cboCalculation.Items.Add(My.Resources.Localization.AllAttendancePolls)
            _attendanceLookup.Add(2, Nothing)

            For Each Attendance In _session.BaseSession.AttendanceList
                cboCalculation.Items.Add(Attendance.Name)
                ' The key is the index of the item just added, so lookup keys match combo indexes;
                ' with three polls they take indexes 3, 4 and 5.
                _attendanceLookup.Add(cboCalculation.Items.Count - 1, Attendance)
            Next
        End If

        ' A saved index past the end falls back to 1, for example a saved 3 when only two entries
        ' exist.
        If g_oSettings.AttendanceCalculationType >= cboCalculation.Items.Count Then
            'if user options are now no longer available (e.g. user had 2 attendance points and went to 1 then 2 again), default to any attendance point.
            cboCalculation.SelectedIndex = 1
        Else
            cboCalculation.SelectedIndex = g_oSettings.AttendanceCalculationType
        End If

        ' Runs while the flag is still set, so restoring checked boxes fills
        ' _report.ParticipantInfo without saving the setting or redrawing.
        LoadParticipantInfoOptions()
        _isLoading = False
    End Sub

    ''' <summary>
    ''' Initialize the participant info options
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadParticipantInfoOptions()
        Dim Header As TTParticipantHeader = Nothing
        ' Boxes stack 24 pixels apart from (9, 4), so the third sits at Y 52.
        Dim InfoOptionLocation As New Point(9, 4)
        Dim checkedOptionsCount As Integer = 0

        _participantInfoOptions = New Dictionary(Of String, CheckBox)

        If Not IsNothing(_session) Then
            ' Add participant info options to UI
            For Each Header In _session.BaseSession.ParticipantList.Headers
                ' Ignore "All Columns" headers 
                If Not Header.IsHidden Then
                    Dim CheckOption As New CheckBox
                    CheckOption.Tag = Header
                    CheckOption.Text = Header.DisplayName
                    CheckOption.Location = InfoOptionLocation
                    CheckOption.Width = pnlParticipantInfo.Width - CheckOption.Location.X
                    CheckOption.AutoEllipsis = True
                    CheckOption.TextAlign = ContentAlignment.MiddleLeft
                    InfoOptionLocation.Y += 24
                    AddHandler CheckOption.CheckedChanged, AddressOf ParticipantInfoOptionCheckedChanged
                    pnlParticipantInfo.Controls.Add(CheckOption)
                    ' Header names must be unique among visible headers, as Add throws on a
                    ' repeated key.
                    _participantInfoOptions.Add(Header.Name, CheckOption)

                    ' If the check option was selected previously, select it now
                    If g_oSettings.AttendanceParticipantInfo.Contains(Header.Name) Then
                        CheckOption.Checked = True
                        checkedOptionsCount += 1
                    End If
                End If
            Next

            ' When no saved choice matched, lastname and firstname are checked if both exist,
            ' otherwise every option; keys compare case-sensitively.
            If checkedOptionsCount = 0 Then
                'No device serial numbers. Select firstname, lastname if these exist
                If (_participantInfoOptions.ContainsKey("lastname") AndAlso _participantInfoOptions.ContainsKey("firstname")) Then
                    _participantInfoOptions("lastname").Checked = True
                    _participantInfoOptions("firstname").Checked = True
                Else
                    If _participantInfoOptions.Count > 0 Then
                        For Each HeaderCheckBox In _participantInfoOptions.Values
                            HeaderCheckBox.Checked = True
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handle changes to participant info options
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ParticipantInfoOptionCheckedChanged()
        Dim SelectedOptions As New List(Of TTParticipantHeader)
        Dim SelectedOptionsStrings As New List(Of String)
        For Each CheckOption In _participantInfoOptions.Values
            If CheckOption.Checked Then
                SelectedOptions.Add(CheckOption.Tag)
                SelectedOptionsStrings.Add(CType(CheckOption.Tag, TTParticipantHeader).Name)
            End If
        Next
        ' Set even during loading, so the first report shows the restored columns.
        _report.ParticipantInfo = SelectedOptions

        If Not _isLoading Then
            g_oSettings.AttendanceParticipantInfo = SelectedOptionsStrings
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub cboDisplay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDisplay.SelectedIndexChanged
        _report.Display = cboDisplay.SelectedIndex
        g_oSettings.AttendanceDisplayType = cboDisplay.SelectedIndex
        If Not _isLoading Then _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub cboViewBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboViewBy.SelectedIndexChanged
        _report.ParticipantView = cboViewBy.SelectedIndex
        g_oSettings.AttendanceParticipantType = cboViewBy.SelectedIndex
        If Not _isLoading Then _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        _report.Calculation = cboCalculation.SelectedIndex
        ' Gives Nothing for indexes 0 to 2 and the chosen poll for higher indexes.
        _report.Attendance = _attendanceLookup(cboCalculation.SelectedIndex)

        'if user added second attendance and then selected All then removed second attendance, set the Any option to the new default as it was set as the current setting when there were 2
        If _report.Calculation = TTAttendanceReport.AttendanceCalculationType.ANY_ATTENDANCE AndAlso g_oSettings.AttendanceCalculationType = TTAttendanceReport.AttendanceCalculationType.ALL_ATTENDANCE AndAlso cboCalculation.Items.Count = 2 Then
            'do nothing
        ElseIf _report.Calculation <= TTAttendanceReport.AttendanceCalculationType.ALL_ATTENDANCE Then
            ' Only the fixed choices 0 to 2 are saved; picking a single poll leaves the earlier
            ' saved choice in place, so that poll is not restored next time.
            g_oSettings.AttendanceCalculationType = cboCalculation.SelectedIndex
        End If
        If Not _isLoading Then _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub chkShowUnassignedDevices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowUnassignedDevices.CheckedChanged
        _report.ShowUnassignedDevices = chkShowUnassignedDevices.Checked
        g_oSettings.ShowUnassignedDevices = chkShowUnassignedDevices.Checked
        If Not _isLoading Then _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

End Class
