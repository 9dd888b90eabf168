' Shows the repository's active courses as a stack of ucCourseItem controls docked to the top, and
' turns actions from those items and from the course and session context menus into public events
' for the hosting form. UpdateRepository is the central refresh. It drops items whose courses are
' no longer in Repository.ActiveCourses, reorders or adds the rest, and relinks their
' PreviousSibling/NextSibling chain. It runs on Load, after a session move and after a file drop.
' Each item's handlers are attached in AddCourse and have to be detached before the item is
' discarded, as UpdateRepository and Terminate do. _selectedCourse and _selectedSession hold the
' last selection, which is used to clear course highlighting and to forward focus.
Imports System.ComponentModel
Imports Lorvonia
Imports Turning.TTSessionLibrary
Imports My.Resources

Namespace TurningPoint
Friend Class ucCourseListView
    Inherits System.Windows.Forms.UserControl

    'vars
    Private _courses As SortedList(Of String, ucCourseItem) = New SortedList(Of String, ucCourseItem)
    ''' <summary>
    ''' Each course item created in AddCourse gets this as its ContextMenu. It is set through the
    ''' CourseContextMenu property.
    ''' </summary>
    Private _courseContextMenu As ContextMenu = Nothing
    Private _sessionContextMenu As ContextMenu = Nothing
    ''' <summary>
    ''' Rebuilt on every DragOver from the dropped paths and handed to ImportSessions on DragDrop,
    ''' so it always reflects the most recent DragOver.
    ''' </summary>
    Private ImportedSessionList As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Set on course selection and cleared by session selection or when the course leaves the
    ''' repository. focusObject_GotFocus reads it to forward focus.
    ''' </summary>
    Private _selectedCourse As ucCourseItem = Nothing
    Private _selectedSession As ucSessionItem = Nothing

    ' events
    Public Event CourseSelected(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    ''' <summary>
    ''' Carries Nothing whenever the number of selected sessions is not exactly one.
    ''' </summary>
    Public Event SessionSelected(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event DeleteCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    ''' <summary>
    ''' Carries no session. Listeners must read the current selection themselves, because the event
    ''' is raised the same way from the Delete action and from the menu.
    ''' </summary>
    Public Event DeleteSessions()
    Public Event EditCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event EditSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event ExportCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event ExportSessions()
    Public Event ExtractSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event CreateNewPList(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event ShowReports(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event ShowResultsView(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event ImportSessions(ByVal SessionList As List(Of String))
    ''' <summary>
    ''' Raised through RaiseNavigate, which is Friend so that other code in the assembly can trigger
    ''' it.
    ''' </summary>
    Public Event Navigate(ByVal forward As Boolean)

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.ContainerControl, False)
        Me.SetStyle(ControlStyles.Selectable, False)
    End Sub

#Region "Events"
    Private Sub ucCourseListView_Load(sender As Object, e As EventArgs) Handles Me.Load
        UpdateRepository()
    End Sub

    ''' <summary>
    ''' Each pass removes the entry at index 0, so the loop ends when _courses is empty.
    ''' CourseAction and SessionAction are detached and the item's Terminate is called before its
    ''' key is dropped.
    ''' </summary>
    Public Sub Terminate()
        While _courses.Keys.Count > 0
            Dim strKey As String = _courses.Keys.Item(0)
            RemoveHandler _courses.Item(strKey).CourseAction, AddressOf CourseActionHandler
            RemoveHandler _courses.Item(strKey).SessionAction, AddressOf SessionActionHandler
            _courses.Item(strKey).Terminate()
            _courses.Remove(strKey)
        End While
    End Sub
#End Region

#Region "Repository"
    Public Sub UpdateRepository()
        ' A key lookup of the current active courses, so stale items can be found by key in the
        ' removal loop below.
        Dim repositoryOrder As SortedList(Of String, Repository.TTCourseInfo) = New SortedList(Of String, Repository.TTCourseInfo)
        For Each repositoryCourse As Repository.TTCourseInfo In Repository.Repository.ActiveCourses
            ' SortedList.Add throws ArgumentException if two active courses produce the same
            ' CourseID string.
            repositoryOrder.Add(CourseID(repositoryCourse), repositoryCourse)
        Next

        'now update view
        Me.SuspendLayout()

        'remove old items
        Dim intCount As Integer = 0
        ' intCount advances only when the entry is kept, because a removal slides the next key
        ' into the same index. With keys A, B, C and B gone: A at 0 is kept and intCount becomes
        ' 1. B at 1 is removed, so C is now at 1 and is checked next.
        While intCount < _courses.Count
            If Not (repositoryOrder.ContainsKey(_courses.Keys.Item(intCount))) Then
                ' When the item being removed holds the selection, selection passes to the
                ' neighbouring control in the parent's tab order. The forward neighbour is tried
                ' first, and the backward one is used if the forward one is not a course item.
                If _courses.Item(_courses.Keys.Item(intCount)) Is _selectedCourse Then
                    _selectedCourse = Nothing
                    Dim c As Control = Me.Parent.GetNextControl(_courses.Item(_courses.Keys.Item(intCount)), True)
                    If TypeOf c Is ucCourseItem Then
                        DirectCast(c, ucCourseItem).Course.IsSelected = True
                    Else
                        c = Me.Parent.GetNextControl(_courses.Item(_courses.Keys.Item(intCount)), False)
                        If TypeOf c Is ucCourseItem Then
                            DirectCast(c, ucCourseItem).Course.IsSelected = True
                        End If
                    End If
                End If
                ' The item leaves Controls and loses all five handlers that AddCourse attached
                ' before it is terminated and disposed, so a disposed item cannot call back into
                ' this view.
                Me.Controls.Remove(_courses.Item(_courses.Keys.Item(intCount)))
                RemoveHandler _courses.Item(_courses.Keys.Item(intCount)).CourseAction, AddressOf CourseActionHandler
                RemoveHandler _courses.Item(_courses.Keys.Item(intCount)).SessionAction, AddressOf SessionActionHandler
                RemoveHandler _courses.Item(_courses.Keys.Item(intCount)).MoveSession, AddressOf MoveSessionHandler
                RemoveHandler _courses.Item(_courses.Keys.Item(intCount)).DragOver, AddressOf Me.ucCourseListView_DragOver
                RemoveHandler _courses.Item(_courses.Keys.Item(intCount)).DragDrop, AddressOf Me.ucCourseListView_DragDrop
                _courses.Item(_courses.Keys.Item(intCount)).Terminate()
                _courses.Item(_courses.Keys.Item(intCount)).Dispose()
                ' Removing the control and its handlers must come before this line: once the key
                ' is gone, Keys.Item(intCount) refers to the next course.
                _courses.Remove(_courses.Keys.Item(intCount))
            Else
                intCount += 1
            End If
        End While

        'now add or update items
        'since we always add to the top of the control collection, we need to add them in the reversed order
        Dim lastSibling As ucCourseItem = Nothing
        Dim lastCourse As ucCourseItem = Nothing
        ' Runs over ActiveCourses in repository order and pushes each item to child index 0.
        ' Docking processes children from the highest index down, so each item pushed to index 0
        ' lands beneath the ones placed before it, and the first active course ends up at the top.
        For Each course As Repository.TTCourseInfo In Repository.Repository.ActiveCourses
            If (_courses.ContainsKey(CourseID(course))) Then
                lastCourse = _courses.Item(CourseID(course))
                Me.Controls.SetChildIndex(lastCourse, 0)
                ' An existing item is reused and refreshed in place rather than recreated, so its
                ' handlers and state survive the refresh.
                lastCourse.UpdateCourse()
            Else
                lastCourse = AddCourse(course)
            End If

            ' Links the items in repository order. For courses X, Y, Z: X.PreviousSibling is
            ' Nothing and X.NextSibling is Y, Y.PreviousSibling is X, and Z.NextSibling stays
            ' Nothing because no later course overwrites it.
            lastCourse.PreviousSibling = lastSibling
            lastCourse.NextSibling = Nothing
            If lastSibling IsNot Nothing Then
                lastSibling.NextSibling = lastCourse
            End If
            lastSibling = lastCourse
        Next

        'un-supress our layout
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Special courses are keyed by Name and other courses by their numeric CourseID as text, so
    ''' both kinds fit one string-keyed list.
    ''' </summary>
    Private Function CourseID(ByVal course As Repository.TTCourseInfo) As String
        If course.IsSpecialCourse Then
            Return course.Name
        Else
            Return course.CourseID.ToString
        End If
    End Function

    Private Function AddCourse(ByVal course As Repository.TTCourseInfo) As ucCourseItem
        ' The item receives the designer menus cmnuCourse and cmnuSession, and its own ContextMenu
        ' is then set to the property value.
        Dim courseItem As New ucCourseItem(course, cmnuCourse, cmnuSession)
        courseItem.Dock = System.Windows.Forms.DockStyle.Top
        courseItem.ContextMenu = _courseContextMenu
        _courses.Add(CourseID(course), courseItem)

        Me.Controls.Add(courseItem)
        ' Child index 0 follows the same docking rule as in UpdateRepository: a new item appears
        ' below items that were already docked.
        Me.Controls.SetChildIndex(courseItem, 0)

        ' The Anonymous, Simulated and Merged courses are recognised by reference, and dragging
        ' from them is disabled.
        If course Is Repository.Repository.Anonymous OrElse course Is Repository.Repository.Simulated OrElse course Is Repository.Repository.Merged Then
            courseItem.AllowDragFrom = False
        End If

        ' These five subscriptions are the ones UpdateRepository removes. A handler added here
        ' needs a matching RemoveHandler there.
        AddHandler courseItem.CourseAction, AddressOf CourseActionHandler
        AddHandler courseItem.SessionAction, AddressOf SessionActionHandler
        AddHandler courseItem.MoveSession, AddressOf MoveSessionHandler
        AddHandler courseItem.DragOver, AddressOf Me.ucCourseListView_DragOver
        AddHandler courseItem.DragDrop, AddressOf Me.ucCourseListView_DragDrop
        Return courseItem
    End Function

    <Category("Appearance"), Description("Defines the context menu used for courses."), Localizable(True)>
    Public Property CourseContextMenu() As ContextMenu
        Get
            Return _courseContextMenu
        End Get
        Set(value As ContextMenu)
            _courseContextMenu = value
        End Set
    End Property

    <Category("Appearance"), Description("Defines the context menu used for sessions."), Localizable(True)>
    Public Property SessionContextMenu() As ContextMenu
        Get
            Return _sessionContextMenu
        End Get
        Set(value As ContextMenu)
            _sessionContextMenu = value
        End Set
    End Property
#End Region

#Region "Action"
    ''' <summary>
    ''' Shared by course items and session items to report which user action occurred.
    ''' </summary>
    Public Enum CourseListViewAction
        Selection
        DoubleClick
        Delete
    End Enum

    ''' <summary>
    ''' Selection un-highlights the previously selected course if it is a different item, and clears
    ''' every selected session before recording the new course. Delete is ignored for special
    ''' courses. DoubleClick is ignored for special courses and for Deleted-type courses.
    ''' </summary>
    Private Sub CourseActionHandler(ByRef courseItem As ucCourseItem, ByRef action As CourseListViewAction)
        Select Case action
            Case CourseListViewAction.Selection
                If _selectedCourse IsNot Nothing AndAlso _selectedCourse IsNot courseItem Then _selectedCourse.Course.IsSelected = False
                Repository.TTSessionInfo.ClearSelected()
                _selectedCourse = courseItem
                RaiseEvent CourseSelected(courseItem.Course)
            Case CourseListViewAction.Delete
                If Not courseItem.Course.IsSpecialCourse Then RaiseEvent DeleteCourse(courseItem.Course)
            Case CourseListViewAction.DoubleClick
                'if special or deleted, then do nothing
                If Not courseItem.Course.IsSpecialCourse AndAlso courseItem.Course.CourseType <> Repository.TTCourseInfo.TTCourseType.Deleted Then RaiseEvent ShowResultsView(courseItem.Course)
        End Select
    End Sub

    ''' <summary>
    ''' Selecting a session clears any course selection, so at most one of _selectedCourse and
    ''' _selectedSession drives focus forwarding. The sessionItem is recorded even when several
    ''' sessions are selected and the event carries Nothing.
    ''' </summary>
    Private Sub SessionActionHandler(ByRef sessionItem As ucSessionItem, ByRef action As CourseListViewAction)
        Select Case action
            Case CourseListViewAction.Selection
                If _selectedCourse IsNot Nothing Then _selectedCourse.Course.IsSelected = False
                _selectedCourse = Nothing
                _selectedSession = sessionItem
                If Repository.TTSessionInfo.AllSelected.Count = 1 Then
                    RaiseEvent SessionSelected(Repository.TTSessionInfo.AllSelected(0))
                Else
                    RaiseEvent SessionSelected(Nothing)
                End If
            Case CourseListViewAction.Delete
                RaiseEvent DeleteSessions()
            Case CourseListViewAction.DoubleClick
                ' Reports the double-clicked item's own session, not the wider multi-selection.
                RaiseEvent ShowReports(sessionItem.Session)
        End Select
    End Sub

    ''' <summary>
    ''' Nothing happens when the session is dropped onto its own course. The Anonymous confirmation
    ''' and the missing-session check both run before RemoveSession, so cancelling leaves both
    ''' courses untouched. The removed TTSession is then added to the target, and the session info
    ''' returned by AddSession is used from then on.
    ''' </summary>
    Private Sub MoveSessionHandler(ByRef course As Repository.TTCourseInfo, ByRef session As Repository.TTSessionInfo)
        Dim targetCourse As Repository.TTCourseInfo = course
        Dim movedSession As Repository.TTSessionInfo = session
        If movedSession.Course IsNot targetCourse Then
            Dim ttsMovedSession As TTSession = movedSession.Session

            ' Moving into the Anonymous course asks for confirmation, and answering No aborts the
            ' move.
            If targetCourse.IsSpecialCourse AndAlso targetCourse Is Repository.Repository.Anonymous Then
                Dim dResult As DialogResult = TTUI.TTMsgBox.ShowForm(Localization.MoveToAnonymousWarning, MsgBoxStyle.YesNo, Localization.MoveToAnonymous, Nothing, "OK")
                If dResult = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            If movedSession.Session Is Nothing Then
                TTUI.TTMsgBox.ShowForm(Localization.SessionNotLocated, MsgBoxStyle.OkOnly, My.Application.Info.ProductName, Nothing, "OK")
                Exit Sub
            End If

            Dim ttsRemove As TTSession = movedSession.Course.RemoveSession(movedSession)
            movedSession = targetCourse.AddSession(ttsRemove)

            'expand course with new session
            Repository.Repository.Update()
            UpdateRepository()
            movedSession.Course.IsExpanded = True
            movedSession.IsSelected = True

            Repository.Repository.MakeDirty()
        End If
    End Sub

    ''' <summary>
    ''' The menu is cancelled unless it was opened on a course item. Download and Update are
    ''' disabled during an offline login. A Deleted course shows only Download. Any other course
    ''' shows Expand, shows Export and Delete unless it is special, and shows Update only when it is
    ''' Hosted. The Expand caption follows the item's IsExpanded state.
    ''' </summary>
    Private Sub cmnuCourse_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuCourse.Opening
        If TypeOf (cmnuCourse.SourceControl) Is ucCourseItem Then
            Dim courseItem As ucCourseItem = DirectCast(cmnuCourse.SourceControl, ucCourseItem)

            mnuCourseDownload.Enabled = Not Repository.Repository.UserAccount.IsOfflineLogin
            mnuCourseUpdate.Enabled = Not Repository.Repository.UserAccount.IsOfflineLogin

            If (courseItem.Course.CourseType = Repository.TTCourseInfo.TTCourseType.Deleted) Then
                mnuCourseDownload.Visible = True
                mnuCourseUpdate.Visible = False
                mnuCourseDelete.Visible = False
                mnuCourseExpand.Visible = False
                mnuCourseExport.Visible = False
            Else
                mnuCourseDownload.Visible = False
                mnuCourseExpand.Visible = True

                'delete
                If (courseItem.Course.IsSpecialCourse) Then
                    mnuCourseExport.Visible = False
                    mnuCourseDelete.Visible = False
                Else
                    mnuCourseExport.Visible = True
                    mnuCourseDelete.Visible = True
                End If

                If (courseItem.Course.CourseType = Repository.TTCourseInfo.TTCourseType.Hosted) Then
                    mnuCourseUpdate.Visible = True
                Else
                    mnuCourseUpdate.Visible = False
                End If

                If courseItem.IsExpanded Then
                    mnuCourseExpand.Text = Localization.mnuCollapse_Header
                Else
                    mnuCourseExpand.Text = Localization.mnuExpand_Header
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The menu is cancelled unless it was opened on a session item. With more than one session
    ''' selected, Move to New, its separator and Extract are hidden. A single session in the Auto
    ''' course shows all three. Any other single session shows only Extract.
    ''' </summary>
    Private Sub cmnuSession_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuSession.Opening
        If TypeOf (cmnuSession.SourceControl) Is ucSessionItem Then
            Dim sessionItem As ucSessionItem = DirectCast(cmnuSession.SourceControl, ucSessionItem)

            If Repository.TTSessionInfo.AllSelected.Count > 1 Then
                mnuSessionMoveToNew.Visible = False
                mnuSessionSeperator.Visible = False
                mnuExtract.Visible = False
            ElseIf sessionItem.Session.Course Is Repository.Repository.Auto Then
                mnuSessionMoveToNew.Visible = True
                mnuSessionSeperator.Visible = True
                mnuExtract.Visible = True
            Else
                mnuSessionMoveToNew.Visible = False
                mnuSessionSeperator.Visible = False
                mnuExtract.Visible = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Every menu click handler checks the SourceControl type again before casting, because the
    ''' same menu instance can be opened from other controls.
    ''' </summary>
    Private Sub mnuCourseDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCourseDelete.Click
        If TypeOf cmnuCourse.SourceControl Is ucCourseItem Then
            Dim courseItem As ucCourseItem = DirectCast(cmnuCourse.SourceControl, ucCourseItem)
            RaiseEvent DeleteCourse(courseItem.Course)
        End If
    End Sub

    Private Sub mnuCourseExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCourseExpand.Click
        If TypeOf cmnuCourse.SourceControl Is ucCourseItem Then
            Dim courseItem As ucCourseItem = DirectCast(cmnuCourse.SourceControl, ucCourseItem)
            courseItem.Course.IsExpanded = Not courseItem.Course.IsExpanded
        End If
    End Sub

    Private Sub mnuCourseExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCourseExport.Click
        If TypeOf cmnuCourse.SourceControl Is ucCourseItem Then
            Dim courseItem As ucCourseItem = DirectCast(cmnuCourse.SourceControl, ucCourseItem)
            RaiseEvent ExportCourse(courseItem.Course)
        End If
    End Sub

    Private Sub mnuCourseDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCourseDownload.Click
        If TypeOf (cmnuCourse.SourceControl) Is ucCourseItem Then
            Dim courseItem As ucCourseItem = DirectCast(cmnuCourse.SourceControl, ucCourseItem)
            ' After the download, CourseSelected is raised again so listeners can refresh their
            ' view of the course.
            courseItem.Course.Download(False, False)
            RaiseEvent CourseSelected(courseItem.Course)
        End If
    End Sub

    Private Sub mnuCourseUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCourseUpdate.Click
        If TypeOf (cmnuCourse.SourceControl) Is ucCourseItem Then
            Dim courseItem As ucCourseItem = DirectCast(cmnuCourse.SourceControl, ucCourseItem)
            ' As with Download, CourseSelected follows the update so listeners see the refreshed
            ' course.
            courseItem.Course.Update(0, False, False)
            RaiseEvent CourseSelected(courseItem.Course)
        End If
    End Sub

    ''' <summary>
    ''' The clicked item is not passed on. DeleteSessions carries no argument, just as it does for
    ''' the Delete action.
    ''' </summary>
    Private Sub mnuSessionDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSessionDelete.Click
        If TypeOf cmnuSession.SourceControl Is ucSessionItem Then
            Dim sessionItem As ucSessionItem = DirectCast(cmnuSession.SourceControl, ucSessionItem)
            RaiseEvent DeleteSessions()
        End If
    End Sub

    Private Sub mnuExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExtract.Click
        If TypeOf cmnuSession.SourceControl Is ucSessionItem Then
            Dim sessionItem As ucSessionItem = DirectCast(cmnuSession.SourceControl, ucSessionItem)
            RaiseEvent ExtractSession(sessionItem.Session)
        End If
    End Sub

    Private Sub mnuSessionExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSessionExport.Click
        If TypeOf cmnuSession.SourceControl Is ucSessionItem Then
            Dim sessionItem As ucSessionItem = DirectCast(cmnuSession.SourceControl, ucSessionItem)
            RaiseEvent ExportSessions()
        End If
    End Sub

    Private Sub mnuSessionMoveToNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSessionMoveToNew.Click
        If TypeOf cmnuSession.SourceControl Is ucSessionItem Then
            Dim sessionItem As ucSessionItem = DirectCast(cmnuSession.SourceControl, ucSessionItem)
            RaiseEvent CreateNewPList(sessionItem.Session)
        End If
    End Sub

    ''' <summary>
    ''' Acts only for a file drop for which the preceding DragOver collected at least one path.
    ''' After ImportSessions is raised, the repository filter is reset and the view is rebuilt.
    ''' </summary>
    Private Sub ucCourseListView_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso ImportedSessionList.Count > 0 Then
            RaiseEvent ImportSessions(ImportedSessionList)
            Repository.Repository.Filter("")
            UpdateRepository()
        End If
    End Sub

    ''' <summary>
    ''' The list is cleared and rebuilt on every DragOver. Folders are expanded recursively into all
    ''' the files they contain. The drop is allowed as Move if any collected path ends in .TPZX,
    ''' .TPZ or .TKZ, compared after ToUpper, and paths without these endings stay in the list. For
    ''' example, dropping a.txt and b.tpz lists both and gives Move. Data that is not a file drop
    ''' leaves the list empty and the effect unchanged.
    ''' </summary>
    Private Sub ucCourseListView_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim sessionsOnly As Boolean = False
        ImportedSessionList.Clear()
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim intCount As Integer
            Dim data As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            For Each sFile As String In data
                If IO.Directory.Exists(sFile) Then
                    Dim subFiles As String() = IO.Directory.GetFiles(sFile, "*.*", IO.SearchOption.AllDirectories)
                    For intCount = 0 To subFiles.Length - 1
                        ImportedSessionList.Add(subFiles(intCount))
                        If subFiles(intCount).ToUpper.EndsWith(".TPZX") OrElse subFiles(intCount).ToUpper.EndsWith(".TPZ") OrElse subFiles(intCount).ToUpper.EndsWith(".TKZ") Then sessionsOnly = True
                    Next
                ElseIf IO.File.Exists(sFile) Then
                    ImportedSessionList.Add(sFile)
                    If sFile.ToUpper.EndsWith(".TPZX") OrElse sFile.ToUpper.EndsWith(".TPZ") OrElse sFile.ToUpper.EndsWith(".TKZ") Then sessionsOnly = True
                End If
            Next
            If sessionsOnly Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Walks the items in key order and expands each one.
    ''' </summary>
    Public Sub ExpandAll()
        For Each courseItem As ucCourseItem In _courses.Values
            courseItem.IsExpanded = True
        Next
    End Sub

    ''' <summary>
    ''' String.Equals compares ordinally, so the match is case-sensitive. The first matching item in
    ''' key order, not display order, is selected, and the search stops there.
    ''' </summary>
    Public Function FindAndSelectCourse(ByVal name As String) As Boolean
        For Each courseItem As ucCourseItem In _courses.Values
            If String.Equals(courseItem.Course.Name, name) Then
                courseItem.Course.IsSelected = True
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Each course item searches its own sessions, and the loop stops at the first item that
    ''' reports a match.
    ''' </summary>
    Public Function FindAndSelectSesion(ByVal name As String) As Boolean
        For Each courseItem As ucCourseItem In _courses.Values
            If courseItem.FindAndSelectSession(name) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Forwards focus from the list's focusObject to the selected course's focus target, or
    ''' otherwise to the selected session. Because selecting a session clears _selectedCourse, the
    ''' two branches do not compete.
    ''' </summary>
    Private Sub focusObject_GotFocus(sender As Object, e As EventArgs) Handles focusObject.GotFocus
        If (_selectedCourse IsNot Nothing) Then
            _selectedCourse.focusObject.Focus()
        ElseIf (_selectedSession IsNot Nothing) Then
            _selectedSession.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lets other code in the assembly raise Navigate, since events can only be raised from inside
    ''' the declaring class.
    ''' </summary>
    Friend Sub RaiseNavigate(ByVal forward As Boolean)
        RaiseEvent Navigate(forward)
    End Sub
#End Region

End Class
End Namespace
