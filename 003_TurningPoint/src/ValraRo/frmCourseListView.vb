' Shows the course (participant list) tree and a right-hand detail pane for whichever course or
' session the user picks. Selection events from oCourseView store the picked item in oCourseInfo
' or oSessionInfo, set _CurrentReport, and call ShowCurrentReport, which fills and raises the
' matching panel. Buttons and menus then act on those stored selections, hand editors and reports
' to g_frmMainNew, and write changes through Repository before redrawing the tree with
' UpdateDisplay. Sync runs on every activation, so files are re-scanned and the filter is cleared
' whenever the form regains focus.
Imports Lorvonia.Repository
Imports TTParticipantEditor.frmParticipantEditor
Imports Turning.TTSessionLibrary
Imports TTUI
Imports TTUserControls
Imports TTSelfPaced

Namespace ValraRo
Partial Public Class frmCourseListView
    Implements iTTPhoenixChild

    ''' <summary>
    ''' Selects which detail panel ShowCurrentReport builds; it is held in _CurrentReport.
    ''' </summary>
    Private Enum eResultViews
        SessionOverview
        CourseOverview
    End Enum

    ''' <summary>
    ''' The course last chosen in the tree. The course panel, the participant buttons,
    ''' HandleCourse's edit path and the course menus all read it.
    ''' </summary>
    Private oCourseInfo As TTCourseInfo
    ''' <summary>
    ''' The session last chosen in the tree. The session panel, its buttons and the session menus
    ''' read it, and ShowingAgain reloads it.
    ''' </summary>
    Private oSessionInfo As TTSessionInfo
    ''' <summary>
    ''' Set after the reports view or the session editor is opened. ShowingAgain then reloads and
    ''' reselects oSessionInfo once and clears the flag.
    ''' </summary>
    Private bRememberSession As Boolean = False
    Private oPart As TTParticipant
    Private oQuest As TTQuestion

    Protected Shared bHasSynced As Boolean = False

    Public Event CloseMe() Implements iTTPhoenixChild.CloseMe
    Public Event ShowAltForm As iTTPhoenixChild.ShowAltFormEventHandler Implements iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(ByVal frmForm As System.Windows.Forms.Form) Implements iTTPhoenixChild.ShowSubForm
    Public Event StatusChange As iTTPhoenixChild.StatusChangeEventHandler Implements iTTPhoenixChild.StatusChange

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Fills the tree before any handlers are attached, so this first build raises no selection
        ' into the form.
        oCourseView.UpdateDisplay()

        AddHandler oCourseView.CourseSelected, AddressOf oCourseView_CourseSelected
        AddHandler oCourseView.CreateCourseClicked, AddressOf oCourseView_CreateCourseClicked
        AddHandler oCourseView.ImportClicked, AddressOf oCourseView_ImportClicked
        AddHandler oCourseView.SessionSelected, AddressOf oCourseView_SessionSelected
        AddHandler oCourseView.DeleteCourse, AddressOf oCourseView_DeleteCourse
        AddHandler oCourseView.DeleteSession, AddressOf oCourseView_DeleteSession
        AddHandler oCourseView.EditCourse, AddressOf oCourseView_EditCourse
        AddHandler oCourseView.EditSession, AddressOf oCourseView_EditSession
        AddHandler oCourseView.ExportCourse, AddressOf ExportPList
        AddHandler oCourseView.ExportSession, AddressOf ExportSession
        AddHandler oCourseView.ExtractSession, AddressOf ExtractSession
        AddHandler oCourseView.ShowResultsView, AddressOf oCourseView_ShowResultsView
        AddHandler oCourseView.ShowReports, AddressOf oCourseView_ShowReports
        ' Any change to the repository's active set rebuilds the tree.
        AddHandler Repository.ActiveSetChanged, AddressOf Repository_ActiveSetChanged

        ' Loads a blank page first, so the participant browser has a document before
        ' DisplayParticipantList replaces it.
        oParticipantList.Navigate("about:blank")
        oParticipantList.Document.Write(String.Empty)

    End Sub

    Private Sub frmCourseListView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Keeps the detail pane at least 600 pixels wide. The Resize handler checks for this exact
        ' width.
        SplitContainer1.Panel2MinSize = 600
        oCourseView.DisplayControls = False
    End Sub

    Private Sub Repository_ActiveSetChanged()
        oCourseView.UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Stores the course and switches to the course view. Together with
    ''' oCourseView_SessionSelected, this decides which panel the form shows on the next refresh.
    ''' </summary>
    Private Sub oCourseView_CourseSelected(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
        _CurrentReport = eResultViews.CourseOverview
        oCourseInfo = oCourse
        ShowCurrentReport()
    End Sub

    ''' <summary>
    ''' Also handles the New menu item. It passes Nothing as the course and HandleCourse as the
    ''' callback that saves the result.
    ''' </summary>
    Public Sub oCourseView_CreateCourseClicked() Handles mnuNewPList.Click
        g_frmMainNew.ShowParticipantEditor(Nothing, AddressOf HandleCourse)
    End Sub

    Private Sub oCourseView_ImportClicked()
        ' Pops the import menu near the bottom-left of the tree pane, 4 pixels in and 90 pixels
        ' above its lower edge.
        cmnuImport.Show(SplitContainer1.Panel1, 4, SplitContainer1.Panel1.Height - 90)
    End Sub
    ''' <summary>
    ''' Stores the session and switches to the session view. oCourseInfo is kept, so the
    ''' course-based actions still refer to the previous course.
    ''' </summary>
    Private Sub oCourseView_SessionSelected(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
        _CurrentReport = eResultViews.SessionOverview
        oSessionInfo = oSession
        ShowCurrentReport()
    End Sub

    ''' <summary>
    ''' When every session is a manual one, a plain confirm box is enough; with 0 sessions, 0 equals
    ''' 0, so this branch is taken. Otherwise frmRemoveCourse offers three choices, each mapped to a
    ''' different pair of RemoveCourse flags: Delete (False, True), Remove (False, False), Move
    ''' (True, False).
    ''' </summary>
    Private Sub oCourseView_DeleteCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
        If oCourse.SessionCount = oCourse.ManualSessionCount Then
            If TTMsgBox.ShowForm("Are you sure you wish to delete the selected participant list?", MsgBoxStyle.OkCancel, "Delete Participant List", Nothing, "Delete") = DialogResult.OK Then
                Repository.RemoveCourse(oCourse, False, True)
                Repository.Update()
                oCourseView.UpdateDisplay()
            End If
        Else
            Select Case frmRemoveCourse.ShowTTDialog()
                Case frmRemoveCourse.eRemoveCourseAction.Delete
                    Repository.RemoveCourse(oCourse, False, True)

                Case frmRemoveCourse.eRemoveCourseAction.Remove
                    Repository.RemoveCourse(oCourse, False, False)

                Case frmRemoveCourse.eRemoveCourseAction.Move
                    Repository.RemoveCourse(oCourse, True, False)
            End Select
            ' Runs after the Select even when the dialog returns none of the three actions. In
            ' that case nothing is removed, but the repository is still updated and the tree
            ' redrawn.
            Repository.Update()
            oCourseView.UpdateDisplay()
        End If
    End Sub

    ''' <summary>
    ''' The local oCourseInfo hides the form field, so only the session's own course is changed
    ''' here.
    ''' </summary>
    Private Sub oCourseView_DeleteSession(ByVal oSession As TTSessionInfo)
        Dim oCourseInfo As TTCourseInfo = oSession.Course
        Dim oFile As Lorvonia.Repository.TTRepositoryFile

        Dim frmRemoveSess As New frmRemoveSession
        Select Case frmRemoveSess.ShowDialog(Me)
            ' No detaches the session from its course and leaves the file alone. Yes also sends
            ' the repository file with the same GUID to the recycle step, if one is found. Cancel
            ' returns before the refresh and the dirty mark.
            Case DialogResult.No
                oCourseInfo.RemoveSession(oSession)
            Case DialogResult.Yes
                oFile = Repository.FindRepositoryFileByGUID(oSession.RepositoryID)
                'Delete Session
                oCourseInfo.RemoveSession(oSession)
                If oFile IsNot Nothing Then
                    oFile.RecycleFile()
                End If
            Case DialogResult.Cancel
                Exit Sub
        End Select

        oCourseView.UpdateDisplay()
        Repository.MakeDirty()
    End Sub

    ''' <summary>
    ''' Callback for the participant editor. For an edit, it relies on oCourseInfo still being the
    ''' course that was opened in the editor.
    ''' </summary>
    Public Sub HandleCourse(ByVal NewCourse As Boolean, ByVal oPList As Turning.TTSessionLibrary.TTParticipantList)
        'Use this handler regardless of whether you are removing or editing a course
        If NewCourse Then
            'Add new course.
            Repository.CreateCourse(oPList, False)
        Else
            'Update the participant list associated with the selected course.
            oCourseInfo.OpenCourse.UpdateParticipantList(oPList, True)
        End If
        'Save Changes to Repository.
        Repository.MakeDirty()
        ' MakeDirty comes before Update, so the update sees the pending change.
        Repository.Update()

        ' Marks the stored course as selected again in the tree. This only happens when a course
        ' was picked earlier; for a new course, that may still be the previous one.
        If oCourseInfo IsNot Nothing Then
            oCourseInfo.IsSelected = True
        End If

        'Now redraw treeview.
        oCourseView.UpdateDisplay()
    End Sub

    Private Sub oCourseView_ShowResultsView(ByVal oCourse As TTCourseInfo)
        ' Special courses have no results manager. btnResultsManager_Click and ShowCurrentReport
        ' apply the same rule.
        If Not oCourse.IsSpecialCourse Then
            g_frmMainNew.ShowResultsManager(oCourse.OpenCourse)
        End If
    End Sub

    Private Sub oCourseView_ShowReports(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
        ' g_oSession is set before the check, so the global holds Nothing after a failed load.
        g_oSession = oSession.Session
        If g_oSession Is Nothing Then
            Repository.DisplayCorruptedSessionMessage(oSession)
        Else
            ' btnReports.Enabled was last set by PopulateSessionOverview. The context menu
            ' therefore opens reports only when the session file was found on the last refresh.
            If g_frmMainNew IsNot Nothing AndAlso btnReports.Enabled = True Then
                g_frmMainNew.ShowReportsView(oSession.Session, oSession)
            End If
        End If
    End Sub

    Private Sub oCourseView_EditCourse(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
        g_frmMainNew.ShowParticipantEditor(oCourse.OpenCourse, AddressOf HandleCourse)
    End Sub

    Private Sub oCourseView_EditSession(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
        g_oSession = oSession.Session
        If g_oSession Is Nothing Then
            Repository.DisplayCorruptedSessionMessage(oSession)
        Else
            If g_frmMainNew IsNot Nothing Then
                ' Passes the form's stored course, not oSession.Course, as the session's course.
                g_frmMainNew.ShowSessionEditor(oSession.Session, Me.oCourseInfo)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-scans the files and redraws the current panel each time the form is activated.
    ''' </summary>
    Private Sub frmResultsView_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        Sync()
        ShowCurrentReport()
    End Sub

    ''' <summary>
    ''' Starts as the session view. Until a session is picked, ShowCurrentReport returns without
    ''' drawing anything.
    ''' </summary>
    Private _CurrentReport As eResultViews = eResultViews.SessionOverview
    ''' <summary>
    ''' Redraws the panel chosen by _CurrentReport from the stored selection. It does nothing when
    ''' that selection is Nothing.
    ''' </summary>
    Public Sub ShowCurrentReport()
        Select Case _CurrentReport
            Case eResultViews.SessionOverview
                If IsNothing(oSessionInfo) Then
                    Exit Sub
                End If

                PopulateSessionOverview(oSessionInfo)
                pnlSessionOverView.Visible = True
                pnlSessionOverView.BringToFront()

            Case eResultViews.CourseOverview
                If IsNothing(oCourseInfo) Then
                    Exit Sub
                End If
                PopulateCourseOverView(oCourseInfo)
                pnlCourseOverview.Visible = True
                pnlCourseOverview.BringToFront()
                ' Visibility here and the Enabled flags set in PopulateCourseOverView both apply.
                ' A special course hides these buttons, and a course with no open data shows them
                ' disabled.
                If oCourseInfo.IsSpecialCourse = False Then
                    btnResultsManager.Visible = True
                    btnEditParticipants.Visible = True
                    btnEditPListName.Visible = True
                Else
                    btnResultsManager.Visible = False
                    btnEditParticipants.Visible = False
                    btnEditPListName.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Turns a question's type into its display label; any type not listed gives "Unknown".
    ''' </summary>
    Private Function GetQuestionType(ByVal oQuestion As TTQuestion) As String
        Select Case oQuestion.TPQuestionType
            Case eQuestionType.Essay
                Return "Essay"
            Case eQuestionType.ShortAnswer
                Return "Short Answer"
            Case eQuestionType.M2M
                Return "Moment to Moment"
            Case eQuestionType.Matching
                Return "Matching"
            Case eQuestionType.MultipleResponse
                Return "Multi Response"
            Case eQuestionType.Numeric
                Return "Numeric"
            Case eQuestionType.PriorityRanking
                Return "Priority Ranking"
            Case eQuestionType.SingleResponse
                Return "Single Response"
            Case Else
                Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Fills the session panel. A missing session file switches the panel into a locate mode and
    ''' disables the edit and report actions.
    ''' </summary>
    Private Sub PopulateSessionOverview(ByVal oSession As Lorvonia.Repository.TTSessionInfo)
        Dim nQuestions As Integer = 0

        lblSessionName.Text = oSession.Name

        ' File not found: shows the expected path and the Locate button, and disables editing and
        ' reports. The read-only message is hidden because editing is already off.
        If System.IO.File.Exists(oSession.FilePath) = False Then
            lblFileLocation.Text = "File Not Found"
            lblExpectFileLocation.Text = oSession.FilePath

            lblExpectFileLocHeader.Visible = True
            lblExpectFileLocation.Visible = True
            btnLocate.Visible = True

            btnEditSession.Enabled = False
            btnReports.Enabled = False

            lblEditSessionDisabledMsg.Visible = False
        Else
            lblFileLocation.Text = oSession.FilePath

            lblExpectFileLocHeader.Visible = False
            lblExpectFileLocation.Visible = False
            btnLocate.Visible = False

            ' Found files can still be read-only sessions. The message names their source, taken
            ' from the "lmsname" entry of QuestionListSource, and shows only in that case.
            btnEditSession.Enabled = Not oSession.IsReadOnly
            btnReports.Enabled = True

            lblEditSessionDisabledMsg.Text = oSession.QuestionListSource("lmsname") + " Sessions are not editable."
            lblEditSessionDisabledMsg.Visible = oSession.IsReadOnly
        End If

        lblNumParts.Text = oSession.ResponderCount
        lblNumQuestions.Text = oSession.QuestionCount
        lblAvgScore.Text = FormatPercent(oSession.AverageScore, 2)

        lblCreateDate.Text = oSession.DateCreated

        ' The modified date is shown only when the file is present.
        If System.IO.File.Exists(oSession.FilePath) Then
            lblLastUpdate.Text = oSession.DateModified
        Else
            lblLastUpdate.Text = ""
        End If

        ' The icon depends on the session type; unknown types clear it.
        Select Case oSession.SessionType
            Case Turning.TTSessionLibrary.TTSessionType.TurningPointSession
                pbPollingEnvironment.Image = My.Resources.TPFile
            Case Turning.TTSessionLibrary.TTSessionType.TurningPointAnywhereSession
                pbPollingEnvironment.Image = My.Resources.TPAWFile
            Case Turning.TTSessionLibrary.TTSessionType.TurningToolsQuizSession
                pbPollingEnvironment.Image = My.Resources.TKFile
            Case Else
                pbPollingEnvironment.Image = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' The about:blank load done in the constructor has the path "blank" and is allowed through.
    ''' Any other navigation, such as a "session" link, is cancelled and a redraw is deferred to the
    ''' timer.
    ''' </summary>
    Private Sub oBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        If e.Url.AbsolutePath = "blank" Then
            Exit Sub
        End If

        If e.Url.AbsolutePath = "session" Then
            _CurrentReport = eResultViews.SessionOverview
        End If

        e.Cancel = True
        tmrUpdate.Enabled = True
    End Sub

    ''' <summary>
    ''' One-shot timer: it turns itself off, then redraws, so each navigation causes one refresh
    ''' outside the navigation event.
    ''' </summary>
    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        tmrUpdate.Enabled = False
        ShowCurrentReport()
    End Sub

    ''' <summary>
    ''' Builds a styled HTML table of the course's master list, with one column per header, and
    ''' loads it into the participant browser.
    ''' </summary>
    Private Sub DisplayParticipantList(ByVal oCourse As TTCourse)
        'Add CSS style to the Participant List table.
        Dim sHTML As New System.Text.StringBuilder
        Dim oParticipant As TTParticipant

        sHTML.AppendLine("<html>")
        sHTML.AppendLine("<head><style type='text/css'>")

        sHTML.AppendLine("body {")
        sHTML.AppendLine("background-color: rgb(228, 228, 228);")
        sHTML.AppendLine("}")

        sHTML.AppendLine("table {")
        sHTML.AppendLine("font-family: Tahoma;")
        sHTML.AppendLine("font-size: 11px;")
        sHTML.AppendLine("border-collapse: collapse;")
        sHTML.AppendLine("border-spacing: 0px;")
        sHTML.AppendLine("margin-top: 0px;")
        sHTML.AppendLine("width: 100%")
        sHTML.AppendLine("}")

        sHTML.AppendLine("th {")
        sHTML.AppendLine("font-weight: normal;")
        sHTML.AppendLine("background-color: rgb(243, 244, 246);")
        sHTML.AppendLine("border: 1px rgb(170, 170, 170) solid;")
        sHTML.AppendLine("padding-left: 4px;")
        sHTML.AppendLine("padding-right: 30px;")
        sHTML.AppendLine("padding-top: 2px;")
        sHTML.AppendLine("padding-bottom: 2px;")
        sHTML.AppendLine("text-align: left;")
        sHTML.AppendLine("vertical-align: middle;")
        sHTML.AppendLine("white-space: nowrap;")
        sHTML.AppendLine("}")

        sHTML.AppendLine("td {")
        sHTML.AppendLine("background-color: rgb(255, 255, 255);")
        sHTML.AppendLine("border: 1px rgb(170, 170, 170) solid;")
        sHTML.AppendLine("padding-left: 4px;")
        sHTML.AppendLine("padding-right: 30px;")
        sHTML.AppendLine("padding-top: 3px;")
        sHTML.AppendLine("padding-bottom: 3px;")
        sHTML.AppendLine("vertical-align: middle;")
        sHTML.AppendLine("white-space: nowrap;")
        sHTML.AppendLine("}")

        sHTML.AppendLine("</style></head>")

        ' The onload script blocks text selection and dragging, so the preview acts like a
        ' read-only grid.
        sHTML.AppendLine("<body scroll='no' onload='document.body.onselectstart=function(){return false;}; document.body.ondragstart=function(){return false};'>")
        sHTML.AppendLine("<div style='width:100%; height: 100%; overflow: auto;'>")
        sHTML.AppendLine("<table>")

        sHTML.AppendLine("<tr>")
        ' Known standard headers get fixed labels, for example "deviceid" becomes "Device ID(s)".
        ' Custom header names are HTML-encoded as they are.
        For ctr As Integer = 0 To oCourse.MasterList.HeaderCount - 1
            Dim sHeader As String
            If oCourse.MasterList.Headers(ctr).Standard = True Then
                sHeader = oCourse.MasterList.Headers(ctr).Name
                Select Case sHeader
                    Case "firstname"
                        sHTML.AppendLine("<th>First Name</th>")
                    Case "lastname"
                        sHTML.AppendLine("<th>Last Name</th>")
                    Case "deviceid"
                        sHTML.AppendLine("<th>Device ID(s)</th>")
                    Case "initialpoints"
                        sHTML.AppendLine("<th>Initial Points</th>")
                    Case "userid"
                        sHTML.AppendLine("<th>User ID</th>")
                    Case "votingweight"
                        sHTML.AppendLine("<th>Voting Weight</th>")
                End Select
            Else
                sHTML.AppendLine("<th>" + HTMLEncode(oCourse.MasterList.Headers(ctr).Name) + "</th>")
            End If
        Next
        sHTML.AppendLine("</tr>")

        ' Each participant gives one row with one cell per header, in header order. Each value is
        ' looked up by the header's name and HTML-encoded.
        For Each oParticipant In oCourse.MasterList.Participants
            sHTML.AppendLine("<tr>")
            For ctr As Integer = 0 To oCourse.MasterList.HeaderCount - 1
                sHTML.AppendLine("<td>" + HTMLEncode(oParticipant.Header(oCourse.MasterList.Headers(ctr).Name)) + "</td>")
            Next
            sHTML.AppendLine("</tr>")
        Next

        sHTML.AppendLine("</table>")

        sHTML.AppendLine("</body>")
        sHTML.AppendLine("</html>")

        oParticipantList.DocumentText = sHTML.ToString

        oParticipantList.Visible = True
    End Sub

    ''' <summary>
    ''' Fills the course panel. A course with no open data shows "N/A" and hides the preview, and
    ''' its edit and results buttons are disabled.
    ''' </summary>
    Private Sub PopulateCourseOverView(ByVal oCourse As Lorvonia.Repository.TTCourseInfo)
        lblPListName.Text = oCourse.Name
        lblCreateDate2.Text = oCourse.DateCreated
        lblLastUpdated.Text = oCourse.DateModified
        lblNumSessions.Text = oCourse.SessionCount

        If oCourse.OpenCourse IsNot Nothing Then
            btnEditPListName.Enabled = True
            btnEditParticipants.Enabled = True
            lblNumParts2.Text = oCourse.OpenCourse.MasterList.Count
            DisplayParticipantList(oCourse.OpenCourse)
            lblPreview.Visible = True
            btnResultsManager.Enabled = True
        Else
            lblCreateDate2.Text = "N/A"
            lblLastUpdated.Text = "N/A"
            lblNumParts2.Text = "N/A"
            btnEditPListName.Enabled = False
            btnEditParticipants.Enabled = False
            oParticipantList.Visible = False
            lblPreview.Visible = False
            btnResultsManager.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Imports one chosen session file behind a progress window, then shows a summary of the
    ''' result.
    ''' </summary>
    Public Sub ImportSessionHandler()
        Dim oProgress As TTUI.frmProgress
        Dim nOpening As Integer
        Dim lstImportResults As List(Of FileIO.FileImportResult)

        If dlgOpenSession.ShowDialog() = DialogResult.OK Then
            lstImportResults = New List(Of FileIO.FileImportResult)
            oProgress = TTUI.frmProgress.GetForm()
            nOpening = oProgress.StartProgress("Importing Session(s)...", True, False)

            Dim result As FileIO.FileImportResult = FileIO.ImportSession(dlgOpenSession.FileName)
            lstImportResults.Add(result)
            ' On Ignore or Cancel, the progress window is hidden before StopProgress is called.
            If result.ImportAction = frmSessionImport.ImportOptions.Ignore OrElse result.ImportAction = frmSessionImport.ImportOptions.Cancel Then
                TTUI.frmProgress.HideProgress()
            End If

            oProgress.StopProgress(nOpening)

            ' A cancelled import shows no summary; every other result does, including Ignore.
            If result.ImportAction <> frmSessionImport.ImportOptions.Cancel Then
                FileIO.DisplaySummary(lstImportResults)
            End If
        End If

        ' Clears the filter and redraws the tree even when the file dialog was cancelled.
        Repository.Filter("")
        Me.oCourseView.UpdateDisplay()
    End Sub

    Public Sub ImportParticipantListHandler()
        Dim oImportForm As New frmImportParticipantList
        oImportForm.ShowDialog(Me)
        Repository.Filter("")
        Me.oCourseView.UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Order matters: files are synced first, then the filter is cleared, then the tree is redrawn
    ''' from the result.
    ''' </summary>
    Public Sub Sync()
        FileIO.SyncFiles()
        Repository.Filter("")
        Me.oCourseView.UpdateDisplay()
    End Sub

    Private Sub btnEditSessionName_Click(sender As System.Object, e As System.EventArgs) Handles btnEditSessionName.Click
        Dim oEditDialog As New frmEditSession(oSessionInfo)
        If oEditDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            PopulateSessionOverview(oSessionInfo)
        End If
    End Sub

    Private Sub mnuExtract_Click(sender As Object, e As System.EventArgs) Handles mnuExtract.Click
        ExtractSession(oSessionInfo)
    End Sub

    ''' <summary>
    ''' Opens the extract dialog with the session, the PowerPoint files in its working folder and
    ''' its screenshots folder. A session that fails to load gets the corrupted-session message
    ''' instead.
    ''' </summary>
    Private Sub ExtractSession(ByVal sessionInfo As TTSessionInfo)

        Dim extractForm As New frmExtract
        Dim session As Turning.TTSessionLibrary.TTSession = sessionInfo.Session
        If session IsNot Nothing Then
            extractForm.Session = session
            extractForm.SessionName = session.Name

            Dim files() As String = IO.Directory.GetFiles(session.WorkingDirectory)
            For Each file As String In files
                ' EndsWith here is case-sensitive, so only lower-case ".ppt" and ".pptx" names are
                ' collected.
                If file.EndsWith(".ppt") OrElse file.EndsWith(".pptx") Then
                    extractForm.PowerPointFiles.Add(file)
                End If
            Next

            ' The folder name is appended with no separator, so this assumes WorkingDirectory ends
            ' with one; for example, "...\Work\" becomes "...\Work\Screenshots". When the folder
            ' is absent, an empty path is passed.
            If IO.Directory.Exists(session.WorkingDirectory & "Screenshots") Then
                extractForm.ScreenShotsPath = session.WorkingDirectory & "Screenshots"
            Else
                extractForm.ScreenShotsPath = ""
            End If
            extractForm.ShowDialog()
        Else
            Repository.DisplayCorruptedSessionMessage(sessionInfo)
        End If
    End Sub

    Private Sub btnReports_Click(sender As System.Object, e As System.EventArgs) Handles btnReports.Click
        g_oSession = oSessionInfo.Session
        If g_oSession Is Nothing Then
            Repository.DisplayCorruptedSessionMessage(oSessionInfo)
        Else
            If Not IsNothing(g_frmMainNew) Then
                g_frmMainNew.ShowReportsView(g_oSession, oSessionInfo)
            End If
        End If
        ' Set even when the session failed to load, so ShowingAgain will try a reload.
        bRememberSession = True
    End Sub

    Private Sub btnEditSession_Click(sender As System.Object, e As System.EventArgs) Handles btnEditSession.Click
        g_oSession = oSessionInfo.Session
        If g_oSession Is Nothing Then
            Repository.DisplayCorruptedSessionMessage(oSessionInfo)
        Else
            If Not IsNothing(g_frmMainNew) Then
                g_frmMainNew.ShowSessionEditor(oSessionInfo.Session, oCourseInfo)
            End If
        End If
        bRememberSession = True
    End Sub

    ''' <summary>
    ''' Always agrees to close.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements iTTPhoenixChild.RequestClose
        Return True
    End Function

    Public Sub StateChange(ByVal StateChange As iTTPhoenixChild.eTTStateType) Implements iTTPhoenixChild.StateChange

    End Sub

    Private Sub btnLocate_Click(sender As System.Object, e As System.EventArgs) Handles btnLocate.Click
        LocateSession()
    End Sub

    ''' <summary>
    ''' Lets the user point a missing session at a .tpzx file. Because CheckFileExists is set, any
    ''' non-Cancel result is an existing file. The path is changed and the panel redrawn.
    ''' </summary>
    Private Sub LocateSession()
        Dim oLocateFile As New OpenFileDialog
        oLocateFile.CheckFileExists = True
        oLocateFile.Filter = "Session File (*.tpzx)|*.tpzx"
        Dim dlgResult As DialogResult = oLocateFile.ShowDialog()
        If dlgResult <> Windows.Forms.DialogResult.Cancel Then
            oSessionInfo.ChangePath(oLocateFile.FileName)
            PopulateSessionOverview(oSessionInfo)
        End If
    End Sub

    Private Sub btnEditParticipants_Click(sender As System.Object, e As System.EventArgs) Handles btnEditParticipants.Click
        'Edit Participant List
        g_frmMainNew.ShowParticipantEditor(oCourseInfo.OpenCourse, AddressOf HandleCourse)
    End Sub

    Private Sub btnEditTags_Click(sender As System.Object, e As System.EventArgs)
        Dim oEditTags As New frmEditTags
        Dim aTags() As String
        ' Tags come back as one comma-joined string. An empty string means no tags, so nothing is
        ' preloaded.
        Dim tags As String = oSessionInfo.AllTags(",")
        If tags <> "" Then
            aTags = Split(tags, ",")
            For ctr As Integer = 0 To aTags.Length - 1
                oEditTags.Tags.Add(aTags(ctr))
            Next
        End If
        ' Any result except Cancel replaces the tag set: all tags are cleared, then the dialog's
        ' tags are re-added in order.
        If oEditTags.ShowDialog() <> DialogResult.Cancel Then
            oSessionInfo.ClearTags()
            For ctr As Integer = 0 To oEditTags.Tags.Count - 1
                oSessionInfo.AddTag(oEditTags.Tags(ctr))
            Next
            PopulateSessionOverview(oSessionInfo)
        End If
    End Sub

    ''' <summary>
    ''' The tree is redrawn only on OK, so a cancelled rename leaves both the panel and the tree as
    ''' they were.
    ''' </summary>
    Private Sub btnEditPListName_Click(sender As System.Object, e As System.EventArgs) Handles btnEditPListName.Click
        Dim oEditDialog As New frmEditPList(oCourseInfo)
        If oEditDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            PopulateCourseOverView(oCourseInfo)
            oCourseView.UpdateDisplay()
        End If
    End Sub

    Private Sub mnuImportPList_Click(sender As System.Object, e As System.EventArgs) Handles mnuImportPList.Click
        ImportParticipantListHandler()
    End Sub

    Private Sub mnuImportSession_Click(sender As System.Object, e As System.EventArgs) Handles mnuImportSession.Click
        ImportSessionHandler()
    End Sub

    Private Sub btnResultsManager_Click(sender As System.Object, e As System.EventArgs) Handles btnResultsManager.Click
        ' A Static flag keeps its value between calls. A click that arrives while a previous one
        ' is still inside ShowResultsManager returns at once.
        Static bOpeningResultsManager As Boolean = False
        If bOpeningResultsManager Then Exit Sub

        bOpeningResultsManager = True
        If (oCourseInfo IsNot Nothing) AndAlso (oCourseInfo.IsSpecialCourse = False) Then
            g_frmMainNew.ShowResultsManager(oCourseInfo.OpenCourse)
            ShowCurrentReport()
        End If
        bOpeningResultsManager = False
    End Sub

    ''' <summary>
    ''' Preselects the stored course only while the course view is current. Otherwise it passes
    ''' Nothing, so the export dialog opens with no selection.
    ''' </summary>
    Private Sub mnuExportPList_Click(sender As Object, e As System.EventArgs) Handles mnuExportPList.Click
        If _CurrentReport = eResultViews.CourseOverview Then
            ExportPList(oCourseInfo)
        Else
            ExportPList(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the participant list export, using the session view and the stored session.
    ''' </summary>
    Private Sub mnuExportSession_Click(sender As Object, e As System.EventArgs) Handles mnuExportSession.Click
        If _CurrentReport = eResultViews.SessionOverview Then
            ExportSession(oSessionInfo)
        Else
            ExportSession(Nothing)
        End If
    End Sub

    Private Sub ExportPList(ByVal courseInfo As TTCourseInfo)
        Dim frmExport As New frmExportPList
        If Not IsNothing(courseInfo) Then
            frmExport.SelectedCourse = courseInfo
        End If
        frmExport.ShowDialog()
    End Sub

    Private Sub ExportSession(ByVal sessioninfo As TTSessionInfo)
        Dim frmExportSess As New frmExportSession
        If Not IsNothing(sessioninfo) Then
            frmExportSess.SelectedSession = sessioninfo
        End If
        frmExportSess.ShowDialog()
    End Sub

    ''' <summary>
    ''' Merge starts from the stored session only while the session view is current. A merged result
    ''' triggers Sync first, then its course is expanded and the new session selected.
    ''' </summary>
    Private Sub mnuMergeSessions_Click(sender As Object, e As System.EventArgs) Handles mnuMerge.Click
        Dim oSession As TTSessionInfo
        If _CurrentReport = eResultViews.SessionOverview Then
            oSession = MergeSessions.ShowMergeSessions(oSessionInfo)
        Else
            oSession = MergeSessions.ShowMergeSessions(Nothing)
        End If
        If oSession IsNot Nothing Then
            Sync()
            oSession.Course.IsExpanded = True
            oSession.IsSelected = True
        End If
    End Sub

    ''' <summary>
    ''' Called when the form is shown again. If reports or the session editor were opened from here,
    ''' the stored session is reloaded before it is reselected, and the flag is cleared so this
    ''' happens once.
    ''' </summary>
    Public Sub ShowingAgain()
        If bRememberSession AndAlso Not IsNothing(oSessionInfo) Then
            oSessionInfo.ReloadSession()
            oSessionInfo.IsSelected = True
            bRememberSession = False
        End If
        ShowCurrentReport()
    End Sub

    Private Sub mnuDeletePList_Click(sender As Object, e As System.EventArgs) Handles mnuDeletePList.Click
        oCourseView_DeleteCourse(oCourseInfo)
    End Sub

    ''' <summary>
    ''' Delete is offered only for a stored course that is still selected in the tree and is not a
    ''' special course.
    ''' </summary>
    Private Sub cmnuParticipantList_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuParticipantList.Opening
        If Not IsNothing(oCourseInfo) AndAlso oCourseInfo.IsSelected AndAlso Not oCourseInfo.IsSpecialCourse Then
            mnuDeletePList.Enabled = True
        Else
            mnuDeletePList.Enabled = False
        End If
    End Sub

    Private Sub mnuDeleteSession_Click(sender As Object, e As System.EventArgs) Handles mnuDeleteSession.Click
        oCourseView_DeleteSession(oSessionInfo)
    End Sub

    ''' <summary>
    ''' Delete and Extract need a stored session that is still selected in the tree.
    ''' </summary>
    Private Sub cmnuSession_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuSession.Opening
        If IsNothing(oSessionInfo) OrElse oSessionInfo.IsSelected = False Then
            mnuDeleteSession.Enabled = False
            mnuExtract.Enabled = False
        Else
            mnuDeleteSession.Enabled = True
            mnuExtract.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Picks the help topic from the current view. The course branch reads oCourseInfo, so a course
    ''' must have been picked before that view is current.
    ''' </summary>
    Public Sub DisplayHelp()
        Select Case _CurrentReport
            Case eResultViews.CourseOverview
                If Not oCourseInfo.IsSpecialCourse Then
                    TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.CourseView)
                Else
                    TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.NoneCourse)
                End If
            Case eResultViews.SessionOverview
                TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.SessionView)
            Case Else
                TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.AllValue)
        End Select
    End Sub

    Private Sub frmCourseListView_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        'Odd really the scroll on the course view does not appear until you change the size of the window.
        If SplitContainer1.Panel2.Width = SplitContainer1.Panel2MinSize Then
            SplitContainer1.SplitterDistance -= 1
        End If
    End Sub
End Class
End Namespace
