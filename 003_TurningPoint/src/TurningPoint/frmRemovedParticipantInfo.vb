' A dialog that shows a removed participant's name, user ID and point totals in a course, and lets
' the user delete or reinstate that participant. ShowParticipant must be called before anything
' else, because UpdateParticipant and both action buttons read the course and results manager it
' stores. Deleting moves each device-linked grade to an unassigned placeholder row in the results
' manager's grid. Reinstating copies the participant into a new master-list entry. Both actions
' close the form.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TTUI

Namespace TurningPoint
Friend Class frmRemovedParticipantInfo
    ''' <summary>
    ''' Holds the default form instance until ShowParticipant replaces it with the caller's results
    ''' manager.
    ''' </summary>
    Private _resultsManager As frmResultsManager2 = My.Forms.frmResultsManager2
    Private participant As TTParticipant
    Private course As TTCourse

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub ShowParticipant(ByVal newParticipant As TTParticipant, ByVal newCourse As TTCourse, ByVal resultsManager As frmResultsManager2)
        ' The course is stored before UpdateParticipant runs, because that method reads course to
        ' get the grade entries.
        course = newCourse
        _resultsManager = resultsManager
        UpdateParticipant(newParticipant)
    End Sub

    Public Sub UpdateParticipant(ByVal newParticipant As TTParticipant)
        participant = newParticipant

        lblFirstName.Text = DisplayString(My.Resources.Localization.FirstNameX, Me.participant.FirstName)
        lblLastName.Text = DisplayString(My.Resources.Localization.LastNameX, Me.participant.LastName)
        lblUserID.Text = DisplayString(My.Resources.Localization.UserIdX, Me.participant.Userinfo)

        Dim grades As List(Of TTGradeEntry)
        Dim grade As TTGradeEntry

        Dim sessionCount As Integer = 0
        Dim standardPoints As Double = 0
        Dim participationPoints As Double = 0
        Dim offlinePoints As Double = 0
        Dim offlinePossible As Double = 0
        Dim standardPossible As Double = 0
        Dim participationPossible As Double = 0

        'grade points
        grades = course.GradeEntries(Me.participant)
        ' Grades in excluded sessions are skipped entirely. For example, a standard grade of 3 of
        ' 5 plus an offline grade of 4 of 5 gives performance 7 of 10, and only the standard one
        ' raises sessionCount.
        For Each grade In grades
            If Not grade.Parent.IsExcluded Then
                ' Offline sessions add points, but they never count as attended sessions, even
                ' when they have a score.
                If grade.HasScore AndAlso grade.Parent.SessionType <> TTSessionType.offline Then sessionCount += 1

                If grade.Parent.SessionType = TTSessionType.offline Then
                    offlinePoints += grade.Score
                    offlinePossible += grade.Parent.Points
                Else
                    standardPoints += grade.Score
                    standardPossible += grade.Parent.Points
                End If

                ' Participation points are summed from every included session, whether it is
                ' offline or standard.
                participationPoints += grade.ParticipationPoints
                participationPossible += grade.Parent.ParticipationPoints
            End If

        Next

        ' The total possible combines all three buckets, so it matches the numerator used for the
        ' total points and the percentage.
        Dim possible As Double = offlinePossible + participationPossible + standardPossible
        lblSessionCount.Text = DisplayString(My.Resources.Localization.XofX, CStr(sessionCount), CStr(Me.course.IncludedSessionCount))

        lblParticipationPoints.Text = DisplayString(My.Resources.Localization.XofX, participationPoints.ToString(Common.RM_POINT_DISPLAY), CStr(participationPossible))

        lblPerformancePoints.Text = DisplayString(My.Resources.Localization.XofX, (offlinePoints + standardPoints).ToString(Common.RM_POINT_DISPLAY),
                                                  CStr(offlinePossible + standardPossible))

        lblTotalPoints.Text = DisplayString(My.Resources.Localization.XofX, (offlinePoints + participationPoints + standardPoints).ToString(Common.RM_POINT_DISPLAY),
                                            CStr(possible))

        ' When nothing is possible, the percentage shows 0 instead of dividing by zero. For
        ' example, 9 of 12 points gives 75.00.
        If possible <> 0 Then
            lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber(((offlinePoints + participationPoints + standardPoints) * 100.0 / possible), 2))
        Else
            lblTotalPercentage.Text = DisplayString(My.Resources.Localization.XPercent, FormatNumber(0, 2))
        End If

    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnDeleteParticipant_Click(sender As Object, e As EventArgs) Handles btnDeleteParticipant.Click
        DeleteParticipant(participant)
    End Sub

    Private Sub DeleteParticipant(ByVal oPart As TTParticipant)
        ' Only Cancel stops the deletion; any other dialog result goes ahead.
        If TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.DeleteRemovedWarning, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteParticipant, Nothing,
                          My.Resources.Localization._Delete) <> DialogResult.Cancel Then

            _resultsManager.RemoveParticipant(oPart)

            For Each grade As TTGradeEntry In _resultsManager._Course.GradeEntries(oPart)
                ' Only grades that carry an assigned device are moved to an unassigned
                ' placeholder; the rest are removed along with the participant.
                If Not String.IsNullOrEmpty(grade.AssignedDevice) Then
                    RemoveGradeEntry(grade)
                End If
            Next

            oPart.Remove()

            _resultsManager.RemoveParticipant(oPart)

            Me.Close()
        End If

    End Sub

    Private Function RemoveGradeEntry(ByVal GradeEntry As TTGradeEntry) As DataGridViewCell
        ' Unassigns the device in the grade's session, then looks for an unassigned participant
        ' that already holds that device ID. If none exists, it creates a placeholder row after
        ' all master and unassigned rows. It returns the grid cell in the currently selected
        ' column on that row, so at least one cell must be selected.
        Dim oGrade As TTGradeEntry = GradeEntry.Parent.UnassignDevice(GradeEntry)
        Dim oRow As DataGridViewRow
        Dim oPart As TTParticipant = _resultsManager._Course.Unassigned.Participants(oGrade.AssignedDevice)
        If oPart Is Nothing Then
            'create placeholder
            oPart = _resultsManager._Course.Unassigned.AddParticipant()
            oPart.AssignDeviceID(oGrade.AssignedDevice)
            oRow = _resultsManager.AddParticipant(oPart, False, _resultsManager._Course.MasterList.Count + _resultsManager._Course.Unassigned.Count)
        Else
            oRow = _resultsManager.oRowLookup(oPart.AssignedDeviceID)
        End If

        _resultsManager.UpdateParticipant(oPart)

        Return _resultsManager.oRMGrid(_resultsManager.oRMGrid.SelectedCells(0).ColumnIndex, oRow.Index)
    End Function

    Private Sub btnReinstate_Click(sender As Object, e As EventArgs) Handles btnReinstate.Click
        UnremoveParticipant(Me.participant)
        Me.Close()
    End Sub

    Private Sub UnremoveParticipant(ByVal oPart As TTParticipant)
        ' A fresh master-list participant receives the removed participant's info before the old
        ' entry is removed.
        Dim newPart As TTParticipant = _resultsManager._Course.MasterList.AddParticipant()

        oPart.CopyInfoTo(newPart, True)
        oPart.Remove()

        _resultsManager.RemoveParticipant(oPart)
        ' The new row goes at index Count - 1, the last master-list position, and is then selected
        ' by its new ID.
        _resultsManager.AddParticipant(newPart, True, _resultsManager._Course.MasterList.Count - 1)
        _resultsManager.oRowLookup(newPart.ID).Selected = True
    End Sub
End Class
End Namespace
