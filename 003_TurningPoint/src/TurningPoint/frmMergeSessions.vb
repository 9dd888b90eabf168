' Shows a checklist of active sessions grouped by course and merges two or more checked sessions
' into one new session, which is saved to a file and registered in the repository. Load calls
' Populate, and checking items enables Merge. The Merge click resolves each checked entry to a
' loaded TTSession, copies its images and passages folders into a per-merge temp folder, then runs
' either ParticipantMerge or QuestionMerge. Both build the new session in the repository's working
' session path, delete the sources' working directories, ask for a file name and, on OK, restore
' the copied folders, save, and set the result that GetGenerated returns.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports TTUI
Imports System.IO

Namespace TurningPoint
Friend Class frmMergeSessions

  ''' <summary>
  ''' Session to pre-check in Populate, matched by reference. Set it with SetSelected before the
  ''' form loads, because Populate runs in Load.
  ''' </summary>
  Private oSelected As Lorvonia.Repository.TTSessionInfo = Nothing
  ''' <summary>
  ''' Set only after a merge is saved and added to a course or the merged collection; otherwise
  ''' Nothing.
  ''' </summary>
  Private oGenerated As Lorvonia.Repository.TTSessionInfo = Nothing
  ''' <summary>
  ''' Per-merge temp folder ending in a backslash, set at the start of each Merge click. CopyImages,
  ''' RestoreImages and the cancel paths all read it.
  ''' </summary>
  Private sTempPath As String = ""

  ''' <summary>
  ''' Callers read this after the dialog returns OK.
  ''' </summary>
  Public Function GetGenerated() As Lorvonia.Repository.TTSessionInfo
    Return oGenerated
  End Function

  Public Sub SetSelected(ByVal Selected As Lorvonia.Repository.TTSessionInfo)
    oSelected = Selected
  End Sub

  ''' <summary>
  ''' Rebuilds the list from scratch, one group per active course, skipping the Anonymous and Acuity
  ''' courses and courses with no sessions. Each item's Tag holds the TTSessionInfo that
  ''' btnMerge_Click casts back, and each group's Tag holds its course.
  ''' </summary>
  Public Sub Populate()
    Dim iIndex As Integer
    Dim oCourse As Lorvonia.Repository.TTCourseInfo
    Dim oItem As ListViewItem
    Dim oSession As Lorvonia.Repository.TTSessionInfo

    lstvSessions.ShowGroups = True
    lstvSessions.Clear()
    lstvSessions.Groups.Clear()
    ' Clear also removes columns, so the single column is re-added and sized to the visible width.
    lstvSessions.Columns.Add("colName")
    lstvSessions.Columns(0).Width = lstvSessions.ClientRectangle.Width

    For Each oCourse In Lorvonia.Repository.Repository.ActiveCourses
      If (oCourse IsNot Lorvonia.Repository.Repository.Anonymous) AndAlso (oCourse IsNot Lorvonia.Repository.Repository.Acuity) AndAlso (oCourse.SessionCount > 0) Then
        iIndex = lstvSessions.Groups.Add(New ListViewGroup(oCourse.Name))
        lstvSessions.Groups(iIndex).Tag = oCourse
        For Each oSession In oCourse.ActiveSessions
          oItem = New ListViewItem
          oItem.Text = oSession.Name
          oItem.Tag = oSession
          lstvSessions.Groups(iIndex).Items.Add(oItem)
          ' Checking the preselected item raises ItemChecked, which keeps the Merge button state
          ' current.
          If oSession Is oSelected Then
            oItem.Checked = True
          End If
          ' Adding the item to a group alone does not display it, so it is also added to the
          ' list's Items.
          lstvSessions.Items.Add(oItem)
        Next
      End If
    Next
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub frmMergeSessions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Call Populate()
  End Sub

  ''' <summary>
  ''' Every checked session copies into the same two temp subfolders, so their images and passages
  ''' are gathered in one place before CleanUp deletes the source working directories.
  ''' </summary>
  Private Sub CopyImages(ByVal oSession As TTSession)
    TTDirectory.CopyFolder(oSession.WorkingDirectory & "images", sTempPath & "images")
    TTDirectory.CopyFolder(oSession.WorkingDirectory & "passages", sTempPath & "passages")
  End Sub

  ''' <summary>
  ''' Copies the gathered folders into the merged session's working directory, then empties the temp
  ''' folder.
  ''' </summary>
  Private Sub RestoreImages(ByVal oSession As TTSession)
    TTDirectory.CopyFolder(sTempPath & "images", oSession.WorkingDirectory & "images")
    TTDirectory.CopyFolder(sTempPath & "passages", oSession.WorkingDirectory & "passages")
    TTDirectory.ClearFolder(sTempPath)
  End Sub

  Private Sub btnMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMerge.Click
    Dim oFileData As TTSessionInfo
    Dim oSession As TTSession
    Dim iIndex As Integer
    Dim oSessions As New List(Of TTSession)

    ' A fresh GUID-named folder under the system temp path keeps separate merges from sharing
    ' files. The backslash is appended after the folder is created so later concatenation with
    ' "images" forms a child path.
    sTempPath = IO.Path.GetTempPath & PublicMethods.ShowGUID(Guid.NewGuid)
    IO.Directory.CreateDirectory(sTempPath)
    sTempPath &= "\"

    For iIndex = 0 To lstvSessions.CheckedItems.Count - 1
      oFileData = CType(lstvSessions.CheckedItems(iIndex).Tag, TTSessionInfo)
      oSession = oFileData.Session
      ' Session is Nothing when the stored session can't be found. The merge is then abandoned:
      ' the item is unchecked, the temp folder is emptied, and the user can retry with the rest.
      If oSession IsNot Nothing Then
        oSessions.Add(oSession)
        CopyImages(oSession)
      Else
        TTMsgBox.ShowForm("Merge failed because session '" & oFileData.Name & "' could not be located.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        lstvSessions.CheckedItems(iIndex).Checked = False
        TTDirectory.ClearFolder(sTempPath)
        Exit Sub
      End If
    Next

    If (optParticipant.Checked) Then
      ParticipantMerge(oSessions)
    Else
      QuestionMerge(oSessions)
    End If
  End Sub


  ''' <summary>
  ''' Appends "_2", "_3" and so on to the device ID until the merged session's participant list has
  ''' no entry under that key. For example, if "A1_2" is taken, the result is "A1_3". The unsuffixed
  ''' ID is never returned.
  ''' </summary>
  Public Function FindFreeDeviceID(ByVal oSession As TTSession, ByVal sDeviceID As String) As String
    Dim iIndex As Integer

    iIndex = 2
    While (oSession.ParticipantList.Participants(sDeviceID & "_" & iIndex) IsNot Nothing)
      iIndex += 1
    End While
    FindFreeDeviceID = sDeviceID & "_" & iIndex

  End Function

  ''' <summary>
  ''' Applies Common.DeleteIfExists to each source session's working directory.
  ''' </summary>
  Private Sub CleanUp(ByVal oSessions As List(Of TTSession))
    Dim oSession As TTSession

    For Each oSession In oSessions
      Common.DeleteIfExists(oSession.WorkingDirectory)
    Next

  End Sub


  ''' <summary>
  ''' Merges participants across sessions. Every non-anonymous question of every source is copied
  ''' separately, in source order. Participants are matched by ID when they have one, otherwise by
  ''' device ID, and each source response is re-keyed to the matched merged participant's device ID.
  ''' </summary>
  Private Sub ParticipantMerge(ByVal oSessions As List(Of TTSession))
    Dim oSession As New TTSession(oSessions(0).SessionType)
    Dim oParticipantsNoDevice As New SortedList(Of String, TTParticipant)
    Dim oParticipantsNoID As New SortedList(Of String, TTParticipant)
    Dim oSource As TTSession
    Dim oQuestion As TTQuestion
    Dim oQuestions As List(Of TTQuestion)
    Dim oResponse As TTResponse
    Dim oGenParticipant As TTParticipant
    Dim oParticipant As TTParticipant
    Dim oResponses As New List(Of List(Of TTParticipant))
    Dim iCount As Integer
    Dim oSaveDialog As Windows.Forms.SaveFileDialog
    Dim sName As String
    Dim gKey As Guid
    Dim ePromptResult As frmMergePrompt.eMergePromptResult
    Dim oParticipantList As TTParticipantList
    Dim oCourse As TTCourseInfo

    oSession.WorkingDirectory = Lorvonia.Repository.Repository.WorkingSessionPath
    ' The working path is emptied before the new session is built in it.
    TTDirectory.ClearFolder(Lorvonia.Repository.Repository.WorkingSessionPath)
    oQuestions = New List(Of TTQuestion)

    ' The first source's list name and GUID are remembered. If any source has a different GUID
    ' (see below), gKey becomes Empty and the merged list keeps its generated name.
    sName = oSessions(0).ParticipantList.Name
    gKey = oSessions(0).ParticipantList.GUID
    oSession.Merged = True

    ' Starts the merged session with an empty participant list.
    oSession.ApplyParticipantList(New TTParticipantList, Nothing, False)

    oParticipantList = oSession.ParticipantList


    oParticipantList.Name = "Merged Session " & Replace(Now.ToShortDateString, "/", "-") & " " & Replace(Now.ToShortTimeString, "/", "-")

    For Each oSource In oSessions
      oSession.ParticipantList.MergeHeaders(oSource.ParticipantList)
      ' oQuestions is rebuilt for each source, with a Nothing placeholder for anonymous questions.
      ' Position iCount therefore still matches oSource.Question(iCount) in the response loop
      ' below, and anonymous responses are dropped.
      oQuestions.Clear()
      For Each oQuestion In oSource.Questions
        If Not oQuestion.Anonymous Then
          oQuestion = oSession.CopyQuestion(oQuestion)
          oQuestion.ClearResponses()
          oQuestions.Add(oQuestion)
        Else
          oQuestions.Add(Nothing)
        End If
      Next

      If gKey <> oSource.ParticipantList.GUID Then gKey = Guid.Empty

      For Each oParticipant In oSource.Participants
        oGenParticipant = Nothing
        ' On the first sighting of an ID, a new participant is created. It keeps the source device
        ' ID if no responder in the merged session has it, or if that responder already belongs to
        ' this new participant; otherwise it gets a suffixed ID. Later sightings reuse that
        ' participant and only fill in a missing device ID.
        If (oParticipant.ID IsNot Nothing AndAlso oParticipant.ID.Length > 0) Then
          If Not oParticipantsNoID.ContainsKey(oParticipant.ID) Then
            oGenParticipant = oSession.ParticipantList.AddParticipant
            oParticipant.CopyInfoTo(oGenParticipant, False)
            If (oSession.Responder(oParticipant.AssignedDeviceID) Is Nothing) Then
              oGenParticipant.AssignDeviceID(oParticipant.AssignedDeviceID)
            ElseIf (oSession.Responder(oParticipant.AssignedDeviceID).Participant Is oGenParticipant) Then
              oGenParticipant.AssignDeviceID(oParticipant.AssignedDeviceID)
            Else
              oGenParticipant.AssignDeviceID(FindFreeDeviceID(oSession, oParticipant.AssignedDeviceID))
            End If
            oParticipantsNoID.Add(oGenParticipant.ID, oGenParticipant)
          Else
            oGenParticipant = oParticipantsNoID(oParticipant.ID)
            If (oGenParticipant.AssignedDeviceID Is Nothing) OrElse (oGenParticipant.AssignedDeviceID = "") Then
              If (oSession.ParticipantList.Participants(oParticipant.AssignedDeviceID) Is Nothing) Then
                oGenParticipant.AssignDeviceID(oParticipant.AssignedDeviceID)
              Else
                oGenParticipant.AssignDeviceID(FindFreeDeviceID(oSession, oParticipant.AssignedDeviceID))
              End If
            End If
          End If
        ElseIf (oParticipant.AssignedDeviceID IsNot Nothing) AndAlso (oParticipant.AssignedDeviceID <> "") Then
          If oSession.ParticipantList.Participants(oParticipant.AssignedDeviceID) Is Nothing Then
            oGenParticipant = oSession.ParticipantList.AddParticipant
            oParticipant.CopyInfoTo(oGenParticipant, False)
            oParticipantsNoDevice.Add(oParticipant.AssignedDeviceID, oGenParticipant)
            oGenParticipant.AssignDeviceID(oParticipant.AssignedDeviceID)
          ElseIf Not oParticipantsNoDevice.ContainsKey(oParticipant.AssignedDeviceID) Then
            oGenParticipant = oSession.ParticipantList.AddParticipant
            oParticipant.CopyInfoTo(oGenParticipant, False)
            oGenParticipant.AssignDeviceID(FindFreeDeviceID(oSession, oParticipant.AssignedDeviceID))
            oParticipantsNoDevice.Add(oGenParticipant.AssignedDeviceID, oGenParticipant)
          Else
            oGenParticipant = oParticipantsNoDevice(oParticipant.AssignedDeviceID)
            If (oGenParticipant.ID IsNot Nothing) AndAlso (oGenParticipant.ID <> "") Then
              oGenParticipant = oSession.ParticipantList.AddParticipant
              oParticipant.CopyInfoTo(oGenParticipant, False)
              oGenParticipant.AssignDeviceID(FindFreeDeviceID(oSession, oParticipant.AssignedDeviceID))
              oParticipantsNoDevice.Add(oGenParticipant.AssignedDeviceID, oGenParticipant)
            End If
          End If
        End If
        ' oGenParticipant is still Nothing only for a participant with neither an ID nor a device
        ' ID, whose responses are then skipped.
        If oGenParticipant IsNot Nothing Then
          For iCount = 0 To oSource.QuestionCount - 1
            oQuestion = oSource.Question(iCount)
            oResponse = oQuestion.Responses(oParticipant.AssignedDeviceID)
            If oResponse IsNot Nothing AndAlso oQuestions(iCount) IsNot Nothing Then
              ' The response keeps its offset from the question start. For example, a response
              ' 7500 ms after the source question started is placed 7500 ms after the copied
              ' question's StartTime.
              oQuestions(iCount).AddResponse(oGenParticipant.AssignedDeviceID, oResponse.Response, oQuestions(iCount).StartTime.AddMilliseconds((oResponse.Time - oQuestion.StartTime).TotalMilliseconds))
            End If
          Next
        End If

      Next

    Next

    ' Runs before the save dialog, so the source working directories are removed even if the user
    ' cancels. Their images then remain only in the temp folder until it is cleared.
    CleanUp(oSessions)

    If (gKey <> Guid.Empty) Then
      oSession.ParticipantList.Name = sName
      oSession.ParticipantList.GUID = gKey
    End If

    For Each oQuestion In oSession.Questions
      ' Scoring waits until every source's responses have been added.
      oQuestion.Score()
    Next

    oSaveDialog = New Windows.Forms.SaveFileDialog
    oSaveDialog.InitialDirectory = Lorvonia.Repository.Repository.SessionDirectory
    oSaveDialog.Filter = "Sessions (*.tpzx)|*.tpzx"
    oSaveDialog.FileName = "Merged Sessions " & Now.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "-")
    If oSaveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
      ' Defaults to the merged collection. Only when all sources shared one participant list GUID
      ' and a course with that GUID exists is the user asked whether to add the session to that
      ' course instead.
      ePromptResult = frmMergePrompt.eMergePromptResult.Merged
      oCourse = Nothing
      RestoreImages(oSession)
      Lorvonia.Repository.Repository.SaveSessionFile(oSession, Nothing, oSaveDialog.FileName, False)
      If (gKey <> Guid.Empty) Then
        oCourse = Lorvonia.Repository.Repository.FindCourse(gKey)
        If (oCourse IsNot Nothing) Then
          ePromptResult = frmMergePrompt.ShowMergePrompt(sName)
        End If
      End If
      If (ePromptResult = frmMergePrompt.eMergePromptResult.Merged) Then
        Me.oGenerated = Lorvonia.Repository.Repository.Merged.AddSession(oSession)
      ElseIf (ePromptResult = frmMergePrompt.eMergePromptResult.Course) Then
        Me.oGenerated = oCourse.AddSession(oSession)
      End If
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Hide()
    Else
      ' On cancel the temp copy is discarded and the form stays open.
      TTDirectory.ClearFolder(sTempPath)
    End If

  End Sub

  ''' <summary>
  ''' Merges by question. Non-anonymous questions are grouped, with each unrepolled question in its
  ''' own group and questions sharing a RepollGUID pooled together across sessions. Responders are
  ''' copied, renaming clashes, and every source participant gets its own merged participant without
  ''' deduplication. Each group then yields one or more merged questions.
  ''' </summary>
  Private Sub QuestionMerge(ByVal oSessions As List(Of TTSession))
    Dim oSession As New TTSession(oSessions(0).SessionType)
    Dim oSource As TTSession
    Dim oQuestion As TTQuestion
    Dim oQuestions As New List(Of TTQuestion)
    Dim oResponse As TTResponse
    Dim oGenParticipant As TTParticipant
    Dim oParticipant As TTParticipant
    Dim oResponder As TTResponder
    Dim oParticipantsNoID As New SortedList(Of String, TTParticipant)
    Dim oParticipantsNoDevice As New SortedList(Of String, TTParticipant)
    Dim oMergeTable As List(Of List(Of TTQuestion))
    Dim oAllRepolls As New SortedList(Of Guid, List(Of TTQuestion))
    Dim oQuestionGroup As New List(Of List(Of TTQuestion))
    Dim iIndex As Integer
    Dim iCount As Integer
    Dim oSaveDialog As Windows.Forms.SaveFileDialog

    oSession.WorkingDirectory = Lorvonia.Repository.Repository.WorkingSessionPath
    TTDirectory.ClearFolder(Lorvonia.Repository.Repository.WorkingSessionPath)

    oSession.Merged = True
    oSession.ApplyParticipantList(New TTParticipantList, Nothing, False)


    oSession.ParticipantList.Name = "Merged Session " & Replace(Now.ToShortDateString, "/", "-") & " " & Replace(Now.ToShortTimeString, "/", "-")

    For Each oSource In oSessions
      oSession.ParticipantList.MergeHeaders(oSource.ParticipantList)
      For Each oQuestion In oSource.Questions
        If Not oQuestion.Anonymous Then
          If oQuestion.RepollGUID = Guid.Empty Then
            oQuestions = New List(Of TTQuestion)
            oQuestions.Add(oQuestion)
            oQuestionGroup.Add(oQuestions)
          ElseIf oAllRepolls.ContainsKey(oQuestion.RepollGUID) Then
            oAllRepolls(oQuestion.RepollGUID).Add(oQuestion)
          Else
            oQuestions = New List(Of TTQuestion)
            oQuestions.Add(oQuestion)
            oQuestionGroup.Add(oQuestions)
            oAllRepolls.Add(oQuestion.RepollGUID, oQuestions)
          End If
        End If
      Next
      For Each oResponder In oSource.Responders
        If oSession.Responder(oResponder.DeviceID) Is Nothing Then
          oSession.AddResponder(oResponder.DeviceID, oResponder.FirstName, oResponder.LastName, oResponder.UserID)
        Else
          ' The clashing DeviceID is changed on the source responder object itself, not only on
          ' the added copy.
          oResponder.DeviceID = FindFreeDeviceID(oSession, oResponder.DeviceID)
          oSession.AddResponder(oResponder.DeviceID, oResponder.FirstName, oResponder.LastName, oResponder.UserID)
        End If
      Next
      For Each oParticipant In oSource.Participants
        oGenParticipant = oSession.ParticipantList.AddParticipant
        oParticipant.CopyInfoTo(oGenParticipant, False)
        ' Only participants who answered something are given their responder's device ID.
        If oParticipant.ResponseCount > 0 Then
          oGenParticipant.AssignDeviceID(oParticipant.Responder.DeviceID)
        End If
      Next
    Next

    For Each oQuestions In oQuestionGroup
      oMergeTable = New List(Of List(Of TTQuestion))
      iCount = 0
      oSource = Nothing
      For Each oQuestion In oQuestions
        ' Starts a new row whenever the parent session changes. Questions from one source sit
        ' together in the group because sources are read one after another, giving one row per
        ' session.
        If oQuestion.Parent IsNot oSource Then
          oSource = oQuestion.Parent
          oMergeTable.Add(New List(Of TTQuestion))
        End If
        oMergeTable(oMergeTable.Count - 1).Add(oQuestion)
        If oMergeTable(oMergeTable.Count - 1).Count > iCount Then iCount = oMergeTable(oMergeTable.Count - 1).Count
      Next
      ' Rows are aligned from their ends, so each session's latest polls merge together. For
      ' example, rows [A1,A2] and [B1] give iCount 2. At iIndex 1, only A1 is copied. At iIndex 0,
      ' A2 is copied and B1's responses are added to it.
      For iIndex = iCount - 1 To 0 Step -1
        oQuestion = Nothing
        For iCount = 0 To oMergeTable.Count - 1
          If oMergeTable(iCount).Count > iIndex Then
            oQuestions = oMergeTable(iCount)
            If oQuestion Is Nothing Then
              ' The first row that reaches this depth supplies the copied question; later rows
              ' only contribute responses.
              oQuestion = oSession.CopyQuestion(oQuestions(oQuestions.Count - iIndex - 1))
              oQuestion.ClearResponses()
            End If
            For Each oResponse In oQuestions(oQuestions.Count - iIndex - 1).Responses
              oQuestion.AddResponse(oResponse.Responder.DeviceID, oResponse.Response, oQuestion.StartTime.AddMilliseconds((oResponse.Time - oQuestions(oQuestions.Count - iIndex - 1).StartTime).TotalMilliseconds))
            Next
          End If
        Next
      Next
    Next

    For Each oQuestion In oSession.Questions
      oQuestion.Score()
    Next

    ' As in ParticipantMerge, the source working directories are deleted before the user chooses
    ' whether to save.
    CleanUp(oSessions)

    oSaveDialog = New Windows.Forms.SaveFileDialog
    oSaveDialog.InitialDirectory = Lorvonia.Repository.Repository.SessionDirectory
    oSaveDialog.Filter = "Sessions (*.tpzx)|*.tpzx"
    oSaveDialog.FileName = "Merged Sessions " & Now.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "-")
    If oSaveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
      RestoreImages(oSession)
      Lorvonia.Repository.Repository.SaveSessionFile(oSession, Nothing, oSaveDialog.FileName, False)
      ' Question merges are always added to the merged collection, with no course prompt.
      Me.oGenerated = Lorvonia.Repository.Repository.Merged.AddSession(oSession)
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Hide()
    Else
      TTDirectory.ClearFolder(sTempPath)
    End If

  End Sub

  Private Sub lstvSessions_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstvSessions.ItemChecked
    ' Merging needs at least two checked sessions.
    If lstvSessions.CheckedItems.Count >= 2 Then btnMerge.Enabled = True Else btnMerge.Enabled = False
  End Sub

End Class
End Namespace
