Imports System.Collections.Generic
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TTUI

Namespace TurningPoint
Partial Class ResultsManagerPane
    Inherits System.Windows.Forms.UserControl

#Region "Props/Fields ==========================================================================="

  ''' <summary>
  ''' Comparer object to sort the unassigned pseudo-participants
  ''' </summary>
  Private Class UnassignedSorter
    Implements IComparer(Of System.Collections.DictionaryEntry)

    ''' <summary>
    ''' Compare two keys, values for the (Serial number, device/participant name) unassigned list by
    ''' comparing the device names.
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <returns></returns>
    ''' <remarks>If the serial number/device type is not mapped to the Unassigned participant list, the value will be "Nothing"</remarks>
    Public Function Compare(ByVal x As System.Collections.DictionaryEntry, _
                            ByVal y As System.Collections.DictionaryEntry) As Integer _
                     Implements System.Collections.Generic.IComparer(Of System.Collections.DictionaryEntry).Compare

      ' Unmapped entries, whose Value is Nothing, always sort ahead of mapped ones. Within each
      ' group the order comes from StrComp on the Key strings, not on the Value.
      If x.Value Is Nothing AndAlso y.Value Is Nothing Then
        Return StrComp(CType(x.Key, String), CType(y.Key, String))

      ElseIf x.Value Is Nothing Then
        ' X < Y, because it is not mapped to a device name
        Return -1

      ElseIf y.Value Is Nothing Then
        ' X > Y because Y is not mapped to a device name
        Return 1

      Else
        ' Both are not nothing...
        Return StrComp(CType(x.Key, String), CType(y.Key, String))
      End If
    End Function
  End Class

#End Region

#Region "Methods - Private =====================================================================" 


  Private Sub chkPerformancePerSession_CheckedChanged(sender As Object, e As EventArgs) Handles chkPerformancePerSession.CheckedChanged
    g_oSettings.ShowPerformanceColumnPerSession = Me.chkPerformancePerSession.Checked 'Feb12,2016
    ' The setting is stored before this check, so the choice is saved even while _ColumnUpdate
    ' holds back the grid refresh. The other column checkboxes below follow the same order.
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkBenchmark_CheckedChanged(sender As Object, e As EventArgs) Handles chkBenchmark.CheckedChanged
    g_oSettings.ShowBenchmarkColumns = Me.chkBenchmark.Checked
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkPossible_CheckedChanged(sender As Object, e As EventArgs) Handles chkPossible.CheckedChanged
    g_oSettings.ShowPossibleColumn = Me.chkPossible.Checked
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkParticipation_CheckedChanged(sender As Object, e As EventArgs) Handles chkParticipation.CheckedChanged
    g_oSettings.ShowParticipationColumn = Me.chkParticipation.Checked
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkParticipationPerSession_CheckedChanged(sender As Object, e As EventArgs) Handles chkParticipationPerSession.CheckedChanged
    g_oSettings.ShowParticipationColumnPerSession = Me.chkParticipationPerSession.Checked 'Feb12,2016
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkPerformancePossible_CheckedChanged(sender As Object, e As EventArgs) Handles chkPerformancePossible.CheckedChanged
    g_oSettings.ShowPerformancePossibleColumn = Me.chkPerformancePossible.Checked
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkParticipationPossible_CheckedChanged(sender As Object, e As EventArgs) Handles chkParticipationPossible.CheckedChanged
    g_oSettings.ShowParticipationPossibleColumn = Me.chkParticipationPossible.Checked
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkPerformance_CheckedChanged(sender As Object, e As EventArgs) Handles chkPerformance.CheckedChanged
    g_oSettings.ShowPerformanceColumn = Me.chkPerformance.Checked
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  Private Sub chkPerformanceIndex_CheckedChanged(sender As Object, e As EventArgs) Handles chkPerformanceIndex.CheckedChanged
    g_oSettings.ShowPerformanceIndexColumn = Me.chkPerformanceIndex.Checked
    If _ColumnUpdate = True Then Exit Sub
    _ResultsManager.UpdateColumnsShown()
  End Sub

  ''' <summary>
  ''' Each panel's expanded state is written to settings so the pane reopens sections the way they
  ''' were left. The handlers below do the same for their own panels.
  ''' </summary>
  Private Sub pnlParticipation_ExpandedChanged() Handles pnlParticipation.ExpandedChanged
    g_oSettings.ExpandParticipation = Me.pnlParticipation.Expanded

  End Sub

  Private Sub pnlBenchmark_ExpandedChanged() Handles pnlBenchmark.ExpandedChanged
    g_oSettings.ExpandBenchmark = Me.pnlBenchmark.Expanded
  End Sub

  Private Sub pnlGroups_ExpandedChanged() Handles pnlGroups.ExpandedChanged
    g_oSettings.ExpandGroups = Me.pnlGroups.Expanded
  End Sub

  Private Sub pnlParticipantDevices_ExpandedChanged() Handles pnlParticipantDevices.ExpandedChanged
    g_oSettings.ExpandParticipantDevices = Me.pnlParticipantDevices.Expanded
  End Sub

  Private Sub pnlPartInfo_ExpandedChanged() Handles pnlPartInfo.ExpandedChanged
    g_oSettings.ExpandParticipantInfo = Me.pnlPartInfo.Expanded
  End Sub

  Private Sub pnlPartOverview_ExpandedChanged() Handles pnlPartOverview.ExpandedChanged
    g_oSettings.ExpandParticipantOverview = Me.pnlPartOverview.Expanded
  End Sub

  Private Sub pnlSessionParticipation_ExpandedChanged() Handles pnlSessionParticipation.ExpandedChanged
    g_oSettings.ExpandSessionParticipation = Me.pnlSessionParticipation.Expanded
  End Sub

  Private Sub pnlSessionPerformance_ExpandedChanged() Handles pnlSessionPerformance.ExpandedChanged
    g_oSettings.ExpandSessionPerformance = Me.pnlSessionPerformance.Expanded
  End Sub

  Private Sub pnlViewOptions_ExpandedChanged() Handles pnlViewOptions.ExpandedChanged
    g_oSettings.ExpandViewOptions = Me.pnlViewOptions.Expanded
  End Sub

  Private Sub pnlAssignDevice_ExpandedChanged() Handles pnlAssignDevice.ExpandedChanged
    g_oSettings.ExpandAssignDevice = Me.pnlAssignDevice.Expanded
  End Sub

  Private Sub pnlNoDevice_ExpandedChanged() Handles pnlNoDevice.ExpandedChanged
    g_oSettings.ExpandNoDevice = Me.pnlNoDevice.Expanded
  End Sub

  ''' <summary>
  ''' New Expanding panels for Grade Entry
  ''' </summary>
  Private Sub pnlGEPartInfo_ExpandedChanged() Handles pnlGEPartInfo.ExpandedChanged
    g_oSettings.ExpandGEParticipantInfo = Me.pnlGEPartInfo.Expanded
  End Sub

  Private Sub pnlGESession_ExpandedChanged() Handles pnlGESession.ExpandedChanged
    g_oSettings.ExpandGESession = Me.pnlGESession.Expanded
  End Sub

  Private Sub pnlGESessionUnassigned_ExpandedChanged() Handles pnlGESessionUnassigned.ExpandedChanged
    g_oSettings.ExpandGESessionUnassigned = Me.pnlGESessionUnassigned.Expanded
  End Sub

  Private Sub pnlSubmittedInfo_ExpandedChanged() Handles pnlSubmittedInfo.ExpandedChanged
    g_oSettings.ExpandSubmittedInfo = Me.pnlSubmittedInfo.Expanded
  End Sub

  Private Sub pnlGEOverview_ExpandedChanged() Handles pnlGEOverview.ExpandedChanged
    g_oSettings.ExpandGEOverview = Me.pnlGEOverview.Expanded
  End Sub

#End Region

#Region "Methods - Events ======================================================================"

  ''' <summary>
  ''' Event handler for clicking on the "Save Changes Permanently" button in the Device Assignment pane
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  Private Sub btnMakePermanent_Click(sender As System.Object, e As System.EventArgs) Handles btnMakePermanent.Click

    Dim fSessionAssignment As Boolean = False
    Dim dr As DialogResult = TTMsgBox.ShowForm(My.Resources.Localization.UpdatePListFromSessionConfirm, MsgBoxStyle.YesNo)

    If dr = Windows.Forms.DialogResult.Yes Then
      ' Captured before the reload so the same session can be selected again afterwards.
      Dim sessionGUID As TTSessionMetaData = _Meta

      ' Read before ShowCourse rebuilds the grid, because the rebuild loses the current selection.
      ' At least one grid column must be selected when this runs.
      fSessionAssignment = _ResultsManager.oRMGrid.SelectedColumns(0).Name.StartsWith("sa")

      If _ResultsManager._Course.MakeAssignmentsPermanent(sessionGUID) = False Then
        TTMsgBox.ShowForm(My.Resources.Localization.UnableToAssignDevices) ' display message
      Else
        TTMsgBox.ShowForm(My.Resources.Localization.DeviceAssignmentSuccess)
        _ResultsManager.ShowCourse(_ResultsManager._Course)
        ' The flag chooses which submission column gets reselected, matching the one that was
        ' selected before.
        _ResultsManager.SelectSession(sessionGUID.RepositoryGUID, fSessionAssignment) 'select it back again, flag determines which submission column

      End If
    End If

  End Sub

  Private Sub MergeProgressHandler()
    ' DoEvents keeps the progress form painting during a long merge. It also lets other queued
    ' events, including clicks, run inside this call.
    Application.DoEvents()
  End Sub

  ''' <summary>
  ''' Event handler for btnCombine which handles merging of participants that are currently in session
  ''' </summary>
  ''' <param name="sender">The standard event sender</param>
  ''' <param name="e">The standard event args</param>
  Private Sub btnCombine_Click(sender As System.Object, e As System.EventArgs) Handles btnCombine.Click

    'Load current session file and create mergelist
    Dim currentSession As TTSessionInfo = _ResultsManager._Course.Info.Session(_Meta.RepositoryGUID)
    Dim currentSF As TTSession = Nothing

    ' A missing session entry, a missing Session object or a missing file all leave currentSF as
    ' Nothing. That case shows the alert and stops.
    If Not currentSession Is Nothing AndAlso Not currentSession.Session Is Nothing Then
      If System.IO.File.Exists(currentSession.Session.FileName) Then
        currentSF = TurningFileIO.LoadSessionFile(currentSession.Session.FileName, Repository.WorkingSessionPath, _Meta)
      End If
    End If

    If currentSF Is Nothing Then
      TTMsgBox.ShowForm(My.Resources.Localization.SessionDNEAlertMessage2, MsgBoxStyle.OkOnly, My.Resources.Localization.SessionDNEAlertTitle, Me.ParentForm)
      Return
    End If

    _ResultsManager._Course.UpdateSessionFromMetadata(currentSession.Metadata, currentSF)

    ' The same metadata is applied both to the freshly loaded file and to the session object held
    ' in the course.
    _ResultsManager._Course.UpdateSessionFromMetadata(currentSession.Metadata, currentSession.Session)

    'make list of session participants which may have been renamed or to whom a we have assigned ID
    Dim mergeList As List(Of List(Of TTParticipant)) = currentSF.CreateMergingSuggestions(_ResultsManager._Course.MasterList)

    ' With no suggestions the merge dialog is never shown.
    If mergeList.Count = 0 Then
      TTMsgBox.ShowForm(My.Resources.Localization.NoMatchesWarning, MsgBoxStyle.OkOnly, My.Resources.Localization.NoMatches)
      Return 'no duplicate participants found in list
    End If

    'merge list of participants supported by session
    Dim mergeForm As New frmMergeResponders(mergeList)


    Dim dlgResult As DialogResult = mergeForm.ShowDialog()
    ' Any result other than Cancel goes ahead with the merge.
    If dlgResult <> Windows.Forms.DialogResult.Cancel Then
      Dim tDevList As New List(Of String)
      Dim progress As frmProgress = frmProgress.GetForm
      Dim tag As Integer = progress.StartProgress(My.Resources.Localization.Merging, True, False, False)

      ' Attached before merging so MergeProgress pumps messages during the merge. It is removed on
      ' both exit paths, at the save failure and at the end.
      AddHandler currentSF.MergeProgress, AddressOf MergeProgressHandler

      For Each prList As List(Of TTParticipant) In mergeForm.MergeList
        ' Index 0 is the participant that is kept, so only the others are collected. For example,
        ' a list of three participants adds two device IDs. Those devices are rechecked below and
        ' may be dropped from the unassigned list.
        For i As Integer = 1 To prList.Count - 1 'only here if merge List >0
          'Add to checklist of devices for whom we must patch gradebook
          tDevList.Add(prList(i).AssignedDeviceID)
        Next
      Next

      'Merge selected participants into a single (first) participant for each list
      currentSF.MergeParticipantLists(mergeForm.MergeList)

      ' If the save fails, the repository, session and grid updates below are all skipped. The
      ' progress form and handler are still released before returning.
      If Not TurningFileIO.SilentSaveSessionFile(currentSF, currentSF.MetaData, currentSF.FileName) Then
        TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.SessionSaveErrorAlertMessage, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, My.Resources.Localization.SessionSaveErrorAlertTitle, Me.ParentForm)
        RemoveHandler currentSF.MergeProgress, AddressOf MergeProgressHandler
        progress.StopProgress(tag)
        Return
      End If

      Application.DoEvents()
      Repository.UpdateSession(currentSF, _ResultsManager._Course)
      Application.DoEvents()
      currentSession.Update(currentSF.MetaData, False)
      ' The cached session is cleared after its metadata is updated, so later lookups work from
      ' the saved file.
      currentSession.ClearSession()

      'removing MasterGradebook related code just to get participantlist to calculate
      _ResultsManager._Course.Refresh()

      Application.DoEvents()
      ' Metadata is rebuilt from the merged file, and the course session is then brought in line
      ' with it.
      _ResultsManager._Course.Info.Session(currentSF.MetaData.RepositoryGUID).Metadata.Update(currentSF)
      _ResultsManager._Course.UpdateSessionFromMetadata(currentSF.MetaData, _ResultsManager._Course.Info.Session(currentSF.MetaData.RepositoryGUID).Session)
      Application.DoEvents()
      'Now reset the Metadata to remove the merged students and replace with retained students
      'No need to update the columns because the columns haven't changed, the student data has 
      'changed so update the student row.
      For Each prList As List(Of TTParticipant) In mergeForm.MergeList
        ' prList(0) is looked up again by ID after the course refresh, so the update uses the
        ' participant held in the refreshed MasterList.
        Dim p As TTParticipant = _ResultsManager._Course.MasterList.FindParticipantByID(prList(0).ID)
        _ResultsManager.UpdateParticipant(p)
        _ResultsManager.UpdateParticipantTotals(p)
        Application.DoEvents()
      Next

      For Each sn As String In tDevList
        Dim p As TTParticipant = _ResultsManager._Course.Unassigned.Participants(sn)
        ' A device left with no grade entries after the merge is removed from the grid and from
        ' the course's unassigned list. A device that still has entries only has its row redrawn.
        If _ResultsManager._Course.GradeEntriesByUnassignedDevice(p.AssignedDeviceID).Count < 1 Then
          'we can remove it from the unassigned list now
          'The student has been merged to some other student and no longer has any submissions in session 
          '      ' provided he is the only student on this device, we can remove him from the unassigned list
          _ResultsManager.RemoveParticipant(p)
          p.Remove() 'remove it from the course list of unassigned too.
          _ResultsManager.UpdateUnassignedState()
        Else
          _ResultsManager.UpdateParticipant(p)
        End If
        Application.DoEvents()
      Next
      ' Course info and the results view are refreshed once, after every row change is done.
      _ResultsManager._Course.UpdateInfo()
      _ResultsManager.Refresh()

      RemoveHandler currentSF.MergeProgress, AddressOf MergeProgressHandler
      progress.StopProgress(tag)
    End If

  End Sub

#End Region

End Class
End Namespace
