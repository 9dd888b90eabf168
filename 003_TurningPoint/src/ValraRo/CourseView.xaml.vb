' Shows the repository's active courses and their sessions in a WPF tree and turns user actions
' into events for a host to handle. Key presses, double clicks, context-menu picks, toolbar
' buttons and the merge checkbox each raise an event carrying the bound course or session info. A
' right mouse press stores the clicked item's data in oMenuItem, and the menu click handlers act
' on that stored item. Dragging a session follows a fixed sequence: the preview mouse handlers
' start the drag, DragEnter and DragOver refuse bad targets, and Drop calls MoveSession to move it
' in the repository. Filter and sort choices re-query the repository through UpdateDisplay.
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports Lorvonia.Repository
Imports System.Collections.Generic
Imports System.IO



Namespace ValraRo
''' <summary>
''' Interaction logic for CourseView.xaml
''' </summary>
Partial Public Class CourseView
    Inherits System.Windows.Controls.UserControl

#Region "Enums"

    ''' <summary>
    ''' Values passed to Sort. The sort combo's item order differs from these numbers, so
    ''' cboSort_SelectionChanged maps each index to a value explicitly.
    ''' </summary>
    Public Enum eSortType
        None = 0
        ByName = 1
        ByDateCreated = 2
        ByDateModified = 3
    End Enum
#End Region


#Region "Events"
    ''' <summary>
    ''' These events carry the info objects bound to the tree. The control does not act on them
    ''' itself; a subscriber performs the delete, edit, export or view.
    ''' </summary>
    Public Event CourseSelected(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event SessionSelected(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event DeleteCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event DeleteSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event EditCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event EditSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event ExportCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event ExportSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event ExtractSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event ShowReports(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
    Public Event ShowResultsView(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event ArchiveCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
    Public Event AutoSelected()
    Public Event AnonymousSelected()
    Public Event MergedSelected()

    ''' <summary>
    ''' Raised straight from the toolbar buttons, with no argument.
    ''' </summary>
    Public Event ImportClicked()
    Public Event ExportClicked()
    Public Event CreateCourseClicked()
    ''' <summary>
    ''' Carries the checkbox's new state: True from chkMerge_Checked, and False from
    ''' chkMerge_Unchecked after every session selection has been cleared.
    ''' </summary>
    Public Event MergeStateChanged(ByVal bChecked As Boolean)
#End Region

#Region "Private Vars"

    Private bFirstTime As Boolean

    Private oCourses As SortedList(Of String, TreeViewItem)
    Private oSessions As SortedList(Of System.Guid, TreeViewItem)
    ''' <summary>
    ''' Course or session data object under the last right press or double click.
    ''' trvCourses_MouseDown resets it on every press, so the menu handlers never act on an item
    ''' from an earlier click.
    ''' </summary>
    Private oMenuItem As Object

    ''' <summary>
    ''' Indicates whether or not the supplied user controls for adding/importing/etc. should be displayed.
    ''' </summary>
    ''' <remarks></remarks>
    Private bDisplayControls As Boolean

    ''' <summary>
    ''' Position of the last left press relative to the root element, because GetPosition(Nothing)
    ''' is used. PreviewMouseMove measures from it to decide when a drag begins.
    ''' </summary>
    Private pStartPoint As Point

#End Region


#Region "Public Properties"

    ''' <summary>
    ''' Setting True only stores the flag. The grid rows are resized only when the value is False.
    ''' </summary>
    Public Property DisplayControls() As Boolean
        Get
            Return bDisplayControls
        End Get
        Set(ByVal value As Boolean)
            bDisplayControls = value

            'if this value is false, then hide the control rows
            If value = False Then
                ' Rows 0, 1 and 3 get Height, MinHeight and MaxHeight pinned to zero, so no
                ' minimum or content size can reopen them.
                grdMain.RowDefinitions(0).Height = New GridLength(0)
                grdMain.RowDefinitions(0).MaxHeight = 0
                grdMain.RowDefinitions(0).MinHeight = 0

                grdMain.RowDefinitions(1).Height = New GridLength(0)
                grdMain.RowDefinitions(1).MaxHeight = 0
                grdMain.RowDefinitions(1).MinHeight = 0

                ' The star weight of 300 is only relative. With every other row at zero, row 2
                ' takes all the remaining height.
                grdMain.RowDefinitions(2).Height = New GridLength(300, GridUnitType.Star)

                grdMain.RowDefinitions(3).Height = New GridLength(0)
                grdMain.RowDefinitions(3).MaxHeight = 0
                grdMain.RowDefinitions(3).MinHeight = 0

            End If

        End Set
    End Property
#End Region

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


#Region "Public Methods"

    Public Sub FindCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)

    End Sub

    Public Sub FindSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)


    End Sub

    ''' <summary>
    ''' Walks up the visual tree with VisualTreeHelper.GetParent, testing the starting element
    ''' first, and returns the first element of type T. Returns Nothing when the root is passed. The
    ''' tree handlers use it to map the element actually hit, such as text inside an item template,
    ''' to its TreeViewItem.
    ''' </summary>
    Private Shared Function FindAchestor(Of T As DependencyObject)(ByVal current As DependencyObject) As T
        Do
            If TypeOf current Is T Then
                Return CType(current, T)
            End If
            current = VisualTreeHelper.GetParent(current)
        Loop Until current Is Nothing

        Return Nothing
    End Function

    ''' <summary>
    ''' Re-binds the tree to ActiveCourses and calls Refresh so items regenerate after a filter
    ''' change or a move. When nothing is selected, it sets IsSelected on ActiveCourse(0).
    ''' </summary>
    Public Sub UpdateDisplay()
        'fill in the treeview with the courses
        trvCourses.ItemsSource = Lorvonia.Repository.Repository.ActiveCourses
        trvCourses.Items.Refresh()

        If IsNothing(trvCourses.SelectedItem) = True Then
            Lorvonia.Repository.Repository.ActiveCourse(0).IsSelected = True
        End If

    End Sub


    ''' <summary>
    ''' Moves a session between courses in the repository and then redraws. Dropping a session on
    ''' the course it already belongs to does nothing, because the check compares references.
    ''' </summary>
    Private Sub MoveSession(ByVal oDestination As Lorvonia.Repository.TTCourseInfo, ByVal oItem As Lorvonia.Repository.TTSessionInfo)
        Dim oNewCourse As TTCourseInfo = oDestination
        Dim oSession As TTSessionInfo = oItem


        If oSession.Course Is oNewCourse Then Exit Sub

        ' This value is replaced below by what RemoveSession returns.
        Dim oMovedSession As Turning.TTSessionLibrary.TTSession = oSession.Session

        'determine if the destination course is the Anonymous Course, if so perform any
        'Participant information removal
        If oNewCourse.IsSpecialCourse = True AndAlso oNewCourse Is Lorvonia.Repository.Repository.Anonymous Then
            ' Only a No answer cancels the move; any other result lets it continue. This prompt
            ' runs before the check for a missing session file.
            Dim res As DialogResult = TTUI.TTMsgBox.ShowForm("This operation will result in the Participant information being lost and unretreivable. Would you like to continue?", MsgBoxStyle.YesNo, "Move to Anonymous", Nothing, "OK")
            If res = Windows.Forms.DialogResult.No Then
                Exit Sub   'dont move the session if the destination is the anonymous course
            End If
        End If

        'MOVE SESSIONS THEN UPDATE ALL

        If oSession.Session Is Nothing Then
            TTUI.TTMsgBox.ShowForm("The Session file cannot be located. Unable to move this session.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        End If

        'move the session to the new Course
        oMovedSession = oSession.Course.RemoveSession(oSession)
        oNewCourse.AddSession(oMovedSession)

        Repository.Update()

        Me.UpdateDisplay()

        'mark as dirty in case of crash
        Repository.MakeDirty()
    End Sub

#End Region

#Region "treeview events"

    ''' <summary>
    ''' The Delete key raises DeleteCourse only for courses that are not special. Any selected item
    ''' that is not a course info is raised as a session delete.
    ''' </summary>
    Private Sub trvCourses_KeyDown(ByVal sender As Object, ByVal e As Input.KeyEventArgs) Handles trvCourses.KeyDown

        If e.Key = Key.Delete Then
            If trvCourses.SelectedItem Is Nothing Then
                Exit Sub
            End If

            If TypeOf trvCourses.SelectedItem Is TTCourseInfo Then
                Dim oCourse As TTCourseInfo = trvCourses.SelectedItem

                If oCourse.IsSpecialCourse = False Then
                    RaiseEvent DeleteCourse(trvCourses.SelectedItem)
                End If

            Else
                RaiseEvent DeleteSession(trvCourses.SelectedItem)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enables export for ordinary courses and for sessions, and disables it for special courses
    ''' and any other item. Selecting a session also expands its parent course, so the selected row
    ''' stays visible. IsSpecialCourse and BringIntoView are called late-bound on Object values.
    ''' </summary>
    Private Sub trvCourses_SelectedItemChange(ByVal sender As Object, ByVal e As System.Windows.RoutedPropertyChangedEventArgs(Of Object)) Handles trvCourses.SelectedItemChanged

        If TypeOf e.NewValue Is TTCourseInfo Then

            If e.NewValue.IsSpecialCourse = True Then
                'it is a special course, temporarily turn off changes          
                btnExport.IsEnabled = False
            Else
                btnExport.IsEnabled = True

            End If

            RaiseEvent CourseSelected(e.NewValue)

        ElseIf TypeOf e.NewValue Is TTSessionInfo Then
            Dim oSession As TTSessionInfo = e.NewValue
            oSession.Course.IsExpanded = True


            RaiseEvent SessionSelected(e.NewValue)
            btnExport.IsEnabled = True
        Else
            ' Not a course or session? disable export.
            btnExport.IsEnabled = False
        End If

        If e.OriginalSource IsNot Nothing Then
            e.OriginalSource.BringIntoView()
        End If

    End Sub


    ''' <summary>
    ''' Index 0 is the "No filter" entry that UpdateTags inserts. Choosing it resets the index to
    ''' -1, which fires this handler again through its -1 branch. For any other entry the prefix is
    ''' stripped, so "Filter by: Biology" becomes Filter("Biology").
    ''' </summary>
    Private Sub cboFilter_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboFilter.SelectionChanged
        If cboFilter.SelectedIndex = -1 Then
            Repository.Filter("")
        ElseIf cboFilter.SelectedIndex = 0 Then
            cboFilter.SelectedIndex = -1
            Repository.Filter("")
        Else
            Repository.Filter(Replace(cboFilter.SelectedItem, "Filter by: ", ""))
        End If
        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Sorts Repository.Tags in place, which changes the shared list, and rebuilds the combo with
    ''' the prefix that cboFilter_SelectionChanged strips off. "No filter" is inserted after the
    ''' loop so it stays at index 0 whatever the tags are.
    ''' </summary>
    Public Sub UpdateTags()
        Dim oTag As String

        cboFilter.Items.Clear()

        Repository.Tags.Sort()

        For Each oTag In Repository.Tags
            cboFilter.Items.Add("Filter by: " & oTag)
        Next

        cboFilter.Items.Insert(0, "No filter")

    End Sub


    ''' <summary>
    ''' Fills the filter combo once the control has initialized.
    ''' </summary>
    Private Sub CourseView_Initialized(sender As Object, e As EventArgs)
        UpdateTags()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As RoutedEventArgs) Handles btnImport.Click
        RaiseEvent ImportClicked()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As RoutedEventArgs) Handles btnExport.Click
        RaiseEvent ExportClicked()
    End Sub

    Private Sub chkMerge_Checked(sender As Object, e As RoutedEventArgs) Handles chkMerge.Checked
        RaiseEvent MergeStateChanged(True)
    End Sub


    ''' <summary>
    ''' Clears IsSelected on every session of every course in Repository.Courses, not only the
    ''' active ones, before telling the host that merge mode is off.
    ''' </summary>
    Private Sub chkMerge_Unchecked(sender As Object, e As RoutedEventArgs) Handles chkMerge.Unchecked

        'send messages for reset checked
        For Each oCourse In Repository.Courses
            For Each oSess In oCourse.Sessions
                oSess.IsSelected = False
            Next
        Next

        RaiseEvent MergeStateChanged(False)
    End Sub

    ''' <summary>
    ''' Flipping IsChecked fires chkMerge_Checked or chkMerge_Unchecked, which raise
    ''' MergeStateChanged. If IsChecked is Nothing, negating it leaves it Nothing.
    ''' </summary>
    Public Sub ToggleMerge()
        chkMerge.IsChecked = Not chkMerge.IsChecked

    End Sub

#End Region 'done


#Region "Sorting"

    ''' <summary>
    ''' SelectionChanged can fire while the XAML is still loading, before the control has
    ''' initialized, so those calls are ignored. For example, index 3 maps to eSortType.ByName,
    ''' whose value is 1.
    ''' </summary>
    Private Sub cboSort_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboSort.SelectionChanged

        If Me.IsInitialized = False Then Exit Sub
        Select Case cboSort.SelectedIndex
            Case 0 'None
                Me.Sort(eSortType.None)
            Case 1 'By Date Created
                Me.Sort(eSortType.ByDateCreated)
            Case 2 'By Date Modified
                Me.Sort(eSortType.ByDateModified)
            Case 3 'By Name
                Me.Sort(eSortType.ByName)

        End Select
    End Sub

    Public Sub Sort(ByVal sortType As eSortType)

        UpdateDisplay()

    End Sub

#End Region

#Region "drag mouse events"
    ''' <summary>
    ''' Uses the preview event so the start point is recorded before the TreeViewItem handles the
    ''' press.
    ''' </summary>
    Private Sub trvCourses_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles trvCourses.PreviewMouseLeftButtonDown
        pStartPoint = e.GetPosition(Nothing)
    End Sub

    ''' <summary>
    ''' A drag starts only while the left button is held and the pointer has moved past a system
    ''' drag threshold on either axis. For example, starting at (100,100) and now at (103,108) gives
    ''' a delta of (-3,-8). If the vertical minimum is 4, then 8 exceeds it and a drag begins.
    ''' Dragging is off entirely in merge mode.
    ''' </summary>
    Private Sub trvCourses_PreviewMouseMove(sender As Object, e As MouseEventArgs) Handles trvCourses.PreviewMouseMove
        Dim mousePos As Vector

        mousePos = pStartPoint - e.GetPosition(Nothing)
        'don't allow drag and drop if in merged mode
        If chkMerge.IsChecked = True Then
            Exit Sub
        End If

        If e.LeftButton = Input.MouseButtonState.Pressed Then
            If (Math.Abs(mousePos.X) > SystemParameters.MinimumHorizontalDragDistance) OrElse _
                (Math.Abs(mousePos.Y) > SystemParameters.MinimumVerticalDragDistance) Then

                Dim tvi As TreeViewItem = FindAchestor(Of TreeViewItem)(DirectCast(e.OriginalSource, DependencyObject))
                If tvi Is Nothing Then Exit Sub

                ' added code, to allow for dragging of courses
                'Sent messages in variables for COURSE drag handler
                If Not TypeOf tvi.DataContext Is TTSessionInfo Then
                    Dim dataObj = New DataObject("TTCourseInfo", tvi.DataContext)
                    tvi.IsSelected = True

                    System.Windows.DragDrop.DoDragDrop(tvi, dataObj, DragDropEffects.None)
                    Exit Sub
                End If

                'if this is a session, then lets try and drag the session
                Dim oSession As TTSessionInfo = DirectCast(tvi.DataContext, TTSessionInfo)

                ' sessions of special courses cannot be moved
                If Not oSession.Course Is Repository.Merged AndAlso Not oSession.Course Is Repository.Anonymous AndAlso _
                    Not oSession.Course Is Repository.Simulated AndAlso Not oSession.Course Is Repository.Acuity Then

                    Dim dataObj = New DataObject("TTSessionInfo", oSession)
                    tvi.IsSelected = True

                    System.Windows.DragDrop.DoDragDrop(tvi, dataObj, DragDropEffects.Move)
                Else
                    Dim dataObj = New DataObject("TTSessionInfo", oSession)
                    tvi.IsSelected = True

                    System.Windows.DragDrop.DoDragDrop(tvi, dataObj, DragDropEffects.None)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The drop course is the course under the pointer, or the parent course of a session under the
    ''' pointer. The session's own course and the Merged, Simulated and Acuity courses are refused.
    ''' Anonymous stays a valid target; MoveSession asks for confirmation there. If no item is under
    ''' the pointer, the effects are left unchanged.
    ''' </summary>
    Private Sub trvCourses_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles trvCourses.DragEnter

        If Not e.Data.GetDataPresent("TTSessionInfo") OrElse sender IsNot e.Source Then
            e.Effects = DragDropEffects.None
        Else
            Dim oDragCourse As Lorvonia.Repository.TTCourseInfo = e.Data.GetData("TTSessionInfo").Course

            ' check that we're not dragging something onto its own course
            Dim tvi As TreeViewItem = FindAchestor(Of TreeViewItem)(DirectCast(e.OriginalSource, DependencyObject))
            If tvi Is Nothing Then Exit Sub

            Dim oDropCourse As Lorvonia.Repository.TTCourseInfo
            If TypeOf tvi.DataContext Is TTSessionInfo Then
                oDropCourse = tvi.DataContext.Course
            Else
                oDropCourse = tvi.DataContext
            End If

            ' check for a valid droptarget and if any drop-rules are broken.
            ' Item dropped on its own course
            ' Item dropped on special courses
            ' Item dropped on anything other than a course
            If oDropCourse Is oDragCourse OrElse _
                oDropCourse Is Repository.Merged OrElse _
                oDropCourse Is Repository.Simulated OrElse _
                oDropCourse Is Repository.Acuity Then
                e.Effects = DragDropEffects.None
                e.Handled = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Applies the same target rules again, because the drop itself must not depend on the earlier
    ''' feedback. Same-course drops are ignored. UpdateDisplay runs again after MoveSession, which
    ''' has already redrawn the tree.
    ''' </summary>
    Private Sub trvCourses_Drop(ByVal sender As Object, ByVal e As DragEventArgs) Handles trvCourses.Drop

        If e.Data.GetDataPresent("TTSessionInfo") Then

            Dim oDragSession As Lorvonia.Repository.TTSessionInfo = e.Data.GetData("TTSessionInfo")
            Dim oDragCourse As Lorvonia.Repository.TTCourseInfo = oDragSession.Course

            ' check that we're not dragging something onto its own course
            Dim tvi As TreeViewItem = FindAchestor(Of TreeViewItem)(DirectCast(e.OriginalSource, DependencyObject))
            If tvi Is Nothing Then Exit Sub

            Dim oDropCourse As Lorvonia.Repository.TTCourseInfo
            If TypeOf tvi.DataContext Is TTSessionInfo Then
                oDropCourse = tvi.DataContext.Course
            Else
                oDropCourse = tvi.DataContext
            End If

            ' check that we're not dragging onto the same course.
            If oDropCourse IsNot oDragCourse Then
                ' Item dropped on special courses
                ' Item dropped on anything other than a course

                If oDropCourse Is Repository.Merged OrElse _
                    oDropCourse Is Repository.Simulated OrElse _
                    oDropCourse Is Repository.Acuity Then
                    Exit Sub
                End If

                MoveSession(oDropCourse, oDragSession)
                UpdateDisplay()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Looks at the tree's direct visual children for a Border or other Decorator and returns its
    ''' child as the template's ScrollViewer. Returns Nothing before the template exists. The CType
    ''' throws if that child is some other type.
    ''' </summary>
    Private Function FindScroll() As ScrollViewer
        For index As Integer = 0 To VisualTreeHelper.GetChildrenCount(trvCourses) - 1
            If TypeOf VisualTreeHelper.GetChild(trvCourses, index) Is Border Then
                Dim border As Border = CType(VisualTreeHelper.GetChild(trvCourses, index), Border)
                Return CType(border.Child, ScrollViewer)
            ElseIf TypeOf VisualTreeHelper.GetChild(trvCourses, index) Is Decorator Then
                Dim decorator As Decorator = CType(VisualTreeHelper.GetChild(trvCourses, index), Decorator)
                Return CType(decorator.Child, ScrollViewer)
            End If
        Next index
        Return Nothing
    End Function
    ''' <summary>
    ''' Auto-scrolls while dragging. Within 50 pixels of the bottom edge it scrolls down 5 offset
    ''' units per DragOver call, and within 50 pixels of the top it scrolls up. For example, with an
    ''' ActualHeight of 400 and Y at 370, the distance |370-400| is 30, which is within 50, so it
    ''' scrolls down. Because Abs is used, a point below the edge also counts. Errors are shown in a
    ''' message box and the target check still runs.
    ''' </summary>
    Private Sub trvCourses_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles trvCourses.DragOver
        Try
            Dim scroll As ScrollViewer = Me.FindScroll()
            If scroll IsNot Nothing Then
                Dim mousePos As System.Windows.Point = e.GetPosition(scroll)

                If Math.Abs(mousePos.Y - scroll.ActualHeight) <= 50 Then
                    ' Get treeview's current vertical offset.
                    scroll.ScrollToVerticalOffset(scroll.VerticalOffset + 5)
                End If

                If mousePos.Y <= 50 Then
                    ' Get treeview's current vertical offset.
                    scroll.ScrollToVerticalOffset(scroll.VerticalOffset - 5)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try

        If Not e.Data.GetDataPresent("TTSessionInfo") OrElse sender IsNot e.Source Then
            e.Effects = DragDropEffects.None
        Else
            Dim oDragCourse As Lorvonia.Repository.TTCourseInfo = e.Data.GetData("TTSessionInfo").Course

            ' check that we're not dragging something on a different course.
            Dim tvi As TreeViewItem = FindAchestor(Of TreeViewItem)(DirectCast(e.OriginalSource, DependencyObject))
            ' With no item under the pointer, the drop is refused and the event is marked handled.
            If tvi Is Nothing Then
                e.Effects = DragDropEffects.None
                e.Handled = True
                Exit Sub
            End If

            Dim oDropCourse As Lorvonia.Repository.TTCourseInfo
            If TypeOf tvi.DataContext Is TTSessionInfo Then
                oDropCourse = tvi.DataContext.Course
            Else
                oDropCourse = tvi.DataContext
            End If

            ' Dragging over the session's own course is not refused here; Drop ignores that case
            ' instead.
            If oDropCourse IsNot oDragCourse Then
                If oDropCourse Is Repository.Merged OrElse _
                    oDropCourse Is Repository.Simulated OrElse _
                    oDropCourse Is Repository.Acuity Then
                    e.Effects = DragDropEffects.None
                    e.Handled = True

                End If
            End If
        End If

    End Sub
#End Region

#Region "Menu events"

    ''' <summary>
    ''' The menu handlers act on oMenuItem set by the right press. Expand toggles expansion for
    ''' courses only and ignores sessions.
    ''' </summary>
    Private Sub mnuExpand_Click(sender As Object, e As RoutedEventArgs)
        If oMenuItem Is Nothing Then Exit Sub

        If TypeOf oMenuItem Is TTCourseInfo Then
            oMenuItem.IsExpanded = Not oMenuItem.IsExpanded
        End If
    End Sub

    ''' <summary>
    ''' Anything that is not a session is raised as a course delete. No special-course check is made
    ''' here, unlike the Delete key handler.
    ''' </summary>
    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs)
        If oMenuItem Is Nothing Then Exit Sub

        If TypeOf oMenuItem Is TTSessionInfo Then
            RaiseEvent DeleteSession(oMenuItem)
        Else
            RaiseEvent DeleteCourse(oMenuItem)
        End If

    End Sub


    Private Sub mnuEdit_Click(sender As Object, e As RoutedEventArgs)
        If oMenuItem Is Nothing Then Exit Sub

        If TypeOf oMenuItem Is TTSessionInfo Then
            RaiseEvent EditSession(oMenuItem)
        Else
            RaiseEvent EditCourse(oMenuItem)
        End If
    End Sub

    Private Sub mnuArchive_Click(sender As Object, e As RoutedEventArgs)
        If oMenuItem Is Nothing Then Exit Sub

        Dim oCourse As TTCourseInfo = TryCast(oMenuItem, TTCourseInfo)

    End Sub

    Private Sub mnuExport_Click(sender As Object, e As RoutedEventArgs)
        If oMenuItem Is Nothing Then Exit Sub

        If TypeOf oMenuItem Is TTSessionInfo Then
            RaiseEvent ExportSession(oMenuItem)
        Else
            RaiseEvent ExportCourse(oMenuItem)
        End If
    End Sub

    ''' <summary>
    ''' Extract applies only to sessions; a right-clicked course does nothing.
    ''' </summary>
    Private Sub mnuExtract_Click(sender As Object, e As RoutedEventArgs)
        If oMenuItem Is Nothing Then Exit Sub

        If TypeOf oMenuItem Is TTSessionInfo Then
            RaiseEvent ExtractSession(oMenuItem)
        End If
    End Sub

    ''' <summary>
    ''' Also stores the item in oMenuItem. A session opens its reports, and any other item raises
    ''' the course-level results view.
    ''' </summary>
    Private Sub trvCourses_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles trvCourses.MouseDoubleClick
        Dim tvi As TreeViewItem = FindAchestor(Of TreeViewItem)(DirectCast(e.OriginalSource, DependencyObject))

        If tvi Is Nothing Then Exit Sub

        oMenuItem = tvi.DataContext
        If oMenuItem Is Nothing Then Exit Sub

        'then show the reports
        If TypeOf oMenuItem Is TTSessionInfo Then
            RaiseEvent ShowReports(oMenuItem)
        Else
            'raise the course-level results view (if any)
            RaiseEvent ShowResultsView(oMenuItem)
        End If
    End Sub

    ''' <summary>
    ''' A right press records the item's data and selects it, so the context menu acts on the row
    ''' that is shown as selected. Any other button clears the stored item.
    ''' </summary>
    Private Sub trvCourses_MouseDown(sender As Object, e As MouseButtonEventArgs) Handles trvCourses.MouseDown
        oMenuItem = Nothing
        If e.RightButton = MouseButtonState.Pressed Then
            Dim tvi As TreeViewItem = FindAchestor(Of TreeViewItem)(DirectCast(e.OriginalSource, DependencyObject))
            If tvi Is Nothing Then Exit Sub

            oMenuItem = tvi.DataContext
            If oMenuItem IsNot Nothing Then
                oMenuItem.IsSelected = True
            End If
        Else
            oMenuItem = Nothing
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Creating a course is left entirely to the host.
    ''' </summary>
    Private Sub btnCreateCourse_Click(sender As Object, e As RoutedEventArgs) Handles btnCreateCourse.Click
        RaiseEvent CreateCourseClicked()
    End Sub


End Class
End Namespace
