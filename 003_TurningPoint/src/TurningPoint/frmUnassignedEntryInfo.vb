' Shows one cell of the results manager's grid for a row of responses from an unassigned device,
' and lets the user give that device's responses to a real participant. ShowGrade stores the
' course and the results manager, then UpdateGradeEntry fills the labels and the participant combo
' through ShowAssignableParticipants. The Next and Previous buttons move the grid's current cell
' in the same column and reload the form. The grid's SelectedCells(0) is read again and again, so
' the grid selection must stay on the cell being shown. btnAssign either merges devices in a
' reloaded session file or moves the grade entry directly, then saves the session, updates the
' grid and closes, leaving showCell for later reads.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace TurningPoint
Friend Class frmUnassignedEntryInfo

    ''' <summary>
    ''' Starts as the default form instance; ShowGrade replaces it with the manager passed in.
    ''' </summary>
    Dim _resultsManager As frmResultsManager2 = My.Forms.frmResultsManager2
    ''' <summary>
    ''' The entry for the shown cell; Nothing means that session has no entry for this row's device.
    ''' </summary>
    Dim grade As TTGradeEntry
    Dim course As TTCourse


    ''' <summary>
    ''' Puts entries with a Nothing value first and orders the rest by key text, so a ("Choose",
    ''' Nothing) entry comes before ("Ann", participant).
    ''' </summary>
    Private Class UnassignedSorter
        Implements System.Collections.Generic.IComparer(Of System.Collections.DictionaryEntry)
        Function Compare(ByVal x As System.Collections.DictionaryEntry, ByVal y As System.Collections.DictionaryEntry) As Integer Implements System.Collections.Generic.IComparer(Of System.Collections.DictionaryEntry).Compare
            If (x.Value Is Nothing) AndAlso (y.Value Is Nothing) Then
                Return StrComp(CStr(x.Key), CStr(y.Key))
            ElseIf (x.Value Is Nothing) Then
                Return -1
            ElseIf (y.Value Is Nothing) Then
                Return 1
            Else
                Return StrComp(CStr(x.Key), CStr(y.Key))
            End If
        End Function
    End Class

    ''' <summary>
    ''' PageDown (Keys.Next) and PageUp (Keys.Prior) click the navigation buttons only when they are
    ''' enabled; the base call still runs, so every key keeps its normal handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Next Then
            If btnNext.Enabled Then btnNext.PerformClick()
        ElseIf keyData = Keys.Prior Then
            If btnPrevious.Enabled Then btnPrevious.PerformClick()
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Cleared by each ShowGrade and set at the end of btnAssign_Click; it stays Nothing if
    ''' assigning returns early or the form is closed another way.
    ''' </summary>
    Friend showCell As DataGridViewCell = Nothing
    Public Sub ShowGrade(ByVal newGrade As TTGradeEntry, ByVal newCourse As TTCourse, ByVal resultsManager As frmResultsManager2)
        showCell = Nothing
        Me.course = newCourse
        _resultsManager = resultsManager
        ' With only one participant in the master list there is nowhere to move, so both
        ' navigation buttons are turned off.
        If course.MasterList.Count = 1 Then
            btnPrevious.Enabled = False
            btnNext.Enabled = False
        End If
        UpdateGradeEntry(newGrade)
    End Sub

    ''' <summary>
    ''' A non-null entry shows the assign controls. A null entry instead shows a warning built from
    ''' the selected row's participant and the selected column's session metadata, naming who used
    ''' that device in the session, if anyone.
    ''' </summary>
    Protected Sub UpdateGradeEntry(ByVal newGrade As TTGradeEntry)
        grade = newGrade
        If Not grade Is Nothing Then
            btnAssign.Visible = True
            cboAssignableParticipants.Visible = True
            lblDeviceID.Text = DisplayString(My.Resources.Localization.DeviceIDX, newGrade.AssignedDevice)

            ShowAssignableParticipants(newGrade)

            lblWarning.Visible = False
        Else
            btnAssign.Visible = False
            cboAssignableParticipants.Visible = False
            lblWarning.Visible = True

            ' Reads the grid selection, so the cell being shown must already be selected.
            Dim participant As TTParticipant = DirectCast(_resultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant)
            lblDeviceID.Text = DisplayString(My.Resources.Localization.DeviceIDX, participant.AssignedDeviceID)
            Dim ge As TTGradeEntry = CType(_resultsManager.oRMGrid.SelectedCells(0).OwningColumn.Tag, TTSessionMetaData).FindGradeEntryByDeviceID(participant.AssignedDeviceID)

            If Not ge Is Nothing Then
                lblWarning.Text = DisplayString(My.Resources.Localization.DeviceWasUsedByX, course.FindParticipant(ge.ParticipantID).DisplayName)
            Else
                lblWarning.Text = My.Resources.Localization.DeviceWasNotUsedInSession
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is always the placeholder with a Nothing value. Next comes the device's owner from
    ''' the master list, if one exists, labelled as owner. Then come the participants of the other
    ''' grid rows. A name wrapped with an asterisk marks someone who already has a device-bearing
    ''' entry in this session; choosing them leads to the merge path in btnAssign_Click.
    ''' </summary>
    Private Sub ShowAssignableParticipants(ByVal oGE As TTGradeEntry)
        Dim lstOptions As New Generic.List(Of DictionaryEntry)
        lstOptions.Add(New DictionaryEntry(My.Resources.Localization.ChooseParticipant, Nothing))
        Dim gradeEntryOwner As TTParticipant = _resultsManager._Course.MasterList.Participants(oGE.AssignedDevice)
        Dim ge As TTGradeEntry
        If gradeEntryOwner IsNot Nothing Then
            ge = oGE.Parent.GradeEntry(gradeEntryOwner.ID)
            If ge IsNot Nothing AndAlso Not String.IsNullOrEmpty(ge.AssignedDevice) Then
                lstOptions.Add(New DictionaryEntry(DisplayString(My.Resources.Localization.NameAsteriskText, DisplayString(My.Resources.Localization.OwnerText, gradeEntryOwner.DisplayName)), gradeEntryOwner))
            Else
                lstOptions.Add(New DictionaryEntry(DisplayString(My.Resources.Localization.OwnerText, gradeEntryOwner.DisplayName), gradeEntryOwner))
            End If
        End If
        For Each row As DataGridViewRow In _resultsManager.oRMGrid.Rows
            Dim participant As TTParticipant = DirectCast(row.Tag, TTParticipant)
            ' Rows whose participant is itself an unassigned device or is in the removed list are
            ' dropped by setting the participant to Nothing.
            If participant IsNot Nothing AndAlso
                (_resultsManager._Course.Unassigned.Participants(participant.AssignedDeviceID) IsNot Nothing _
                Or _resultsManager._Course.RemovedList.FindParticipantByID(participant.ID) IsNot Nothing) Then
                participant = Nothing
            End If
            ' Skips the owner so it is not listed twice.
            If participant IsNot Nothing AndAlso participant IsNot gradeEntryOwner Then
                ge = oGE.Parent.GradeEntry(participant.ID)
                If ge IsNot Nothing AndAlso Not String.IsNullOrEmpty(ge.AssignedDevice) Then
                    lstOptions.Add(New DictionaryEntry(DisplayString(My.Resources.Localization.NameAsteriskText, participant.DisplayName), participant))
                Else
                    lstOptions.Add(New DictionaryEntry(participant.DisplayName, participant))
                End If
            End If
        Next

        ' Only the placeholder means there is no one to choose.
        If lstOptions.Count = 1 Then
            cboAssignableParticipants.Enabled = False
        Else
            cboAssignableParticipants.Enabled = True
        End If

        cboAssignableParticipants.DataSource = lstOptions
        cboAssignableParticipants.DisplayMember = "Key"
        cboAssignableParticipants.ValueMember = "Value"

        ' Assign stays off until SelectedIndexChanged reports a real choice.
        btnAssign.Enabled = False
    End Sub

    ''' <summary>
    ''' Moves down one row in the same column. From the row just above the removed marker it jumps
    ''' past the unassigned marker. For example, with oRemoved.Index 10 and oUnassigned.Index 14,
    ''' row 9 goes to row 15.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim nextRowIndex = _resultsManager.oRMGrid.SelectedCells(0).RowIndex
        Dim newRowIndex As Integer = 0

        If nextRowIndex = _resultsManager.oRemoved.Index - 1 Then
            newRowIndex = _resultsManager.oUnassigned.Index + 1
        Else
            newRowIndex = nextRowIndex + 1
        End If

        Dim oCell As DataGridViewCell = _resultsManager.oRMGrid.Rows.Item(newRowIndex).Cells.Item(_resultsManager.oRMGrid.SelectedCells(0).ColumnIndex) 'DataGridViewCell

        ' Setting CurrentCell moves the selection, so later reads of SelectedCells(0) refer to the
        ' new cell.
        _resultsManager.oRMGrid.CurrentCell = oCell
        UpdateGradeEntry(DirectCast(oCell.Tag, TTGradeEntry))
    End Sub

    ''' <summary>
    ''' Mirrors btnNext_Click: from the row just below the unassigned marker it jumps back to the
    ''' row above the removed marker, so row 15 goes to row 9 in the example above.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Dim PreviousRowIndex = _resultsManager.oRMGrid.SelectedCells(0).RowIndex
        Dim newRowIndex As Integer = 0

        If PreviousRowIndex = _resultsManager.oUnassigned.Index + 1 Then
            newRowIndex = _resultsManager.oRemoved.Index - 1
        Else
            newRowIndex = PreviousRowIndex - 1
        End If

        Dim oCell As DataGridViewCell = _resultsManager.oRMGrid.Rows.Item(newRowIndex).Cells.Item(_resultsManager.oRMGrid.SelectedCells(0).ColumnIndex) 'DataGridViewCell

        _resultsManager.oRMGrid.CurrentCell = oCell
        UpdateGradeEntry(DirectCast(oCell.Tag, TTGradeEntry))
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboAssignableParticipants_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAssignableParticipants.SelectedIndexChanged
        ' Index 0 is the placeholder, so only higher indexes allow assigning.
        If cboAssignableParticipants.SelectedIndex > 0 Then
            btnAssign.Enabled = True
        Else
            btnAssign.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moves this device's responses in the entry's session to the chosen participant. If that
    ''' participant already has a device in the session, the devices are merged after the user
    ''' confirms. Otherwise the entry is reassigned directly. Any failed load, version check or save
    ''' returns before the grid changes.
    ''' </summary>
    Private Sub btnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssign.Click
        Dim newParticipant As TTParticipant = DirectCast(cboAssignableParticipants.SelectedValue, TTParticipant)

        If newParticipant Is Nothing Then Return

        Dim gradeEntry As TTGradeEntry = grade.Parent.GradeEntry(newParticipant.ID)

        If gradeEntry Is Nothing Then Return
        Dim rowParticipant As DataGridViewRow

        Dim newColumn As DataGridViewColumn

        Dim existingCell As DataGridViewCell

        ' The target already answered with its own device, so its data and this device's data must
        ' be merged.
        If Not String.IsNullOrEmpty(gradeEntry.AssignedDevice) Then

            If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.MergeDataPromptMessage, MsgBoxStyle.OkCancel,
                          My.Resources.Localization.MergeDataPromptTitle, Me.ParentForm, My.Resources.Localization.Accept) <> DialogResult.OK Then
                Return
            End If

            ' Reloads the session from its file into the working session path, based on the
            ' entry's parent.
            Dim ssInfo As TTSessionInfo = _resultsManager._Course.Info.Session(gradeEntry.Parent.RepositoryGUID)
            Dim newSession As TTSession = Nothing
            If ssInfo IsNot Nothing AndAlso ssInfo.Session IsNot Nothing Then
                newSession = TurningFileIO.LoadSessionFile(ssInfo.Session.FileName, Repository.WorkingSessionPath, gradeEntry.Parent)
            End If


            If newSession Is Nothing Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.SessionDNEAlertMessage, MsgBoxStyle.OkOnly,
                               My.Resources.Localization.SessionDNEAlertTitle, Me.ParentForm, "OK")
                Return
            End If

            ' The same metadata is applied to both the freshly loaded copy and the cached session.
            _resultsManager._Course.UpdateSessionFromMetadata(ssInfo.Metadata, newSession)

            _resultsManager._Course.UpdateSessionFromMetadata(ssInfo.Metadata, ssInfo.Session)


            ''**********************************************************
            Dim participant As TTParticipant = DirectCast(_resultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant)
            ' Finds both participants in the loaded session: the chosen target, and the unassigned
            ' row's device.
            Dim originalParticipant As TTParticipant = newSession.ParticipantList.FindParticipantByID(newParticipant.ID)
            Dim newParticipantOnSession As TTParticipant = newSession.Participants(participant.AssignedDeviceID)

            ' In versioned sessions the two responders must share a version code before their data
            ' can be merged.
            If newSession.HasVersions AndAlso Not newParticipantOnSession.Responder.Version.Code = originalParticipant.Responder.Version.Code Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.VersionMismatchAlertMessage, MsgBoxStyle.OkOnly,
                               My.Resources.Localization.VersionMismatchAlertTitle, Me.ParentForm, "OK")
                Return
            End If

            newSession.MergeAssignedDevices(originalParticipant.AssignedDeviceID, newParticipantOnSession.AssignedDeviceID)

            ' A failed save returns here, before any course or grid state is touched.
            If Not TurningFileIO.SilentSaveSessionFile(newSession, newSession.MetaData, newSession.FileName, False) Then
                TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.SessionSaveErrorAlertMessage, My.Application.Info.ProductName), MsgBoxStyle.OkOnly,
                               My.Resources.Localization.SessionSaveErrorAlertTitle, Me.ParentForm, "OK")
                Return
            End If


            ' The column index is kept before the course refresh so the same column can be
            ' reselected afterwards.
            Dim columnIndex As Integer = _resultsManager.oRMGrid.SelectedCells(0).OwningColumn.Index

            ' Metadata is copied from the saved session and the cached session is cleared, so
            ' later use loads the saved file.
            ssInfo.Update(newSession.MetaData, False)
            ssInfo.ClearSession()


            _resultsManager._Course.Refresh(True)

            ' The unassigned row is removed once its device has no grade entries left; otherwise
            ' it is redrawn.
            If _resultsManager._Course.GradeEntriesByUnassignedDevice(participant.AssignedDeviceID).Count < 1 Then
                _resultsManager.RemoveParticipant(participant)
                participant.Remove()

                _resultsManager.UpdateUnassignedState()
            Else
                _resultsManager.UpdateParticipant(participant)
            End If

            _resultsManager.UpdateParticipant(newParticipant)
            _resultsManager.UpdateParticipantTotals(newParticipant)

            _resultsManager._Course.UpdateInfo()

            ' Reselects the target participant's cell in the original column.
            Dim rowIndex As Integer = _resultsManager.oRowLookup(newParticipant.ID).Index
            _resultsManager.oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
            existingCell = _resultsManager.oRMGrid(columnIndex, rowIndex)
            existingCell.Selected = True
            _resultsManager.Refresh()
            ''**********************************************************

        Else
            ' The target has no device in this session, so the entry moves directly. newSession is
            ' loaded only to confirm the session file can be read.
            Dim participant As TTParticipant = DirectCast(_resultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant)
            Dim ssInfo As TTSessionInfo = _resultsManager._Course.Info.Session(gradeEntry.Parent.RepositoryGUID)
            Dim newSession As TTSession = Nothing
            If ssInfo IsNot Nothing AndAlso ssInfo.Session IsNot Nothing Then
                newSession = TurningFileIO.LoadSessionFile(ssInfo.Session.FileName, Repository.WorkingSessionPath, gradeEntry.Parent)
            End If

            If newSession Is Nothing Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.SessionDNEAlertMessageAssignNoMerge, MsgBoxStyle.OkOnly,
                               My.Resources.Localization.SessionDNEAlertTitle, Me.ParentForm, "OK")
                Return
            End If

            ' The change is made on the in-memory metadata, pushed into the cached session, and
            ' then saved.
            gradeEntry.Parent.AssignDeviceToParticipant(grade, gradeEntry)
            _resultsManager._Course.UpdateSessionFromMetadata(grade.Parent, ssInfo.Session)
            If Not TurningFileIO.SilentSaveSessionFile(ssInfo.Session, grade.Parent, ssInfo.Session.FileName, False) Then
                TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.SessionSaveErrorAlertMessage, My.Application.Info.ProductName), MsgBoxStyle.OkOnly,
                               My.Resources.Localization.SessionSaveErrorAlertTitle, Me.ParentForm, "OK")
                Return
            End If

            ' The old cell is emptied to "-" because its grade now belongs to the target row.
            _resultsManager.oRMGrid.SelectedCells(0).Tag = Nothing
            _resultsManager.oRMGrid.SelectedCells(0).Value = "-"

            newColumn = _resultsManager.oRMGrid.SelectedCells(0).OwningColumn 'now this column is the column with the newly assigned grade

            ' As in the merge path, the unassigned row is removed only when its device has no
            ' entries left.
            If _resultsManager._Course.GradeEntriesByUnassignedDevice(participant.AssignedDeviceID).Count = 0 Then
                _resultsManager.RemoveParticipant(participant)
                participant.Remove()

                _resultsManager.UpdateUnassignedState()
            End If

            'now find the row
            rowParticipant = _resultsManager.oRowLookup(gradeEntry.ParticipantID)

            existingCell = _resultsManager.oRMGrid.Item(newColumn.Index, rowParticipant.Index)

            _resultsManager.UpdateParticipant(newParticipant)
            existingCell.Selected = True
        End If
        ' In both paths existingCell is the target's cell in the same column, and it becomes
        ' showCell once the form closes.
        Me.Close()

        showCell = existingCell
    End Sub
End Class
End Namespace
