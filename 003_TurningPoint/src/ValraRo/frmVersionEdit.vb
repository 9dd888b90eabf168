' A modal dialog that edits which session questions belong to one version, and in what order.
' Display fills the version list from the named version's questions. It fills the master list with
' every session question not already in that version. Each item's Tag holds the question GUID,
' which is how the two lists, the lookups and the save loop match items. Toolbar buttons and drag
' and drop move items between the lists and reorder the version list, and they touch only the
' lists. On OK, Display builds a "$$"-prefixed version in list order, passes it to ReplaceVersion
' and marks the session dirty, while any other result leaves the session as it was.
Option Strict On
Option Explicit On

Imports Turning
Imports Turning.TTSessionLibrary

Namespace ValraRo
Public Class frmVersionEdit

    ''' <summary>
    ''' Returns OK only after the session has been changed; every other dialog result returns Cancel
    ''' without touching the session.
    ''' </summary>
    Public Shared Function Display(ByVal oQuestionList As TTSessionLibrary.TTSession, ByVal Version As String) As DialogResult
        Using oFrmVersionEdit As New frmVersionEdit()

        oFrmVersionEdit.QuestionList = oQuestionList

        oFrmVersionEdit.lblEditVersion.Text = "Edit Version " & Version

        oFrmVersionEdit.lstvVersionList.Items.Clear()
        oFrmVersionEdit.lstvVersionList.Columns.Clear()
        oFrmVersionEdit.lstvVersionList.Columns.Add("Text")
        ' The single column is sized to the client width so each question's text uses the whole
        ' row.
        oFrmVersionEdit.lstvVersionList.Columns(0).Width = oFrmVersionEdit.lstvVersionList.ClientSize.Width

        ' Version can yield Nothing, and the code checks for it; the version list then starts
        ' empty and every session question appears in the master list.
        Dim oVersion As TTSessionLibrary.TTVersion = oQuestionList.Version(Version)

        If Not oVersion Is Nothing Then
            For intCount As Integer = 0 To oVersion.QuestionCount - 1
                Dim lstItem As ListViewItem
                ' Blank text gets a placeholder so the row is visible and selectable; saving reads
                ' only the Tag GUID, so the placeholder is never written back.
                Dim strQuestion As String = Common.ReplaceSpecialChars(oVersion.Questions(intCount).Text)
                If strQuestion = "" Then
                    strQuestion = kBlankQuestionText
                End If

                lstItem = oFrmVersionEdit.lstvVersionList.Items.Add(strQuestion)
                ' The base question's GUID is stored, the same key the master list uses, so a
                ' question is recognised as the same question in either list.
                lstItem.Tag = oVersion.Questions(intCount).Base.GUID
            Next
        End If

        ' Must run after the version list is filled, because it leaves out every GUID already
        ' tagged there.
        PopulateMasterList(oFrmVersionEdit.lstvMasterList, oFrmVersionEdit.lstvVersionList, oFrmVersionEdit.QuestionList)

        If oFrmVersionEdit.ShowDialog() = DialogResult.OK Then
            'Make a new version in the master list to house the edits
            Dim oTTVersion As TTVersion = oQuestionList.AddVersion("$$" & Version)
            ' Walking the items in display order makes the new version's question order match what
            ' the user arranged.
            For intCount As Integer = 0 To oFrmVersionEdit.lstvVersionList.Items.Count - 1
                Dim lvItem As ListViewItem = oFrmVersionEdit.lstvVersionList.Items(intCount)
                Dim QuestionID As Guid = CType(lvItem.Tag, Guid)
                ' The existing versioned question is preferred so whatever the old version held
                ' for it carries over; only questions added from the master list fall back to the
                ' base question.
                Dim oVersionedQuestion As TTSessionLibrary.TTVersionedQuestion = If(oVersion Is Nothing, Nothing, GetQuestionFromVersion(oVersion, QuestionID))

                If Not oVersionedQuestion Is Nothing Then
                    oTTVersion.AddQuestion(oVersionedQuestion)
                Else
                    Dim oQuestion As TTSessionLibrary.TTQuestion = GetQuestionFromMasterList(oQuestionList, QuestionID)
                    ' A GUID found in neither place is skipped without error.
                    If Not oQuestion Is Nothing Then
                        oTTVersion.AddQuestion(oQuestion)
                    End If
                End If
            Next
            ' The old version, which may be Nothing, the new "$$" version and the original name
            ' all go to ReplaceVersion, and the dirty flag is set only afterwards.
            oQuestionList.ReplaceVersion(oVersion, oTTVersion, Version)
            oQuestionList.MakeDirty()
            Return Windows.Forms.DialogResult.OK
        Else
            Return DialogResult.Cancel
        End If
        End Using

    End Function

    ''' <summary>
    ''' Rebuilds the master list from scratch, so it always follows session order, not the order in
    ''' which questions were removed. Each session question is checked against every version item, a
    ''' nested linear scan.
    ''' </summary>
    Private Shared Sub PopulateMasterList(ByRef lstvMaster As ListView, ByRef lstvVersion As ListView, ByRef QList As TTSessionLibrary.TTSession)
        lstvMaster.Items.Clear()
        lstvMaster.Columns.Clear()
        lstvMaster.Columns.Add("Text")
        lstvMaster.Columns(0).Width = lstvMaster.ClientSize.Width

        For intCount As Integer = 0 To QList.QuestionCount - 1
            If Not QuestionExistsInList(lstvVersion, QList.Question(intCount).GUID) Then
                Dim lstItem As ListViewItem
                Dim strQuestion As String = Common.ReplaceSpecialChars(QList.Question(intCount).Text)
                If strQuestion = "" Then
                    strQuestion = kBlankQuestionText
                End If

                lstItem = lstvMaster.Items.Add(strQuestion)
                lstItem.Tag = QList.Question(intCount).GUID
            End If
        Next
    End Sub

    ''' <summary>
    ''' Linear scan that unboxes each item's Tag as a Guid and stops at the first match.
    ''' </summary>
    Private Shared Function QuestionExistsInList(ByRef lstvQuestionList As ListView, ByVal ID As Guid) As Boolean
        For intCount As Integer = 0 To lstvQuestionList.Items.Count - 1
            If CType(lstvQuestionList.Items(intCount).Tag, Guid) = ID Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches on the versioned question's Base GUID, the key stored in version list tags, and
    ''' returns the first match or Nothing.
    ''' </summary>
    Private Shared Function GetQuestionFromVersion(ByVal oVersion As TTSessionLibrary.TTVersion, ByVal ID As Guid) As TTVersionedQuestion
        For intCount As Integer = 0 To oVersion.QuestionCount - 1
            If oVersion.Questions(intCount).Base.GUID = ID Then
                Return oVersion.Questions(intCount)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches on the question's own GUID and returns Nothing when the session has no such
    ''' question.
    ''' </summary>
    Private Shared Function GetQuestionFromMasterList(ByVal oQuestionList As TTSessionLibrary.TTSession, ByVal ID As Guid) As TTQuestion
        For intCount As Integer = 0 To oQuestionList.QuestionCount - 1
            If oQuestionList.Question(intCount).GUID = ID Then
                Return oQuestionList.Question(intCount)
            End If
        Next
        Return Nothing
    End Function

#Region "Button Click Methods"

    ''' <summary>
    ''' Setting DialogResult makes ShowDialog in Display return Cancel, so nothing is saved.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK is the only result that makes Display build and store the edited version.
    ''' </summary>
    Private Sub btnSaveEdits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveEdits.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region "Default Form Methods"

    ''' <summary>
    ''' Shown in place of an empty question text; never saved, because saving reads only the tags.
    ''' </summary>
    Private Const kBlankQuestionText As String = "Enter question text..."
    ''' <summary>
    ''' Set by Display before ShowDialog; RemoveQuestionFromVersion needs it to rebuild the master
    ''' list.
    ''' </summary>
    Private QuestionList As TTSession
    Private imgAddRemove As ImageList = Nothing
    Private imgUpDown As ImageList = Nothing

    ''' <summary>
    ''' The image lists are kept in fields so Disposed can release them, and the Nothing checks stop
    ''' a repeated Load from building them twice.
    ''' </summary>
    Private Sub frmVersionEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If imgAddRemove Is Nothing Then
            imgAddRemove = New ImageList()
            Dim img As Image = My.Resources.Resources.LeftArrow
            imgAddRemove.Images.Add(img)
            img = My.Resources.Resources.RightArrow
            imgAddRemove.Images.Add(img)
            tbrAddRemove.ImageList = imgAddRemove
        End If
        If imgUpDown Is Nothing Then
            imgUpDown = New ImageList()
            Dim img As Image = My.Resources.Resources.UpArrow
            imgUpDown.Images.Add(img)
            img = My.Resources.Resources.DownArrow
            imgUpDown.Images.Add(img)
            tbrUpDown.ImageList = imgUpDown
        End If
    End Sub

    Private Sub frmVersionEdit_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If imgAddRemove IsNot Nothing Then imgAddRemove.Dispose()
        If imgUpDown IsNot Nothing Then imgUpDown.Dispose()
    End Sub

#End Region

#Region "Toolbar Methods"

    Private Sub tbrAddRemove_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrAddRemove.ButtonClick
        ' The button's position decides the action: button 0 adds the selected master item and
        ' button 1 removes the selected version item, each only when exactly one item is selected.
        Select Case (Me.tbrAddRemove.Buttons.IndexOf(e.Button))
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

    Private Sub tbrUpDown_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrUpDown.ButtonClick
        Select Case (Me.tbrUpDown.Buttons.IndexOf(e.Button))
            Case 0 'UP
                MoveQuestionUp()
            Case 1 'DOWN
                MoveQuestionDown()
        End Select
    End Sub

    ''' <summary>
    ''' With index left at -1, the item goes after the single selected version item, otherwise at
    ''' the end. For example, with 5 items and item 2 selected it goes in at 3, and with nothing
    ''' selected at 5. A new item copies the text and tag, and the master row is removed.
    ''' </summary>
    Private Sub AddQuestionToVersion(ByVal lvQuestion As ListViewItem, Optional ByVal index As Integer = -1)
        Dim intNewSelectedIndex As Integer
        Dim newitem As ListViewItem

        If lvQuestion Is Nothing Then Exit Sub
        ' Captured while the item is still in the master list, so selection can return to the same
        ' position after removal.
        intNewSelectedIndex = lvQuestion.Index

        If index = -1 Then
            index = lstvVersionList.Items.Count
            If lstvVersionList.SelectedIndices.Count = 1 Then
                index = lstvVersionList.SelectedIndices(0) + 1
            End If
        End If

        newitem = lstvVersionList.Items.Insert(index, lvQuestion.Text)
        newitem.Tag = lvQuestion.Tag
        lstvMasterList.Items.RemoveAt(lvQuestion.Index)

        ' Keeps a selection in the master list so repeated adds work without re-clicking. With 4
        ' items and the last one (index 3) moved, 3 remain and index 2 is selected.
        If lstvMasterList.Items.Count > 0 Then
            If intNewSelectedIndex >= lstvMasterList.Items.Count Then
                intNewSelectedIndex = lstvMasterList.Items.Count - 1
            End If
            lstvMasterList.Items(intNewSelectedIndex).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Removing an item and rebuilding the master list returns the question to its session position
    ''' in that list.
    ''' </summary>
    Private Sub RemoveQuestionFromVersion(ByVal lvQuestion As ListViewItem)
        Dim intNewSelectedIndex As Integer

        If lvQuestion Is Nothing Then Exit Sub
        intNewSelectedIndex = lvQuestion.Index

        lstvVersionList.Items.RemoveAt(lvQuestion.Index)
        PopulateMasterList(lstvMasterList, lstvVersionList, QuestionList)

        ' Selection clamps the same way, so removing the last version item selects the new last
        ' one.
        If lstvVersionList.Items.Count > 0 Then
            If intNewSelectedIndex >= lstvVersionList.Items.Count Then
                intNewSelectedIndex = lstvVersionList.Items.Count - 1
            End If
            lstvVersionList.Items(intNewSelectedIndex).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' The same item object is removed and reinserted one slot earlier; the first item cannot move
    ''' up.
    ''' </summary>
    Private Sub MoveQuestionUp()
        Dim lvQuestion As ListViewItem
        Dim intSelectedIndex As Integer

        If lstvVersionList.SelectedItems.Count <> 1 Then Exit Sub

        lvQuestion = lstvVersionList.SelectedItems(0)
        intSelectedIndex = lvQuestion.Index

        If intSelectedIndex <= 0 Then Exit Sub

        lstvVersionList.Items.RemoveAt(intSelectedIndex)
        lstvVersionList.Items.Insert(intSelectedIndex - 1, lvQuestion)

    End Sub

    Private Sub MoveQuestionDown()
        Dim lvQuestion As ListViewItem
        Dim intSelectedIndex As Integer

        If lstvVersionList.SelectedItems.Count <> 1 Then Exit Sub

        lvQuestion = lstvVersionList.SelectedItems(0)
        intSelectedIndex = lvQuestion.Index

        ' The last item cannot move down.
        If lstvVersionList.Items.Count = intSelectedIndex + 1 Then Exit Sub

        lstvVersionList.Items.RemoveAt(intSelectedIndex)
        lstvVersionList.Items.Insert(intSelectedIndex + 1, lvQuestion)

    End Sub

    ''' <summary>
    ''' The bounds are checked before removal, and later indices shift down once the item is taken
    ''' out. Moving item 1 of A,B,C,D,E to index 4 gives A,C,D,E,B, landing after the target when
    ''' moving down and before it when moving up.
    ''' </summary>
    Private Sub MoveQuestionToIndex(ByVal lvQuestion As ListViewItem, ByVal index As Integer)

        If Not lvQuestion Is Nothing And index >= 0 And index <= lstvVersionList.Items.Count Then
            lstvVersionList.Items.RemoveAt(lvQuestion.Index)
            lstvVersionList.Items.Insert(index, lvQuestion)
        End If

    End Sub

#End Region

#Region "Drag and drop code"

    ''' <summary>
    ''' Records which list began the current drag; the drop handlers use it to choose between
    ''' reordering, adding and removing.
    ''' </summary>
    Private sourceListView As ListView = Nothing

    Private Sub lstvVersionList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstvVersionList.ItemDrag
        sourceListView = CType(sender, ListView)
        lstvVersionList.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub lstvVersionList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvVersionList.DragEnter
        ' The version list accepts a ListViewItem dragged from either list.
        If (e.Data.GetDataPresent(GetType(ListViewItem))) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub lstvVersionList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvVersionList.DragDrop
        If (e.Data.GetDataPresent(GetType(ListViewItem))) Then
            ' MousePosition is in screen coordinates, so it is converted before hit-testing items.
            Dim clientPoint As Point = lstvVersionList.PointToClient(MousePosition)
            If sourceListView IsNot Nothing Then
                If sourceListView Is lstvVersionList Then
                    Dim movingItem As ListViewItem = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
                    Dim hoveredItem As ListViewItem
                    hoveredItem = lstvVersionList.GetItemAt(clientPoint.X, clientPoint.Y)

                    ' Dropping onto empty space inside the version list leaves the order
                    ' unchanged.
                    If hoveredItem IsNot Nothing Then
                        Dim newLocationIndex As Integer = hoveredItem.Index
                        MoveQuestionToIndex(movingItem, newLocationIndex)
                    End If
                ElseIf sourceListView Is lstvMasterList Then
                    'Add question from master list
                    Dim movingItem As ListViewItem = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
                    ' A drop from the master list is appended by default, or inserted before the
                    ' item under the pointer.
                    Dim index As Integer = lstvVersionList.Items.Count
                    Dim hoveredItem As ListViewItem = lstvVersionList.GetItemAt(clientPoint.X, clientPoint.Y)
                    If Not hoveredItem Is Nothing Then
                        index = hoveredItem.Index
                    End If
                    AddQuestionToVersion(movingItem, index)
                End If
            End If
        End If
    End Sub

    Private Sub lstvMasterList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstvMasterList.ItemDrag
        sourceListView = CType(sender, ListView)
        lstvMasterList.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub lstvMasterList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvMasterList.DragEnter
        ' Only drags that began in the version list are accepted here, so dragging within the
        ' master list shows no drop effect.
        If (e.Data.GetDataPresent(GetType(ListViewItem)) AndAlso sourceListView IsNot Nothing AndAlso sourceListView Is lstvVersionList) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub lstvMasterList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvMasterList.DragDrop
        If (e.Data.GetDataPresent(GetType(ListViewItem)) AndAlso sourceListView IsNot Nothing AndAlso sourceListView Is lstvVersionList) Then
            'Remove from version list
            Dim movingItem As ListViewItem = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
            ' This goes through the same removal path as the toolbar, so the drop position is
            ' ignored and the question returns to its session position.
            RemoveQuestionFromVersion(movingItem)
        End If
    End Sub

#End Region

End Class

End Namespace
