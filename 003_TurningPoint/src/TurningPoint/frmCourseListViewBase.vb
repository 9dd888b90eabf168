' Provides the shared base form for course views. It opens, edits, extracts, imports and deletes
' sessions and courses through the shared Repository and the global main form, and it renders a
' course's roster either as rows in a DataGridView or as an HTML table in a browser control. Most
' actions hand off to a dialog or to g_frmMain, then push results back with Repository.Update,
' MakeDirty or selection flags so the views redraw. ScaleControl must run before a roster is
' built, because column widths, header height and icon sizes read the scale it records. Roster
' sorting for the image and expiration columns is driven by the header click handler through the
' two nested comparers.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Imports System.IO
Imports System.Drawing.Imaging
Imports TurningControls
Imports TTParticipantEditor
Imports TTUI

Namespace TurningPoint
''' <summary>
''' Base form for the course list views; several places test for frmCourseListViewV2 to choose
''' between the two results managers and between the two HTML page backgrounds.
''' </summary>
Friend Class frmCourseListViewBase
    Inherits System.Windows.Forms.Form
    Implements TTUI.iTTPhoenixChild

    ''' <summary>
    ''' Shared by all instances and overwritten by ScaleControl, so the most recently scaled form
    ''' sets the width for every roster built afterwards; at a 1.5 width factor it becomes 150.
    ''' </summary>
    Protected Shared DEFAULT_ROSTER_COLUMN_WIDTH = 100

    ''' <summary>
    ''' Raised only around FileIO.ImportFiles when more than one file is imported at once.
    ''' </summary>
    Protected massUpdates As Boolean = False

    ''' <summary>
    ''' Course the view works on. HandleCourse replaces it for new lists and updates it for edits,
    ''' and SendEmailReminders reads its CourseID.
    ''' </summary>
    Friend currentCourseInfo As TTCourseInfo

    ''' <summary>
    ''' Session passed to the corrupted-session message and to the reports and session editor views.
    ''' </summary>
    Protected currentSessionInfo As TTSessionInfo
    ''' <summary>
    ''' Number of unlicensed participants counted during the last roster display; it is compared
    ''' with the account's SeatCount to decide on the alert color.
    ''' </summary>
    Protected unlicensedCount As Integer = 0

    ''' <summary>
    ''' Scale recorded by ScaleControl; it starts at 1 by 1 so an unscaled form draws at design
    ''' size.
    ''' </summary>
    Protected scaleFactor As New SizeF(1, 1)

    ''' <summary>
    ''' Set after the reports view or the session editor has been requested.
    ''' </summary>
    Protected _rememberSession As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so the header-click and selection handlers below attach to whichever
    ''' grid is assigned here.
    ''' </summary>
    Protected WithEvents rosterGrid As DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm(ByVal newForm As System.Windows.Forms.Form) Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(ByVal newForm As System.Windows.Forms.Form) Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange(ByVal state As TTUI.iTTPhoenixChild.eTTStateType, ByVal StatusText As String) Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' Records the factor the form is scaled by, so roster widths, header height and icon sizes
    ''' match it.
    ''' </summary>
    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        scaleFactor = factor
        ' Recomputed from 100 each time rather than multiplied by the old width, so repeated
        ' scaling does not compound.
        DEFAULT_ROSTER_COLUMN_WIDTH = 100 * scaleFactor.Width
    End Sub

    ''' <summary>
    ''' Reports that a help link exists; HelpLink and HelpLinkText supply the target and the
    ''' localized label.
    ''' </summary>
    Public ReadOnly Property HasHelpLink As Boolean Implements TTUI.iTTPhoenixChild.HasHelpLink
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property HelpLink As String Implements TTUI.iTTPhoenixChild.HelpLink
        Get
            Return "http://help.vendor.example/TurningPoint8/PC/#TP8/Sessions/Sessions.htm"
        End Get
    End Property
    Public ReadOnly Property HelpLinkText As String Implements TTUI.iTTPhoenixChild.HelpLinkText
        Get
            Return My.Resources.Localization.ManagementHelp
        End Get
    End Property

    ''' <summary>
    ''' Empty hooks for the host window; subclasses override them.
    ''' </summary>
    Public Overridable Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp

    End Sub
    Public Overridable Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain

    End Sub

    ''' <summary>
    ''' Empty in the base. CreateCourseClicked calls it after an LMS or file import, before it
    ''' selects the new course, so subclasses can reload their lists.
    ''' </summary>
    Public Overridable Sub Sync()

    End Sub

    ''' <summary>
    ''' Refreshes the repository under a progress indicator, then expands and selects the given
    ''' course and selects the session as well. A null course skips all selection, and a null
    ''' session leaves only the course selected.
    ''' </summary>
    Public Overridable Overloads Sub RefreshCourses(ByVal course As TTCourseInfo, ByVal session As TTSessionInfo, ByVal silent As Boolean)
        Dim iActionID As Integer
        Repository.RaiseStartProgress(My.Resources.Localization.RefreshingCourses, False, False, iActionID)
        ' Any exception from refreshing or selecting is caught and dropped, so control always
        ' reaches RaiseStopProgress with the same action id.
        Try
            Repository.Refresh(silent)

            If course IsNot Nothing Then
                course.IsExpanded = True
                course.IsSelected = True
                If session IsNot Nothing Then
                    session.IsSelected = True
                End If
            End If

        Catch ex As Exception
        End Try

        Repository.RaiseStopProgress(iActionID)
    End Sub

    ''' <summary>
    ''' Stores the session in the global g_oSession before checking it, so a null session also
    ''' clears the global. A null session shows the corrupted-session message for currentSessionInfo
    ''' instead of opening the reports.
    ''' </summary>
    Protected Overloads Sub ShowReports(ByVal reportSession As TTSession)
        g_oSession = reportSession
        If g_oSession Is Nothing Then
            Repository.DisplayCorruptedSessionMessage(currentSessionInfo)
        Else
            If Not IsNothing(g_frmMain) Then
                g_frmMain.ShowReportsView(g_oSession, currentSessionInfo)
            End If
        End If
        ' Set whether or not the reports view was opened.
        _rememberSession = True
    End Sub

    ''' <summary>
    ''' Follows the same pattern as ShowReports. The editor opens on currentSessionInfo.Session and
    ''' currentCourseInfo, while editedSession only decides between the editor and the
    ''' corrupted-session message.
    ''' </summary>
    Protected Sub EditSession(ByVal editedSession As TTSession)
        g_oSession = editedSession
        If g_oSession Is Nothing Then
            Repository.DisplayCorruptedSessionMessage(currentSessionInfo)
        Else
            If Not IsNothing(g_frmMain) Then
                g_frmMain.ShowSessionEditor(currentSessionInfo.Session, currentCourseInfo, False)
            End If
        End If
        _rememberSession = True
    End Sub

    ''' <summary>
    ''' Fills an extract dialog with the session, its name, the .ppt and .pptx files found directly
    ''' in its working directory, and its screenshots folder, then shows the dialog modally. The
    ''' extension match ignores case.
    ''' </summary>
    Protected Sub ExtractSession(ByVal sessionInfo As TTSessionInfo)
        Dim frmExtract As New frmExtract
        Dim session As TTSession = sessionInfo.Session

        If session Is Nothing Then
            Repository.DisplayCorruptedSessionMessage(sessionInfo)
            Exit Sub
        End If

        frmExtract.Session = session
        frmExtract.SessionName = session.Name

        For Each file In Directory.GetFiles(session.WorkingDirectory)
            If file.EndsWith(".ppt", StringComparison.CurrentCultureIgnoreCase) OrElse file.EndsWith(".pptx", StringComparison.CurrentCultureIgnoreCase) Then frmExtract.PowerPointFiles.Add(file)
        Next

        ' The folder name is appended straight onto WorkingDirectory, so the folder is only found
        ' when that path ends with a separator. An empty path is passed when the folder does not
        ' exist.
        If System.IO.Directory.Exists(session.WorkingDirectory & "Screenshots") Then
            frmExtract.ScreenShotsPath = session.WorkingDirectory & "Screenshots"
        Else
            frmExtract.ScreenShotsPath = ""
        End If

        frmExtract.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the results manager for a course. It first prompts for a reminder update when the
    ''' course's reminder window has elapsed.
    ''' </summary>
    Protected Sub ShowResultsManager(ByVal course As TTCourseInfo, ByVal session As TTSessionMetaData)
        ' Static flag that guards against re-entry: a second call arriving while the first is
        ' still inside its modal dialogs returns at once. The flag is reset on both exit paths
        ' below.
        Static btest As Boolean = False

        If btest Then Exit Sub
        btest = True

        ' Null and special courses get no results manager, and the guard must be cleared before
        ' leaving.
        If course Is Nothing OrElse course.IsSpecialCourse Then
            btest = False
            Exit Sub
        End If

        ' Maps each reminder window to a number of days. Default maps to 0 and is excluded from
        ' prompting below.
        Dim ReminderWindowToDays As New Dictionary(Of TTReminderWindow, Integer)
        ReminderWindowToDays.Add(TTReminderWindow.Default, 0)
        ReminderWindowToDays.Add(TTReminderWindow.OneDay, 1)
        ReminderWindowToDays.Add(TTReminderWindow.TwoDays, 2)
        ReminderWindowToDays.Add(TTReminderWindow.OneWeek, 7)
        ReminderWindowToDays.Add(TTReminderWindow.TwoWeeks, 14)
        ReminderWindowToDays.Add(TTReminderWindow.ThirtyDays, 30)

        Dim todayLastReminderSpan As New TimeSpan(ReminderWindowToDays(course.OpenCourse.ReminderWindow), 0, 0, 0)

        If Not Repository.UserAccount.IsOfflineLogin Then
            ' Prompts when today is on or after the last reminder plus the window. For example,
            ' OneWeek gives 7 days, so with a last reminder on day 10 the dialog shows from day 17
            ' onward. Offline logins never see it.
            If Date.Today >= course.OpenCourse.LastReminder + todayLastReminderSpan AndAlso course.OpenCourse.ReminderWindow <> TTReminderWindow.Default Then
                Dim updateReminder As New frmUpdateReminder(course.OpenCourse)
                updateReminder.ShowDialog()
            End If
        End If

        ' The V2 subclass gets the second results manager; every other form gets the first.
        If TypeOf Me Is frmCourseListViewV2 Then
            g_frmMain.ShowResultsManager2(course.OpenCourse, session, True)
        Else
            g_frmMain.ShowResultsManager(course.OpenCourse, session, True)
        End If

        ' Lets the view reload itself after the results manager returns.
        ShowingAgain()

        btest = False
    End Sub

    ''' <summary>
    ''' Asks how to remove a course and returns True only when Repository.RemoveCourse reported
    ''' success. The local removed ends True whenever the course stays, so its negation is returned.
    ''' </summary>
    Protected Function DeleteCourse(ByVal oCourse As TTCourseInfo) As Boolean
        Dim removed As Boolean = False

        ' Special and login courses are never removed; the function returns False for them without
        ' asking.
        If oCourse.IsSpecialCourse OrElse oCourse.CourseType = TTCourseInfo.TTCourseType.LoginClass Then
            removed = True
        ElseIf oCourse.SessionCount = oCourse.ManualSessionCount Then
            If TTMsgBox.ShowForm(My.Resources.Localization.PList_DeleteConfirm, MsgBoxStyle.OkCancel Or MsgBoxStyle.ApplicationModal, My.Resources.Localization.PList_Delete, Nothing, My.Resources.Localization._Delete) = DialogResult.OK Then
                removed = Not Repository.RemoveCourse(oCourse, False, True)
            Else
                removed = True
            End If
        Else
            ' DELETE passes (False, True) to RemoveCourse, REMOVE passes (False, False) and MOVE
            ' passes (True, False). Any other result, such as cancel, keeps the course.
            Select Case frmRemoveCourse.ShowTTDialog()
                Case frmRemoveCourse.ERemoveCourseAction.DELETE
                    removed = Not Repository.RemoveCourse(oCourse, False, True)
                Case frmRemoveCourse.ERemoveCourseAction.REMOVE
                    removed = Not Repository.RemoveCourse(oCourse, False, False)
                Case frmRemoveCourse.ERemoveCourseAction.MOVE
                    removed = Not Repository.RemoveCourse(oCourse, True, False)
                Case Else
                    removed = True
            End Select
        End If

        ' After a successful removal the Auto course is selected and the repository updated, so
        ' the list no longer points at the removed course.
        If Not removed Then
            oCourse = Nothing
            Repository.Auto.IsSelected = True
            Repository.Update()
        End If

        Return Not removed
    End Function

    ''' <summary>
    ''' Shows the create-participant-list chooser and runs the chosen method. Where a method
    ''' produces a list, it ends with that list selected in the repository.
    ''' </summary>
    Friend Sub CreateCourseClicked()
        Dim allowedMethods As frmCreateParticipantList.CreateParticipantListMethods

        ' Accounts at or above the NewLMS_PostGradesApi integration level may use every method;
        ' older accounts are limited to Create, LmsApi2, ImportScheme and ImportTTP.
        If Repository.UserAccount.HighestIntegrationVersion >= TurningAccountLib.eIntegrationRpcVersion.NewLMS_PostGradesApi Then
            allowedMethods = frmCreateParticipantList.CreateParticipantListMethods.All
        Else
            allowedMethods = frmCreateParticipantList.CreateParticipantListMethods.Create Or frmCreateParticipantList.CreateParticipantListMethods.LmsApi2 Or frmCreateParticipantList.CreateParticipantListMethods.ImportScheme Or frmCreateParticipantList.CreateParticipantListMethods.ImportTTP
        End If

        Select Case frmCreateParticipantList.ShowCreateParticipantListOptions(allowedMethods, g_oSettings.ImportSchemeId)

            Case frmCreateParticipantList.CreateParticipantListMethods.Create
                ' The participant editor calls HandleCourse back with its result.
                g_frmMain.ShowParticipantEditor(Nothing, AddressOf HandleCourse)

            Case frmCreateParticipantList.CreateParticipantListMethods.LmsApi2
                ' Do nothing here if they have previously chosen not to link their LMS
                ' They have to re-add their LMS through Account Manager (or properly link it if it was a mistake)
                If Repository.isOfflineLogin() Then Exit Sub

                Dim frmLMS As New TTLMS.frmLMS(TTLMS.frmLMS.LMSActionType.CreateNew2LMSParticipantList, g_oSettings)
                Call frmLMS.ShowDialog(Nothing)
                ' An empty Guid means no list was created. Otherwise Sync runs before FindCourse,
                ' and selection is skipped when the id is not found.
                If (frmLMS.LastParticipantListId <> Guid.Empty) Then
                    Call Sync()
                    Dim cinfo As TTCourseInfo = Repository.FindCourse(frmLMS.LastParticipantListId)
                    If cinfo IsNot Nothing Then
                        cinfo.IsSelected = True
                    End If
                End If

            Case frmCreateParticipantList.CreateParticipantListMethods.ImportScheme
                If frmCreateParticipantList.SelectedScheme Is Nothing Then Exit Sub
                ' The chosen scheme id is saved in settings; it is passed back to the chooser as
                ' its starting scheme on the next call.
                g_oSettings.ImportSchemeId = frmCreateParticipantList.SelectedScheme.Id

                Dim imp As New SchemeImport(frmCreateParticipantList.SelectedScheme)
                Dim plist As TTCourse = imp.ImportCourse()
                If plist Is Nothing Then Exit Sub

                ' Duplicates dropped during the import are reported to the user before the list is
                ' selected.
                If imp.RemovedDuplicates.Count > 0 Then
                    frmDuplicatesRemoved._delegateDisplay(imp.RemovedDuplicates)
                End If

                Sync()

                plist.Info.IsSelected = True
            Case frmCreateParticipantList.CreateParticipantListMethods.ImportTTP
                Dim oCourse As TTCourse

                ' A null result leaves without syncing or selecting.
                oCourse = frmCreateParticipantList.ImportParticipantListNormal
                If oCourse Is Nothing Then Exit Sub

                Sync()

                oCourse.Info.IsSelected = True

            Case frmCreateParticipantList.CreateParticipantListMethods.LmsApi1

                'check for linked lmses
                If Repository.isOfflineLogin Then Exit Sub

                ' An LMS counts as linked when either its userId or its username is non-empty; the
                ' first such entry ends the search.
                Dim linkedExist As Boolean = False
                For Each lmsInfo In Repository.UserAccount.LMSInformation
                    If Not String.IsNullOrEmpty(lmsInfo.userId) OrElse Not String.IsNullOrEmpty(lmsInfo.username) Then
                        linkedExist = True
                        Exit For
                    End If
                Next
                ' Exactly one of the two paths runs. With no linked LMS the link dialog is
                ' offered; with one, a course sync is tried. Each path refreshes the course list
                ' only when its dialog returns OK.
                If Not linkedExist Then
                    If frmLTILink.Display() = MsgBoxResult.Ok Then
                        'Update the repository because the participant list was added server side
                        Me.RefreshCourses(Nothing, Nothing, False)
                    End If
                End If
                'sync the lms if changed
                If linkedExist AndAlso frmSyncCourses.TrySyncCourses(False) = Windows.Forms.DialogResult.OK Then
                    'Update the repository because the participant list was added
                    Me.RefreshCourses(Nothing, Nothing, False)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Callback from the participant editor. For a new list, participants with blank IDs get a
    ''' fresh GUID string, then a course is created and becomes currentCourseInfo. For an existing
    ''' list, the open course's participants are updated in place.
    ''' </summary>
    Public Overridable Sub HandleCourse(ByVal NewCourse As Boolean, ByVal oPList As TTParticipantList)
        If NewCourse Then
            For Each p In oPList.Participants
                If String.IsNullOrEmpty(p.ID) Then
                    p.ID = PublicMethods.ShowGUID(System.Guid.NewGuid)
                End If
            Next
            currentCourseInfo = Repository.CreateCourse(oPList, False).Info
        Else
            currentCourseInfo.OpenCourse.UpdateParticipantList(oPList, True, True)
        End If

        ' Marks the repository changed, selects the course and updates, so the view shows the
        ' course just created or edited.
        Repository.MakeDirty()
        currentCourseInfo.IsSelected = True

        Repository.Update()
    End Sub

    ''' <summary>
    ''' Always agrees, so the host can close this view at any time.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        Return True
    End Function

    Public Sub StateChange(ByVal StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange
    End Sub

    ''' <summary>
    ''' Lets the user pick one or more session files and imports them, then clears the repository
    ''' filter and updates the list. The filter reset and the update also run when the dialog is
    ''' cancelled.
    ''' </summary>
    Public Sub ImportSessionHandler()
        ' Static, so the last folder used is remembered across calls on this form; it starts at
        ' the repository's session directory.
        Static sLastDirectory As String = ""

        If String.IsNullOrEmpty(sLastDirectory) Then
            sLastDirectory = Repository.SessionDirectory
        End If

        dlgOpenSession.InitialDirectory = sLastDirectory

        If dlgOpenSession.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim prepResult As FileIO.FileImportResult
            Dim prepResultList As New List(Of FileIO.FileImportResult)
            Dim iActionID As Integer

            sLastDirectory = Path.GetDirectoryName(dlgOpenSession.FileName)

            ' Several files go through the bulk importer with massUpdates raised; a single file
            ' gets its own progress indicator and summary.
            If dlgOpenSession.FileNames.Length > 1 Then
                Dim fileList As New List(Of String)
                For file As Integer = 0 To dlgOpenSession.FileNames.Length - 1
                    fileList.Add(dlgOpenSession.FileNames(file))
                Next
                massUpdates = True
                FileIO.ImportFiles(fileList, True)
                massUpdates = False
            Else
                Dim myProgressForm = frmProgress.GetForm
                iActionID = myProgressForm.StartProgress(My.Resources.Localization.ImportingSessions, True, False, False)
                prepResult = FileIO.ImportSession(dlgOpenSession.FileName)
                prepResultList.Add(prepResult)

                ' Ignore and Abort hide the progress window at once. The summary is shown for
                ' every result except Abort.
                If prepResult.ImportAction = frmSessionImport.ImportOptions.Ignore OrElse prepResult.ImportAction = frmSessionImport.ImportOptions.Abort Then
                    Call frmProgress.HideProgress()
                End If
                myProgressForm.StopProgress(iActionID)

                If Not prepResult.ImportAction = frmSessionImport.ImportOptions.Abort Then
                    FileIO.DisplaySummary(prepResultList)
                End If
            End If
        End If

        Repository.Filter("")
        Repository.Update()
    End Sub

    ''' <summary>
    ''' Shows the reminder options and, on OK, sends reminders for currentCourseInfo using the three
    ''' checkbox choices. Failures are logged and shown rather than thrown, and the dialog is closed
    ''' in every case.
    ''' </summary>
    Protected Sub SendEmailReminders()
        Dim frmSendReminder As New frmSendEmailReminders
        If frmSendReminder.ShowDialog() = DialogResult.OK Then
            Try
                RosterServer.Instance.SendEmailReminders(currentCourseInfo.CourseID.ToString, frmSendReminder.chkClickerId.Checked, frmSendReminder.chkSubscription.Checked, frmSendReminder.chkCreateAccount.Checked)
            Catch ex As Exception
                TTLog.LogMessage(TTLog.LogEventType.Errors, ex.Message, ex.StackTrace)
                TTExceptionForm.DisplayError(ex, My.Resources.Localization.UnknownError_Email, Nothing)
            End Try
        End If
        frmSendReminder.Close()
    End Sub

    ''' <summary>
    ''' Deletes the selected sessions after asking how. Yes removes them from their courses and
    ''' recycles their repository files; No only removes them from their courses; Cancel leaves
    ''' everything untouched and skips the final update.
    ''' </summary>
    Protected Sub DeleteSessions()
        Dim oRepositoryFile As TTRepositoryFile
        Dim iActionID As Integer
        Dim removeSessionForm As New frmRemoveSession

        Select Case removeSessionForm.ShowDialog(Me)
            Case Windows.Forms.DialogResult.Cancel
                Exit Sub
            Case Windows.Forms.DialogResult.Yes
                Repository.RaiseStartProgress(My.Resources.Localization.DeletingSessions, False, False, iActionID)

                ' Works on a copy of AllSelected, taking and dropping the first item on each pass,
                ' so whatever RemoveSession does to the selected set cannot disturb the loop.
                Dim selectedSessions As New List(Of TTSessionInfo)(TTSessionInfo.AllSelected)
                Do Until selectedSessions.Count = 0
                    Dim sessionInfo As TTSessionInfo
                    sessionInfo = selectedSessions(0)
                    oRepositoryFile = Repository.FindRepositoryFileByGUID(sessionInfo.RepositoryID)
                    sessionInfo.Course.RemoveSession(sessionInfo)
                    ' A session whose repository file is not found is still removed from its
                    ' course.
                    If oRepositoryFile IsNot Nothing Then oRepositoryFile.RecycleFile()
                    selectedSessions.RemoveAt(0)
                Loop

                Repository.RaiseStopProgress(iActionID)
            Case Windows.Forms.DialogResult.No
                Repository.RaiseStartProgress(My.Resources.Localization.DeletingSessions, False, False, iActionID)

                Dim selectedSessions As New List(Of TTSessionInfo)(TTSessionInfo.AllSelected)
                Do Until selectedSessions.Count = 0
                    Dim sessionInfo As TTSessionInfo
                    sessionInfo = selectedSessions(0)
                    sessionInfo.Course.RemoveSession(sessionInfo)
                    selectedSessions.RemoveAt(0)
                Loop

                Repository.RaiseStopProgress(iActionID)
        End Select
        ' Runs for Yes, for No and for any other result except Cancel.
        Repository.Update()
        Repository.MakeDirty()
    End Sub
    ''' <summary>
    ''' Encodes an image as base64 in the given format; DisplayParticipantList uses it to inline
    ''' icons as CSS data URIs.
    ''' </summary>
    Private Function ImageToBase64(image As Image, format As System.Drawing.Imaging.ImageFormat) As String
        Using ms = New MemoryStream()
            image.Save(ms, format)
            Return Convert.ToBase64String(ms.ToArray())
        End Using

    End Function

    ''' <summary>
    ''' Rebuilds the grid columns and rows from the course's master list and recounts the unlicensed
    ''' participants.
    ''' </summary>
    Protected Sub DisplayParticipantListV2(oCourse As TTCourse, grdRoster As DataGridView)
        unlicensedCount = 0

        grdRoster.Columns.Clear()
        grdRoster.Rows.Clear()
        ' Header height scales with the vertical factor; for example, 23 at 1.25 gives 28.75,
        ' which is stored as 29.
        rosterGrid.ColumnHeadersHeight = 23 * scaleFactor.Height

        'construct an ordered list of parameters we want to show based on the course info
        Dim selectedHeaders As New List(Of TTParticipantHeader)

        Dim headerDeviceId As TTParticipantHeader = Nothing
        Dim headerFirstName As TTParticipantHeader = Nothing
        Dim headerLastName As TTParticipantHeader = Nothing
        Dim headerLicenseActive As TTParticipantHeader = Nothing
        Dim headerLicenseExpiration As TTParticipantHeader = Nothing

        ' The five named headers are pulled out whether or not they are hidden. Every other header
        ' is kept only when visible, in master-list order.
        For headerIndex As Integer = 0 To oCourse.MasterList.HeaderCount - 1
            Select Case oCourse.MasterList.Headers(headerIndex).Name
                Case "deviceid" : headerDeviceId = oCourse.MasterList.Headers(headerIndex)
                Case "activelicense" : headerLicenseActive = oCourse.MasterList.Headers(headerIndex)
                Case "licenseexpiration" : headerLicenseExpiration = oCourse.MasterList.Headers(headerIndex)
                Case "firstname" : headerFirstName = oCourse.MasterList.Headers(headerIndex)
                Case "lastname" : headerLastName = oCourse.MasterList.Headers(headerIndex)
                Case Else
                    If Not oCourse.MasterList.Headers(headerIndex).IsHidden Then selectedHeaders.Add(oCourse.MasterList.Headers(headerIndex))
            End Select
        Next

        ' Each Insert goes to the front, so the final order is lastname, firstname, activelicense,
        ' licenseexpiration, deviceid, then the remaining visible headers. A missing header simply
        ' leaves no slot.
        If headerDeviceId IsNot Nothing Then selectedHeaders.Insert(0, headerDeviceId)
        If headerLicenseExpiration IsNot Nothing Then selectedHeaders.Insert(0, headerLicenseExpiration)
        If headerLicenseActive IsNot Nothing Then selectedHeaders.Insert(0, headerLicenseActive)
        If headerFirstName IsNot Nothing Then selectedHeaders.Insert(0, headerFirstName)
        If headerLastName IsNot Nothing Then selectedHeaders.Insert(0, headerLastName)

        Dim accountCreated As Boolean = False
        For headerIndex As Integer = 0 To selectedHeaders.Count - 1
            ' activelicense yields two image columns, imgSubscription and imgAccount, so the grid
            ' has one more column than selectedHeaders.
            If selectedHeaders(headerIndex).Name = "activelicense" Then
                'Add image column
                Dim column = New DataGridViewImageColumn()
                grdRoster.Columns.Add(column)
                column.HeaderText = My.Resources.Localization.Subscription
                column.Name = "imgSubscription"
                column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.Width = DEFAULT_ROSTER_COLUMN_WIDTH

                ' Imported courses that support PostGradesApi show whether the account is linked;
                ' all other courses show whether it was created. accountCreated records which case
                ' applies, so the row cells use the matching test.
                If oCourse.Info.CourseType = TTCourseInfo.TTCourseType.Import AndAlso oCourse.IsActionSupported(TTCourse.Actions.PostGradesApi) Then
                    column = New DataGridViewImageColumn()
                    grdRoster.Columns.Add(column)
                    column.HeaderText = My.Resources.Localization.AccountLinked
                    column.Name = "imgAccount"
                    column.SortMode = DataGridViewColumnSortMode.Programmatic
                    column.Width = DEFAULT_ROSTER_COLUMN_WIDTH
                Else
                    accountCreated = True
                    column = New DataGridViewImageColumn()
                    grdRoster.Columns.Add(column)
                    column.HeaderText = My.Resources.Localization.AccountCreated
                    column.Name = "imgAccount"
                    column.SortMode = DataGridViewColumnSortMode.Programmatic
                    column.Width = DEFAULT_ROSTER_COLUMN_WIDTH
                End If
            Else
                Dim column = New DataGridViewTextBoxColumn()
                grdRoster.Columns.Add(column)
                column.HeaderText = selectedHeaders(headerIndex).DisplayName
                column.Name = "col" & selectedHeaders(headerIndex).Name
                ' Only the expiration column is sorted by the click handler; the other text
                ' columns keep the grid's automatic sorting.
                If selectedHeaders(headerIndex).Name = "licenseexpiration" Then column.SortMode = DataGridViewColumnSortMode.Programmatic
                column.Width = DEFAULT_ROSTER_COLUMN_WIDTH
            End If
        Next

        ' One style object is shared by every unlicensed row; its color is set after the loop,
        ' once the count is known.
        Dim rowUnlicensed As New DataGridViewCellStyle()
        Dim img As Image = TurningIcon.getIcon(TurningIcon.TurningIconEnum.yes_small, scaleFactor.Width)
        Dim noImg As Image = TurningIcon.getIcon(TurningIcon.TurningIconEnum.no_not_ok_small, scaleFactor.Width)

        For Each oStudent As TTParticipant In oCourse.MasterList.Participants
            Dim oRow As New DataGridViewRow()
            ' Rows are at least 1.2 times the icon height; for example, a 16-pixel icon gives 19.
            oRow.MinimumHeight = img.Height * 1.2

            ' Participants are counted as unlicensed only when the course has an activelicense
            ' header.
            If Not oStudent.IsLicensed AndAlso headerLicenseActive IsNot Nothing Then
                unlicensedCount += 1
                oRow.DefaultCellStyle = rowUnlicensed
            End If

            ' Offset between header index and cell index: 0 before the activelicense pair and 1
            ' after it. With lastname, firstname, activelicense and deviceid, cells 0 and 1 hold
            ' the names, cells 2 and 3 the two images, and deviceid at header index 3 lands in
            ' cell 4.
            Dim iSkipCount As Integer = 0
            For headerIndex As Integer = 0 To selectedHeaders.Count - 1
                If selectedHeaders(headerIndex).Name = "activelicense" Then
                    oRow.Cells.Add(New DataGridViewImageCell)
                    oRow.Cells(headerIndex + iSkipCount).Value = IIf(oStudent.IsLicensed, img, noImg)
                    ' The Boolean behind each image is kept in Tag, which ImageComparer sorts on.
                    oRow.Cells(headerIndex + iSkipCount).Tag = oStudent.IsLicensed
                    iSkipCount = 1
                    oRow.Cells.Add(New DataGridViewImageCell)
                    If accountCreated Then
                        oRow.Cells(headerIndex + iSkipCount).Value = IIf(Not String.IsNullOrEmpty(oStudent.TurningId), img, noImg)
                        oRow.Cells(headerIndex + iSkipCount).Tag = Not String.IsNullOrEmpty(oStudent.TurningId)
                    Else
                        ' The linked test requires both TurningId and LmsId to be non-empty.
                        oRow.Cells(headerIndex + iSkipCount).Value = IIf(Not String.IsNullOrEmpty(oStudent.TurningId) AndAlso Not String.IsNullOrEmpty(oStudent.LmsId), img, noImg)
                        oRow.Cells(headerIndex + iSkipCount).Tag = Not String.IsNullOrEmpty(oStudent.TurningId) AndAlso Not String.IsNullOrEmpty(oStudent.LmsId)
                    End If
                Else
                    oRow.Cells.Add(New DataGridViewTextBoxCell)
                    oRow.Cells(headerIndex + iSkipCount).Value = oStudent.Header(selectedHeaders(headerIndex).Name)
                End If
            Next
            grdRoster.Rows.Add(oRow)
        Next

        ' Unlicensed rows are tinted only when their count exceeds the account's seat count;
        ' otherwise the shared style keeps its defaults.
        If unlicensedCount > Repository.UserAccount.SeatCount Then
            rowUnlicensed.BackColor = Branding.AlertAlertBackground
        End If
    End Sub

    ''' <summary>
    ''' Builds the roster as an HTML table with an inline stylesheet and loads it into the browser
    ''' control. This variant has no expiration column, and it also recounts the unlicensed
    ''' participants.
    ''' </summary>
    Protected Sub DisplayParticipantList(ByVal oCourse As TTCourse, ByVal browser As TTUI.TTBrowser)
        unlicensedCount = 0

        Dim rosterHTML As New Text.StringBuilder
        rosterHTML.AppendLine("<table>")
        rosterHTML.AppendLine("<tr>")

        'construct an ordered list of parameters we want to show based on the course info
        Dim selectedHeaders As New List(Of TTParticipantHeader)

        Dim headerDeviceId As TTParticipantHeader = Nothing
        Dim headerFirstName As TTParticipantHeader = Nothing
        Dim headerLastName As TTParticipantHeader = Nothing
        Dim headerLicenseActive As TTParticipantHeader = Nothing

        For headerIndex As Integer = 0 To oCourse.MasterList.HeaderCount - 1
            Select Case oCourse.MasterList.Headers(headerIndex).Name
                Case "deviceid" : headerDeviceId = oCourse.MasterList.Headers(headerIndex)
                Case "activelicense" : headerLicenseActive = oCourse.MasterList.Headers(headerIndex)
                Case "firstname" : headerFirstName = oCourse.MasterList.Headers(headerIndex)
                Case "lastname" : headerLastName = oCourse.MasterList.Headers(headerIndex)
                Case Else
                    If Not oCourse.MasterList.Headers(headerIndex).IsHidden Then selectedHeaders.Add(oCourse.MasterList.Headers(headerIndex))
            End Select
        Next

        ' Front insertion gives lastname, firstname, activelicense, deviceid, then the other
        ' visible headers.
        If headerDeviceId IsNot Nothing Then selectedHeaders.Insert(0, headerDeviceId)
        If headerLicenseActive IsNot Nothing Then selectedHeaders.Insert(0, headerLicenseActive)
        If headerFirstName IsNot Nothing Then selectedHeaders.Insert(0, headerFirstName)
        If headerLastName IsNot Nothing Then selectedHeaders.Insert(0, headerLastName)

        rosterHTML.AppendLine("<tr>")

        Dim accountCreated As Boolean = False
        For headerIndex As Integer = 0 To selectedHeaders.Count - 1
            If selectedHeaders(headerIndex).Name = "activelicense" Then
                'If display active license column being displayed
                rosterHTML.AppendLine("<th>" & My.Resources.Localization.Subscription & "</th>")
                ' Unlike the grid, every imported course shows the linked column here, and its
                ' cells test LmsId alone; other courses test TurningId.
                If oCourse.Info.CourseType = TTCourseInfo.TTCourseType.Import Then
                    rosterHTML.AppendLine("<th>" & My.Resources.Localization.AccountLinked & "</th>")
                Else
                    accountCreated = True
                    rosterHTML.AppendLine("<th>" & My.Resources.Localization.AccountCreated & "</th>")
                End If
            Else
                rosterHTML.AppendLine("<th>" & selectedHeaders(headerIndex).DisplayName & "</th>")
            End If
        Next

        rosterHTML.AppendLine("</tr>")

        For Each oStudent As TTParticipant In oCourse.MasterList.Participants
            ' Unlicensed rows get the 'unlicensed' class, which is given a color only when the
            ' count exceeds the seat count.
            If Not oStudent.IsLicensed AndAlso headerLicenseActive IsNot Nothing Then
                unlicensedCount += 1
                rosterHTML.AppendLine("<tr class='unlicensed'>")
            Else
                rosterHTML.AppendLine("<tr>")
            End If

            For headerIndex As Integer = 0 To selectedHeaders.Count - 1
                If selectedHeaders(headerIndex).Name = "activelicense" Then
                    ' Image cells are left empty; the good and bad classes draw the icon as a
                    ' centred background.
                    rosterHTML.AppendLine("<td class='" & IIf(oStudent.IsLicensed, "good", "bad") & "'/>")
                    If accountCreated Then
                        rosterHTML.AppendLine("<td class='" & IIf(String.IsNullOrEmpty(oStudent.TurningId), "bad", "good") & "'/>")
                    Else
                        rosterHTML.AppendLine("<td class='" & IIf(String.IsNullOrEmpty(oStudent.LmsId), "bad", "good") & "'/>")
                    End If
                Else
                    ' Participant values are HTML-encoded before they go into the table.
                    rosterHTML.AppendLine("<td>" & HTMLEncode(oStudent.Header(selectedHeaders(headerIndex).Name)) & "</td>")
                End If
            Next
            rosterHTML.AppendLine("</tr>")
        Next
        rosterHTML.AppendLine("</table>")

        Dim htmlBuilder As New System.Text.StringBuilder
        htmlBuilder.AppendLine("<html style='border:none; margin: 0px; padding: 0px'>")
        htmlBuilder.AppendLine("<head><style type='text/css'>")
        htmlBuilder.AppendLine("body {")
        ' The V2 form uses a white page; the other forms use light grey.
        If TypeOf Me Is frmCourseListViewV2 Then
            htmlBuilder.AppendLine("background-color: rgb(255, 255, 255);")
        Else
            htmlBuilder.AppendLine("background-color: rgb(228, 228, 228);")
        End If
        htmlBuilder.AppendLine("border: 0px;")
        htmlBuilder.AppendLine("}")
        htmlBuilder.AppendLine("table {")
        htmlBuilder.AppendLine("background-color: rgb(255, 255, 255);")
        htmlBuilder.AppendLine("font-family: Segoe UI;")
        htmlBuilder.AppendLine("font-size: 11px;")
        htmlBuilder.AppendLine("border-collapse: collapse;")
        htmlBuilder.AppendLine("border-spacing: 0px;")
        htmlBuilder.AppendLine("margin-top: 0px;")
        htmlBuilder.AppendLine("width: 100%;")
        htmlBuilder.AppendLine("}")
        htmlBuilder.AppendLine("th {")
        htmlBuilder.AppendLine("font-weight: normal;")
        htmlBuilder.AppendLine("background-color: rgb(243, 244, 246);")
        htmlBuilder.AppendLine("border: 1px rgb(170, 170, 170) solid;")
        htmlBuilder.AppendLine("padding-left: 4px;")
        htmlBuilder.AppendLine("padding-right: 30px;")
        htmlBuilder.AppendLine("padding-top: 2px;")
        htmlBuilder.AppendLine("padding-bottom: 2px;")
        htmlBuilder.AppendLine("text-align: left;")
        htmlBuilder.AppendLine("vertical-align: middle;")
        htmlBuilder.AppendLine("white-space: nowrap;")
        htmlBuilder.AppendLine("}")
        htmlBuilder.AppendLine("td {")
        htmlBuilder.AppendLine("border: 1px rgb(170, 170, 170) solid;")
        htmlBuilder.AppendLine("padding-left: 4px;")
        htmlBuilder.AppendLine("padding-right: 30px;")
        htmlBuilder.AppendLine("padding-top: 3px;")
        htmlBuilder.AppendLine("padding-bottom: 3px;")
        htmlBuilder.AppendLine("vertical-align: middle;")
        htmlBuilder.AppendLine("white-space: nowrap;")
        htmlBuilder.AppendLine("}")
        If unlicensedCount > Repository.UserAccount.SeatCount Then
            htmlBuilder.AppendLine(".unlicensed {")
            ' Masking with &HFFFFFF drops the alpha byte, and the value is written in lowercase
            ' hex; for example, ARGB FFFFE0E0 becomes ffe0e0.
            htmlBuilder.AppendLine("background-color: #" & (Branding.AlertAlertBackground.ToArgb() And &HFFFFFF).ToString("x2") & ";")
            htmlBuilder.AppendLine("}")
        End If

        htmlBuilder.AppendLine(".good {")
        ' Icons are fetched at scale 1 and embedded as base64 PNG data URIs, so the page needs no
        ' image files on disk.
        htmlBuilder.Append("background-image: url(data:image/png;base64," & ImageToBase64(TurningIcon.getIcon(TurningIcon.TurningIconEnum.yes_small, 1), ImageFormat.Png))
        htmlBuilder.AppendLine(");")
        htmlBuilder.AppendLine("background-repeat: no-repeat;")
        htmlBuilder.AppendLine("background-size: contain;")
        htmlBuilder.AppendLine("background-position: center;")
        htmlBuilder.AppendLine("}")

        htmlBuilder.AppendLine(".bad {")
        htmlBuilder.Append("background-image: url(data:image/png;base64," & ImageToBase64(TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.no_not_ok_small, 1), ImageFormat.Png))
        htmlBuilder.AppendLine(");")
        htmlBuilder.AppendLine("background-repeat: no-repeat;")
        htmlBuilder.AppendLine("background-size: 8px 8px;")
        htmlBuilder.AppendLine("background-position: center;")
        htmlBuilder.AppendLine("}")
        htmlBuilder.AppendLine("</style></head>")
        ' The onload script cancels text selection and dragging inside the page.
        htmlBuilder.AppendLine("<body scroll='no' onload='document.body.onselectstart=function(){return false;}; document.body.ondragstart=function(){return false};'>")
        htmlBuilder.AppendLine("<div style='width:100%; height: 100%; overflow: auto;'>")
        htmlBuilder.AppendLine(rosterHTML.ToString)
        htmlBuilder.AppendLine("</body>")
        htmlBuilder.AppendLine("</html>")
        ' Assigning DocumentText replaces the whole page each time the roster is shown.
        browser.DocumentText = htmlBuilder.ToString
        browser.Visible = True
    End Sub

    ''' <summary>
    ''' Sorts grid rows by a date string in one column, written as an abbreviated month name, a day
    ''' and a four-digit year in the invariant culture.
    ''' </summary>
    Public Class StringDateComparer
        Implements IComparer


        ' Specifies the column to be sorted
        Private sortOrderModifier As Integer = 1
        Private index As Integer = 0

        ''' <summary>
        ''' Descending reverses the comparisons; any other order, including None, keeps ascending.
        ''' </summary>
        Public Sub New(sortOrder As SortOrder, columnIndex As Integer)

            ' Determine whether the sort order is descending.
            If sortOrder = SortOrder.Descending Then
                sortOrderModifier = -1
            ElseIf sortOrder = SortOrder.Ascending Then
                sortOrderModifier = 1
            End If
            index = columnIndex

        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare

            Dim DataGridViewRow1 As DataGridViewRow = CType(x, DataGridViewRow)
            Dim DataGridViewRow2 As DataGridViewRow = CType(y, DataGridViewRow)

            Dim date1, date2 As DateTime

            ' Parse the two objects passed as a parameter
            Dim strDate As String = DataGridViewRow1.Cells(index).Value
            ' A blank cell becomes the default DateTime, the earliest value, so blanks sort first
            ' when ascending and last when descending.
            If String.IsNullOrEmpty(strDate) Then
                date1 = New DateTime
            Else
                ' A non-blank value in any other format makes ParseExact throw.
                date1 = DateTime.ParseExact(strDate, "MMM d, yyyy", System.Globalization.CultureInfo.InvariantCulture)
            End If

            strDate = DataGridViewRow2.Cells(index).Value
            If String.IsNullOrEmpty(strDate) Then
                date2 = New DateTime
            Else
                date2 = DateTime.ParseExact(strDate, "MMM d, yyyy", System.Globalization.CultureInfo.InvariantCulture)
            End If


            Return date1.CompareTo(date2) * sortOrderModifier

        End Function 'Compare

    End Class
    ''' <summary>
    ''' Sorts grid rows by the Boolean stored in a cell's Tag. False comes before True when
    ''' ascending, so participants without a license or an account come first.
    ''' </summary>
    Public Class ImageComparer
        Implements IComparer

        ' Specifies the column to be sorted 
        Private sortOrderModifier As Integer = 1
        Private index As Integer = 0

        Public Sub New(sortOrder As SortOrder, columnIndex As Integer)

            ' Determine whether the sort order is descending.
            If sortOrder = SortOrder.Descending Then
                sortOrderModifier = -1
            ElseIf sortOrder = SortOrder.Ascending Then
                sortOrderModifier = 1
            End If
            index = columnIndex

        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare

            'the images will be in the tags
            Dim DataGridViewRow1 As DataGridViewRow = CType(x, DataGridViewRow)
            Dim DataGridViewRow2 As DataGridViewRow = CType(y, DataGridViewRow)

            ' Converting the Tag to Boolean needs every cell in the column to carry one, as
            ' DisplayParticipantListV2 sets.
            Dim image1 As Boolean = DataGridViewRow1.Cells(index).Tag
            Dim image2 As Boolean = DataGridViewRow2.Cells(index).Tag


            Return image1.CompareTo(image2) * sortOrderModifier

        End Function 'Compare

    End Class
    ''' <summary>
    ''' Sorts the programmatically sorted columns. A click toggles direction: None or Descending
    ''' becomes Ascending, and Ascending becomes Descending. Clicking an image column clears the
    ''' glyph on both image columns before marking the clicked one. Clicking any other column clears
    ''' the image glyphs, and the expiration glyph is cleared unless that column was the one
    ''' clicked.
    ''' </summary>
    Private Sub rosterGrid_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles rosterGrid.ColumnHeaderMouseClick
        If rosterGrid.Columns(e.ColumnIndex).Name.StartsWith("img") Then
            Dim newColumnDirection = rosterGrid.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection
            If newColumnDirection = SortOrder.None OrElse newColumnDirection = SortOrder.Descending Then
                newColumnDirection = SortOrder.Ascending
            Else
                newColumnDirection = SortOrder.Descending
            End If


            ' Both image columns exist whenever either does, since DisplayParticipantListV2 always
            ' adds them together.
            rosterGrid.Columns("imgSubscription").HeaderCell.SortGlyphDirection = SortOrder.None
            rosterGrid.Columns("imgAccount").HeaderCell.SortGlyphDirection = SortOrder.None
            rosterGrid.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = newColumnDirection
            rosterGrid.Sort(New ImageComparer(newColumnDirection, e.ColumnIndex))
        Else
            If rosterGrid.Columns("imgAccount") IsNot Nothing Then
                rosterGrid.Columns("imgSubscription").HeaderCell.SortGlyphDirection = SortOrder.None
                rosterGrid.Columns("imgAccount").HeaderCell.SortGlyphDirection = SortOrder.None
            End If

        End If

        If rosterGrid.Columns(e.ColumnIndex).Name = "collicenseexpiration" Then
            Dim newColumnDirection = rosterGrid.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection
            If newColumnDirection = SortOrder.None OrElse newColumnDirection = SortOrder.Descending Then
                newColumnDirection = SortOrder.Ascending
            Else
                newColumnDirection = SortOrder.Descending
            End If


            rosterGrid.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = newColumnDirection
            rosterGrid.Sort(New StringDateComparer(newColumnDirection, e.ColumnIndex))
        Else
            If rosterGrid.Columns("collicenseexpiration") IsNot Nothing Then
                rosterGrid.Columns("collicenseexpiration").HeaderCell.SortGlyphDirection = SortOrder.None
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection on every change keeps the roster display-only, with no highlighted
    ''' row.
    ''' </summary>
    Private Sub rosterGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rosterGrid.SelectionChanged
        rosterGrid.ClearSelection()
    End Sub
End Class
End Namespace
