' Shows one session as a list row inside a course item, with its name and an icon for its session
' type, and keeps its colours and label in step with the session's IsSelected and Name changes.
' Selection, delete and double-click are reported to the owner through SessionAction.
' ProcessCmdKey routes arrows, Tab and Delete to the KeyDown handler, which moves through the
' NextSibling and PreviousSibling links of items and courses. Mouse-down picks a plain, Ctrl or
' Shift selection. A drag can start only when handlers were added on selection, exactly one
' session is selected and the held pointer moves more than 5 pixels.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Class ucSessionItem
    ''' <summary>
    ''' On selection the item passes itself, and on deselection it passes Nothing, so handlers must
    ''' allow a null item.
    ''' </summary>
    Public Event SessionAction(ByRef sessionItem As ucSessionItem, ByRef action As ucCourseListView.CourseListViewAction)

    ''' <summary>
    ''' Declared WithEvents so Session_PropertyChanged is hooked to whichever session is assigned;
    ''' Terminate's assignment of Nothing unhooks it.
    ''' </summary>
    Protected WithEvents _session As TTSessionInfo
    Protected WithEvents _parent As ucCourseItem
    ''' <summary>
    ''' Set only by a left-button press and cleared on mouse-up, by DisableDragDrop and once a drag
    ''' has started, so a drag can begin once per press.
    ''' </summary>
    Private mouseIsDown As Boolean = False
    Private mouseDownLocation As Point

    Sub New(ByVal source As TTSessionInfo, ByVal parent As ucCourseItem, ByVal sessionMenu As ContextMenuStrip)

        ' This call is required by the designer.
        InitializeComponent()

        '// add any initialization after the InitializeComponent() Call.
        _session = source
        _parent = parent

        '//set the info we care about
        lblName.Text = source.Name

        Me.AccessibleName = "Session " & source.Name
        Me.AccessibleRole = AccessibleRole.ListItem
        Me.BackColor = Color.Transparent

        ' Any type other than Anywhere or SelfPaced falls to the pp icon.
        Select Case _session.SessionType
            Case TTSessionType.Anywhere
                pbIcon.BackgroundImage = My.Resources.aw_icon_16x16
            Case TTSessionType.SelfPaced
                pbIcon.BackgroundImage = My.Resources.sp_icon_16x16
            Case Else
                pbIcon.BackgroundImage = My.Resources.pp_icon_16x16
        End Select

        'This sets the properties for the eventhandler when setting the property.
        If _session.IsSelected = True Then
            ' Mirrors the selected branch of Session_PropertyChanged so a session already selected
            ' at creation looks selected, but without focusing or raising SessionAction.
            Me.BackColor = System.Drawing.SystemColors.Highlight
            lblName.ForeColor = System.Drawing.SystemColors.HighlightText
            If _parent.AllowDragFrom Then Me.EnableDragDrop()
            _session.Course.IsExpanded = True
        Else
            lblName.ForeColor = Me.ForeColor
            ' Keeps the MouseMove handlers off for an unselected item; RemoveHandler on a delegate
            ' that was never added does nothing.
            Me.DisableDragDrop()
            Me.BackColor = Color.Transparent
        End If

        Me.ContextMenuStrip = sessionMenu

    End Sub

    Public Sub Terminate()
        _session = Nothing
    End Sub


    Public ReadOnly Property Session As TTSessionInfo
        Get
            Return _session
        End Get
    End Property

    ''' <summary>
    ''' Linked by the owner; Nothing marks the first or last session of the course, which GotoNext
    ''' and GotoPrevious use to move to another course.
    ''' </summary>
    Friend Property NextSibling As ucSessionItem = Nothing
    Friend Property PreviousSibling As ucSessionItem = Nothing

#Region " propertys "
    Private Sub Session_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles _session.PropertyChanged
        If e.PropertyName = "IsSelected" Then
            If _session.IsSelected Then
                Me.BackColor = System.Drawing.SystemColors.Highlight
                lblName.ForeColor = System.Drawing.SystemColors.HighlightText
                ' Focusing keeps keyboard input on this item so ProcessCmdKey receives the arrow
                ' keys.
                Me.Focus()
                RaiseEvent SessionAction(Me, ucCourseListView.CourseListViewAction.Selection)
                If _parent.AllowDragFrom Then Me.EnableDragDrop()
                _session.Course.IsExpanded = True

            Else
                lblName.ForeColor = Me.ForeColor
                Me.DisableDragDrop()
                Me.BackColor = Color.Transparent
                RaiseEvent SessionAction(Nothing, ucCourseListView.CourseListViewAction.Selection)
            End If
        Else
            If e.PropertyName = "Name" Then
                lblName.Text = _session.Name
            End If
        End If
    End Sub
#End Region

#Region " keyboard events "
    ''' <summary>
    ''' Arrows and Tab are normally taken by the form for focus moves; sending them to OnKeyDown and
    ''' returning True lets ucSessionItem_KeyDown handle them instead. Shift+Tab is matched as the
    ''' combined value, while other modifier combinations go to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keydata As System.Windows.Forms.Keys) As Boolean
        '//handle keypresses that normally do stuff
        If keydata = Keys.Right Or _
        keydata = Keys.Left Or _
        keydata = Keys.Up Or _
        keydata = Keys.Down Or _
        keydata = Keys.Delete Or _
        keydata = Keys.Tab Or _
        keydata = (Keys.Tab Or Keys.Shift) _
        Then
            Me.OnKeyDown(New KeyEventArgs(keydata))
            ProcessCmdKey = True
        Else
            ProcessCmdKey = MyBase.ProcessCmdKey(msg, keydata)
        End If
    End Function

    ''' <summary>
    ''' Focus arriving by any route, Tab or a click included, selects the session.
    ''' </summary>
    Private Sub ucSessionItem_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        _session.IsSelected = True
    End Sub

    ''' <summary>
    ''' From the last session this selects the next course, not its first session; with no next
    ''' course nothing happens.
    ''' </summary>
    Private Sub GotoNext()
        If Me.NextSibling IsNot Nothing Then
            NextSibling.Select()
        Else
            If _parent.NextSibling IsNot Nothing Then
                _parent.NextSibling.Course.IsSelected = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' From the first session this goes up to the session's own course.
    ''' </summary>
    Private Sub GotoPrevious()
        If Me.PreviousSibling IsNot Nothing Then
            PreviousSibling.Select()
        Else
            _parent.Course.IsSelected = True
        End If
    End Sub

    Private Sub ucSessionItem_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Left Then
            _parent.Course.IsSelected = True
        ElseIf e.KeyCode = Keys.Up Then
            GotoPrevious()
        ElseIf e.KeyCode = Keys.Down Then
            GotoNext()
        ElseIf e.KeyCode = Keys.Tab Then
            If e.Shift Then
                ' The cast expects the third ancestor to be the ucCourseListView; False asks it to
                ' navigate backwards.
                CType(Parent.Parent.Parent, ucCourseListView).RaiseNavigate(False)
            Else
                CType(Parent.Parent.Parent, ucCourseListView).RaiseNavigate(True)
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            RaiseEvent SessionAction(Me, ucCourseListView.CourseListViewAction.Delete)
        End If
    End Sub
#End Region


#Region " mouse events "
    Private Sub EnableDragDrop()
        AddHandler Me.MouseMove, AddressOf ucSessionItem_MouseMove
        AddHandler lblName.MouseMove, AddressOf ucSessionItem_MouseMove
        AddHandler pbIcon.MouseMove, AddressOf ucSessionItem_MouseMove
    End Sub

    Private Sub DisableDragDrop()
        RemoveHandler Me.MouseMove, AddressOf ucSessionItem_MouseMove
        RemoveHandler lblName.MouseMove, AddressOf ucSessionItem_MouseMove
        RemoveHandler pbIcon.MouseMove, AddressOf ucSessionItem_MouseMove
        mouseIsDown = False
    End Sub

    Private Sub ShiftSelect()
        ' The returned session is the range anchor; Nothing means there is none, so the click acts
        ' like Ctrl-click.
        Dim earlySession As TTSessionInfo = TTSessionInfo.ClearToFirstSelected
        If earlySession Is Nothing Then
            ' nothing clicked yet, can't shift click.  Just do a ctrl-click
            _session.MultiSelectToggle()
            Exit Sub
        End If

        Dim selectedSessions As New List(Of TTSessionInfo)

        '/ Look for sessions between this one and the previous ones.
        Dim previousItem As ucSessionItem = Me
        Dim previousCourse As ucCourseItem = _parent
        Dim done As Boolean = False

        ' Searches upward from this item through its previous siblings, then through earlier
        ' courses starting at their control index 0, adding every session it passes, this one
        ' included, until it meets the anchor, which is not added.
        While previousCourse IsNot Nothing AndAlso Not done
            '//  first course might not have a start item if this is the first one clicked in that course
            If previousItem Is Nothing AndAlso previousCourse.pnlSessions.Controls.Count > 0 Then
                previousItem = CType(previousCourse.pnlSessions.Controls.Item(0), ucSessionItem)
            End If

            While previousItem IsNot Nothing AndAlso Not done
                If Object.ReferenceEquals(previousItem.Session, earlySession) Then
                    ' we found the top one,
                    done = True
                Else
                    ' add this guy
                    selectedSessions.Add(previousItem.Session)
                End If
                previousItem = previousItem.PreviousSibling
            End While

            previousCourse = previousCourse.PreviousSibling
        End While

        ' If the anchor was not above, the list is rebuilt by searching downward, starting each
        ' later course at its last control index.
        If Not done Then
            '// have to go down
            selectedSessions.Clear()

            Dim NextItem As ucSessionItem = Me
            Dim NextCourse As ucCourseItem = _parent

            While NextCourse IsNot Nothing AndAlso Not done
                '//  last course might not have a start item if this is the last one clicked in that course
                If NextItem Is Nothing AndAlso NextCourse.pnlSessions.Controls.Count > 0 Then
                    NextItem = CType(NextCourse.pnlSessions.Controls(NextCourse.pnlSessions.Controls.Count - 1), ucSessionItem)
                End If

                While NextItem IsNot Nothing AndAlso Not done
                    If Object.ReferenceEquals(NextItem.Session, earlySession) Then
                        done = True
                    Else
                        selectedSessions.Add(NextItem.Session)
                    End If
                    NextItem = NextItem.NextSibling
                End While

                NextCourse = NextCourse.NextSibling
            End While
        End If

        ' Example: with sessions A, B, C, D, anchor A and a click on D, the upward search collects
        ' D, C, B; reversed this is B, C, D, and each is toggled on in that order, so D is toggled
        ' last.
        If done Then
            '// reverse them so that the top is the last one clicked
            selectedSessions.Reverse()

            For Each item As TTSessionInfo In selectedSessions
                item.MultiSelectToggle()
            Next
        Else
            '// shouldn't ever get here
            TTSessionInfo.ClearSelected()
            _session.MultiSelectToggle()
        End If
    End Sub

    ' singular item mouse functions
    Private Sub ucSessionItem_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, lblName.MouseDown, pbIcon.MouseDown
        ' Only the left button arms a drag, but the selection logic below runs for every button.
        If Not e.Button = Windows.Forms.MouseButtons.Left Then
            'skip out if not a drag
        Else
            mouseIsDown = True
            mouseDownLocation = e.Location
        End If


        Dim isCtrlKeyDown As Boolean
        Dim isShiftKeyDown As Boolean

        isCtrlKeyDown = ((Control.ModifierKeys And Keys.Control) = Keys.Control)
        isShiftKeyDown = ((Control.ModifierKeys And Keys.Shift) = Keys.Shift)

        ' Ctrl takes precedence, so Ctrl+Shift toggles instead of selecting a range.
        If isCtrlKeyDown Then
            _session.MultiSelectToggle()
            Exit Sub
        End If

        If isShiftKeyDown Then
            ShiftSelect()
            Exit Sub
        End If

        '// if the user is about to right click on this session, don't deselect the others
        If _session.IsSelected AndAlso e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub


        '// if this session is already selected, don't toggle it off
        If _session.IsSelected AndAlso TTSessionInfo.AllSelected.Count = 1 Then Exit Sub

        ' A plain click: every selection is cleared, then this session is selected, and its
        ' PropertyChanged handler repaints and raises SessionAction.
        TTSessionInfo.ClearSelected()
        _session.IsSelected = True

    End Sub

    Private Sub ucSessionItem_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, lblName.MouseUp, pbIcon.MouseUp
        mouseIsDown = False
    End Sub

    Private Sub ucSessionItem_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '//Move event handler
        If mouseIsDown AndAlso TTSessionInfo.AllSelected.Count = 1 Then
            ' Straight-line distance from the press point; for example a press at (10,10) and a
            ' move to (13,15) gives sqrt(9+25) ≈ 5.83, which passes the 5-pixel threshold.
            Dim distanceMoved As Double = Math.Sqrt((mouseDownLocation.X - e.X) ^ 2 + (mouseDownLocation.Y - e.Y) ^ 2)
            If distanceMoved > 5 Then
                ' The session travels under the format name "TTSessionInfo", which a drop target
                ' must ask for; mouseIsDown is cleared next so further moves after the drag do not
                ' start a second one.
                Me.DoDragDrop(New DataObject("TTSessionInfo", _session), DragDropEffects.Move)
                mouseIsDown = False
            End If
        End If
    End Sub

    Private Sub ucSessionItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick, lblName.DoubleClick, pbIcon.DoubleClick
        ' Registered on the icon and label too, so a double-click anywhere on the row reaches the
        ' owner.
        RaiseEvent SessionAction(Me, ucCourseListView.CourseListViewAction.DoubleClick)
    End Sub
#End Region


End Class
End Namespace
