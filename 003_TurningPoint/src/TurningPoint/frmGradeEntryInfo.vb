Namespace TurningPoint
Friend Class frmGradeEntryInfo

    Private _resultsManager As frmResultsManager2 = frmResultsManager2
    Private grade As Turning.TTSessionLibrary.TTGradeEntry
    Private course As Lorvonia.Repository.TTCourse

    ''' <summary>
    ''' handles the keypresses on this form
    ''' </summary>
    ''' <remarks>This is to make it so that the page up and down keys on the keyboard trigger the "next" and "previous" buttons
    ''' This method determines if a key is pressed then enacts the buttons if permitted</remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' PageDown and PageUp only act while the matching button is enabled, so paging stays off
        ' whenever ShowGrade disabled it. The key is still passed to the base handler afterwards.
        If keyData = Keys.PageDown Then
            If btnNext.Enabled Then btnNext.PerformClick()
        ElseIf keyData = Keys.PageUp Then
            If btnPrevious.Enabled Then btnPrevious.PerformClick()
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)           ' execute the original function as default
    End Function

    Public Sub ShowGrade(ByVal newGrade As Turning.TTSessionLibrary.TTGradeEntry, _
                         ByVal newCourse As Lorvonia.Repository.TTCourse, _
                         ByVal resultsManager As frmResultsManager2)
        ' Course must be set before UpdateGradeEntry, which resolves the participant through
        ' course.FindParticipant.
        course = newCourse
        _resultsManager = resultsManager
        ' With a single participant in the master list there is nowhere to page to, so both paging
        ' buttons are disabled.
        If course.MasterList.Count = 1 Then
            btnPrevious.Enabled = False
            btnNext.Enabled = False
        End If
        UpdateGradeEntry(newGrade)
    End Sub

    Public Sub UpdateGradeEntry(ByVal newGrade As Turning.TTSessionLibrary.TTGradeEntry)
        grade = newGrade
        ' These limits of ±1,000,000 replace the ±250,000 set in the designer, every time an entry
        ' is loaded.
        txtParticipationPoints.MaxValue = 1000000
        txtParticipationPoints.MinValue = -1000000
        txtParticipationPoints.DecimalPlaces = 4
        txtPerformancePoints.MaxValue = 1000000
        txtPerformancePoints.MinValue = -1000000
        txtPerformancePoints.DecimalPlaces = 4
        Dim participant As Turning.TTSessionLibrary.TTParticipant = course.FindParticipant(grade.ParticipantID)
        lblFirstName.Text = participant.FirstName
        lblLastName.Text = participant.LastName
        lblUserId.Text = participant.Userinfo

        'Deduction Text
        ' Deduction = Participation penalty (participation percent cut)
        txtParticipationPoints.NullText = 0
        txtParticipationPoints.Text = grade.ParticipationPoints

        'TEXT
        ' Total Score section
        txtPerformancePoints.NullText = grade.CalculatedScore

        If grade.Parent.IsManual Then
            lblQuestionCount.Visible = False
            lblQuestionCountHeader.Visible = False
            ' A zero height collapses the question count row for manual sessions. The other branch
            ' restores it by copying row 1's height.
            tableGradeProperties.RowStyles(0).Height = 0
        Else
            lblQuestionCount.Visible = True
            lblQuestionCountHeader.Visible = True
            tableGradeProperties.RowStyles(0).Height = tableGradeProperties.RowStyles(1).Height
        End If
        lblQuestionCount.Text = Common.DisplayString(My.Resources.Localization.XofX, grade.ResponseCount, grade.Parent.QuestionCount)

        'show the member's assigned device id if it is present
        If String.IsNullOrEmpty(grade.AssignedDevice) Then
            lblDeviceId.Visible = False
            lblDeviceIdHeader.Visible = False
            If grade.Parent.IsManual Then
                txtPerformancePoints.NullText = "0"
            Else
                txtPerformancePoints.NullText = "-"
            End If
            btnRemoveEntryAssignment.Enabled = False
        Else
            lblDeviceId.Visible = True
            lblDeviceIdHeader.Visible = True
            lblDeviceId.Text = grade.AssignedDevice
            btnRemoveEntryAssignment.Enabled = True
        End If

        'Test for user licensing and basemark only students
        If grade.DoShowGrade Then
            lblUnlicensed.Visible = False
            tableGradeProperties.Visible = True
            ' Deduct Text
            ' Deduct = Deducted points (manually entered on the session page)
            ' If we can't show the point value then show it as a hyphen so that it doesn't show 0.

            If Not grade.HasScore Then
                If Not grade.Parent.IsManual Then
                    txtPerformancePoints.Text = "-"
                Else
                    txtPerformancePoints.Text = "0"
                End If
            Else
                txtPerformancePoints.Text = grade.Score
            End If

            ' The zero check avoids dividing by zero. For example, Total 45 of TotalPoints 60
            ' gives 75.
            If grade.Parent.TotalPoints <> 0 Then
                lblPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, (grade.Total * 100 / grade.Parent.TotalPoints).ToString(Common.PERCENTAGE_DISPLAY))
            Else
                lblPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, 0.ToString(Common.PERCENTAGE_DISPLAY))
            End If
        Else
            ' Places the alert where the hidden grade table sits, so it takes over that space.
            lblUnlicensed.Top = tableGradeProperties.Top
            lblUnlicensed.Visible = True
            tableGradeProperties.Visible = False
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        Dim currentRow As Integer = _resultsManager.oRMGrid.SelectedCells(0).RowIndex
        Dim nextRow As Integer = 0
        ' Paging runs only over the rows above oUnassigned.Index. Past the last of those rows, it
        ' wraps to row 0.
        If currentRow = _resultsManager.oUnassigned.Index - 1 Then
            nextRow = 0
        Else
            nextRow = currentRow + 1
        End If
        Dim targetCell As DataGridViewCell = _resultsManager.oRMGrid.Rows(nextRow).Cells(_resultsManager.oRMGrid.SelectedCells(0).ColumnIndex)
        ' The grid selection must move first. The ValueChanged handlers write to
        ' SelectedCells(0).OwningRow, so any of them raised while loading the entry must find the
        ' new row.
        _resultsManager.oRMGrid.CurrentCell = targetCell
        UpdateGradeEntry(targetCell.Tag)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
        Dim currentRow As Integer = _resultsManager.oRMGrid.SelectedCells(0).RowIndex
        Dim nextRow As Integer = 0
        ' For an Integer, Nothing equals 0. Row 0 therefore wraps to the last row before
        ' oUnassigned.Index.
        If currentRow = Nothing Then
            nextRow = _resultsManager.oUnassigned.Index - 1
        Else
            nextRow = currentRow - 1
        End If
        Dim targetCell As DataGridViewCell = _resultsManager.oRMGrid.Rows(nextRow).Cells(_resultsManager.oRMGrid.SelectedCells(0).ColumnIndex)
        _resultsManager.oRMGrid.CurrentCell = targetCell
        UpdateGradeEntry(targetCell.Tag)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtParticipationPoints_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtParticipationPoints.ValueChanged
        ' Update participation points
        grade.OverrideParticipationPoints(txtParticipationPoints.Value.GetValueOrDefault())

        Dim newParticipationPointValue As Double = txtParticipationPoints.Value.GetValueOrDefault()
        ' Entering the calculated value clears the override instead of storing an override equal
        ' to it. IsAltered follows the same rule.
        If newParticipationPointValue = grade.CalculatedParticipationPoints Then
            grade.UnsetOverrideParticipationPoints()
            txtParticipationPoints.IsAltered = False
        Else
            grade.OverrideParticipationPoints(newParticipationPointValue)
            txtParticipationPoints.IsAltered = True
        End If

        txtParticipationPoints.Refresh()

        ' The participation column is looked up by the session's RepositoryGUID. It is a separate
        ' lookup from the score column used for performance points.
        Dim attColIndex As Integer = _resultsManager.oColumnLookup_Att(grade.Parent.RepositoryGUID).Index      ' the index of the score column which was altered

        ' update the results manager data grid view column with the new score (total deduct + score)
        _resultsManager.oRMGrid.SelectedCells(0).OwningRow.Cells(attColIndex).Value = txtParticipationPoints.Text

        ' reschedule an update of the results manager labels
        _resultsManager.UpdateParticipantTotals(_resultsManager.oRMGrid.SelectedCells(0).OwningRow)

        If grade.Parent.TotalPoints <> 0 Then
            lblPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, (grade.Total * 100 / grade.Parent.TotalPoints).ToString(Common.PERCENTAGE_DISPLAY))
        Else
            lblPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, 0.ToString(Common.PERCENTAGE_DISPLAY))
        End If

    End Sub

    Private Sub txtPerformancePoints_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPerformancePoints.ValueChanged
        Dim newUserPointValue As Double = txtPerformancePoints.Value.GetValueOrDefault()
        ' Matching the calculated score removes the override, so later recalculation of the score
        ' applies again.
        If newUserPointValue = grade.CalculatedScore Then
            ' it is the same as the recorded (calculated) value, so remove the override
            grade.UnsetPointOverride()
            txtPerformancePoints.IsAltered = False
        Else
            ' there is a difference with the recorded value, so record the change
            grade.SetPointOverride(newUserPointValue)
            txtPerformancePoints.IsAltered = True
        End If

        Dim scoreColIndex As Integer = _resultsManager.oColumnLookup(grade.Parent.RepositoryGUID).Index      ' the index of the score column which was altered

        ' update the results manager data grid view column with the new score (total deduct + score)
        _resultsManager.oRMGrid.SelectedCells(0).OwningRow.Cells(scoreColIndex).Value = txtPerformancePoints.Text

        ' reschedule an update of the results manager labels
        _resultsManager.UpdateParticipantTotals(_resultsManager.oRMGrid.SelectedCells(0).OwningRow)

        If grade.Parent.TotalPoints <> 0 Then
            lblPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, (grade.Total * 100 / grade.Parent.TotalPoints).ToString(Common.PERCENTAGE_DISPLAY))
        Else
            lblPercentage.Text = Common.DisplayString(My.Resources.Localization.XPercent, 0.ToString(Common.PERCENTAGE_DISPLAY))
        End If
    End Sub

    Private Sub btnRemoveEntryAssignment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveEntryAssignment.Click
        ' A No answer leaves the entry untouched.
        If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.RemoveSessionPrompt, MsgBoxStyle.YesNo, "", Nothing, "OK") = Windows.Forms.DialogResult.No Then Return
        RemoveGradeEntry(grade)
        _resultsManager.UpdateParticipant(_resultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag)
        ' Reloads the same entry, so the device fields and the remove button reflect the
        ' unassignment.
        UpdateGradeEntry(grade)
    End Sub

    Private Function RemoveGradeEntry(ByVal GradeEntry As Turning.TTSessionLibrary.TTGradeEntry) As DataGridViewCell
        Dim oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry = GradeEntry.Parent.UnassignDevice(GradeEntry)
        Dim newParticipantRow As DataGridViewRow
        ' Unassigned participants are looked up by device ID. A missing one means no unassigned
        ' participant holds this device yet.
        Dim participant As Turning.TTSessionLibrary.TTParticipant = _resultsManager._Course.Unassigned.Participants(oGradeEntry.AssignedDevice)
        If participant Is Nothing Then ' the unassigned grade manager does not yet contain this device id
            ' The new unassigned participant gets the device and its own grid row, positioned
            ' after all master and unassigned rows.
            participant = _resultsManager._Course.Unassigned.AddParticipant
            participant.AssignDeviceID(oGradeEntry.AssignedDevice)
            newParticipantRow = _resultsManager.AddParticipant(participant, False, _resultsManager._Course.MasterList.Count + _resultsManager._Course.Unassigned.Count)
        Else
            newParticipantRow = _resultsManager.oRowLookup(participant.AssignedDeviceID)
        End If

        _resultsManager.UpdateParticipant(participant)
        ' Returns the cell in the currently selected column of the unassigned participant's row.
        Return _resultsManager.oRMGrid.Item(_resultsManager.oRMGrid.SelectedCells(0).ColumnIndex, newParticipantRow.Index)

    End Function

End Class
End Namespace
