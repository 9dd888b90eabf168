' Shows and edits the settings of one session in a course, and keeps that session's column
' selected in the results manager's grid. ShowSession is the entry point: it stores the course and
' results manager, selects the session's grid column, and then fills the controls through
' UpdateSession. The Next/Previous buttons and the PageDown/PageUp keys step through the course's
' sessions with wraparound, and each step reloads the form from the chosen column's Tag. Edits to
' points, participation settings and exclusion are written to the session held in the gradeColumn
' field, and the results manager then redraws that session. The merge and device-ID actions
' rewrite stored session data and then rebuild the course view. ShowSession must run before any
' handler, because course and gradeColumn are only set there or by later navigation.
Imports System.IO
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TurningPoint.Common

Namespace TurningPoint
Friend Class frmSessionInfo
    ''' <summary>
    ''' Starts as the default form instance, and ShowSession replaces it with the caller's results
    ''' manager.
    ''' </summary>
    Private _resultsManager As frmResultsManager2 = My.Forms.frmResultsManager2
    ''' <summary>
    ''' Despite its name, this holds the session metadata currently shown, and every edit handler
    ''' writes to it.
    ''' </summary>
    Private gradeColumn As TTSessionMetaData
    ''' <summary>
    ''' Provides the session order and count that navigation and removal use.
    ''' </summary>
    Private course As TTCourse

    ''' <summary>
    ''' PageDown (Keys.Next) and PageUp (Keys.Prior) act as Next and Previous only while those
    ''' buttons are enabled, and the key is still passed to the base class afterwards.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If (keyData = Keys.Next) Then
            If btnNext.Enabled Then btnNext.PerformClick()
        ElseIf (keyData = Keys.Prior) Then
            If btnPrevious.Enabled Then btnPrevious.PerformClick()
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Public Sub ShowSession(ByVal newSession As TTSessionMetaData, ByVal newCourse As TTCourse, ByVal resultsManager As frmResultsManager2)
        course = newCourse
        _resultsManager = resultsManager
        ' The session's RepositoryGUID must be present in oColumnLookup, or there is no column to
        ' select.
        Dim gradeColumn1 As DataGridViewColumn = _resultsManager.oColumnLookup(newSession.RepositoryGUID)
        gradeColumn1.Selected = True
        ' Moves the current cell to this column in the first displayed row, so the grid shows the
        ' session being edited.
        _resultsManager.oRMGrid.CurrentCell = _resultsManager.oRMGrid.FirstDisplayedCell.OwningRow.Cells(gradeColumn1.Index)

        ' Navigation is disabled only when the course holds exactly one session.
        If course.SessionCount = 1 Then
            ' The buttons are only ever disabled here, never re-enabled.
            btnPrevious.Enabled = False
            btnNext.Enabled = False
        End If
        UpdateSession(newSession)
    End Sub

    ''' <summary>
    ''' Makes newSession the target of all later edits and loads its values into the controls.
    ''' </summary>
    Public Sub UpdateSession(ByVal newSession As TTSessionMetaData)
        gradeColumn = newSession

        lblName.Text = newSession.Name
        chkExclude.Checked = newSession.IsExcluded
        ' NullText shows a fallback when a field is empty: the session's PerformancePoints for max
        ' points, and the course defaults for participation points and threshold.
        txtMaxPoints.NullText = newSession.PerformancePoints
        txtMaxPoints.Text = newSession.Points
        txtParticipationPoints.NullText = course.DefParticipationPoints.ToString(RM_POINT_DISPLAY)
        txtParticipationPoints.Text = newSession.ParticipationPoints
        ' Thresholds are stored as fractions and shown as percentages, so 0.75 appears as 75.
        txtSessionThreshold.NullText = course.DefParticipationThreshold * 100
        txtSessionThreshold.Text = newSession.ParticipationThreshold * 100

        ' The average is formatted with PERCENTAGE_DISPLAY, parsed back to a Double and multiplied
        ' by 100 for the label.
        lblAverageScore.Text = DisplayString(My.Resources.Localization.AverageScoreX, CStr(CDbl(newSession.AverageScore.ToString(PERCENTAGE_DISPLAY)) * 100))

        ' Manual sessions have no questions, responders or devices, so they offer removal instead
        ' of the device and merge tools.
        If newSession.SessionType = TTSessionType.Manual Then
            btnRemoveSession.Visible = True
            lblQuestions.Visible = False
            lblResponders.Visible = False
            btnSaveDeviceIds.Visible = False
            btnMerge.Visible = False
        Else
            lblQuestions.Text = DisplayString(My.Resources.Localization.QuestionsX, newSession.QuestionCount)
            lblResponders.Text = DisplayString(My.Resources.Localization.RespondersX, newSession.ResponderCount)
            btnRemoveSession.Visible = False
            lblQuestions.Visible = True
            lblResponders.Visible = True
            btnSaveDeviceIds.Visible = True
            btnMerge.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Moves to the next session and wraps around: with 4 sessions and the current one at index 3,
    ''' 3+1=4 is at least 4, so index becomes 0.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        Dim gradeColumn2 As DataGridViewColumn = Nothing
        Dim index = course.SessionIndex(gradeColumn) + 1
        If index >= course.SessionCount Then
            index = 0
        End If
        gradeColumn2 = _resultsManager.oColumnLookup(course.Session(index).RepositoryGUID)
        gradeColumn2.Selected = True
        _resultsManager.oRMGrid.CurrentCell = _resultsManager.oRMGrid.FirstDisplayedCell.OwningRow.Cells(gradeColumn2.Index)
        ' The selected column's Tag is passed as the new session, so the form and the grid stay on
        ' the same session.
        UpdateSession(gradeColumn2.Tag)
    End Sub

    ''' <summary>
    ''' Moves to the previous session and wraps around: from index 0, -1 becomes SessionCount-1,
    ''' which is 3 when there are 4 sessions.
    ''' </summary>
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        Dim gradeColumn2 As DataGridViewColumn = Nothing
        Dim index = course.SessionIndex(gradeColumn) - 1
        If index < 0 Then
            index = course.SessionCount - 1
        End If
        gradeColumn2 = _resultsManager.oColumnLookup(course.Session(index).RepositoryGUID)
        gradeColumn2.Selected = True
        _resultsManager.oRMGrid.CurrentCell = _resultsManager.oRMGrid.FirstDisplayedCell.OwningRow.Cells(gradeColumn2.Index)
        UpdateSession(gradeColumn2.Tag)


    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Acts only when the entered value differs from the stored Points.
    ''' </summary>
    Private Sub txtMaxPoints_ValueChanged(sender As Object, e As EventArgs) Handles txtMaxPoints.ValueChanged
        Dim val = txtMaxPoints.Value
        If val <> gradeColumn.Points Then
            ' Entering exactly the PerformancePoints removes the override; any other value becomes
            ' the override, and an empty box counts as 0.
            If txtMaxPoints.Value = gradeColumn.PerformancePoints Then
                gradeColumn.UnsetMaxPoints()
            Else
                gradeColumn.OverrideMaxPoints(txtMaxPoints.Value.GetValueOrDefault())
            End If
            ' The course info is marked through DirtyTotalUploads before the grid redraws the
            ' session.
            _resultsManager._Course.Info.DirtyTotalUploads()
            _resultsManager.UpdateSession(gradeColumn, True)
        End If
    End Sub

    Private Sub txtParticipationPoints_ValueChanged(sender As Object, e As EventArgs) Handles txtParticipationPoints.ValueChanged
        ' There is no change check here, and an empty box stores 0.
        gradeColumn.ParticipationPoints = txtParticipationPoints.Value.GetValueOrDefault()
        _resultsManager.UpdateSession(gradeColumn, True)
    End Sub

    Private Sub txtSessionThreshold_ValueChanged(sender As Object, e As EventArgs) Handles txtSessionThreshold.ValueChanged
        ' Converts the percentage back to a fraction, so entering 75 stores 0.75.
        gradeColumn.ParticipationThreshold = txtSessionThreshold.Value.GetValueOrDefault() / 100
        _resultsManager.UpdateSession(gradeColumn, True)
    End Sub

    Private Sub btnSaveDeviceIds_Click(sender As Object, e As EventArgs) Handles btnSaveDeviceIds.Click
        Dim selectedSession As TTSessionMetaData
        Dim deviceIdsOn = False

        If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.UpdatePListFromSessionConfirm, MsgBoxStyle.YesNo, "", Nothing, "OK") = DialogResult.Yes Then
            selectedSession = gradeColumn
            ' Read before ShowCourse rebuilds the grid, so the selection can be restored
            ' afterwards with the same column name prefix.
            deviceIdsOn = _resultsManager.oRMGrid.SelectedColumns(0).Name.StartsWith("sa")
            ' A result of 0 from MakeAssignmentsPermanent is treated as failure.
            If _resultsManager._Course.MakeAssignmentsPermanent(selectedSession) = 0 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.UnableToAssignDevices, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Else
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeviceAssignmentSuccess, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                _resultsManager.ShowCourse(_resultsManager._Course, Nothing)
                _resultsManager.SelectSession(selectedSession.RepositoryGUID, deviceIdsOn)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Pumps pending window messages so the form keeps repainting while the merge reports progress.
    ''' </summary>
    Private Sub MergeProgressHandler()
        Application.DoEvents()
    End Sub

    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click
        Dim selectedSession As TTSessionInfo = _resultsManager._Course.Info.Session(gradeColumn.RepositoryGUID)
        Dim theSession As TTSession = Nothing
        ' The session file is loaded only when the session info, its session object and the file
        ' on disk all exist.
        If selectedSession IsNot Nothing AndAlso selectedSession.Session IsNot Nothing AndAlso IO.File.Exists(selectedSession.Session.FileName) Then
            theSession = TurningFileIO.LoadSessionFile(selectedSession.Session.FileName, Repository.WorkingSessionPath, gradeColumn)
        End If
        If theSession Is Nothing Then
            'this should already be taken care of on a higher level, but just in case:
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.SessionDNEAlertMessage2, MsgBoxStyle.OkOnly, My.Resources.Localization.SessionDNEAlertTitle, Me.ParentForm, "OK")
            Return
        End If

        'update the session as a participant
        _resultsManager._Course.UpdateSessionFromMetadata(selectedSession.Metadata, theSession)
        'update the session as a report (for grades info)
        _resultsManager._Course.UpdateSessionFromMetadata(selectedSession.Metadata, selectedSession.Session)

        ' Each suggestion is a group of participants that could be one person, and an empty list
        ' ends the merge with a warning.
        Dim mergeSuggestions As List(Of List(Of TTParticipant)) = theSession.CreateMergingSuggestions(_resultsManager._Course.MasterList)
        If mergeSuggestions.Count = 0 Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoMatchesWarning, MsgBoxStyle.OkOnly, My.Resources.Localization.NoMatches, Nothing, "OK")
            Return
        End If
        Using merger As New frmMergeResponders(mergeSuggestions)
        If merger.ShowDialog() <> DialogResult.Cancel Then
            Dim unassignedDevIDs As New List(Of String)
            Dim progress As TTUI.frmProgress = TTUI.frmProgress.GetForm
            Dim id As Integer = progress.StartProgress(My.Resources.Localization.Merging, True, False, False)
            AddHandler theSession.MergeProgress, AddressOf MergeProgressHandler
            ' The first participant in each group is kept, and the device IDs of the others are
            ' collected for cleanup later, so a group of 3 adds 2 IDs.
            For Each mergeGroup In merger.MergeList
                For i = 1 To mergeGroup.Count - 1
                    'remove all but one
                    unassignedDevIDs.Add(mergeGroup(i).AssignedDeviceID)
                Next
            Next
            theSession.MergeParticipantLists(merger.MergeList)
            '-----------------------------------------------------------
            'The session may have moved since it had become dirty.
            '-----------------------------------------------------------
            If Not TurningFileIO.SilentSaveSessionFile(theSession, theSession.MetaData, theSession.FileName, False) Then
                TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.SessionSaveErrorAlertMessage, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, My.Resources.Localization.SessionSaveErrorAlertTitle, Me.ParentForm, "OK")

                RemoveHandler theSession.MergeProgress, AddressOf MergeProgressHandler
                progress.StopProgress(id)
                Return
            End If
            Application.DoEvents()
            ' After the save, the repository, the session info, the course and the metadata are
            ' brought back in line with the merged session in this order, with message pumping
            ' between steps.
            Repository.UpdateSession(theSession, _resultsManager._Course)   'This puts the session in the repository
            Application.DoEvents()
            selectedSession.Update(theSession.MetaData, False)
            selectedSession.ClearSession()
            _resultsManager._Course.Refresh(True)
            Application.DoEvents()
            _resultsManager._Course.Info.Session(theSession.MetaData.RepositoryGUID).Metadata.Update(theSession)
            _resultsManager._Course.UpdateSessionFromMetadata(theSession.MetaData, _resultsManager._Course.Info.Session(theSession.MetaData.RepositoryGUID).Session)
            Application.DoEvents()
            For Each mergeGroup In merger.MergeList
                ' Each kept participant is looked up again by ID in the course master list before
                ' its row and totals are redrawn.
                Dim aParticipant As TTParticipant = _resultsManager._Course.MasterList.FindParticipantByID(mergeGroup(0).ID)
                _resultsManager.UpdateParticipant(aParticipant)
                _resultsManager.UpdateParticipantTotals(aParticipant)
                Application.DoEvents()
            Next
            For Each devID In unassignedDevIDs
                Dim aParticipant As TTParticipant = _resultsManager._Course.Unassigned.Participants(devID)
                ' A merged-away device is removed only if it has no grade entries left; otherwise
                ' its row is just redrawn.
                If _resultsManager._Course.GradeEntriesByUnassignedDevice(aParticipant.AssignedDeviceID).Count < 1 Then
                    _resultsManager.RemoveParticipant(aParticipant)
                    aParticipant.Remove()
                    _resultsManager.UpdateUnassignedState()
                Else
                    _resultsManager.UpdateParticipant(aParticipant)
                End If
                Application.DoEvents()
            Next

            _resultsManager._Course.UpdateInfo()
            _resultsManager.Refresh()

            RemoveHandler theSession.MergeProgress, AddressOf MergeProgressHandler
            progress.StopProgress(id)
        End If
        End Using
    End Sub

    Private Sub chkExclude_CheckedChanged(sender As Object, e As EventArgs) Handles chkExclude.CheckedChanged
        ' The equality check means loading a session in UpdateSession writes nothing back.
        If chkExclude.Checked <> gradeColumn.IsExcluded Then
            gradeColumn.IsExcluded = chkExclude.Checked
            _resultsManager._Course.Info.DirtyTotalUploads()
            _resultsManager.UpdateSession(gradeColumn, True)
        End If
    End Sub

    Private Sub btnRemoveSession_Click(sender As Object, e As EventArgs) Handles btnRemoveSession.Click
        If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeleteManualConfirm, MsgBoxStyle.YesNo, "", Nothing, "OK") = DialogResult.Yes Then
            ' The session is removed only if it is found in the course info.
            Dim sessionToRemove As TTSessionInfo = _resultsManager._Course.Info.Session(gradeColumn.RepositoryGUID)
            If sessionToRemove IsNot Nothing Then
                ' The index is captured before removal, so the session that moves into that slot,
                ' or the new last one, is shown next.
                Dim index As Integer = course.SessionIndex(gradeColumn)
                _resultsManager._Course.Info.RemoveSession(sessionToRemove)
                _resultsManager.ShowCourse(_resultsManager._Course, Nothing)
                Dim gradeColumn2 As DataGridViewColumn = Nothing
                ' Clamps the index after removal: removing index 2 of 3 sessions leaves 2
                ' sessions, so the index becomes 1.
                If index >= course.SessionCount Then
                    index = course.SessionCount - 1
                End If
                ' With no sessions left there is nothing to show, so the form closes.
                If course.SessionCount = 0 Then
                    Me.Close()
                    Return
                End If
                gradeColumn2 = _resultsManager.oColumnLookup(course.Session(index).RepositoryGUID)
                ' Full-column selection mode is set before the column's Selected property is set.
                _resultsManager.oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                gradeColumn2.Selected = True
                _resultsManager.oRMGrid.CurrentCell = _resultsManager.oRMGrid.FirstDisplayedCell.OwningRow.Cells(gradeColumn2.Index)
                UpdateSession(gradeColumn2.Tag)
            End If
        End If
    End Sub

End Class
End Namespace
