' Shows the repository's active courses in a tree, each with its active sessions as child nodes,
' followed by the Auto and Anonymous groups, and lets the user drag sessions between courses.
' UpdateDisplay builds or refreshes the tree; PopulateCourse and PopulateSessions reuse existing
' nodes by key, so repeated calls update tags rather than duplicating nodes. Selecting a node
' highlights it and raises CourseSelected or SessionSelected. A drag stores the node in oDragItem,
' and the drop calls MoveSession, which changes the repository and then calls UpdateDisplay again.
Imports Turning
Imports Turning.TTSession
Imports Lorvonia.Repository

Namespace ValraRo
Public Class TTCourseView

#Region " Events "

    Public Event CourseSelected(ByVal oCourse As TTCourseInfo)
    Public Event SessionSelected(ByVal oSession As TTSessionInfo)
    Public Event AutoSelected()
    Public Event AnonymousSelected()
    Public Event MergedSelected()

#End Region

    ''' <summary>
    ''' Controls whether UpdateDisplay creates the Auto and Anonymous nodes or refreshes the ones
    ''' held in oAuto and oAnonymous.
    ''' </summary>
    Private bFirstTime As Boolean = True
    Private oAuto As TreeNode = Nothing
    Private oAnonymous As TreeNode = Nothing

    'populates a Course
    Private Sub PopulateCourse(ByVal oCourse As TTCourseInfo, Optional ByVal bModeToEnd As Boolean = False)
        Dim oC As TreeNode = Nothing

        'start at the beginning of the tree
        If trvCourseView.Nodes.ContainsKey(oCourse.CourseID.ToString) Then
            ' Course nodes are keyed by the CourseID string, so a second call finds and reuses the
            ' same node.
            oC = trvCourseView.Nodes(oCourse.CourseID.ToString)
        End If

        'cant find it? add it
        If oC Is Nothing Then
            oC = trvCourseView.Nodes.Add(oCourse.CourseID.ToString, oCourse.Name)
            oC.StateImageIndex = 0
            oC.Collapse()
        End If

        ' The tag is set on every call so that the node points at the current course object, which
        ' selection and drop handlers read back.
        oC.Tag = oCourse
        PopulateSessions(oC, oCourse)

        'optionally move that node to the end of the nodes collection
        If bModeToEnd = True Then
            ' Removing and re-adding the same node places it last among the root nodes while
            ' keeping its children.
            trvCourseView.Nodes.Remove(oC)
            trvCourseView.Nodes.Add(oC)
        End If

    End Sub

    'populates a Folders
    Public Sub UpdateDisplay()

        'get active Repository Courses
        For Each oCourse As TTCourseInfo In Repository.ActiveCourses
            ' New courses are appended to the root, so they would land after Auto and Anonymous if
            ' those were not moved back to the end below.
            PopulateCourse(oCourse)
        Next

        'populate Auto/Anonymous etc
        If bFirstTime = True Then

            'add Auto
            oAuto = trvCourseView.Nodes.Add("auto", Repository.Auto.Name)
            oAuto.StateImageIndex = 0
            oAuto.Collapse()
            oAuto.Tag = Repository.Auto
            PopulateSessions(oAuto, Repository.Auto)

            'add Anonymous
            oAnonymous = trvCourseView.Nodes.Add("anonymous", Repository.Anonymous.Name)
            oAnonymous.StateImageIndex = 0
            oAnonymous.Collapse()
            oAnonymous.Tag = Repository.Anonymous
            PopulateSessions(oAnonymous, Repository.Anonymous)
        Else
            'refresh
            PopulateSessions(oAuto, Repository.Auto)
            ' Remove then Add keeps Auto and then Anonymous as the last two root nodes after any
            ' courses added above.
            trvCourseView.Nodes.Remove(oAuto)
            trvCourseView.Nodes.Add(oAuto)

            PopulateSessions(oAnonymous, Repository.Anonymous)
            trvCourseView.Nodes.Remove(oAnonymous)
            trvCourseView.Nodes.Add(oAnonymous)
        End If

        bFirstTime = False

    End Sub

    'populates sessions
    Private Sub PopulateSessions(ByVal oCNode As TreeNode, ByVal oCourse As TTCourseInfo)
        'populates Sessions
        Dim oS As TreeNode = Nothing
        For nLoop As Integer = 0 To oCourse.ActiveSessionCount - 1
            Dim oSession As TTSessionInfo = oCourse.ActiveSession(nLoop)
            oS = Nothing
            ' Sessions are keyed by RepositoryID; nodes for sessions no longer in the active list
            ' are not removed here.
            If oCNode.Nodes.ContainsKey(oSession.RepositoryID.ToString) Then oS = oCNode.Nodes(oSession.RepositoryID.ToString)

            If oS Is Nothing Then oS = oCNode.Nodes.Add(oSession.RepositoryID.ToString, oSession.Name)
            oS.Tag = oSession
        Next
    End Sub

    'moving a session
    Private Sub MoveSession(ByVal oDestination As TTCourseInfo, ByVal oItem As TTSessionInfo)
        'exit if the dest course is the same as the source course
        If oItem.Course Is oDestination Then Exit Sub

        'move session
        Dim oSession As TTSessionLibrary.TTSession = oItem.Course.RemoveSession(oItem)
        ' After this call oItem.Course refers to the destination, which is why DragDrop reads the
        ' source course before calling MoveSession.
        oDestination.AddSession(oSession)

        'update stuff
        Repository.Filter()
        ' Adds a node for the session under the destination course; the old node under the source
        ' stays until the caller removes it.
        UpdateDisplay()

        'make dirty
        Repository.MakeDirty()
    End Sub

    Private Sub trvCourseView_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvCourseView.AfterCollapse
        ' State image 0 marks a collapsed node and 1 an expanded one, matching the index given to
        ' new nodes.
        e.Node.StateImageIndex = 0
    End Sub

    Private Sub trvCourseView_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvCourseView.AfterExpand
        e.Node.StateImageIndex = 1
    End Sub

    'selecting
    Dim oSelectedNode As TreeNode = Nothing

    Private Sub trvCourseView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvCourseView.AfterSelect
        Dim oCNode As TreeNode = Nothing
        Dim oSNode As TreeNode = Nothing

        'restore old selected node to original colors
        If Not oSelectedNode Is Nothing Then
            If Not oCNode Is oSelectedNode Then
                oSelectedNode.BackColor = trvCourseView.BackColor
                Dim oOldFont As Font = oSelectedNode.NodeFont
                oSelectedNode.NodeFont = trvCourseView.Font
                ' A fresh bold font is created for each selection, so the previous one is disposed
                ' here unless it is the control's own font.
                If oOldFont IsNot Nothing AndAlso oOldFont IsNot trvCourseView.Font Then oOldFont.Dispose()

                'all children back to normal
                For Each oSNode In oSelectedNode.Nodes
                    oSNode.BackColor = trvCourseView.BackColor
                Next
            End If
        End If

        'select new node
        oCNode = e.Node
        oSelectedNode = oCNode
        oSelectedNode.BackColor = Color.Orange
        oSelectedNode.NodeFont = New Font(trvCourseView.Font.FontFamily, trvCourseView.Font.Size, FontStyle.Bold)

        ' Auto and Anonymous nodes carry course objects as tags, so selecting them also takes this
        ' branch.
        If TypeOf (oCNode.Tag) Is TTCourseInfo Then
            'highlight all children
            For Each oSNode In oSelectedNode.Nodes
                ' Children of a selected course get a light orange tint (ARGB 255,255,210,128), a
                ' paler shade of the course's orange.
                oSNode.BackColor = Drawing.Color.FromArgb(255, 255, 210, 128)
            Next

            RaiseEvent CourseSelected(oCNode.Tag)
        ElseIf TypeOf (oCNode.Tag) Is TTSessionInfo Then
            RaiseEvent SessionSelected(oCNode.Tag)
        End If
    End Sub

    'selecting
    Private Sub trvCourseView_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvCourseView.DragDrop
        ' The drop is accepted only when the dragged data is the same node recorded in ItemDrag.
        If oDragItem IsNot Nothing AndAlso e.Data.GetData("System.Windows.Forms.TreeNode") Is oDragItem Then
            ' Drag coordinates are in screen space and must be converted to client space before
            ' hit-testing.
            Dim oNode = trvCourseView.GetNodeAt(trvCourseView.PointToClient(New Point(e.X, e.Y)))
            If Not oNode Is Nothing Then
                'adjust for dropping on a session
                If TypeOf oNode.Tag Is TTSessionInfo Then oNode = oNode.Parent

                'start move
                Dim bSameCourse As Boolean = oNode.Tag Is CType(oDragItem.Tag, TTSessionInfo).Course
                MoveSession(oNode.Tag, oDragItem.Tag)
                ' When the course changes, PopulateSessions adds the new node but leaves the old
                ' one, so it is removed here.
                If Not bSameCourse Then oDragItem.Remove()
            End If
        End If
        ' Cleared on every drop, even a rejected one, so DragOver refuses stale data.
        oDragItem = Nothing
    End Sub

    Private Sub trvCourseView_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles trvCourseView.DragOver
        If oDragItem IsNot Nothing AndAlso e.Data.GetData("System.Windows.Forms.TreeNode") Is oDragItem Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Dim oDragItem As TreeNode = Nothing
    Private Sub trvCourseView_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles trvCourseView.ItemDrag
        ' Only session nodes can be dragged; courses and groups start no drag.
        If TypeOf e.Item.tag Is TTSessionInfo Then
            ' Set before DoDragDrop, because that call blocks while DragOver and DragDrop run and
            ' compare against this field.
            oDragItem = e.Item
            DoDragDrop(e.Item, DragDropEffects.Move)
        Else
            oDragItem = Nothing
        End If
    End Sub

End Class
End Namespace
