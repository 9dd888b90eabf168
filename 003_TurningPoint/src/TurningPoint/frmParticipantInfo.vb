Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace TurningPoint
Friend Class frmParticipantInfo

    ''' <summary>
    ''' Starts as the default form instance. ShowParticipant replaces it with the caller's results
    ''' manager.
    ''' </summary>
    Dim _resultsManager As frmResultsManager2 = My.Forms.frmResultsManager2
    Dim participant As TTParticipant
    Dim course As TTCourse

    ''' <summary>
    ''' PageDown and PageUp act like the Next and Previous buttons, but only while those buttons are
    ''' enabled. The key is then still passed to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.PageDown Then
            ' next
            If btnNext.Enabled Then btnNext.PerformClick()
        ElseIf keyData = Keys.PageUp Then
            ' previous
            If btnPrevious.Enabled Then btnPrevious.PerformClick()
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Public Sub ShowParticipant(ByVal newParticipant As TTParticipant, ByVal newCourse As TTCourse, ByVal resultsManager As frmResultsManager2)

        course = newCourse
        _resultsManager = resultsManager

        ' With a single participant in the master list there is nothing to step to, so both
        ' navigation buttons are disabled.
        If course.MasterList.Count = 1 Then
            btnPrevious.Enabled = False
            btnNext.Enabled = False
        End If

        UpdateParticipant(newParticipant)

    End Sub

    Public Sub UpdateParticipant(ByVal newParticipant As TTParticipant)

        participant = newParticipant

        txtFirstName.Text = participant.FirstName
        txtLastName.Text = participant.LastName
        txtUserID.Text = participant.Userinfo

        Dim tempIsEnabled As Boolean = True

        ' A course with an LMS source makes the name and user ID read-only and hides Delete.
        If Not String.IsNullOrEmpty(course.LMSSource) Then
            tempIsEnabled = False
        End If

        txtFirstName.Enabled = tempIsEnabled
        txtLastName.Enabled = tempIsEnabled
        txtUserID.Enabled = tempIsEnabled
        btnDeleteParticipant.Visible = tempIsEnabled

        ShowDevices()

        If participant.IsLicensed Then ' if licensed show grade entries ----------(

            Dim lGradeEntries As List(Of TTGradeEntry)
            Dim grade As TTGradeEntry

            Dim sessionsAttended As Integer

            Dim performanceScoreTotal As Double
            Dim participationScoreTotal As Double
            Dim quizScoreTotal As Double
            Dim performancePointsTotal As Double
            Dim participationPointsTotal As Double
            Dim quizPointsTotal As Double
            Dim totalPoints As Double
            ' Don't count excluded session entries

            sessionsAttended = 0
            performanceScoreTotal = 0
            participationScoreTotal = 0
            quizScoreTotal = 0
            performancePointsTotal = 0
            participationPointsTotal = 0
            quizPointsTotal = 0

            lGradeEntries = course.GradeEntries(participant)  ' ----------|
            For Each grade In lGradeEntries
                ' Excluded sessions add nothing, neither score nor available points.
                If Not grade.Parent.IsExcluded Then

                    ' It's possible to have an unscored but unexcluded grade in the grid.
                    ' If this is the case, it has been "attended" but not yet graded.
                    ' So, if it has no score and is not attended (no quiz) it doesn't contribute
                    ' to the number of "sessions attended".
                    If grade.HasScore Then sessionsAttended += 1

                    ' Quiz and non-quiz totals are kept apart here, but the performance label
                    ' shows them combined.
                    If grade.Parent.SessionType = TTSessionInfo.eTTSessionType.quiz Then
                        quizScoreTotal += grade.Score
                        quizPointsTotal += grade.Parent.Points
                    Else
                        performanceScoreTotal += grade.Score
                        performancePointsTotal += grade.Parent.Points
                    End If

                    participationScoreTotal += grade.ParticipationPoints
                    participationPointsTotal += grade.Parent.ParticipationPoints

                End If
            Next

            ' Example: quiz 10, participation 5 and performance 20 available gives 35. Scores of 7
            ' + 4 + 14 = 25 then show as 71.43 percent.
            totalPoints = quizPointsTotal + participationPointsTotal + performancePointsTotal

            lblSessionCount.Text = Common.DisplayString(My.Resources.Localization.XofX, sessionsAttended, course.IncludedSessionCount)
            lblParticipationPoints.Text = Common.DisplayString(My.Resources.Localization.XofX, participationScoreTotal.ToString(Common.RM_POINT_DISPLAY), participationPointsTotal)
            lblPerformancePoints.Text = Common.DisplayString(My.Resources.Localization.XofX, (quizScoreTotal + performanceScoreTotal).ToString(Common.RM_POINT_DISPLAY), performancePointsTotal + quizPointsTotal)
            lblTotalPoints.Text = Common.DisplayString(My.Resources.Localization.XofX, (quizScoreTotal + participationScoreTotal + performanceScoreTotal).ToString(Common.RM_POINT_DISPLAY), totalPoints)
            ' With no available points the Double division would give NaN or Infinity, so 0.00
            ' percent is shown instead.
            If totalPoints <> 0 Then
                lblTotalPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, FormatNumber((((quizScoreTotal + participationScoreTotal + performanceScoreTotal) * 100) / (totalPoints)), 2))
            Else
                lblTotalPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, FormatNumber(0, 2))
            End If

            lblUnlicensed.Visible = False
            pnlGradeInfo.Visible = True

        Else ' otherwise, show license info  ------------------------------------)

            lblUnlicensed.Visible = True
            pnlGradeInfo.Visible = False

        End If  'participant licensed  ------------------------------------------)
    End Sub  'UserProfile


#Region "Devices"

    Private Sub ShowDevices()

        Dim device As String

        lstDevices.Items.Clear()

        ' Cleared and refilled so the list matches participant.Devices exactly after any add or
        ' remove.
        For Each device In participant.Devices
            lstDevices.Items.Add(device)
        Next

        ' Don't allow new device assignment if this is a TTUnassignedParticipant
        If lstDevices.Items.Count < 10 AndAlso participant.Parent Is _resultsManager._Course.MasterList Then
            btnAdd.Enabled = True
        Else
            btnAdd.Enabled = False
        End If

        ' Refilling the list leaves nothing selected, so Remove stays disabled until the user
        ' picks a device.
        If lstDevices.SelectedItem IsNot Nothing AndAlso lstDevices.SelectedItem <> "" Then
            btnRemove.Enabled = True
        Else
            btnRemove.Enabled = False
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtFirstName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.LostFocus

        ' The text is written back on every focus loss. The sessions are only dirtied and the grid
        ' only refreshed when the value actually changed.
        Dim oldFirstName As String = participant.FirstName
        participant.FirstName = txtFirstName.Text

        If txtFirstName.Text <> oldFirstName Then

            _resultsManager.MakeAllSessionsDirty()
            _resultsManager.UpdateName(participant)

        End If

    End Sub

    Private Sub txtLastName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.LostFocus

        Dim oldLastName As String = participant.LastName
        participant.LastName = txtLastName.Text

        If txtLastName.Text <> oldLastName Then

            _resultsManager.MakeAllSessionsDirty()
            _resultsManager.UpdateName(participant)

        End If

    End Sub

    Private Sub txtUserID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.LostFocus

        Dim oldUserInfo As String = participant.Userinfo
        participant.Userinfo = txtUserID.Text

        If txtUserID.Text <> oldUserInfo Then

            _resultsManager.MakeAllSessionsDirty()
            _resultsManager.UpdateName(participant)
        End If

    End Sub

    Private Sub lstDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDevices.SelectedIndexChanged

        ' we really only need to enable/disable the buttons 
        ' and store the selected index for the remove button

        If lstDevices.SelectedItem IsNot Nothing AndAlso lstDevices.SelectedItem <> "" Then
            btnRemove.Enabled = True
        Else
            btnRemove.Enabled = False
        End If

        ' Don't allow new device assignment if this is a TTUnassignedParticipant
        If lstDevices.Items.Count < 10 AndAlso participant.Parent Is _resultsManager._Course.MasterList Then
            btnAdd.Enabled = True
        Else
            btnAdd.Enabled = False
        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim newID As String = TTUI.TTInputBox.ShowForm(My.Resources.Localization.AssignDeviceID, My.Resources.Localization.AssignDeviceIDPrompt, "", False, Nothing, Nothing, Nothing, Nothing, -1, Nothing)
        If newID IsNot Nothing AndAlso Trim(newID) <> "" Then

            ' The lookup is by device ID across the whole master list, so an ID held by any
            ' participant, this one included, is refused.
            If _resultsManager._Course.MasterList.Participants(newID) IsNot Nothing Then
                ' device already exists -------------------------------------------------(
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeviceIdAlreadyAssigned, MsgBoxStyle.OkOnly, My.Resources.Localization.DeviceIdInUse, Nothing, "OK")
                Exit Sub ' device already exists --------------------------------------)
            End If

            ' If Register returns False the device is not added and the user is told which ID
            ' failed.
            If participant.Register(newID) Then
                ' add the device to the registry ------------------------------------(
                ShowDevices()

                _resultsManager.UpdateName(participant)

                ' The "Unassigned" participant object has been updated too
                ' So if "unassigned" is displayed then decide whether this
                ' ID should now disappear from the unassigned group
                If _resultsManager._Course.Unassigned.Participants(newID) IsNot Nothing Then
                    ' A matching unassigned entry is refreshed so the grid can drop it from the
                    ' unassigned group.
                    _resultsManager.UpdateParticipant(_resultsManager._Course.Unassigned.Participants(newID))
                End If

            Else
                TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.DeviceIDXNotAdded, newID), MsgBoxStyle.OkOnly, Me.ProductName, Nothing, "OK")
            End If  ' register new device -----------------------------------------

        End If

    End Sub  ' add new device -----------------------------------------------------)

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        ' Read before the device is unassigned, so the list still holds the entries tied to that
        ' device.
        Dim graders As List(Of TTGradeEntry) = _resultsManager._Course.GradeEntries(participant)
        Dim i As Integer

        Dim hasScore As Boolean = False
        Dim deleteScores As Boolean = False
        ' Saved now because ShowDevices rebuilds the list and clears the selection before the
        ' grade loop runs.
        Dim oldAssignedDevice As String = CStr(lstDevices.SelectedItem)

        ' Grades have score?
        ' This will be used to decide whether to display a dialog about removing grade entries
        If lstDevices.SelectedItem IsNot Nothing Then
            ' participant has grades ?
            For i = 0 To graders.Count - 1
                ' Any grade entry tied to this device triggers the prompt, whether or not it has a
                ' score.
                If graders(i).AssignedDevice = lstDevices.SelectedItem Then
                    hasScore = True
                    Exit For
                End If
            Next

            If hasScore Then
                ' then give the prompt
                Select Case TTUI.TTPrompt.ShowForm(My.Resources.Localization.RemoveDeviceAndGradeEntriesPrompt, Me.ProductName, My.Resources.Localization.RemoveDeviceOnly, My.Resources.Localization.Cancel, My.Resources.Localization.Yes, _resultsManager)
                    Case TTUI.TTPrompt.ePromptResults.Button1
                        ' remove device only
                        deleteScores = False
                    Case TTUI.TTPrompt.ePromptResults.Button2
                        ' cancel
                        Exit Sub
                    Case TTUI.TTPrompt.ePromptResults.Button3
                        ' delete device and grade entries
                        deleteScores = True
                End Select
            End If

            ' Nothing below runs if the course refuses to unassign the device.
            If _resultsManager._Course.UnassignDevice(participant, lstDevices.SelectedItem) Then
                ' device removed
                ShowDevices()

                If deleteScores Then

                    ' need to remove the grade entry for the selected devices
                    ' be sure to reduce overall score if scores are deleted
                    Dim gradeEntry, newGradeEntry As TTGradeEntry
                    Dim newParticipant As TTParticipant
                    ' Uses the saved device ID because the list box has already been rebuilt.
                    For i = 0 To graders.Count - 1
                        If graders(i).AssignedDevice = oldAssignedDevice Then
                            gradeEntry = graders(i)

                            ' Now the grade entry is removed (unassigned) and a new one is returned because it
                            ' needs to be moved to a different participant
                            newGradeEntry = gradeEntry.Parent.UnassignDevice(gradeEntry)

                            ' Make sure there's a place for the new grade entry on the Unassigned list
                            newParticipant = _resultsManager._Course.Unassigned.Participants(newGradeEntry.AssignedDevice)
                            If newParticipant Is Nothing Then
                                newParticipant = _resultsManager._Course.Unassigned.AddParticipant
                                newParticipant.AssignDeviceID(newGradeEntry.AssignedDevice)

                                ' The row index is the master count plus the unassigned count, so
                                ' the new unassigned row goes after the existing ones.
                                _resultsManager.AddParticipant(newParticipant, False, _resultsManager._Course.MasterList.Count + _resultsManager._Course.Unassigned.Count)

                            End If

                            _resultsManager.UpdateParticipant(newParticipant)

                        End If
                    Next
                    ' Refreshes whichever participant is selected in the grid so its totals drop
                    ' the removed entries.
                    _resultsManager.UpdateParticipant(_resultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag)

                Else

                    ' Make sure the device ID shows up on the Unassigned list
                    Dim unassignedParticipant As TTParticipant = _resultsManager._Course.Unassigned.Participants(oldAssignedDevice)
                    If unassignedParticipant IsNot Nothing Then
                        _resultsManager.UpdateParticipant(unassignedParticipant)
                    End If

                End If
            End If

        End If  ' remove selected device -------------------------------------------)
        ' The selected device is gone or the action was cancelled, so Remove is disabled either
        ' way.
        btnRemove.Enabled = False

        If lstDevices.Items.Count < 10 AndAlso participant.Parent Is _resultsManager._Course.MasterList Then
            btnAdd.Enabled = True
        Else
            btnAdd.Enabled = False
        End If

        ' Update the participant info because the remove device ID may cause the Unassigned
        ' participant info to update
        _resultsManager.UpdateName(participant)


    End Sub  ' remove selected device ----------------------------------------------)

#End Region

#Region "Search Field"

    Private Sub btnDeleteParticipant_Click(sender As Object, e As EventArgs) Handles btnDeleteParticipant.Click
        Dim newSelectable As TTParticipant = Nothing
        Dim newSelectableRow As DataGridViewRow = Nothing

        ' Select another row to show the info in the landing zone
        If course.MasterList.Count > 1 Then
            ' The neighbour is taken before removal because row indices shift afterwards. It is
            ' the next row, or the previous one when the current row is the last before the
            ' unassigned section. Example: with oUnassigned at index 5, deleting row 4 selects row
            ' 3.
            Dim currentRowInd = _resultsManager.oRMGrid.SelectedRows.Item(0).Index
            If currentRowInd = _resultsManager.oUnassigned.Index - 1 Then
                newSelectableRow = _resultsManager.oRMGrid.Rows(currentRowInd - 1)
            Else
                newSelectableRow = _resultsManager.oRMGrid.Rows(currentRowInd + 1)
            End If
            newSelectable = newSelectableRow.Tag
        End If

        RemoveParticipant(participant)

        ' If something else could be selected in the landing zone,
        ' then find that row and select it
        If newSelectable IsNot Nothing AndAlso _resultsManager.oRowLookup.ContainsKey(newSelectable.ID) Then
            newSelectableRow = _resultsManager.oRowLookup.Item(newSelectable.ID)
            newSelectableRow.Selected = True
            _resultsManager.oRMGrid.CurrentCell = newSelectableRow.Cells(0)
            UpdateParticipant(newSelectableRow.Tag)
        Else
            ' otherwise, close the "landing zone"
            Me.Close()
        End If

    End Sub

    ' Removes a participant:
    ' - Copies name and info to the Removed list
    ' - Removes name and info from the selected list
    ' - Shows the selected list
    Private Sub RemoveParticipant(ByVal oPart As TTParticipant)
        Dim removedParticipant As TTParticipant

        ' The copy into the removed list is made first, while oPart still holds its data.
        removedParticipant = _resultsManager._Course.RemovedList.AddParticipant
        oPart.CopyInfoTo(removedParticipant, True)

        _resultsManager.RemoveParticipant(oPart)

        ' New participant is added to the course object in memory directly to RemovedList
        ' Should also be updated in the grid
        Dim removedRow As DataGridViewRow = _resultsManager.AddParticipant(removedParticipant, False, _resultsManager.oRMGrid.RowCount)

        ' The row is shown and selected only when the removed list is set to be visible.
        removedRow.Visible = Common.g_oSettings.ShowRemovedList
        removedRow.Selected = Common.g_oSettings.ShowRemovedList

        ' Remove the original participant
        oPart.Remove()

        ' Clear footer labels
        _resultsManager.ShowCourse(_resultsManager._Course, Nothing)
    End Sub

    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click

        ' Assumes the grid has a selected row.
        Dim curIndex As Integer = _resultsManager.oRMGrid.SelectedRows.Item(0).Index
        Dim newRow As DataGridViewRow = Nothing

        ' The row just above oUnassigned is the last master-list row, so Next wraps back to row 0
        ' and never enters the unassigned section.
        If curIndex = _resultsManager.oUnassigned.Index - 1 Then
            newRow = _resultsManager.oRMGrid.Rows(0)
        Else
            newRow = _resultsManager.oRMGrid.Rows(curIndex + 1)
        End If
        newRow.Selected = True
        _resultsManager.oRMGrid.CurrentCell = newRow.Cells(0)

        UpdateParticipant(newRow.Tag)
    End Sub

    Private Sub btnPrevious_Click(sender As System.Object, e As System.EventArgs) Handles btnPrevious.Click
        Dim curIndex As Integer = _resultsManager.oRMGrid.SelectedRows.Item(0).Index
        Dim newRow As DataGridViewRow = Nothing

        ' Previous wraps from row 0 to the last master-list row.
        If curIndex = 0 Then
            newRow = _resultsManager.oRMGrid.Rows(_resultsManager.oUnassigned.Index - 1)
        Else
            newRow = _resultsManager.oRMGrid.Rows(curIndex - 1)
        End If
        newRow.Selected = True
        _resultsManager.oRMGrid.CurrentCell = newRow.Cells(0)

        UpdateParticipant(newRow.Tag)
    End Sub

#End Region

End Class
End Namespace
