' Hosts the course library screen: a tree of courses and sessions on the left and, on the right,
' an overview panel for whichever course or session was last picked. Tree events from clvCourses
' set _CurrentReport and currentCourseInfo or currentSessionInfo, then call ShowCurrentReport,
' which shows one panel and fills it through PopulateCourseOverView or PopulateSessionOverview.
' Buttons and context menus act on those remembered items, passing work to base-class helpers,
' dialogs and the Repository. Most actions end with clvCourses.UpdateRepository and
' ShowCurrentReport so the tree and panel reflect the change. Handlers attached in the constructor
' stay attached until Terminate is called.
Option Explicit On

Imports System.Windows
Imports Turning.TTSessionLibrary
Imports Turning.TTResponseSources
Imports System.IO
Imports TTUI
Imports TTUI.Common
Imports System.ComponentModel
Imports TTResponseWare
Imports Lorvonia.Repository

Namespace TurningPoint
Partial Friend Class frmCourseListView
    Inherits frmCourseListViewBase


#Region " Member Variables "
    Private Shared _HasSynced As Boolean = False
    ''' <summary>
    ''' Chooses which right-hand panel ShowCurrentReport fills; the context menus, export, merge and
    ''' help handlers also branch on it.
    ''' </summary>
    Private _CurrentReport As EResultViews = EResultViews.SessionOverview
    Private _rememberSession As Boolean
    ''' <summary>
    ''' Last course picked in the tree; the course-level buttons and menus act on it, so it must be
    ''' set before they are used.
    ''' </summary>
    Private currentCourseInfo As TTCourseInfo
    ''' <summary>
    ''' Last session picked in the tree or chosen on load; session buttons, locate, extract and
    ''' create-list act on it.
    ''' </summary>
    Private currentSessionInfo As TTSessionInfo
    ' Used to track zoom level of whole application
    Private scaleFactor As SizeF
#End Region

#Region " Construction / Destruction "

    Public Sub New()
        Me.InitializeComponent()

        ' These handlers are attached to objects that outlive the form, so Terminate must remove
        ' the same three or the sources keep calling into a closed form.
        AddHandler Repository.ActiveSetChanged, AddressOf Repository_ActiveSetChanged

        ' Add events (to be raised)
        AddHandler ResponseDevices.m_oResponseSource.EnableRCAW, AddressOf EnableRCAW
        AddHandler ResponseDevices.m_oResponseSource.DisableRCAW, AddressOf DisableRCAW

        ' The base class works with rosterGrid, so it is pointed at this form's grid before any
        ' roster is displayed.
        rosterGrid = Me.grdRoster
        ' Both current items are still Nothing here, so this call only hides both overview panels
        ' until a selection arrives.
        Me.ShowCurrentReport()
        btnRefresh.Enabled = Repository.CanRefresh

        'Handle creating out controls here otherwise the program 
        'can very easily hang when creating them from a threadpool thread
        For Each ctrl As Control In Me.pnlContainer.Controls
            ' Reading Handle forces each child control's window to be created now, on the UI
            ' thread that runs the constructor, rather than later from a worker thread.
            Dim h = ctrl.Handle
        Next
    End Sub

    ''' <summary>
    ''' Undoes the constructor's wiring; call it before discarding the form so the tree control and
    ''' the shared event sources release it.
    ''' </summary>
    Public Sub Terminate()
        'Terminate the Course List View
        Me.clvCourses.Terminate()

        'Handle the events added by constructor.
        RemoveHandler Repository.ActiveSetChanged, AddressOf Repository_ActiveSetChanged
        RemoveHandler ResponseDevices.m_oResponseSource.EnableRCAW, AddressOf EnableRCAW
        RemoveHandler ResponseDevices.m_oResponseSource.DisableRCAW, AddressOf DisableRCAW
    End Sub

    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        ' Saved so the Load handler can scale the right pane's minimum width by the same factor.
        scaleFactor = factor

        MyBase.ScaleControl(factor, specified)

        ' The right pane's minimum is held at zero while scaling so the left pane's minimum and
        ' the splitter position can be applied whatever the current width; Load sets the real
        ' minimum later.
        Me.SplitContainer1.Panel2MinSize = CInt(0 * scaleFactor.Width)
        ' The 288-pixel left pane is scaled with the form, so at a factor of 1.5 both the minimum
        ' and the splitter distance become 432.
        Me.SplitContainer1.Panel1MinSize = CInt(288 * scaleFactor.Width)
        Me.SplitContainer1.SplitterDistance = CInt(288 * scaleFactor.Width)
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub frmCourseListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Uses the factor stored by ScaleControl, so at 1.25 the right pane keeps at least 850
        ' pixels.
        Me.SplitContainer1.Panel2MinSize = CInt(680 * scaleFactor.Width)

        ' Picks the first view: any selected sessions give the session overview, otherwise the
        ' course overview; with two or more selected, currentSessionInfo is not set here, so the
        ' session panel stays hidden until one is picked.
        If TTSessionInfo.AllSelected.Count > 0 Then
            'If there are selected sessions, show the session overview
            _CurrentReport = EResultViews.SessionOverview
            If TTSessionInfo.AllSelected.Count = 1 Then
                'If one session is selected, set the current session.
                currentSessionInfo = TTSessionInfo.AllSelected(0)
            End If
        Else
            'Show the courselistview
            _CurrentReport = EResultViews.CourseOverview
        End If
        'Show the course overview.
        Me.ShowCurrentReport()
    End Sub

#Region " Repository Handlers "


    ''' <summary>
    ''' Raised by the repository when its active set changes; while massUpdates is set the tree
    ''' refresh is skipped so bulk changes do not rebuild it each time.
    ''' </summary>
    Private Sub Repository_ActiveSetChanged()
        'When the active set changes, such as a result of a download, the courselistview needs to update its repository.
        If massUpdates = False Then
            Me.clvCourses.UpdateRepository()
        End If
    End Sub

#End Region

#Region " ucCourseListView Handlers "
    ''' <summary>
    ''' Switching to a course clears nothing from the session side, so currentSessionInfo is kept
    ''' for when a session view is chosen again.
    ''' </summary>
    Private Sub clvCourses_CourseSelected(ByVal oCourse As TTCourseInfo) Handles clvCourses.CourseSelected
        _CurrentReport = EResultViews.CourseOverview
        currentCourseInfo = oCourse
        Me.ShowCurrentReport()
    End Sub

    Private Sub clvCourses_SessionSelected(ByVal oSession As TTSessionInfo) Handles clvCourses.SessionSelected
        _CurrentReport = EResultViews.SessionOverview
        currentSessionInfo = oSession
        Me.ShowCurrentReport()
    End Sub

    ''' <summary>
    ''' Passes the dropped or chosen file paths to the shared import routine with its second flag
    ''' set to True.
    ''' </summary>
    Private Sub clvCourses_ImportSessions(ByVal SessionList As System.Collections.Generic.List(Of String)) Handles clvCourses.ImportSessions
        FileIO.ImportFiles(SessionList, True)
    End Sub

    Private Sub clvCourses_DeleteCourse(ByVal oCourse As TTCourseInfo) Handles clvCourses.DeleteCourse
        ' The panel and tree are redrawn only when the delete reports success; a cancelled or
        ' failed delete leaves both as they are.
        If Me.DeleteCourse(oCourse) = True Then
            Me.ShowCurrentReport()
            Me.clvCourses.UpdateRepository()
        End If

    End Sub

    ''' <summary>
    ''' Builds a new participant list from the participants of the given session, makes it a new
    ''' course and moves the session into that course.
    ''' </summary>
    Private Sub clvCourses_CreateNewPList(ByVal SessionInfo As TTSessionInfo) Handles clvCourses.CreateNewPList
        ' Open create new participant list from selected session.
        Dim name As String = Nothing
        Dim oSession As TTSession = Nothing
        Dim currentCourse As TTCourse = Nothing
        Dim newPlist As TTParticipantList = Nothing
        Dim oParticipant As TTParticipant = Nothing
        Dim newParticipant As TTParticipant
        Dim oHeader As TTParticipantHeader = Nothing
        Dim newHeader As TTParticipantHeader = Nothing
        Dim choiceindex As Integer = 0
        ' The input is limited to 50 characters; cancelling or leaving it blank yields an empty
        ' name, which skips all the work below.
        name = TTInputBox.ShowForm(My.Resources.Localization.CreatePList, My.Resources.Localization.NameColon, "", False, Nothing, Nothing, My.Resources.Localization.CreateList, Nothing, 50)
        ' Keeps asking until the name has no characters that are invalid in a file name, listing
        ' the offending ones each time.
        While FilenameHasInvalidChars(name)
            TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.PList_CharactersNotPermitted, GetInvalidCharacters(name, System.IO.Path.GetInvalidFileNameChars())))
            name = TTInputBox.ShowForm(My.Resources.Localization.CreatePList, My.Resources.Localization.NameColon, "", False, Nothing, Nothing, My.Resources.Localization.CreateList, Nothing, 50)
        End While
        If Not String.IsNullOrEmpty(name) Then
            oSession = SessionInfo.Session
            newPlist = New TTParticipantList()
            newPlist.Name = name
            newPlist.GUID = Guid.NewGuid
            ' Every new list starts with these three fixed columns, before the group columns
            ' copied from the session.
            newPlist.AddHeader("firstname")
            newPlist.AddHeader("lastname")
            newPlist.AddHeader("userid")
            ' Only group headers are copied, each with its team flag and every choice in order
            ' from index 0 to ChoiceCount minus 1.
            For Each oHeader In oSession.ParticipantList.Headers
                If oHeader.Group = True Then
                    newHeader = newPlist.AddGroupHeader(oHeader.Name, oHeader.Team)
                    choiceindex = 0
                    While choiceindex < oHeader.ChoiceCount
                        newHeader.AddChoice(oHeader.Choice(choiceindex))
                        choiceindex += 1
                    End While
                End If
            Next
            ' Each participant gets a fresh GUID as ID, so the new list never shares IDs with the
            ' old one, but keeps its header values and device.
            For Each oParticipant In oSession.ParticipantList.Participants
                newParticipant = newPlist.AddParticipant()
                newParticipant.ID = PublicMethods.ShowGUID(Guid.NewGuid())
                ' Values are copied by header name for each column of the new list, so any session
                ' column that is not a group header and not one of the three fixed ones is
                ' dropped.
                For Each oHeader In newPlist.Headers
                    newParticipant.Header(oHeader.Name) = oParticipant.Header(oHeader.Name)
                Next
                newParticipant.Register(oParticipant.AssignedDeviceID)
            Next

            ' Second argument is False; the returned course owns the new list and receives the
            ' session below.
            currentCourse = Repository.CreateCourse(newPlist, False)

            'remove session from old course
            oSession = SessionInfo.Course.RemoveSession(currentSessionInfo)
            'add to new course
            currentSessionInfo = currentCourse.Info.AddSession(oSession)

            Dim newCourseInfo As TTCourseInfo = currentCourse.Info
            'Save changes
            Repository.Update()

            'refresh
            clvCourses.UpdateRepository()
            Repository.MakeDirty()
            ' Set after the refresh so the new course is selected and expanded in the rebuilt
            ' tree.
            newCourseInfo.IsSelected = True
            newCourseInfo.IsExpanded = True
        End If
    End Sub

    Private Sub clvCourses_DeleteSessions() Handles clvCourses.DeleteSessions
        DeleteSessions()
    End Sub

#End Region

    ''' <summary>
    ''' Callback for the participant editor; after the base class handles the new or changed list,
    ''' the tree is rebuilt so course names and counts match.
    ''' </summary>
    Overrides Sub HandleCourse(ByVal NewCourse As Boolean, ByVal oPList As TTParticipantList)
        MyBase.HandleCourse(NewCourse, oPList)
        clvCourses.UpdateRepository()
    End Sub

#Region "ResultsManager"
    Private Sub clvCourses_ShowResultsView(ByVal oCourse As TTCourseInfo) Handles clvCourses.ShowResultsView
        ' Special courses such as the all-sessions view have no course to open, so the request is
        ' ignored.
        If oCourse.IsSpecialCourse = True Then
            'Do nothing - Results Manager is not supported in the AllSessions course
        Else
            g_frmMain.ShowResultsManager(oCourse.OpenCourse, Nothing, True)
        End If
    End Sub
#End Region

    Private Sub clvCourses_ShowReports(ByVal oSession As TTSessionInfo) Handles clvCourses.ShowReports
        ShowReports(oSession.Session)
    End Sub

#Region "ParticipantEditor"
    Private Sub clvCourses_EditCourse(ByVal oCourse As TTCourseInfo) Handles clvCourses.EditCourse
        ' HandleCourse is passed so the tree refreshes once the editor finishes.
        g_frmMain.ShowParticipantEditor(oCourse.OpenCourse, AddressOf HandleCourse)
    End Sub
#End Region

    Private Sub clvCourses_EditSession(ByVal oSession As TTSessionInfo) Handles clvCourses.EditSession
        Me.EditSession(oSession.Session)
    End Sub

    ''' <summary>
    ''' Redrawing on activation picks up changes made in other windows, such as edited sessions or
    ''' uploaded grades.
    ''' </summary>
    Private Sub frmCourseListView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.ShowCurrentReport()
    End Sub

#End Region

    ''' <summary>
    ''' The other panel is hidden first, so at most one panel is visible; if the chosen view has no
    ''' current item, both end up hidden.
    ''' </summary>
    Sub ShowCurrentReport()
        Select Case Me._CurrentReport
            Case EResultViews.SessionOverview
                Me.pnlCourseOverview.Visible = False
                If IsNothing(currentSessionInfo) Then
                    Me.pnlSessionOverView.Visible = False
                    Exit Sub
                End If
                Me.PopulateSessionOverview(currentSessionInfo)
                Me.pnlSessionOverView.Visible = True
            Case EResultViews.CourseOverview
                Me.pnlSessionOverView.Visible = False
                If IsNothing(currentCourseInfo) Then
                    Me.pnlCourseOverview.Visible = False
                    Exit Sub
                End If
                Me.PopulateCourseOverView(currentCourseInfo)

                Me.pnlCourseOverview.Visible = True
        End Select
    End Sub

#Region "Handle Session Overview"
    ''' <summary>
    ''' Fills the session panel; when the session file is missing, editing and reports are disabled
    ''' and the expected path with a Locate button is shown instead.
    ''' </summary>
    Private Sub PopulateSessionOverview(ByVal oSession As TTSessionInfo)
        lblSessionName.Text = oSession.Name
        ' Both create-list commands start disabled and are enabled further down only when the
        ' session belongs to Repository.Auto.
        mnuCreateNewPList.Enabled = False
        tsmsCreateNew.Enabled = False
        'Check to see if session is in the exptected location
        If Not File.Exists(oSession.FilePath) Then
            lblFileLocation.Text = DisplayString(My.Resources.Localization.FileLocationX, My.Resources.Localization.FileNotFound)

            lblExpectFileLocation.Text = DisplayString(My.Resources.Localization.ExpectedLocationX, oSession.FilePath)
            lblExpectFileLocation.Visible = True
            btnLocate.Visible = True
            btnEditSession.Enabled = False
            btnReports.Enabled = False
            lblEditSessionDisabledMsg.Visible = False
        Else
            lblFileLocation.Text = DisplayString(My.Resources.Localization.FileLocationX, oSession.FilePath)
            lblExpectFileLocation.Visible = False
            btnLocate.Visible = False
            ' Read-only sessions keep the Edit button disabled and show a reason, naming the
            ' question list's lmsname source when it has one.
            btnEditSession.Enabled = Not oSession.IsReadOnly
            btnReports.Enabled = True
            If String.IsNullOrEmpty(oSession.QuestionListSource("lmsname")) Then
                lblEditSessionDisabledMsg.Text = My.Resources.Localization.SessionReadOnly
            Else
                lblEditSessionDisabledMsg.Text = DisplayString(My.Resources.Localization.XSessionsNotEditable, oSession.QuestionListSource("lmsname"))
            End If
            lblEditSessionDisabledMsg.Visible = oSession.IsReadOnly
        End If

        ' Special courses hide the per-session results manager button.
        If oSession.Course.IsSpecialCourse Then
            btnSessionResultsManager.Visible = False
        Else
            btnSessionResultsManager.Visible = True

        End If

        lblNumParts.Text = oSession.ResponderCount
        lblNumQuestions.Text = oSession.QuestionCount
        ' Shown with two decimals, so an average of 0.8523 appears as 85.23%.
        lblAvgScore.Text = FormatPercent(oSession.AverageScore, 2)
        lblCreateDate.Text = oSession.DateCreated
        If System.IO.File.Exists(oSession.FilePath) Then
            ' The modified date is shown only when the file exists on disk; a missing file leaves
            ' it blank.
            lblLastUpdate.Text = oSession.DateModified
        Else
            lblLastUpdate.Text = ""
        End If


        If oSession.Course Is Repository.Auto Then
            mnuCreateNewPList.Enabled = True
            tsmsCreateNew.Enabled = True
        End If

        ' The picture shows which polling environment produced the session; any other type clears
        ' it.
        Select Case oSession.SessionType
            Case TTSessionType.TurningPoint
                pbPollingEnvironment.Image = My.Resources.TPFile
            Case TTSessionType.TurningPointAnywhere
                pbPollingEnvironment.Image = My.Resources.TPAWFile
            Case TTSessionType.TorleVia
                pbPollingEnvironment.Image = My.Resources.TKFile
            Case Else
                pbPollingEnvironment.Image = Nothing
        End Select


    End Sub
#End Region

    ''' <summary>
    ''' Any navigation other than to the blank page is cancelled; a path of "session" switches to
    ''' the session view, and the redraw is left to the timer.
    ''' </summary>
    Private Sub oBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        If e.Url.AbsolutePath <> "blank" Then
            If e.Url.AbsolutePath = "session" Then
                _CurrentReport = EResultViews.SessionOverview
            End If

            e.Cancel = True
            ' Deferring the redraw lets the navigation event finish before the panel is rebuilt.
            tmrUpdate.Enabled = True
        End If
    End Sub

    Private Sub tmrUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        ' The timer disables itself first so each navigation causes exactly one redraw.
        tmrUpdate.Enabled = False
        ShowCurrentReport()
    End Sub
#Region "Handle Course Overview"

    ''' <summary>
    ''' Fills the course panel; every action button starts hidden and is shown only for the course
    ''' types that allow it.
    ''' </summary>
    Private Sub PopulateCourseOverView(ByVal oCourse As TTCourseInfo)
        ' Offline logins cannot update the course.
        btnUpdate.Enabled = Not Repository.UserAccount.IsOfflineLogin

        lblCourseName.Text = oCourse.Name
        ' Manual sessions are left out of the count, so 10 sessions with 3 manual show 7.
        lblCourseSessionCount.Text = DisplayString(My.Resources.Localization.SessionsX, oCourse.SessionCount - oCourse.ManualSessionCount)

        mnuCreateNewPList.Enabled = False

        'Deafult the buttons to not visible.  Only those allowed will be shown.
        btnUpdate.Visible = False
        btnUpload.Visible = False
        btnDownload.Visible = False
        btnEmail.Visible = False

        tsmsCreateNew.Enabled = False

        ' Special and cloud courses have no local roster, so counts and dates show N/A and the
        ' editing buttons are hidden.
        If oCourse.IsSpecialCourse OrElse oCourse.CourseType = TTCourseInfo.TTCourseType.CloudCourse Then
            lblCourseParticipantCount.Text = DisplayString(My.Resources.Localization.ParticipantsX, My.Resources.Localization.NA)
            lblCourseLastUpdate.Text = DisplayString(My.Resources.Localization.LastUpdatedX, My.Resources.Localization.NA)
            btnResultsManager.Visible = False
            btnEditParticipants.Visible = False
            btnEditCourseName.Visible = False
        Else
            btnResultsManager.Visible = True
            btnEditParticipants.Visible = True
            btnEditCourseName.Visible = True
            lblCourseParticipantCount.Text = DisplayString(My.Resources.Localization.ParticipantsX, oCourse.ParticipantCount)

            ' Plain courses show their modified date; other course types show their last update
            ' date.
            If oCourse.CourseType = TTCourseInfo.TTCourseType.TTCourse Then
                lblCourseLastUpdate.Text = DisplayString(My.Resources.Localization.LastUpdatedX, oCourse.DateModified)
            Else
                lblCourseLastUpdate.Text = DisplayString(My.Resources.Localization.LastUpdatedX, oCourse.LastUpdated)
            End If
        End If


        ' Download applies only to cloud courses.
        btnDownload.Visible = (oCourse.CourseType = TTCourseInfo.TTCourseType.CloudCourse)


        ' The roster, warnings and course actions need the opened course; without it they are
        ' hidden or disabled.
        If oCourse.OpenCourse IsNot Nothing Then
            ' This overrides the visibility set above, so the rename button shows only for plain
            ' courses once the course is open.
            If oCourse.CourseType <> TTCourseInfo.TTCourseType.TTCourse Then
                btnEditCourseName.Visible = False
            Else
                btnEditCourseName.Visible = True
            End If
            btnEditParticipants.Enabled = True
            ' The update warning and its separator show only when uploads need an update and
            ' automatic grade upload is off.
            lblUpdateWarning.Visible = oCourse.UploadsRequireUpdate AndAlso Not g_oSettings.AutoGradeUpload
            lblSeperator1.Visible = oCourse.UploadsRequireUpdate AndAlso Not g_oSettings.AutoGradeUpload
            DisplayParticipantListV2(oCourse.OpenCourse, grdRoster)
            ' Read after the roster is displayed; with 35 unlicensed and 30 seats, the licensing
            ' warning and its separator are shown.
            lblUnlicensedWarning.Visible = unlicensedCount > Repository.UserAccount.SeatCount
            lblSeperator2.Visible = unlicensedCount > Repository.UserAccount.SeatCount
            pnlListContainer.Visible = True
            btnResultsManager.Enabled = True
            ' Account courses show upload only when the course supports grade posting through the
            ' API, plus update and email; other LMS courses show upload and update.
            If oCourse.CourseType = TTCourseInfo.TTCourseType.AccountCourse Then
                btnUpload.Visible = oCourse.OpenCourse.IsActionSupported(TTCourse.Actions.PostGradesApi)
                btnUpdate.Visible = True
                btnEmail.Visible = True
            ElseIf oCourse.OpenCourse.IsLMSCourse Then
                btnUpload.Visible = True
                btnUpdate.Visible = True
            End If

        Else
            lblUpdateWarning.Visible = False
            lblSeperator1.Visible = False
            btnEditCourseName.Visible = False
            btnEditParticipants.Enabled = False
            pnlListContainer.Visible = False
            lblUnlicensedWarning.Visible = False
            lblSeperator2.Visible = False
            btnResultsManager.Enabled = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the tree and, when no session is selected, reselects the current course so the
    ''' course view stays in step with the tree.
    ''' </summary>
    Public Overrides Sub Sync()
        Me.clvCourses.UpdateRepository()
        If TTSessionInfo.AllSelected.Count = 0 AndAlso Not currentCourseInfo Is Nothing Then
            currentCourseInfo.IsSelected = True
        End If
    End Sub

    Private Sub btnEditSessionName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSessionName.Click
        ' The dialog is disposed when done; the panel is refilled only if the name was accepted.
        Using EditSessionDialog As New frmEditSession(currentSessionInfo)
            If EditSessionDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'The Session Name was changed so set it in the repository
                PopulateSessionOverview(currentSessionInfo)
            End If
        End Using
    End Sub

    Private Sub mnuExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExtract.Click
        Me.ExtractSession(currentSessionInfo)
    End Sub

    ''' <summary>
    ''' Shared by the tree and the results view, so both extract through the same base-class
    ''' routine.
    ''' </summary>
    Private Sub HandleExtractSession(sessionInfo As TTSessionInfo) Handles clvCourses.ExtractSession
        'Can get here from treeview or from resultsview.
        Me.ExtractSession(sessionInfo)
    End Sub

    Private Sub btnReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReports.Click
        ShowReports(currentSessionInfo.Session)
    End Sub

    Private Sub btnEditSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSession.Click
        EditSession(currentSessionInfo.Session)
    End Sub

    Private Sub btnLocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocate.Click
        LocateSession()
    End Sub
    ''' <summary>
    ''' Lets the user point a session whose file went missing at a new file; any result other than
    ''' Cancel changes its path and refreshes the panel.
    ''' </summary>
    Private Sub LocateSession()
        Dim oSelectFile As New OpenFileDialog()
        oSelectFile.CheckFileExists = True
        oSelectFile.Filter = Repository.SessionFilter
        If oSelectFile.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            'Set the Path of the SessionInfo Object
            currentSessionInfo.ChangePath(oSelectFile.FileName)
            PopulateSessionOverview(currentSessionInfo)
        End If
    End Sub

    Private Sub btnEditParticipants_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditParticipants.Click
        g_frmMain.ShowParticipantEditor(currentCourseInfo.OpenCourse, AddressOf HandleCourse)
    End Sub

    Private Sub btnEditCourseName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCourseName.Click
        ' On OK the course name has changed, so both the panel and the tree labels are refreshed.
        Dim EditPListDialog As New frmEditPList(currentCourseInfo)
        If EditPListDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'The Course Name was chagned so set it in the repository.
            PopulateCourseOverView(currentCourseInfo)
            clvCourses.UpdateRepository()
        End If
    End Sub

    Private Sub mnuPListDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPListDownload.Click
        DownloadCourse()
    End Sub

    Private Sub mnuPListUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPListUpdate.Click
        UpdateCourse()
    End Sub

    Private Sub mnuImportSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportSession.Click
        ImportSessionHandler()
    End Sub

    Private Sub btnSessionResultsManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSessionResultsManager.Click
        Me.ShowResultsManager(currentSessionInfo.Course, currentSessionInfo.Metadata)
    End Sub

    Private Sub btnResultsManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResultsManager.Click
        Me.ShowResultsManager(currentCourseInfo, Nothing)
    End Sub

    'Export Results
    Private Sub mnuExportPList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportPList.Click
        ' The current course is preselected only in the course view; otherwise the export dialog
        ' opens with no course chosen.
        If _CurrentReport = EResultViews.CourseOverview Then
            ExportCourse(currentCourseInfo)
        Else
            ExportCourse(Nothing)
        End If
    End Sub

    Private Sub mnuExportSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportSession.Click
        Select Case _CurrentReport
            Case EResultViews.SessionOverview
                ExportSessions()
            Case Else
                ExportSessions()
        End Select
    End Sub

    ''' <summary>
    ''' Also handles the tree's export request; a Nothing argument leaves the dialog's selection
    ''' unset.
    ''' </summary>
    Private Sub ExportCourse(ByVal courseInfo As TTCourseInfo) Handles clvCourses.ExportCourse
        Dim ExportPList As New frmExportPList()
        If Not IsNothing(courseInfo) Then
            ExportPList.SelectedCourse = courseInfo
        End If
        ExportPList.ShowDialog()
    End Sub

    Private Sub ExportSessions() Handles clvCourses.ExportSessions
        ' The dialog gets every selected session, not only the one shown in the panel.
        Dim exportSession As New frmExportSession With {.SelectedSessions = TTSessionInfo.AllSelected}
        exportSession.ShowDialog()
    End Sub

    Private Sub mnuMergeSessions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMerge.Click
        Dim newSession As TTSessionInfo
        ' The current session seeds the merge dialog only in the session view; any other view
        ' passes Nothing.
        Select Case _CurrentReport
            Case EResultViews.SessionOverview
                newSession = MergeSessions.ShowMergeSessions(currentSessionInfo)
            Case Else
                newSession = MergeSessions.ShowMergeSessions(Nothing)
        End Select
        ' A merged session is returned only when the merge finished; the tree is then rebuilt so
        ' the new session can be expanded and selected.
        If Not newSession Is Nothing Then
            Me.Sync()

            newSession.Course.IsExpanded = True
            newSession.IsSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Called when the view is shown again; a remembered session is reloaded and reselected and the
    ''' flag cleared, otherwise the whole tree is rebuilt.
    ''' </summary>
    Public Overrides Sub ShowingAgain()
        If _rememberSession AndAlso Not IsNothing(currentSessionInfo) Then
            currentSessionInfo.ReloadSession()
            currentSessionInfo.IsSelected = True
            _rememberSession = False
        Else
            Me.clvCourses.UpdateRepository()
        End If
        Me.ShowCurrentReport()
    End Sub

    Private Sub mnuDeletePList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeletePList.Click
        clvCourses_DeleteCourse(currentCourseInfo)
    End Sub
    ''' <summary>
    ''' Resets every participant-list menu item to its default, then enables items for the selected
    ''' course's type; update and download are disabled for offline logins.
    ''' </summary>
    Private Sub cmnuParticipantList_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuParticipantList.Opening
        mnuPListUpdate.Visible = False
        mnuPListDownload.Visible = False
        mnuExportPList.Enabled = True
        mnuDeletePList.Enabled = False
        mnuPListUpdate.Enabled = Not Repository.UserAccount.IsOfflineLogin
        mnuPListDownload.Enabled = Not Repository.UserAccount.IsOfflineLogin
        If Not IsNothing(currentCourseInfo) AndAlso currentCourseInfo.IsSelected Then
            ' Cloud courses can only be downloaded: delete and export are turned off.
            If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.CloudCourse Then
                mnuDeletePList.Enabled = False
                mnuExportPList.Enabled = False
                mnuPListDownload.Visible = True
            Else
                ' Special courses can never be deleted; account courses also offer update.
                If Not currentCourseInfo.IsSpecialCourse Then
                    mnuDeletePList.Enabled = True
                End If
                If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.AccountCourse Then
                    mnuPListUpdate.Visible = True
                End If
            End If
        End If

    End Sub

    Private Sub mnuDeleteSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteSession.Click
        clvCourses_DeleteSessions()
    End Sub
    ''' <summary>
    ''' When the current session is not the selected one, delete stays available if any session is
    ''' selected, but extract and create-list need the current session and are disabled.
    ''' </summary>
    Private Sub cmnuSession_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuSession.Opening
        If IsNothing(currentSessionInfo) OrElse currentSessionInfo.IsSelected = False Then
            If TTSessionInfo.AllSelected.Count > 0 Then
                mnuDeleteSession.Enabled = True
            Else
                mnuDeleteSession.Enabled = False
            End If
            mnuExtract.Enabled = False
            mnuCreateNewPList.Enabled = False
        Else
            mnuDeleteSession.Enabled = True
            mnuExtract.Enabled = True
            mnuCreateNewPList.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Picks the help topic for the visible view; a course view with no course falls back to the
    ''' ordinary course topic.
    ''' </summary>
    Public Overrides Sub DisplayHelp()
        Select Case _CurrentReport
            Case EResultViews.SessionOverview
                TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.LIBSessionOverview)
            Case EResultViews.CourseOverview
                If currentCourseInfo Is Nothing OrElse Not currentCourseInfo.IsSpecialCourse Then
                    TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.LIBCourseOverview)
                Else
                    TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.LIBSpecialCourseOverview)
                End If
            Case Else
                TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.LIBGeneral)
        End Select
    End Sub

    Private Sub frmCourseListView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'When resizing the window (i.e. restoring from maximized window), the Panel2 (right pane)
        'tends to get screwed up.  
        'Shift the splitter to kick things off.  However, don't move the splitter when minimizing.
        'Only move when we don't expect Panel2 (right pane) to be at it's minimum size.  
        If Me.SplitContainer1.Panel2.Width = Me.SplitContainer1.Panel2MinSize Then
            Me.SplitContainer1.SplitterDistance -= 1
        End If
    End Sub

    Private Sub mnuCreateNewPList_Click(sender As Object, e As EventArgs) Handles mnuCreateNewPList.Click
        Me.clvCourses_CreateNewPList(currentSessionInfo)
    End Sub

    Private Sub mnuNewPList_Click(sender As Object, e As EventArgs) Handles mnuNewPList.Click
        CreateCourseClicked()
    End Sub

    Private Sub mnuRCAW_Click(sender As Object, e As EventArgs) Handles mnuRCAW.Click
        ImportRCAWSessions()
    End Sub
    ''' <summary>
    ''' Raised by the response source; shows the import menu only while that import is available.
    ''' </summary>
    Private Sub EnableRCAW()
        mnuRCAW.Visible = True
    End Sub
    Private Sub DisableRCAW()
        mnuRCAW.Visible = False
    End Sub
    ''' <summary>
    ''' Pulls sessions from the response source, asks whether to keep them, saves each into the
    ''' session directory and adds it to the Auto course.
    ''' </summary>
    Protected Sub ImportRCAWSessions()
        'Pick sessions from RCAW
        Dim i As Integer
        Dim saveResult As Integer
        Dim prog As TTUI.frmProgress = TTUI.frmProgress.GetForm
        Dim processID As Integer
        Dim result As Windows.Forms.DialogResult
        Dim sessionInfo As TTSessionInfo = Nothing
        Dim firstAdded As TTSessionInfo = Nothing

        ' The progress form is stopped before any message box so it does not stay over the prompt.
        processID = prog.StartProgress(My.Resources.Localization.LoadingSessions, False)
        Dim sessions As List(Of TTSession) = ResponseDevices.m_oResponseSource.ImportRCAWSessions()
        prog.StopProgress(processID)
        If sessions.Count > 0 Then
            result = TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.RCAW_XSessionsDetected, My.Application.Info.ProductName, sessions.Count), MsgBoxStyle.YesNo)
            If result = Windows.Forms.DialogResult.Yes Then
                prog = TTUI.frmProgress.GetForm
                processID = prog.StartProgress(My.Resources.Localization.LoadingSessions, False)
                For i = 0 To sessions.Count - 1
                    ' A nonzero result is treated as a successful save; only then is the session
                    ' added to the Auto course.
                    saveResult = TurningFileIO.SaveSessionFile(sessions(i), Nothing, Repository.SessionDirectory & sessions(i).Name)
                    If saveResult <> 0 Then
                        'Move the session into the repository
                        sessionInfo = Repository.Auto.AddSession(sessions(i))

                        If sessionInfo IsNot Nothing Then
                            ' Only the session at index 0 is remembered for selection; if it fails
                            ' to save or add, nothing is selected even when later ones succeed.
                            If i = 0 Then
                                'Show the first session that was created
                                firstAdded = sessionInfo
                            Else
                                'deselect all but the first item.
                                sessionInfo.IsSelected = False
                            End If
                        End If
                    End If
                Next
                prog.StopProgress(processID)
            End If
            ' The repository is saved and the tree rebuilt whenever sessions were found, even when
            ' the user answers No.
            Repository.Update()
            If firstAdded IsNot Nothing Then
                'We added something, so select it.
                firstAdded.Course.IsExpanded = True
                firstAdded.IsSelected = True
            End If
            clvCourses.UpdateRepository()
        Else
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoSessionsFound)
        End If
    End Sub

    Private Sub DownloadCourse()
        ' Download returns whether it succeeded; only then is the panel redrawn.
        If currentCourseInfo.Download Then
            'download was successful.
            Me.ShowCurrentReport()
        End If
    End Sub

    Private Sub UpdateCourse()
        ' Plain courses linked to an LMS use the LMS dialog to update the roster; all other
        ' courses use their own Update and redraw only on success.
        If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.TTCourse AndAlso currentCourseInfo.OpenCourse IsNot Nothing AndAlso currentCourseInfo.OpenCourse.IsLMSCourse = True Then
            Dim frm As TTLMS.frmLMS = New TTLMS.frmLMS(TTLMS.frmLMS.LMSActionType.GradesNCAdmin, currentCourseInfo.OpenCourse, g_oSettings)
            frm.ShowDialog(Me)
            Me.ShowCurrentReport()

        ElseIf currentCourseInfo.Update Then
            'update successfull.
            Me.ShowCurrentReport()
        End If
    End Sub

    ''' <summary>
    ''' Sends grades: LMS-linked plain courses go through the LMS dialog, others through the grade
    ''' upload dialog for the licensed participants only.
    ''' </summary>
    Private Sub UploadGrades()
        Dim course As TTCourse = currentCourseInfo.OpenCourse

        If currentCourseInfo.CourseType = TTCourseInfo.TTCourseType.TTCourse AndAlso currentCourseInfo.OpenCourse IsNot Nothing AndAlso currentCourseInfo.OpenCourse.IsLMSCourse = True Then
            Dim frm As TTLMS.frmLMS = New TTLMS.frmLMS(TTLMS.frmLMS.LMSActionType.GradePush, course, g_oSettings)
            frm.ShowDialog(Me)
            Me.ShowCurrentReport()
        Else
            ' Participants beyond the licensed seats are filtered out; an empty or Nothing result
            ' skips the dialog.
            Dim participants As List(Of TTParticipant) = TTLMS.TurningGradeUpload.EnforceLicensing(course.MasterList)
            If participants IsNot Nothing AndAlso participants.Count > 0 Then
                Dim GradeUpload As New frmGradeUpload
                GradeUpload.ShowCourse(currentCourseInfo, participants, Nothing, Lorvonia.Repository.GradebookServer.TotalColumnEnum.None)
                If GradeUpload.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The task status window opens only when the upload queued background tasks.
                    If Lorvonia.Repository.TurningTasks.GetAllTasks.Count > 0 Then
                        frmTaskStatus.ShowTaskStatus(ITurningTask.TaskState.Uploading)
                    End If
                End If
            End If
        End If
        ' Runs after either path so the course's updatable scores and its pending update count
        ' match what was sent before the panel is redrawn.
        course.CalculateAllUpdatableScores()
        TTCourseInfo.FixUpdateCount(course.CourseID)
        Me.ShowCurrentReport()
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        DownloadCourse()
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        UpdateCourse()
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        UploadGrades()
    End Sub
    ''' <summary>
    ''' Keyboard navigation out of the tree: forward moves focus into the right pane, back moves it
    ''' to btnSession.
    ''' </summary>
    Private Sub clvCourses_Navigate(forward As Boolean) Handles clvCourses.Navigate
        If forward Then
            Me.SplitContainer1.Panel2.Select()
        Else
            btnSession.Select()
        End If
    End Sub

    Private Sub gbxCourseOverview_SizeChanged(sender As Object, e As EventArgs) Handles gbxCourseOverview.SizeChanged
        lblCourseName.AutoEllipsis = True 'Don't need to do this every size change, but for the life of me I can't find where else to do the necessary.
        ' Leaves room for the rename button on the right; with a 400-pixel group box, a label 12
        ' pixels in and a 24-pixel button, the label may grow to 352 pixels before it shows an
        ' ellipsis.
        lblCourseName.MaximumSize = New Drawing.Size(Me.gbxCourseOverview.ClientRectangle.Width - lblCourseName.Left * 2 - btnEditCourseName.Width, lblCourseName.MaximumSize.Height)
    End Sub

    Private Sub lblCourseName_SizeChanged(sender As Object, e As EventArgs) Handles lblCourseName.SizeChanged
        ' Keeps the rename button just past the label's right edge whenever the name's width
        ' changes.
        btnEditCourseName.Left = lblCourseName.Left + lblCourseName.Width
    End Sub

    Private Sub gbxSessionOverview_SizeChanged(sender As Object, e As EventArgs) Handles gbxSessionOverview.SizeChanged
        lblSessionName.AutoEllipsis = True
        ' Same width limit as the course name: group width, minus the label's left margin on both
        ' sides, minus the rename button.
        lblSessionName.MaximumSize = New Drawing.Size(gbxSessionOverview.ClientRectangle.Width - lblSessionName.Left * 2 - btnEditSessionName.Width, Me.lblSessionName.MaximumSize.Height)
    End Sub

    Private Sub lblSessionName_SizeChanged(sender As Object, e As EventArgs) Handles lblSessionName.SizeChanged
        btnEditSessionName.Left = lblSessionName.Left + lblSessionName.Width
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        ' The button is enabled in the constructor only when the repository reports it can
        ' refresh.
        RefreshCourses(Nothing, Nothing, False)
    End Sub

    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        SendEmailReminders()
    End Sub


End Class
End Namespace
