' Hosts the main window: a tab control with polling, content and data-manager pages, each showing
' one embedded child form at a time. The Show* methods create or reuse a child form and pass it to
' ShowFormOnTab. Its PreShowFormOnTab step asks the tab's current form to close and can push it
' onto that tab's back stack; its PostShowFormOnTab step records and embeds the new form. A
' child's CloseMe event pops the stack to bring back the previous form, and IsTabContentOpen reads
' the same stacks to block tab switches while an editor is open. The constructor must fill both
' per-tab maps before any form is shown.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports Lorvonia.Repository
Imports Lorvonia.TTNamedPipe
Imports Turning.TTSessionLibrary
Imports TTParticipantEditor
Imports System.Runtime.InteropServices
Imports TTUI
Imports System.Environment
Imports TTRegisterAddIn
Imports TurningControls
Imports TTUserControls

Namespace TurningPoint
Public Class frmMain

#Region "Global Variables"

    ''' <summary>
    ''' Copied from Common once, when the form is built, and later passed to each new standards
    ''' form. A change to Common.pubMode after construction does not reach this field.
    ''' </summary>
    Public pubMode As Boolean = Common.pubMode

    ''' <summary>
    ''' Holds the most recent narratives form so that ResetEditor and ResetUI can restyle it. Each
    ''' call to ShowNarrativesView replaces it.
    ''' </summary>
    Private _narrativeEditor As frmNarratives

    Private _pnlTransition As Panel

    ''' <summary>
    ''' A reference to the current iTTPhoenixChild form
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _currentChildForm As iTTPhoenixChild

    ''' <summary>
    ''' A reference to a dictionary of iTTPhoenixChild forms. 
    ''' Each key corresponds to a Tab Control (Polling, Content, Manager).
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _currentChildFormMap As Dictionary(Of String, iTTPhoenixChild) = New Dictionary(Of String, iTTPhoenixChild)()

    ''' <summary>
    ''' A reference to a dictionary of stacks of previously shown iTTPhoenixChild forms. 
    ''' Each key corresponds to a Tab Control (Polling, Content, Manager).
    ''' </summary>
    ''' <remarks></remarks>
    Private _previousChildFormMap As Dictionary(Of String, Stack(Of iTTPhoenixChild)) = New Dictionary(Of String, Stack(Of iTTPhoenixChild))()

    ''' <summary>
    ''' A Timer used to check for disk removal.
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _usbTimer As New Timer()

#End Region

#Region "Initialization"

    ''' <summary>
    ''' Creates the main application window.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Trace entries at the start and end of the constructor bracket the whole start-up
        ' sequence in the log.
        TTLog.LogTrace(TTLog.LogEventType.Trace, "Started", Nothing)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' The global is set right after the designer controls exist and before Common.Initialize.
        ' Code that runs during initialization can therefore already reach this window through
        ' g_frmMain.
        g_frmMain = Me

        'Make sure we know if we are in server mode so we don't popup stuff
        For Each sArg As String In Environment.GetCommandLineArgs
            ' The comparison is exact and case-sensitive, so only an argument spelled exactly
            ' "servermode" turns server mode on.
            If sArg = "servermode" Then
                g_bServerMode = True
                ' In server mode, the launch path returned by RegisterAddIn is stored in the
                ' settings.
                g_oSettings.LastPowerPointLaunchPath = RegisterAddIn.FindPowerPointProcessPath()
            End If
        Next

        'Any initialization is done here.
        Common.Initialize()

        ' assign file extensions as defined in the settings file
        Common.AssociateFileExtensions()

        ' Every tab page gets an entry in both maps before any Show* call runs. Later lookups by
        ' tab.Name for a page missing from these maps would throw KeyNotFoundException. A value of
        ' Nothing means that no form has been shown on that tab yet.
        For Each tabPage As TabPage In tcMain.TabPages
            _currentChildFormMap.Add(tabPage.Name, Nothing)
            _previousChildFormMap.Add(tabPage.Name, New Stack(Of iTTPhoenixChild)())
        Next tabPage


        ' Assigns one icon per tab by position, so the number and order of images must match the
        ' tab pages.
        InitializeTabControlImages()
        ' The add-in load behavior is switched off while this window runs. frmMain_FormClosing
        ' sets it again according to the AddInAlwaysLoaded setting.
        RegisterAddIn.DisableLoadBehavior()

        ' Trim removes the joining space when one of the two names is empty. For example, a first
        ' name "Ann" with an empty last name gives "Ann".
        lblUser.Text = Trim(Repository.UserAccount.FirstName & " " & Repository.UserAccount.LastName)
        pnlUserInfo.AccessibleDescription = "Name " & lblUser.Text
        ' An author-only account loses the manager tab and the user panel. A receiver license
        ' hides only the user panel. Only the remaining accounts subscribe to update counts and
        ' compute the first total, which drives the badge in UpdateCountChangedHandler.
        If Repository.UserAccount.AuthorOnly Then
            pnlManagerTab.Visible = False
            pnlUserInfo.Visible = False
        ElseIf Repository.UserAccount.IsReceiverLicense Then
            pnlUserInfo.Visible = False
        Else
            AddHandler TTCourseInfo.UpdateCountChanged, AddressOf UpdateCountChangedHandler
            TTCourseInfo.CountTotalUpdateCount()
        End If

        ' The version label is filled from the product version through a localized format string.
        lblVersion.Text = Common.DisplayString(My.Resources.Localization.LoginVersion, Me.ProductVersion)

        TTLog.LogTrace(TTLog.LogEventType.Trace, "Ended", Nothing)

    End Sub

    ''' <summary>
    ''' Exposes the selected tab's child as a Form. With Option Strict Off the interface value is
    ''' converted implicitly, which would throw if the implementing object were not a Form.
    ''' </summary>
    Friend ReadOnly Property CurrentChild As Form
        Get
            Return _currentChildForm
        End Get
    End Property

    ''' <summary>
    ''' After the base class rescales for DPI, the version label is pinned to the exact height and
    ''' top of picAbout so that the two stay aligned. picAbout_Move repeats this alignment when the
    ''' picture moves.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        lblVersion.MinimumSize = New Size(0, picAbout.Height)
        lblVersion.MaximumSize = lblVersion.MinimumSize
        lblVersion.Top = picAbout.Top
    End Sub

    ''' <summary>
    ''' Handles the Form Load event.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Trace entries at the start and end of Load bracket the start-up steps in the log.
        TTLog.LogTrace(TTLog.LogEventType.Trace, "Started", Nothing)

        ' The polling tab header gets focus by default. Only the update path below switches focus
        ' to the manager header.
        Dim SelectedTab As UserControl = pnlPollingTab  'default our focus is the polling tab

        Dim sArgs() As String = Environment.GetCommandLineArgs()

        ' The pipe server is global and can outlive an earlier instance of this form. On a reload
        ' it is pointed at the new form; otherwise it is created with the "TPPipe_" prefix.
        If Not IsNothing(g_oPipeServer) Then
            'It is possible this is not the first time the form is loaded.
            'If this is not the first load, the pipe server is given
            'the new SyncObject. Otherwise g_oPipeServer may reference the old
            'SyncObject which could be Nothing.
            g_oPipeServer.UpdateSyncObject(g_frmMain)
        Else
            g_oPipeServer = New TTPipeServer(g_frmMain, "TPPipe_")
        End If

        ' Each of the three Show* calls below fills a different tab: the course view goes to the
        ' data tab, the question list to the content tab, and the polling manager to the polling
        ' tab. The last call then makes the polling tab the selected one.
        ShowSeatCount()
        ShowCourseView()
        ShowQuestionListView()
        ShowPollingManager()
        ShowPollingManagerTab() 'start us off on the polling tab

        If Not g_bServerMode Then
            'Checks for recoveries
            Recovery.CheckForRecoveryData()

            ' When pending updates produce a session, the data tab is shown with that session's
            ' course refreshed, and focus later moves to the manager header. Otherwise the polling
            ' manager is shown again. Because it is already the current form on its tab,
            ' PreShowFormOnTab only calls Show on it and returns False.
            Dim UpdatedSession As TTSessionInfo = Repository.ProcessUpdates()
            If IsNothing(UpdatedSession) Then
                ShowPollingManager()
            Else
                'make sure we refresh to be nice
                ShowDataManagerTab(UpdatedSession)
                SelectedTab = pnlManagerTab
            End If

            'Load the file if it exists on the command line. This will be the second argument. The first is the name of the program.
            If sArgs.Length = 2 Then
                ' A length of 2 means exactly one argument after the program path. Any other
                ' argument count opens no file.
                OpenFileHandler(sArgs(1), False)
            End If

            ' The silent update check runs only when auto-update is on, the next-check time has
            ' passed, and the build is not a beta.
            If g_oSettings.AutoUpdate AndAlso g_oSettings.NextVersionCheck < Now AndAlso Not TTConfig.isBeta Then
                frmUpdates.ShowSilentUpdate()
            End If

            ' Beta builds swap the logo image and add a tooltip that shows the beta expiration in
            ' local time.
            If TTConfig.isBeta Then
                picAbout.Image = My.Resources.Resources.tpc_beta_176w
                tipMainToolTip.SetToolTip(picAbout, Common.DisplayString(My.Resources.Localization.BetaToolTip, TTConfig.BetaExpiration.Value.ToLocalTime.ToString(My.Resources.Localization.BetaToolTipDateFormat)))
            End If

        ElseIf _LaunchPowerPointShowbar Then
            ' In server mode, nothing from the branch above runs: no recovery check, no pending
            ' updates, no file argument and no update check. Only the showbar launch can happen,
            ' and only when _LaunchPowerPointShowbar is set.
            Common.LaunchPPTShowbar()
        End If

        'Instantiate the shared keystroke manager.
        TTKeystrokes.SyncObject = Me
        ' SyncObject is assigned first, so the shared keystroke manager read here is tied to this
        ' form.
        g_oKeyStrokes = TTKeystrokes.Keystrokes

        ' The user panel is hidden again for author-only accounts, which the constructor already
        ' did.
        If Repository.UserAccount.AuthorOnly Then
            pnlUserInfo.Visible = False
        End If

        ' A receiver-license account always sees the offline-receiver panel instead of the offline
        ' panel. For other accounts the offline panel follows whether the login was made offline.
        If Repository.UserAccount.IsReceiverLicense Then
            pnlOffline.Visible = False
            pnlOfflineReceiver.Visible = True
        Else
            pnlOffline.Visible = Repository.UserAccount.IsOfflineLogin
        End If

        'send calls back to the main thread
        ResponseDevices.m_oResponseSource.ChangeSyncSource(Me)

        ' Gives focus to the chosen header panel. It then calls the size handler once, so the
        ' manager label and update badge are placed before any resize event happens.
        SelectedTab.Select()
        lblManager_SizeChanged(Nothing, Nothing)

        TTLog.LogTrace(TTLog.LogEventType.Trace, "Ended", Nothing)

    End Sub
    ''' <summary>
    ''' Defines the images used on the TabControl
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeTabControlImages()
        ' The images are added in the order polling, content, manage. The loop below gives tab i
        ' the image at index i, which matches only while the tab pages keep that order.
        Dim oIconsList = New ImageList()
        oIconsList.Images.Add(My.Resources.Resources.Polling)
        oIconsList.Images.Add(My.Resources.Resources.Content)
        oIconsList.Images.Add(My.Resources.Resources.Manage)
        oIconsList.ImageSize = New Size(23, 23)
        oIconsList.ColorDepth = ColorDepth.Depth32Bit
        tcMain.ImageList = oIconsList
        For i = 0 To tcMain.TabCount - 1
            tcMain.TabPages(i).ImageIndex = i
        Next
    End Sub

    ''' <summary>
    ''' Replaces a form in the stacks of previous forms, for example after the UI style changes.
    ''' </summary>
    ''' <param name="original"></param>
    ''' <param name="replacement"></param>
    ''' <remarks></remarks>
    Private Sub ReplaceForm(original As iTTPhoenixChild, replacement As iTTPhoenixChild)
        ' A Stack has no in-place replace. Each stack is reversed into temp and then pushed back
        ' one item at a time, which keeps the original order while swapping matches. For example,
        ' with top-to-bottom [A, B, C] and B as the original, temp becomes [C, B, A] and the
        ' rebuilt stack is [A, R, C].
        For Each stack As Stack(Of iTTPhoenixChild) In _previousChildFormMap.Values
            Dim temp As New Stack(Of iTTPhoenixChild)()
            While stack.Count > 0
                temp.Push(stack.Pop())
            End While
            While temp.Count > 0
                If temp.Peek Is original Then
                    temp.Pop()
                    stack.Push(replacement)
                Else
                    stack.Push(temp.Pop())
                End If
            End While
        Next
        ' Once it has been swapped out of every stack, the old form is disposed unless it is
        ' Nothing or already disposed. The current-form map is not touched here.
        If (Not original Is Nothing) AndAlso (Not DirectCast(original, Form).IsDisposed) Then
            DirectCast(original, Form).Dispose()
        End If
    End Sub

#End Region


#Region "ChildForm Management"

    ''' <summary>
    ''' Prepares a tab page to show childform, closing or remembering the form currently shown on it.
    ''' </summary>
    ''' <param name="childform"></param>
    ''' <param name="tab"></param>
    ''' <param name="rememberCurrentForm"></param>
    ''' <param name="noClose">If set to true, the current form of the tab is not asked to close.</param>
    ''' <returns>False if the form is already shown on the tab or the current form refused to close, otherwise True</returns>
    ''' <remarks></remarks>
    Private Function PreShowFormOnTab(childform As Form, tab As TabPage, Optional rememberCurrentForm As Boolean = True, Optional noClose As Boolean = False) As Object
        ' The indexer throws if tab.Name was not added to the map in the constructor.
        Dim currentActiveChildform As iTTPhoenixChild = _currentChildFormMap(tab.Name)

        If Not IsNothing(currentActiveChildform) Then
            'Case: an edit form is opened
            If childform Is currentActiveChildform Then
                childform.Show()
                Return False
            End If

            ' With noClose set, the current form is not asked to close. Standards and narratives
            ' use this so the editor underneath stays alive on the back stack.
            If Not noClose Then
                If Not currentActiveChildform.RequestClose() Then
                    Return False
                End If
            End If

            ' A remembered form goes onto this tab's back stack, and phoenixChild_CloseMe later
            ' pops it to restore it.
            If rememberCurrentForm Then
                _previousChildFormMap(tab.Name).Push(currentActiveChildform)
            End If

            ' The tab must be a TTDoubleBufferedTabPage; otherwise DirectCast throws
            ' InvalidCastException. TakePicture runs before the controls are cleared. Removal is
            ' set to True exactly when the outgoing form is not remembered.
            Dim ttTabPage As TTDoubleBufferedTabPage = DirectCast(tab, TTDoubleBufferedTabPage)
            ttTabPage.TakePicture()
            ttTabPage.Removal = Not rememberCurrentForm

            ' Clear only detaches the old form from the tab and does not dispose it. A remembered
            ' form therefore stays usable on the stack.
            tab.Controls.Clear()
        End If
        ' True is returned as an Object. Callers compare it with "= False", which works under
        ' Option Strict Off.
        Return True
    End Function

    Private Function PostShowFormOnTab(childform As Form, tab As TabPage) As Object
        ' The form is recorded as current for its tab even when that tab is in the background.
        ' Lookups by tab name, such as EditingQuestionList, see it right away.
        _currentChildFormMap(tab.Name) = DirectCast(childform, iTTPhoenixChild)

        ' Only the form on the selected tab is bound to the WithEvents field. CloseMe events
        ' therefore come only from the visible child, and tcMain_SelectedIndexChanged rebinds the
        ' field when the tab changes.
        If tab Is tcMain.SelectedTab Then
            _currentChildForm = DirectCast(childform, iTTPhoenixChild)
        End If

        If Not childform Is Nothing AndAlso Not childform.IsDisposed Then
            childform.Hide()
        End If
        ' A Form must have TopLevel set to False before it can be added to another control's
        ' Controls collection. Removing the border makes it fill in as part of the tab page.
        childform.TopLevel = False
        childform.FormBorderStyle = FormBorderStyle.None
        tab.Controls.Add(childform)

        childform.Show()
        Return True
    End Function

    ''' <summary>
    ''' Shows a form on the MainForm in the given tab. Returns boolean confirming whether the action completed.
    ''' </summary>
    ''' <param name="childForm"></param>
    ''' <param name="tab"></param>
    ''' <param name="rememberCurrentForm"></param>
    ''' <param name="noClose">If set to true, the current form of the tab is not asked to close.</param>
    ''' <remarks></remarks>
    Public Function ShowFormOnTab(childForm As Form, tab As TabPage, Optional rememberCurrentForm As Boolean = True, Optional noClose As Boolean = False) As Boolean
        ' If preparation reports False (same form already shown, or the current form refused to
        ' close), the new form is not embedded and the caller gets False.
        If PreShowFormOnTab(childForm, tab, rememberCurrentForm, noClose) = False Then
            Return False
        End If

        PostShowFormOnTab(childForm, tab)

        Return True
    End Function

    Private Sub phoenixChild_CloseMe() Handles _currentChildForm.CloseMe
        Dim previousChildForm As iTTPhoenixChild = Nothing
        ' Pops the previous form of the selected tab, if there is one. An empty stack leaves the
        ' closing form on screen.
        If _previousChildFormMap(tcMain.SelectedTab.Name).Count > 0 Then
            previousChildForm = _previousChildFormMap(tcMain.SelectedTab.Name).Pop()
        End If
        If (previousChildForm IsNot Nothing) Then
            ' Passing False for rememberCurrentForm keeps the closing form off the stack, so going
            ' back never adds to the history. The closing form is still asked through
            ' RequestClose, because noClose stays False.
            ShowFormOnTab(previousChildForm, tcMain.SelectedTab, False)
            ' Lets the restored form refresh its own state after it is put back on the tab.
            previousChildForm.ShowingAgain()
        End If
    End Sub
#End Region

#Region "Tab Management"

    ''' <summary>
    ''' Results manager used in the original UI style. ResetUI sets it to Nothing when switching to
    ''' the new style.
    ''' </summary>
    Private _resultsManager As frmResultsManager

    ''' <summary>
    ''' Results manager used in the new UI style. ResetUI sets it to Nothing when switching to the
    ''' old style.
    ''' </summary>
    Private _resultsManager2 As frmResultsManager2

    Friend Sub ShowResultsManager(course As TTCourse, Optional session As TTSessionMetaData = Nothing, Optional rememberCurrentForm As Boolean = True)
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        Dim ProgressForm As frmProgress = frmProgress.GetForm()

        ' Reuses the existing results manager unless it was never made or has been disposed.
        If (_resultsManager Is Nothing OrElse _resultsManager.IsDisposed) Then
            _resultsManager = New frmResultsManager()
            _resultsManager.Name = "frmResultsManager"
        End If

        ' Stops only when preparation failed for a reason other than "already showing". If this
        ' manager is already current, the course is reloaded in place and nothing is pushed onto
        ' the back stack.
        If PreShowFormOnTab(_resultsManager, tpDataManager, rememberCurrentForm) = False AndAlso _currentChildFormMap(tpDataManager.Name) IsNot _resultsManager Then
            Return
        End If

        ' The form is disabled and a progress display runs while ShowCourse loads. The form is
        ' embedded only after loading and enabled again at the end.
        Dim ProgressId As Integer = ProgressForm.StartProgress(My.Resources.Localization.LoadingResults, False, False, False)
        _resultsManager.Enabled = False
        _resultsManager.ShowCourse(course, session)
        ProgressForm.StopProgress(ProgressId)
        PostShowFormOnTab(_resultsManager, tpDataManager)

        _resultsManager.Enabled = True

    End Sub

    ''' <summary>
    ''' Works the same way as ShowResultsManager, but for the new-style results manager used when
    ''' UseNewUI is set.
    ''' </summary>
    Friend Sub ShowResultsManager2(course As TTCourse, Optional session As TTSessionMetaData = Nothing, Optional rememberCurrentForm As Boolean = True)
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        Dim ProgressForm As frmProgress = frmProgress.GetForm()

        If (_resultsManager2 Is Nothing OrElse _resultsManager2.IsDisposed) Then
            _resultsManager2 = New frmResultsManager2()
            _resultsManager2.Name = "frmResultsManager2"
        End If

        ' Same rule as in ShowResultsManager: go on when this manager is already current,
        ' otherwise stop if preparation failed.
        If PreShowFormOnTab(_resultsManager2, tpDataManager, rememberCurrentForm) = False AndAlso _currentChildFormMap(tpDataManager.Name) IsNot _resultsManager2 Then
            Return
        End If

        Dim ProgressId As Integer = ProgressForm.StartProgress(My.Resources.Localization.LoadingResults, False, False, False)
        _resultsManager2.Enabled = False
        _resultsManager2.ShowCourse(course, session)
        ProgressForm.StopProgress(ProgressId)
        PostShowFormOnTab(_resultsManager2, tpDataManager)

        _resultsManager2.Enabled = True

    End Sub

    ''' <summary>
    ''' Restyles the narratives and question list editors in place, if either exists.
    ''' </summary>
    Friend Sub ResetEditor()
        If _narrativeEditor IsNot Nothing Then
            _narrativeEditor.UpdateUI()
        End If
        If _questionListEditor IsNot Nothing Then
            _questionListEditor.UpdateUI()
        End If
    End Sub



    ''' <summary>
    ''' Runs only when the style in use differs from the UseNewUI setting. The list views and
    ''' results managers have separate classes for each style, so they are rebuilt. The remaining
    ''' editors are restyled in place.
    ''' </summary>
    Friend Sub ResetUI()
        If TTStyle.IsNewUI <> g_oSettings.UseNewUI Then
            Dim oldCourseViewer As frmCourseListViewBase = _courseViewer
            Dim oldQuestionListView As frmQuestionListViewBase = _questionListView
            Dim oldResultsManager As iTTPhoenixChild = Nothing
            ' The selected course is captured before the viewer is replaced, so it can be handed
            ' to the new viewer.
            Dim selectedCourseInfo As TTCourseInfo = _courseViewer.currentCourseInfo
            Branding.UseNewUI = g_oSettings.UseNewUI
            TTStyle.IsNewUI = g_oSettings.UseNewUI
            Dim course As TTCourse = Nothing
            If g_oSettings.UseNewUI Then
                _courseViewer = New frmCourseListViewV2()
                _courseViewer.Name = "frmCourseListView2"
                _questionListView = New frmQuestionListView2()
                _questionListView.Name = "frmQuestionListView2"
                ' The outgoing results manager and its course are kept so its selection can be
                ' copied later. The field is then cleared, so the matching Show method builds the
                ' other style's class.
                If _resultsManager IsNot Nothing Then
                    oldResultsManager = _resultsManager
                    course = _resultsManager._Course
                End If
                _resultsManager = Nothing
            Else
                _courseViewer = New frmCourseListView()
                _courseViewer.Name = "frmCourseListView"
                _questionListView = New frmQuestionListView()
                _questionListView.Name = "frmQuestionListView"
                If _resultsManager2 IsNot Nothing Then
                    oldResultsManager = _resultsManager2
                    course = _resultsManager2._Course
                End If
                _resultsManager2 = Nothing
            End If

            If _participantEditor IsNot Nothing Then
                _participantEditor.UpdateUI()
            End If
            If _reportsViewer IsNot Nothing Then
                _reportsViewer.UpdateUI()
            End If
            If _questionListEditor IsNot Nothing Then
                _questionListEditor.UpdateUI()
            End If
            If _pollingManager IsNot Nothing Then
                _pollingManager.UpdateUI()
            End If

            If _narrativeEditor IsNot Nothing Then
                _narrativeEditor.UpdateUI()
            End If

            ' The old viewer is swapped out of every back stack and disposed. The new viewer then
            ' gets the earlier course selection and syncs.
            ReplaceForm(oldCourseViewer, _courseViewer)
            oldCourseViewer = Nothing
            _courseViewer.currentCourseInfo = selectedCourseInfo
            _courseViewer.Sync()

            ReplaceForm(oldQuestionListView, _questionListView)
            oldQuestionListView = Nothing
            _questionListView.UpdateQuestionList(Nothing)

            ' The current-form map still holds the old viewer at this point. A data tab that
            ' showed a course list is re-shown with the new viewer, without pushing the old one
            ' onto the stack.
            If TypeOf _currentChildFormMap(tpDataManager.Name) Is frmCourseListViewBase Then
                ShowFormOnTab(_courseViewer, tpDataManager, False)
            ElseIf course IsNot Nothing AndAlso (TypeOf _currentChildFormMap(tpDataManager.Name) Is frmResultsManager OrElse TypeOf _currentChildFormMap(tpDataManager.Name) Is frmResultsManager2) Then
                If g_oSettings.UseNewUI Then
                    ShowResultsManager2(course, rememberCurrentForm:=False)
                    _resultsManager2.CopySelection(DirectCast(oldResultsManager, frmResultsManager))
                Else
                    ShowResultsManager(course, rememberCurrentForm:=False)
                    _resultsManager.CopySelection(DirectCast(oldResultsManager, frmResultsManager2))
                End If
                ReplaceForm(oldResultsManager, CType(IIf(_resultsManager2 IsNot Nothing, _resultsManager2, _resultsManager), iTTPhoenixChild))
                oldResultsManager = Nothing
            Else
                ' Any other form on the data tab is only redrawn.
                DirectCast(_currentChildFormMap(tpDataManager.Name), Form).Refresh()
            End If

            ' The content tab is re-pointed only if it is showing a question list view. An open
            ' editor stays current there.
            If TypeOf _currentChildFormMap(tpContentManager.Name) Is frmQuestionListViewBase Then
                ShowFormOnTab(_questionListView, tpContentManager, False)
            End If

            'Refresh all other unknown forms
            For Each openForm As Form In Application.OpenForms
                openForm.Refresh()
            Next


        End If
    End Sub

    ''' <summary>
    ''' Course list viewer for the data tab. Its class depends on the UI style in use when it was
    ''' created.
    ''' </summary>
    Private _courseViewer As frmCourseListViewBase

    ''' <summary>
    ''' Shows the frmCourseListView on the MainForm
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ShowCourseView()
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' The viewer's class is chosen from UseNewUI when it is first created. After that, only
        ' ResetUI replaces it.
        If (_courseViewer Is Nothing OrElse _courseViewer.IsDisposed) Then
            If g_oSettings.UseNewUI Then
                _courseViewer = New frmCourseListViewV2()
                _courseViewer.Name = "frmCourseListView2"
            Else
                _courseViewer = New frmCourseListView()
                _courseViewer.Name = "frmCourseListView"
            End If
        End If


        ' The current data-tab form, if any, is asked to close and then pushed onto the stack
        ' before the viewer is shown.
        ShowFormOnTab(_courseViewer, tpDataManager, True)

    End Sub

    Public Sub RefreshCourseView()
        If _courseViewer IsNot Nothing Then
            _courseViewer.Sync()
        End If
    End Sub

    ''' <summary>
    ''' Question list view for the content tab. Its class also depends on the UI style.
    ''' </summary>
    Friend _questionListView As frmQuestionListViewBase
    ''' <summary>
    ''' Question list editor built in session mode (constructed with True) and named
    ''' "frmSessionEditor". It is shown on the data tab.
    ''' </summary>
    Private _sessionEditor As frmQuestionListEditor
    Private _reportsViewer As frmReportsViewer
    Private _participantEditor As frmParticipantEditor
    Private _questionListEditor As frmQuestionListEditor

    ''' <summary>
    ''' Shows the frmQuestionListView on the MainForm
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ShowQuestionListView()
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        If (_questionListView Is Nothing OrElse _questionListView.IsDisposed) Then
            If g_oSettings.UseNewUI Then
                _questionListView = New frmQuestionListView2()
                _questionListView.Name = "frmQuestionListView2"
            Else
                _questionListView = New frmQuestionListView()
                _questionListView.Name = "frmQuestionListView"
            End If
        End If

        ' The list is refreshed before the view is embedded, so it appears with current data.
        _questionListView.UpdateQuestionList(Nothing)

        ShowFormOnTab(_questionListView, tpContentManager, True)

    End Sub

    Private _pollingManager As frmPollingManager

    ''' <summary>
    ''' Decides by the form's Name, not its type. The session editor shares the editor's class but
    ''' is named "frmSessionEditor", so it does not count here.
    ''' </summary>
    Public Function EditingQuestionList() As Boolean
        If _currentChildFormMap IsNot Nothing Then
            Dim editorForm As Form = DirectCast(_currentChildFormMap(tpContentManager.Name), Form)
            If editorForm IsNot Nothing AndAlso editorForm.Name = "frmQuestionListEditor" Then
                Return True
            End If
        End If
        Return False
    End Function

    Friend Sub ShowQuestionListEditor(questionList As TTSession, Optional forceRefresh As Boolean = False)
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' One content-tab editor is reused across calls. When questionList is Nothing, the editor
        ' is only created and nothing is shown.
        If (_questionListEditor Is Nothing OrElse _questionListEditor.IsDisposed) Then
            _questionListEditor = New frmQuestionListEditor(False)
            _questionListEditor.Name = "frmQuestionListEditor"
        End If
        If (questionList IsNot Nothing) Then
            _questionListEditor.ShowQuestionList(questionList, forceRefresh)
            ShowFormOnTab(_questionListEditor, tpContentManager)
        End If

    End Sub


    Friend Sub ShowSessionEditor(session As TTSession, course As TTCourseInfo, Optional forceRefresh As Boolean = False)

        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' Separate editor instance in session mode, so editing a session on the data tab does not
        ' disturb the content-tab editor.
        If (_sessionEditor Is Nothing OrElse _sessionEditor.IsDisposed) Then
            _sessionEditor = New frmQuestionListEditor(True)
            _sessionEditor.Name = "frmSessionEditor"
        End If

        If session IsNot Nothing Then
            _sessionEditor.ShowQuestionList(session, forceRefresh)
            ShowFormOnTab(_sessionEditor, tpDataManager)
        End If

    End Sub

    Friend Sub ShowReportsView(Optional session As TTSession = Nothing, Optional sessionInfo As TTSessionInfo = Nothing)
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' A new reports viewer replaces the field on every call, even when session is Nothing. In
        ' that case it is not shown.
        _reportsViewer = New frmReportsViewer
        _reportsViewer.Name = "frmReportsViewer"
        If session IsNot Nothing Then
            _reportsViewer.InitializeForm(session, sessionInfo)
            ShowFormOnTab(_reportsViewer, tpDataManager)
        End If

    End Sub

    Friend Sub ShowParticipantEditor(Optional course As TTCourse = Nothing, Optional handler As frmParticipantEditor.HandleParticipantList = Nothing)
        TTLog.LogTrace(TTLog.LogEventType.Trace)
        ' Given a course, its master list is opened for editing. Without one, a new list is
        ' started.
        If course IsNot Nothing Then
            DisplayCurrentParticipantList(course.MasterList, course, handler)
        Else
            CreateParticipantList(handler)
        End If

    End Sub

    Friend Sub ShowParticipantEditor(file As String, name As String)
        TTLog.LogTrace(TTLog.LogEventType.Trace)
        ' The extension check is case-insensitive because of ToUpper, so ".tptx" also matches.
        ' Other files are ignored.
        If file.ToUpper().EndsWith(".TPTX") Then
            If _participantEditor Is Nothing OrElse _participantEditor.IsDisposed Then
                _participantEditor = New frmParticipantEditor()
            End If
            ' The editor is shown on the data tab first and then loads the template. The course
            ' viewer's HandleCourse receives the result.
            ShowFormOnTab(_participantEditor, tpDataManager)
            _participantEditor.ShowParticiapntListTemplate(file, name, AddressOf _courseViewer.HandleCourse)
        End If

    End Sub

    Friend Sub ShowStandardsView(ByRef qList As frmQuestionListEditorBase, ByRef questionList As ITTQuestionList, Optional isSessionEditor As Boolean = False)
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' A new standards form is made on every call. It stays disabled while it loads behind the
        ' progress display.
        Dim oStandards As frmStandards = New frmStandards
        Dim pfProgress As frmProgress = Nothing
        Dim nShowID As Integer
        Dim bShouldEnable As Boolean

        pfProgress = frmProgress.GetForm()
        nShowID = pfProgress.StartProgress(My.Resources.Localization.LoadingStandards, False, False, False)
        oStandards.Name = "frmStandards"
        oStandards.Enabled = False

        oStandards.PubMode = pubMode
        oStandards.InitializeForm(qList, questionList)

        If Not isSessionEditor Then
            ' noClose keeps the editor underneath open while it is pushed onto the stack. The
            ' standards form is enabled only if it actually became the tab's current form.
            bShouldEnable = ShowFormOnTab(oStandards, tpContentManager, noClose:=True)
        Else
            bShouldEnable = ShowFormOnTab(oStandards, tpDataManager, noClose:=True)
        End If

        pfProgress.StopProgress(nShowID)
        If bShouldEnable Then
            oStandards.Enabled = True
        End If
    End Sub

    Friend Sub ShowNarrativesView(ByRef questionEditor As frmQuestionListEditorBase, ByRef questionList As ITTQuestionList, ByRef questionSettings As TTQuestionSettings, Optional isSessionEditor As Boolean = False)
        TTLog.LogTrace(TTLog.LogEventType.Trace)
        ' Replaces the stored narratives form, so ResetEditor and ResetUI act on the latest one.
        _narrativeEditor = New frmNarratives

        Dim pfProgress As frmProgress = Nothing
        Dim nShowID As Integer
        Dim bShouldEnable As Boolean

        pfProgress = frmProgress.GetForm()
        nShowID = pfProgress.StartProgress(My.Resources.Localization.LoadingNarratives, False, False, False)
        _narrativeEditor.Name = "frmNarratives"
        ' The form is enabled before InitializeForm. The later enable only repeats that, so the
        ' form is never disabled while loading.
        _narrativeEditor.Enabled = True


        _narrativeEditor.InitializeForm(questionEditor, questionList, questionSettings)
        pfProgress.StopProgress(nShowID)
        If Not isSessionEditor Then
            ' As with standards, the editor below is kept alive on the back stack because the form
            ' is shown with noClose.
            bShouldEnable = ShowFormOnTab(_narrativeEditor, tpContentManager, noClose:=True)
        Else
            bShouldEnable = ShowFormOnTab(_narrativeEditor, tpDataManager, noClose:=True)
        End If
        If bShouldEnable Then
            _narrativeEditor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Like EditingQuestionList, this checks the data tab's current form by Name,
    ''' "frmParticipantEditor".
    ''' </summary>
    Public Function EditingParticipantList() As Boolean
        If _currentChildFormMap IsNot Nothing Then
            Dim editorForm As Form = DirectCast(_currentChildFormMap(tpDataManager.Name), Form)
            If editorForm IsNot Nothing AndAlso editorForm.Name = "frmParticipantEditor" Then
                Return True
            End If
        End If
        Return False
    End Function

    Private Sub DisplayCurrentParticipantList(pList As TTParticipantList, course As TTCourse, handler As frmParticipantEditor.HandleParticipantList)
        ' Unsaved edits in a reused editor are saved without asking before another list is loaded.
        ' CreateParticipantList asks the user first.
        If _participantEditor Is Nothing OrElse _participantEditor.IsDisposed Then
            _participantEditor = New frmParticipantEditor()
        ElseIf _participantEditor.oTTParticipantEditor.IsDirty Then
            _participantEditor.oTTParticipantEditor.SaveParticipantList("", False)
        End If
        ' The name and list metadata are set, and the editor is shown, only when
        ' ShowParticipantList accepts the list.
        If _participantEditor.ShowParticipantList(pList, course, handler) Then
            _participantEditor.Name = "frmParticipantEditor"
            _participantEditor.oTTParticipantEditor.ParticipantListName = pList.Name
            _participantEditor.oTTParticipantEditor.ParticipantListCreationDate = pList.CreationDate
            ShowFormOnTab(_participantEditor, tpDataManager)
        End If
    End Sub

    Private Sub CreateParticipantList(handler As frmParticipantEditor.HandleParticipantList)
        If _participantEditor Is Nothing OrElse _participantEditor.IsDisposed Then
            _participantEditor = New frmParticipantEditor()
        ElseIf _participantEditor.oTTParticipantEditor.IsDirty Then
            ' The user is asked before unsaved changes are saved. Any answer other than Yes drops
            ' the changes when the new list is created.
            If TTMsgBox.ShowForm(My.Resources.Localization.SaveChangesPrompt, MsgBoxStyle.YesNo, "", Nothing, "OK") = DialogResult.Yes Then
                _participantEditor.oTTParticipantEditor.SaveParticipantList("", False)
            End If
        End If
        If _participantEditor.CreateParticipantList(handler) Then
            _participantEditor.Name = "frmParticipantEditor"
            ShowFormOnTab(_participantEditor, tpDataManager)
        End If
    End Sub
    ''' <summary>
    ''' Shows the frmPollingManager on the MainForm
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ShowPollingManager()
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' One polling manager is reused unless it was disposed. It is shown with the default
        ' setting, which remembers the previous form.
        If _pollingManager Is Nothing OrElse _pollingManager.IsDisposed Then
            _pollingManager = New frmPollingManager()
            _pollingManager.Name = "frmPollingManager"
        End If

        ShowFormOnTab(_pollingManager, tpPollingManager)

    End Sub

    Private Sub ShowPollingManagerTab()
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' Tab pages are looked up by their design-time name.
        ShowTabPage(tcMain.TabPages("tpPollingManager"))

    End Sub

    Public Sub ShowDataManagerTab(Optional ByVal sessionInfo As TTSessionInfo = Nothing)

        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ' Switching the selected tab runs tcMain_SelectedIndexChanged, which syncs the course
        ' viewer. The courses are then refreshed here, with the session's course when one is
        ' given.
        ShowTabPage(tcMain.TabPages("tpDataManager"))
        If sessionInfo IsNot Nothing Then
            _courseViewer.RefreshCourses(sessionInfo.Course, sessionInfo, True)
        Else
            _courseViewer.RefreshCourses(Nothing, Nothing, True)
        End If
    End Sub

    ''' <summary>
    ''' Overload that only selects the tab and marks the given course as selected, without
    ''' refreshing the course list.
    ''' </summary>
    Public Sub ShowDataManagerTab(courseInfo As TTCourseInfo)
        TTLog.LogTrace(TTLog.LogEventType.Trace)

        ShowTabPage(tcMain.TabPages("tpDataManager"))
        If courseInfo IsNot Nothing Then
            courseInfo.IsSelected = True
        End If

    End Sub

    Public Sub ShowContentManagerTab(Optional displayWizard As Boolean = False)
        TTLog.LogTrace(TTLog.LogEventType.Trace)
        ShowTabPage(tcMain.TabPages("tpContentManager"))

        ' The list is refreshed only when asked for and when the view exists.
        If displayWizard AndAlso _questionListView IsNot Nothing Then
            _questionListView.UpdateQuestionList(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Setting SelectedTab raises SelectedIndexChanged, so header styling and the current-child
    ''' binding follow from tcMain_SelectedIndexChanged.
    ''' </summary>
    Private Sub ShowTabPage(tabPage As TabPage)

        tcMain.SelectedTab = tabPage

    End Sub

    Private Sub ShowSeatCount()
        ' A valid license shows the real seat count, and its expiration date appears in the
        ' tooltips of all three seat controls.
        If Repository.UserAccount.HasValidLicense Then
            lblSeatCount.Text = Repository.UserAccount.SeatCount
            tipMainToolTip.SetToolTip(lblSeatCount, Common.DisplayString(My.Resources.Localization.SeatCountTip, Repository.UserAccount.SeatCount, Repository.UserAccount.LicenseExpiration.ToShortDateString))
            tipMainToolTip.SetToolTip(lblSeats, Common.DisplayString(My.Resources.Localization.SeatCountTip, Repository.UserAccount.SeatCount, Repository.UserAccount.LicenseExpiration.ToShortDateString))
            tipMainToolTip.SetToolTip(pnlSeats, Common.DisplayString(My.Resources.Localization.SeatCountTip, Repository.UserAccount.SeatCount, Repository.UserAccount.LicenseExpiration.ToShortDateString))
            pnlSeats.Visible = True
            pnlSeats.AccessibleDescription = "Seat count is " & Repository.UserAccount.SeatCount
        Else
            ' Without a valid license, author-only and "HIGHER_EDUCATION" accounts hide the seat
            ' panel. The rest show 0 seats, with a tooltip that depends on whether a license code
            ' exists: no code gives the no-license tip, a code gives the expired tip.
            If Repository.UserAccount.AuthorOnly Then
                pnlSeats.Visible = False
            Else
                If (Repository.UserAccount.MarketType = "HIGHER_EDUCATION") Then
                    pnlSeats.Visible = False
                Else
                    lblSeatCount.Text = 0
                    If String.IsNullOrEmpty(Repository.UserAccount.LicenseCode) Then
                        lblSeatCount.Text = 0
                        tipMainToolTip.SetToolTip(lblSeatCount, My.Resources.Localization.SeatCountNoLicenseTip)
                        tipMainToolTip.SetToolTip(lblSeats, My.Resources.Localization.SeatCountNoLicenseTip)
                        tipMainToolTip.SetToolTip(pnlSeats, My.Resources.Localization.SeatCountNoLicenseTip)
                    Else
                        tipMainToolTip.SetToolTip(lblSeatCount, Common.DisplayString(My.Resources.Localization.SeatCountExpiredTip, Repository.TurningPhoneNumber))
                        tipMainToolTip.SetToolTip(lblSeats, Common.DisplayString(My.Resources.Localization.SeatCountExpiredTip, Repository.TurningPhoneNumber))
                        tipMainToolTip.SetToolTip(pnlSeats, Common.DisplayString(My.Resources.Localization.SeatCountExpiredTip, Repository.TurningPhoneNumber))
                    End If
                    pnlSeats.Visible = True
                    ' The accessible text uses the account's SeatCount, even though the label
                    ' shows 0 in this branch.
                    pnlSeats.AccessibleDescription = "Seat count is " & Repository.UserAccount.SeatCount
                End If
            End If
        End If
    End Sub

#End Region

#Region "Button Click"

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        ' Opens the settings dialog modally, starting at the software section.
        Dim sForm As frmSettings = New frmSettings With {.SelectedSection = frmSettings.SettingSection.SOFTWARE}
        sForm.ShowDialog()
    End Sub
#End Region

    Private Sub tcMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcMain.SelectedIndexChanged
        ' Restyles the custom header panels to match the new index, then binds the WithEvents
        ' field to that tab's recorded form. This can be Nothing if nothing was shown there.
        SelectTab(tcMain.SelectedIndex)

        _currentChildForm = _currentChildFormMap(tcMain.SelectedTab.Name)

        If tcMain.SelectedTab.Name = "tpContentManager" Then

            ' The question list is refreshed only when the list view, not an editor, is what the
            ' content tab shows.
            If _questionListView IsNot Nothing AndAlso _currentChildForm Is _questionListView Then
                _questionListView.UpdateQuestionList(Nothing)
            End If
        ElseIf tcMain.SelectedTab.Name = "tpPollingManager" Then
            ' The directory listing is updated around its current selection, which is captured
            ' before and restored after, so switching tabs does not lose the user's choice. The
            ' courses are then repopulated. All of this is skipped if the question list directory
            ' is missing.
            If _pollingManager IsNot Nothing AndAlso IO.Directory.Exists(Repository.QuestionListDirectory) Then
                Dim currentSelection As SelectionInfo = CType(_pollingManager.oTtDirectoryListing.SelectedItem, SelectionInfo)
                _pollingManager.oTtDirectoryListing.Update()
                _pollingManager.oTtDirectoryListing.SetSelectedItem(currentSelection)
                _pollingManager.PopulateCourses()
            End If
        ElseIf tcMain.SelectedTab.Name = "tpDataManager" AndAlso _courseViewer IsNot Nothing Then
            _courseViewer.Sync()
        End If

    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled at once while the process held in g_oPPTProcess exists and is
        ' still running.
        e.Cancel = False

        If Not g_oPPTProcess Is Nothing AndAlso Not g_oPPTProcess.HasExited Then
            e.Cancel = True
            Return
        End If

        ' The add-in load behavior is written before the child forms are asked. It therefore
        ' changes even if a child refuses and the close is cancelled.
        If (g_oSettings.AddInAlwaysLoaded) Then
            RegisterAddIn.EnableLoadBehavior()
            RegisterAddIn.RegisterTP()
        Else
            RegisterAddIn.DisableLoadBehavior()
        End If

        ' Each tab's current form is asked in map order. The first refusal cancels the close and
        ' the remaining forms are not asked. Forms on the back stacks are never asked.
        For Each keyValuePair As KeyValuePair(Of String, iTTPhoenixChild) In _currentChildFormMap

            If (IsNothing(keyValuePair.Value)) Then

                Continue For

            ElseIf (keyValuePair.Value.RequestClose()) Then

                Continue For

            Else
                e.Cancel = True

                Exit For
            End If
        Next

        ' Common.Terminate runs only when every current child agreed to close.
        If (e.Cancel = False) Then
            Common.Terminate()
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case &H218            'WM_POWERBROADCAST
                'PBT_APMRESUMESUSPEND or PBT_APMRESUMESTANDBY
                If m.WParam = New IntPtr(7) OrElse m.WParam = New IntPtr(8) Then
                    _usbTimer.Start()
                End If
            Case &H219            'WM_DEVICECHANGE
                ' Starting an already running WinForms timer leaves it running. A burst of
                ' device-change messages therefore leads to a single check on the next tick.
                _usbTimer.Start()
        End Select
        MyBase.WndProc(m)
    End Sub

    Private Sub oUSBTimer_Tick(sender As Object, e As EventArgs) Handles _usbTimer.Tick
        ' Stopping first makes each Start give exactly one tick.
        _usbTimer.Stop()
        ' The Static flag keeps its value across ticks. After removal has been detected once,
        ' later ticks do nothing, so the message and exit happen only once.
        Static bTerminating As Boolean = False
        If Not bTerminating Then
            Try
                ' A missing executable file, or any error while checking, is treated as the disk
                ' being removed.
                bTerminating = Not File.Exists(Application.ExecutablePath)
            Catch ex As Exception
                bTerminating = True
            End Try
            If bTerminating Then
                TTMsgBox.ShowForm(My.Resources.Localization.DiskRemovalMessage, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                My.Application.Terminating = True
                ' Setting Terminating and switching to caught exception mode come before Exit, so
                ' failures during shutdown go through the application's exception handling instead
                ' of escaping.
                Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                Application.Exit()
            Else
                'Rescan the receivers to check for response sources.
                ResponseDevices.ReadDevices()
            End If
        End If
    End Sub

    Public Sub ImportSession()
        ' Delegates to the course viewer only while it exists and has not been disposed.
        If _courseViewer IsNot Nothing AndAlso Not _courseViewer.IsDisposed Then
            _courseViewer.ImportSessionHandler()
        End If
    End Sub

    Private Sub TransitionShow()

        ' The panel starts at the top edge of the tab pages' area with zero height. It grows in 5%
        ' steps from 0 to 100 (21 steps, about 10 ms apart), with DoEvents so each step paints.
        ' For example, with a page height of 400, step 35% gives 140.
        _pnlTransition.Width = tcMain.Width
        _pnlTransition.Top = tcMain.Top + tcMain.Height - tcMain.TabPages(0).Height
        _pnlTransition.Height = 0
        _pnlTransition.Visible = True
        Dim pctOpen As Integer = 0
        While pctOpen <= 100
            _pnlTransition.Height = tcMain.TabPages(0).Height * pctOpen / 100.0R
            _pnlTransition.Invalidate()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
            pctOpen += 5
        End While

    End Sub

    Private Sub TransitionHide()

        ' Shrinks the panel from 100% to 0% in 5% steps. The bottom edge stays fixed at the bottom
        ' of tcMain, because Top is recomputed from the new height on every step.
        Dim pctOpen As Integer = 100
        While pctOpen >= 0
            _pnlTransition.Height = tcMain.TabPages(0).Height * pctOpen / 100.0R
            _pnlTransition.Top = tcMain.Height - _pnlTransition.Height + tcMain.Top
            _pnlTransition.Invalidate()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
            pctOpen += -5
        End While
        _pnlTransition.Visible = False

    End Sub

    Private Sub pnlPollingTab_Click(sender As Object, e As EventArgs) Handles pnlPollingTab.Click, lblPolling.Click
        ' Index 0 is the polling page. The header gets focus only when the switch actually
        ' happened.
        If CheckEditWindowBeforeSwitchingTabs(0) Then
            pnlPollingTab.Select()
            pnlPollingTab.Focus()
        End If
    End Sub

    Private Sub pnlContentTab_Click(sender As Object, e As EventArgs) Handles pnlContentTab.Click, lblContent.Click, pbExamViewLogoSMWhite.Click
        ' Index 1 is the content page. Clicks on the small logo also select it.
        If CheckEditWindowBeforeSwitchingTabs(1) Then
            pnlContentTab.Select()
            pnlContentTab.Focus()
        End If
    End Sub

    Private Sub pnlManagerTab_Click(sender As Object, e As EventArgs) Handles pnlManagerTab.Click, lblManager.Click
        ' Index 2 is the manager (data) page.
        If CheckEditWindowBeforeSwitchingTabs(2) Then
            pnlManagerTab.Select()
            pnlManagerTab.Focus()
        End If
    End Sub

    Private Function CheckEditWindowBeforeSwitchingTabs(index As Integer) As Boolean

        ' Returns False when the tab is already selected or an edit form is open. In the second
        ' case IsTabContentOpen has already shown a message and moved to the tab holding the
        ' editor.
        If index = tcMain.SelectedIndex OrElse IsTabContentOpen() Then
            Return False
        Else
            tcMain.SelectedIndex = index
            Return True
        End If

    End Function

    Private Sub SelectTab(index As Integer)

        ' The selected header gets the light panel color and the dark label color; the other
        ' headers get the dark panel color and light text. The ...Unselected... panel color is the
        ' one applied to the selected header.
        Dim lblSelectedForeColor As Color = Color.FromArgb(CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(91, Byte), Integer))
        Dim lblUnselectedForeColor As Color = Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Dim pnlSelectedBackColor As Color = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Dim pnlUnselectedBackColor As Color = Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))

        ' Layout is suspended while six colors and two logo visibilities change, so the header is
        ' laid out once.
        SuspendLayout()
        Select Case index
            Case 0 'Polling Tab

                pnlPollingTab.BackColor = pnlUnselectedBackColor
                lblPolling.ForeColor = lblSelectedForeColor
                pnlContentTab.BackColor = pnlSelectedBackColor
                lblContent.ForeColor = lblUnselectedForeColor
                pnlManagerTab.BackColor = pnlSelectedBackColor
                lblManager.ForeColor = lblUnselectedForeColor
                ' The white logo shows on the polling and manager tabs, and the black logo shows
                ' on the content tab.
                pbExamViewLogoSMWhite.Visible = True
                pbExamViewLogoSMBlack.Visible = False
            Case 1 'Content Tab

                pnlPollingTab.BackColor = pnlSelectedBackColor
                lblPolling.ForeColor = lblUnselectedForeColor
                pnlContentTab.BackColor = pnlUnselectedBackColor
                lblContent.ForeColor = lblSelectedForeColor
                pnlManagerTab.BackColor = pnlSelectedBackColor
                lblManager.ForeColor = lblUnselectedForeColor
                pbExamViewLogoSMWhite.Visible = False
                pbExamViewLogoSMBlack.Visible = True
            Case 2 'Manager Tab

                pnlPollingTab.BackColor = pnlSelectedBackColor
                lblPolling.ForeColor = lblUnselectedForeColor
                pnlContentTab.BackColor = pnlSelectedBackColor
                lblContent.ForeColor = lblUnselectedForeColor
                pnlManagerTab.BackColor = pnlUnselectedBackColor
                lblManager.ForeColor = lblSelectedForeColor
                pbExamViewLogoSMWhite.Visible = True
                pbExamViewLogoSMBlack.Visible = False

        End Select
        ResumeLayout()
    End Sub


    Private Sub btnFeedback_Click(sender As Object, e As EventArgs) Handles btnFeedback.Click
        ' Opens the feedback page in the default browser. Any failure to start it is silently
        ' ignored.
        Try
            Process.Start("https://feedback.example/point-solutions")
        Catch
        End Try
    End Sub


    Private Function CheckEditWindow(tab As TabPage, editForm As Form, text As String) As Boolean
        ' An edit form counts as open when it is this tab's current form or anywhere on its back
        ' stack. Reporting it always returns True, whether or not the dialog returns OK; only OK
        ' also switches to the tab.
        If _previousChildFormMap(tab.Name).Contains(editForm) OrElse _currentChildFormMap(tab.Name) Is editForm Then
            If TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.EditWindowOpen, My.Application.Info.ProductName, text), MsgBoxStyle.OkOnly, My.Resources.Localization.OpenFileDetected, Nothing, "OK") = DialogResult.OK Then
                ShowTabPage(tab)
            End If
            Return True
        End If
        Return False

    End Function

    Public Function IsTabContentOpen(Optional checkContentManager As Boolean = True, Optional checkDataManager As Boolean = True) As Boolean
        ' When both back stacks are empty, no editor can have been stacked over a list view, so no
        ' check is done.
        If _previousChildFormMap(tpContentManager.Name).Count > 0 OrElse _previousChildFormMap(tpDataManager.Name).Count > 0 Then
            ' The content check runs before the data checks. OrElse stops at the first editor
            ' found, so the user sees at most one message.
            If checkContentManager AndAlso CheckEditWindow(tpContentManager, _questionListEditor, My.Resources.Localization.QuestionList) Then
                Return True
            End If

            ' The data-tab editors are checked in order: session editor, original-style results
            ' manager, participant editor, reports viewer.
            If checkDataManager AndAlso (CheckEditWindow(tpDataManager, _sessionEditor, My.Resources.Localization.Session) OrElse
                                         CheckEditWindow(tpDataManager, _resultsManager, My.Resources.Localization.ParticipantList) OrElse
                                         CheckEditWindow(tpDataManager, _participantEditor, My.Resources.Localization.ParticipantList) OrElse
                                         CheckEditWindow(tpDataManager, _reportsViewer, My.Resources.Localization.Report)) Then
                Return True
            End If

        End If

        Return False
    End Function

    Private Sub frmMain_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        ' Each time the main window becomes visible again, the selected child gets ShowingAgain,
        ' as it does after a back navigation.
        If Me.Visible AndAlso _currentChildForm IsNot Nothing Then
            _currentChildForm.ShowingAgain()
        End If

        If Not Me.Visible Then
            frmTaskStatus.HideTaskStatus()
        End If
    End Sub

    Private Sub btnAbout_Click(sender As Object, e As EventArgs)
        Dim fAbout As frmAbout = New frmAbout()
        fAbout.ShowDialog()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' Opens the help menu at the mouse pointer. Its Opening handler decides whether the
        ' context-help item is visible.
        cmnuHelp.Show(Windows.Forms.Control.MousePosition)
    End Sub

    Private Sub tmrExpirationCheck_Tick(sender As Object, e As EventArgs) Handles tmrExpirationCheck.Tick
        ' Disabling the timer on its first tick makes the license check run once. It is skipped
        ' entirely in server mode.
        tmrExpirationCheck.Enabled = False
        If Not g_bServerMode Then
            g_oSettings.LicenseCheck()
        End If
    End Sub

    Private Sub UserGuideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserGuideToolStripMenuItem.Click
        ' Opens the fixed user-guide page through Repository.OpenHelpLink.
        Repository.OpenHelpLink("http://help.vendor.example/desktop8/PC")
    End Sub

    Private Sub OnlineTutorialsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnlineTutorialsToolStripMenuItem.Click
        ' Opens the fixed video-tutorials page through Repository.OpenHelpLink.
        Repository.OpenHelpLink("https://www.vendor.example/desktop/video-tutorials/")
    End Sub

    Private Sub ContextHelpMenuItem_Click(sender As Object, e As EventArgs) Handles ContextHelpMenuItem.Click
        ' Opens the current child's help link only when the child has one and it is not empty.
        If _currentChildForm IsNot Nothing AndAlso _currentChildForm.HasHelpLink AndAlso Not String.IsNullOrEmpty(_currentChildForm.HelpLink) Then
            Repository.OpenHelpLink(_currentChildForm.HelpLink)
        End If
    End Sub

    Private Sub SetupContextHelp()
        ' The context item is shown only when the selected child offers help, and it takes that
        ' child's link text.
        If _currentChildForm IsNot Nothing AndAlso _currentChildForm.HasHelpLink Then
            ContextHelpMenuItem.Text = _currentChildForm.HelpLinkText
            ContextHelpMenuItem.Visible = True
        Else
            ContextHelpMenuItem.Visible = False
        End If
    End Sub


    Private Sub cmnuHelp_Opening(sender As Object, e As CancelEventArgs) Handles cmnuHelp.Opening
        ' The help item is set up each time the menu opens, so it always reflects the child shown
        ' at that moment.
        SetupContextHelp()

    End Sub
    Private Sub taskStatusDisplay_DisplayTaskStatus(defaultStatus As ITurningTask.TaskState) Handles taskStatusDisplay.DisplayTaskStatus
        ' Task status updates go to the task status window.
        frmTaskStatus.ShowTaskStatus(defaultStatus)
    End Sub

    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Every time the window is activated, message listening and response-source error
        ' reporting are turned back on.
        ResponseDevices.m_oResponseSource.ListeningToMessages = True
        ResponseDevices.m_oResponseSource.SuppressResponseSourceErrors = False

    End Sub

    Private Sub pnlUserInfo_Click(sender As Object, e As EventArgs) Handles pnlUserInfo.Click, lblUser.Click, pbTTIcon.Click
        ' Opens the account management page in the default browser, built from the configured
        ' account server URL.
        System.Diagnostics.Process.Start(AccountServer.RequestUrl(TTConfig.AccountServerUrl & "/user/manage"))
    End Sub

    Private Sub pnlSeats_Click(sender As Object, e As EventArgs) Handles pnlSeats.Click, lblSeats.Click, lblSeatCount.Click
        ' File-based accounts have no online license page, so clicking does nothing for them.
        If Not TypeOf (Repository.UserAccount.Account) Is IRFileAccount Then
            System.Diagnostics.Process.Start(AccountServer.RequestUrl(TTConfig.AccountServerUrl & "/user/manage#licensePanel"))
        End If
    End Sub

    Private Sub picAbout_Click(sender As Object, e As EventArgs) Handles picAbout.Click, lblVersion.Click
        ' The about dialog opens modally from the logo or the version label.
        Dim fAbout As frmAbout = New frmAbout()
        fAbout.ShowDialog()
    End Sub
    Public Sub UpdateCountChangedHandler()
        ' Counts below 10 are shown as digits; 10 or more show "+". For example, 12 gives "+", and
        ' 0 hides the badge.
        lblUpdateCount.Text = IIf(TTCourseInfo.TotalUpdateCount < 10, TTCourseInfo.TotalUpdateCount, "+")
        lblUpdateCount.Visible = TTCourseInfo.TotalUpdateCount > 0
    End Sub

    Private Sub lblUpdateCount_Paint(sender As Object, e As PaintEventArgs) Handles lblUpdateCount.Paint

        ' The Static brush is created on the first paint and reused afterward.
        Static bgColor As New SolidBrush(Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(75, Byte), Integer)))
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' The ellipse sits 2 px from the top-left corner and is 5 px smaller than the label in
        ' each direction. For example, a 20x20 label gets a 15x15 circle at (2, 2). The text is
        ' then centered over the whole client area.
        e.Graphics.FillEllipse(bgColor, New RectangleF(2, 2, lblUpdateCount.Width - 5, lblUpdateCount.Height - 5))

        Using sf As New StringFormat, textBrush As New SolidBrush(lblUpdateCount.ForeColor)
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            e.Graphics.DrawString(lblUpdateCount.Text, lblUpdateCount.Font, textBrush, lblUpdateCount.ClientRectangle, sf)
        End Using

    End Sub

    Private Sub lblManager_SizeChanged(sender As Object, e As EventArgs) Handles lblManager.SizeChanged
        ' Centers the label in its panel and puts the badge 3 px inside the label's right edge.
        ' For example, a panel 120 wide and a label 60 wide give a label Left of 30 and a badge
        ' Left of 87.
        lblManager.Left = (pnlManagerTab.Width - lblManager.Width) / 2.0
        lblUpdateCount.Left = lblManager.Left + lblManager.Width - 3
    End Sub

    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F10 and Ctrl+T focus the polling header, and Ctrl+B focuses the help button. Other Ctrl
        ' combinations are marked unhandled again, so they pass on.
        If e.KeyCode = Keys.F10 Then
            pnlPollingTab.Select()
        ElseIf e.Control Then
            e.Handled = True
            Select Case e.KeyCode
                Case Keys.T
                    pnlPollingTab.Select()
                Case Keys.B
                    btnHelp.Select()
                Case Else
                    e.Handled = False
            End Select
        End If
    End Sub

    Private Sub pnlManagerTab_SizeChanged(sender As Object, e As EventArgs) Handles pnlManagerTab.SizeChanged
        ' Resizing the panel re-centers the label and badge in the same way as resizing the label
        ' does.
        lblManager_SizeChanged(sender, e)
    End Sub

    Private Sub pnlOfflineReceiver_Click(sender As Object, e As EventArgs) Handles pnlOfflineReceiver.Click, lblOfflineReceiver.Click, picOfflineReceiver.Click
        ' File-based accounts get either the expiration date or a license-expired message. Other
        ' accounts need exactly one connected offline-license receiver before the update dialog
        ' opens; zero or more than one shows a warning.
        If TypeOf (Repository.UserAccount.Account) Is IRFileAccount Then
            If Repository.UserAccount.LicenseExpiration > DateTime.Now Then
                TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.OfflineReceiverExpirationWarning, Repository.UserAccount.LicenseExpiration), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Else
                TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.LicenseExpiredWarning, Repository.TurningPhoneNumber), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            End If
        Else
            If ResponseDevices.m_oChannelManager.GetOfflineLicenseReceiverCount() > 1 Then
                TTMsgBox.ShowForm(My.Resources.Localization.OfflineReceiverUpdateWarning_MultipleReceivers, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            ElseIf ResponseDevices.m_oChannelManager.GetOfflineLicenseReceiverCount() = 0 Then
                TTMsgBox.ShowForm(My.Resources.Localization.OfflineReceiverUpdateWarning_NoReceiver, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Else
                Dim fOfflineReceiverUpdate As New frmUpdateOfflineReceiver()
                fOfflineReceiverUpdate.ShowDialog()
            End If
        End If

    End Sub

    Private Sub picAbout_Move(sender As Object, e As EventArgs) Handles picAbout.Move
        ' The version label sits just right of the picture and matches its top and height, as
        ' ScaleControl does after scaling.
        lblVersion.Left = picAbout.Right
        lblVersion.MinimumSize = New Size(0, picAbout.Height)
        lblVersion.MaximumSize = lblVersion.MinimumSize
        lblVersion.Top = picAbout.Top
    End Sub
End Class
End Namespace
