' Keeps the course-and-session browser in step with the shared Repository: an owner-drawn list of
' active courses on one side, and for the selected course a header panel plus either a stack of
' session blades or a roster grid. Control flows from Repository.ActiveSetChanged to
' PopulateCourses, from a list selection to ChangeCourse, and from there to PopulateView and
' ShowCurrentCourse, which pick panels and buttons by course type. Session blades report user
' actions through the shared SessionBlade.SessionAction event, which is dispatched to export,
' move, rename and similar handlers. State shared between handlers includes currentCourseInfo,
' currentSessionInfo, the global TTSessionInfo.AllSelected collection and massUpdates, which
' silences repopulation while sessions are being moved. Because the constructor subscribes to
' shared events, Terminate must be called before the form is abandoned.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports TTLMS
Imports TTParticipantEditor
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TTUserControls
Imports TTUI
Imports TurningControls

Namespace TurningPoint
Partial Friend Class frmCourseListViewV2
    Inherits TurningPoint.frmCourseListViewBase

#Region "Constructor/Destructor"

    ''' <summary>
    ''' Subscribes to Repository.ActiveSetChanged and to the type-level SessionBlade.SessionAction
    ''' event. The event sources then hold delegates to this instance until Terminate removes them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' Double buffering the form reduces flicker when the session list and header are
        ' repainted.
        Me.DoubleBuffered = True

        AddHandler Repository.ActiveSetChanged, AddressOf Repository_ActiveSetChanged
        AddHandler SessionBlade.SessionAction, AddressOf SessionAction

        ' From here on, rosterGrid refers to the designer grid grdRoster.
        rosterGrid = grdRoster

        ' Reading Handle forces each child of pnlCourse to create its window handle now instead of
        ' on first display; the value itself is discarded.
        For Each ctrl As Control In pnlCourse.Controls
            Dim hndl As IntPtr = ctrl.Handle
        Next
    End Sub

    ''' <summary>
    ''' Undoes exactly the two subscriptions made in the constructor; after this call the form no
    ''' longer reacts to repository or blade events.
    ''' </summary>
    Public Sub Terminate()
        RemoveHandler Repository.ActiveSetChanged, AddressOf Repository_ActiveSetChanged
        RemoveHandler SessionBlade.SessionAction, AddressOf SessionAction
    End Sub

#End Region


#Region "Self-DPI-Scaling Override"

    ' This will self-scale the control automatically

    ' The height of an item has to be explicitly scaled
    ' The indent of the title (from the stripe on the left) has to be explicitly scaled
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        ' The base call scales bounds and fonts but not ItemHeight or the hand-tuned indent, so
        ' both are adjusted afterwards.
        MyBase.ScaleControl(factor, specified)
        lstCourses.ItemHeight *= factor.Height
        ' Computed from the constant 8 and not from the current value, so repeating the call does
        ' not compound it: a factor of 1.5 gives 12 pixels. The indent drives the text inset and
        ' the size of the red dot drawn in lstCourses_DrawItem.
        BORDER_INDENT = 8 * factor.Width
    End Sub

#End Region

#Region "Courses"

    ''' <summary>
    ''' Ignored while massUpdates is True, so a multi-session move does not rebuild the list once
    ''' per session; MoveSelectedSessions refreshes the list itself when the move is finished.
    ''' </summary>
    Private Sub Repository_ActiveSetChanged()
        If Not massUpdates Then
            PopulateCourses()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the course list from Repository.ActiveCourses and reselects the current course by
    ''' reference identity. Clearing lastPopulateCourse first makes the following PopulateView
    ''' rebuild the blades and the roster even when the course is unchanged.
    ''' </summary>
    Private Sub PopulateCourses()
        lastPopulateCourse = Nothing

        lstCourses.Items.Clear()

        Dim currentIndex As Integer = -1
        For Each nextCourseInfo In Repository.ActiveCourses
            If nextCourseInfo Is currentCourseInfo Then
                ' Items.Add returns the new item's index, which is kept so the current course can
                ' be selected again after the rebuild.
                currentIndex = lstCourses.Items.Add(nextCourseInfo)
            Else
                lstCourses.Items.Add(nextCourseInfo)
            End If
        Next

        ' If the current course is no longer among the active courses, the index stays -1 and the
        ' selection is cleared. A change of index raises SelectedIndexChanged, and that handler
        ' calls ChangeCourse.
        lstCourses.SelectedIndex = currentIndex
        lstCourses.DisplayMember = "Name"
        PopulateView()
    End Sub

    ''' <summary>
    ''' Refreshes the repository and can then reselect a given course and session. Errors are logged
    ''' with three levels of inner exceptions and are not rethrown, so the progress display is
    ''' always stopped.
    ''' </summary>
    Public Overrides Sub RefreshCourses(course As TTCourseInfo, session As TTSessionInfo, silent As Boolean)
        Dim tokenID As Integer
        ' The same tokenID is given to RaiseStopProgress below to close this particular progress
        ' display.
        Repository.RaiseStartProgress(My.Resources.Localization.RefreshingCourses, False, False, tokenID)
        Try
            Repository.Refresh(silent)
            If course IsNot Nothing Then
                ' Assigning SelectedItem raises SelectedIndexChanged, which runs ChangeCourse
                ' before the session is marked as selected.
                lstCourses.SelectedItem = course
                If session IsNot Nothing Then
                    session.IsSelected = True
                End If
            End If
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.Error, "Error refreshing courses", TTExceptionForm.RecursiveExceptionText(ex, 3))
        End Try
        Repository.RaiseStopProgress(tokenID)
    End Sub

    ''' <summary>
    ''' Applies a course selection to the whole view. Panels and buttons are set by kind of course:
    ''' none or special, library, or regular.
    ''' </summary>
    Private Sub ChangeCourse(ByVal nextCourse As TTCourseInfo)
        If nextCourse IsNot currentCourseInfo Then
            ' Session selections are global, so they are cleared when the course actually changes;
            ' otherwise sessions from the previous course would stay in AllSelected.
            TTSessionInfo.ClearSelected()
            currentCourseInfo = nextCourse
            ' Setting Checked can raise rdoRoster_CheckedChanged, which calls PopulateView.
            ' currentCourseInfo is assigned on the line above so that call already works on the
            ' new course.
            rdoRoster.Checked = Common.g_oSettings.ShowRosterView
        End If

        currentCourseInfo = nextCourse

        ' With no course or a special course, the roster toggle is disabled and the header panel
        ' is hidden, so only the session list can be shown.
        If currentCourseInfo Is Nothing OrElse currentCourseInfo.IsSpecialCourse Then
            rdoRoster.Enabled = False
            pnlCourseInfo.Visible = False
            PopulateView()

            lblUnlicensedWarning.Visible = False
            lblUpdateWarning.Visible = False

        Else
            ' Library courses have no roster, so the Sessions/Roster toggle is hidden and the
            ' roster button is disabled.
            If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.LibraryCourse Then
                Me.tblViews.Visible = False
                rdoRoster.Enabled = False
                lblUpdateWarning.Visible = False
            Else
                Me.tblViews.Visible = True
                rdoRoster.Enabled = True
            End If
     
            ' display course Name
            pnlCourseInfo.Visible = True
            ' PopulateView runs after rdoRoster.Enabled is set, because it reads that flag to
            ' choose between the session list and the roster.
            PopulateView()
            Me.ShowCurrentCourse()

        End If
    End Sub

    ''' <summary>
    ''' Fills the header panel for a non-special course: name, participant and session counts,
    ''' last-updated text and buttons per course type. The name text box is hidden, so any inline
    ''' rename in progress is visually ended.
    ''' </summary>
    Private Sub ShowCurrentCourse()
        If currentCourseInfo IsNot Nothing Then
            If Not currentCourseInfo.IsSpecialCourse Then

                lblCourseName.Text = currentCourseInfo.Name
                lblCourseName.Visible = True

                txtCourseName.Visible = False

                lblContents.Text = Common.DisplayString(My.Resources.Localization.CourseStats, currentCourseInfo.ParticipantCount, currentCourseInfo.SessionCount)
                ' The update warning appears only when uploads need updating and the automatic
                ' grade upload setting is off.
                lblUpdateWarning.Visible = currentCourseInfo.UploadsRequireUpdate AndAlso Not Common.g_oSettings.AutoGradeUpload

                Select Case currentCourseInfo.CourseType

                    Case TTCourseInfo.TTCourseType.OnlineCourse
                        btnEditCourseName.Visible = False
                        btnUpdate.Visible = True
                        btnResultsManager.Visible = True

                        mnuSendEmails.Visible = True
                        ' The upload button is shown only if the course's backing API reports
                        ' support for posting grades.
                        btnUploadGrades.Visible = currentCourseInfo.OpenCourse.IsActionSupported(TTCourse.Actions.PostGradesApi)

                        btnCourseOverflow.Visible = True

                        lblLastUpdated.Text =
                            Common.DisplayString(My.Resources.Localization.LastUpdatedX, currentCourseInfo.LastUpdated)

                    Case TTCourseInfo.TTCourseType.LibraryCourse
                        btnEditCourseName.Visible = False
                        btnUpdate.Visible = True
                        btnUploadGrades.Visible = False
                        btnResultsManager.Visible = False

                        btnCourseOverflow.Visible = False

                        mnuSendEmails.Visible = False

                        ' Library courses always show the session list, whatever the saved roster
                        ' preference.
                        pnlSessionList.Visible = True
                        pnlRoster.Visible = False

                        lblLastUpdated.Text = Common.DisplayString(My.Resources.Localization.LastUpdatedX, My.Resources.Localization.NA)

                    Case Else
                        btnEditCourseName.Visible = True

                        mnuSendEmails.Visible = False

                        lblLastUpdated.Text = Common.DisplayString(My.Resources.Localization.LastUpdatedX, currentCourseInfo.DateModified)
                        ' Offline courses tied to an LMS get update and upload buttons; purely
                        ' local offline courses get neither.
                        If currentCourseInfo.OpenCourse.IsLMSCourse Then
                            btnUpdate.Visible = True
                            btnUploadGrades.Visible = True
                        Else
                            btnUpdate.Visible = False
                            btnUploadGrades.Visible = False
                        End If

                        btnResultsManager.Visible = True

                        btnCourseOverflow.Visible = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works in two phases. The costly rebuild of blades and roster runs only when reset is True or
    ''' the course differs from lastPopulateCourse. The choice of visible panel runs every time. For
    ''' example, toggling between Sessions and Roster on the same course skips the rebuild and only
    ''' swaps panels, so selections survive.
    ''' </summary>
    Private Sub PopulateView(Optional ByVal reset As Boolean = False)
        If currentCourseInfo Is Nothing Then
            lastPopulateCourse = Nothing
            ' no course -- we can hide things
            Me.lblUpdateWarning.Visible = False
            Me.lblUnlicensedWarning.Visible = False
            pnlCourseInfo.Visible = False
        Else
            ' We populate the views if we have changed to a new course. 
            ' But we also handle any need to filter lists as well

            If reset OrElse lastPopulateCourse IsNot currentCourseInfo Then
                ' REPOPULATE ALL BLADES in the sessionList
                PopulateSessions()

                If Not currentCourseInfo.IsSpecialCourse AndAlso currentCourseInfo.CourseType <> TTCourseInfo.TTCourseType.LibraryCourse Then
                    DisplayParticipantListV2(currentCourseInfo.OpenCourse, grdRoster)
                    ' For example, an unlicensedCount of 32 against a SeatCount of 30 shows the
                    ' warning, while 30 against 30 does not.
                    Me.lblUnlicensedWarning.Visible = (unlicensedCount > Repository.UserAccount.SeatCount)
                End If

                ' Recording the populated course makes later calls for the same course skip the
                ' rebuild.
                lastPopulateCourse = currentCourseInfo
            End If
            
            ' Otherwise don't bother to repopulate -- user may lose selections
            If currentCourseInfo.IsSpecialCourse OrElse Not Common.g_oSettings.ShowRosterView OrElse Not rdoRoster.Enabled Then
                pnlSessionList.Visible = True
                pnlRoster.Visible = False

                Me.lblUnlicensedWarning.Visible = False
            Else
                ' The roster is shown only when the course has an open course object; otherwise
                ' panel visibility stays as it was.
                If currentCourseInfo.OpenCourse IsNot Nothing Then
                    Me.lblUnlicensedWarning.Visible = (unlicensedCount > Repository.UserAccount.SeatCount)

                    pnlSessionList.Visible = False
                    pnlRoster.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes each existing blade before clearing, because Controls.Clear removes controls
    ''' without disposing them. ToArray takes a snapshot, since disposing a child also removes it
    ''' from the collection being iterated.
    ''' </summary>
    Private Sub PopulateSessions()
        
        For Each ctrl In pnlSessionList.Controls.OfType(Of Control)().ToArray()
            ctrl.Dispose()
        Next
        pnlSessionList.Controls.Clear()

        ' Faster than filtering repeatedly...
        If currentCourseInfo IsNot Nothing Then
            For Each nextSessionInfo In currentCourseInfo.Sessions
                ' since these are session INFO items, there are no complicated conditions to apply
                ' all sessions for a displayed course appear
                ' their display is handled in the blade
                If nextSessionInfo.SessionType <> TTSessionInfo.SessionTypes.Forwarded Then
                    ' Forwarded sessions get no blade. All other sessions of the course get one.
                    Dim nextBlade As New SessionBlade(nextSessionInfo)
                    nextBlade.Dock = DockStyle.Top
                    pnlSessionList.Controls.Add(nextBlade)
                    ' Docking lays out children from the back of the z-order, so bringing each new
                    ' blade to the front docks it below the earlier ones. Blades therefore read
                    ' top to bottom in the order of currentCourseInfo.Sessions.
                    nextBlade.BringToFront()
                End If
            Next
        End If
	End Sub

#End Region


   
    ''' <summary>
    ''' Rebuilds the course list, then reapplies the current course so the header and buttons are
    ''' refreshed even when the selection did not change.
    ''' </summary>
    Public Overrides Sub Sync()
        PopulateCourses()
        ChangeCourse(currentCourseInfo)
    End Sub

    Public Overrides Sub DisplayHelp()
    End Sub

    ''' <summary>
    ''' _rememberSession is a one-shot flag: the session is reloaded and reselected once, and then
    ''' the flag is cleared.
    ''' </summary>
    Public Overrides Sub ShowingAgain()
        ' if the sessionWindow told us to remember the session
        ' we stored the context at that time
       
        If _rememberSession AndAlso Not IsNothing(currentSessionInfo) Then
            currentSessionInfo.ReloadSession()
            currentSessionInfo.IsSelected = True
            _rememberSession = False

        End If
        ' either way, update the course info panel in case something moved or changed
        ShowCurrentCourse()
    End Sub

#Region "Session Blade Actions"

    ' this should work on all sessions that show up in the main session collection
    ' and thus have a corresponding session blade
    Private Sub SessionAction(ByVal blade As SessionBlade, ByVal action As SessionBlade.SessionBladeActions)
        ' check if our current session has been selected and committed
        ' based on menu
        Select Case action
            ' currentSessionInfo is set only when exactly one session is selected. With none or
            ' several it becomes Nothing, and the single-session cases below (Extract, Edit,
            ' Reports, Rename) read that value.
            Case SessionBlade.SessionBladeActions.Selection
                If TTSessionInfo.AllSelected.Count = 1 Then
                    ' if current session is not selected, 
                    currentSessionInfo = TTSessionInfo.AllSelected(0)
                Else
                    currentSessionInfo = Nothing
                End If

            Case SessionBlade.SessionBladeActions.Delete
                ' Do NOT dig up the currentSession, check the selected collection
                DeleteSessions()

            Case SessionBlade.SessionBladeActions.Export
                ' this works via the collection of selected sessions
                ' Remember, IF you add hyperspots, this collection is NOT used
                ' handle as a bulk export process
                If TTSessionInfo.AllSelected.Count > 0 Then
                    ' ignores currentSessionInfo
                    ExportSessions()
                Else
                    ' export the single context
                    ExportSession(currentSessionInfo)
                End If
                
            Case SessionBlade.SessionBladeActions.Extract
                ExtractSession(currentSessionInfo)

            Case SessionBlade.SessionBladeActions.Edit
                ' handle as a single session with current Session, ignore collection selected
                EditSession(currentSessionInfo.Session)

            Case SessionBlade.SessionBladeActions.Reports
                ShowReports(currentSessionInfo.Session)

            Case SessionBlade.SessionBladeActions.ResultManager
                ' Uses the session of the blade that raised the action, not currentSessionInfo.
                ShowResultsManager(blade.Session.Course, blade.Session.Metadata)

            Case SessionBlade.SessionBladeActions.Upload
                UploadGrades()

            Case SessionBlade.SessionBladeActions.Move
                ' in this case, the currentSession is used, or else collection selected sessions if present.
                Dim sourceSession As TTSessionInfo = currentSessionInfo
                ' Falls back to the first selected session, so the move dialog can still open when
                ' several sessions are selected and currentSessionInfo is Nothing.
                If sourceSession Is Nothing AndAlso TTSessionInfo.AllSelected.Count > 0 Then
                    sourceSession = TTSessionInfo.AllSelected.Item(0)
                End If
                If sourceSession IsNot Nothing Then
                    ' The dialog's result is the target course; if it is Nothing,
                    ' MoveSelectedSessions returns without moving anything.
                    MoveSelectedSessions(frmMoveSessions.DisplayForm(sourceSession.Course))
                End If

            Case SessionBlade.SessionBladeActions.Rename
                Dim renameDLG As New frmEditSession(currentSessionInfo)
                If renameDLG.ShowDialog = DialogResult.OK Then
                    ' The blade is refreshed only when the rename dialog closes with OK.
                    blade.UpdateSessionInfo(currentSessionInfo)
                End If
        End Select

    End Sub


#End Region

#Region "Courses Listbox Events"

    ''' <summary>
    ''' Index of the list item under the mouse, or -1 when none; read by lstCourses_DrawItem for the
    ''' hover background and bold font.
    ''' </summary>
    Private courseHoverIndex As Integer = -1
    ''' <summary>
    ''' Last index for which the tooltip was set, so the tooltip is updated only when the mouse
    ''' crosses into another item.
    ''' </summary>
    Private lastToolTipLocation As Integer = -1
    Private courseToolTip As String
    ''' <summary>
    ''' Maps a list index to whether that item's title was truncated the last time it was drawn.
    ''' lstCourses_DrawItem writes it and lstCourses_MouseMove reads it to decide on a tooltip.
    ''' </summary>
    Private courseEllipsed As New SortedList(Of Integer, Boolean)
    ''' <summary>
    ''' The course whose blades and roster were last built by PopulateView; Nothing forces the next
    ''' rebuild.
    ''' </summary>
    Private lastPopulateCourse As TTCourseInfo = Nothing
    ''' <summary>
    ''' Base pixel unit for item layout, rescaled in ScaleControl.
    ''' </summary>
    Private BORDER_INDENT As Integer = 8

    Private Sub lstCourses_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCourses.SelectedIndexChanged
        ' SelectedItem is Nothing when the selection is cleared, which ChangeCourse treats as "no
        ' course".
        ChangeCourse(lstCourses.SelectedItem)
    End Sub


    Private Sub lstCourses_DoubleClick(sender As Object, e As EventArgs) Handles lstCourses.DoubleClick
        ChangeCourse(lstCourses.SelectedItem)

        ' Double-clicking a regular course opens its results manager; special and library courses
        ' only get selected.
        If Not currentCourseInfo.IsSpecialCourse AndAlso currentCourseInfo.CourseType <> TTCourseInfo.TTCourseType.LibraryCourse Then
            ShowResultsManager(currentCourseInfo, Nothing)
        End If
    End Sub

    Private Sub lstCourses_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstCourses.DrawItem
        ' A Static local: the semibold font is created once, on the first draw, at the size of
        ' that item's font, and reused on every later call.
        Static cd As Font

        If e.Index >= 0 Then
            Dim font As Font = e.Font
            Dim foreBrush As New SolidBrush(e.ForeColor)

            ' Insets the text by three indents on the left and one on the other sides. With
            ' BORDER_INDENT 8 and bounds (0, 40, 200, 48) this gives a text rectangle at (24, 48)
            ' sized 168 by 32.
            Dim rectText As New Rectangle(e.Bounds.X + BORDER_INDENT * 3, e.Bounds.Y + BORDER_INDENT, e.Bounds.Width - BORDER_INDENT * 4, e.Bounds.Height - BORDER_INDENT * 2)

            Dim selectedItem As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected

            If cd Is Nothing Then
                cd = New Font("Segoe UI Semibold", font.Size, FontStyle.Regular)
            End If

            ' Background priority is selected, then hovered, then plain white.
            If selectedItem Then
                Using b As New SolidBrush(TurningControls.Branding.Primary)
                    e.Graphics.FillRectangle(b, e.Bounds)
                End Using

                ' Add the hover, if needed (not selected)
            ElseIf e.Index = courseHoverIndex AndAlso e.State <> DrawItemState.Selected Then
                Using b As New SolidBrush(TurningControls.Branding.LightPrimary)
                    e.Graphics.FillRectangle(b, e.Bounds)
                End Using

            Else
                Using b As New SolidBrush(Color.White)
                    e.Graphics.FillRectangle(b, e.Bounds)
                End Using
            End If

            ' Hovered and selected items are drawn in the semibold font.
            If e.Index = courseHoverIndex OrElse selectedItem Then
                foreBrush.Dispose()
                foreBrush = New SolidBrush(e.ForeColor)
                font = cd
            End If

            Dim course As TTCourseInfo = lstCourses.Items(e.Index)
            Dim Title As String = course.Name

            If course.UploadsRequireUpdate Then
                e.Graphics.SmoothingMode = SmoothingMode.HighQuality

                Using b As New SolidBrush(Branding.SecondaryRed)
                    ' The dot sits one indent from the left edge with a diameter of one indent,
                    ' centered vertically. For a 48-pixel item and an indent of 8, it is drawn 20
                    ' pixels below the item's top.
                    e.Graphics.FillEllipse(b, New Rectangle(BORDER_INDENT, e.Bounds.Y + ((e.Bounds.Height - BORDER_INDENT) / 2), BORDER_INDENT, BORDER_INDENT))
                End Using

            End If

            e.Graphics.DrawString(Title, font, foreBrush, rectText, Branding.ImageButtonStringFormat)

            Dim txtEllipsed As Boolean = False

            ' Truncation is judged by measuring the full title against the text rectangle width.
            ' For the hovered item the tooltip is set at once, so it shows without waiting for the
            ' next mouse move.
            If e.Graphics.MeasureString(Title, font, rectText.Location, Branding.ImageButtonStringFormat).Width > rectText.Width Then
                txtEllipsed = True

                If e.Index = courseHoverIndex Then
                    tips.Active = False
                    tips.SetToolTip(lstCourses, lstCourses.Items(e.Index).ToString)
                    tips.Active = True
                End If
            End If

            ' Records truncation for this index so lstCourses_MouseMove can decide on a tooltip
            ' without measuring again.
            If courseEllipsed.ContainsKey(e.Index) Then
                courseEllipsed.Item(e.Index) = txtEllipsed
            Else
                courseEllipsed.Add(e.Index, txtEllipsed)
            End If

            If lstCourses.Focused Then
                If selectedItem Then

                    ' The focus cue is a dotted rectangle inset four pixels; smoothing is turned
                    ' off so the dots are drawn crisp.
                    Dim rect As New Rectangle(e.Bounds.Left + 4, e.Bounds.Top + 4, e.Bounds.Width - 8, e.Bounds.Height - 8)

                    Using pn As New Pen(foreBrush.Color)
                        pn.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

                        e.Graphics.SmoothingMode = SmoothingMode.None
                        e.Graphics.DrawRectangle(pn, rect)
                    End Using
                End If
            End If
            ' The text brush is created per call, so it is disposed at the end of every drawn
            ' item.
            foreBrush.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only the old and the new hovered item rectangles are invalidated, so a move redraws at most
    ''' two items. IndexFromPoint returns -1 when the point lies below the last item.
    ''' </summary>
    Private Sub lstCourses_MouseMove(sender As Object, e As MouseEventArgs) Handles lstCourses.MouseMove
        Dim index As Integer = lstCourses.IndexFromPoint(e.Location)

        If index <> courseHoverIndex Then
            If courseHoverIndex <> -1 Then
                lstCourses.Invalidate(lstCourses.GetItemRectangle(courseHoverIndex))
            End If

            courseHoverIndex = index

            If courseHoverIndex <> -1 Then
                lstCourses.Invalidate(lstCourses.GetItemRectangle(courseHoverIndex))
            End If
        End If

        ' The tooltip is reconsidered only when the index changes. Turning Active off and back on
        ' makes the tooltip show the new text instead of keeping the old one.
        If lastToolTipLocation <> index Then

            ' The tooltip is shown only for indices that have been drawn and were found truncated;
            ' otherwise it is cleared and deactivated.
            If index >= 0 AndAlso index < lstCourses.Items.Count AndAlso courseEllipsed.ContainsKey(index) Then

                If courseEllipsed.Item(index) Then
                    tips.Active = False
                    tips.SetToolTip(lstCourses, lstCourses.Items(index).ToString)
                    tips.Active = True
                Else
                    tips.SetToolTip(lstCourses, Nothing)
                End If

            Else
                tips.Active = False
                ' if the mouse is within the listbox and there is a tooltip being displayed, remove it
                tips.SetToolTip(lstCourses, Nothing)
            End If

            lastToolTipLocation = index
        End If
    End Sub

    Private Sub lstCourses_MouseLeave(sender As Object, e As EventArgs) Handles lstCourses.DragLeave, lstCourses.MouseLeave
        ' The item rectangle is taken before courseHoverIndex is reset, because GetItemRectangle
        ' needs the old index.
        If courseHoverIndex <> -1 Then
            Dim rec As Rectangle = lstCourses.GetItemRectangle(courseHoverIndex)
            courseHoverIndex = -1
            lstCourses.Invalidate(rec)
        End If
    End Sub

#End Region
#Region "Courses Action"

    Private Sub lstCourses_MouseDown(sender As Object, e As MouseEventArgs) Handles lstCourses.MouseDown
        'Determine if it's a right click.
        'If so, select the course so they can work on it.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Right-clicking selects the item first, so ChangeCourse runs and
            ' cmsCourseOverflow_Opening sees the clicked course.
            Dim index As Integer = lstCourses.IndexFromPoint(e.Location)
            If index >= 0 Then
                lstCourses.SelectedIndex = index

                If currentCourseInfo IsNot Nothing AndAlso Not currentCourseInfo.IsSpecialCourse Then
                    cmsCourseOverflow.Show(lstCourses, e.Location)
                End If
            End If
        End If
    End Sub

    Private Sub lstCourses_DragDrop(sender As Object, e As DragEventArgs) Handles lstCourses.DragDrop
        ' Drag coordinates arrive in screen space and are converted to list coordinates before
        ' hit-testing.
        Dim location As Point = lstCourses.PointToClient(New Point(e.X, e.Y))
        Dim index As Integer = lstCourses.IndexFromPoint(location)

        ' A synthetic mouse move makes the drop target show the hover highlight and tooltip, as
        ' during a normal mouse move.
        lstCourses_MouseMove(sender, New MouseEventArgs(MouseButtons.None, 0, location.X, location.Y, 0))

        If index >= 0 AndAlso e.Data.GetDataPresent("TTSessionInfo") Then
            Dim session As TTSessionInfo = e.Data.GetData("TTSessionInfo")
            Dim course As TTCourseInfo = lstCourses.Items(index)

            ' These rejection rules must stay the same as in DragOver. A drop onto the session's
            ' own course, a library course, or Merged, Simulated, Acuity or Brirera does nothing.
            If session.Course Is course Then
                e.Effect = DragDropEffects.None
            ElseIf course.CourseType = TTCourseInfo.TTCourseType.LibraryCourse OrElse
                course Is Repository.Merged OrElse course Is Repository.Simulated OrElse
                course Is Repository.Acuity OrElse course Is Repository.Brirera Then
                e.Effect = DragDropEffects.None
            Else
                ' The dragged session only decides whether the drop is allowed;
                ' MoveSelectedSessions then moves every session in AllSelected.
                e.Effect = DragDropEffects.Move
                MoveSelectedSessions(course)
            End If
        End If
    End Sub

    Private Sub lstCourses_DragOver(sender As Object, e As DragEventArgs) Handles lstCourses.DragOver

        Dim location As Point = lstCourses.PointToClient(New Point(e.X, e.Y))
        Dim index As Integer = lstCourses.IndexFromPoint(location)

        ' Outside any item the handler returns early, leaving the drag effect as it was.
        If index < 0 Then Return

        lstCourses_MouseMove(sender, New MouseEventArgs(MouseButtons.None, 0, location.X, location.Y, 0))

        If index = -1 Then
            e.Effect = DragDropEffects.None

        ElseIf e.Data.GetDataPresent("TTSessionInfo") Then
            Dim course As TTCourseInfo = lstCourses.Items(index)
            ' Dropping a session onto its own course is refused, as are library courses and the
            ' Merged, Simulated, Acuity and Brirera courses.
            If CType(e.Data.GetData("TTSessionInfo"), TTSessionInfo).Course Is course Then
                e.Effect = DragDropEffects.None
            ElseIf course.CourseType = TTCourseInfo.TTCourseType.LibraryCourse OrElse
                course Is Repository.Merged OrElse course Is Repository.Simulated OrElse
                course Is Repository.Acuity OrElse course Is Repository.Brirera Then
                e.Effect = DragDropEffects.None
            Else
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub MoveSelectedSessions(ByRef course As TTCourseInfo)
        ' Returns with no target, with nothing selected, or when the first selected session
        ' already belongs to the target.
        If course Is Nothing OrElse TTSessionInfo.AllSelected.Count = 0 OrElse TTSessionInfo.AllSelected.Item(0).Course Is course Then Return

        ' Moving into the Anonymous course needs a Yes confirmation; No cancels before anything
        ' changes.
        If course Is Repository.Anonymous Then
            Dim response As DialogResult = TTMsgBox.ShowForm(My.Resources.Localization.MoveToAnonymousWarning,
                                                             MsgBoxStyle.YesNo, My.Resources.Localization.MoveToAnonymous, Nothing, "OK")
            If response = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If
        Dim success = False

        Dim tgtSession As TTSession = Nothing

        ' The session list is hidden while its sessions are moved and shown again afterwards.
        pnlSessionList.Visible = False
        Dim tokenID As Integer = 0
        Repository.RaiseStartProgress("Moving session...", False, False, tokenID)
        Try
            ' While True, Repository_ActiveSetChanged skips PopulateCourses, so the list is not
            ' rebuilt once per moved session.
            massUpdates = True
            For Each toMove In TTSessionInfo.AllSelected
                ' first, find the session that goes with the session INFO
                If toMove.Session Is Nothing Then
                    ' A session info whose session cannot be found is reported and skipped; the
                    ' loop continues with the others.
                    TTMsgBox.ShowForm(My.Resources.Localization.SessionNotLocated, MsgBoxStyle.OkOnly, My.Application.Info.ProductName, Nothing, "OK")
                    Continue For
                End If

                ' RemoveSession returns the detached session, which is then added to the target
                ' course.
                tgtSession = toMove.Course.RemoveSession(toMove)
                course.AddSession(tgtSession)
                success = True
            Next
        Catch ex As Exception
            ' An exception ends the loop. Sessions moved before it stay moved, and success is True
            ' if at least one was moved.
            TTLog.LogMessage(TTLog.LogEventType.Error, "Error moving sessions", TTExceptionForm.RecursiveExceptionText(ex, 3))
        End Try
        ' These resets come after the Try block, so they run whether or not the move failed.
        massUpdates = False
        Repository.RaiseStopProgress(tokenID)
        pnlSessionList.Visible = True

        If success Then
            pnlSessionList.Controls.Clear()
            TTSessionInfo.ClearSelected()
            ' Selecting the target course runs ChangeCourse, which rebuilds the view for that
            ' course because it differs from lastPopulateCourse.
            lstCourses.SelectedItem = course

            Repository.Update()
            Repository.MakeDirty()

            ShowingAgain()
        End If
    End Sub

#End Region

#Region "Course Overflow Menu"
    Private Sub btnAddCourse_Click(sender As Object, e As EventArgs) Handles btnAddCourse.Click
        ' Course creation is handled by CreateCourseClicked.
        CreateCourseClicked()
    End Sub


    Private Sub ExportCourse()
        Dim dlg As New frmExportPList
        If Not IsNothing(currentCourseInfo) Then
            ' The export dialog opens with the current course preselected when there is one.
            dlg.SelectedCourse = currentCourseInfo
        End If
        dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shared, so the last export folder is remembered for all instances while the process runs. It
    ''' starts empty, which makes the dialog open in the common documents folder.
    ''' </summary>
    Private Shared _defaultExportSessionDirectory As String = Nothing
    Private Sub ExportSession(ByVal sessionInfo As TTSessionInfo)
        Dim session As TTSession = sessionInfo.Session
        If session Is Nothing Then
            ' A session that can no longer be loaded is reported by name and nothing is exported.
            TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.Session_DeletedOrMoved, sessionInfo.Name), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        Dim dlg As New SaveFileDialog
        With dlg
            .AddExtension = True
            .DefaultExt = ".tpzx"
            .FileName = session.PlainFileName
            If String.IsNullOrEmpty(_defaultExportSessionDirectory) Then
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments)
            Else
                .InitialDirectory = _defaultExportSessionDirectory
            End If

            If .ShowDialog = DialogResult.OK Then
                ' The folder is remembered as soon as a file is chosen, even if the password step
                ' below is cancelled.
                _defaultExportSessionDirectory = IO.Path.GetDirectoryName(.FileName)
                Dim encPassword As String = Nothing
                ' A password is asked for only when the account uses encryption; cancelling that
                ' dialog ends the export without writing a file.
                If Repository.UserAccount.UsesEncryption Then
                    ' show password form before saving
                    Dim pwdDLG As New frmCreatePassword
                    If pwdDLG.ShowDialog = DialogResult.Cancel Then
                        Return
                    Else
                        encPassword = pwdDLG.Password
                    End If
                End If

                TurningFileIO.ExportSessionFile(session, session.MetaData, encPassword, _
                                        .FileName, False)
            End If
        End With
    End Sub

    Private Sub ExportSessions()
        Dim dlg As New frmExportSession
        ' Bulk export works on the global selection, not on currentSessionInfo.
        dlg.SelectedSessions = TTSessionInfo.AllSelected
        dlg.ShowDialog()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim index As Integer = lstCourses.SelectedIndex

        If DeleteCourse(currentCourseInfo) Then
            ' After a successful delete the same index is selected again, so the next course moves
            ' into the freed position.
            lstCourses.SelectedIndex = index
        End If
    End Sub

    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        ExportCourse()
    End Sub

    Private Sub mnuResultsManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResultsManager.Click
        ShowResultsManager(currentCourseInfo, Nothing)
    End Sub

    Private Sub mnuEditRoster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditRoster.Click
        ' HandleCourse is passed as the callback for the participant editor.
        g_frmMain.ShowParticipantEditor(currentCourseInfo.OpenCourse, AddressOf HandleCourse)
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        UpdateCourse()
    End Sub

    Private Sub btnUploadGrades_Click(sender As Object, e As EventArgs) Handles btnUploadGrades.Click
        UploadGrades()
    End Sub

    ''' <summary>
    ''' Picks the update path by course type: library courses are downloaded, offline LMS courses go
    ''' through the modal frmLMS dialog, and all others (online included) call Update.
    ''' </summary>
    Private Sub UpdateCourse()
        If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.LibraryCourse Then

            ' Download a special course
            If currentCourseInfo.Download(False, False) Then

                ShowCurrentCourse()
            End If
        ElseIf currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.OfflineCourse AndAlso
            currentCourseInfo.OpenCourse IsNot Nothing AndAlso currentCourseInfo.OpenCourse.IsLMSCourse Then

            Dim lms As New frmLMS(frmLMS.LMSActionType.Update, currentCourseInfo.OpenCourse, g_oSettings)
            lms.ShowDialog(Me)
            ' After the LMS dialog the header is refreshed whatever its outcome; the other two
            ' paths refresh only when the call returns True.
            ShowCurrentCourse()
        Else
            ' Update a normal course
            With currentCourseInfo
                If .Update(0, False, False) Then
                    ShowCurrentCourse()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Offline LMS courses upload through frmLMS. Other non-special courses first have licensing
    ''' checked on the master list, and frmGradeUpload opens only when that check returns offenders.
    ''' Special courses return without any further work.
    ''' </summary>
    Private Sub UploadGrades()
        Dim course As TTCourse = currentCourseInfo.OpenCourse

        If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.OfflineCourse AndAlso
            currentCourseInfo.OpenCourse IsNot Nothing AndAlso currentCourseInfo.OpenCourse.IsLMSCourse Then

            Dim lms As New frmLMS(frmLMS.LMSActionType.GradeUpload, course, g_oSettings)
            lms.ShowDialog(Me)

            ShowCurrentCourse()
        ElseIf currentCourseInfo.IsSpecialCourse = False Then
            Dim offenders As List(Of TTParticipant) = TurningGradeUpload.EnforceLicensing(course.MasterList, False)
            If offenders IsNot Nothing AndAlso offenders.Count > 0 Then
                Dim dlg As New frmGradeUpload()
                dlg.ShowCourse(currentCourseInfo, offenders, Nothing, -1)
                ' The task status window opens only after an OK and when there are queued tasks to
                ' watch.
                If dlg.ShowDialog() = DialogResult.OK AndAlso TurningTasks.GetAllTasks.Count > 0 Then
                    frmTaskStatus.ShowTaskStatus(ITurningTask.TaskState.GradeSync)
                End If
            End If
        Else
            Return
        End If

        ' Scores and the update count are recalculated afterwards, so the red dot in the list and
        ' the header warning match the new state.
        course.CalculateAllUpdatableScores()
        TTCourseInfo.FixUpdateCount(course.CourseID)

        If pnlSessionList.Visible Then
            ' Invalidate(True) also repaints the child blades.
            pnlSessionList.Invalidate(True)
        End If

        'Invalidate the list of courses
        lstCourses.Invalidate(lstCourses.GetItemRectangle(lstCourses.SelectedIndex))

        ' The header is refreshed so the update warning and button states follow the recalculated
        ' counts.
        ShowCurrentCourse()
    End Sub

    Private Sub mnuUpdate_Click(sender As Object, e As EventArgs) Handles mnuUpdate.Click
        UpdateCourse()
    End Sub

    Private Sub mnuUpload_Click(sender As Object, e As EventArgs) Handles mnuUpload.Click
        UploadGrades()
    End Sub

    Private Sub mnuDownload_Click(sender As Object, e As EventArgs) Handles mnuDownload.Click
        ' Download and Update share UpdateCourse, which downloads when the current course is a
        ' library course.
        UpdateCourse()
    End Sub

#End Region

#Region "Form Overflow Menu"

    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        ImportSessionHandler()
    End Sub

    Private Sub mnuExportSessions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExportSessions()
    End Sub

    Private Sub mnuMergeSessions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMergeSessions.Click
        MergeSessionHandler()
    End Sub

    Private Sub MergeSessionHandler()
        ' A non-Nothing result is the merged session. The list is then synced, its course expanded
        ' and selected, and the new session selected.
        Dim session As TTSessionInfo = MergeSessions.ShowMergeSessions(currentSessionInfo)

        If session IsNot Nothing Then
            Sync()
            session.Course.IsExpanded = True
            lstCourses.SelectedItem = session.Course
            session.IsSelected = True
        End If
    End Sub

    Private Sub mnuRefresh_Click(sender As Object, e As EventArgs) Handles mnuRefresh.Click
        ' A manual refresh passes silent as False and reselects nothing.
        RefreshCourses(Nothing, Nothing, False)
    End Sub
#End Region

#Region "Roster/Session Toggle Buttons"

    Private Sub rdoSessions_CheckedChanged(sender As Object, e As EventArgs) Handles rdoSessions.CheckedChanged
        ' CheckedChanged fires for both the button that turns off and the one that turns on; only
        ' the one becoming checked saves the preference and updates the view.
        If currentCourseInfo IsNot Nothing AndAlso rdoSessions.Checked Then
            Common.g_oSettings.ShowRosterView = False
            Me.PopulateView()
        End If
    End Sub

    Private Sub rdoRoster_CheckedChanged(sender As Object, e As EventArgs) Handles rdoRoster.CheckedChanged
        If currentCourseInfo IsNot Nothing AndAlso rdoRoster.Checked Then
            Common.g_oSettings.ShowRosterView = True
            Me.PopulateView()
        End If
    End Sub

#End Region

#Region "Context Menu Visibility Toggling"

    ''' <summary>
    ''' Sets menu items by course. Library courses show only Download. Update, Upload and Results
    ''' Manager need both a non-library course and auto-sync support. For example, an online course
    ''' opened by right-clicking the list shows all three; the same course with the menu opened from
    ''' another control hides them.
    ''' </summary>
    Private Sub cmsCourseOverflow_Opening(sender As Object, e As ComponentModel.CancelEventArgs) Handles cmsCourseOverflow.Opening
        Dim courseManagementForCourse As Boolean = True
        Dim courseSupportsAutoSync As Boolean = False

        If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.LibraryCourse Then
            courseManagementForCourse = False
        End If

        ' courseSupportsAutoSync stays False unless the menu's SourceControl is lstCourses.
        ' AndAlso binds tighter than OrElse, so the test reads as: online, or (not library and
        ' LMS-backed).
        If CType(sender, ContextMenuStrip).SourceControl Is lstCourses Then
            If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.OnlineCourse OrElse
                currentCourseInfo.CourseType <> TTCourseInfo.TTCourseType.LibraryCourse AndAlso
                currentCourseInfo.OpenCourse.IsLMSCourse Then

                courseSupportsAutoSync = True
            End If
        End If

        ' Visibility toggling
        ' turnstyle for visible items appropriate to course
        mnuDownload.Visible = Not courseManagementForCourse
        ' And on two Booleans is a plain logical and here.
        mnuUpdate.Visible = courseManagementForCourse And courseSupportsAutoSync

        mnuUpload.Visible = courseManagementForCourse And courseSupportsAutoSync


        mnuResultsManager.Visible = courseManagementForCourse And courseSupportsAutoSync
        mnuEditRoster.Visible = courseManagementForCourse
        mnuExport.Visible = courseManagementForCourse
        mnuDelete.Visible = courseManagementForCourse
    End Sub

#End Region

#Region "Course Name Editing"

    Private Sub pnlCourseInfo_SizeChanged(sender As Object, e As EventArgs) Handles pnlCourseInfo.SizeChanged
        ' The label's width is capped at the panel width minus twice the label's left margin and
        ' the edit button's width. A 400-pixel panel, a left of 10 and a 24-pixel button give 356
        ' pixels; longer names end in an ellipsis.
        lblCourseName.AutoEllipsis = True
        lblCourseName.MaximumSize = New Size(pnlCourseInfo.ClientRectangle.Width - lblCourseName.Left * 2 - btnEditCourseName.Width, lblCourseName.MaximumSize.Height)
    End Sub

    Private Sub lblCourseName_SizeChanged(sender As Object, e As EventArgs) Handles lblCourseName.SizeChanged
        ' The edit button follows the label's right edge whenever the label resizes.
        btnEditCourseName.Left = lblCourseName.Left + lblCourseName.Width
    End Sub

    ' Edit name of course
    Private Sub btnEditCourseName_Click(sender As Object, e As EventArgs) Handles btnEditCourseName.Click

        ' Swaps the name label for the text box holding the same text, fully selected for typing.
        btnEditCourseName.Visible = False
        lblCourseName.Visible = False
        txtCourseName.Visible = True

        Me.txtCourseName.Text = lblCourseName.Text

        txtCourseName.Focus()
        ' nameChangeCourse records which course the edit belongs to, so txtCourseName_Leave
        ' commits only while that course is still current.
        txtCourseName.SelectAll()

        ' update current OBJECT the name will be applied to
        ' NOTE that while the text function as a single-shot encapsulates this, a
        ' global object variable does not
        nameChangeCourse = currentCourseInfo
    End Sub

    ' these functions control changing the course name
    ' we don't want this to be modal within the message loop
    Private Sub txtCourseName_LostFocus(sender As Object, e As EventArgs) Handles txtCourseName.LostFocus
        ' lost focus is too aggressive -- 
        ' things became un-editable when save was clicked.
        ' the Leave event is used instead
    End Sub

    ' this is the object whose name will be renamed
    ' it is used to test if we are leaving the edit
    ' to control the state of the editor
    Dim nameChangeCourse As TTCourseInfo

    ''' <summary>
    ''' Returns the header to display mode and forgets which course was being renamed.
    ''' </summary>
    Private Sub CloseCourseNameEdit()
        nameChangeCourse = Nothing
        txtCourseName.Visible = False
        btnEditCourseName.Visible = True
        lblCourseName.Visible = True
    End Sub

    Private Sub txtCourseName_Leave(sender As Object, e As EventArgs) Handles txtCourseName.Leave
        ' Escape calls CloseCourseNameEdit, which hides the box first, so the Leave that follows
        ' sees it hidden and commits nothing.
        If txtCourseName.Visible Then
            ' it is still visible if tabbing or clicking
            ' means hasn't been changed by a RETURN action which closes this function
            ' want to do this only if the leave is NOT due to a call-away
            If nameChangeCourse Is currentCourseInfo Then
                ' we aren't in process of another renaming
                ChangeName(Trim(txtCourseName.Text))
            End If
        End If
        ' Runs even when ChangeName fails, so leaving the box with an invalid name discards the
        ' edit.
        CloseCourseNameEdit()
    End Sub


    ''' <summary>
    ''' Returns True when the name is unchanged or a rename was saved. It returns False for an empty
    ''' name, a name with invalid file name characters, or text equal to the open course's stored
    ''' name. For example, if the label shows "Biology" and the box holds "Biology", it returns True
    ''' without saving.
    ''' </summary>
    Private Function ChangeName(ByVal newCourseName As String)
        If newCourseName = lblCourseName.Text Then
            ChangeName = True
            Exit Function
        End If

        ' validate
        If String.IsNullOrEmpty(newCourseName) Then
            TTMsgBox.ShowForm(My.Resources.Localization.NameRequired, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            ' On an empty name the box is reset to the displayed name after the message.
            Me.txtCourseName.Text = lblCourseName.Text
            Return False


        ElseIf Common.FilenameHasInvalidChars(newCourseName) Then
            ' The message lists the offending characters, taken from the characters not allowed in
            ' file names.
            TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.PList_CharactersNotPermitted, Common.GetInvalidCharacters(newCourseName, IO.Path.GetInvalidFileNameChars())), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return False

        Else
            ' check if our name changed from permanent name, if so rename and update
            If newCourseName <> currentCourseInfo.OpenCourse.Name Then
                ' The repository may return a different name to avoid duplicates; the returned
                ' name is the one saved.
                newCourseName = Repository.GetUniqueCourseName(newCourseName, Nothing)
                With nameChangeCourse
                    ' The course file is saved and its info refreshed before the repository is
                    ' marked dirty and the header redrawn.
                    .OpenCourse.Name = newCourseName
                    .OpenCourse.SaveFile()
                    .OpenCourse.UpdateInfo()
                    Repository.MakeDirty()
                    ShowCurrentCourse()
                End With
                Return True
            Else
                ' doesn't match what we thought it was, reset
                Return False
            End If
        End If
    End Function

    ' deal with RETURN -- the default action for a text box is "typing character" don't provide for special keys
    ' deal with Escape -- cancel out
    Private Sub txtCourseName_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtCourseName.PreviewKeyDown
        ' On Escape the edit closes without saving. On Enter a successful rename moves focus to
        ' the next control, which raises Leave; ChangeName then finds the text equal to the label
        ' and returns at once.
        If e.KeyCode = Keys.Escape Then
            ' no change
            CloseCourseNameEdit()
        ElseIf e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            ' change name
            ' close NAME editor IF success
            If ChangeName(Trim(Me.txtCourseName.Text)) Then
                GetNextControl(txtCourseName, True).Focus()
            End If
        End If
    End Sub


    Private Sub lblCourseName_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lblCourseName.MouseDoubleClick
        ' Double-clicking the name starts editing only while the edit button is visible, so online
        ' and library course names cannot be edited this way.
        If btnEditCourseName.Visible Then
            btnEditCourseName_Click(sender, Nothing)
        End If
    End Sub

#End Region

#Region "Send Participant Reminders"

    Private Sub mnuSendEmails_Click(sender As Object, e As EventArgs) Handles mnuSendEmails.Click
        ' The reminder emails are sent by SendEmailReminders.
        SendEmailReminders()
    End Sub

#End Region

#Region "Aux Functions & Classes"

    Private Sub btnResultsManager_Click(sender As Object, e As EventArgs) Handles btnResultsManager.Click
        ' The results manager opens for the whole course, with no session preselected.
        ShowResultsManager(currentCourseInfo, Nothing)
    End Sub

    ''' <summary>
    ''' Each item is drawn into an off-screen buffer the size of that item and then copied to its
    ''' place on screen in a single block transfer.
    ''' </summary>
    Public NotInheritable Class DoubleBufferedListBox
        Inherits ListBox

        ' Flicker occurs when any custom graphics are drawn to owner-draw-fixed list boxes.
        ' Flickering is caused by the screen being updated repetitively. Drawing into a
        ' buffer first and then copying the result to the screen avoids this.
        ' Since listboxes dont support the creation of Graphics
        ' instances by calling CreateGraphics, the below class is used to emulate the effect

        Public Sub CopyGraphics(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal bufferedGraphics As Graphics, ByVal p As Point)
            ' GetHdc locks each Graphics until ReleaseHdc, so both device contexts are released
            ' right after the copy and before either Graphics is used again.
            Dim desthDC As IntPtr = g.GetHdc()
            Dim srchDC As IntPtr = bufferedGraphics.GetHdc()

            ' Copies a block the size of the item from point p in the buffer to the item's
            ' position on the target.
            BitBlt(desthDC, bounds.X, bounds.Y, bounds.Width, bounds.Height, srchDC, p.X, p.Y, SRCCOPY)

            g.ReleaseHdc(desthDC)
            bufferedGraphics.ReleaseHdc(srchDC)
        End Sub

        ''' <summary>
        ''' SRCCOPY is the GDI raster operation that copies source pixels to the destination
        ''' unchanged.
        ''' </summary>
        Const SRCCOPY As UInt32 = &HCC0020

        <DllImport("gdi32.dll")>
        Private Shared Function BitBlt(ByVal hdc As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As UInt32) As Boolean
        End Function

        Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
            ' BufferedGraphicsManager.Current is the application-wide buffer context; buffers
            ' allocated from it are disposed by the Using block.
            Dim currentContext As BufferedGraphicsContext = BufferedGraphicsManager.Current
            Dim bounds As New Rectangle(0, 0, e.Bounds.Width, e.Bounds.Height)
            Using currentBufferedGraphics As BufferedGraphics = currentContext.Allocate(e.Graphics, bounds)

                ' The new arguments carry bounds starting at (0, 0), so DrawItem handlers draw
                ' into the buffer at its origin and not at the item's real offset.
                Dim args As DrawItemEventArgs =
                    New DrawItemEventArgs(currentBufferedGraphics.Graphics, e.Font,
                                          bounds, e.Index, e.State, e.ForeColor,
                                          e.BackColor)

                ' The base call raises the DrawItem event with the buffered arguments.
                MyBase.OnDrawItem(args)

                ' The finished buffer is copied to the item's real bounds on the screen.
                CopyGraphics(e.Graphics, e.Bounds, currentBufferedGraphics.Graphics, New Point(0, 0))

            End Using
        End Sub
    End Class

   

    ''' <summary>
    ''' Wraps the user32 GetFocus call, which returns the native handle of the window holding
    ''' keyboard focus on the calling thread, or zero if none.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetFocus", CharSet:=CharSet.Auto)>
    Friend Shared Function GetFocus() As IntPtr
    End Function

#End Region





End Class
End Namespace
