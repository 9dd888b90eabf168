' Turns edits made in the results pane into changes on the course model held by _ResultsManager,
' and chooses which detail panel shows the selected grade entry. The shared state is the set of
' selection fields _Course, _Meta, _Participant, _Unassigned and _GradeEntry; each handler works
' on the field that matches its panel, and several return early when that field is Nothing. Each
' edit updates the model first and then calls UpdateSession, UpdateParticipant, UpdateName or
' ShowCourse so the grid matches the new data. Moves of devices and grade entries keep the master,
' unassigned and removed participant lists in step with the grid rows found through oRowLookup.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary.PublicMethods
Imports My.Resources


Namespace TurningPoint
Partial Friend Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

#Region " Controlling the display "

    ''' <summary>
    ''' Makes the grade entry the only selection by clearing the other selection fields, so course,
    ''' session and participant handlers see Nothing afterwards. A Nothing entry shows the empty
    ''' panel and blanks the header. An entry with an empty ParticipantID holds device data not yet
    ''' tied to a participant, so the unassigned view with the device's own reported name fields is
    ''' shown. Any other entry shows the stored participant's details, the grade overview and the
    ''' remove button state.
    ''' </summary>
    Public Sub ShowGradeEntry(oGE As TTGradeEntry)

        _Course = Nothing
        _Meta = Nothing
        _Participant = Nothing
        _Unassigned = Nothing
        _GradeEntry = oGE

        ' Every panel is hidden first and only the grade panel is shown, so no panel from an
        ' earlier selection stays visible whichever branch runs below.
        pnlCourse.Visible = False
        pnlSession.Visible = False
        pnlParticipant.Visible = False
        pnlGradeEntry.Visible = True
        pnlNoEntry.Visible = False
        lblUnlicensed.Visible = False

        If _GradeEntry Is Nothing Then
            pnlGradeEntry.Visible = False
            pnlNoEntry.Visible = True
            pnlSubmittedInfo.Visible = False
            _ResultsManager.lblPaneHeader.Text = ""
            Exit Sub
        End If

        If _GradeEntry.ParticipantID = "" Then

            pnlGEPartInfo.Visible = False
            pnlGESession.Visible = False
            pnlGEOverview.Visible = False
            pnlGESessionUnassigned.Visible = True

            pnlSubmittedInfo.Visible = True

            _ResultsManager.lblPaneHeader.Text = Localization.UnassignedSessionView

            lblUnassignedDevice.Text = DisplayString(Localization.DeviceIDX, oGE.AssignedDevice)
            txtDeviceFirstName.Text = oGE.DeviceFirstName
            txtDeviceLastName.Text = oGE.DeviceLastName
            txtDeviceUserId.Text = oGE.DeviceUserId

            ShowAssignableParticipants(_GradeEntry)
        Else

            pnlGEPartInfo.Visible = True
            pnlGESession.Visible = True
            pnlGESessionUnassigned.Visible = False

            ' When DoShowGrade is false, the unlicensed label replaces the score figures.
            If oGE.DoShowGrade Then
                lblUnlicensed.Visible = False
                pnlGEOverview.Visible = True
                lblGradeQuestionValue.Text = DisplayString(Localization.XofX, oGE.ResponseCount, oGE.Parent.QuestionCount)
                ' The percentage is Total divided by the session's TotalPoints, times 100, to two
                ' places; 7 of 8 points gives 87.50. A session worth zero points shows 0 instead
                ' of dividing by zero.
                If (oGE.Parent.TotalPoints <> 0) Then
                    lblPercentageValue.Text = DisplayString(Localization.XPercent, FormatNumber((oGE.Total / oGE.Parent.TotalPoints) * 100, 2))
                Else
                    lblPercentageValue.Text = DisplayString(Localization.XPercent, FormatNumber((0), 2))
                End If
            Else
                lblUnlicensed.Visible = True
                pnlGEOverview.Visible = False
            End If

            _ResultsManager.lblPaneHeader.Text = Localization.ParticipantSessionView
            pnlSubmittedInfo.Visible = False

            ' The participant is looked up in the results manager's course, because _Course was
            ' cleared at the top of this method.
            Dim oParticipant As TTParticipant = _ResultsManager._Course.FindParticipant(oGE.ParticipantID)

            txtGEFirstName.Text = oParticipant.FirstName
            txtGELastName.Text = oParticipant.LastName
            txtGEUserID.Text = oParticipant.Userinfo
            lblSessionDevice.Text = DisplayString(Localization.DeviceIDX, oGE.AssignedDevice)

            ' Removal is only offered for non-manual sessions whose entry carries a device,
            ' because RemoveGradeEntry files the entry under the unassigned participant for that
            ' device.
            If (oGE.Parent.IsManual OrElse oGE.AssignedDevice = "" OrElse oGE.AssignedDevice Is Nothing) Then
                btnRemoveEntry.Enabled = False
            Else
                btnRemoveEntry.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the device list from _Participant and sets both device buttons. A device may be
    ''' added only while fewer than 10 are listed and the participant belongs to the master list, so
    ''' removed or unassigned participants cannot gain devices. The list has just been cleared and
    ''' nothing is selected, so the remove button ends up disabled until the user picks an item.
    ''' </summary>
    Private Sub ShowDevices()

        lstDevices.Items.Clear()
        For Each oDevice As String In _Participant.Devices
            lstDevices.Items.Add(oDevice)
        Next

        If lstDevices.Items.Count < 10 AndAlso _Participant.Parent Is _ResultsManager._Course.MasterList Then
            btnAddDevice.Enabled = True
        Else
            btnAddDevice.Enabled = False
        End If

        If Not lstDevices.SelectedItem Is Nothing AndAlso lstDevices.SelectedItem <> "" Then
            btnRemoveDevice.Enabled = True
        Else
            btnRemoveDevice.Enabled = False
        End If

    End Sub

#End Region

#Region " Session "



    '----------------------------------------------------------------------------------------------
    ' chkExcluded_CheckedChanged
    ' Updated: 5/24/07
    ' 
    ' For the selected session, set the exclusion value to true or false as specified. The use has
    ' checked or unchecked the "Session is excluded" check box.
    '----------------------------------------------------------------------------------------------
    Private Sub chkExcluded_CheckedChanged(sender As Object, e As EventArgs) Handles chkExcluded.CheckedChanged
        ' Exclusion changes which sessions count, so upload totals are marked dirty before the
        ' session is redrawn.
        _Meta.IsExcluded = chkExcluded.Checked
        _ResultsManager._Course.Info.DirtyTotalUploads()
        _ResultsManager.UpdateSession(_Meta, True) 'Updating potentially 1000s of cells, which is better faster with no draw
    End Sub

    '----------------------------------------------------------------------------------------------
    ' txtSessionParticipation_LostFocus 
    ' Updated: 5/25/07
    ' 
    ' Update the current session's participation points, and adjust for a partipant points if the
    ' the text box changes.
    '----------------------------------------------------------------------------------------------
    Private Sub txtSessionParticipation_LostFocus(sender As Object, e As EventArgs) Handles txtSessionParticipation.LostFocus
        If _Meta Is Nothing Then Exit Sub
        ' The text is assigned without parsing, so the property's type decides how it is
        ' converted.
        _Meta.ParticipationPoints = txtSessionParticipation.Text
        _ResultsManager.UpdateSession(_Meta, True) 'Updating potentially 1000s of cells, which is better faster with no draw
    End Sub

    '----------------------------------------------------------------------------------------------
    ' txtSessionThreshold_LostFocus 
    ' Updated: 5/25/07
    ' 
    ' Update the current session's participation threshold.
    '----------------------------------------------------------------------------------------------
    Private Sub txtSessionThreshold_LostFocus(sender As Object, e As EventArgs) Handles txtSessionThreshold.LostFocus
        If _Meta Is Nothing Then Exit Sub
        Dim dThreshold As Double
        ' Text that does not parse leaves the threshold unchanged. The box holds a percentage and
        ' the model a fraction, so typing 75 stores 0.75.
        If Not Double.TryParse(txtSessionThreshold.Text, dThreshold) Then Exit Sub
        _Meta.ParticipationThreshold = dThreshold / 100
        _ResultsManager.UpdateSession(_Meta, False)
    End Sub

    ''' <summary>
    ''' An empty box drops the override and writes _Meta.Points back into the box. Text that differs
    ''' from Points becomes an override. Text equal to Points changes nothing and skips the redraw.
    ''' For example, clearing a box that showed an override of 20 removes the override and refills
    ''' the box with whatever Points then returns.
    ''' </summary>
    Private Sub txtMaxPoints_LostFocus(sender As Object, e As EventArgs) Handles txtMaxPoints.LostFocus
        If _Meta Is Nothing Then Exit Sub
        If txtMaxPoints.Text = "" Then
            _Meta.UnsetMaxPoints()
            txtMaxPoints.Text = _Meta.Points
        ElseIf txtMaxPoints.Text <> _Meta.Points Then
            _Meta.OverrideMaxPoints(txtMaxPoints.Text)
        Else
            Exit Sub
        End If
        _ResultsManager.UpdateSession(_Meta, True)
    End Sub

#End Region

#Region " Participant "

    '----------------------------------------------------------------------------------------------
    ' txtFirstName_LostFocus 
    ' Updated: 5/25/07
    ' 
    ' If the current participants first name has changed, update it, and update the display.
    '----------------------------------------------------------------------------------------------
    Private Sub txtFirstName_LostFocus(sender As Object, e As EventArgs) Handles txtFirstName.LostFocus
        ' The name is written back on every focus loss, but sessions are marked dirty and the grid
        ' name refreshed only when the text differs from the stored value, so tabbing through the
        ' field triggers no grid work.
        If _Participant Is Nothing Then Exit Sub

        ' The old value must be captured before the assignment, or the comparison below would
        ' always find the two equal.
        Dim sOldFirstName As String = _Participant.FirstName
        _Participant.FirstName = txtFirstName.Text
        If txtFirstName.Text <> sOldFirstName Then
            _ResultsManager.MakeAllSessionsDirty()
            _ResultsManager.UpdateName(_Participant)
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' txtLastName_LostFocus 
    ' Updated: 5/25/07
    ' 
    ' If the current participants last name has changed, update it, and update the display.
    '----------------------------------------------------------------------------------------------
    Private Sub txtLastName_LostFocus(sender As Object, e As EventArgs) Handles txtLastName.LostFocus
        ' Follows the same compare-then-refresh pattern as the first-name handler.
        If _Participant Is Nothing Then Exit Sub
        Dim sOldLastName As String = _Participant.LastName
        _Participant.LastName = txtLastName.Text
        If txtLastName.Text <> sOldLastName Then
            _ResultsManager.MakeAllSessionsDirty()
            _ResultsManager.UpdateName(_Participant)
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' txtUserID_LostFocus 
    ' Updated: 5/25/07
    ' 
    ' If the current participants user ID has changed, update it, and update the display.
    '----------------------------------------------------------------------------------------------
    Private Sub txtUserID_LostFocus(sender As Object, e As EventArgs) Handles txtUserID.LostFocus
        ' Follows the same pattern for the user ID; a changed ID also marks every session dirty.
        If _Participant Is Nothing Then Exit Sub
        Dim sOldUserID As String = _Participant.Userinfo
        _Participant.Userinfo = txtUserID.Text
        If txtUserID.Text <> sOldUserID Then
            _ResultsManager.MakeAllSessionsDirty()
            _ResultsManager.UpdateName(_Participant)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected device from the participant. If any of the participant's grade entries
    ''' came from that device, the user chooses to remove only the device, to remove it together
    ''' with those entries, or to cancel. Removing entries unassigns each matching one from its
    ''' session and files it under an unassigned participant for the device. Afterwards the button
    ''' states and the participant's name cell are refreshed.
    ''' </summary>
    Private Sub btnRemoveDevice_Click(sender As Object, e As EventArgs) Handles btnRemoveDevice.Click
        ' The participant's entries are gathered once, before any change, so both loops below work
        ' on the same list.
        Dim oGradeEntries As List(Of TTGradeEntry) = _ResultsManager._Course.GradeEntries(_Participant)
        Dim i As Integer
        Dim bDeletingSessions As Boolean = False
        Dim bRemoveGradeEntries As Boolean = False
        Dim Result As TTUI.TTPrompt.ePromptResults
        Dim sDeviceID As String
        ' The ID is kept here because ShowDevices later clears the list, and SelectedItem then no
        ' longer holds it.
        sDeviceID = lstDevices.SelectedItem
        'do we have a grade entry with session data?
        If lstDevices.SelectedItem IsNot Nothing Then

            ' One matching entry is enough to decide that the user must be asked.
            For i = 0 To oGradeEntries.Count - 1
                If oGradeEntries.Item(i).AssignedDevice = CStr(lstDevices.SelectedItem) Then
                    bDeletingSessions = True
                    Exit For
                End If
            Next
            'if we are deleting sessions
            If bDeletingSessions Then
                'let the user know what we are about to do
                Result = TTUI.TTPrompt.ShowForm(Localization.RemoveDeviceAndGradeEntriesPrompt, ProductName, Localization.RemoveDeviceOnly, Localization.Cancel, Localization.Yes, _ResultsManager)
                ' Button1 keeps the entries and Button3 removes them; any other result leaves
                ' bRemoveGradeEntries False, the same as Button1.
                If Result = TTUI.TTPrompt.ePromptResults.Cancel Then
                    Exit Sub
                ElseIf Result = TTUI.TTPrompt.ePromptResults.Button1 Then
                    bRemoveGradeEntries = False
                ElseIf Result = TTUI.TTPrompt.ePromptResults.Button3 Then
                    bRemoveGradeEntries = True
                End If
            End If

            Dim sDevice As String
            sDevice = lstDevices.SelectedItem
            'remove the device ID 
            If _ResultsManager._Course.UnassignDevice(_Participant, CStr(lstDevices.SelectedItem)) Then

                ShowDevices()
                'if we are deleting grade entries as well
                If bRemoveGradeEntries Then

                    Dim OldGradeEntry As TTGradeEntry
                    Dim NewGradeEntry As TTGradeEntry
                    Dim NewParticipant As TTParticipant

                    ' Each entry from the removed device is unassigned from its session. The
                    ' returned entry names the device whose unassigned participant receives it,
                    ' and that participant is created and given a grid row when none exists yet.
                    For i = 0 To oGradeEntries.Count - 1
                        If oGradeEntries(i).AssignedDevice = sDevice Then
                            OldGradeEntry = oGradeEntries(i)
                            NewGradeEntry = OldGradeEntry.Parent.UnassignDevice(OldGradeEntry)
                            NewParticipant = _ResultsManager._Course.Unassigned.Participants(NewGradeEntry.AssignedDevice)
                            If NewParticipant Is Nothing Then
                                NewParticipant = _ResultsManager._Course.Unassigned.AddParticipant()
                                NewParticipant.AssignDeviceID(NewGradeEntry.AssignedDevice)
                                _ResultsManager.AddParticipant(NewParticipant, False, _ResultsManager._Course.MasterList.Count + _ResultsManager._Course.Unassigned.Count)
                            End If
                            _ResultsManager.UpdateParticipant(NewParticipant)
                        End If
                    Next
                    ' The selected grid row's Tag holds the participant being edited, and it is
                    ' redrawn so the moved entries disappear from it.
                    _ResultsManager.UpdateParticipant(_ResultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag)


                Else

                    'make sure if a new unassigned device was created we clean the unasigned State
                    Dim oNewUnassingedPart As TTParticipant
                    oNewUnassingedPart = _ResultsManager._Course.Unassigned.Participants(sDeviceID)

                    If Not oNewUnassingedPart Is Nothing Then
                        _ResultsManager.UpdateParticipant(oNewUnassingedPart)

                    End If
                End If
            End If
        End If


        ' The removed item has left the list, so nothing is selected and removal is disabled; the
        ' add rule is the same one ShowDevices uses.
        btnRemoveDevice.Enabled = False

        If lstDevices.Items.Count < 10 AndAlso _Participant.Parent Is _ResultsManager._Course.MasterList Then
            btnAddDevice.Enabled = True
        Else
            btnAddDevice.Enabled = False
        End If

        _ResultsManager.UpdateName(_Participant)

    End Sub

    ''' <summary>
    ''' Applies the same button rules as ShowDevices on every selection change.
    ''' </summary>
    Private Sub lstDevices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDevices.SelectedIndexChanged
        If lstDevices.SelectedItem IsNot Nothing AndAlso lstDevices.SelectedItem <> "" Then
            btnRemoveDevice.Enabled = True
        Else
            btnRemoveDevice.Enabled = False
        End If

        If lstDevices.Items.Count < 10 AndAlso _Participant.Parent Is _ResultsManager._Course.MasterList Then
            btnAddDevice.Enabled = True
        Else
            btnAddDevice.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Prompts for a device ID and registers it to the current participant. Blank or cancelled
    ''' input does nothing. An ID already held on the master list is refused with a message before
    ''' Register is tried. If Register returns False, the user is told the ID was not added.
    ''' </summary>
    Private Sub btnAddDevice_Click(sender As Object, e As EventArgs) Handles btnAddDevice.Click

        Dim sDeviceID As String
        sDeviceID = TTUI.TTInputBox.ShowForm(Localization.AssignDeviceID, Localization.AssignDeviceIDPrompt, "", False)

        If sDeviceID Is Nothing OrElse Trim(sDeviceID) = "" Then Exit Sub

        ' A match in the master list by device ID means another participant already holds this
        ' device.
        Dim part As TTParticipant = _ResultsManager._Course.MasterList.Participants(sDeviceID)
        If Not part Is Nothing Then
            TTUI.TTMsgBox.ShowForm(Localization.DeviceIdAlreadyAssigned, MsgBoxStyle.OkOnly, Localization.DeviceIdInUse)
            Exit Sub
        End If

        If _Participant.Register(sDeviceID) Then

            ShowDevices()

            _ResultsManager.UpdateName(_Participant)

            'make sure if a new unassigned device was created we clean the unasigned State
            Dim oNewUnassingedPart As TTParticipant
            oNewUnassingedPart = _ResultsManager._Course.Unassigned.Participants(sDeviceID)

            If Not oNewUnassingedPart Is Nothing Then
                _ResultsManager.UpdateParticipant(_ResultsManager._Course.Unassigned.Participants(sDeviceID))
            End If

        Else
            TTUI.TTMsgBox.ShowForm(DisplayString(Localization.DeviceIDXNotAdded, sDeviceID), MsgBoxStyle.OkOnly, Me.ProductName)
        End If

    End Sub

#End Region

#Region " Course "

    ''' <summary>
    ''' The performance scale form receives the current ranges and returns the replacement, after
    ''' which BenchmarkChanged lets the results manager react to them.
    ''' </summary>
    Private Sub btnPerformanceScale_Click(sender As Object, e As EventArgs) Handles btnPerformanceScale.Click
        Dim p As New frmPerformanceScale
        _ResultsManager._Course.Ranges = p.Display(_ResultsManager._Course.Ranges)
        _ResultsManager.BenchmarkChanged()
    End Sub

#End Region


#Region " Unassigned Session "

    ''' <summary>
    ''' Index 0 counts as no choice, so the button is enabled only for an entry at index 1 or
    ''' higher.
    ''' </summary>
    Private Sub cboAssignableParticipants_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAssignableParticipants.SelectedIndexChanged
        If (cboAssignableParticipants.SelectedIndex > 0) Then
            btnAssignParticipant.Enabled = True
        Else
            btnAssignParticipant.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same index-0 rule as the first participant list, here for the entry button.
    ''' </summary>
    Private Sub cboAssignableParticipants2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAssignableParticipants2.SelectedIndexChanged
        If (cboAssignableParticipants2.SelectedIndex > 0) Then
            btnAssignEntry.Enabled = True
        Else
            btnAssignEntry.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' SelectedValue holds the participant itself, and AssignDevice gives the unassigned
    ''' participant's device to it.
    ''' </summary>
    Private Sub btnAssignParticipant_Click(sender As Object, e As EventArgs) Handles btnAssignParticipant.Click
        Dim oPart As TTParticipant = CType(cboAssignableParticipants.SelectedValue, TTParticipant)
        If Not oPart Is Nothing Then
            AssignDevice(oPart, _Unassigned)
        End If
    End Sub


    ''' <summary>
    ''' Moves the unassigned grade entry being shown onto a chosen participant in the same session.
    ''' If the participant's entry in that session already carries a device, the two are merged in
    ''' the session file after confirmation. When the session has versions, the merge goes ahead
    ''' only if both responders share a version code. Otherwise the unassigned entry takes the
    ''' target entry's place and the session is saved from the updated metadata. In both paths the
    ''' unassigned participant is removed once no entries remain for its device.
    ''' </summary>
    Private Sub btnAssignEntry_Click(sender As Object, e As EventArgs) Handles btnAssignEntry.Click
        Dim oPart As TTParticipant = CType(cboAssignableParticipants2.SelectedValue, TTParticipant)
        If Not oPart Is Nothing Then
            ' The target is the chosen participant's entry in the session that owns the entry
            ' shown.
            Dim targetGradeEntry As TTGradeEntry = _GradeEntry.Parent.GradeEntry(oPart.ID)
            If Not targetGradeEntry Is Nothing Then
                If Not String.IsNullOrEmpty(targetGradeEntry.AssignedDevice) Then ' The grade entry that is to be assigned already has data.
                    Dim mergePrompt As DialogResult = TTUI.TTMsgBox.ShowForm(Localization.MergeDataPromptMessage, MsgBoxStyle.OkCancel, Localization.MergeDataPromptTitle, Me.ParentForm, Localization.Accept)
                    If mergePrompt = DialogResult.OK Then
                        'need to copy all of the data from the unassigned session to the session file for targetGradeEntry
                        'oPart is the owner of targetGradeEntry that needs data
                        'get the session file for targetGradeEntry
                        Dim sessionInfo As TTSessionInfo = _ResultsManager._Course.Info.Session(targetGradeEntry.Parent.RepositoryGUID)
                        ' The file is loaded from the working session path only when the course
                        ' info knows the session and holds a session object; otherwise s stays
                        ' Nothing and the user is told the session is missing.
                        Dim s As TTSession = Nothing
                        If Not sessionInfo Is Nothing AndAlso Not sessionInfo.Session Is Nothing Then
                            s = TurningFileIO.LoadSessionFile(sessionInfo.Session.FileName, Repository.WorkingSessionPath, targetGradeEntry.Parent)
                        End If
                        If s Is Nothing Then
                            TTUI.TTMsgBox.ShowForm(Localization.SessionDNEAlertMessage, MsgBoxStyle.OkOnly, Localization.SessionDNEAlertTitle, Me.ParentForm)
                            Return
                        End If
                        ' Both the freshly loaded session and the one held by the session info
                        ' take the current metadata before the merge.
                        _ResultsManager._Course.UpdateSessionFromMetadata(sessionInfo.Metadata, s)
                        _ResultsManager._Course.UpdateSessionFromMetadata(sessionInfo.Metadata, sessionInfo.Session)
                        ' The selected grid row belongs to the unassigned participant whose device
                        ' supplied the data.
                        Dim oPartUn As TTParticipant = CType(_ResultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant)

                        Dim targetParticipant As TTParticipant = s.ParticipantList.FindParticipantByID(oPart.ID)
                        Dim sourceParticipant As TTParticipant = s.Participants(oPartUn.AssignedDeviceID)
                        If (s.HasVersions AndAlso sourceParticipant.Responder.Version.Code <> targetParticipant.Responder.Version.Code) Then
                            TTUI.TTMsgBox.ShowForm(Localization.VersionMismatchAlertMessage, MsgBoxStyle.OkOnly, Localization.VersionMismatchAlertTitle, Me.ParentForm)
                            Return
                        End If

                        ' Data from the source device is merged into the target participant's
                        ' device inside the loaded session.
                        s.MergeAssignedDevices(targetParticipant.AssignedDeviceID, sourceParticipant.AssignedDeviceID)

                        ' A failed save stops here, before the course is refreshed or any grid row
                        ' is changed.
                        If Not TurningFileIO.SilentSaveSessionFile(s, s.MetaData, s.FileName, False) Then
                            TTUI.TTMsgBox.ShowForm(DisplayString(Localization.SessionSaveErrorAlertMessage, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, Localization.SessionSaveErrorAlertTitle, Me.ParentForm)
                            Return
                        End If


                        ' The column index is read now because the selection is changed further
                        ' down.
                        Dim misAssignedColumn As Integer = _ResultsManager.oRMGrid.SelectedCells(0).OwningColumn.Index
                        ' The session info takes the saved metadata and drops its loaded session,
                        ' then the course refresh rebuilds grade entries from the merged data.
                        sessionInfo.Update(s.MetaData, False)
                        sessionInfo.ClearSession()
                        _ResultsManager._Course.Refresh(True)
                        ' The unassigned participant keeps its row while its device still has
                        ' entries in other sessions; with none left, it leaves both the grid and
                        ' the model.
                        If _ResultsManager._Course.GradeEntriesByUnassignedDevice(oPartUn.AssignedDeviceID).Count < 1 Then

                            _ResultsManager.RemoveParticipant(oPartUn)
                            ' We have now moved the data, so we can safely remove the unassigned participant.
                            oPartUn.Remove()
                            _ResultsManager.UpdateUnassignedState()
                        Else
                            _ResultsManager.UpdateParticipant(oPartUn)
                        End If
                        _ResultsManager.UpdateParticipant(oPart)
                        _ResultsManager.UpdateParticipantTotals(oPart)
                        _ResultsManager._Course.UpdateInfo()

                        ' Finds the target participant's row by ID and selects its cell in the
                        ' same session column, in cell selection mode.
                        Dim partRow As Integer = _ResultsManager.oRowLookup(oPart.ID).Index

                        _ResultsManager.oRMGrid.SelectionMode = Global.System.Windows.Forms.DataGridViewSelectionMode.CellSelect
                        _ResultsManager.oRMGrid(misAssignedColumn, partRow).Selected = True
                        _ResultsManager.Refresh()
                        Return
                    End If
                Else ' The grade entry being assigned to does not have data
                    'an unassigned grade entry has a different ipad device, but need to move over a grade entry
                    'the grade entry being moved will keep all its data and have the old Participant ID of the grade entry  it's replacing
                    'the grade entry it is replacing will be discarded assuming it has not been assigned 

                    'Keep these.
                    Dim oPartUn As TTParticipant = CType(_ResultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant)

                    ' Update the metadata and save.

                    Dim SessionInfo As TTSessionInfo = _ResultsManager._Course.Info.Session(targetGradeEntry.Parent.RepositoryGUID)
                    ' Loads the session the same way as the merge path, with a message specific to
                    ' assigning without a merge.
                    Dim s As TTSession = Nothing
                    If Not SessionInfo Is Nothing AndAlso Not SessionInfo.Session Is Nothing Then
                        s = TurningFileIO.LoadSessionFile(SessionInfo.Session.FileName, Repository.WorkingSessionPath, targetGradeEntry.Parent)
                    End If
                    If s Is Nothing Then
                        TTUI.TTMsgBox.ShowForm(Localization.SessionDNEAlertMessageAssignNoMerge, MsgBoxStyle.OkOnly, Localization.SessionDNEAlertTitle, Me.ParentForm)
                        Return
                    End If


                    ' The unassigned entry takes the target entry's place in the session metadata,
                    ' which is then copied into the session object and saved.
                    targetGradeEntry.Parent.AssignDeviceToParticipant(_GradeEntry, targetGradeEntry)
                    _ResultsManager._Course.UpdateSessionFromMetadata(_GradeEntry.Parent, SessionInfo.Session)

                    If Not TurningFileIO.SilentSaveSessionFile(SessionInfo.Session, _GradeEntry.Parent, SessionInfo.Session.FileName, False) Then
                        TTUI.TTMsgBox.ShowForm(DisplayString(Localization.SessionSaveErrorAlertMessage, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, Localization.SessionSaveErrorAlertTitle, Me.ParentForm)
                        Return
                    End If

                    ' Clean up.

                    _ResultsManager.oRMGrid.SelectedCells(0).Tag = Nothing
                    ' The unassigned participant's cell for this session is reset to a dash,
                    ' because its entry has moved.
                    _ResultsManager.oRMGrid.SelectedCells(0).Value = "-"

                    If _ResultsManager._Course.GradeEntriesByUnassignedDevice(oPartUn.AssignedDeviceID).Count = 0 Then
                        _ResultsManager.RemoveParticipant(oPartUn)
                        oPartUn.Remove()
                        _ResultsManager.UpdateUnassignedState()
                    End If

                    ' The return cell is found before UpdateParticipant redraws the target row, so
                    ' the selection lands in the same session column of the participant's row.
                    Dim PartRow As DataGridViewRow = _ResultsManager.oRowLookup(targetGradeEntry.ParticipantID)
                    Dim misAssignedCol As DataGridViewColumn = _ResultsManager.oRMGrid.SelectedCells(0).OwningColumn
                    Dim returnCell As DataGridViewCell = _ResultsManager.oRMGrid(misAssignedCol.Index, PartRow.Index)
                    _ResultsManager.UpdateParticipant(oPart)
                    returnCell.Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unassigns the entry's device in its session and files the resulting entry under the
    ''' unassigned participant for that device. That participant is created with a new grid row when
    ''' absent, or its row is found through oRowLookup by device ID. Returns the cell in that row in
    ''' the currently selected column, so callers can move the selection to where the entry now
    ''' lives.
    ''' </summary>
    Private Function RemoveGradeEntry(GradeEntry As TTGradeEntry) As DataGridViewCell
        Dim NewParticipant As TTParticipant
        Dim oPartRow As DataGridViewRow
        Dim oGE As TTGradeEntry

        oGE = GradeEntry.Parent.UnassignDevice(GradeEntry)

        NewParticipant = _ResultsManager._Course.Unassigned.Participants(oGE.AssignedDevice)

        If NewParticipant Is Nothing Then
            NewParticipant = _ResultsManager._Course.Unassigned.AddParticipant()
            NewParticipant.AssignDeviceID(oGE.AssignedDevice)

            ' The row position is MasterList.Count plus Unassigned.Count, counted after the new
            ' participant has joined the unassigned list.
            oPartRow = _ResultsManager.AddParticipant(NewParticipant, False, _ResultsManager._Course.MasterList.Count + _ResultsManager._Course.Unassigned.Count)
        Else
            ' Unassigned rows are keyed in oRowLookup by device ID, while master rows are looked
            ' up elsewhere by participant ID.
            oPartRow = _ResultsManager.oRowLookup(NewParticipant.AssignedDeviceID)
        End If

        _ResultsManager.UpdateParticipant(NewParticipant) 'Updating a grade entry

        Return _ResultsManager.oRMGrid(_ResultsManager.oRMGrid.SelectedCells(0).ColumnIndex, oPartRow.Index)
    End Function

    ''' <summary>
    ''' After confirmation the entry leaves the selected participant. That participant's row is
    ''' redrawn, and the selection moves to the cell returned by RemoveGradeEntry.
    ''' </summary>
    Private Sub btnRemoveEntry_Click(sender As Object, e As EventArgs) Handles btnRemoveEntry.Click
        If TTUI.TTMsgBox.ShowForm(Localization.RemoveSessionPrompt, MsgBoxStyle.YesNo) = DialogResult.No Then Exit Sub

        Dim oCell As DataGridViewCell
        oCell = RemoveGradeEntry(_GradeEntry)

        ' SelectedCells(0) still points at the original participant's cell here, because the
        ' selection moves only on the next line.
        _ResultsManager.UpdateParticipant(CType(_ResultsManager.oRMGrid.SelectedCells(0).OwningRow.Tag, TTParticipant))

        oCell.Selected = True

    End Sub

    ''' <summary>
    ''' Asks the course to give the unassigned participant's device to oPart. Only on success is
    ''' oPart's row redrawn, the unassigned row dropped, oPart's row selected and the unassigned
    ''' state refreshed; a refused assignment leaves the model and the grid unchanged.
    ''' </summary>
    Private Sub AssignDevice(oPart As TTParticipant, oUnassigned As TTParticipant)

        If _ResultsManager._Course.AssignDevice(oPart, oUnassigned.AssignedDeviceID) Then
            _ResultsManager.UpdateParticipant(oPart)
            _ResultsManager.RemoveParticipant(oUnassigned)
            _ResultsManager.oRowLookup(oPart.ID).Selected = True
            _ResultsManager.UpdateUnassignedState()
        End If

    End Sub

#End Region

#Region " Remove Participant "

    ''' <summary>
    ''' Restores a removed participant by copying its info into a new master-list participant. The
    ''' old participant is then removed from its list and its grid row, and a row for the copy is
    ''' added at index MasterList.Count - 1, the last master position, and selected.
    ''' </summary>
    Private Sub UnremoveParticipant(oPart As TTParticipant)
        Dim oParticipant As TTParticipant

        oParticipant = _ResultsManager._Course.MasterList.AddParticipant()
        oPart.CopyInfoTo(oParticipant, True)
        oPart.Remove()
        _ResultsManager.RemoveParticipant(oPart)
        _ResultsManager.AddParticipant(oParticipant, True, _ResultsManager._Course.MasterList.Count - 1)
        _ResultsManager.oRowLookup(oParticipant.ID).Selected = True

    End Sub

    ''' <summary>
    ''' Moves a participant to the removed list by copying its info into a new removed-list
    ''' participant. The old row is replaced by a row appended at the end of the grid, which is
    ''' shown and selected only when settings show the removed list. The original leaves its list
    ''' last, and then the whole course is redisplayed.
    ''' </summary>
    Private Sub RemoveParticipant(oPart As TTParticipant)
        Dim oParticipant As TTParticipant
        oParticipant = _ResultsManager._Course.RemovedList.AddParticipant
        oPart.CopyInfoTo(oParticipant, True)
        _ResultsManager.RemoveParticipant(oPart)

        Dim oPartRow As DataGridViewRow

        oPartRow = _ResultsManager.AddParticipant(oParticipant, False, _ResultsManager.oRMGrid.RowCount)
        oPartRow.Visible = g_oSettings.ShowRemovedList
        oPartRow.Selected = g_oSettings.ShowRemovedList

        oPart.Remove()
        _ResultsManager.ShowCourse(_ResultsManager._Course)

    End Sub

    ''' <summary>
    ''' After confirmation, drops the participant's row and passes each of its grade entries that
    ''' carries a device to RemoveGradeEntry, so those responses stay in the course under an
    ''' unassigned participant. The participant is then removed from the model.
    ''' </summary>
    Private Sub DeleteParticipant(oPart As TTParticipant)
        If TTUI.TTMsgBox.ShowForm(DisplayString(Localization.DeleteRemovedWarning, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, Localization.DeleteParticipant, Nothing, Localization._Delete) = DialogResult.Cancel Then
            Exit Sub
        End If
        _ResultsManager.RemoveParticipant(oPart)
        ' Entries without a device hold no device data to move, so they are skipped.
        For Each ge As TTGradeEntry In _ResultsManager._Course.GradeEntries(oPart)
            If Not String.IsNullOrEmpty(ge.AssignedDevice) Then
                RemoveGradeEntry(ge)
            End If
        Next
        oPart.Remove()
        _ResultsManager.RemoveParticipant(oPart)
    End Sub

    ''' <summary>
    ''' Creates a master-list participant for the unassigned device being shown and assigns that
    ''' device to it. The dialog is pre-filled from the newest non-manual session in which the
    ''' device reported a name or user ID; if two sessions both carry names, the later DateCreated
    ''' wins. Cancelling the dialog creates nothing.
    ''' </summary>
    Private Sub btnCreateParticipant_Click(sender As Object, e As EventArgs) Handles btnCreateParticipant.Click
        Dim dr As DialogResult
        Dim oPart As TTParticipant

        ' A device ID the master list cannot take stops here, before the dialog opens.
        If _ResultsManager._Course.MasterList.CanAddParticipant(_Unassigned.AssignedDeviceID) = False Then
            TTUI.TTMsgBox.ShowForm(Localization.DeviceIDRegistered, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim d As New frmCreateParticipant(_ResultsManager._Course.MasterList)
        d.DeviceID = _Unassigned.AssignedDeviceID

        ' MinValue lets the first qualifying entry win; a later entry replaces it only when its
        ' session is strictly newer.
        Dim dDate As DateTime = DateTime.MinValue

        For Each ge As TTGradeEntry In _ResultsManager._Course.GradeEntriesByUnassignedDevice(_Unassigned.AssignedDeviceID)

            If ge.Parent.IsManual = False Then
                If ge.Parent.DateCreated > dDate Then
                    ' Entries whose name and user ID fields are all blank or whitespace are
                    ' skipped, so an empty report cannot overwrite details taken from another
                    ' session.
                    If Trim(ge.DeviceFirstName & ge.DeviceLastName & ge.DeviceUserId).Length > 0 Then
                        dDate = ge.Parent.DateCreated
                        d.FirstName = ge.DeviceFirstName
                        d.LastName = ge.DeviceLastName
                        d.UserId = ge.DeviceUserId
                        d.Email = ge.DeviceEmail
                    End If
                End If
            End If
        Next

        dr = d.ShowDialog()
        If dr <> Windows.Forms.DialogResult.OK Then
            d.Dispose()
            Exit Sub
        End If

        oPart = _ResultsManager._Course.MasterList.AddParticipant
        ' Each created participant gets a new GUID as its ID.
        oPart.ID = ShowGUID(System.Guid.NewGuid)
        oPart.Userinfo = d.UserId
        oPart.FirstName = d.FirstName
        oPart.LastName = d.LastName
        oPart.Email = d.Email
        d.Dispose()

        ' The row goes at the last master index, then AssignDevice moves the device onto the new
        ' participant and drops the unassigned row.
        _ResultsManager.AddParticipant(oPart, True, _ResultsManager._Course.MasterList.Count - 1)
        AssignDevice(oPart, _Unassigned)

    End Sub
#End Region

#Region " Manual "

    ''' <summary>
    ''' Shows the manual session dialog with the current points. i and j are compared after the
    ''' dialog closes, so the edited values come back through them. Points and participation points
    ''' are written back, and the session redrawn, only when either one changed. On OK the selected
    ''' column's header is set to _Meta.Name and the session is selected again.
    ''' </summary>
    Private Sub btnEditManual_Click(sender As Object, e As EventArgs) Handles btnEditManual.Click
        Dim i As Double = 0
        Dim j As Double = 0.0
        Dim d As New frmAddManualSession
        Dim r As DialogResult

        i = _Meta.Points
        j = _Meta.ParticipationPoints
        r = d.Display(False, _Meta.Name, _Meta.Description, i, j, _Meta.DateCreated)
        If r = Windows.Forms.DialogResult.OK Then
            If i <> _Meta.Points OrElse j <> _Meta.ParticipationPoints Then
                _Meta.OverrideMaxPoints(i)
                _Meta.ParticipationPoints = j
                _ResultsManager.UpdateSession(_Meta, True)
            End If
            If _ResultsManager.oRMGrid.SelectedColumns.Count > 0 Then
                _ResultsManager.oRMGrid.SelectedColumns(0).HeaderText = _Meta.Name
            End If
            _ResultsManager.SessionSelected(_Meta)
        End If
    End Sub


    ''' <summary>
    ''' After confirmation, the manual session is removed from the course info by its repository
    ''' GUID and the course is redisplayed; a GUID the course info does not know does nothing.
    ''' </summary>
    Private Sub btnDeleteManual_Click(sender As Object, e As EventArgs) Handles btnDeleteManual.Click
        If TTUI.TTMsgBox.ShowForm(Localization.DeleteManualConfirm, MsgBoxStyle.YesNo) = DialogResult.Yes Then
            Dim sessioninfo As TTSessionInfo = _ResultsManager._Course.Info.Session(_Meta.RepositoryGUID)
            If Not sessioninfo Is Nothing Then
                _ResultsManager._Course.Info.RemoveSession(sessioninfo)
                _ResultsManager.ShowCourse(_ResultsManager._Course)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' These three buttons act on whichever participant the pane is currently showing.
    ''' </summary>
    Private Sub btnUnremove_Click(sender As Object, e As EventArgs) Handles btnUnremove.Click
        UnremoveParticipant(_Participant)
    End Sub

    Private Sub btnRemoveParticipant_Click(sender As Object, e As EventArgs) Handles btnRemoveParticipant.Click
        RemoveParticipant(_Participant)
    End Sub

    Private Sub btnDeleteRemoved_Click(sender As Object, e As EventArgs) Handles btnDeleteRemoved.Click
        DeleteParticipant(_Participant)
    End Sub
End Class
End Namespace
