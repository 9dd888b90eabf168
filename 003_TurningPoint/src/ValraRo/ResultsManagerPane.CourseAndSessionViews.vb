' Switches one pane between a course view, a session view and an unassigned-device view of a
' results manager. Each Show method sets its own context field, clears the other four (_Course,
' _Meta, _Participant, _Unassigned, _GradeEntry) and toggles panel visibility, so only one view's
' data is current at a time. Setup must run first, because the Show methods and edit handlers call
' back through oRM for the header label, course data and column refreshes. LostFocus handlers
' write edited course defaults back into _Course. The device view totals a device's scores and,
' when no one owns the device, offers the participants who can take it.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports System.Windows.Forms
Imports DraleZa.DataRepositoryCore

Namespace ValraRo
Partial Public Class ResultsManagerPane
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Stores the owning form in oRM, which every Show method and handler dereferences, then restores
  ''' panel expansion and column checkboxes from g_oSettings.
  ''' </summary>
  Friend Sub Setup(ByVal ResultsManager As frmResultsManager)

    oRM = ResultsManager

    pnlAttendance.Expanded = g_oSettings.ExpandAttendance
    pnlBenchmark.Expanded = g_oSettings.ExpandBenchmark
    pnlGroups.Expanded = g_oSettings.ExpandGroups

    pnlParticipantDevices.Expanded = g_oSettings.ExpandParticipantDevices
    pnlPartInfo.Expanded = g_oSettings.ExpandParticipantInfo
    pnlPartOverview.Expanded = g_oSettings.ExpandParticipantOverview
    pnlSessionAttendance.Expanded = g_oSettings.ExpandSessionAttendance
    pnlSessionPerformance.Expanded = g_oSettings.ExpandSessionPerformance
    pnlViewOptions.Expanded = g_oSettings.ExpandViewOptions
    pnlAssignDevice.Expanded = g_oSettings.ExpandAssignDevice
    pnlNoDevice.Expanded = g_oSettings.ExpandNoDevice

    pnlGEPartInfo.Expanded = g_oSettings.ExpandGEParticipantInfo
    pnlGESession.Expanded = g_oSettings.ExpandGESession
    pnlGESessionUnassigned.Expanded = g_oSettings.ExpandGESessionUnassigned
    pnlGEOverview.Expanded = g_oSettings.ExpandGEOverview

    ' bColumnUpdate stays True for the whole batch of checkbox assignments and is cleared only
    ' after the last one, the same bracket btnShowAll_Click uses.
    bColumnUpdate = True
    chkAttendance.Checked = g_oSettings.ShowAttendanceColumn
    chkAttendancePerSession.Checked = g_oSettings.ShowAttendanceColumnPerSession
    chkPerformance.Checked = g_oSettings.ShowPerformanceColumn
    chkPerformancePerSession.Checked = g_oSettings.ShowPerformanceColumnPerSession
    chkBenchmark.Checked = g_oSettings.ShowBenchmarkColumns
    chkPerformanceIndex.Checked = g_oSettings.ShowPerformanceIndexColumn
    chkPossible.Checked = g_oSettings.ShowPossibleColumn
    chkPerformancePossible.Checked = g_oSettings.ShowPerformancePossibleColumn
    chkAttendancePossible.Checked = g_oSettings.ShowAttendancePossibleColumn
    bColumnUpdate = False

  End Sub

  ''' <summary>
  ''' Ticks all nine column boxes, then asks oRM for a single column refresh; the flag is cleared
  ''' only after that refresh returns.
  ''' </summary>
  Private Sub btnShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAll.Click

    bColumnUpdate = True

    chkAttendance.Checked = True
    chkAttendancePerSession.Checked = True
    chkAttendancePossible.Checked = True
    chkBenchmark.Checked = True
    chkPossible.Checked = True
    chkPerformanceIndex.Checked = True
    chkPerformance.Checked = True
    chkPerformancePerSession.Checked = True
    chkPerformancePossible.Checked = True

    oRM.UpdateColumnsShown()

    bColumnUpdate = False

  End Sub

  ''' <summary>
  ''' True only while Setup or btnShowAll_Click is setting column checkboxes in bulk.
  ''' </summary>
  Private bColumnUpdate As Boolean = False
  Dim oSession As TTSessionMetaData

  Private Sub txtAttendancePoints_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAttendancePoints.LostFocus
    ' Takes the control's Value directly, with no parse step, and needs the course view to be
    ' showing so that _Course is set.
    _Course.DefAttendancePoints = Me.txtAttendancePoints.Value
  End Sub

  Private Sub txtThreshold_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtThreshold.LostFocus
    ' The box holds a percent and the course stores a fraction, so 75 becomes 0.75. Empty or
    ' non-numeric text is ignored. _Course is only set by ShowCourse.
    Dim nThreshold As Double
    If Double.TryParse(txtThreshold.Text, nThreshold) Then _Course.DefAttendanceThreshold = nThreshold / 100
  End Sub

  Private Sub txtBenchmark_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBenchmark.LostFocus
    Dim nBenchmark As Double
    ' Non-numeric text leaves the stored benchmark unchanged and skips the BenchmarkChanged
    ' notification. Unlike the threshold, the value is stored as typed, with no percent
    ' conversion.
    If Not Double.TryParse(txtBenchmark.Text, nBenchmark) Then Exit Sub
    _Course.Benchmark = nBenchmark

    ' oRM is told only after the new benchmark is stored, so it reads the updated value.
    oRM.BenchmarkChanged()
  End Sub

  Public Sub New()
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Shows only pnlCourse. The stored threshold fraction is shown as a percent, so 0.75 displays as
  ''' 75, the reverse of txtThreshold_LostFocus.
  ''' </summary>
  Public Sub ShowCourse(ByVal oCourse As TTCourse)
    _Course = oCourse
    _Meta = Nothing
    _Participant = Nothing
    _Unassigned = Nothing
    _GradeEntry = Nothing

    pnlSession.Visible = False
    pnlCourse.Visible = True
    pnlParticipant.Visible = False
    pnlGradeEntry.Visible = False
    pnlNoEntry.Visible = False

    oRM.lblPaneHeader.Text = "Overview"

    txtAttendancePoints.Text = _Course.DefAttendancePoints
    txtThreshold.Text = _Course.DefAttendanceThreshold * 100
    txtBenchmark.Text = _Course.Benchmark
  End Sub

  ''' <summary>
  ''' Shows only pnlSession and loads the session's name, exclusion flag, points and threshold. The
  ''' threshold is shown as a percent, as in the course view.
  ''' </summary>
  Public Sub ShowSession(ByVal oMeta As TTSessionMetaData)
    _Course = Nothing
    _Meta = oMeta
    _Participant = Nothing
    _Unassigned = Nothing
    _GradeEntry = Nothing

    pnlCourse.Visible = False
    pnlSession.Visible = True
    pnlParticipant.Visible = False
    pnlGradeEntry.Visible = False
    pnlNoEntry.Visible = False

    oRM.lblPaneHeader.Text = _Meta.Name
    chkExcluded.Checked = _Meta.IsExcluded

    txtMaxPoints.Text = _Meta.Points
    txtSessionAttendance.Text = _Meta.AttendancePoints
    txtSessionThreshold.Text = _Meta.AttendanceThreshold * 100


    ' Manual sessions get the manual-session buttons; every other session type gets the
    ' make-permanent panel instead.
    If oMeta.SessionType = SessionTypeEnum.Manual Then
      pnlMakePermanent.Visible = False
      pnlManualSessionButtons.Visible = True
    Else
      pnlMakePermanent.Visible = True
      pnlManualSessionButtons.Visible = False
    End If

  End Sub

#Region "Unassigned Device view"

  ''' <summary>
  ''' Lists master-list participants who have a grade entry in oGE's session with no device
  ''' assigned, counting Nothing or an empty string as none. Participants without an entry there are
  ''' left out. A "Choose Participant" item with a Nothing value is added as a placeholder before
  ''' sorting, and the assign button starts disabled.
  ''' </summary>
  Private Sub ShowAssignableParticipants(ByVal oGE As TTGradeEntry)
    Dim htParticipants As New List(Of DictionaryEntry)
    htParticipants.Add(New DictionaryEntry("Choose Participant", Nothing))

    Dim oPart As TTParticipant
    For Each oPart In oRM._Course.MasterList.Participants 'loop through the master list participants
      Dim oPartGradeEntry As TTGradeEntry = oGE.Parent.GradeEntry(oPart.ID) 'try to get the grade entry if one exists
      If oPartGradeEntry IsNot Nothing Then 'if there is a Grade Entry...
        If oPartGradeEntry.AssignedDevice Is Nothing OrElse oPartGradeEntry.AssignedDevice = "" Then 'and the GE is unassigned
          htParticipants.Add(New DictionaryEntry(oPart.DisplayName, oPart)) 'add the participant
        End If
      End If
    Next

    htParticipants.Sort(New UnassignedSorter) 'sort the list of participants
    'put the list of participants in the combobox
    cboAssignableParticipants2.DataSource = htParticipants
    cboAssignableParticipants2.DisplayMember = "Key"
    cboAssignableParticipants2.ValueMember = "Value"

    'disable btnAssign to start
    btnAssignEntry.Enabled = False
  End Sub

  ''' <summary>
  ''' Starts from every master-list participant and removes anyone whose entry in any of the given
  ''' grades' sessions has a device assigned. Example: a participant unassigned in session A but
  ''' assigned in B is removed while B is checked. Unlike the single-entry overload, participants
  ''' with no entry are kept.
  ''' </summary>
  Private Sub ShowAssignableParticipants(ByVal oGrades As List(Of TTGradeEntry))
    Dim ParticipantCount As Integer

    Dim lParticipantList As List(Of TTParticipant) = New List(Of TTParticipant)

    For Each oPart As TTParticipant In oRM._Course.MasterList.Participants
      lParticipantList.Add(oPart)
    Next

    'Compare against grade entries to any single one
    For Each oGrade As TTGradeEntry In oGrades
      ParticipantCount = 0
      ' Uses an index loop because RemoveAt changes the list. The index advances only when a
      ' participant is kept, so after a removal the next participant, now shifted into the same
      ' slot, is checked next.
      While ParticipantCount < lParticipantList.Count
        Dim oPartGradeEntry As TTGradeEntry = oGrade.Parent.GradeEntry(lParticipantList(ParticipantCount).ID)
        If oPartGradeEntry Is Nothing Then
          ParticipantCount = ParticipantCount + 1
        ElseIf oPartGradeEntry.AssignedDevice Is Nothing OrElse oPartGradeEntry.AssignedDevice = "" Then
          ParticipantCount = ParticipantCount + 1
        Else
          'This participant is already assigned
          lParticipantList.RemoveAt(ParticipantCount)
        End If
      End While
    Next

    Dim htParticipants As New List(Of DictionaryEntry)
    htParticipants.Add(New DictionaryEntry("Choose Participant", Nothing))

    For Each p As TTParticipant In lParticipantList
      htParticipants.Add(New DictionaryEntry(p.DisplayName, p))
    Next

    htParticipants.Sort(New UnassignedSorter) 'sort the list of participants
    'put the list of participants in the combobox
    cboAssignableParticipants.DataSource = htParticipants
    cboAssignableParticipants.DisplayMember = "Key"
    cboAssignableParticipants.ValueMember = "Value"

    'disable btnAssign to start
    btnAssignParticipant.Enabled = False

  End Sub

  ''' <summary>
  ''' Totals every non-excluded session's grade entries recorded under the unassigned device's ID,
  ''' shows them as earned-of-possible labels, then shows either the owner notice or the assignment
  ''' list.
  ''' </summary>
  Public Sub ShowUnassignedDevice(ByVal ounassigned As TTParticipant)
    Dim attendanceScore As Double = 0
    Dim performanceScore As Double = 0
    Dim manualPerformanceScore As Double = 0
    Dim attendancePerSession As Double = 0
    Dim performancePerSession As Double = 0
    Dim manualPerformancePerSession As Double = 0
    Dim participantcount As Integer = 0

    _Course = Nothing
    _Meta = Nothing
    _Participant = Nothing
    _Unassigned = ounassigned
    _GradeEntry = Nothing

    pnlCourse.Visible = False
    pnlSession.Visible = False
    pnlParticipant.Visible = True
    pnlGradeEntry.Visible = False
    pnlUnremove.Visible = False
    pnlAssignDevice.Visible = True
    pnlParticipantDevices.Visible = False
    pnlGroups.Visible = False
    pnlPartInfo.Visible = False

    oRM.lblPaneHeader.Text = "Unassigned Device View"

    ' One entry per session where this device answered; entries from excluded sessions are skipped
    ' below and add nothing to any total.
    Dim gradelist As List(Of TTGradeEntry) = oRM._Course.GradeEntriesByUnassignedDevice(ounassigned.AssignedDeviceID)
    For Each gradeentry As TTGradeEntry In gradelist
      If gradeentry.Parent.IsExcluded = True Then Continue For

      ' Counts only entries with a score, shown against the course's included-session count.
      If gradeentry.HasScore Then
        participantcount += 1
      End If

      ' Manual and other session points are kept apart here but are always summed together in the
      ' labels below.
      If gradeentry.Parent.SessionType = SessionTypeEnum.Manual Then
        manualPerformanceScore += gradeentry.Score
        manualPerformancePerSession += gradeentry.Parent.Points
      Else
        performanceScore += gradeentry.Score
        performancePerSession += gradeentry.Parent.Points
      End If
      attendanceScore += gradeentry.AttendancePoints
      attendancePerSession += gradeentry.Parent.AttendancePoints
    Next

    txtFirstName.Enabled = False
    txtLastName.Enabled = False
    txtUserID.Enabled = False

    lblDeviceID.Text = "Device ID: " & _Unassigned.AssignedDeviceID
    pnlPartOverview.Visible = True
    pnlRemoveParticipant.Visible = False

    lblSessionCount.Text = participantcount & " of " & oRM._Course.IncludedSessionCount

    lblAttendancePoints.Text = (attendanceScore & " of " & attendancePerSession)
    lblPerformancePoints.Text = ((performanceScore + manualPerformanceScore) & " of " & (performancePerSession + manualPerformancePerSession))
    lblTotalPoints.Text = ((manualPerformanceScore + attendanceScore + performanceScore) & " of " & (manualPerformancePerSession + attendancePerSession + performancePerSession))


    ' Total earned times 100 over total possible, rounded to 2 places: 18 earned of 24 possible
    ' gives 75.00%. If every possible total is zero, the Double division yields NaN or infinity
    ' rather than raising an error.
    lblTotalPercentage.Text = FormatNumber((manualPerformanceScore + attendanceScore + performanceScore) * 100 / (manualPerformancePerSession + attendancePerSession + performancePerSession), 2) & "%"


    ' Looks the device ID up in the master list. A match means the device is registered, so the
    ' owner notice is shown and no assignment list is built.
    Dim DeviceAssignee As TTParticipant = oRM._Course.MasterList.Participants(_Unassigned.AssignedDeviceID)
    If DeviceAssignee IsNot Nothing Then
      lblNoDevice.Text = "This device is registered to " & DeviceAssignee.DisplayName & ". Select individual sessions for other options."
      pnlAssignDevice.Visible = False
      pnlNoDevice.Visible = True
    Else
      pnlAssignDevice.Visible = True
      pnlNoDevice.Visible = False
      ShowAssignableParticipants(gradelist)
    End If
  End Sub

#End Region

End Class
End Namespace
