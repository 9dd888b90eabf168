' Drives the detail pane beside the results grid. ShowParticipant and ShowGradeEntry choose which
' panels are visible and record the shown object in the shared fields _Course, _Meta,
' _Participant, _Unassigned and _GradeEntry, clearing the others. They fill labels from the course
' reached through oRM. Event handlers read those fields back, so each handler depends on the last
' display call having set the field it uses. Edits go into the session library objects first and
' are then pushed to the grid through oRM calls such as UpdateParticipant, UpdateName,
' UpdateSession and ShowCourse, while option checkboxes and panel expansion states are stored in
' g_oSettings.
Imports Turning.TTSessionLibrary
Imports TTUI

Namespace ValraRo
Partial Public Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

#Region "ShowParticipant()"
    ''' <summary>
    ''' Shows one participant's summary: totals across the participant's grade entries in
    ''' non-excluded sessions, editable identity fields, groups and registered devices.
    ''' </summary>
    Public Sub ShowParticipant(ByVal oPart As Turning.TTSessionLibrary.TTParticipant)

        ' nResponseCount counts scored entries of both session types; nLiveCorrect counts only
        ' scored live entries. The score and points sums are split into live and manual, and the
        ' attendance pair holds earned and possible attendance.
        Dim nResponseCount As Integer = 0
        Dim nLiveCorrect As Integer = 0
        Dim dLiveAttendance As Double = 0
        Dim dLiveScore As Double = 0
        Dim dLiveTotalPoints As Double = 0
        Dim dManualScore As Double = 0
        Dim dManualTotalPoints As Double = 0
        Dim dManualAttendance As Double = 0

        ' Only _Participant stays set, so handlers written for the session, grade-entry or
        ' unassigned views cannot act on an object left over from an earlier view.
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

        ' Live sessions add the entry score and session points to the live sums, and other
        ' sessions add to the manual sums. Earned attendance and session attendance points are
        ' added for every type. Example: a live entry scoring 8 of 10 with attendance 1 of 2, plus
        ' a manual entry scoring 5 of 5 with 0 attendance, gives dLiveScore 8, dLiveTotalPoints
        ' 10, dManualScore 5, dManualTotalPoints 5, dLiveAttendance 1 and dManualAttendance 2.
        For Each oGE As Turning.TTSessionLibrary.TTGradeEntry In oRM._Course.GradeEntries(oPart)
            If Not oGE.Parent.IsExcluded Then
                If oGE.HasScore Then
                    If oGE.Parent.SessionType = Turning.TTSessionLibrary.eSessionType.Live Then
                        nLiveCorrect += 1
                        nResponseCount += 1
                    Else
                        nResponseCount += 1
                    End If
                End If
                If oGE.Parent.SessionType = Turning.TTSessionLibrary.eSessionType.Live Then
                    dLiveScore += oGE.Score
                    dLiveTotalPoints += oGE.Parent.Points
                Else
                    dManualScore += oGE.Score
                    dManualTotalPoints += oGE.Parent.Points
                End If
                dLiveAttendance += oGE.AttendancePoints
                dManualAttendance += oGE.Parent.AttendancePoints
            End If
        Next

        ' A participant whose parent is the removed list is shown read-only. It can only be
        ' restored, not removed again or given devices.
        If oPart.Parent Is oRM._Course.RemovedList Then
            pnlUnremove.Visible = True
            txtFirstName.Enabled = False
            txtLastName.Enabled = False
            txtUserID.Enabled = False
            pnlRemoveParticipant.Visible = False
            btnAddDevice.Enabled = False
            oRM.lblPaneHeader.Text = "Removed Participant View"
        Else
            ' Each identity field is editable only when the master list has the matching column
            ' header.
            txtFirstName.Enabled = oRM._Course.MasterList.HeaderExists("firstname")
            txtLastName.Enabled = oRM._Course.MasterList.HeaderExists("lastname")
            txtUserID.Enabled = oRM._Course.MasterList.HeaderExists("userid")
            pnlRemoveParticipant.Visible = True
            btnAddDevice.Enabled = True
            oRM.lblPaneHeader.Text = "Participant View"
        End If
        Dim dTotalPoints As Double
        ' Possible points are live points plus session attendance plus manual points. With the
        ' example above: 10 + 2 + 5 = 17 possible, against 8 + 1 + 5 = 14 earned.
        dTotalPoints = dLiveTotalPoints + dManualAttendance + dManualTotalPoints

        pnlPartOverview.Visible = True

        ' Counts sessions of both types that have a score, shown against the course's included
        ' session count.
        lblSessionCount.Text = nResponseCount & " of " & oRM._Course.IncludedSessionCount
        ' Earned attendance is shown against the possible attendance summed from the sessions.
        lblAttendancePoints.Text = dLiveAttendance & " of " & dManualAttendance
        lblPerformancePoints.Text = dLiveScore + dManualScore & " of " & dLiveTotalPoints + dManualTotalPoints

        lblTotalPoints.Text = dLiveScore + dLiveAttendance + dManualScore & " of " & dTotalPoints
        ' Without this guard, having no counted sessions or only zero-point sessions would divide
        ' by zero. With the example, 14 * 100 / 17 shows 82.35%.
        If dTotalPoints <> 0 Then
            lblTotalPercentage.Text = FormatNumber(((dLiveScore + dLiveAttendance + dManualScore) * 100 / dTotalPoints), 2) & "%"
        Else
            lblTotalPercentage.Text = FormatNumber(0, 2) & "%"
        End If

        ' The groups panel is hidden when the participant belongs to no group.
        lstGroups.DataSource = oPart.GetGroups
        If lstGroups.Items.Count = 0 Then pnlGroups.Visible = False Else pnlGroups.Visible = True

        ' ShowDevices reads _Participant, so it must run after the field is set above.
        ShowDevices()

    End Sub
#End Region

#Region "ShowGradeEntry()"
    ''' <summary>
    ''' Shows one cell of the grid. Nothing shows the empty-entry panel, an entry with an empty
    ''' ParticipantID is treated as a recorded device with no owner, and any other entry shows its
    ''' owner and session results.
    ''' </summary>
    Public Sub ShowGradeEntry(ByVal oGE As Turning.TTSessionLibrary.TTGradeEntry)

        _Course = Nothing
        _Meta = Nothing
        _Participant = Nothing
        _Unassigned = Nothing
        _GradeEntry = oGE

        pnlCourse.Visible = False
        pnlSession.Visible = False
        pnlParticipant.Visible = False
        pnlGradeEntry.Visible = True
        pnlNoEntry.Visible = False

        If _GradeEntry Is Nothing Then
            pnlGradeEntry.Visible = False
            pnlNoEntry.Visible = True
            oRM.lblPaneHeader.Text = ""
        Else

            ' For an unowned entry only the device panel is shown, and the combo box is filled
            ' with participants the entry can be given to.
            If _GradeEntry.ParticipantID = "" Then 'Unassigned gradeEntry
                pnlGEPartInfo.Visible = False
                pnlGESession.Visible = False
                pnlGEOverview.Visible = False
                pnlGESessionUnassigned.Visible = True
                oRM.lblPaneHeader.Text = "Unassigned Session View"
                lblUnassignedDevice.Text = "Device ID: " & oGE.AssignedDevice

                'populate the list of participants that can be assigned to this grade entry
                ShowAssignableParticipants(_GradeEntry)

            Else
                pnlGEPartInfo.Visible = True
                pnlGESession.Visible = True
                pnlGEOverview.Visible = True
                pnlGESessionUnassigned.Visible = False
                oRM.lblPaneHeader.Text = "Participant's Session View"
                'get participant info..

                Dim tpart As TTParticipant = oRM._Course.FindParticipant(oGE.ParticipantID)

                ' The owner is looked up by the entry's ParticipantID, and the pane shows that
                ' participant's names rather than anything stored on the entry.
                txtGEFirstName.Text = tpart.FirstName
                txtGELastName.Text = tpart.LastName
                txtGEUserID.Text = tpart.Userinfo

                'populate Session Info
                lblSessionDevice.Text = "Device ID: " & oGE.AssignedDevice

                ' VB string equality treats Nothing as equal to an empty string, so the first test
                ' already covers both cases. Removing the entry is allowed only when a device is
                ' attached.
                If oGE.AssignedDevice = "" OrElse oGE.AssignedDevice Is Nothing Then
                    btnRemoveEntry.Enabled = False
                Else
                    btnRemoveEntry.Enabled = True
                End If
                lblGradeQuestion.Text = "Question Count: " & oGE.ResponseCount & " of " & oGE.Parent.QuestionCount

                ' Score is the entry total over the session's total points. For example, 7 of 20
                ' shows 35.00%, and a zero-point session shows 0.00% instead of dividing by zero.
                If oGE.Parent.TotalPoints <> 0 Then
                    lblPercentage.Text = "Score: " & FormatNumber(oGE.Total / oGE.Parent.TotalPoints * 100, 2) & "%"
                Else
                    lblPercentage.Text = "Score: " & FormatNumber(0, 2) & "%"
                End If
            End If
        End If
    End Sub
#End Region

#Region "ShowDevices()"
    ''' <summary>
    ''' Rebuilds the device list from _Participant. Adding a device is allowed only while fewer than
    ''' 10 are listed and the participant belongs to the master list; the same rule is repeated in
    ''' the device handlers below.
    ''' </summary>
    Private Sub ShowDevices()
        lstDevices.Items.Clear()

        For Each oString As String In _Participant.Devices
            lstDevices.Items.Add(oString)
        Next

        If lstDevices.Items.Count < 10 AndAlso _Participant.Parent Is oRM._Course.MasterList Then btnAddDevice.Enabled = True Else btnAddDevice.Enabled = False
    End Sub
#End Region

#Region "UI Events..."

    ''' <summary>
    ''' Flips the shown session's exclusion flag and has the results manager refresh the session.
    ''' That affects which entries the participant totals count.
    ''' </summary>
    Private Sub chkExcluded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExcluded.CheckedChanged
        _Meta.IsExcluded = chkExcluded.Checked
        oRM.UpdateSession(_Meta, True)
    End Sub


    ''' <summary>
    ''' Valid text is stored as the session's attendance points. Unparseable text is replaced with
    ''' the stored value, so the box never shows a value the session does not hold.
    ''' </summary>
    Private Sub txtSessionAttendance_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSessionAttendance.LostFocus
        Dim dAttendance As Double
        If Double.TryParse(txtSessionAttendance.Text, dAttendance) Then
            _Meta.AttendancePoints = dAttendance
            oRM.UpdateSession(_Meta, False)
        Else
            txtSessionAttendance.Text = CStr(_Meta.AttendancePoints)
        End If
    End Sub
    ''' <summary>
    ''' The threshold is typed as a percentage and stored as a fraction: 75 becomes 0.75.
    ''' Unparseable text is ignored and left in the box as typed.
    ''' </summary>
    Private Sub txtSessionThreshold_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSessionThreshold.LostFocus
        Dim dThreshold As Double
        If Not Double.TryParse(txtSessionThreshold.Text, dThreshold) Then Exit Sub
        _Meta.AttendanceThreshold = dThreshold / 100
        oRM.UpdateSession(_Meta, False)
    End Sub


    ''' <summary>
    ''' An empty box removes the override and shows the session's resulting points. An unchanged
    ''' value leaves without refreshing, and any other value becomes the override.
    ''' </summary>
    Private Sub txtMaxPoints_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxPoints.LostFocus
        If txtMaxPoints.Text = "" Then
            _Meta.UnsetMaxPoints()
            txtMaxPoints.Text = _Meta.Points
        ElseIf CDbl(txtMaxPoints.Text) = _Meta.Points Then
            Exit Sub 'Exits when no changes were made so the update session does not occur.
        Else
            _Meta.OverrideMaxPoints(CDbl(txtMaxPoints.Text))
        End If
        oRM.UpdateSession(_Meta, True)

    End Sub
#End Region

    ''' <summary>
    ''' Each name box writes to the participant whenever it loses focus, even if unchanged, and
    ''' UpdateName refreshes the participant's row.
    ''' </summary>
    Private Sub txtFirstName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.LostFocus
        _Participant.FirstName = txtFirstName.Text
        oRM.UpdateName(_Participant)
    End Sub

    Private Sub txtLastName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.LostFocus
        _Participant.LastName = txtLastName.Text
        oRM.UpdateName(_Participant)
    End Sub

    Private Sub txtUserID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.LostFocus
        _Participant.Userinfo = txtUserID.Text
        oRM.UpdateName(_Participant)
    End Sub

#Region "btnRemoveDevice_Click()"
    ''' <summary>
    ''' Removes the selected device from the participant. If any of the participant's grade entries
    ''' was recorded with that device, a prompt offers: Result1 removes only the device, Result2
    ''' cancels, and Result3 also moves those entries to unassigned rows.
    ''' </summary>
    Private Sub btnRemoveDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDevice.Click
        Dim graded As Boolean = False
        Dim UnassignGrades As Boolean = False
        Dim lstGrades As List(Of Turning.TTSessionLibrary.TTGradeEntry) = oRM._Course.GradeEntries(_Participant)
        ' The device text is kept here because ShowDevices below rebuilds the list, which clears
        ' the selection that the later comparison would otherwise rely on.
        Dim sDevice As String = CStr(lstDevices.SelectedItem)
        If lstDevices.SelectedItem IsNot Nothing Then
            For x As Integer = 0 To lstGrades.Count - 1
                If lstGrades.Item(x).AssignedDevice = lstDevices.SelectedItem Then
                    graded = True
                    Exit For
                End If
            Next
            If graded = True Then
                Dim vbResult As TTPrompt.ePromptResults = TTPrompt.ShowForm("Would you like to remove the device and all grade entries to which this device is assigned?", "", "Remove Device Only", "Cancel", "Yes", oRM)
                If vbResult = TTPrompt.ePromptResults.Result1 Then
                    UnassignGrades = False
                ElseIf vbResult = TTPrompt.ePromptResults.Result2 Then
                    Exit Sub
                ElseIf vbResult = TTPrompt.ePromptResults.Result3 Then
                    UnassignGrades = True
                End If
            End If
            ' Nothing else happens unless the course accepts the removal, so a refused removal
            ' leaves the grade entries untouched.
            If oRM._Course.UnassignDevice(_Participant, lstDevices.SelectedItem) = True Then
                ShowDevices()
                If UnassignGrades Then
                    Dim oUNGE As TTGradeEntry
                    For x As Integer = 0 To lstGrades.Count - 1
                        If lstGrades.Item(x).AssignedDevice = sDevice Then
                            ' The session detaches the entry and returns the entry now tied only
                            ' to the device. That device is then looked up among the course's
                            ' unassigned participants, and a new unassigned participant and grid
                            ' row are created if none exists.
                            oUNGE = lstGrades.Item(x).Parent.UnassignDevice(lstGrades.Item(x))
                            Dim oPart As TTParticipant = oRM._Course.Unassigned.Participants(oUNGE.AssignedDevice)
                            Dim oRow As DataGridViewRow
                            If oPart Is Nothing Then
                                oPart = oRM._Course.Unassigned.AddParticipant()
                                oPart.AssignDeviceID(oUNGE.AssignedDevice)
                                ' New unassigned rows go after every master and unassigned row.
                                ' For example, with 30 master and 3 unassigned participants (the
                                ' new one included), the row index is 33.
                                oRow = oRM.AddParticipant(oPart, False, oRM._Course.MasterList.Count + oRM._Course.Unassigned.Count)
                            Else
                                oRow = oRM.oRowLookup.Item(oPart.AssignedDeviceID)
                            End If
                            oRM.UpdateParticipant(oPart)
                        End If
                    Next
                    ' Refreshes the participant held by the grid's selected row after its entries
                    ' have been moved away.
                    Dim tagpart As TTParticipant = CType(oRM.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant)
                    oRM.UpdateParticipant(tagpart)
                End If
            End If
        End If
        ' The list rebuild dropped the selection, so removal stays disabled until another device
        ' is picked.
        btnRemoveDevice.Enabled = False
        If lstDevices.Items.Count < 10 AndAlso _Participant.Parent Is oRM._Course.MasterList Then btnAddDevice.Enabled = True Else btnAddDevice.Enabled = False
        oRM.UpdateName(_Participant)
    End Sub
#End Region

    ''' <summary>
    ''' Removal is enabled only for a selected, non-empty item, and the add-device rule is
    ''' re-applied on each selection change.
    ''' </summary>
    Private Sub lstDevices_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDevices.SelectedIndexChanged
        If Not lstDevices.SelectedItem Is Nothing AndAlso lstDevices.SelectedItem <> "" Then btnRemoveDevice.Enabled = True Else btnRemoveDevice.Enabled = False
        If lstDevices.Items.Count < 10 AndAlso _Participant.Parent Is oRM._Course.MasterList Then btnAddDevice.Enabled = True Else btnAddDevice.Enabled = False
    End Sub

#Region "btnAddDevice_Click()"
    ''' <summary>
    ''' Registers a typed device ID to the shown participant. Cancel (Nothing) and blank input do
    ''' nothing, IDs already held by a master-list participant are refused with a message, and
    ''' Register may still reject the ID.
    ''' </summary>
    Private Sub btnAddDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDevice.Click
        Dim sInput As String
        sInput = TTUI.TTInputBox.ShowForm("Assign DeviceID", "Please enter the Device ID that you would like to assign to the selected participant", "", False, Nothing, Nothing, "OK", "Cancel", -1)
        If sInput Is Nothing Then Exit Sub
        If Trim(sInput) = "" Then
            Exit Sub
        End If

        If oRM._Course.MasterList.Participants(sInput) IsNot Nothing Then
            TTMsgBox.ShowForm("The selected DeviceID is already assigned to a user in the master participant list for this course.", MsgBoxStyle.OkOnly, "DeviceID in use", Nothing, "OK")
        Else
            If _Participant.Register(sInput) Then
                ShowDevices()
                oRM.UpdateName(_Participant)
            Else
                TTMsgBox.ShowForm("DeviceID '" & sInput & "' could not be added to this participant.", MsgBoxStyle.OkOnly, "ResultsManager", Nothing, "OK")
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The dialog returns the ranges that replace the course's performance ranges, and
    ''' BenchmarkChanged then refreshes what depends on them.
    ''' </summary>
    Private Sub btnPerformanceScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerformanceScale.Click
        Dim ofrm As New frmPerformanceScale
        oRM._Course.Ranges = ofrm.Display(oRM._Course.Ranges)
        oRM.BenchmarkChanged()
    End Sub

#Region "Grade Entry..."

#Region "Assign a Participant to Device ID"

    ''' <summary>
    ''' Index 0 never enables the button, so the first item of each combo box is not treated as a
    ''' choice.
    ''' </summary>
    Private Sub cboAssignableParticipants_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAssignableParticipants.SelectedIndexChanged
        If cboAssignableParticipants.SelectedIndex > 0 Then btnAssignParticipant.Enabled = True Else btnAssignParticipant.Enabled = False
    End Sub

    Private Sub cboAssignableParticipants2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAssignableParticipants2.SelectedIndexChanged
        If cboAssignableParticipants2.SelectedIndex > 0 Then btnAssignEntry.Enabled = True Else btnAssignEntry.Enabled = False
    End Sub

    ''' <summary>
    ''' Gives the shown unassigned device, with its grade entries, to the chosen participant.
    ''' </summary>
    Private Sub btnAssignParticipant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignParticipant.Click
        Dim oPart As TTParticipant
        oPart = CType(cboAssignableParticipants.SelectedValue, TTParticipant)
        If oPart IsNot Nothing Then AssignDevice(oPart, _Unassigned)
    End Sub
#End Region

    'This is designed to assign a grade entry (related to an unassigned DeviceID) to a specific user
    Private Sub btnAssignEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssignEntry.Click
        ' Gives the shown unowned grade entry to the chosen participant in the same session.
        Dim oPart As TTParticipant
        oPart = CType(cboAssignableParticipants2.SelectedValue, TTParticipant)
        If oPart IsNot Nothing Then
            ' The chosen participant must already have an entry in this session; without one
            ' nothing changes.
            Dim oOldGE As Turning.TTSessionLibrary.TTGradeEntry = _GradeEntry.Parent.GradeEntry(oPart.ID)
            If oOldGE Is Nothing Then Exit Sub
            ' Taken from the selected row before the grid changes, because that row may be removed
            ' below.
            Dim oParticipant As TTParticipant = CType(oRM.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant)
            ' Moves the unowned entry's data into the participant's existing entry, then blanks
            ' the selected cell to "-" and clears its tag.
            oOldGE.Parent.AssignDeviceToParticipant(_GradeEntry, oOldGE)
            oRM.oRMGrid.SelectedCells(0).Tag = Nothing
            oRM.oRMGrid.SelectedCells(0).Value = "-"
            ' When the device has no unassigned entries left in any session, its row and
            ' participant are removed and the unassigned state is refreshed.
            If oRM._Course.GradeEntriesByUnassignedDevice(oParticipant.AssignedDeviceID).Count = 0 Then
                'no more entries, remove the participant from Grid
                oRM.RemoveParticipant(oParticipant)
                oParticipant.Remove()
                oRM.UpdateUnassignedState()
            End If
            Dim oOldRow As DataGridViewRow
            ' Selection moves to the same session column on the receiving participant's row.
            ' Master rows are looked up in oRowLookup by participant ID, while unassigned rows are
            ' looked up by device ID.
            oOldRow = oRM.oRowLookup.Item(oOldGE.ParticipantID)
            Dim oColGrid As DataGridViewColumn
            oColGrid = oRM.oRMGrid.SelectedCells(0).OwningColumn
            Dim oCellGrid As DataGridViewCell
            oCellGrid = oRM.oRMGrid.Item(oColGrid.Index, oOldRow.Index)

            oRM.UpdateParticipant(oPart)
            oCellGrid.Selected = True
        End If
    End Sub

#Region "Remove Entry"

    ''' <summary>
    ''' After confirmation, detaches the shown entry from its owner and refreshes the owner's row.
    ''' The entry is then re-homed under the device's unassigned row, creating that row if needed,
    ''' and the same column is selected on it.
    ''' </summary>
    Private Sub btnRemoveEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveEntry.Click
        If TTMsgBox.ShowForm("Are you sure you wish to remove this session from the participant?", MsgBoxStyle.YesNo, "DraleZa", Nothing, "OK") = Windows.Forms.DialogResult.No Then Exit Sub

        Dim oUnassignedGE As Turning.TTSessionLibrary.TTGradeEntry
        oUnassignedGE = _GradeEntry.Parent.UnassignDevice(_GradeEntry)

        oRM.UpdateParticipant(CType(oRM.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant))

        ' make sure to update any unassigned grades
        Dim oPart As Turning.TTSessionLibrary.TTParticipant
        oPart = oRM._Course.Unassigned.Participants(oUnassignedGE.AssignedDevice)

        Dim oRow As DataGridViewRow
        If oPart Is Nothing Then
            oPart = oRM._Course.Unassigned.AddParticipant()
            oPart.AssignDeviceID(oUnassignedGE.AssignedDevice)
            oRow = oRM.AddParticipant(oPart, False, oRM._Course.MasterList.Count + oRM._Course.Unassigned.Count)
        Else
            oRow = oRM.oRowLookup.Item(oPart.AssignedDeviceID)
        End If

        oRM.UpdateParticipant(oPart)
        Dim oCell As DataGridViewCell
        oCell = oRM.oRMGrid.Item((oRM.oRMGrid.SelectedCells(0)).ColumnIndex, oRow.Index)
        oCell.Selected = True
    End Sub


#End Region
#End Region

    ''' <summary>
    ''' Only a successful course-level assignment updates the grid. The receiving row is refreshed,
    ''' the unassigned row is dropped, the receiving row is selected and the unassigned indicator is
    ''' refreshed.
    ''' </summary>
    Private Sub AssignDevice(ByVal oPart As Turning.TTSessionLibrary.TTParticipant, ByVal oUnassigned As Turning.TTSessionLibrary.TTParticipant)
        If oRM._Course.AssignDevice(oPart, oUnassigned.AssignedDeviceID) Then
            oRM.UpdateParticipant(oPart)
            oRM.RemoveParticipant(oUnassigned)
            oRM.oRowLookup(oPart.ID).Selected = True
            oRM.UpdateUnassignedState()
        End If
    End Sub

    ''' <summary>
    ''' Restores a removed participant by copying its data into a new master-list participant,
    ''' swapping the grid rows, and only then removing the original. The new row goes at
    ''' MasterList.Count - 1 because the new participant is already counted, which makes it the last
    ''' master row.
    ''' </summary>
    Private Sub UnremoveParticipant(ByVal oPart As TTParticipant)
        Dim oNew As TTParticipant = oRM._Course.MasterList.AddParticipant
        oPart.CopyInfoTo(oNew, True)
        oRM.RemoveParticipant(oPart)
        oRM.AddParticipant(oNew, True, oRM._Course.MasterList.Count - 1)
        oRM.oRowLookup(oNew.ID).Selected = True
        oPart.Remove()
    End Sub

    ''' <summary>
    ''' Moves a participant to the removed list by the same copy-then-remove sequence. The new row
    ''' is appended at the end and is visible and selected only when removed participants are set to
    ''' be shown, after which the course view is redrawn.
    ''' </summary>
    Private Sub RemoveParticipant(ByVal oPart As TTParticipant)
        Dim oNew As TTParticipant = oRM._Course.RemovedList.AddParticipant
        oPart.CopyInfoTo(oNew, True)
        oRM.RemoveParticipant(oPart)
        Dim oRow As DataGridViewRow = oRM.AddParticipant(oNew, False, oRM.oRMGrid.RowCount)
        oRow.Visible = g_oSettings.ShowRemovedList
        oRow.Selected = g_oSettings.ShowRemovedList
        oPart.Remove()
        oRM.ShowCourse(oRM._Course)
    End Sub

    ''' <summary>
    ''' Creates a master-list participant for the shown unassigned device. The device is checked
    ''' before the dialog opens. On OK the participant gets a fresh GUID-based ID and a new last
    ''' master row, and AssignDevice then moves the device and its entries onto it. The form is
    ''' disposed when the Using block ends.
    ''' </summary>
    Private Sub btnCreateParticipant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateParticipant.Click
        If oRM._Course.MasterList.CanAddParticipant(_Unassigned.AssignedDeviceID) Then
            Using oFrm As New frmCreateParticipant(oRM._Course.MasterList)
            oFrm.DeviceID = _Unassigned.AssignedDeviceID
            Select Case oFrm.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    Dim oPart As TTParticipant = oRM._Course.MasterList.AddParticipant()
                    oPart.ID = Turning.TTSessionLibrary.PublicMethods.ShowGUID(Guid.NewGuid)
                    oPart.Userinfo = oFrm.UserID
                    oPart.FirstName = oFrm.FirstName
                    oPart.LastName = oFrm.LastName
                    Dim oPartRow As DataGridViewRow = oRM.AddParticipant(oPart, True, oRM._Course.MasterList.Count - 1)
                    AssignDevice(oPart, _Unassigned)
                Case Windows.Forms.DialogResult.Cancel
            End Select
            End Using
        Else
            TTMsgBox.ShowForm("The DeviceID in question is already registered to a participant.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the shown session's data into the course and redraws the course view.
    ''' </summary>
    Private Sub btnEditSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oRM._Course.RefreshSession(_Meta)
        oRM.ShowCourse(oRM._Course)
    End Sub

#Region "btnEditManual_Click()"
    ''' <summary>
    ''' Edits a manual session through a dialog. The local maxima are compared with _Meta
    ''' afterwards, so only a changed score or attendance maximum overrides the points and refreshes
    ''' the session. Every OK renames the selected column's header and re-selects the session.
    ''' </summary>
    Private Sub btnEditManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditManual.Click
        Dim dMaxScore As Double = 0
        Dim dMaxAttendancePoints As Double = 0.0
        Dim oFrm As New frmAddManualSession
        dMaxScore = _Meta.Points
        dMaxAttendancePoints = _Meta.AttendancePoints
        Select Case oFrm.Display(False, _Meta.Name, _Meta.Description, dMaxScore, dMaxAttendancePoints, _Meta.DateCreated)
            Case Windows.Forms.DialogResult.OK
                If dMaxScore <> _Meta.Points OrElse dMaxAttendancePoints <> _Meta.AttendancePoints Then
                    _Meta.OverrideMaxPoints(dMaxScore)
                    _Meta.AttendancePoints = dMaxAttendancePoints
                    oRM.UpdateSession(_Meta, True)
                End If
                If oRM.oRMGrid.SelectedColumns.Count > 0 Then
                    oRM.oRMGrid.SelectedColumns(0).HeaderText = _Meta.Name
                End If
                oRM.SessionSelected(_Meta)
        End Select
    End Sub
#End Region

#Region "btnDeleteManual_Click()"
    ''' <summary>
    ''' After confirmation, looks up the manual session by its repository GUID and removes it from
    ''' the course info; the view is redrawn only if the session was found.
    ''' </summary>
    Private Sub btnDeleteManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteManual.Click
        If TTMsgBox.ShowForm("Are you sure you wish to delete your Manual Entry Column?", MsgBoxStyle.YesNo, "DraleZa", Nothing, "OK") = Windows.Forms.DialogResult.Yes Then

            Dim oInfo As Lorvonia.Repository.TTSessionInfo = oRM._Course.Info.Session(_Meta.RepositoryGUID)
            If oInfo IsNot Nothing Then
                oRM._Course.Info.RemoveSession(oInfo)
                oRM.ShowCourse(oRM._Course)
            End If
            'Clicked OK. _Meta.RepositoryGUID is the manual entry session metadata ID
            'Locate that session in the Info object and remove it

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Restores the shown removed participant; this button is visible only in the
    ''' removed-participant view.
    ''' </summary>
    Private Sub btnUnremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnremove.Click
        UnremoveParticipant(_Participant)
    End Sub

    ''' <summary>
    ''' Moves the shown participant to the removed list; this panel is hidden for participants
    ''' already removed.
    ''' </summary>
    Private Sub btnRemoveParticipant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveParticipant.Click
        RemoveParticipant(_Participant)
    End Sub

#Region "Grades Pane Events"
    ''' <summary>
    ''' Each view option stores its flag in g_oSettings. While bColumnUpdate is set, the column
    ''' rebuild is skipped, so setting several checkboxes in code does not rebuild the grid once per
    ''' box.
    ''' </summary>
    Private Sub chkPerformancePerSession_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPerformancePerSession.CheckedChanged
        g_oSettings.ShowPerformanceColumnPerSession = chkPerformancePerSession.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub

    Private Sub chkBenchmark_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBenchmark.CheckedChanged
        g_oSettings.ShowBenchmarkColumns = chkBenchmark.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub

    Private Sub chkPossible_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPossible.CheckedChanged
        g_oSettings.ShowPossibleColumn = chkPossible.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub

    Private Sub chkAttendance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAttendance.CheckedChanged
        g_oSettings.ShowAttendanceColumn = chkAttendance.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub

    Private Sub chkAttendancePerSession_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAttendancePerSession.CheckedChanged
        g_oSettings.ShowAttendanceColumnPerSession = chkAttendancePerSession.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub

    Private Sub chkPerformancePossible_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPerformancePossible.CheckedChanged
        g_oSettings.ShowPerformancePossibleColumn = chkPerformancePossible.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub

    Private Sub chkAttendancePossible_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAttendancePossible.CheckedChanged
        g_oSettings.ShowAttendancePossibleColumn = chkAttendancePossible.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub
    Private Sub chkPerformance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPerformance.CheckedChanged
        g_oSettings.ShowPerformanceColumn = chkPerformance.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub
    Private Sub chkPerformanceIndex_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPerformanceIndex.CheckedChanged
        g_oSettings.ShowPerformanceIndexColumn = chkPerformanceIndex.Checked
        If Not bColumnUpdate Then oRM.UpdateColumnsShown()
    End Sub
#End Region

#Region "Panel Updates ..."
#Region "Participant Pane"
    ''' <summary>
    ''' Each collapsible panel saves its expanded state to g_oSettings when toggled.
    ''' </summary>
    Private Sub pnlAttendance_ExpandedChanged() Handles pnlAttendance.ExpandedChanged
        g_oSettings.ExpandAttendance = pnlAttendance.Expanded
    End Sub
    Private Sub pnlBenchmark_ExpandedChanged() Handles pnlBenchmark.ExpandedChanged
        g_oSettings.ExpandBenchmark = pnlBenchmark.Expanded
    End Sub
    Private Sub pnlGroups_ExpandedChanged() Handles pnlGroups.ExpandedChanged
        g_oSettings.ExpandGroups = pnlGroups.Expanded
    End Sub
    Private Sub pnlParticipantDevices_ExpandedChanged() Handles pnlParticipantDevices.ExpandedChanged
        g_oSettings.ExpandParticipantDevices = pnlParticipantDevices.Expanded
    End Sub
    Private Sub pnlPartInfo_ExpandedChanged() Handles pnlPartInfo.ExpandedChanged
        g_oSettings.ExpandParticipantInfo = pnlPartInfo.Expanded
    End Sub
    Private Sub pnlPartOverview_ExpandedChanged() Handles pnlPartOverview.ExpandedChanged
        g_oSettings.ExpandParticipantOverview = pnlPartOverview.Expanded
    End Sub
    Private Sub pnlSessionAttendance_ExpandedChanged() Handles pnlSessionAttendance.ExpandedChanged
        g_oSettings.ExpandSessionAttendance = pnlSessionAttendance.Expanded
    End Sub
    Private Sub pnlSessionPerformance_ExpandedChanged() Handles pnlSessionPerformance.ExpandedChanged
        g_oSettings.ExpandSessionPerformance = pnlSessionPerformance.Expanded
    End Sub
    Private Sub pnlViewOptions_ExpandedChanged() Handles pnlViewOptions.ExpandedChanged
        g_oSettings.ExpandViewOptions = pnlViewOptions.Expanded
    End Sub
    Private Sub pnlAssignDevice_ExpandedChanged() Handles pnlAssignDevice.ExpandedChanged
        g_oSettings.ExpandAssignDevice = pnlAssignDevice.Expanded
    End Sub
    Private Sub pnlNoDevice_ExpandedChanged() Handles pnlNoDevice.ExpandedChanged
        g_oSettings.ExpandNoDevice = pnlNoDevice.Expanded
    End Sub
#End Region
#Region "Grades Entry Pane"
    ''' <summary>
    ''' The grade-entry panels save their expanded states the same way as the participant panels.
    ''' </summary>
    Private Sub pnlGEPartInfo_ExpandedChanged() Handles pnlGEPartInfo.ExpandedChanged
        g_oSettings.ExpandGEParticipantInfo = pnlGEPartInfo.Expanded
    End Sub
    Private Sub pnlGESession_ExpandedChanged() Handles pnlGESession.ExpandedChanged
        g_oSettings.ExpandGESession = pnlGESession.Expanded
    End Sub
    Private Sub pnlGESessionUnassigned_ExpandedChanged() Handles pnlGESessionUnassigned.ExpandedChanged
        g_oSettings.ExpandGESessionUnassigned = pnlGESessionUnassigned.Expanded
    End Sub
    Private Sub pnlGEOverview_ExpandedChanged() Handles pnlGEOverview.ExpandedChanged
        g_oSettings.ExpandGEOverview = pnlGEOverview.Expanded
    End Sub
#End Region
#End Region

    Partial Private Class UnassignedSorter
        Implements System.Collections.Generic.IComparer(Of DictionaryEntry)

    End Class

    ''' <summary>
    ''' After confirmation, has the course make the session's recorded device IDs permanent and
    ''' reports the result, where a count of 0 means nothing was assigned.
    ''' </summary>
    Private Sub btnMakePermanent_Click(sender As System.Object, e As System.EventArgs) Handles btnMakePermanent.Click
        Dim nItemsChanged As Integer = 0
        Dim bSA As Boolean = False
        If TTMsgBox.ShowForm("Do you wish to update the participant list with the Device IDs recorded in this session?", MsgBoxStyle.YesNo, "DraleZa", Nothing, "OK") = Windows.Forms.DialogResult.Yes Then
            Dim oMeta As Turning.TTSessionLibrary.TTSessionMetaData = _Meta
            ' Whether the selected column's name starts with "sa" is recorded before ShowCourse
            ' rebuilds the grid, so SelectSession can re-select the same kind of column for this
            ' session afterwards.
            bSA = CBool(oRM.oRMGrid.SelectedColumns(0).Name.StartsWith("sa"))
            '  METHOD THAT REMOVES VOTER IDS FROM THE SESSION VALUES AND ADD TO MASTER LIST   SEE TTCOURSE FOR DETAILS!
            nItemsChanged = oRM._Course.MakeAssignmentsPermanent(oMeta)
            If nItemsChanged = 0 Then
                TTMsgBox.ShowForm("Unable to assign devices.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Else
                TTMsgBox.ShowForm("Device assignments successful.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
                oRM.ShowCourse(oRM._Course)
                oRM.SelectSession(oMeta.RepositoryGUID, bSA)
            End If
        End If
    End Sub
End Class
End Namespace
