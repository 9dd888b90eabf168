' Lets the user pick which of a session's questions belong to one version and in what order,
' through a modal dialog. Display fills the version list from the existing version and the master
' list with the session's remaining questions, and each item's Tag holds a question Guid. Toolbar
' buttons and drag and drop move items between the two lists or reorder the version list.
' _sourceListView records which list started a drag, so the drop handlers can tell a reorder from
' an add or a remove. On OK, Display builds a new version in the version list's order and hands it
' to ReplaceVersion along with the old version.
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Public Class frmVersionEdit
  ''' <summary>
  ''' Kept so that RemoveQuestionFromVersion can rebuild the master list from the session after the
  ''' dialog is open.
  ''' </summary>
  Private _questionList As TTSession

  Private _imgAddRemove As ImageList = Nothing
  Private _imgUpDown As ImageList = Nothing

  ''' <summary>
  ''' Set by each ItemDrag handler and read by the DragEnter and DragDrop handlers; it is never
  ''' cleared, so it holds the list of the most recent drag.
  ''' </summary>
  Private _sourceListView As ListView = Nothing

  ''' <summary>
  ''' Returns OK only after the session has been changed; Cancel leaves the session untouched.
  ''' </summary>
  Public Overloads Shared Function Display(ByVal questionList As TTSession, ByVal versionId As String) As DialogResult

    Using form As New frmVersionEdit
    form._questionList = questionList

    form.lblEditVersion.Text = Common.DisplayString(My.Resources.Localization.EditVersionX, versionId)

    'populate version list
    form.lstvVersionList.Items.Clear()
    form.lstvVersionList.Columns.Clear()
    form.lstvVersionList.Columns.Add(My.Resources.Localization.Text)
    ' One column as wide as the list's client area, so question text uses the full width.
    form.lstvVersionList.Columns(0).Width = form.lstvVersionList.ClientSize.Width

    Dim version As TTVersion = questionList.Version(versionId)

    ' A missing version leaves the version list empty, so every session question shows in the
    ' master list.
    If version Is Nothing Then
      'dont add anything to list
    Else
      Dim I As Integer
      For I = 0 To version.QuestionCount - 1
        Dim txt As String = Common.ReplaceSpecialChars(version.Questions(I).Text)
        If txt = "" Then
          txt = My.Resources.Localization.EnterQuestionText
        End If
        ' The Tag is the Guid of the underlying session question, not of the versioned copy, so it
        ' matches the master list's Tags and the lookups below.
        form.lstvVersionList.Items.Add(txt).Tag = version.Questions(I).Base.Guid
      Next
    End If

    'populate master question list
    PopulateMasterList(form.lstvMasterList, form.lstvVersionList, form._questionList)

    If form.ShowDialog = DialogResult.OK Then
      Dim newVersion As TTVersion = questionList.AddVersion("$$" & versionId)

      For i As Integer = 0 To form.lstvVersionList.Items.Count - 1
        Dim questionId As Guid = form.lstvVersionList.Items(i).Tag
        ' An existing versioned question is reused when its Guid matches; otherwise the plain
        ' session question is added, and a Guid found in neither is skipped.
        Dim versionedQuestion As TTVersionedQuestion = If(version Is Nothing, Nothing, GetQuestionFromVersion(version, questionId))
        If versionedQuestion IsNot Nothing Then
          newVersion.AddQuestion(versionedQuestion)
        Else
          Dim question As TTQuestion = GetQuestionFromMasterList(questionList, questionId)
          If question IsNot Nothing Then
            newVersion.AddQuestion(question)
          End If
        End If
      Next

      questionList.ReplaceVersion(version, newVersion, versionId)
      questionList.MakeDirty()
      Return DialogResult.OK
    Else
      Return DialogResult.Cancel
    End If
    End Using
  End Function

  ''' <summary>
  ''' Lists each session question whose Guid is not in the version list, in session order. For
  ''' example, with session questions Q1, Q2, Q3 and a version holding Q2, the master list shows Q1
  ''' and Q3.
  ''' </summary>
  Private Shared Sub PopulateMasterList(ByRef lstvMaster As ListView, ByRef lstvVersion As ListView, ByRef questionList As TTSession)
    lstvMaster.Items.Clear()
    lstvMaster.Columns.Clear()
    lstvMaster.Columns.Add(My.Resources.Localization.Text)
    lstvMaster.Columns(0).Width = lstvMaster.ClientSize.Width

    For I As Integer = 0 To questionList.QuestionCount - 1
      If QuestionExistsInList(lstvVersion, questionList.Question(I).Guid) = False Then
        Dim txt As String = Common.ReplaceSpecialChars(questionList.Question(I).Text)
        If txt = "" Then
          txt = My.Resources.Localization.EnterQuestionText
        End If
        lstvMaster.Items.Add(txt).Tag = questionList.Question(I).Guid
      End If
    Next
  End Sub

  ''' <summary>
  ''' A linear scan that reads each item's Tag as a Guid.
  ''' </summary>
  Private Shared Function QuestionExistsInList(ByRef lstvQuestionList As ListView, ByVal id As Guid) As Boolean
    For i As Integer = 0 To lstvQuestionList.Items.Count - 1
      Dim questionId As Guid = lstvQuestionList.Items(i).Tag
      If questionId = id Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Returns the first versioned question whose base Guid matches, or Nothing.
  ''' </summary>
  Private Shared Function GetQuestionFromVersion(ByVal version As TTVersion, ByVal id As Guid) As TTVersionedQuestion
    For i As Integer = 0 To version.QuestionCount - 1
      If version.Questions(i).Base.Guid = id Then
        Return version.Questions(i)
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Returns the first session question with a matching Guid, or Nothing.
  ''' </summary>
  Private Shared Function GetQuestionFromMasterList(ByVal questionList As TTSession, ByVal id As Guid) As TTQuestion
    For i As Integer = 0 To questionList.QuestionCount - 1
      If questionList.Question(i).Guid = id Then
        Return questionList.Question(i)
      End If
    Next
    Return Nothing
  End Function

  Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
    DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub


  Private Sub btnSaveEdits_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveEdits.Click
    DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' The images are added in a fixed order, giving index 0 and index 1 in each list; the Nothing
  ''' checks stop a second Load from building the lists again.
  ''' </summary>
  Private Sub frmVersionEdit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    If _imgAddRemove Is Nothing Then
      _imgAddRemove = New ImageList
      Dim img As Image
      img = My.Resources.Resources.LeftArrow
      _imgAddRemove.Images.Add(img)
      img = My.Resources.Resources.RightArrow
      _imgAddRemove.Images.Add(img)
      tbrAddRemove.ImageList = _imgAddRemove
    End If

    If _imgUpDown Is Nothing Then
      _imgUpDown = New ImageList
      Dim img As Image
      img = My.Resources.Resources.UpArrow
      _imgUpDown.Images.Add(img)
      img = My.Resources.Resources.DownArrow
      _imgUpDown.Images.Add(img)
      tbrUpDown.ImageList = _imgUpDown
    End If
  End Sub

  ''' <summary>
  ''' Frees the image lists created in Load.
  ''' </summary>
  Private Sub frmVersionEdit_Disposed(sender As Object, e As System.EventArgs) Handles MyBase.Disposed
    If _imgAddRemove IsNot Nothing Then _imgAddRemove.Dispose()
    If _imgUpDown IsNot Nothing Then _imgUpDown.Dispose()
  End Sub

  Private Sub tbrAddRemove_ButtonClick(sender As System.Object, e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrAddRemove.ButtonClick
    ' The button's position picks the action: the first adds the selected master item and the
    ' second removes the selected version item. Either acts only when exactly one item is
    ' selected.
    Select Case tbrAddRemove.Buttons.IndexOf(e.Button)
      Case 0 'Add
        If lstvMasterList.SelectedItems.Count = 1 Then
          AddQuestionToVersion(lstvMasterList.SelectedItems(0))
        End If

      Case 1 'Remove
        If lstvVersionList.SelectedItems.Count = 1 Then
          RemoveQuestionFromVersion(lstvVersionList.SelectedItems(0))
        End If
    End Select
  End Sub

  Private Sub tbrUpDown_ButtonClick(sender As System.Object, e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrUpDown.ButtonClick
    Select Case tbrUpDown.Buttons.IndexOf(e.Button)
      Case 0
        MoveQuestionUp()

      Case 1
        MoveQuestionDown()
    End Select
  End Sub

  ''' <summary>
  ''' An index of -1 places the item after the selected version item, or at the end if none is
  ''' selected. For example, with four items and item 1 selected, it goes in at 2; with nothing
  ''' selected it goes in at 4.
  ''' </summary>
  Private Sub AddQuestionToVersion(ByVal lvQuestion As ListViewItem, Optional ByVal index As Integer = -1)
    If lvQuestion IsNot Nothing Then
      Dim mastIndex As Integer = lvQuestion.Index

      If index = -1 Then
        index = lstvVersionList.Items.Count
        If lstvVersionList.SelectedIndices.Count = 1 Then
          index = lstvVersionList.SelectedIndices(0) + 1
        End If
      End If

      ' A new item is made from the text and Tag rather than moving the master's ListViewItem.
      lstvVersionList.Items.Insert(index, lvQuestion.Text).Tag = lvQuestion.Tag
      ' The item's Index is still valid here because the insert went into the other list.
      lstvMasterList.Items.RemoveAt(lvQuestion.Index)

      ' For example, removing index 2 from three master items leaves two, so the selection is
      ' clamped to index 1.
      If lstvMasterList.Items.Count > 0 Then 'select the same index in the next list.  If not availible, select the next index up.  If not availible, select the last item in the list.
        If mastIndex >= lstvMasterList.Items.Count Then
          mastIndex = lstvMasterList.Items.Count - 1
        End If
        lstvMasterList.Items(mastIndex).Selected = True
      End If
    End If

  End Sub

  Private Sub RemoveQuestionFromVersion(ByVal lvQuestion As ListViewItem)
    If lvQuestion IsNot Nothing Then
      Dim index As Integer = lvQuestion.Index

      lstvVersionList.Items.RemoveAt(lvQuestion.Index)
      ' Rebuilding the list puts the removed question back at its session position instead of at
      ' the end.
      PopulateMasterList(lstvMasterList, lstvVersionList, _questionList)

      If lstvVersionList.Items.Count > 0 Then 'select the same index in the next list.  If not availible, select the next index up.  If not availible, select the last item in the list.
        If index >= lstvVersionList.Items.Count Then
          index = lstvVersionList.Items.Count - 1
        End If
        lstvVersionList.Items(index).Selected = True
      End If
    End If
  End Sub

  Private Sub MoveQuestionUp()
    ' Swaps with the item above by removing and reinserting it; the top item stays put.
    If lstvVersionList.SelectedItems.Count = 1 Then
      Dim lvQuestion As ListViewItem = lstvVersionList.SelectedItems(0)
      Dim index As Integer = lvQuestion.Index

      If index > 0 Then
        lstvVersionList.Items.RemoveAt(index)
        lstvVersionList.Items.Insert(index - 1, lvQuestion)
      End If
    End If
  End Sub

  Private Sub MoveQuestionDown()
    If lstvVersionList.SelectedItems.Count = 1 Then
      Dim lvQuestion As ListViewItem = lstvVersionList.SelectedItems(0)
      Dim index As Integer = lvQuestion.Index

      ' The last item stays put.
      If lstvVersionList.Items.Count <> (index + 1) Then
        lstvVersionList.Items.RemoveAt(index)
        lstvVersionList.Items.Insert(index + 1, lvQuestion)
      End If
    End If
  End Sub

  Private Sub MoveQuestionToIndex(ByVal lvQuestion As ListViewItem, ByVal index As Integer)
    ' The index is taken before removal, so a downward drag lands just after the target. For
    ' example, dragging A onto C in A, B, C, D gives B, C, A, D.
    If lvQuestion IsNot Nothing And index >= 0 And index <= lstvVersionList.Items.Count Then
      lstvVersionList.Items.RemoveAt(lvQuestion.Index)
      lstvVersionList.Items.Insert(index, lvQuestion)
    End If
  End Sub

  Private Sub lstvVersionList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstvVersionList.ItemDrag
    ' Records the source so the drop handlers know this drag began in the version list.
    _sourceListView = DirectCast(sender, ListView)
    lstvVersionList.DoDragDrop(e.Item, DragDropEffects.Move)
  End Sub

  Private Sub lstvVersionList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvVersionList.DragEnter
    ' Accepts a ListViewItem dragged from either list.
    If e.Data.GetDataPresent(GetType(ListViewItem)) Then
      e.Effect = DragDropEffects.Move
    End If
  End Sub

  Private Sub lstvVersionList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvVersionList.DragDrop
    If e.Data.GetDataPresent(GetType(ListViewItem)) Then  'reordering list
      ' MousePosition is in screen coordinates, so it is converted before the hit test.
      Dim p As Point = lstvVersionList.PointToClient(MousePosition)
      If (_sourceListView IsNot Nothing) AndAlso (_sourceListView Is lstvVersionList) Then
        Dim lvItem As ListViewItem = e.Data.GetData(GetType(ListViewItem))
        'get item at dragpoint in target listview
        Dim targetItem As ListViewItem = lstvVersionList.GetItemAt(p.X, p.Y)
        ' A drop on empty space inside the version list leaves the order unchanged.
        If targetItem IsNot Nothing Then
          'get index of target and insert
          Dim index As Integer = targetItem.Index
          MoveQuestionToIndex(lvItem, index)
        End If

      ElseIf (_sourceListView IsNot Nothing) AndAlso (_sourceListView Is lstvMasterList) Then 'adding question from master to version list
        Dim lvItem As ListViewItem = e.Data.GetData(GetType(ListViewItem))

        ' A drop on empty space appends; a drop on an item inserts before it. Passing an explicit
        ' index skips AddQuestionToVersion's selection-based placement.
        Dim index As Integer = lstvVersionList.Items.Count
        Dim targetItem As ListViewItem = lstvVersionList.GetItemAt(p.X, p.Y)
        If targetItem IsNot Nothing Then
          index = targetItem.Index
        End If

        AddQuestionToVersion(lvItem, index)
      End If
    End If
  End Sub


  Private Sub lstvMasterList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstvMasterList.ItemDrag
    _sourceListView = DirectCast(sender, ListView)
    lstvMasterList.DoDragDrop(e.Item, DragDropEffects.Move)
  End Sub

  Private Sub lstvMasterList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvMasterList.DragEnter
    ' Only drags that began in the version list are accepted, so dragging within the master list
    ' does nothing.
    If e.Data.GetDataPresent(GetType(ListViewItem)) AndAlso (_sourceListView IsNot Nothing) AndAlso (_sourceListView Is lstvVersionList) Then
      e.Effect = DragDropEffects.Move
    End If
  End Sub

  Private Sub lstvMasterList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvMasterList.DragDrop
    If e.Data.GetDataPresent(GetType(ListViewItem)) AndAlso (_sourceListView IsNot Nothing) AndAlso (_sourceListView Is lstvVersionList) Then  'removing question from list
      Dim lvItem As ListViewItem = e.Data.GetData(GetType(ListViewItem))
      ' Removal rebuilds the master list, so the question reappears there in session order.
      RemoveQuestionFromVersion(lvItem)
    End If
  End Sub
End Class
End Namespace
