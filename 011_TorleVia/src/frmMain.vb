' Runs the main window of a self-paced test session: it loads a question list and participant
' list, moves polling through the PollingClosed, AcceptingLogins and PollingOpen states on
' repeated poll-button clicks, and saves, resets or continues the session. Participant updates
' come in through the public qParticipants queue and progress events through QueueEvent. UI timers
' drain both on the UI thread and refresh a DataTable bound to the participant grid, with oGridMap
' keeping one row per participant key. A one-second countdown works from either a duration or a
' clock end time and can end polling when it runs out, while a five-second timer writes a session
' backup as long as polling is open. The form also switches between a full and a compact layout,
' restoring each hidden panel's saved bounds from oControlInfo.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Public Class frmMain
    Inherits TorleVia.TPForm

#Region "Member Variables"
    'button hover
    Private bPollButtonHover As Boolean = False
    Private bTimerButtonHover As Boolean = False

    Private Const kALL As String = "ABCDEFGHIJ"
    Private oProcess As System.Diagnostics.Process

    ''' <summary>
    ''' Maps each participant's Key to its DataRow in ParticipantData, so a participant queued again
    ''' overwrites its existing row instead of adding a second one; UpdatePartGrid clears it
    ''' whenever the table is rebuilt.
    ''' </summary>
    Private oGridMap As New Dictionary(Of Integer, DataRow)
    ''' <summary>
    ''' Drained every 500 ms by oUpdateGridTimer_Tick, which processes items until the queue is
    ''' empty or its head is Nothing.
    ''' </summary>
    Public qParticipants As Queue(Of TTParticipant)

    Private eSortOrder As SortOrder = SortOrder.None
    ''' <summary>
    ''' Backing table for dgvParticipants. Its six columns are defined by InitializeParticipantData
    ''' and addressed by index: 0 ID, 1 device, 2 first name, 3 last name, 4 user info, 5 status
    ''' image bytes.
    ''' </summary>
    Private ParticipantData As New DataTable
    ''' <summary>
    ''' Distinct assigned device IDs, or anonymous names in anonymous sessions, of participants
    ''' counted as logged in; ProcessLoginCount and ProcessLogoutCount copy its length into
    ''' iLoggedIn after each change.
    ''' </summary>
    Private aLogins As String()
    ''' <summary>
    ''' True while UpdatePartGrid rebuilds the table, so adding or removing single rows skips the
    ''' completed-tests label, which is then written once at the end.
    ''' </summary>
    Private bInitializingParticipantGrid As Boolean = False

    ''' <summary>
    ''' Five-second interval; started when test polling opens and stopped in EndPolling, each tick
    ''' writing the session backup.
    ''' </summary>
    Private WithEvents oBackupTimer As Timer
    ''' <summary>
    ''' Runs at 500 ms from the constructor until the Disposed handler stops it, draining
    ''' oEventQueue on each tick.
    ''' </summary>
    Private WithEvents oUpdateTimer As Timer
    ''' <summary>
    ''' Set once test polling has been opened. While it is set, the next poll click before login
    ''' asks whether to continue the current run or start a new one. It is cleared on reset, load,
    ''' continue, and when polling ends with nothing collected.
    ''' </summary>
    Private bResetSessionPrompt As Boolean = False
    ''' <summary>
    ''' True after OpenLoginPolling has opened device polling for logins; TogglePolling then starts
    ''' the test with ToggleTestStart instead of calling PollTest again, and clears the flag.
    ''' </summary>
    Private bLoginPollingOpen As Boolean = False
    ''' <summary>
    ''' Time of the last accepted click on btnPoll or picPoll, shared by both so a click on one also
    ''' debounces the other.
    ''' </summary>
    Private dClickTime As Date

    ''' <summary>
    ''' Progress events queued by QueueEvent and handled in order by oUpdateTimer_Tick.
    ''' </summary>
    Private oEventQueue As Queue(Of AKProgress)

    ''' <summary>
    ''' Device IDs from the participant list as set up in frmMain_Load, passed through LTrimZeros;
    ''' RemoveDeviceIDFromParticipantList leaves these registered so their owners can log back in.
    ''' </summary>
    Public oPListExistingDeviceIDs As New List(Of String)
#End Region

#Region "Timer Functionality"

    ''' <summary>
    ''' One-second countdown timer; each tick subtracts a second from oTestDuration when one is set
    ''' and then recomputes the display.
    ''' </summary>
    Private WithEvents oTimer As Timer
    ''' <summary>
    ''' Whether the countdown is running rather than paused; CalculateTimeRemaining uses it to
    ''' decide whether reaching zero should stop the timer and advance polling.
    ''' </summary>
    Private bTimerCounting As Boolean
    ''' <summary>
    ''' False while a clock end time is counting, which makes picTimer and btnPauseTimer clicks do
    ''' nothing, so such a deadline cannot be paused from those controls.
    ''' </summary>
    Private bPauseTimerEnabled As Boolean = True
    ''' <summary>
    ''' Whether a countdown reaching zero ends polling. SetTimer sets it back to True on every call,
    ''' and clears it when the dialog leaves no timer while polling is open.
    ''' </summary>
    Private bStopPollingOnTimerEnd As Boolean = True

    ''' <summary>
    ''' Recreated on each press of an add or remove time button; because the field is WithEvents,
    ''' assigning a new Timer hooks oHoldTimer_Tick to it.
    ''' </summary>
    Private WithEvents oHoldTimer As Timer
    ''' <summary>
    ''' Direction for oHoldTimer_Tick: True adds time, False removes it.
    ''' </summary>
    Private bAddingTime As Boolean
    ''' <summary>
    ''' Set once a hold has passed the 800 ms threshold so later ticks keep using the larger step
    ''' rule; cleared on mouse up.
    ''' </summary>
    Private bButtonHeldLong As Boolean = False
    ''' <summary>
    ''' Time of the first hold-timer tick of the current press; Nothing until that tick and reset on
    ''' mouse up.
    ''' </summary>
    Private oHoldStamp As Date

#End Region

#Region "Compact Control Stuff"
    ''' <summary>
    ''' Flipped at the end of ToggleCompactMode; SaveWindowInformation reads it so compact bounds
    ''' are never stored as the window position.
    ''' </summary>
    Private bCompactMode As Boolean
    ''' <summary>
    ''' While compact mode is on, holds the saved anchor, location and size of each hidden panel
    ''' keyed by control Name, plus the form's own bounds under Me.Name. Entries are added on
    ''' entering and removed on leaving, so each key exists only during compact mode.
    ''' </summary>
    Private oControlInfo As Dictionary(Of String, TPControlInfo)

    '------------------------------------------------------------------------------------
    'MENU
    '------------------------------------------------------------------------------------
    Private Sub mnuChangeSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeSize.Click
        Me.ToggleCompactMode()
    End Sub

    ''' <summary>
    ''' Swaps between the full layout and pnlCompact. Entering records the four main panels' bounds,
    ''' hides them, records the form bounds and sizes the form around pnlCompact. Leaving restores
    ''' the form and panel bounds from oControlInfo and removes those entries. The window is forced
    ''' to Normal first so the saved and restored sizes are not maximized ones.
    ''' </summary>
    Public Sub ToggleCompactMode()
        'hide all controls, show new controls then do behind the scenes work (save location if not compact... window size / etc)
        Me.WindowState = FormWindowState.Normal
        ' Layout is suspended so the hide, resize and dock steps are applied together on
        ' ResumeLayout.
        Me.SuspendLayout()

        If bCompactMode = False Then
            'save window positions and change info if it's not in compact mode
            SaveWindowInformation()
            ' MinimumSize is cleared before shrinking so the smaller compact size is not blocked
            ' by the full-mode minimum.
            Me.MinimumSize = Nothing

            Dim cInfo As TPControlInfo

            cInfo = New TPControlInfo
            Me.PrepForCompactMode(Me.pnlToolbarLeft)

            Me.PrepForCompactMode(Me.pnlToolbarRight)

            Me.PrepForCompactMode(Me.pnlMain)

            Me.PrepForCompactMode(Me.pnlTime)

            cInfo.ControlLoc = Me.Location
            cInfo.ControlSize = Me.Size
            Me.oControlInfo.Add(Me.Name, cInfo)

            Me.pnlCompact.Visible = True
            ' Example: with pnlCompact at 299 by 200 and a 24-pixel menu, the form becomes 306 by
            ' 254. The limits set below then let it grow to 459 by 508 but not shrink.
            Me.Height = Me.pnlCompact.Height + Me.mnuMain.Height + 30
            Me.Width = Me.pnlCompact.Width + 7

            ' Fill docking lets pnlCompact stretch when the user enlarges the compact window;
            ' BringToFront keeps it above the hidden panels.
            Me.pnlCompact.Dock = DockStyle.Fill
            Me.pnlCompact.BringToFront()

            Me.mnuChangeSize.Text = My.Resources.Localization.ViewFull

            'adjust max size here - allow them to go up to 1.5x
            Me.MinimumSize = Me.Size
            ' The width factor of 1.5 gives a Double that VB rounds to an Integer for the Size;
            ' height may at most double.
            Me.MaximumSize = New Size(Me.Size.Width * 1.5, Me.Size.Height * 2)
        Else
            ' MaximumSize is cleared before restoring so the saved full-size bounds are not
            ' clamped by the compact limits.
            Me.MaximumSize = Nothing
            Me.pnlCompact.Dock = DockStyle.None
            Me.pnlCompact.Visible = False
            ' Bounds are read back by Name before Remove, so entering and leaving must stay
            ' paired: Item throws on a missing key and the earlier Add throws on a duplicate one.
            Me.Location = oControlInfo.Item(Me.Name).ControlLoc
            Me.Size = oControlInfo.Item(Me.Name).ControlSize
            Me.oControlInfo.Remove(Me.Name)

            PrepForFullMode(Me.pnlToolbarLeft)
            PrepForFullMode(Me.pnlToolbarRight)
            PrepForFullMode(Me.pnlMain)
            PrepForFullMode(Me.pnlTime)

            Me.mnuChangeSize.Text = My.Resources.Localization.ViewCompact

            'set the main menu size back to scaled to full mode size
            Me.MinimumSize = New Size(814, 453)
            Me.MaximumSize = Nothing

        End If

        Me.ResumeLayout()
        ' The flag flips only after the layout work, so SaveWindowInformation above still sees
        ' full mode when entering compact mode.
        Me.bCompactMode = Not bCompactMode

    End Sub

    ''' <summary>
    ''' Records a control's anchor, location and size under its Name, then unanchors and hides it;
    ''' PrepForFullMode restores exactly these three values.
    ''' </summary>
    Public Sub PrepForCompactMode(ByVal oControl As Control)
        Dim cInfo As TPControlInfo
        cInfo = New TPControlInfo
        cInfo.ControlAnchor = oControl.Anchor
        cInfo.ControlLoc = oControl.Location
        cInfo.ControlSize = oControl.Size
        oControlInfo.Add(oControl.Name, cInfo)
        ' Anchoring is cleared so the hidden panel is not resized when the form shrinks to compact
        ' size, keeping its stored full-mode bounds valid.
        oControl.Anchor = AnchorStyles.None
        oControl.Visible = False

    End Sub

    ''' <summary>
    ''' Restores what PrepForCompactMode saved and deletes the entry; the control must have been
    ''' prepared first, because the lookup by Name requires the key.
    ''' </summary>
    Public Sub PrepForFullMode(ByVal oControl As Control)
        oControl.Location = oControlInfo.Item(oControl.Name).ControlLoc
        oControl.Size = oControlInfo.Item(oControl.Name).ControlSize
        oControl.Anchor = oControlInfo.Item(oControl.Name).ControlAnchor

        oControl.Visible = True
        oControlInfo.Remove(oControl.Name)
    End Sub


#End Region

#Region "Menu Events"

    ''' <summary>
    ''' Returns True when the caller may discard or replace the session, and False when it must
    ''' stop. Only a dirty session with responses or responders is checked. With AutoSaveSessions
    ''' on, a successful save returns at once and a failed one falls through to the prompt.
    ''' </summary>
    Public Function CheckUnsavedData() As Boolean
        If Not m_oSession Is Nothing Then
            If m_oSession.IsDirty = True Then
                If m_oSession.HasResponses OrElse m_oSession.ResponderCount > 0 Then

                    If g_oSettings.AutoSaveSessions Then

                        'If AutoSaveSessions is on and the session does not have a file path 
                        'default it to the name of the questionlist + current dateTime, and save it to the session path
                        If m_oSession.FileName = "" Then
                            ' Slashes and colons from the short date and time become hyphens
                            ' because Windows file names cannot contain them; the file goes in the
                            ' session directory with the .tpzx extension.
                            m_oSession.FileName = Repository.SessionDirectory & m_QuestionListName & " " & Now.ToShortDateString.Replace("/", "-") & " " & (Now.ToShortTimeString.Replace(":", "-")) & ".tpzx"
                        End If

                        If SaveSession(False) Then Return True

                    End If

                    Dim ofrmUnsaved As New TTUserControls.frmUnsavedSession
                    ofrmUnsaved.Text = AKNAME

                    Dim oResult As DialogResult = ofrmUnsaved.ShowDialog(Me)

                    ' Cancel stops the caller. Yes saves and stops only if that save fails. No
                    ' writes a backup copy and lets the caller go on, as does any other result.
                    If oResult <> Windows.Forms.DialogResult.Cancel Then
                        If oResult = Windows.Forms.DialogResult.Yes Then
                            If Not SaveSession(False) Then Return False
                        ElseIf oResult = Windows.Forms.DialogResult.No Then
                            Repository.SaveBackupSessionFile(m_oSession, Nothing)
                        End If
                    Else
                        Return False
                    End If
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Empties the current session in place for a new run: responses, responders, feedback, file
    ''' name and backup. It then reapplies the participant list or auto list and anonymity, and
    ''' rebuilds the grid, counters, progress monitor and timer. When the unsaved-data prompt says
    ''' stop, Exit Function leaves the default False, which TogglePolling checks before going on.
    ''' </summary>
    Private Function ResetSession(ByVal ShowSavePrompt As Boolean) As Boolean
        If ShowSavePrompt = True Then
            If CheckUnsavedData() = False Then
                Exit Function
            End If
        End If

        'end current polling session
        Analytics.EndPollingSession(m_oSession)

        'when user resets a session, that is started attempt to pick up on the previous 
        'time they poll they will be prompted about continuing the session or not
        bResetSessionPrompt = False

        ' Deletes the TTSession.xml backup in the repository backup directory before the session
        ' is emptied.
        ResetAllBackupFiles()

        m_oSession.MetaData = Nothing
        m_oSession.Clean()
        m_oSession.ClearResponses()
        m_oSession.ClearResponders()
        m_oSession.ClearUserFeedback()
        ' An empty FileName makes the next SaveSession open the save dialog instead of writing
        ' over the previous run's file.
        m_oSession.FileName() = ""
        m_oSession.ProductName = AKNAME

        btnPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
        picPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
        picPoll.ButtonText = My.Resources.Localization.AcceptLogins
        btnPoll.ButtonText = My.Resources.Localization.AcceptLogins
        ' Buttons go back to Accept Logins and HasLoggedIn is cleared, so the next poll click
        ' starts the login flow again.
        HasLoggedIn = False

        'clear the session and the displayed session
        ParticipantData.Clear()
        dgvParticipants.Refresh()
        ' Pending participant updates are dropped so the grid timer does not re-add rows from the
        ' old run.
        qParticipants.Clear()
        ' The login list becomes an empty array rather than Nothing, and both counters restart at
        ' zero.
        aLogins = New String() {}
        iLoggedIn = 0
        iFeedbackCount = 0

        If Not m_ofrmProgress Is Nothing Then
            m_ofrmProgress.ClearFeedback()
        End If
        m_bNewFeedback = False
        m_sCurrentFeedback = ""

        m_sCurrentFeedback = Nothing
        frmInvalidResponse.Clear()
        frmInvalidDevice.Clear()
        frmInvalidVersion.Clear()

        bRepopulateProgMon = False          'to prevent querying the results file before anything has been saved
        ' The session is first given an empty TTParticipantList, then either an auto list or
        ' m_ParticipantList, the same choice frmMain_Load makes for a new session.
        m_oSession.ApplyParticipantList(New TTParticipantList, Nothing, False)
        If m_Auto Then
            m_oSession.MakeAutoList()
        Else
            m_oSession.ApplyParticipantList(m_ParticipantList, Nothing, False)
        End If
        If m_Anonymous Then
            m_oSession.MakeAnonymous()
        End If
        m_oUserIDBuffer = New List(Of String)
        UpdatePartGrid()
        lblTestsReceivedData.Text = My.Resources.Localization.CompletedTests & " " & m_oSession.ResponderCount
        lblLoginsData.Text = m_oSession.UserSubmittedFeedbackCount
        ' Turned back on only after the grid and labels are rebuilt, so the progress monitor is
        ' repopulated from the emptied session.
        bRepopulateProgMon = True
        If Not m_ofrmProgress Is Nothing Then
            m_ofrmProgress.RepopulateIndividualGrid()
            m_ofrmProgress.InitOverallGrid()
        End If

        'reset the timer
        bTimerSet = False
        ' A new TimeSpan equals Nothing (zero) and a Nothing Date is its minimum value;
        ' CalculateTimeRemaining reads both as no timer and shows the no-time text.
        oTestDuration = New TimeSpan
        oTestEndTime = Nothing
        Me.CalculateTimeRemaining()

        Return True

    End Function

    ''' <summary>
    ''' AlwaysRename forces the save dialog, as Save As New does. Returns False when there is no
    ''' session, when the dialog is canceled or no file name exists after it, or when the save fails.
    ''' </summary>
    Private Function SaveSession(ByVal AlwaysRename As Boolean) As Boolean
        If m_oSession Is Nothing Then
            Return False
        End If

        Dim sOriginalName = m_oSession.Name
        Dim bCanceled As Boolean = False
        Dim bChanged As Boolean = False

        ' The dialog appears for Save As New or when the session has never been saved. The
        ' proposed name is the question list name, or the localized default, followed by the date
        ' and time with characters that are not allowed in file names replaced.
        If m_oSession.FileName = "" Or AlwaysRename Then
            Dim ofrmSave As New SaveFileDialog
            ofrmSave.InitialDirectory = Repository.SessionDirectory
            If Not m_QuestionListName = "" Then
                ofrmSave.FileName = m_QuestionListName & " " & Now.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "-")
            Else
                ofrmSave.FileName = My.Resources.Localization.DefaultNewSessionFilename & Now.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "-")
            End If
            ofrmSave.Filter = "Session Files (*.tpzx)|*.tpzx"

            If ofrmSave.ShowDialog <> DialogResult.Cancel Then
                m_oSession.FileName = ofrmSave.FileName
                bChanged = True
            Else
                bCanceled = True
            End If
        End If

        ' Buttons return to Accept Logins whenever the dialog was not canceled, before the write
        ' runs, so they are reset even if the save then fails.
        If bCanceled = False Then
            btnPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
            picPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
            picPoll.ButtonText = My.Resources.Localization.AcceptLogins
            btnPoll.ButtonText = My.Resources.Localization.AcceptLogins
            HasLoggedIn = False
        End If

        'go through all the questions and add the responders to the participant list of the question
        If Not bCanceled AndAlso Not m_oSession.FileName() = "" Then
            Dim bResult As Boolean

            ' The session Name is set to the file name only for the write and restored from
            ' sOriginalName afterward, so the stored file carries the chosen name while the
            ' in-memory Name is unchanged.
            m_oSession.name = m_oSession.PlainFileName

            ' Questions flagged IncludeinParticipantList copy their responders into the
            ' participant list before the file is written.
            For Each oQuestion In m_oSession.Questions
                If oQuestion.IncludeinParticipantList Then oQuestion.AddToParticipantList()
            Next

            bResult = Repository.SaveSessionFile(m_oSession, Nothing, m_oSession.FileName, True)

            'if save is successful, save a copy in the repository
            If bResult Then Repository.SecondarySave(m_oSession.FileName)
            m_oSession.Name = sOriginalName
            Return bResult
        End If

        ' Reached when the dialog was canceled or no file name is set.
        Return False
    End Function

    ''' <summary>
    ''' Replaces the current session with a test from the integrations dialog. The old session goes
    ''' through the unsaved-data check and a reset first. The new one is forced to self-paced,
    ''' pointed at the active session path and given the supplied participant list. It is then
    ''' marked clean, so loading it does not count as an unsaved change.
    ''' </summary>
    Private Sub LoadTest(ByVal test As TTSession, ByVal participantList As TTParticipantList)

        If CheckUnsavedData() = False Then
            Exit Sub
        End If

        'end current polling session
        Analytics.EndPollingSession(m_oSession)

        ResetSession(False)
        bResetSessionPrompt = False
        HasLoggedIn = False
        m_bSetQuestionStartTime = False
        m_oSession = test
        m_oSession.SessionType = TTSessionType.SelfPacedSession
        m_oSession.WorkingDirectory = Repository.ActiveSessionPath
        m_oSession.ApplyParticipantList(participantList, Nothing, False)
        ' The list name comes from the session Name here, while ContinueSession uses the plain
        ' file name.
        m_QuestionListName = m_oSession.name
        InitializeSession()

        m_oSession.Clean()
        UpdateTestInfo(m_oSession)
        UpdatePartGrid()
        ' Feedback already stored in the loaded session is added to the running count so the
        ' messages indicator can reflect it.
        IncrementFeedbackCount(m_oSession.UserSubmittedFeedbackCount)
        If Not m_ofrmProgress Is Nothing Then
            m_ofrmProgress.RepopulateIndividualGrid()
            m_ofrmProgress.InitOverallGrid()
        End If

    End Sub

    ''' <summary>
    ''' Opens a saved .tpzx file to continue it. After the unsaved-data check and the file dialog,
    ''' the current session is ended and reset, and then the file is loaded. Unreadable,
    ''' non-self-paced, merged and anonymous sessions are each refused with a message. An accepted
    ''' session is installed and its participant states are rebuilt by InitializeSession; if
    ''' ShowPollMenu leaves HasLoggedIn set, login polling opens straight away.
    ''' </summary>
    Private Sub ContinueSession()
        Dim oSession As TTSession

        If CheckUnsavedData() = False Then
            Exit Sub
        End If

        Dim oFileDialog As New OpenFileDialog
        oFileDialog.InitialDirectory = Repository.SessionDirectory
        oFileDialog.Filter = "Session Files (*.tpzx)|*.tpzx"

        If oFileDialog.ShowDialog <> DialogResult.Cancel Then

            'end current polling session
            Analytics.EndPollingSession(m_oSession)

            'Analytics, meant to change this WasContinued to true
            Analytics.PollingSession.wasContinued = True

            ResetSession(False)
            bResetSessionPrompt = False
            HasLoggedIn = False
            m_bSetQuestionStartTime = False

            ' A Nothing result means the file could not be read, and it is reported as corrupted.
            oSession = Repository.LoadSessionFile(oFileDialog.FileName, m_WorkingSessionPath, Nothing)

            If oSession Is Nothing Then
                Repository.DisplayCorruptedFileMessage(oFileDialog.FileName)
                Exit Sub
            End If

            If Not oSession.SessionType = TTSessionType.SelfPacedSession Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidSessionMsg, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
                Exit Sub
            End If
            If oSession.Merged Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidSession_Merged, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
                Exit Sub
            End If
            If oSession.IsAnonymous Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.AnonymousSessionMsg, MsgBoxStyle.OkOnly, AKNAME, Nothing, "OK")
                Exit Sub
            End If

            m_oSession = oSession

            m_QuestionListName = m_oSession.PlainFileName

            InitializeSession()

            m_oSession.Clean()
            UpdateTestInfo(m_oSession)
            UpdatePartGrid()
            IncrementFeedbackCount(m_oSession.UserSubmittedFeedbackCount)
            If Not m_ofrmProgress Is Nothing Then
                m_ofrmProgress.RepopulateIndividualGrid()
                m_ofrmProgress.InitOverallGrid()
            End If

            ' HasLoggedIn is read right after ShowPollMenu to decide whether login polling opens
            ' now.
            ShowPollMenu()

            If HasLoggedIn Then
                btnPoll.ButtonImage = My.Resources.Resources.startPoll_32
                picPoll.ButtonImage = My.Resources.Resources.startPoll_32
                picPoll.ButtonText = My.Resources.Localization.StartPolling
                btnPoll.ButtonText = My.Resources.Localization.StartPolling
                OpenLoginPolling()
                ResponseDevices.PollingState = TTPollingState.AcceptingLogins
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares a freshly loaded session by forcing the self-paced type and the active working
    ''' directory. It then sets each participant's TestSubmitStatus from its responder's TestState:
    ''' Complete, InProgress, or NotReceived for anything else. It also copies the responder's
    ''' version when the session has versions. Participants without a responder keep their current
    ''' status.
    ''' </summary>
    Private Sub InitializeSession()

        If m_oSession Is Nothing Then Exit Sub

        m_oSession.SessionType = TTSessionType.SelfPacedSession
        m_oSession.WorkingDirectory = Repository.ActiveSessionPath

        'set the test status if the user logged in and submitted responses
        For Each oPart In m_oSession.Participants
            Dim oResponder = oPart.Responder
            If Not oResponder Is Nothing Then
                If m_oSession.HasVersions AndAlso Not oResponder.Version Is Nothing Then
                    oPart.ValidVersionRef = oResponder.Version
                End If
                Select Case oResponder.TestState
                    Case TTResponder.eTestState.Complete
                        oPart.TestSubmitStatus = TTSubmitStatus.Complete
                    Case TTResponder.eTestState.InProgress
                        oPart.TestSubmitStatus = TTSubmitStatus.InProgress
                        oResponder.TestState = TTResponder.eTestState.InProgress
                    Case Else
                        oPart.TestSubmitStatus = TTSubmitStatus.NotReceived
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes only the TTSession.xml backup in the repository backup directory, returning True
    ''' whether or not the file existed.
    ''' </summary>
    Public Function ResetAllBackupFiles() As Boolean
        'remove the backup session file
        If System.IO.File.Exists(Repository.RepositoryBackupDirectory & "TTSession.xml") Then
            System.IO.File.Delete(Repository.RepositoryBackupDirectory & "TTSession.xml")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Accepts either a file or a directory path; a directory is deleted with all its contents, and
    ''' a missing path is ignored.
    ''' </summary>
    Private Sub DeleteIfExists(ByVal sFile As String)
        If System.IO.File.Exists(sFile) Then
            System.IO.File.Delete(sFile)
        ElseIf System.IO.Directory.Exists(sFile) Then
            System.IO.Directory.Delete(sFile, True)
        End If
    End Sub

    ''' <summary>
    ''' Stops the event drain when the form is disposed, so no further ticks process queued events.
    ''' </summary>
    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not Me.oUpdateTimer Is Nothing Then
            Me.oUpdateTimer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Save, Save As New and Reset are enabled only when the session has responses or responders
    ''' and polling is closed; Continue Prior Session is enabled only when polling is closed.
    ''' </summary>
    Private Sub mnuSession_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSession.DropDownOpened
        If Not m_oSession Is Nothing AndAlso (m_oSession.HasResponses Or m_oSession.ResponderCount > 0) And ResponseDevices.PollingState = TTPollingState.PollingClosed Then
            mnuSaveAnsKeySession.Enabled = True
            mnuResetAnsKeySession.Enabled = True
            mnuSaveAsNew.Enabled = True
        Else
            mnuSaveAnsKeySession.Enabled = False
            mnuResetAnsKeySession.Enabled = False
            mnuSaveAsNew.Enabled = False
        End If

        mnuContinuePriorSession.Enabled = ResponseDevices.PollingState = TTPollingState.PollingClosed
    End Sub
    Private Sub mnuSaveAnsKeySession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAnsKeySession.Click
        SaveSession(False)
    End Sub

    Private Sub mnuSaveAsNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAsNew.Click
        SaveSession(True)
    End Sub

    Private Sub mnuResetAnsKeySession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetAnsKeySession.Click
        ResetSession(True)
    End Sub

    Private Sub mnuContinuePriorSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContinuePriorSession.Click
        ContinueSession()
    End Sub

    Private Sub mnuSetTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetTimer.Click
        SetTimer()

    End Sub

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        g_oSettings.DisplaySettings()
    End Sub

    Private Sub mnuProgressMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProgressMonitor.Click
        ShowProgressMonitor(frmProgressMonitor.ActivePanel.IndividualProgress)
    End Sub

#End Region

#Region "Button Events"

    Private Sub btnLiveResults_Click() Handles btnLiveResults.ButtonClicked
        ShowProgressMonitor(frmProgressMonitor.ActivePanel.IndividualProgress)
    End Sub

    Private Sub btnMessages_ButtonClicked() Handles btnMessages.ButtonClicked
        ShowProgressMonitor(frmProgressMonitor.ActivePanel.Feedback)
    End Sub

    Private Sub lblTestsReceivedData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTestsReceivedData.Click
        ShowProgressMonitor(frmProgressMonitor.ActivePanel.OverallProgress)
    End Sub

    ''' <summary>
    ''' Creates the progress monitor on first use, opened on the requested panel. Later calls
    ''' restore it from minimized, bring it to the front and switch to that panel.
    ''' </summary>
    Private Sub ShowProgressMonitor(ByVal eActivePanel As frmProgressMonitor.ActivePanel)
        If m_ofrmProgress Is Nothing Then
            m_ofrmProgress = New frmProgressMonitor(eActivePanel)
            m_ofrmProgress.Show()
        Else
            If m_ofrmProgress.WindowState = FormWindowState.Minimized Then m_ofrmProgress.WindowState = FormWindowState.Normal
            m_ofrmProgress.BringToFront()
            m_ofrmProgress.DisplayPanel(eActivePanel)
        End If
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        TKShowBar.DisplayHelp()

    End Sub

    Private Sub btnHelp_Click() Handles btnHelp.ButtonClicked
        TKShowBar.DisplayHelp()
    End Sub

    ''' <summary>
    ''' Integrations are allowed only while the poll button reads Accept Logins or Save, the two
    ''' texts the code sets when polling is closed; the check reads the button text rather than
    ''' ResponseDevices.PollingState.
    ''' </summary>
    Private Sub mnuTools_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools.DropDownOpening
        If btnPoll.ButtonText = My.Resources.Localization.AcceptLogins OrElse btnPoll.ButtonText = My.Resources.Localization.Save Then
            mnuIntegrations.Enabled = True
        Else
            mnuIntegrations.Enabled = False
        End If
    End Sub

#End Region

#Region "Gridview Methods"


    '------------------------------------------------------------------------------------
    'GRID
    '------------------------------------------------------------------------------------
    Private Sub oUpdateGridTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oUpdateGridTimer.Tick
        ' Drains queued participant updates on each 500 ms tick. A participant whose status is
        ' NotReceived is treated as logged out: it leaves the login count and may lose its device
        ' registration. Its row is then removed if it has no ID and refreshed otherwise. Every
        ' other participant is added or refreshed.
        Do While qParticipants.Count > 0 AndAlso Not qParticipants.Peek Is Nothing

            Dim oPart As TTParticipant = qParticipants.Dequeue
            Dim dLastTime As Date
            dLastTime = Now

            If CheckRemoveParticipant(oPart) Then
                ProcessLogoutCount(oPart)
                RemoveDeviceIDFromParticipantList(oPart)
                If String.IsNullOrEmpty(oPart.ID) Then
                    RemoveParticipantFromGrid(oPart)
                Else
                    AddParticipantToGrid(oPart)
                End If
            Else
                AddParticipantToGrid(oPart)
            End If

            ' DoEvents keeps the window responsive during a long drain, and lets other pending
            ' messages, timer ticks included, run before the next item.
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Finds the row through oGridMap, so only participants added through AddParticipantToGrid can
    ''' be removed; unknown keys are ignored.
    ''' </summary>
    Public Sub RemoveParticipantFromGrid(ByVal oPart As TTParticipant)
        If oPart Is Nothing Then Exit Sub
        If oGridMap.ContainsKey(oPart.Key) Then
            Dim oRow = oGridMap(oPart.Key)
            ParticipantData.Rows.Remove(oRow)
            oGridMap.Remove(oPart.Key)
        End If
        If bInitializingParticipantGrid = False Then
            lblTestsReceivedData.Text = My.Resources.Localization.CompletedTests & " " & m_oSession.CompletedTests
        End If
    End Sub

    ''' <summary>
    ''' Writes one participant's values into its mapped row, creating and mapping a blank row the
    ''' first time the key is seen. Column 1 shows a device only when one is assigned or exactly one
    ''' is registered. Column 5 gets the status image bytes, and building them can also update the
    ''' login count.
    ''' </summary>
    Public Sub AddParticipantToGrid(ByVal oPart As TTParticipant)
        If oPart Is Nothing Then Exit Sub

        'most likely, the participant is coming in from the update grid queue
        'so we should find his or her row and overwrite it
        Dim oRow As DataRow
        If oGridMap.ContainsKey(oPart.Key) Then
            oRow = oGridMap(oPart.Key)
        Else
            ' Only five values are supplied; column 5 starts empty and is filled below.
            oRow = ParticipantData.Rows.Add("", "", "", "", "")
            oGridMap.Add(oPart.Key, oRow)
        End If

        'don't set the text of the participant, but the participant
        oRow.Item(0) = oPart.ID

        ' With several devices and none assigned, the device cell is left blank instead of picking
        ' one of them.
        If (oPart.AssignedDeviceID IsNot Nothing AndAlso oPart.AssignedDeviceID.Length > 0) OrElse oPart.DeviceCount = 1 Then
            oRow.Item(1) = ValidateString(GetParticipantDeviceID(oPart))
        Else
            oRow.Item(1) = ""
        End If
        oRow.Item(2) = ValidateString(oPart.FirstName)
        oRow.Item(3) = ValidateString(oPart.LastName)
        oRow.Item(4) = ValidateString(oPart.Userinfo)
        ' The row's table index is used as the grid row index for the status tooltip; a row just
        ' added may not be in the grid yet, and then only the image is set.
        Dim iIndex As Integer = ParticipantData.Rows.IndexOf(oRow)
        If iIndex < dgvParticipants.Rows.Count() Then
            oRow(5) = GetReceivedStatusImage(oPart, dgvParticipants.Rows(iIndex))
        Else
            oRow(5) = GetReceivedStatusImage(oPart, Nothing)
        End If

        If bInitializingParticipantGrid = False Then
            lblTestsReceivedData.Text = My.Resources.Localization.CompletedTests & " " & m_oSession.CompletedTests
        End If
    End Sub

    ''' <summary>
    ''' Only NotReceived counts as removal; Complete, Invalid and InProgress participants stay in
    ''' the grid.
    ''' </summary>
    Private Function CheckRemoveParticipant(ByVal oPart As TTParticipant) As Boolean
        If oPart.TestSubmitStatus = TTSubmitStatus.NotReceived Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Unregisters the device of a removed participant so it cannot log in again until the session
    ''' is reset, unless its ID was on the participant list at load. The exemption check passes the
    ''' ID through LTrimZeros, the same way the exemption list was built.
    ''' </summary>
    Private Sub RemoveDeviceIDFromParticipantList(ByVal oPart As TTParticipant)
        'when we remove a participant, revent them from logging in until the session is reset
        'unless it is on the participant list, in which case we do allow them to log back in...
        Dim DeviceID As String = GetParticipantDeviceID(oPart)
        If Not m_ofrmMain.oPListExistingDeviceIDs.Contains(PublicMethods.LTrimZeros(DeviceID)) AndAlso Not m_oSession.ParticipantList.Participants(DeviceID) Is Nothing Then
            m_oSession.ParticipantList.Participants(DeviceID).Unregister(DeviceID)
        End If
    End Sub

    ''' <summary>
    ''' Numeric status codes: 0 not received, 1 complete, 2 invalid, 3 in progress while logins are
    ''' accepted, 4 in progress otherwise. These numbers line up with the image positions in
    ''' ilComplete.
    ''' </summary>
    Private Function GetReceivedStatus(ByVal oParticipant As TTParticipant) As Integer
        Select Case oParticipant.TestSubmitStatus
            Case TTSubmitStatus.Complete
                Return 1
            Case TTSubmitStatus.Invalid
                Return 2
            Case TTSubmitStatus.InProgress
                If ResponseDevices.PollingState = TTPollingState.AcceptingLogins Then
                    Return 3
                Else
                    Return 4
                End If
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Status icons built once in the constructor and read by position in GetReceivedStatusImage;
    ''' ilComplete holds five images and ilInvalid three.
    ''' </summary>
    Private ilComplete As ImageList
    Private ilInvalid As ImageList

    ''' <summary>
    ''' Returns PNG bytes for the participant's status icon, because column 5 of ParticipantData is
    ''' a Byte() column; when a grid row is given, its status cell tooltip is set too. In-progress
    ''' participants get icon 3 while logins are accepted and icon 4 otherwise. Both of those paths
    ''' call ProcessLoginCount, so building an in-progress row is what adds a participant to the
    ''' login count.
    ''' </summary>
    Private Function GetReceivedStatusImage(ByVal oParticipant As TTParticipant, ByVal dRow As DataGridViewRow) As Byte()

        Dim oReceivedStatusImage As Image
        Dim oMemoryStream As IO.MemoryStream
        Dim bNoLogin As Byte()
        Dim bComplete As Byte()
        Dim bElipsisFeedback As Byte()
        Dim bInProgressFeedback As Byte()

        Select Case oParticipant.TestSubmitStatus
            Case TTSubmitStatus.Complete
                oReceivedStatusImage = ilComplete.Images(1)

                If bComplete Is Nothing Then
                    oMemoryStream = New IO.MemoryStream()
                    ' The image is saved as PNG into a memory stream and its bytes returned, which
                    ' the bound grid renders in its image column.
                    oReceivedStatusImage.Save(oMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
                    bComplete = oMemoryStream.ToArray
                End If

                GetReceivedStatusImage = bComplete
                If dRow IsNot Nothing Then dRow.Cells(5).ToolTipText = My.Resources.Localization.TestReceived


            Case TTSubmitStatus.Invalid
                ' Invalid tests use ilInvalid position 1 and set no tooltip.
                oReceivedStatusImage = ilInvalid.Images(1)
                If bComplete Is Nothing Then
                    oMemoryStream = New IO.MemoryStream()
                    oReceivedStatusImage.Save(oMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
                    bComplete = oMemoryStream.ToArray
                End If

                GetReceivedStatusImage = bComplete

            Case TTSubmitStatus.InProgress
                If ResponseDevices.PollingState = TTPollingState.AcceptingLogins Then
                    oReceivedStatusImage = ilComplete.Images(3)
                    If bInProgressFeedback Is Nothing Then
                        oMemoryStream = New IO.MemoryStream()
                        oReceivedStatusImage.Save(oMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
                        bInProgressFeedback = oMemoryStream.ToArray
                    End If

                    GetReceivedStatusImage = bInProgressFeedback
                    If dRow IsNot Nothing Then dRow.Cells(5).ToolTipText = My.Resources.Localization.LoggedIn
                    ProcessLoginCount(oParticipant)

                Else
                    oReceivedStatusImage = ilComplete.Images(4)
                    If bElipsisFeedback Is Nothing Then
                        oMemoryStream = New IO.MemoryStream()
                        oReceivedStatusImage.Save(oMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
                        bElipsisFeedback = oMemoryStream.ToArray
                    End If

                    GetReceivedStatusImage = bElipsisFeedback
                    If dRow IsNot Nothing Then dRow.Cells(5).ToolTipText = My.Resources.Localization.InProgress
                    ProcessLoginCount(oParticipant)
                End If
            Case Else
                oReceivedStatusImage = ilComplete.Images(0)
                If bNoLogin Is Nothing Then
                    oMemoryStream = New IO.MemoryStream()
                    oReceivedStatusImage.Save(oMemoryStream, System.Drawing.Imaging.ImageFormat.Png)
                    bNoLogin = oMemoryStream.ToArray
                End If

                GetReceivedStatusImage = bNoLogin
        End Select

    End Function

    ''' <summary>
    ''' Clears the view sort before dropping the columns, then defines the six columns; only
    ''' ParticipantID and Status get explicit types, and the others default to String.
    ''' </summary>
    Private Sub InitializeParticipantData()

        ParticipantData.DefaultView.Sort = ""

        ParticipantData.Columns.Clear()
        ParticipantData.Rows.Clear()
        ParticipantData.Columns.Add("ParticipantID", Type.GetType("System.String"))
        ParticipantData.Columns.Add("DeviceID")
        ParticipantData.Columns.Add("FirstName")
        ParticipantData.Columns.Add("LastName")
        ParticipantData.Columns.Add("UserID")
        ParticipantData.Columns.Add("Status", Type.GetType("System.Byte[]"))
    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid from the session's participant list: sets the list caption,
    ''' recreates the table and map, re-adds every participant and rebinds. It then applies column
    ''' widths and localized headers. The completed-tests label is written once at the end, while
    ''' bInitializingParticipantGrid suppresses per-row updates.
    ''' </summary>
    Private Sub UpdatePartGrid()

        bInitializingParticipantGrid = True

        Dim sPList As String
        If m_oSession.IsAnonymous Then
            gbPartList.Text = My.Resources.Localization.AnonymousList
        ElseIf m_oSession.IsAutoList Or m_oSession.ParticipantList.Name = "" Then
            gbPartList.Text = My.Resources.Localization.AutoList
        Else
            sPList = m_oSession.ParticipantList.Name
            ' Names over 60 characters are cut to their first 60 and followed by an ellipsis and
            ' spaces; a 75-character name, for example, loses its last 15 characters.
            If sPList.Length > 60 Then
                sPList = sPList.Substring(0, 60)
                sPList &= "...     "
            End If
            gbPartList.Text = sPList
        End If

        InitializeParticipantData()
        oGridMap.Clear()

        'load the list
        For Each oPart As TTParticipant In m_oSession.ParticipantList.Participants
            AddParticipantToGrid(oPart)
        Next

        dgvParticipants.DataSource = ParticipantData

        ' Column 0 holds the participant ID. It is hidden.
        If dgvParticipants.ColumnCount >= 6 Then
            Me.dgvParticipants.Columns(0).Visible = False
            Me.dgvParticipants.Columns(1).Width = 90
            Me.dgvParticipants.Columns(1).HeaderText = My.Resources.Localization.DeviceID
            Me.dgvParticipants.Columns(2).Width = 86
            Me.dgvParticipants.Columns(2).HeaderText = My.Resources.Localization.FirstName
            Me.dgvParticipants.Columns(3).Width = 86
            Me.dgvParticipants.Columns(3).HeaderText = My.Resources.Localization.LastName
            Me.dgvParticipants.Columns(4).Width = 69
            Me.dgvParticipants.Columns(4).HeaderText = My.Resources.Localization.UserId
            Me.dgvParticipants.Columns(5).Width = 50
            Me.dgvParticipants.Columns(5).HeaderText = My.Resources.Localization.Status
            ' Of the grid columns, only the status column is set to automatic sorting here.
            Me.dgvParticipants.Columns(5).SortMode = DataGridViewColumnSortMode.Automatic
        End If

        lblTestsReceivedData.Text = My.Resources.Localization.CompletedTests & " " & m_oSession.CompletedTests
        bInitializingParticipantGrid = False

    End Sub

    ''' <summary>
    ''' Adds the participant's assigned device ID, or its anonymous name in anonymous sessions, to
    ''' aLogins if it is absent, then refreshes iLoggedIn and the label. Example: with aLogins
    ''' holding "1A", adding "2B" gives a count of 2, and adding "1A" again leaves it at 2 because
    ''' the loop finds the existing entry.
    ''' </summary>
    Private Sub ProcessLoginCount(ByVal Participant As TTParticipant)

        Dim bFound As Boolean = False
        Dim iIndex As Integer
        Dim oName As String

        oName = Participant.AssignedDeviceID
        If m_oSession.IsAnonymous Then
            oName = Participant.AnonymousName
        End If

        If Not aLogins Is Nothing Then
            For iIndex = 0 To UBound(aLogins)
                If aLogins(iIndex) = oName Then
                    bFound = True
                    Exit For
                End If
            Next
        Else
            ' ReDim to -1 makes an empty array, so UBound is -1 and the append below produces a
            ' one-element array.
            ReDim aLogins(-1)
        End If

        If bFound = False Then
            ' Each append grows the array by one with ReDim Preserve, which copies the existing
            ' entries into the new array.
            ReDim Preserve aLogins(UBound(aLogins) + 1)
            aLogins(UBound(aLogins)) = oName
            iLoggedIn = aLogins.Length
        End If

        lblLoginsData.Text = iLoggedIn

    End Sub

    ''' <summary>
    ''' Reverse of ProcessLoginCount: removes the participant's key from aLogins when present and
    ''' updates the count. A participant that was never counted leaves the count unchanged, though
    ''' the label is still rewritten.
    ''' </summary>
    Private Sub ProcessLogoutCount(ByVal Participant As TTParticipant)

        Dim bFound As Boolean = False
        Dim iIndex As Integer
        Dim helperArray As ArrayList

        Dim strName As String = Participant.AssignedDeviceID
        If m_oSession.IsAnonymous Then
            strName = Participant.AnonymousName
        End If

        If Not aLogins Is Nothing Then
            For iIndex = 0 To UBound(aLogins)
                If aLogins(iIndex) = strName Then
                    bFound = True
                    Exit For
                End If
            Next
        End If

        If bFound = True Then
            ' ArrayList.Remove deletes only the first match, which is enough because
            ' ProcessLoginCount never stores the same key twice.
            helperArray = New ArrayList(aLogins)
            helperArray.Remove(strName)
            aLogins = helperArray.ToArray(GetType(String))
            iLoggedIn = aLogins.Length
        End If

        lblLoginsData.Text = iLoggedIn
    End Sub

    ''' <summary>
    ''' A column 5 click while not polling looks up the participant by the row's device ID, with
    ''' leading zeros trimmed and upper-cased. Invalid tests with responses open version
    ''' validation, and the grid is rebuilt after the dialog closes.
    ''' </summary>
    Private Sub dgvParticipants_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvParticipants.CellMouseClick

        ' Header clicks report row -1 and are ignored.
        If e.RowIndex = -1 Then Exit Sub

        'validate the version when invalid version is clicked
        If e.ColumnIndex = 5 Then
            If Not ResponseDevices.IsPolling() Then
                Dim sDeviceID As String = PublicMethods.LTrimZeros(dgvParticipants.Rows(e.RowIndex).Cells(1).Value.ToString()).ToUpper()
                If sDeviceID <> "" Then
                    'if a row containging an invalid version is selected
                    'check if the version is valid in version list
                    Dim oParticipant As TTParticipant
                    oParticipant = m_oSession.ParticipantList.Participants(sDeviceID)
                    ' Only participants with at least one response and Invalid status open the
                    ' version dialog; UpdatePartGrid then redraws every row to pick up any status
                    ' change the dialog made.
                    If oParticipant.ResponseCount > 0 Then
                        If oParticipant.TestSubmitStatus = TTSubmitStatus.Invalid Then
                            Dim ofrmValidateVersion As New frmValidateVersion(oParticipant)
                            ofrmValidateVersion.ShowDialog()
                            UpdatePartGrid()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as any grid row's cell in the given column has a Tag other than
    ''' NOTRECEIVED.
    ''' </summary>
    Private Function ColumnContainsData(ByVal ColumnIndex As Integer) As Boolean
        Dim i As Integer = 0
        For i = 0 To dgvParticipants.Rows.Count - 1
            If dgvParticipants.Rows(i).Cells(ColumnIndex).Tag <> "NOTRECEIVED" Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub dgvParticipants_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvParticipants.CellMouseDoubleClick
    End Sub

    Private Sub dgvParticipants_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvParticipants.CellMouseEnter
        If ResponseDevices.IsPolling() Then Exit Sub

        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 4 AndAlso Not dgvParticipants.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing AndAlso dgvParticipants.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString().ToUpper() = "INVALID" Then
        End If

    End Sub

    Private Sub dgvParticipants_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvParticipants.CellMouseLeave
        If ResponseDevices.IsPolling() Then Exit Sub
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 4 AndAlso Not dgvParticipants.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing AndAlso dgvParticipants.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag.ToString().ToUpper() = "INVALID" Then
        End If
    End Sub

    Public Sub ToggleInvalidTestButtons()
        Dim row As DataGridViewRow
        If ResponseDevices.IsPolling Then
            For Each row In dgvParticipants.Rows
                If Not row.Cells(4).Tag Is Nothing AndAlso row.Cells(4).Tag.ToString().ToUpper() = "INVALID" Then
                End If
            Next row
        Else
            For Each row In dgvParticipants.Rows
                If Not row.Cells(4).Tag Is Nothing AndAlso row.Cells(4).Tag.ToString().ToUpper() = "INVALID" Then
                End If
            Next row

        End If
    End Sub

    Private Sub dgvParticipants_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvParticipants.ColumnHeaderMouseClick
    End Sub

    Private Sub dgvParticipants_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvParticipants.DataBindingComplete
    End Sub
#End Region

#Region "Session / Polling"

    '------------------------------------------------------------------------------------
    'BUTTON / SYSTEM EVENTS
    '------------------------------------------------------------------------------------

    Private Sub btnPoll_ButtonClicked() Handles btnPoll.ButtonClicked

        'don't let double-clicked buttons get through
        If dClickTime <> Nothing Then
            ' Clicks within 500 ms of the last accepted click are dropped. Example: clicks at 0,
            ' 300 and 600 ms run TogglePolling at 0 and 600 ms, because the dropped click does not
            ' move dClickTime.
            Dim ts As TimeSpan = Now - dClickTime
            Dim tsThreshold As New TimeSpan(0, 0, 0, 0, 500)
            If ts < tsThreshold Then Exit Sub
        End If
        dClickTime = Now

        TogglePolling()
    End Sub

    Private Sub picPoll_Click() Handles picPoll.ButtonClicked

        'don't let double-clicked buttons get through
        If dClickTime <> Nothing Then
            ' Same debounce as btnPoll, sharing dClickTime because both controls toggle polling.
            Dim ts As TimeSpan = Now - dClickTime
            Dim tsThreshold As New TimeSpan(0, 0, 0, 0, 500)
            If ts < tsThreshold Then Exit Sub
        End If
        dClickTime = Now

        TogglePolling()
    End Sub

    ''' <summary>
    ''' Advances polling one step per click. Before login, a click either shows the warning, asks
    ''' about the previous run, or goes through ShowPollMenu and opens login polling. From
    ''' AcceptingLogins it opens test polling, from PollingOpen it ends polling, and from
    ''' PollingClosed it saves. Menu items are then enabled to match the new state.
    ''' </summary>
    Private Sub TogglePolling()
        'if user clicks to poll while not logged in, inform them they need to clock the button again to start polling

        If HasLoggedIn = False Then
            Dim sMsg As String = My.Resources.Localization.SelfPacedWarning

            ' Polling needs at least one RF receiver and one question; otherwise only the warning
            ' is shown.
            If g_oResponseSource.ChannelManager.RFReceivers.Count = 0 OrElse m_oSession.QuestionCount = 0 Then
                TTUI.TTMsgBox.ShowForm(sMsg, MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
                Exit Sub
            End If

            If bResetSessionPrompt Then

                ' StartNew resets the session behind the save prompt and then runs the same login
                ' setup as a first click; ContinueCurrent keeps the data, marks the user as logged
                ' in and opens login polling.
                Select Case frmOpenSession.ShowForm()
                    Case frmOpenSession.Result.StartNew
                        If Not ResetSession(True) Then Exit Sub
                        ShowPollMenu()
                        If HasLoggedIn Then
                            btnPoll.ButtonImage = My.Resources.Resources.startPoll_32
                            picPoll.ButtonImage = My.Resources.Resources.startPoll_32
                            btnPoll.ButtonText = My.Resources.Localization.StartPolling
                            picPoll.ButtonText = My.Resources.Localization.StartPolling
                            OpenLoginPolling()
                            ResponseDevices.PollingState = TTPollingState.AcceptingLogins
                        End If
                        Exit Sub
                    Case frmOpenSession.Result.Cancel
                        Exit Sub
                    Case frmOpenSession.Result.ContinueCurrent
                        HasLoggedIn = True
                        btnPoll.ButtonImage = My.Resources.Resources.startPoll_32
                        picPoll.ButtonImage = My.Resources.Resources.startPoll_32
                        btnPoll.ButtonText = My.Resources.Localization.StartPolling
                        picPoll.ButtonText = My.Resources.Localization.StartPolling
                        OpenLoginPolling()
                        ' This case does not exit, so the same click continues into the
                        ' AcceptingLogins branch below and opens test polling at once.
                        ResponseDevices.PollingState = TTPollingState.AcceptingLogins
                End Select
            Else
                ShowPollMenu()
                If HasLoggedIn Then
                    btnPoll.ButtonImage = My.Resources.Resources.startPoll_32
                    picPoll.ButtonImage = My.Resources.Resources.startPoll_32
                    btnPoll.ButtonText = My.Resources.Localization.StartPolling
                    picPoll.ButtonText = My.Resources.Localization.StartPolling
                    OpenLoginPolling()
                    ResponseDevices.PollingState = TTPollingState.AcceptingLogins
                Else
                    btnPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
                    picPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
                    btnPoll.ButtonText = My.Resources.Localization.AcceptLogins
                    picPoll.ButtonText = My.Resources.Localization.AcceptLogins

                    EndPolling()
                    ResponseDevices.PollingState = TTPollingState.PollingClosed
                End If
                Exit Sub
            End If
        End If

        If ResponseDevices.PollingState = TTPollingState.AcceptingLogins Then
            ' The session needs versions or questions before test polling opens; otherwise a
            ' message is shown and the state is unchanged.
            If m_oSession IsNot Nothing AndAlso (m_oSession.VersionCount > 0 Or m_oSession.QuestionCount > 0) Then
                ' Acuity and BRIRERA sources always enforce the roster and refuse new devices.
                ' Otherwise the setting decides, and AcceptNewDevices is always its opposite.
                ' OpenLoginPolling repeats this block, so keep the two in step.
                If m_oSession.QuestionListSource("lmsname") = "Acuity" Then
                    m_oSession.ParticipantList.EnforceParticipantList = True
                    m_oSession.AcceptNewDevices = False
                ElseIf m_oSession.QuestionListSource("lmsname") = "BRIRERA" Then
                    m_oSession.ParticipantList.EnforceParticipantList = True
                    m_oSession.AcceptNewDevices = False
                Else
                    m_oSession.ParticipantList.EnforceParticipantList = g_oSettings.TKEnforceParticipantList
                    m_oSession.AcceptNewDevices = Not g_oSettings.TKEnforceParticipantList
                End If
                btnPoll.ButtonImage = My.Resources.Resources.stopPoll_32
                btnPoll.ButtonText = My.Resources.Localization.StopPolling
                picPoll.ButtonImage = My.Resources.Resources.stopPoll_32
                picPoll.ButtonText = My.Resources.Localization.StopPolling

                ' The countdown starts only when a duration or end time was set beforehand; a
                ' clock end time disables pausing, while a duration leaves it enabled.
                If Not (oTestDuration = Nothing AndAlso oTestEndTime = Nothing) Then
                    oTimer.Start()
                    bTimerCounting = True
                    btnPauseTimer.Image = My.Resources.Resources.PauseTimer2
                    btnSetTimer.ButtonImage = My.Resources.Resources.PauseTimer

                    If oTestEndTime <> Nothing Then
                        bPauseTimerEnabled = False
                        btnSetTimer.Disable()
                        picTimer.Image = My.Resources.Resources.PauseTimerDisabled_Large
                    Else
                        bPauseTimerEnabled = True
                        picTimer.Image = My.Resources.Resources.PauseTimerNormal_Large
                    End If
                End If

                oBackupTimer.Start()

                ResponseDevices.PollingState = TTPollingState.PollingOpen


                ' When login polling is already open, the test is started on that connection with
                ' ToggleTestStart; otherwise PollTest is called with True, where OpenLoginPolling
                ' passes False.
                If bLoginPollingOpen Then
                    bLoginPollingOpen = False
                    ResponseDevices.ToggleTestStart(True)
                Else
                    ResponseDevices.PollTest(m_oSession, True)
                End If

                ' From here on, a poll click before login asks whether to continue this run or
                ' start a new one.
                bResetSessionPrompt = True
                ' Question start times are stamped only when m_bSetQuestionStartTime is set, and
                ' the flag is cleared so later openings keep the first stamp.
                If m_bSetQuestionStartTime Then
                    Me.SetQuestionStartTime()
                    m_bSetQuestionStartTime = False
                End If

                'log start polling event
                m_oSession.AddEvent(DisplayString(My.Resources.Localization.XPollingOpenedEvent, m_QuestionListName), Now, Nothing)
            Else
                MessageBox.Show(My.Resources.Localization.LoadAnswerKeyBeforePoll, AKNAME)
            End If

        ElseIf ResponseDevices.PollingState = TTPollingState.PollingOpen Then
            EndPolling()
        ElseIf ResponseDevices.PollingState = TTPollingState.PollingClosed Then
            ' With polling closed and the button showing Save, the click saves without forcing the
            ' dialog.
            SaveSession(False)
        End If

        'some menu options should be disabled when the questionlist is locked
        mnuSaveAnsKeySession.Enabled = (Not ResponseDevices.PollingState = TTPollingState.PollingOpen)
        mnuResetAnsKeySession.Enabled = (Not ResponseDevices.PollingState = TTPollingState.PollingOpen)
        mnuContinuePriorSession.Enabled = ResponseDevices.PollingState = TTPollingState.PollingClosed
        mnuSettings.Enabled = (Not ResponseDevices.PollingState = TTPollingState.PollingOpen)

    End Sub

    ''' <summary>
    ''' Closes device polling, stamps every question's end time, and sets the button to Save when
    ''' anything was collected. When nothing was, it returns to Accept Logins and clears HasLoggedIn
    ''' and the continue prompt. Any timer is cleared and stopped, the backup timer is stopped, and
    ''' one final backup is written so the file reflects the closed state.
    ''' </summary>
    Private Sub EndPolling()
        ResponseDevices.EndPolling()
        SetQuestionEndTime()
        If Not m_oSession Is Nothing Then
            If m_oSession.HasResponses OrElse m_oSession.ResponderCount > 0 Then
                btnPoll.ButtonImage = My.Resources.Resources.save_32
                picPoll.ButtonImage = My.Resources.Resources.save_32
                btnPoll.ButtonText = My.Resources.Localization.Save
                picPoll.ButtonText = My.Resources.Localization.Save
                ResponseDevices.PollingState = TTPollingState.PollingClosed
            Else
                bResetSessionPrompt = False
                btnPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
                picPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
                btnPoll.ButtonText = My.Resources.Localization.AcceptLogins
                picPoll.ButtonText = My.Resources.Localization.AcceptLogins
                HasLoggedIn = False
                ResponseDevices.PollingState = TTPollingState.PollingClosed
            End If
        Else
            bResetSessionPrompt = False
            btnPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
            picPoll.ButtonImage = My.Resources.Resources.acceptLogins_32
            btnPoll.ButtonText = My.Resources.Localization.AcceptLogins
            picPoll.ButtonText = My.Resources.Localization.AcceptLogins
            HasLoggedIn = False
            ResponseDevices.PollingState = TTPollingState.PollingClosed
        End If

        'if polling is ended in the middle of the timer count down
        oTestDuration = Nothing
        oTestEndTime = Nothing
        bTimerSet = False
        picTimer.Image = My.Resources.Resources.SetTimer_Large
        btnSetTimer.ButtonImage = My.Resources.Resources.timer_32
        btnSetTimer.Enable()
        bPauseTimerEnabled = True

        Me.CalculateTimeRemaining()
        oTimer.Stop()
        btnPauseTimer.Image = My.Resources.Resources.PauseTimer2
        bTimerCounting = False

        oBackupTimer.Stop()
        BackupSessionData()

        'log end polling event
        m_oSession.AddEvent(DisplayString(My.Resources.Localization.XPollingClosedEvent, m_QuestionListName), Now, Nothing)

    End Sub

    ''' <summary>
    ''' Writes the whole session to TTSession.xml under the active session path; the callers here do
    ''' not use the returned value.
    ''' </summary>
    Public Function BackupSessionData() As Boolean
        m_oSession.SaveFile(Repository.ActiveSessionPath & "TTSession.xml")
        Return Nothing
    End Function

    Private Sub oBackupTimer_Tick(sender As Object, e As EventArgs) Handles oBackupTimer.Tick
        BackupSessionData()
    End Sub

    ''' <summary>
    ''' Gives every question the same start time, read once before the loop; SetQuestionEndTime does
    ''' the same for end times.
    ''' </summary>
    Private Sub SetQuestionStartTime()
        Dim oQuestion As TTQuestion
        Dim oTimeStamp As Date = Now
        Dim iIndex As Integer

        If Not m_oSession Is Nothing Then
            For iIndex = 0 To m_oSession.QuestionCount - 1
                oQuestion = m_oSession.Question(iIndex)
                oQuestion.StartTime = oTimeStamp
            Next

        End If

    End Sub

    Private Sub SetQuestionEndTime()
        Dim oQuestion As TTQuestion
        Dim oTimeStamp As Date = Now
        Dim iIndex As Integer

        If Not m_oSession Is Nothing Then
            For iIndex = 0 To m_oSession.QuestionCount - 1
                oQuestion = m_oSession.Question(iIndex)
                oQuestion.EndTime = oTimeStamp
            Next
        End If

    End Sub

    ''' <summary>
    ''' Nothing is ignored; queued events are handled at the next 500 ms tick of oUpdateTimer.
    ''' </summary>
    Public Sub QueueEvent(ByVal oProgress As AKProgress)
        If oProgress Is Nothing Then Exit Sub
        oEventQueue.Enqueue(oProgress)
    End Sub

    ''' <summary>
    ''' Handles every queued event in order. An exception ends this tick's drain; the failing event
    ''' has already been dequeued, and the rest wait for the next tick.
    ''' </summary>
    Private Sub oUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oUpdateTimer.Tick
        Try
            If Not Me.IsDisposed Then
                Do While oEventQueue.Count > 0
                    ProcessEvent(oEventQueue.Dequeue)
                    Application.DoEvents()
                Loop
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only UpdateFeedback events are acted on; every other progress type is dequeued and dropped.
    ''' </summary>
    Private Sub ProcessEvent(ByVal oProgress As AKProgress)
        If Me.IsDisposed OrElse oProgress Is Nothing Then Exit Sub

        Select Case oProgress.ProgressType
            Case AKProgressType.UpdateFeedback
                UpdateFeedback(True)
        End Select
    End Sub

    '------------------------------------------------------------------------------------
    'TIMER
    '------------------------------------------------------------------------------------
    Private Sub SetTimer()

        ' Reset on every dialog, so a timer cleared earlier does not keep a new countdown from
        ' ending polling.
        bStopPollingOnTimerEnd = True

        ' On OK the code reads oTestDuration and oTestEndTime as they stand after the dialog.
        ' Outside open polling it only refreshes the display; during open polling it also starts
        ' or keeps the countdown and sets the pause controls.
        Dim otimerOptions As New frmTimer
        If otimerOptions.ShowDialog() = DialogResult.OK Then
            If ResponseDevices.PollingState = TTPollingState.AcceptingLogins Or ResponseDevices.PollingState = TTPollingState.PollingClosed Then
                'if current date time >, need to set the global values to nothing
                If Not oTestEndTime = Nothing AndAlso oTestEndTime < Now Then
                    oTestEndTime = Nothing
                    bTimerSet = False
                End If

                ' An end time is shown as a fixed end label in 22-point Tahoma, and the long time
                ' string is cut at its last space; in a culture that writes "3:45:00 PM", for
                ' example, this gives "3:45:00".
                If Not oTestEndTime = Nothing Then
                    lblTime.Font = New Drawing.Font("Tahoma", 22, FontStyle.Regular)
                    Dim sEndTime As String = oTestEndTime.ToLongTimeString
                    If sEndTime.LastIndexOf(" ") >= 0 Then sEndTime = sEndTime.Remove(sEndTime.LastIndexOf(" "))
                    lblTime.Text = DisplayString(My.Resources.Localization.EndTimeColon, sEndTime)
                    lblCompactTime.Font = lblTime.Font
                    lblCompactTime.Text = lblTime.Text
                    SetTimerControls(Not oTestDuration = Nothing)
                Else
                    CalculateTimeRemaining()
                End If

                picTimer.Image = My.Resources.Resources.timer_64
                btnSetTimer.ButtonImage = My.Resources.Resources.timer_32

            ElseIf ResponseDevices.PollingState = TTPollingState.PollingOpen Then
                ' If the dialog left no timer while polling is open, running out will not end
                ' polling.
                If oTestDuration = Nothing And oTestEndTime = Nothing Then bStopPollingOnTimerEnd = False
                CalculateTimeRemaining()
                SetTimerControls(Not oTestDuration = Nothing)

                ' The countdown runs if it was already running or the user confirmed in the
                ' dialog; otherwise it stays paused.
                If bTimerCounting OrElse otimerOptions.UserCommitted Then
                    bTimerCounting = True
                    oTimer.Start()
                    btnPauseTimer.Image = My.Resources.Resources.PauseTimer2
                Else
                    bTimerCounting = False
                End If

                btnSetTimer.ButtonImage = My.Resources.Resources.PauseTimer

                If Not oTestEndTime = Nothing Then
                    btnSetTimer.Disable()
                    bPauseTimerEnabled = False
                    picTimer.Image = My.Resources.Resources.PauseTimerDisabled_Large
                Else
                    btnSetTimer.Enable()
                    bPauseTimerEnabled = True
                    picTimer.Image = My.Resources.Resources.PauseTimerNormal_Large
                End If
            End If

            ' With neither value set, the timer button and icon return to their set-timer look
            ' whatever the polling state.
            If oTestDuration = Nothing AndAlso oTestEndTime = Nothing Then
                btnSetTimer.ButtonImage = My.Resources.Resources.timer_32
                btnSetTimer.Enable()
                picTimer.Image = My.Resources.Resources.timer_64
                bPauseTimerEnabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes both time labels and the timer controls from whichever timer is set, preferring
    ''' the duration over the end time. Remaining time is shown as padded hours, minutes and
    ''' seconds, in bold when under one minute. At zero the timer value is cleared and the set-timer
    ''' controls return. With nothing set, the labels show no time and a running countdown is
    ''' stopped, ending polling when bStopPollingOnTimerEnd allows.
    ''' </summary>
    Private Sub CalculateTimeRemaining()
        Dim sHours As String
        Dim sMinutes As String
        Dim sSeconds As String

        Dim oTimeRemaining As TimeSpan

        ' In duration mode oTimer_Tick subtracts the seconds, so this branch only formats and
        ' checks for zero. Example: at 00:00:01 a tick makes 00:00:00 and this branch clears
        ' oTestDuration. The next tick then reaches the last branch, which stops the timer and
        ' ends polling one second after zero is shown.
        If Not oTestDuration = Nothing Then
            sHours = PadTimeString(oTestDuration.Hours)
            sMinutes = PadTimeString(oTestDuration.Minutes)
            sSeconds = PadTimeString(oTestDuration.Seconds)

            lblTime.Text = DisplayString(My.Resources.Localization.TimeRemaining, sHours, sMinutes, sSeconds)

            If oTestDuration.Hours <= 0 AndAlso oTestDuration.Minutes <= 0 AndAlso oTestDuration.Seconds <= 0 Then
                oTestDuration = Nothing
                btnSetTimer.ButtonImage = My.Resources.Resources.timer_32
                picTimer.Image = My.Resources.Resources.timer_64
                btnSetTimer.Enable()
                bPauseTimerEnabled = True
            ElseIf oTestDuration.Hours = 0 AndAlso oTestDuration.Minutes = 0 AndAlso oTestDuration.Seconds > 0 Then
                lblTime.Font = New Drawing.Font(lblTime.Font.FontFamily, lblTime.Font.Size, FontStyle.Bold)
                lblCompactTime.Font = New Drawing.Font(lblCompactTime.Font.FontFamily, lblCompactTime.Font.Size, FontStyle.Bold)
            ElseIf oTestDuration.Hours > 0 OrElse oTestDuration.Minutes > 0 Then
                lblTime.Font = New Drawing.Font(lblTime.Font.FontFamily, lblTime.Font.Size, FontStyle.Regular)
                lblCompactTime.Font = New Drawing.Font(lblCompactTime.Font.FontFamily, lblCompactTime.Font.Size, FontStyle.Regular)
            End If
        ElseIf Not oTestEndTime = Nothing Then
            ' End-time mode recomputes the remainder from the clock on every call rather than
            ' counting down; an end of 10:30:00 read at 10:29:15 shows 00:00:45 in bold.
            oTimeRemaining = New TimeSpan
            oTimeRemaining = oTestEndTime.Subtract(Now)
            sHours = PadTimeString(oTimeRemaining.Hours)
            sMinutes = PadTimeString(oTimeRemaining.Minutes)
            sSeconds = PadTimeString(oTimeRemaining.Seconds)

            lblTime.Text = DisplayString(My.Resources.Localization.TimeRemaining, sHours, sMinutes, sSeconds)

            If oTimeRemaining.Hours <= 0 AndAlso oTimeRemaining.Minutes <= 0 AndAlso oTimeRemaining.Seconds <= 0 Then
                oTestEndTime = Nothing
                btnSetTimer.ButtonImage = My.Resources.Resources.timer_32
                picTimer.Image = My.Resources.Resources.timer_64
                btnSetTimer.Enable()
                bPauseTimerEnabled = True

                ' On expiry a running countdown stops and TogglePolling runs once, as if the poll
                ' button had been clicked.
                If bTimerCounting Then
                    oTimer.Stop()
                    bTimerCounting = False

                    TogglePolling()
                End If

            ElseIf oTimeRemaining.Hours = 0 AndAlso oTimeRemaining.Minutes = 0 AndAlso oTimeRemaining.Seconds > 0 Then
                lblTime.Font = New Drawing.Font(lblTime.Font.FontFamily, lblTime.Font.Size, FontStyle.Bold)
                lblCompactTime.Font = New Drawing.Font(lblCompactTime.Font.FontFamily, lblCompactTime.Font.Size, FontStyle.Bold)
            ElseIf oTimeRemaining.Hours > 0 OrElse oTimeRemaining.Minutes > 0 Then
                lblTime.Font = New Drawing.Font(lblTime.Font.FontFamily, lblTime.Font.Size, FontStyle.Regular)
                lblCompactTime.Font = New Drawing.Font(lblCompactTime.Font.FontFamily, lblCompactTime.Font.Size, FontStyle.Regular)
            End If
        Else
            lblTime.Text = My.Resources.Localization.NoTime
            lblTime.Font = New Drawing.Font(lblTime.Font.FontFamily, lblTime.Font.Size, FontStyle.Regular)
            lblCompactTime.Font = New Drawing.Font(lblCompactTime.Font.FontFamily, lblCompactTime.Font.Size, FontStyle.Regular)
            btnAddTime.Visible = False
            btnRemoveTime.Visible = False
            btnAddTimeCompact.Visible = False
            btnRemoveTimeCompact.Visible = False
            btnSetTimer.ButtonImage = My.Resources.Resources.timer_32
            picTimer.Image = My.Resources.Resources.timer_64
            btnSetTimer.Enable()
            bPauseTimerEnabled = True

            ' Reached on the tick after a duration hits zero, or whenever no timer is set; the
            ' bStopPollingOnTimerEnd check lets a timer cleared from the dialog stop counting
            ' without ending polling.
            If bTimerCounting Then
                oTimer.Stop()
                bTimerCounting = False

                If bStopPollingOnTimerEnd AndAlso ResponseDevices.PollingState = TTPollingState.PollingOpen Then
                    Me.TogglePolling()
                End If
            End If
        End If

        lblCompactTime.Text = lblTime.Text

        ' The add and remove buttons show only while a duration is set, since they change
        ' oTestDuration.
        SetTimerControls(Not oTestDuration = Nothing)

    End Sub

    ''' <summary>
    ''' Receives an Integer converted to String and left-pads a single digit with zero, so 5 becomes
    ''' "05" and 12 stays "12"; an empty string becomes "00".
    ''' </summary>
    Private Function PadTimeString(ByVal sTime As String) As String

        If sTime.Length = 0 Then
            Return "00"
        ElseIf sTime.Length = 1 Then
            Return "0" & sTime
        Else
            Return sTime
        End If

    End Function

    ''' <summary>
    ''' In end-time mode the tick only redraws, since CalculateTimeRemaining reads the clock itself.
    ''' </summary>
    Private Sub oTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oTimer.Tick
        If Not oTestDuration = Nothing Then
            oTestDuration = oTestDuration.Subtract(New TimeSpan(0, 0, 1))
        End If

        Me.CalculateTimeRemaining()
    End Sub

    ''' <summary>
    ''' While polling is open and either timer is set, the button pauses or resumes the countdown;
    ''' otherwise it opens the timer dialog. It is disabled while an end-time countdown runs.
    ''' </summary>
    Private Sub btnSetTimer_ButtonClicked() Handles btnSetTimer.ButtonClicked
        If Not (oTestDuration = Nothing AndAlso oTestEndTime = Nothing) And ResponseDevices.PollingState = TTPollingState.PollingOpen Then
            PlayPauseTimer()
        Else
            SetTimer()
        End If
    End Sub

    Private Sub pnlTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlTime.Click, gbCompactTime.Click, lblTime.Click, lblCompactTime.Click, pnlTimer.Click
        'the same method trick as the button in session mode
        'either open a dialog or pause the timer based on the polling settings

        If Not oTestDuration = Nothing And ResponseDevices.PollingState = TTPollingState.PollingOpen Then
            ' Only a duration enables pausing here; with an end time during open polling neither
            ' branch runs and the click does nothing.
            PlayPauseTimer()
        ElseIf ResponseDevices.PollingState = TTPollingState.AcceptingLogins Or ResponseDevices.PollingState = TTPollingState.PollingClosed Then
            SetTimer()
        End If

    End Sub

    Private Sub picTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTimer.Click
        ' Ignored while an end-time countdown runs, matching the disabled timer button.
        If bPauseTimerEnabled = False Then Exit Sub

        If Not (oTestDuration = Nothing AndAlso oTestEndTime = Nothing) And ResponseDevices.PollingState = TTPollingState.PollingOpen Then
            PlayPauseTimer()
        Else
            SetTimer()
        End If
    End Sub

    ''' <summary>
    ''' Drives both the full and compact add and remove buttons; btnPauseTimer follows btnAddTime
    ''' through its VisibleChanged handler.
    ''' </summary>
    Private Sub SetTimerControls(ByVal bVisible As Boolean)
        btnAddTime.Visible = bVisible
        btnRemoveTime.Visible = bVisible

        btnAddTimeCompact.Visible = bVisible
        btnRemoveTimeCompact.Visible = bVisible
    End Sub

    ''' <summary>
    ''' Subtracts Length minutes from a set duration. A duration under one minute is cleared
    ''' instead, and CalculateTimeRemaining then treats it as no timer, stopping a running countdown
    ''' as on expiry.
    ''' </summary>
    Private Sub RemoveTime(Optional ByVal Length As Integer = 1)
        If Not oTestDuration = Nothing Then
            If oTestDuration >= New TimeSpan(0, 1, 0) Then 'prevent negative timespan
                oTestDuration = oTestDuration.Subtract(New TimeSpan(0, Length, 0))
                Me.CalculateTimeRemaining()
            Else
                oTestDuration = Nothing
                Me.CalculateTimeRemaining()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flips between running and paused: pausing stops oTimer and shows play icons, while resuming
    ''' restarts it and shows pause icons. bTimerCounting flips last so the branch reads the old
    ''' state.
    ''' </summary>
    Public Sub PlayPauseTimer()
        If bTimerCounting Then
            oTimer.Stop()
            picTimer.Image = My.Resources.Resources.startPoll_64
            btnSetTimer.ButtonImage = My.Resources.Resources.startPoll_32
            btnPauseTimer.Image = My.Resources.Resources.PlayTime
        Else
            oTimer.Start()
            picTimer.Image = My.Resources.Resources.PauseTimerNormal_Large
            btnSetTimer.ButtonImage = My.Resources.Resources.PauseTimer
            btnPauseTimer.Image = My.Resources.Resources.PauseTimer2
        End If
        bTimerCounting = Not bTimerCounting
    End Sub

#End Region

#Region "Hold To Add Time"

    ''' <summary>
    ''' Applies one step at once on press, then starts a 400 ms repeat timer for holding; the new
    ''' Timer is wired to oHoldTimer_Tick through the WithEvents field.
    ''' </summary>
    Private Sub btnAddTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAddTime.MouseDown, btnAddTimeCompact.MouseDown
        bAddingTime = True

        AddTime(1)

        oHoldTimer = New System.Windows.Forms.Timer
        oHoldTimer.Interval = 400
        oHoldTimer.Start()
    End Sub

    ''' <summary>
    ''' Ends the hold by stopping the repeat and clearing the stamp and long-hold flag, so the next
    ''' press starts again with single steps.
    ''' </summary>
    Private Sub btnAddTime_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAddTime.MouseUp, btnAddTimeCompact.MouseUp
        bButtonHeldLong = False

        oHoldTimer.Stop()
        oHoldStamp = Nothing
    End Sub

    Private Sub btnRemoveTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRemoveTime.MouseDown, btnRemoveTimeCompact.MouseDown
        bAddingTime = False

        RemoveTime(1)

        oHoldTimer = New System.Windows.Forms.Timer
        oHoldTimer.Interval = 400
        oHoldTimer.Start()
    End Sub

    Private Sub btnRemoveTime_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRemoveTime.MouseUp, btnRemoveTimeCompact.MouseUp
        bButtonHeldLong = False

        oHoldTimer.Stop()
        oHoldStamp = Nothing
    End Sub

    ''' <summary>
    ''' The first tick stamps the hold start, and ticks within 800 ms of it step by one minute.
    ''' After that, a step of five is used whenever the minutes part is a multiple of five,
    ''' otherwise one, so values reach a multiple of five and then jump by five. Example removing
    ''' from 12:30: ticks give 11:30 and 10:30, then 5:30 and 0:30, and the next tick clears the
    ''' duration because less than a minute remains.
    ''' </summary>
    Private Sub oHoldTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oHoldTimer.Tick

        If oHoldStamp = Nothing Then
            oHoldStamp = Now
        End If

        Dim ts As TimeSpan = Now - oHoldStamp


        If bAddingTime Then
            If ts.TotalMilliseconds < 800 AndAlso Not bButtonHeldLong Then
                AddTime(1)
            Else
                ' Minutes is only the minutes component, so a duration of 1:10:00 counts as 10
                ' here.
                If oTestDuration.Minutes Mod 5 = 0 Then
                    AddTime(5)
                Else
                    AddTime(1)
                End If
                bButtonHeldLong = True
            End If
        Else
            If ts.TotalMilliseconds < 800 AndAlso Not bButtonHeldLong Then
                RemoveTime(1)
            Else
                If oTestDuration.Minutes Mod 5 = 0 Then
                    RemoveTime(5)
                Else
                    RemoveTime(1)
                End If
                bButtonHeldLong = True
            End If
        End If
    End Sub

#End Region


#Region "Form Methods"

    '------------------------------------------------------------------------------------
    'FORM EVENTS
    '------------------------------------------------------------------------------------
    Public Sub New()

        InitializeComponent()

        ' InitializeControlModule runs right after the designer setup; FormClosing later calls
        ' TerminateControlModule.
        InitializeControlModule()

        ' The form starts with an empty self-paced session stamped with this product name and the
        ' executable's version; frmMain_Load replaces it when a question list file is given.
        m_oSession = New TTSession(TTSessionType.AnswerKey)
        m_oSession.SessionType = TTSessionType.SelfPacedSession
        m_oSession.ProductName = AKNAME
        m_oSession.ProductVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath).ProductVersion

        HasLoggedIn = False

        'init variables
        oEventQueue = New Queue(Of AKProgress)

        oUpdateTimer = New Timer
        oUpdateTimer.Interval = 500
        oUpdateTimer.Start()

        'init form
        InitFormControls()

        'set the text of all the form labels
        'this must be done on form load due to in form locale setting
        SetFormText()
        UpdateTestInfo()
        ' m_ofrmMain is set here, and RemoveDeviceIDFromParticipantList reads
        ' oPListExistingDeviceIDs through it.
        m_ofrmMain = Me

        ' GetReceivedStatusImage reads these images by position: 0 blank, 1 completed, 2 invalid,
        ' 3 and 4 the two in-progress icons. New images therefore have to be appended, not
        ' inserted.
        If ilComplete Is Nothing Then
            ilComplete = New ImageList
            With ilComplete
                Dim oImageNoLogin As Image = My.Resources.Resources.BlankTest
                .Images.Add(oImageNoLogin)
                Dim oImageComplete As Image = My.Resources.Resources._1_submittedCompleted
                .Images.Add(oImageComplete)
                Dim oImageInvalid As Image = My.Resources.Resources.InvalidTest
                .Images.Add(oImageInvalid)
                Dim oImageElipsisFeedback As Image = My.Resources.Resources._1_elipsis
                .Images.Add(oImageElipsisFeedback)
                Dim oImageInProgressFeedback As Image = My.Resources.Resources._1_inTesting
                .Images.Add(oImageInProgressFeedback)
            End With
        End If

        ' GetReceivedStatusImage reads position 1 of this list for invalid tests.
        If ilInvalid Is Nothing Then
            ilInvalid = New ImageList
            With ilInvalid
                .Images.Add(My.Resources.Resources.InvBlankTest)
                .Images.Add(My.Resources.Resources.InvalidButtonNormal1)
                .Images.Add(My.Resources.Resources.InvalidButtonHover1)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Grows the form by 15 pixels and moves pnlMain down by the same amount while shrinking it, so
    ''' its bottom edge stays put; the toolbars and time panel each gain 15 pixels of height.
    ''' </summary>
    Private Sub ResizeForTranslations()
        'stretch area above for 2 lines of text
        Dim i As Integer = 15
        Me.Size = New Size(Me.Width, Me.Height + i)
        pnlMain.Location = New Point(pnlMain.Location.X, pnlMain.Location.Y + i)
        pnlMain.Size = New Size(pnlMain.Size.Width, pnlMain.Size.Height - i)
        pnlToolbarLeft.Size = New Size(pnlToolbarLeft.Width, pnlToolbarLeft.Height + i)
        pnlToolbarRight.Size = New Size(pnlToolbarRight.Width, pnlToolbarRight.Height + i)
        pnlTime.Size = New Size(pnlTime.Width, pnlTime.Height + i)
    End Sub


    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load the position and size of the window from the last time it ran
        LoadWindowInformation()

        'create a new session and apply
        'any pertinent data from the 
        'logged in user's previous sessions
        'this will create backup files
        'when the session data is changed

        If m_QuestionListFile <> "" Then
            'load the question list and put the file path of the question list into the session
            m_oSession = Repository.LoadQuestionListFile(m_QuestionListFile, m_QuestionPath, False)
            ' Images are copied while m_oSession.WorkingDirectory still points at the question
            ' list, before it is switched to m_WorkingSessionPath just below.
            CopyQuestionListImages()

            m_QuestionListName = m_oSession.PlainFileName
            ' FileName is cleared so the first save prompts for a session file instead of reusing
            ' the question list's file name.
            m_oSession.FileName() = ""
            m_oSession.WorkingDirectory = m_WorkingSessionPath
            m_oSession.SessionType = TTSessionType.SelfPacedSession
            m_oSession.ProductName = AKNAME
            m_oSession.ProductVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath).ProductVersion

        End If

        'DETERMINE THE PARTICIPANT LIST FETCHED FROM THE COMMAND LINE IN PROCESSCOMMANDLINEARGS()
        'GET THE PARTICIPANT LIST FROM SOMEWHERE AND APPLY TO THE SESSION
        'This MUST be located after loading the question list file, because the name is set with the Session.Name property (careful)
        If Not m_oSession Is Nothing AndAlso m_Auto = True Then
            ' An auto list takes precedence over m_ParticipantList.
            m_oSession.MakeAutoList()
        ElseIf Not m_oSession Is Nothing AndAlso Not m_ParticipantList Is Nothing Then
            m_oSession.ApplyParticipantList(m_ParticipantList, Nothing, False)
        End If

        If m_Anonymous Then
            m_oSession.MakeAnonymous()
        End If

        ' Builds the exemption list used by RemoveDeviceIDFromParticipantList. Each participant
        ' contributes its assigned device, or its first device when none is assigned, passed
        ' through LTrimZeros. Empty results are skipped.
        oPListExistingDeviceIDs = New List(Of String)
        For Each part As Turning.TTSessionLibrary.TTParticipant In m_oSession.ParticipantList.Participants
            Dim sDeviceID As String
            If Not part.AssignedDeviceID = "" Then
                sDeviceID = PublicMethods.LTrimZeros(part.AssignedDeviceID)
            Else
                sDeviceID = PublicMethods.LTrimZeros(part.Device(0))
            End If
            If sDeviceID IsNot Nothing AndAlso Not sDeviceID = "" Then
                oPListExistingDeviceIDs.Add(sDeviceID)
            End If
        Next

        'set all the self paced question properties
        UpdateSelfPacedQuestionProperties()

        ' Test details are shown only when a question list file was given; otherwise the no-test
        ' text from SetFormText stays.
        If Not m_QuestionListFile = "" Then
            UpdateTestInfo(m_oSession)
        End If

        UpdatePartGrid()

        bTimerSet = False

    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        UpdateReceiverChannels()
    End Sub

    ''' <summary>
    ''' Forces the settings self-paced testing uses on every question: no speed scoring, not
    ''' first-response-only, not anonymous. True/false questions with upper-case letter bullets are
    ''' given no bullets.
    ''' </summary>
    Private Sub UpdateSelfPacedQuestionProperties()
        If Not m_oSession Is Nothing Then
            'set all the self paced question properties
            For Each oQuestion In m_oSession.Questions
                oQuestion.ScoringInfo.SpeedScoring = False
                oQuestion.FirstResponseOnly = False

                If oQuestion.TPQuestionType = eQuestionType.MultipleChoice Then
                    Dim oMultiChoice As MultiChoiceQuestion = CType(oQuestion, MultiChoiceQuestion)
                    If oMultiChoice.TrueFalse AndAlso oMultiChoice.BulletStyle = eBulletStyle.AlphaUCase Then
                        'hack - when a multiple choice qusetion is marked as true false in the session, the self paced leaves the question style as alpha upper case
                        'we need it set as none
                        oMultiChoice.BulletStyle = eBulletStyle.None
                    End If
                End If

                oQuestion.Anonymous = False

            Next
        End If
    End Sub

    ''' <summary>
    ''' Shrinks the label's font by one point at a time until the measured text fits both the
    ''' label's width and its height. Example: text measuring 130 pixels in a 100-pixel label gives
    ''' a ratio of 1.3, so the font steps down until the ratio is at most 1.
    ''' </summary>
    Private Sub FitTextToLabel(ByVal myLabel As Label)
        Dim objGraphics As Graphics = myLabel.CreateGraphics
        Dim textSize As SizeF = objGraphics.MeasureString(myLabel.Text, myLabel.Font, New PointF(1000, 1000), _
       New StringFormat(StringFormatFlags.NoWrap))

        Do While textSize.Width / myLabel.Width > 1 OrElse _
       textSize.Height / myLabel.Height > 1
            myLabel.Font = New Font(myLabel.Font.FontFamily, myLabel.Font.Size - 1)
            textSize = objGraphics.MeasureString(myLabel.Text, myLabel.Font, New SizeF(1000, 1000))
        Loop
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Timers stop before the unsaved-data prompt so no tick runs behind the dialog. If the
        ' close is canceled, the countdown and backup timers are restarted when they were running.
        If Not IsNothing(oTimer) Then
            oTimer.Stop()
        End If

        If Not IsNothing(oHoldTimer) Then
            oHoldTimer.Stop()
        End If

        oBackupTimer.Stop()

        If CheckUnsavedData() = False Then
            If bTimerCounting AndAlso Not IsNothing(oTimer) Then oTimer.Start()
            If ResponseDevices.PollingState = TTPollingState.PollingOpen Then oBackupTimer.Start()
            e.Cancel = True
            Exit Sub
        End If

        'end current polling session
        Analytics.EndPollingSession(m_oSession)

        'save the size and position of the window when closing
        SaveWindowInformation()
        ' TerminateControlModule pairs with the InitializeControlModule call in the constructor.
        TerminateControlModule()

        'if the progress monitor is up, close it
        If Not m_ofrmProgress Is Nothing Then
            m_ofrmProgress.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills menu, button, label and column header text from the localized resources; the test
    ''' detail labels start at their no-test values until UpdateTestInfo runs.
    ''' </summary>
    Public Sub SetFormText()

        lblLogins.Text = My.Resources.Localization.LoginCountColon
        colFirstName.HeaderText = My.Resources.Localization.FieldFName
        colLastName.HeaderText = My.Resources.Localization.FieldLName
        colUserID.HeaderText = My.Resources.Localization.FieldUserData
        mnuHelp.Text = My.Resources.Localization.Help
        mnuHelpContents.Text = My.Resources.Localization.HelpContents
        mnuProgressMonitor.Text = My.Resources.Localization.LiveResultsMonitor

        Me.Text = AKNAME
        mnuSession.Text = My.Resources.Localization.Session
        mnuTools.Text = My.Resources.Localization.Tools
        mnuSaveAnsKeySession.Text = My.Resources.Localization.SaveKeySession
        mnuResetAnsKeySession.Text = My.Resources.Localization.ResetKeySession
        mnuContinuePriorSession.Text = My.Resources.Localization.ContinuePriorSession
        mnuSetTimer.Text = My.Resources.Localization.SetTimer
        mnuSettings.Text = My.Resources.Localization.Settings
        mnuChangeSize.Text = My.Resources.Localization.ViewCompact

        btnLiveResults.ButtonText = My.Resources.Localization.LiveResults
        btnPoll.ButtonText = My.Resources.Localization.AcceptLogins
        btnSetTimer.ButtonText = My.Resources.Localization.SetTimer

        lblTestName.Text = My.Resources.Localization.NoTestLoaded
        Dim sConnectionAddr As String = My.Resources.Localization.NA
        If g_oResponseSource.SessionID <> "" Then
            sConnectionAddr = g_oResponseSource.SessionID
        End If

        lblConnectionInfo.Text = ResponseDevices.ConnectionInfo

        lblQuestionList.Text = My.Resources.Localization.QuestionListColon
        lblQuestions.Text = My.Resources.Localization.QuestionsColon
        lblVersions.Text = My.Resources.Localization.VersionsColon
        lblDescription.Text = My.Resources.Localization.DescriptionColon

        lblTime.Text = My.Resources.Localization.NoTime
        lblCompactTime.Text = My.Resources.Localization.NoTime

        colDeviceID.HeaderText = My.Resources.Localization.FieldDevID
        colComplete.HeaderText = My.Resources.Localization.Status
    End Sub


    Private Sub LoadWindowInformation()
        g_oSettings.LoadFormLocation(Me)
    End Sub

    Private Sub SaveWindowInformation()
        ' Position is saved only in full mode, so closing while compact does not store the small
        ' window; ToggleCompactMode saves just before it switches to compact.
        If bCompactMode = False Then g_oSettings.SaveFormLocation(Me)
    End Sub


    ''' <summary>
    ''' Creates the compact-mode store and the one-second countdown and five-second backup timers,
    ''' neither of which is started here. It also sets an empty duration and creates the participant
    ''' queue, whose 500 ms drain timer is started here.
    ''' </summary>
    Private Sub InitFormControls()

        'init compact controls
        oControlInfo = New Dictionary(Of String, TPControlInfo)

        '----------------------------------------------------------------------
        'INIT TIMER
        '----------------------------------------------------------------------
        oTimer = New Timer
        oTimer.Interval = 1000
        oBackupTimer = New Timer
        oBackupTimer.Interval = 5000

        oTestDuration = New TimeSpan

        pnlCompact.Visible = False
        bCompactMode = False

        '----------------------------------------------------------------------
        'SETUP THE LISTS IN THEIR INITIAL STATES
        '----------------------------------------------------------------------
        oUpdateGridTimer = New Timer
        oUpdateGridTimer.Interval = 500
        oUpdateGridTimer.Start()

        qParticipants = New Queue(Of TTParticipant)

        'initially set the ctrols to invisible
        SetTimerControls(Not oTestDuration = Nothing)

    End Sub

    ''' <summary>
    ''' Ends open polling when Windows reports a suspend or standby power event, so the session is
    ''' closed and backed up before the machine sleeps; every message is still passed on to the base
    ''' WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_POWERBROADCAST As Integer = &H218
        Const PBT_APMSUSPEND As Integer = 4
        Const PBT_APMSTANDBY As Integer = 5

        ' Listen for operating system messages.
        Select Case m.Msg

            ' The WM_POWERBROADCAST message occurs when a 
            ' device power-management event occurs.
            Case WM_POWERBROADCAST

                ' The wParam value identifies what occurred.
                Select Case CInt(m.WParam)

                    Case PBT_APMSUSPEND, PBT_APMSTANDBY

                        If ResponseDevices.PollingState = TTPollingState.PollingOpen Then
                            EndPolling()
                        End If

                End Select

        End Select

        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Shows details of the given session, or the no-test state when called without one. The
    ''' description and tags are visible only when non-empty, and versions are listed by code joined
    ''' with commas, so codes A, B and C show as "A, B, C". Without versions, the description and
    ''' tags move up into the space the versions line would take.
    ''' </summary>
    Public Sub UpdateTestInfo(Optional ByVal oTest As TTSession = Nothing)

        If Not oTest Is Nothing Then

            Dim sbVersions As New Text.StringBuilder
            Dim iIndex As Integer

            lblTestName.Text = If(m_QuestionListName = "", " ", m_QuestionListName)

            If oTest.Description <> "" Then
                txtDescription.Visible = True
            Else
                txtDescription.Visible = False
            End If

            txtDescription.Text = oTest.Description

            If oTest.AllTags(", ") <> "" Then
                tbTags.Visible = True
            Else
                tbTags.Visible = False
            End If

            tbTags.Text = oTest.AllTags(", ")

            lblQuestionsData.Text = oTest.HighestQuestionCount

            If Not oTest.VersionCount = 0 Then
                ' The loop stops one short so the last code is appended without a trailing
                ' separator.
                For iIndex = 0 To oTest.VersionCount - 2
                    sbVersions.Append(oTest.Version(iIndex).Code & ", ")
                Next

                sbVersions.Append(oTest.Version(oTest.VersionCount - 1).Code)

                lblVersions.Visible = True
                lblVersionsData.Visible = True
                lblVersionsData.Text = sbVersions.ToString()

                lblDescription.Location = New Point(lblDescription.Location.X, 136)
                txtDescription.Location = New Point(txtDescription.Location.X, 139)
                lblTags.Location = New Point(lblTags.Location.X, 215)
                tbTags.Location = New Point(tbTags.Location.X, 212)
            Else
                lblVersions.Visible = False
                lblVersionsData.Visible = False

                lblDescription.Location = New Point(lblDescription.Location.X, 83)
                txtDescription.Location = New Point(txtDescription.Location.X, 87)
                lblTags.Location = New Point(lblTags.Location.X, 163)
                tbTags.Location = New Point(tbTags.Location.X, 159)
            End If

            ' Moves the caret to the start with no selection, so the description is not shown
            ' highlighted.
            txtDescription.Select(0, 0)
        Else
            lblTestName.Text = My.Resources.Localization.NoTestLoaded
            lblVersions.Visible = False
            txtDescription.Clear()
            txtDescription.Visible = False
            tbTags.Clear()
            tbTags.Visible = False

            lblQuestionsData.Text = ""
            lblVersionsData.Text = ""
        End If

    End Sub


#End Region

#Region "Feedback Count Methods"

    ''' <summary>
    ''' Logins currently counted from aLogins, and the running total of user feedback.
    ''' </summary>
    Private iLoggedIn As Integer = 0
    Private iFeedbackCount As Integer = 0

    ''' <summary>
    ''' Adds to the feedback total and marks feedback as new, unless the progress monitor is visible
    ''' on its feedback panel where the user already sees it; adding zero never marks it new.
    ''' </summary>
    Public Sub IncrementFeedbackCount(ByVal NumberToAdd As Integer)
        iFeedbackCount += NumberToAdd
        If Not m_ofrmProgress Is Nothing AndAlso Not m_ofrmProgress.IsDisposed AndAlso m_ofrmProgress.Visible AndAlso m_ofrmProgress.CurrentPanel = frmProgressMonitor.ActivePanel.Feedback Then
            'the feedback panel is already showing
        Else
            If NumberToAdd > 0 Then m_bNewFeedback = True
        End If
    End Sub

    Public Sub ClearFeedbackCount()
        iFeedbackCount = 0
        lblLoginsData.Text = iFeedbackCount
    End Sub

    Public Sub UpdateReceiverChannels()
        lblConnectionInfo.Text = ResponseDevices.ConnectionInfo
    End Sub

    Private iCurrentPList As Integer
#End Region

#Region "Login Polling"

    '------------------------------------------------------------------------------------
    'POLLING
    '------------------------------------------------------------------------------------
    Public Sub OpenLoginPolling()
        ' Does nothing without configured channels. Login polling that is already open is ended
        ' and reopened, so each call restarts it with the current participant-list settings.
        If ResponseDevices.Channels = "" Then Exit Sub
        If bLoginPollingOpen Then
            ResponseDevices.EndPolling()
            bLoginPollingOpen = False
        End If
        If bLoginPollingOpen = False Then
            bLoginPollingOpen = True

            If m_oSession.QuestionListSource("lmsname") = "Acuity" Then
                m_oSession.ParticipantList.EnforceParticipantList = True
                m_oSession.AcceptNewDevices = False
            ElseIf m_oSession.QuestionListSource("lmsname") = "BRIRERA" Then
                m_oSession.ParticipantList.EnforceParticipantList = True
                m_oSession.AcceptNewDevices = False
            Else
                m_oSession.ParticipantList.EnforceParticipantList = g_oSettings.TKEnforceParticipantList
                m_oSession.AcceptNewDevices = Not g_oSettings.TKEnforceParticipantList
            End If
            ' Passes False where TogglePolling passes True, opening the devices for logins before
            ' the test itself is started.
            ResponseDevices.PollTest(m_oSession, False)
        End If
    End Sub

#End Region

#Region "Update Timers"

    'update the feedback display
    Private WithEvents oUpdateGridTimer As Timer

    ''' <summary>
    ''' The messages icon shows messages as available only when the caller reports new feedback and
    ''' IncrementFeedbackCount has flagged some; otherwise it shows none.
    ''' </summary>
    Public Sub UpdateFeedback(ByVal NewFeedback As Boolean)
        If NewFeedback AndAlso m_bNewFeedback Then
            btnMessages.ButtonImage = My.Resources.Resources.availableMessages_32
        Else
            btnMessages.ButtonImage = My.Resources.Resources.noAvailableMessages_32
        End If
    End Sub


#End Region

#Region "Caret ability for text boxes"

    ''' <summary>
    ''' Hides a text box's caret by passing its window handle to the user32 HideCaret call, which is
    ''' chosen by the IntPtr overload.
    ''' </summary>
    Public Sub HideCaret(ByVal oTextBox As TextBox)
        If Not oTextBox Is Nothing Then
            HideCaret(oTextBox.Handle)
        End If
    End Sub

    <Runtime.InteropServices.DllImport("user32", EntryPoint:="HideCaret")> _
    Private Shared Function HideCaret(ByVal hWnd As IntPtr) As Boolean
    End Function

    Private Sub TextField_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oTextBox As TextBox

        oTextBox = CType(sender, TextBox)
        HideCaret(oTextBox.Handle)

    End Sub

#End Region

    Private Sub mnuUILoadTest_Click(sender As Object, e As EventArgs) Handles mnuUILoadTest.Click
        Dim ofrmLoadTest As New frmLoadTest()
        ofrmLoadTest.Show()
    End Sub

    ''' <summary>
    ''' Replaces the images folder under m_WorkingSessionPath with a copy of the one in the loaded
    ''' question list's working directory. Any failure, such as a question list without an images
    ''' folder, is ignored.
    ''' </summary>
    Private Sub CopyQuestionListImages()
        If IsNothing(m_oSession) Then Exit Sub
        Try
            Dim sNewDir As String = IO.Path.Combine(m_WorkingSessionPath, "images")
            Me.DeleteIfExists(sNewDir)
            FileIO.FileSystem.CopyDirectory(IO.Path.Combine(m_oSession.WorkingDirectory, "images"), sNewDir, True)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens the integrations dialog modally on the current session; only an ImportTests task leads
    ''' to LoadTest with the dialog's question list and participant list.
    ''' </summary>
    Private Sub mnuIntegrations_Click(sender As Object, e As EventArgs) Handles mnuIntegrations.Click
        Dim integrationsFrm As New frmNewLMS()
        integrationsFrm.CurrentSession = m_oSession
        integrationsFrm.ShowDialog()
        If Not integrationsFrm.Task Is Nothing Then
            Select Case integrationsFrm.Task.TaskType
                Case LMS.API.LMSTask.Type.ImportTests
                    LoadTest(integrationsFrm.QuestionList, integrationsFrm.ParticipantList)
            End Select
        End If
        integrationsFrm = Nothing

    End Sub

    ''' <summary>
    ''' Same choice as btnSetTimer_ButtonClicked, but ignored while an end-time countdown runs.
    ''' </summary>
    Private Sub btnPauseTimer_Click(sender As Object, e As EventArgs) Handles btnPauseTimer.Click
        If bPauseTimerEnabled = False Then Exit Sub

        If Not (oTestDuration = Nothing AndAlso oTestEndTime = Nothing) And ResponseDevices.PollingState = TTPollingState.PollingOpen Then
            PlayPauseTimer()
        Else
            SetTimer()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the pause button's visibility tied to the add-time button, which SetTimerControls
    ''' shows or hides.
    ''' </summary>
    Private Sub btnAddTime_VisibleChanged(sender As Object, e As EventArgs) Handles btnAddTime.VisibleChanged
        btnPauseTimer.Visible = btnAddTime.Visible
    End Sub
End Class
