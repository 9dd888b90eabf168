' Shows one course as a row in a course list, with a collapsible panel of session rows built from
' the course's active sessions. User input (clicks, keys, focus, drag and drop) is written back to
' the TTCourseInfo model. The model's PropertyChanged event then drives highlighting, icons and
' panel visibility. Session rows are held in a sorted list keyed by repository ID, linked into a
' previous/next chain on each rebuild, and their SessionAction events are forwarded upward.
' UpdateCourse reconciles the rows after the active sessions change, and Terminate detaches the
' session handlers.
Imports Lorvonia.Repository
Imports TurningControls.DrawingCommon

Namespace TurningPoint
Friend Class ucCourseItem

#Region "Events and Declarations"
    ''' <summary>
    ''' Declared WithEvents so that Course_PropertyChanged receives the model's changes. Terminate
    ''' sets it to Nothing.
    ''' </summary>
    Protected WithEvents _course As TTCourseInfo
    ''' <summary>
    ''' Keyed and ordered by session RepositoryID, so iterating it follows GUID order, not the
    ''' on-screen order held by pnlSessions.Controls.
    ''' </summary>
    Private _sessions As New SortedList(Of Guid, ucSessionItem)
    Private _sessionMenu As ContextMenuStrip
    Private _courseMenu As ContextMenuStrip
    ''' <summary>
    ''' Only stored here and exposed through AllowDragFrom; nothing in this class reads it.
    ''' </summary>
    Private _allowDragFrom As Boolean = True

    Event CourseAction(ByRef courseItem As ucCourseItem, ByRef action As ucCourseListView.CourseListViewAction)
    Event SessionAction(ByRef sessionItem As ucSessionItem, ByRef action As ucCourseListView.CourseListViewAction)
    ''' <summary>
    ''' Raised only by ucCourseItem_DragDrop, when the drop passes its checks; carries the target
    ''' course and the dragged session.
    ''' </summary>
    Event MoveSession(ByRef course As TTCourseInfo, ByRef session As TTSessionInfo)
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Holds the factor last passed to ScaleControl. It starts at 1,1, so the arrow images set in
    ''' the constructor are unscaled, while later expand and collapse images use the recorded
    ''' factor.
    ''' </summary>
    Private scaleFactor As New SizeF(1, 1)

    ''' <summary>
    ''' The model's current selection and expansion state are applied here directly, because
    ''' PropertyChanged only reports later changes. The course's own sibling links start as Nothing,
    ''' which GotoNext and GotoPrevious treat as the end of the list.
    ''' </summary>
    Public Sub New(ByVal source As TTCourseInfo, ByVal courseMenu As ContextMenuStrip, ByVal sessionMenu As ContextMenuStrip)
        Me.NextSibling = Nothing
        Me.PreviousSibling = Nothing

        InitializeComponent()
        _courseMenu = courseMenu
        _sessionMenu = sessionMenu
        _course = source
        lblName.Text = source.Name
        focusObject.AccessibleName = "Course " + source.Name
        focusObject.AccessibleRole = AccessibleRole.ListItem
        pnlTop.AccessibleName = "Course " + source.Name
        pnlTop.AccessibleRole = AccessibleRole.ListItem
        pbExpand.Image = ScaleImage(My.Resources.CollapsedArrow, scaleFactor)
        pnlSessions.Visible = False
        Me.ContextMenuStrip = _courseMenu
        Dim lastSession As ucSessionItem = Nothing
        Dim newSession As ucSessionItem = Nothing
        ' AddSession puts each row at child index 0. With DockStyle.Top, docking runs from the
        ' highest index, so the first active session ends up on top at index Count - 1, and the
        ' chain links rows in that same order.
        For Each sessionInfo In _course.ActiveSessions
            newSession = AddSession(sessionInfo)
            newSession.PreviousSibling = lastSession
            newSession.NextSibling = Nothing
            If lastSession IsNot Nothing Then
                lastSession.NextSibling = newSession
            End If
            lastSession = newSession
        Next

        Me.BackColor = Color.Transparent
        pnlTop.BackColor = Color.Transparent
        pnlSessions.BackColor = Color.Transparent

        'Change Colour when selected/
        If _course.IsSelected = True Then
            pnlTop.BackColor = SystemColors.Highlight
            lblName.ForeColor = SystemColors.HighlightText
            SetImage()
            pnlTop.Focus()
            RaiseEvent CourseAction(Me, ucCourseListView.CourseListViewAction.Selection)
        Else
            SetImage()
            pnlTop.BackColor = Color.Transparent
            lblName.ForeColor = Me.ForeColor
        End If

        'Check if course should be expanded.
        pbExpand.Visible = _course.ActiveSessionCount > 0
        If _course.IsExpanded Then
            pbExpand.Image = ScaleImage(My.Resources.ExpandedArrow, scaleFactor)
            pnlSessions.Visible = True
        End If
        SetImage()
    End Sub

    Public Sub Terminate()
        ' Each pass takes the first remaining key and removes it, so the loop ends once the list
        ' is empty. The handler is detached before the row's Terminate so that no further session
        ' actions are forwarded.
        While _sessions.Keys.Count > 0
            Dim sessionKey As Guid = _sessions.Keys(0)
            RemoveHandler _sessions(sessionKey).SessionAction, AddressOf SessionActionHandler
            _sessions(sessionKey).Terminate()
            _sessions.Remove(sessionKey)
        End While
        _course = Nothing
    End Sub
#End Region

#Region "Adding and Updating Sessions"
    ''' <summary>
    ''' SortedList.Add throws on a duplicate RepositoryID. Placing the row at child index 0 makes it
    ''' dock below every row added before it.
    ''' </summary>
    Private Function AddSession(ByVal session As TTSessionInfo) As ucSessionItem
        Dim sessionItem As ucSessionItem = New ucSessionItem(session, Me, _sessionMenu)
        _sessions.Add(session.RepositoryID, sessionItem)
        sessionItem.Dock = DockStyle.Top
        pnlSessions.Controls.Add(sessionItem)
        pnlSessions.Controls.SetChildIndex(sessionItem, 0)
        AddHandler sessionItem.SessionAction, AddressOf SessionActionHandler
        Return sessionItem
    End Function

    ''' <summary>
    ''' Drops rows whose sessions are no longer active, adds rows for new ones, and restores display
    ''' order and sibling links, all with layout suspended. If a removed row was selected, the
    ''' selection passes to a surviving row, the next course or this course.
    ''' </summary>
    Public Sub UpdateCourse()
        Dim sessionToSelect As ucSessionItem = Nothing
        Dim selectCourse As Boolean = False
        ' Lookup of the active IDs, used to test each existing row in one step.
        Dim activeSessionsByID As New SortedList(Of Guid, TTSessionInfo)
        For Each s In _course.ActiveSessions
            activeSessionsByID.Add(s.RepositoryID, s)
        Next
        pnlSessions.SuspendLayout()
        Dim i As Integer = 0
        ' i advances only when a row is kept, because removing a key shifts the following keys
        ' down to index i.
        While i < _sessions.Count
            If Not activeSessionsByID.ContainsKey(_sessions.Keys(i)) Then
                ' A selected row is about to vanish, so a successor is picked first. The walk goes
                ' forward through pnlSessions and skips rows that are also being removed.
                If _sessions(_sessions.Keys(i)).Session.IsSelected Then
                    Dim sib As Control = Me.pnlSessions.GetNextControl(_sessions(_sessions.Keys(i)), True)
                    While TypeOf sib Is ucSessionItem AndAlso Not activeSessionsByID.ContainsKey(CType(sib, ucSessionItem).Session.RepositoryID)
                        sib = Me.pnlSessions.GetNextControl(sib, True)
                    End While
                    If TypeOf sib Is ucSessionItem Then
                        sessionToSelect = CType(sib, ucSessionItem)
                    Else
                        ' No surviving session follows, so the next control in the parent is
                        ' tried. If it is a course, it is selected immediately; otherwise this
                        ' course is selected at the end.
                        sib = Me.Parent.GetNextControl(Me, True)
                        If TypeOf sib Is ucCourseItem Then
                            CType(sib, ucCourseItem).Course.IsSelected = True
                        Else
                            selectCourse = True
                        End If
                    End If
                End If
                ' The row leaves the panel and loses its handler before Terminate and Dispose, and
                ' only then is its key removed, since every access goes through _sessions.Keys(i).
                pnlSessions.Controls.Remove(_sessions(_sessions.Keys(i)))
                RemoveHandler _sessions(_sessions.Keys(i)).SessionAction, AddressOf SessionActionHandler
                _sessions(_sessions.Keys(i)).Terminate()
                _sessions(_sessions.Keys(i)).Dispose()
                _sessions.Remove(_sessions.Keys(i))
            Else
                i += 1
            End If
        End While
        Dim lastSession As ucSessionItem = Nothing
        Dim newSession As ucSessionItem = Nothing
        For Each sessionInfo In _course.ActiveSessions
            If _sessions.ContainsKey(sessionInfo.RepositoryID) Then
                newSession = _sessions(sessionInfo.RepositoryID)
                ' Moving each kept row to index 0 in ActiveSessions order rebuilds the
                ' constructor's layout. With A, B and C active, C ends at index 0 and A at index
                ' 2, the top row.
                pnlSessions.Controls.SetChildIndex(newSession, 0)
            Else
                newSession = AddSession(sessionInfo)
            End If
            newSession.PreviousSibling = lastSession
            newSession.NextSibling = Nothing
            If lastSession IsNot Nothing Then
                lastSession.NextSibling = newSession
            End If
            lastSession = newSession
        Next
        pbExpand.Visible = _course.ActiveSessionCount > 0
        pnlSessions.ResumeLayout()
        ' Applied after ResumeLayout, so the chosen row is already in its final place when its
        ' selection fires.
        If sessionToSelect IsNot Nothing Then
            sessionToSelect.Session.IsSelected = True
        ElseIf selectCourse Then
            _course.IsSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Records the scaling WinForms applies to this control, so the arrow images built later by
    ''' ScaleImage match it.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

#End Region

#Region "Properties"

    Friend Property NextSibling As ucCourseItem

    Friend Property PreviousSibling As ucCourseItem

    ''' <summary>
    ''' Re-raises a session row's action as this course item's own SessionAction event, so listeners
    ''' attach once per course instead of once per session.
    ''' </summary>
    Public Sub SessionActionHandler(ByRef sessionItem As ucSessionItem, ByRef action As ucCourseListView.CourseListViewAction)
        RaiseEvent SessionAction(sessionItem, action)
    End Sub

    Public ReadOnly Property Course() As TTCourseInfo
        Get
            Return _course
        End Get
    End Property

    Public Property AllowDragFrom() As Boolean
        Get
            Return _allowDragFrom
        End Get
        Set(ByVal value As Boolean)
            _allowDragFrom = value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Determines whether the course is expanded or collapsed.")>
    Public Property IsExpanded() As Boolean
        Get
            Return _course.IsExpanded
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real change is written. On collapse, a selected session would be hidden, so
            ' selection moves to the course; all Sessions are checked, not only active ones. The
            ' arrow and panel updates come back through Course_PropertyChanged.
            If Value <> _course.IsExpanded Then
                _course.IsExpanded = Value

                'Need to select a valid Course or Session on collapse.
                If Not _course.IsExpanded Then
                    For Each s In _course.Sessions
                        If s.IsSelected Then
                            _course.IsSelected = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Matches with String.Equals, which is exact and case-sensitive. The first match in GUID key
    ''' order is selected, not the first on screen. Returns False when no row matches, including
    ''' when there are no rows.
    ''' </summary>
    Public Function FindAndSelectSession(ByVal name As String) As Boolean
        For Each u In _sessions.Values
            If String.Equals(u.Session.Name, name) Then
                u.Session.IsSelected = True
                Return True
            End If
        Next

        Return False
    End Function
#End Region

#Region "Drawing control"
    Private Sub pbExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExpand.Click
        ' Selecting first makes the clicked course the selection before its panel opens or closes.
        _course.IsSelected = True
        IsExpanded = Not IsExpanded
    End Sub

    ''' <summary>
    ''' Picks the background icon from the course type, and for Normal courses also from IsUptodate.
    ''' Each case has one variant for selected and one for unselected. A type outside these three
    ''' cases keeps its previous background.
    ''' </summary>
    Private Sub SetImage()
        Select Case _course.CourseType
            Case TTCourseInfo.TTCourseType.Repository
                If (_course.IsSelected) Then 'Repository
                    pbIcon.BackgroundImage = My.Resources.plist_notdownloadedb_16
                Else 'Repository
                    pbIcon.BackgroundImage = My.Resources.plist_notdownloadeda_16
                End If
            Case TTCourseInfo.TTCourseType.Normal
                If Not _course.IsUptodate Then 'Upload
                    If (_course.IsSelected) Then
                        pbIcon.BackgroundImage = My.Resources.plist_updateb_16
                    Else
                        pbIcon.BackgroundImage = My.Resources.plist_updatea_16
                    End If
                Else
                    If (_course.IsSelected) Then
                        pbIcon.BackgroundImage = My.Resources.plist_downloadedb_16
                    Else
                        pbIcon.BackgroundImage = My.Resources.plist_downloadeda_16
                    End If
                End If
            Case TTCourseInfo.TTCourseType.Club 'Club
                If (_course.IsSelected) Then
                    pbIcon.BackgroundImage = My.Resources.plist_16b
                Else
                    pbIcon.BackgroundImage = My.Resources.plist_16
                End If
        End Select
        ' The overlay image is set or cleared on every call, independently of the background
        ' choice above.
        If _course.UploadsRequireUpdate Then
            pbIcon.Image = My.Resources.reddot
        Else
            pbIcon.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Keeps the row in step with the model. A selection highlights the row, focuses it and raises
    ''' CourseAction Selection. An expansion change swaps the arrow and shows or hides the sessions.
    ''' UpdateCount and CourseType only redraw the icon, and Name relabels the row.
    ''' </summary>
    Private Sub Course_PropertyChanged(sender As System.Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles _course.PropertyChanged
        If e.PropertyName = "IsSelected" Then
            If _course.IsSelected Then
                'Change Colour if highlighted.
                pnlTop.BackColor = SystemColors.Highlight
                lblName.ForeColor = SystemColors.HighlightText
                SetImage()
                pnlTop.Focus()
                RaiseEvent CourseAction(Me, ucCourseListView.CourseListViewAction.Selection)
            Else
                SetImage()
                pnlTop.BackColor = Color.Transparent
                lblName.ForeColor = Me.ForeColor
            End If
        ElseIf e.PropertyName = "IsExpanded" Then
            If _course.IsExpanded Then
                pbExpand.Image = ScaleImage(My.Resources.ExpandedArrow, scaleFactor)
                pnlSessions.Visible = True
            Else
                pbExpand.Image = ScaleImage(My.Resources.CollapsedArrow, scaleFactor)
                pnlSessions.Visible = False
            End If
        ElseIf e.PropertyName = "UpdateCount" Then
            SetImage()
        ElseIf e.PropertyName = "CourseType" Then
            SetImage()
        ElseIf e.PropertyName = "Name" Then
            lblName.Text = _course.Name
        End If
    End Sub
#End Region

#Region "Event handlers for keys"
    ''' <summary>
    ''' Arrow keys, Tab and Shift+Tab are normally used for dialog navigation before KeyDown sees
    ''' them. Routing them and Delete to OnKeyDown and returning True lets ucCourseItem_KeyDown
    ''' handle them instead.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keydata As System.Windows.Forms.Keys) As Boolean
        Select Case keydata
            Case Keys.Right, Keys.Left, Keys.Up, Keys.Down, Keys.Delete, Keys.Tab, Keys.Shift Or Keys.Tab
                Me.OnKeyDown(New KeyEventArgs(keydata))
                Return True
            Case Else
                Return MyBase.ProcessCmdKey(msg, keydata)
        End Select
    End Function

    ''' <summary>
    ''' Uses the same rules as DragOver, but a successful drop also raises MoveSession. Sessions
    ''' from this same course are refused, and so are Repository-type courses and the four specific
    ''' Repository courses listed.
    ''' </summary>
    Private Sub ucCourseItem_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent("TTSessionInfo") Then
            Dim session As TTSessionInfo = CType(e.Data.GetData("TTSessionInfo"), TTSessionInfo)
            If session.Course Is _course Then
                e.Effect = DragDropEffects.None
            ElseIf _course.CourseType = TTCourseInfo.TTCourseType.Repository OrElse _course Is Repository.Merged OrElse _course Is Repository.Simulated OrElse _course Is Repository.Acuity OrElse _course Is Repository.Brirera Then
                e.Effect = DragDropEffects.None
            Else
                e.Effect = DragDropEffects.Move
                RaiseEvent MoveSession(_course, session)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only sets the cursor effect; nothing is moved here.
    ''' </summary>
    Private Sub ucCourseItem_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        If e.Data.GetDataPresent("TTSessionInfo") Then
            Dim session As TTSessionInfo = CType(e.Data.GetData("TTSessionInfo"), TTSessionInfo)
            If session.Course Is _course Then
                e.Effect = DragDropEffects.None
            ElseIf _course.CourseType = TTCourseInfo.TTCourseType.Repository OrElse _course Is Repository.Merged OrElse _course Is Repository.Simulated OrElse _course Is Repository.Acuity OrElse _course Is Repository.Brirera Then
                e.Effect = DragDropEffects.None
            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focusing the control selects the course, and Course_PropertyChanged then does the
    ''' highlighting.
    ''' </summary>
    Private Sub ucCourseItem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        _course.IsSelected = True
    End Sub

    ''' <summary>
    ''' Down moves into the top session row (index Count - 1) when the panel is open. Otherwise it
    ''' selects the next course, and it does nothing at the last course.
    ''' </summary>
    Private Sub GotoNext()
        If pnlSessions.Visible AndAlso _sessions.Count > 0 Then
            pnlSessions.Controls(pnlSessions.Controls.Count - 1).Focus()
        Else
            If NextSibling IsNot Nothing Then
                NextSibling.Course.IsSelected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up goes to the previous course's bottom session row (index 0) when that course is open,
    ''' otherwise to the course itself. It does nothing at the first course.
    ''' </summary>
    Private Sub GotoPrevious()
        If PreviousSibling IsNot Nothing Then
            If PreviousSibling.pnlSessions.Visible AndAlso PreviousSibling.pnlSessions.Controls.Count > 0 Then
                PreviousSibling.pnlSessions.Controls(0).Focus()
            Else
                PreviousSibling.Focus()
            End If
        End If
    End Sub

    Private Sub ucCourseItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Left Then
            ' Left collapses through the model directly, so the IsExpanded setter's selection
            ' handover does not run here.
            _course.IsExpanded = False
        ElseIf e.KeyCode = Keys.Right Then
            ' A first Right press expands the course; a second press moves focus to its top
            ' session row.
            If Not _course.IsExpanded Then
                _course.IsExpanded = True
            ElseIf pnlSessions.Controls.Count > 0 Then
                pnlSessions.Controls(pnlSessions.Controls.Count - 1).Focus()
            End If
        ElseIf e.KeyCode = Keys.Up Then
            GotoPrevious()
        ElseIf e.KeyCode = Keys.Down Then
            GotoNext()
        ElseIf e.KeyCode = Keys.Tab Then
            If e.Shift Then
                ' Tab navigation requires the parent to be a ucCourseListView; any other parent
                ' makes this cast throw.
                CType(Me.Parent, ucCourseListView).RaiseNavigate(False)
            Else
                CType(Me.Parent, ucCourseListView).RaiseNavigate(True)
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            RaiseEvent CourseAction(Me, ucCourseListView.CourseListViewAction.Delete)
        End If
    End Sub

    Private Sub MouseDownHandler(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblName.MouseDown, pbIcon.MouseDown
        ' Ctrl+left-click acts on all the sessions as a group. A plain click, or a click with any
        ' other button, selects the course.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso (Windows.Forms.Control.ModifierKeys And Keys.Control) = Keys.Control Then
            'Multiselect Toggle
            Dim anyUnselected As Boolean = False
            ' Every unselected session is toggled, and anyUnselected is set if any was. The
            ' CType assumes pnlSessions holds only ucSessionItem controls.
            For i As Integer = pnlSessions.Controls.Count To 1 Step -1
                Dim c As ucSessionItem = CType(pnlSessions.Controls(i - 1), ucSessionItem)
                If Not c.Session.IsSelected Then
                    c.Session.MultiSelectToggle()
                    anyUnselected = True
                End If
            Next
            ' With three sessions and one selected, the first pass toggles the other two so all
            ' are selected. A second Ctrl-click finds none unselected, so all three are toggled.
            If Not anyUnselected Then
                For Each c In _sessions.Values
                    c.Session.MultiSelectToggle()
                Next
            End If
        Else
            _course.IsSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Only the name label and the icon raise this; a double click elsewhere on the row does not.
    ''' </summary>
    Private Sub ucCourseItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.MouseDoubleClick, pbIcon.MouseDoubleClick
        RaiseEvent CourseAction(Me, ucCourseListView.CourseListViewAction.DoubleClick)
    End Sub

    ''' <summary>
    ''' Focus landing on focusObject selects the course, just as focus on the control itself does.
    ''' </summary>
    Private Sub focusObject_GotFocus(sender As Object, e As System.EventArgs) Handles focusObject.GotFocus
        _course.IsSelected = True
    End Sub

#End Region

End Class
End Namespace
