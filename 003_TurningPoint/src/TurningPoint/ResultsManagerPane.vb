' Implements the side pane of the results manager form, which shows one view at a time: course
' defaults, a session's settings, a participant, or an unassigned device. Each Show method first
' sets exactly one of _Course, _Meta, _Participant and _Unassigned to its argument and clears the
' rest and _GradeEntry, then toggles panel visibility and fills the controls. The LostFocus
' handlers write edits back only to the course currently held in _Course. Setup must run before
' any Show method or the Show All button, because they all reach the parent form through
' _ResultsManager. The participant and unassigned device views total grade entries over
' non-excluded sessions into "X of X" labels and a percentage.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace TurningPoint
Partial Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

#Region " Member Variables "

    ''' <summary>
    ''' True only while Setup or btnShowAll_Click is setting the column check boxes in a batch, and
    ''' false the rest of the time.
    ''' </summary>
    Private _ColumnUpdate As Boolean = False

#End Region

#Region " Setup "

    ''' <summary>
    ''' Stores the owning form and restores each collapsible panel's expanded state and each column
    ''' check box from g_oSettings, so the pane reopens as it was last left.
    ''' </summary>
    Friend Sub Setup(ResultsManager As frmResultsManager)

        _ResultsManager = ResultsManager

        pnlParticipation.Expanded = g_oSettings.ExpandParticipation
        pnlBenchmark.Expanded = g_oSettings.ExpandBenchmark
        pnlGroups.Expanded = g_oSettings.ExpandGroups
        pnlParticipantDevices.Expanded = g_oSettings.ExpandParticipantDevices
        pnlPartInfo.Expanded = g_oSettings.ExpandParticipantInfo
        pnlPartOverview.Expanded = g_oSettings.ExpandParticipantOverview
        pnlSessionParticipation.Expanded = g_oSettings.ExpandSessionParticipation
        pnlSessionPerformance.Expanded = g_oSettings.ExpandSessionPerformance
        pnlViewOptions.Expanded = g_oSettings.ExpandViewOptions

        pnlAssignDevice.Expanded = g_oSettings.ExpandAssignDevice
        pnlNoDevice.Expanded = g_oSettings.ExpandNoDevice
        pnlGEPartInfo.Expanded = g_oSettings.ExpandGEParticipantInfo
        pnlGESession.Expanded = g_oSettings.ExpandGESession
        pnlGESessionUnassigned.Expanded = g_oSettings.ExpandGESessionUnassigned
        pnlGEOverview.Expanded = g_oSettings.ExpandGEOverview
        pnlSubmittedInfo.Expanded = g_oSettings.ExpandSubmittedInfo

        ' The flag is raised just around the check box assignments and lowered once all nine have
        ' been restored from settings.
        _ColumnUpdate = True
        chkParticipation.Checked = g_oSettings.ShowParticipationColumn
        chkParticipationPerSession.Checked = g_oSettings.ShowParticipationColumnPerSession
        chkPerformance.Checked = g_oSettings.ShowPerformanceColumn
        chkPerformancePerSession.Checked = g_oSettings.ShowPerformanceColumnPerSession
        chkBenchmark.Checked = g_oSettings.ShowBenchmarkColumns
        chkPerformanceIndex.Checked = g_oSettings.ShowPerformanceIndexColumn
        chkPossible.Checked = g_oSettings.ShowPossibleColumn
        chkPerformancePossible.Checked = g_oSettings.ShowPerformancePossibleColumn
        chkParticipationPossible.Checked = g_oSettings.ShowParticipationPossibleColumn
        _ColumnUpdate = False

    End Sub


#End Region

#Region " Handles "

    ''' <summary>
    ''' Checks all nine column boxes and then asks the form once to rebuild its columns. The flag is
    ''' still True during UpdateColumnsShown and is only cleared afterwards.
    ''' </summary>
    Private Sub btnShowAll_Click(sender As Object, e As System.EventArgs) Handles btnShowAll.Click
        _ColumnUpdate = True
        chkParticipation.Checked = True
        chkParticipationPerSession.Checked = True
        chkParticipationPossible.Checked = True
        chkBenchmark.Checked = True
        chkPossible.Checked = True
        chkPerformanceIndex.Checked = True
        chkPerformance.Checked = True
        chkPerformancePerSession.Checked = True
        chkPerformancePossible.Checked = True
        _ResultsManager.UpdateColumnsShown()
        _ColumnUpdate = False
    End Sub

    ''' <summary>
    ''' _Course is only non-null while the course view is shown, so leaving this box in any other
    ''' view changes nothing.
    ''' </summary>
    Private Sub txtParticipationPoints_LostFocus(sender As Object, e As System.EventArgs) Handles txtParticipationPoints.LostFocus
        If _Course IsNot Nothing Then _Course.DefParticipationPoints = txtParticipationPoints.Value
    End Sub

    Private Sub txtThreshold_LostFocus(sender As Object, e As System.EventArgs) Handles txtThreshold.LostFocus
        ' The box shows a percentage and the course stores a fraction: 75 becomes 0.75, and
        ' ShowCourse multiplies by 100 to show it again. Text that is not a number is ignored.
        Dim nThreshold As Double
        If _Course IsNot Nothing AndAlso Double.TryParse(txtThreshold.Text, nThreshold) Then _Course.DefParticipationThreshold = nThreshold / 100
    End Sub

    ''' <summary>
    ''' Unlike the threshold, the benchmark is stored exactly as typed with no scaling. The form is
    ''' told of the change only when the text parses and a course is shown.
    ''' </summary>
    Private Sub txtBenchmark_LostFocus(sender As Object, e As System.EventArgs) Handles txtBenchmark.LostFocus
        Dim nBenchmark As Double
        If _Course IsNot Nothing AndAlso Double.TryParse(txtBenchmark.Text, nBenchmark) Then
            _Course.Benchmark = nBenchmark
            _ResultsManager.BenchmarkChanged()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Seeds the overview labels with zeros, so they read "0 of 0" and a 0.00 percentage until a
    ''' participant or device is shown.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblSessionCount.DisplayString(My.Resources.Localization.XofX, 0, 0)
        lblParticipationPoints.DisplayString(My.Resources.Localization.XofX, 0, 0)
        lblPerformancePoints.DisplayString(My.Resources.Localization.XofX, 0, 0)
        lblTotalPoints.DisplayString(My.Resources.Localization.XofX, 0, 0)
        lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber(0, 2))

    End Sub

    ''' <summary>
    ''' If the device list's designed height runs past the Add button, both device buttons move down
    ''' by the overlap and the panel's expanded height grows by the same amount. For example, a list
    ''' bottom of 220 and a button top of 200 moves both buttons and the panel by 20.
    ''' </summary>
    Private Sub ResultsManagerPane_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If lstDevices.Bottom > btnAddDevice.Top Then
            Dim nDiff As Integer = lstDevices.Bottom - btnAddDevice.Top
            btnAddDevice.Top += nDiff
            btnRemoveDevice.Top += nDiff
            pnlParticipantDevices.ExpandedHeight += nDiff
        End If
    End Sub


    ''' <summary>
    ''' Shows the course view and fills the default fields from the course. The threshold is stored
    ''' as a fraction, so 0.75 is displayed as 75.
    ''' </summary>
    Public Sub ShowCourse(oCourse As TTCourse)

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

        _ResultsManager.lblPaneHeader.Text = My.Resources.Localization.Overview

        txtParticipationPoints.Text = CStr(_Course.DefParticipationPoints)
        txtThreshold.Text = CStr(_Course.DefParticipationThreshold * 100)
        txtBenchmark.Text = CStr(_Course.Benchmark)

    End Sub

    ''' <summary>
    ''' Shows the session view for one session's metadata. As with the course default, the session
    ''' threshold is shown times 100.
    ''' </summary>
    Public Sub ShowSession(oMeta As Turning.TTSessionLibrary.TTSessionMetaData)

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

        _ResultsManager.lblPaneHeader.Text = _Meta.Name
        chkExcluded.Checked = _Meta.IsExcluded
        txtMaxPoints.Text = CStr(_Meta.Points)
        txtSessionParticipation.Text = CStr(_Meta.ParticipationPoints)
        txtSessionThreshold.Text = CStr(_Meta.ParticipationThreshold * 100)

        ' Manual sessions get the manual session buttons. Every other session type gets the
        ' make-permanent panel instead.
        Select Case oMeta.SessionType
            Case TTSessionType.Manual
                pnlMakePermanent.Visible = False
                pnlManualSessionButtons.Visible = True
            Case Else
                pnlMakePermanent.Visible = True
                pnlManualSessionButtons.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Fills the second picker for a single grade entry. The list starts with a placeholder whose
    ''' value is Nothing, then the owner of the entry's device from the master list (if any), then
    ''' each participant in the grid.
    ''' </summary>
    Private Sub ShowAssignableParticipants(oGE As TTGradeEntry)

        Dim oRow As DataGridViewRow

        Dim oParticipant As TTParticipant
        Dim oOwner As TTParticipant
        Dim oGrade As TTGradeEntry
        Dim oList As New List(Of System.Collections.DictionaryEntry)

        oList.Add(New System.Collections.DictionaryEntry(My.Resources.Localization.ChooseParticipant, Nothing))

        ' The master list is indexed by the entry's device ID here, which yields the participant
        ' that device is registered to, or Nothing.
        oOwner = _ResultsManager._Course.MasterList.Participants(oGE.AssignedDevice)
        If oOwner IsNot Nothing Then
            oGrade = oGE.Parent.GradeEntry(oOwner.ID)
            ' An asterisk label marks a participant who already has a grade entry with an assigned
            ' device in the same session.
            If oGrade IsNot Nothing AndAlso Not String.IsNullOrEmpty(oGrade.AssignedDevice) Then
                oList.Add(New System.Collections.DictionaryEntry(Common.DisplayString(My.Resources.Localization.NameAsteriskText, Common.DisplayString(My.Resources.Localization.OwnerText, oOwner.DisplayName)), oOwner))
            Else
                oList.Add(New System.Collections.DictionaryEntry(Common.DisplayString(My.Resources.Localization.OwnerText, oOwner.DisplayName), oOwner))
            End If
        End If

        For Each oRow In _ResultsManager.oRMGrid.Rows
            oParticipant = CType(oRow.Tag, TTParticipant)
            ' Rows whose participant has a device in the Unassigned list, or is in the removed
            ' list, are dropped. Or evaluates both lookups, and a hit in either clears the
            ' participant.
            If oParticipant IsNot Nothing AndAlso (_ResultsManager._Course.Unassigned.Participants(oParticipant.AssignedDeviceID) IsNot Nothing Or _ResultsManager._Course.RemovedList.FindParticipantByID(oParticipant.ID) IsNot Nothing) Then oParticipant = Nothing
            ' The owner was already added above, so skipping it here keeps it from being listed
            ' twice.
            If oParticipant IsNot Nothing AndAlso oParticipant IsNot oOwner Then
                oGrade = oGE.Parent.GradeEntry(oParticipant.ID)
                If oGrade IsNot Nothing AndAlso Not String.IsNullOrEmpty(oGrade.AssignedDevice) Then
                    oList.Add(New System.Collections.DictionaryEntry(Common.DisplayString(My.Resources.Localization.NameAsteriskText, oParticipant.DisplayName), oParticipant))
                Else
                    oList.Add(New System.Collections.DictionaryEntry(oParticipant.DisplayName, oParticipant))
                End If
            End If
        Next

        ' Only the placeholder means nobody can be chosen, so the picker is disabled.
        If oList.Count = 1 Then
            cboAssignableParticipants2.Enabled = False
        Else
            cboAssignableParticipants2.Enabled = True
        End If

        cboAssignableParticipants2.DataSource = oList
        cboAssignableParticipants2.DisplayMember = "Key"
        cboAssignableParticipants2.ValueMember = "Value"
        ' The assign button stays off until a real participant is selected.
        btnAssignEntry.Enabled = False

    End Sub

    ''' <summary>
    ''' Fills the first picker for the grade entries of an unassigned device. It starts from every
    ''' master list participant and removes anyone who already has a grade entry with a non-empty
    ''' assigned device in any of those entries' sessions.
    ''' </summary>
    Private Sub ShowAssignableParticipants(oGrades As List(Of TTGradeEntry))

        Dim oParticipants As New List(Of TTParticipant)
        Dim oParticipant As TTParticipant
        Dim oGrade As TTGradeEntry
        Dim nIndex As Integer

        For Each oParticipant In _ResultsManager._Course.MasterList.Participants
            oParticipants.Add(oParticipant)
        Next

        For Each oGradeEntry As TTGradeEntry In oGrades
            nIndex = 0
            ' The index only advances when the item is kept. RemoveAt shifts the next participant
            ' into the same index, so for [A, B, C] with B removed, C moves to index 1 and is
            ' checked next.
            Do Until nIndex >= oParticipants.Count
                oGrade = oGradeEntry.Parent.GradeEntry(oParticipants.Item(nIndex).ID)
                If oGrade Is Nothing Then
                    nIndex += 1
                Else
                    If oGrade.AssignedDevice Is Nothing OrElse oGrade.AssignedDevice = "" Then
                        nIndex += 1
                    Else
                        oParticipants.RemoveAt(nIndex)
                    End If
                End If
            Loop
        Next

        Dim oList As New List(Of System.Collections.DictionaryEntry)

        oList.Add(New System.Collections.DictionaryEntry(My.Resources.Localization.ChooseParticipant, Nothing))

        For Each oParticipant In oParticipants
            oList.Add(New System.Collections.DictionaryEntry(oParticipant.DisplayName, oParticipant))
        Next

        ' Sorting happens after the placeholder is added, so the placeholder's final position
        ' depends on UnassignedSorter.
        oList.Sort(New UnassignedSorter)

        cboAssignableParticipants.DataSource = oList
        cboAssignableParticipants.DisplayMember = "Key"
        cboAssignableParticipants.ValueMember = "Value"
        btnAssignParticipant.Enabled = False

    End Sub

    ''' <summary>
    ''' Shows the participant panel for a device that has no registered participant. Name fields are
    ''' disabled, and the group, device and info panels are hidden.
    ''' </summary>
    Public Sub ShowUnassignedDevice(ounassigned As Turning.TTSessionLibrary.TTParticipant)

        Dim oGrades As List(Of TTGradeEntry)

        Dim oGrade As TTGradeEntry

        Dim nGradeCount As Integer = 0
        Dim nPP As Double = 0
        Dim nSP As Double = 0
        Dim nPPMax As Double = 0
        Dim nSPMax As Double = 0
        Dim nPPAvail As Double = 0
        Dim nSPAvail As Double = 0

        _Course = Nothing
        _Meta = Nothing
        _Participant = Nothing
        _Unassigned = ounassigned
        _GradeEntry = Nothing

        pnlCourse.Visible = False
        pnlSession.Visible = False
        pnlParticipant.Visible = True
        pnlGradeEntry.Visible = False
        lblUnlicensedParticipant.Visible = False
        pnlUnremove.Visible = False
        pnlAssignDevice.Visible = True
        pnlParticipantDevices.Visible = False
        pnlGroups.Visible = False
        pnlPartInfo.Visible = False

        btnCreateParticipant.Enabled = Not _ResultsManager._Course.MasterList.IsLocked
        _ResultsManager.lblPaneHeader.Text = My.Resources.Localization.UnassignedDeviceView

        ' Totals the device's grade entries, skipping excluded sessions. Manual sessions feed nSP
        ' and nSPMax, and all other sessions feed nPP and nPPMax. nPPAvail adds the participation
        ' points earned, and nSPAvail adds each session's possible participation points.
        oGrades = _ResultsManager._Course.GradeEntriesByUnassignedDevice(ounassigned.AssignedDeviceID)

        For Each oGrade In oGrades
            If oGrade.Parent.IsExcluded = False Then
                ' Here every scored entry counts toward the session count, including manual ones.
                ' ShowParticipant excludes manual sessions from its count.
                If oGrade.HasScore Then nGradeCount += 1
                If oGrade.Parent.SessionType = TTSessionType.Manual Then
                    nSP += oGrade.Score
                    nSPMax += oGrade.Parent.Points
                Else
                    nPP += oGrade.Score
                    nPPMax += oGrade.Parent.Points
                End If
                nPPAvail += oGrade.ParticipationPoints
                nSPAvail += oGrade.Parent.ParticipationPoints
            End If
        Next

        txtFirstName.Enabled = False
        txtLastName.Enabled = False
        txtUserID.Enabled = False

        lblDeviceID.Text = DisplayString(My.Resources.Localization.DeviceIDX, _Unassigned.AssignedDeviceID)
        pnlPartOverview.Visible = True
        pnlRemoveParticipant.Visible = False

        lblSessionCount.DisplayString(My.Resources.Localization.XofX, CStr(nGradeCount), CStr(_ResultsManager._Course.IncludedSessionCount))
        lblParticipationPoints.DisplayString(My.Resources.Localization.XofX, nPPAvail.ToString(RM_POINT_DISPLAY), CStr(nSPAvail))
        lblPerformancePoints.DisplayString(My.Resources.Localization.XofX, (nPP + nSP).ToString(RM_POINT_DISPLAY), CStr(nPPMax + nSPMax))
        lblTotalPoints.DisplayString(My.Resources.Localization.XofX, (nSP + nPPAvail + nPP).ToString(RM_POINT_DISPLAY), CStr(nSPMax + nSPAvail + nPPMax))

        ' The percentage is earned over possible points. For example, nPP=8 and nPPAvail=2 against
        ' nPPMax=10 and nSPAvail=2 gives 10*100/12 = 83.33. A zero denominator shows 0.00 instead
        ' of dividing.
        If nSPMax + nSPAvail + nPPMax <> 0 Then
            lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber((nSP + nPPAvail + nPP) * 100 / (nSPMax + nSPAvail + nPPMax), 2))
        Else
            lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber(0, 2))
        End If

        ' If the device ID now belongs to someone on the master list, the pane names that person
        ' instead of offering the assignment picker. Otherwise the picker is filled from this
        ' device's grade entries.
        If _ResultsManager._Course.MasterList.Participants(_Unassigned.AssignedDeviceID) IsNot Nothing Then
            Dim oDevice As TTParticipant = _ResultsManager._Course.MasterList.Participants(_Unassigned.AssignedDeviceID)
            lblNoDevice.Text = Common.DisplayString(My.Resources.Localization.DeviceRegisteredToX, oDevice.DisplayName)
            pnlAssignDevice.Visible = False
            pnlNoDevice.Visible = True
        Else
            pnlAssignDevice.Visible = True
            pnlNoDevice.Visible = False
            ShowAssignableParticipants(oGrades)
        End If

    End Sub

    ''' <summary>
    ''' Shows a participant's details, point totals, groups and devices. The point totals are built
    ''' the same way as in ShowUnassignedDevice, except that manual sessions are not counted in the
    ''' session count.
    ''' </summary>
    Public Sub ShowParticipant(oPart As Turning.TTSessionLibrary.TTParticipant)

        Dim oGrades As List(Of TTGradeEntry)
        Dim oGrade As TTGradeEntry

        Dim nGradeCount As Integer = 0
        Dim nPP As Double = 0
        Dim nSP As Double = 0
        Dim nPPMax As Double = 0
        Dim nSPMax As Double = 0
        Dim nPPAvail As Double = 0
        Dim nSPAvail As Double = 0

        _Course = Nothing
        _Meta = Nothing
        _Participant = oPart
        _Unassigned = Nothing
        _GradeEntry = Nothing

        pnlCourse.Visible = False
        pnlSession.Visible = False
        pnlParticipant.Visible = True
        pnlGradeEntry.Visible = False
        pnlNoEntry.Visible = False
        pnlNoDevice.Visible = False
        pnlAssignDevice.Visible = False
        pnlParticipantDevices.Visible = True
        pnlPartInfo.Visible = True
        pnlUnremove.Visible = False

        txtFirstName.Text = oPart.FirstName
        txtLastName.Text = oPart.LastName
        txtUserID.Text = oPart.Userinfo

        oGrades = _ResultsManager._Course.GradeEntries(oPart)

        For Each oGrade In oGrades
            If oGrade.Parent.IsExcluded = False Then
                If oGrade.HasScore AndAlso oGrade.Parent.SessionType <> TTSessionType.Manual Then nGradeCount += 1
                If oGrade.Parent.SessionType = TTSessionType.Manual Then
                    nSP += oGrade.Score
                    nSPMax += oGrade.Parent.Points
                Else
                    nPP += oGrade.Score
                    nPPMax += oGrade.Parent.Points
                End If
                nPPAvail += oGrade.ParticipationPoints
                nSPAvail += oGrade.Parent.ParticipationPoints
            End If
        Next

        ' A participant whose parent is the removed list gets a read-only view. Unremoving is
        ' allowed only while the master list is unlocked, and adding devices is disabled.
        If oPart.Parent Is _ResultsManager._Course.RemovedList Then
            If _ResultsManager._Course.MasterList.IsLocked Then
                pnlUnremove.Enabled = False
            Else
                pnlUnremove.Enabled = True
            End If
            pnlUnremove.Visible = True
            txtFirstName.Enabled = False
            txtLastName.Enabled = False
            txtUserID.Enabled = False
            pnlRemoveParticipant.Visible = False
            btnAddDevice.Enabled = False
            _ResultsManager.lblPaneHeader.Text = My.Resources.Localization.RemovedParticipantView
        Else
            ' While the master list is locked, every field and the remove button are disabled.
            ' Otherwise each name or user ID field is editable only if the master list has that
            ' column header.
            If _ResultsManager._Course.MasterList.IsLocked Then
                txtFirstName.Enabled = False
                txtLastName.Enabled = False
                txtUserID.Enabled = False
                pnlRemoveParticipant.Visible = True
                btnRemoveParticipant.Enabled = False
            Else
                txtFirstName.Enabled = _ResultsManager._Course.MasterList.HeaderExists("firstname")
                txtLastName.Enabled = _ResultsManager._Course.MasterList.HeaderExists("lastname")
                txtUserID.Enabled = _ResultsManager._Course.MasterList.HeaderExists("userid")
                pnlRemoveParticipant.Visible = True
                btnRemoveParticipant.Enabled = True
            End If
            btnAddDevice.Enabled = True
            _ResultsManager.lblPaneHeader.Text = My.Resources.Localization.ParticipantView
        End If

        Dim nTotalMaxPoints As Double = nSPMax + nSPAvail + nPPMax
        ' Unlicensed participants get a notice label in place of the points overview. Their totals
        ' are computed but never displayed.
        If oPart.IsParticipantLicensed Then
            lblUnlicensedParticipant.Visible = False
            pnlPartOverview.Visible = True

            lblSessionCount.DisplayString(My.Resources.Localization.XofX, CStr(nGradeCount), CStr(_ResultsManager._Course.IncludedSessionCount))
            lblParticipationPoints.DisplayString(My.Resources.Localization.XofX, nPPAvail.ToString(RM_POINT_DISPLAY), CStr(nSPAvail))
            lblPerformancePoints.DisplayString(My.Resources.Localization.XofX, (nSP + nPP).ToString(RM_POINT_DISPLAY), CStr(nSPMax + nPPMax))
            lblTotalPoints.DisplayString(My.Resources.Localization.XofX, (nSP + nPPAvail + nPP).ToString(RM_POINT_DISPLAY), CStr(nTotalMaxPoints))

            If nTotalMaxPoints <> 0 Then
                lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber((nSP + nPPAvail + nPP) * 100 / nTotalMaxPoints, 2))
            Else
                lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber(0, 2))
            End If
        Else
            pnlPartOverview.Visible = False
            lblUnlicensedParticipant.Visible = True
        End If

        ' The groups panel is hidden when the participant belongs to no groups.
        lstGroups.DataSource = oPart.GetGroups
        If lstGroups.Items.Count = 0 Then
            pnlGroups.Visible = False
        Else
            pnlGroups.Visible = True
        End If

        ' Called last, after _Participant has been set to this participant.
        ShowDevices()

    End Sub

End Class
End Namespace
