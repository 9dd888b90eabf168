' Shows the score totals of a device that is not linked to any roster participant, and lets the
' user give that device to an existing participant or to a newly created one. ShowUnassigned
' stores the course and results manager, then UpdateUnassignedDevice sums the device's grade
' entries into the labels. If someone already holds the device, the assignment controls are
' hidden; otherwise ShowAssignableParticipants fills the combo. Next and Previous move the
' selection in the results manager's grid and reload this form from the selected row's Tag. Both
' assignment paths end in AssignDevice, which updates the results manager, and then close the
' form.
Option Strict Off
Option Explicit On

Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TurningControls

Namespace TurningPoint
Friend Class frmUnassignedInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is replaced by the caller's instance in ShowUnassigned, so every later use of the grid
    ''' and course goes through the form passed in.
    ''' </summary>
    Private _resultsManager As frmResultsManager2 = My.Forms.frmResultsManager2
    ''' <summary>
    ''' This is the device entry being shown, set on each UpdateUnassignedDevice call and read by
    ''' the create and assign handlers.
    ''' </summary>
    Private unassigned As TTParticipant
    Private course As TTCourse

    ''' <summary>
    ''' Handles shortcut keys from the keyboard for this form.
    ''' </summary>
    ''' <param name="keyData">The keys that were pressed on the keyboard.</param>
    ''' <returns>True if the keystroke is handled here, false otherwise.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.PageDown Then
            If btnNext.Enabled Then
                btnNext.PerformClick()
                Return True
            End If
        ElseIf keyData = Keys.PageUp Then
            If btnPrevious.Enabled Then
                btnPrevious.PerformClick()
                Return True
            End If
        End If
        ' Keys that did not page are passed to the base class, so PageUp/PageDown are only
        ' swallowed after paging.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Public Sub ShowUnassigned(ByVal newUnassigned As TTParticipant, ByVal newCourse As TTCourse, ByVal resultsManager As frmResultsManager2)
        course = newCourse
        _resultsManager = resultsManager
        ' With a single master list entry there is nothing to page to, so both buttons are
        ' disabled. Nothing in this form enables them again.
        If course.MasterList.Count = 1 Then
            btnPrevious.Enabled = False
            btnNext.Enabled = False
        End If
        UpdateUnassignedDevice(newUnassigned)
    End Sub

    Public Sub UpdateUnassignedDevice(ByVal newUnassigned As TTParticipant)
        Dim ratio As Double
        Dim countIncludedSessions As Integer = 0
        Dim totalPeformancePoints As Double = 0
        Dim totalParticipationPoints As Double = 0
        Dim totalParticipationPossible As Double = 0
        Dim totalPeformancePossible As Double = 0
        Dim totalPointsPossible As Double = 0
        Dim totalPointsEarned As Double = 0

        unassigned = newUnassigned
        ' Creating a participant is blocked while the master list is locked, but assigning to an
        ' existing participant is still offered.
        btnCreate.Enabled = Not _resultsManager._Course.MasterList.IsLocked

        Dim gradeEntries As List(Of TTGradeEntry) = _resultsManager._Course.GradeEntriesByUnassignedDevice(unassigned.AssignedDeviceID)
        ' Entries from excluded sessions add nothing at all. Sessions are counted only when the
        ' entry has a score, but scores and possible points are summed either way.
        For Each gradeEntry As TTGradeEntry In gradeEntries
            If gradeEntry.Parent.IsExcluded = False Then
                If gradeEntry.HasScore Then
                    countIncludedSessions += 1
                End If
                ' Scores from Roster sessions go to the performance totals and all other session
                ' types go to the participation totals. Every included entry also adds its
                ' separate participation points.
                If gradeEntry.Parent.SessionType = TTSessionType.Roster Then
                    totalPeformancePoints += gradeEntry.Score
                    totalPeformancePossible += gradeEntry.Parent.Points
                Else
                    totalParticipationPoints += gradeEntry.Score
                    totalParticipationPossible += gradeEntry.Parent.Points
                End If
                totalPointsEarned += gradeEntry.ParticipationPoints
                totalPointsPossible += gradeEntry.Parent.ParticipationPoints
            End If
        Next
        lblDeviceId.Text = DisplayString(My.Resources.Localization.DeviceIDX, unassigned.AssignedDeviceID)
        lblSessionCount.Text = DisplayString(My.Resources.Localization.XofX, countIncludedSessions, _resultsManager._Course.IncludedSessionCount)
        ' This label shows the participation-point totals, and the next shows the combined score
        ' totals of both session kinds.
        lblParticipationPoints.Text = DisplayString(My.Resources.Localization.XofX, totalPointsEarned.ToString(RM_POINT_DISPLAY), totalPointsPossible)
        lblPerformancePoints.Text = DisplayString(My.Resources.Localization.XofX, (totalParticipationPoints + totalPeformancePoints).ToString(RM_POINT_DISPLAY), totalParticipationPossible + totalPeformancePossible)
        lblTotalPoints.Text = DisplayString(My.Resources.Localization.XofX, (totalPeformancePoints + totalPointsEarned + totalParticipationPoints).ToString(RM_POINT_DISPLAY), totalPeformancePossible + totalPointsPossible + totalParticipationPossible)
        ' This guards against dividing by zero when nothing is possible, which shows 0 instead.
        ' For example, earning 15 of 20 points gives 100 * 15 / 20 = 75.00.
        If totalPeformancePossible + totalPointsPossible + totalParticipationPossible <> 0 Then
            ratio = 100.0F * (totalPeformancePoints + totalPointsEarned + totalParticipationPoints) / (totalPeformancePossible + totalPointsPossible + totalParticipationPossible)
            lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber(ratio, 2))
        Else
            lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber(0, 2))
        End If

        ' The master list's participants are looked up by device ID here, and a non-Nothing result
        ' means someone already owns this device.
        If _resultsManager._Course.MasterList.Participants(unassigned.AssignedDeviceID) IsNot Nothing Then
            'Device is assigned
            Dim existingParticipantWithDevice As TTParticipant = _resultsManager._Course.MasterList.Participants(unassigned.AssignedDeviceID)
            lblAlreadyAssigned.Text = DisplayString(My.Resources.Localization.DeviceRegisteredToX, existingParticipantWithDevice.DisplayName)
            lblAlreadyAssigned.Visible = True
            btnCreate.Visible = False
            btnAssign.Visible = False
            cboAssignableParticipants.Visible = False
        Else
            lblAlreadyAssigned.Visible = False
            btnCreate.Visible = True
            btnAssign.Visible = True
            cboAssignableParticipants.Visible = True
            ShowAssignableParticipants(gradeEntries)
        End If

    End Sub

    Private Sub ShowAssignableParticipants(ByVal oGrades As List(Of TTGradeEntry))
        Dim oParticipant As TTParticipant
        Dim assignableParticipants As List(Of TTParticipant) = New List(Of TTParticipant)
        ' Start from every master list participant and drop those that cannot take this device.
        For Each oParticipant In _resultsManager._Course.MasterList.Participants
            assignableParticipants.Add(oParticipant)
        Next

        ' A participant is dropped when, in any session where this device has a grade, their own
        ' grade entry in that session already carries a device. iCount advances only when nothing
        ' is removed, because RemoveAt shifts the next participant into the current index.
        For Each oGrade As TTGradeEntry In oGrades
            Dim iCount As Integer = 0
            While (iCount < assignableParticipants.Count)
                Dim oPG As TTGradeEntry = oGrade.Parent.GradeEntry(assignableParticipants(iCount).ID)
                If oPG Is Nothing Then
                    iCount = iCount + 1
                Else
                    If oPG.AssignedDevice Is Nothing OrElse oPG.AssignedDevice = "" Then
                        iCount = iCount + 1
                    Else
                        assignableParticipants.RemoveAt(iCount)
                    End If
                End If
            End While
        Next

        Dim arParticipants As List(Of DictionaryEntry) = New List(Of DictionaryEntry)()
        ' The placeholder has a Nothing value, so UnassignedSorter keeps it at index 0. Selecting
        ' it gives btnAssign_Click a Nothing participant.
        arParticipants.Add(New DictionaryEntry(My.Resources.Localization.ChooseParticipant, Nothing))
        For Each oParticipant In assignableParticipants
            arParticipants.Add(New DictionaryEntry(oParticipant.DisplayName, oParticipant))
        Next
        arParticipants.Sort(New UnassignedSorter)
        cboAssignableParticipants.DataSource = arParticipants
        cboAssignableParticipants.DisplayMember = "Key"
        cboAssignableParticipants.ValueMember = "Value"
        ' Assign stays disabled until the user picks a real participant in the combo.
        btnAssign.Enabled = False
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' This needs a selected grid row. The unassigned rows run from oUnassigned.Index + 1 to
        ' oRemoved.Index - 1, and moving past the last one wraps to the first: with indexes 10 and
        ' 15, Next from row 14 selects row 11.
        Dim index As Integer = _resultsManager.oRMGrid.SelectedRows(0).Index
        Dim row As DataGridViewRow = Nothing
        If index = _resultsManager.oRemoved.Index - 1 Then
            row = _resultsManager.oRMGrid.Rows(_resultsManager.oUnassigned.Index + 1)
        Else
            row = _resultsManager.oRMGrid.Rows(index + 1)
        End If
        row.Selected = True
        _resultsManager.oRMGrid.CurrentCell = row.Cells(0)
        ' The row's Tag is passed on as the participant to show, which Option Strict Off converts
        ' implicitly.
        UpdateUnassignedDevice(row.Tag)
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        Dim index As Integer = _resultsManager.oRMGrid.SelectedRows(0).Index
        Dim row As DataGridViewRow = Nothing
        ' This mirrors btnNext_Click: Previous from the first unassigned row wraps to the last
        ' one, just above oRemoved.
        If index = _resultsManager.oUnassigned.Index + 1 Then
            row = _resultsManager.oRMGrid.Rows(_resultsManager.oRemoved.Index - 1)
        Else
            row = _resultsManager.oRMGrid.Rows(index - 1)
        End If
        row.Selected = True
        _resultsManager.oRMGrid.CurrentCell = row.Cells(0)
        UpdateUnassignedDevice(row.Tag)
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        ' A device ID the master list refuses stops here with a message, before any dialog is
        ' shown.
        If _resultsManager._Course.MasterList.CanAddParticipant(unassigned.AssignedDeviceID) = False Then ' let them know that it didn't work
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeviceIDRegistered, vbOKOnly, "", Nothing, "OK")
            Exit Sub
        End If
        Dim frm As New frmCreateParticipant(_resultsManager._Course.MasterList)
        frm.DeviceID = unassigned.AssignedDeviceID

        'Priority information is pulled from the most recently added grade (the one at the end of the list)
        Dim mostRecentTime As Date = Date.MinValue
        For Each gradeEntry As TTGradeEntry In _resultsManager._Course.GradeEntriesByUnassignedDevice(unassigned.AssignedDeviceID)
            ' Only non-manual sessions whose device supplied some name or user ID are considered.
            ' The strict date comparison keeps the newest DateCreated, and ties keep the earlier
            ' entry.
            If Not gradeEntry.Parent.IsManual AndAlso gradeEntry.Parent.DateCreated > mostRecentTime AndAlso Trim(gradeEntry.DeviceFirstName & gradeEntry.DeviceLastName & gradeEntry.DeviceUserId).Length > 0 Then
                mostRecentTime = gradeEntry.Parent.DateCreated
                frm.FirstName = gradeEntry.DeviceFirstName
                frm.LastName = gradeEntry.DeviceLastName
                frm.UserId = gradeEntry.DeviceUserId
                frm.Email = gradeEntry.DeviceEmail
            End If
        Next

        ' Canceling disposes the dialog and adds no participant. The participant is only created
        ' after OK.
        Dim result As DialogResult = frm.ShowDialog
        If result <> Windows.Forms.DialogResult.OK Then
            frm.Dispose()
            Exit Sub
        End If

        ' The fields are copied from the dialog before Dispose, and a fresh GUID becomes the
        ' participant's ID.
        Dim newParticipant As TTParticipant = _resultsManager._Course.MasterList.AddParticipant
        newParticipant.ID = ShowGUID(System.Guid.NewGuid)
        newParticipant.Userinfo = frm.UserId
        newParticipant.FirstName = frm.FirstName
        newParticipant.LastName = frm.LastName
        newParticipant.Email = frm.Email
        frm.Dispose()

        'Add participant and pass true to reorder the master list, pass the index equal to the new last.
        _resultsManager.AddParticipant(newParticipant, True, _resultsManager._Course.MasterList.Count - 1)
        ' The participant is added to the results manager first, so the lookup of its row in
        ' AssignDevice can find it.
        AssignDevice(newParticipant, unassigned)


        Me.Close()
    End Sub

    Private Sub AssignDevice(oPart As TTParticipant, oUnassigned As TTParticipant)
        ' Only a successful course assignment changes the grid. The participant row is refreshed,
        ' the unassigned device row is removed, and the participant's row is selected before the
        ' unassigned state is recomputed.
        If _resultsManager._Course.AssignDevice(oPart, oUnassigned.AssignedDeviceID) Then
            _resultsManager.UpdateParticipant(oPart)
            _resultsManager.RemoveParticipant(oUnassigned)
            _resultsManager.oRowLookup(oPart.ID).Selected = True
            _resultsManager.UpdateUnassignedState()
        End If
    End Sub

    Private Sub btnAssign_Click(sender As Object, e As EventArgs) Handles btnAssign.Click
        Dim oPart As TTParticipant = cboAssignableParticipants.SelectedValue
        ' The placeholder entry's value is Nothing, so nothing is assigned and the form stays
        ' open.
        If oPart Is Nothing Then Exit Sub
        AssignDevice(oPart, unassigned)

        Me.Close()
    End Sub

    Private Sub cboAssignableParticipants_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAssignableParticipants.SelectedIndexChanged
        ' Index 0 is the sorted placeholder, so only later indexes enable Assign.
        If cboAssignableParticipants.SelectedIndex > 0 Then
            btnAssign.Enabled = True
        Else
            btnAssign.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
    Private Class UnassignedSorter
        Implements Generic.IComparer(Of DictionaryEntry)

        ''' <summary>
        ''' Entries with a Nothing value sort before all others, and entries of the same kind
        ''' compare by their display keys with StrComp.
        ''' </summary>
        Public Function Compare(x As DictionaryEntry, y As DictionaryEntry) As Integer Implements IComparer(Of DictionaryEntry).Compare
            If x.Value Is Nothing AndAlso y.Value Is Nothing Then
                Return StrComp(x.Key, y.Key)
            ElseIf x.Value Is Nothing Then
                Return -1
            ElseIf y.Value Is Nothing Then
                Return 1
            Else
                Return StrComp(x.Key, y.Key)
            End If
        End Function
    End Class
End Class
End Namespace
