Imports Lorvonia.Repository
Imports Turning.TTResponseSources
Imports Turning.TTCore

Namespace TurningPoint
Module ResponseDevices
    Friend WithEvents m_oResponseSource As Turning.TTResponseSources.TTResponseSource
    Friend WithEvents m_oChannelManager As Turning.TTResponseSources.TTChannelManager

    Private PasswordPrompt As frmPasswordPrompt

#Region "Repository Handlers"

    ''' <summary>
    ''' Sets the handlers for Repositiory events
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetRepositoryHandlers()
        AddHandler Repository.StartProgress, AddressOf RepositoryStartProgress
        AddHandler Repository.UpdateProgress, AddressOf RepositoryUpdateProgress
        AddHandler Repository.UpdateProgressCompletion, AddressOf RepositoryUpdateProgressCompletion
        AddHandler Repository.StopProgress, AddressOf RepositoryStopProgress

        AddHandler Repository.DisplayMessage, AddressOf RepositoryDisplayMessage
        AddHandler Repository.DisplayMessageDetails, AddressOf RepositoryDisplayMessageDetails
        AddHandler Repository.DisplayPasswordPrompt, AddressOf RepositoryDisplayPasswordPrompt
        AddHandler Repository.DisplayUnsuccessfulSessionSave, AddressOf RepositoryDisplayUnsuccessfulSessionSave
        AddHandler Repository.DisplayUnsuccessfulAutoSessionSave, AddressOf RepositoryDisplayUnsuccessfulAutoSessionSave
        AddHandler Repository.DisplayUnsuccessfulPowerPointExitSave, AddressOf RepositoryDisplayUnsuccessfulPowerPointExitSave
        AddHandler Repository.RemovedDuplicates, AddressOf HandleRemovedDuplicates
        AddHandler Turning.TTCore.TTImport.TTImportTPZ.RemovedDuplicates, AddressOf HandleRemovedDuplicates
    End Sub
    Private Sub RepositoryDisplayMessage(ByVal Message As String, ByVal Style As MsgBoxStyle, ByVal Title As String, ByRef Result As MsgBoxResult)
        ' Off the UI thread, the call is marshalled synchronously, so the caller blocks until the
        ' user answers.
        If Common.ActiveTurningPointForm.InvokeRequired = False Then
            Result = TTUI.TTMsgBox.ShowForm(Message, Style, Title, Nothing, "OK")
        Else
            Dim oDelegate As New RepositoryDisplayMessageDelegate(AddressOf RepositoryDisplayMessage)
            ' Invoke writes ByRef arguments back into this array, so the answer is read from
            ' args(3) and not from the local Result.
            Dim args As Object() = {Message, Style, Title, Result}
            Common.ActiveTurningPointForm.Invoke(oDelegate, args)
            Result = CType(args(3), MsgBoxResult)
        End If
    End Sub
    Private Delegate Sub RepositoryDisplayMessageDelegate(ByVal Message As String, ByVal Style As MsgBoxStyle, ByVal Title As String, ByRef Result As MsgBoxResult)

    Private Sub RepositoryDisplayMessageDetails(ByVal details As TTMessageBoxDetails)
        If Common.ActiveTurningPointForm.InvokeRequired = False Then
            TTUI.TTMessageBox.Display(details, Nothing)
        Else
            Dim oDelegate As New RepositoryDisplayMessageDetailsDelegate(AddressOf RepositoryDisplayMessageDetails)
            Common.ActiveTurningPointForm.Invoke(oDelegate, details)
        End If
    End Sub
    Private Delegate Sub RepositoryDisplayMessageDetailsDelegate(ByVal details As TTMessageBoxDetails)

    Private Delegate Sub RepositoryUpdateProgressDelegate(ByVal Message As String)

    ''' <summary>
    ''' Shows a dialog prompt if there was a failure to save a session file
    ''' </summary>
    ''' <param name="filename">The filename with path that failed to save in the repository</param>
    ''' <param name="result">The response from the dialog</param>
    Private Sub RepositoryDisplayUnsuccessfulSessionSave(ByRef filename As String, ByRef result As DialogResult)
        result = frmRetrySave.SessionPrompt()
        HandleSaveRetry(filename, result)
    End Sub

    ''' <summary>
    ''' Shows a dialog prompt if there was a failure to auto save a session file
    ''' </summary>
    ''' <param name="filename">The filename with path that failed to save in the repository</param>
    ''' <param name="result">The response from the dialog</param>
    Private Sub RepositoryDisplayUnsuccessfulAutoSessionSave(ByRef filename As String, ByRef result As DialogResult)
        result = frmRetrySave.AutoSavePrompt()
        HandleSaveRetry(filename, result)
    End Sub

    ''' <summary>
    ''' Shows a dialog prompt if there was a failure to save a session file on PowerPoint Exit
    ''' </summary>
    ''' <param name="filename">The filename with path that failed to save in the repository</param>
    ''' <param name="result">The response from the dialog</param>
    Private Sub RepositoryDisplayUnsuccessfulPowerPointExitSave(ByRef filename As String, ByRef result As DialogResult)
        result = frmRetrySave.PowerPointPrompt()
        HandleSaveRetry(filename, result)
    End Sub
    ''' <summary>
    ''' Updates the filename and result for a retry save of a file after a failure, or gives a 
    ''' Cancel result if necessary to stop saving
    ''' </summary>
    ''' <param name="filename">The filename with path that failed to save in the repository</param>
    ''' <param name="result">The response from the dialog</param>
    Private Sub HandleSaveRetry(ByRef filename As String, ByRef result As DialogResult)
        ' Any answer other than Retry is passed back to the caller unchanged.
        If result = DialogResult.Retry Then
            Dim dlg As New SaveFileDialog
            dlg.Filter = Repository.SessionFilter
            ' For example, C:\Sessions\a.tpzx gives the folder C:\Sessions and the name a.tpzx.
            dlg.InitialDirectory = IO.Path.GetDirectoryName(filename)
            dlg.FileName = IO.Path.GetFileName(filename)
            Dim dlgResult As DialogResult = dlg.ShowDialog
            If dlgResult = DialogResult.OK Then
                filename = dlg.FileName
                ' Retry together with the new filename tells the caller to save again to the
                ' chosen path. Cancelling the file dialog turns the answer into Cancel, so saving
                ' stops.
                result = DialogResult.Retry
            Else
                result = DialogResult.Cancel
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a dialog prompt for a password.
    ''' </summary>
    ''' <param name="password">The password returned by the dialog</param>
    ''' <param name="firstPrompt">Indicates whether or not this is the first time prompting for the password (used to determine the text)</param>
    ''' <param name="filename">The name (with path) of the file the password is needed for</param>
    Private Sub RepositoryDisplayPasswordPrompt(ByRef password As String, ByVal firstPrompt As Boolean, ByVal filename As String)
        If PasswordPrompt Is Nothing Then
            PasswordPrompt = New frmPasswordPrompt
        End If

        ' Only the file name, without its folder, is shown in the instructions.
        filename = IO.Path.GetFileName(filename)
        frmPasswordPrompt.lblInstructions.Text = Common.DisplayString(My.Resources.Localization.PasswordPromptInstructions, filename)
        ' The first prompt starts empty with OK disabled. Later prompts keep the typed text and
        ' show the invalid label, because the previous password was rejected.
        If firstPrompt Then
            frmPasswordPrompt.lblInvalid.Visible = False
            frmPasswordPrompt.txtPassword.Text = ""
            frmPasswordPrompt.btnOk.Enabled = False
        Else
            frmPasswordPrompt.lblInvalid.Visible = True
        End If
        ' The progress form is hidden so it does not cover the modal prompt. It is restored after
        ' the prompt closes, whatever the answer.
        TTUI.frmProgress.HideProgress()
        Dim PwdResult As DialogResult = frmPasswordPrompt.ShowDialog()
        If PwdResult = System.Windows.Forms.DialogResult.OK Then
            password = frmPasswordPrompt.txtPassword.Text
        Else
            ' Cancelling returns an empty password.
            password = ""
        End If
        TTUI.frmProgress.RestoreProgress()
    End Sub

    Friend Sub HandleRemovedDuplicates(Removed As SortedList(Of String, List(Of Turning.TTSessionLibrary.TTParticipant)))
        ' The duplicates list is always shown on the UI thread. The event can come from both the
        ' Repository and the TPZ import.
        Common.ActiveTurningPointForm.Invoke(TTParticipantEditor.frmDuplicatesRemoved._delegateDisplay, Removed)
    End Sub

    ''' <summary>
    ''' Starts the progress control based on the configured settings.
    ''' </summary>
    ''' <param name="Message">The message to show on the progress control.</param>
    ''' <param name="UseDelay">Specified whether or not to use the delay setting when starting the progress control.</param>
    ''' <param name="UseKillTimer">Specified whether or not to use the kill timer setting when starting the progress control.</param>
    ''' <param name="Lock">An output value indicating the lock given for the progress control.  When
    ''' the lock is returned as a non-0 value, the progress control is locked so progress can only be 
    ''' stopped by calling StopProgress with the correct lock value.  If another call to StartProgress 
    ''' is made for progress control that is locked, a 0 value is returned and the lock value for 
    ''' the progress control does not change.  If the return value for Lock is non-0, the UnlockProgress
    ''' must be called immediately after the final call to StopProgress.</param>
    ''' <remarks></remarks>
    Private Sub RepositoryStartProgress(ByVal [Message] As String, ByVal [UseDelay] As Boolean, ByVal [UseKillTimer] As Boolean, ByRef [Lock] As Integer)
        ' These progress calls do nothing when there is no active form or when called off the UI
        ' thread. In that case Lock is left as the caller passed it.
        If Common.ActiveTurningPointForm IsNot Nothing AndAlso Common.ActiveTurningPointForm.InvokeRequired = False Then
            Dim oForm As TTUI.frmProgress = TTUI.frmProgress.GetForm
            Lock = oForm.StartProgress(Message, UseDelay, UseKillTimer, False)
        End If
    End Sub

    ''' <summary>
    ''' Updates the progress control with the given message and increments the progress bar.
    ''' </summary>
    ''' <param name="Message">The message to show on the progress control.</param>
    ''' <remarks></remarks>
    Private Sub RepositoryUpdateProgress(ByVal [Message] As String)
        If Common.ActiveTurningPointForm IsNot Nothing AndAlso Common.ActiveTurningPointForm.InvokeRequired = False Then
            Dim oForm As TTUI.frmProgress = TTUI.frmProgress.GetForm
            oForm.UpdateProgressText(Message)
        End If
    End Sub

    ''' <summary>
    ''' Updates the progress bar control value by the given value
    ''' </summary>
    ''' <param name="value">The new value for the progress completion</param>
    Private Sub RepositoryUpdateProgressCompletion(ByVal value As Double)
        If Common.ActiveTurningPointForm IsNot Nothing AndAlso Common.ActiveTurningPointForm.InvokeRequired = False Then
            Dim oForm As TTUI.frmProgress = TTUI.frmProgress.GetForm
            oForm.UpdateCompletion(value)
        End If
    End Sub

    ''' <summary>
    ''' Stops the progress control if indicated by the settings.
    ''' </summary>
    ''' <param name="Lock">The lock the progress control for which to stop.</param>
    ''' <remarks>If the outcome of the StartProgress was 0, the code should NOT call this method.
    ''' If the outcome of the StartProgress was non-0, then UnlockProgress must be called after
    ''' StopProgress is called for the last Lock time. Whether or not the StartProgress outcome
    ''' was 0 depends on the settings.</remarks> 
    Private Sub RepositoryStopProgress(ByVal [Lock] As Integer)
        If Common.ActiveTurningPointForm IsNot Nothing AndAlso Common.ActiveTurningPointForm.InvokeRequired = False Then
            Dim oForm As TTUI.frmProgress = TTUI.frmProgress.GetForm
            oForm.StopProgress([Lock])
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Is handled when the response source finds new or removes missing devices. 
    ''' </summary>
    Private Sub m_oChannelManager_DevicesChanged() Handles m_oChannelManager.DevicesChanged
        Try
            ' Receiver session management is enabled only when exactly one RCAW is present. With 0
            ' or 2 and more, it is disabled.
            If m_oChannelManager.RCAWCount = 1 Then
                m_oResponseSource.EnableRCAWSessionMgt()
            Else
                m_oResponseSource.DisableRCAWSessionMgt()
            End If

            ' The list is rebuilt from scratch on every change, so removed receivers drop out of
            ' the statistics.
            Analytics.ClearReceivers()
            For Each receiver In m_oChannelManager.RFReceivers
                Analytics.AddReceiver(receiver.SerialNumber, receiver.Type, receiver.IsFTDI, receiver.Version)
            Next
            For Each receiver In m_oChannelManager.IRReceivers
                Analytics.AddReceiver(receiver.SerialNumber, receiver.Type, receiver.IsFTDI, receiver.Version)
            Next
            ' A PULSE entry is added only when a Pulse serial number is known.
            If Not String.IsNullOrEmpty(m_oResponseSource.PulseSerialNumber) Then
                Analytics.AddReceiver(m_oResponseSource.PulseSerialNumber, "PULSE", False, m_oResponseSource.PulseVersion)
            End If
        Catch ex As Exception
            ' Any failure while refreshing leaves RCAW session management disabled.
            m_oResponseSource.DisableRCAWSessionMgt()
        End Try
    End Sub

    ''' <summary>
    ''' ResponseDevices are members of the Common Library so that they can be used by both TurningPoint
    ''' and Convert.  This routine is the way TurningPoint tells the Source component to go look for devices.
    ''' </summary>
    Public Sub ReadDevices()
        m_oResponseSource.WorkNeedsUpdated = True
    End Sub


    ''' <summary>
    ''' Creates a response source, a channel manager, and a receiver for use.
    ''' </summary>
    Public Sub Initialize()
        'set up response sources and device readers
        m_oResponseSource = TTResponseSource.Create("", g_oSettings, g_frmMain, Nothing)
        If m_oResponseSource Is Nothing Then
            'startup error not necessarily because of source creation errors, but since it's first thing so startup
        End If

        ' The source is set not to accept user data.
        m_oResponseSource.AcceptUserData = False

        m_oChannelManager = m_oResponseSource.ChannelManager

        ' Simulation works only in debug mode. "-simulate" must be followed by the file path as
        ' the next argument.
        If ExecutionCommandLine.Contains("-simulate") AndAlso TTConfig.DebugMode AndAlso ExecutionCommandLine.IndexOf("-simulate") + 1 < ExecutionCommandLine.Count Then
            Dim filePath As String = ExecutionCommandLine(ExecutionCommandLine.IndexOf("-simulate") + 1)
            m_oResponseSource.WatchSimulationFile(filePath)
        End If

        ' The first device scan runs before the timer starts. Errors raised during the scan stay
        ' queued until the first tick.
        m_oChannelManager.UpdateDevices()

        ResponseSourceTimer.Start()
    End Sub

    ''' <summary>
    ''' Shuts down the pulse clickers via the response source.
    ''' </summary>
    Public Sub Terminate()
        ResponseSourceTimer.Stop()
        ' The Pulse clickers are shut down before Dispose releases the response source.
        m_oResponseSource.ShutdownPulseClickers()
        m_oResponseSource.Dispose()
    End Sub

    ''' <summary>
    ''' Represents an error from the response source that may need to be handled.
    ''' </summary>
    Private Class ResponseSourceError
        ''' <summary>
        ''' Represents one queued error. Data may be blank.
        ''' </summary>
        Public ErrorCode As TTResponseSourceCodes
        Public Data As String

        ''' <summary>
        ''' Constructor for the response source eror
        ''' </summary>
        ''' <param name="code">The error code</param>
        ''' <param name="newData">Data relating to the error, can be blank.</param>
        Public Sub New(ByVal code As TTResponseSourceCodes, ByVal newData As String)
            ErrorCode = code
            Data = newData
        End Sub
    End Class

    ''' <summary>
    ''' Collection of response source errors that are not handled
    ''' </summary>
    Private ResponseSourceErrors As New Generic.Queue(Of ResponseSourceError)

    ''' <summary>
    ''' Timer that handles queued response source errors
    ''' </summary>
    Private WithEvents ResponseSourceTimer As New System.Timers.Timer(100)

    ''' <summary>
    ''' Occurs when the response source error timer is elapsed.
    ''' </summary>
    ''' <param name="sender">The Response Source Timer.</param>
    ''' <param name="e">The elapsed event information.</param>
    Private Sub ResponseSourceTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles ResponseSourceTimer.Elapsed
        ' After this assignment, Elapsed events are raised on g_frmMain's thread, so the dialogs
        ' shown from HandleResponseSourceError run on the UI thread.
        ResponseSourceTimer.SynchronizingObject = g_frmMain
        ' While suppressed, queued errors stay in the queue. They are shown in order once
        ' SuppressResponseSourceErrors turns False.
        If Not m_oResponseSource.SuppressResponseSourceErrors Then
            ' Only one error is taken per tick. At the 100 ms interval, at most ten errors a
            ' second are handled.
            If ResponseSourceErrors.Count > 0 Then
                HandleResponseSourceError(ResponseSourceErrors.Dequeue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the given response source error
    ''' </summary>
    ''' <param name="myError">the Response Source Error to handle</param>
    Private Sub HandleResponseSourceError(ByVal myError As ResponseSourceError)
        Select Case myError.ErrorCode
            Case TTResponseSourceCodes.UnknownReceiverFirmware
                ' Data is not used for this code.
                TTUI.TTLinkMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.UnknownReceiverWarning, My.Application.Info.ProductName, TTConfig.AccountServerUrl), "")

            Case TTResponseSourceCodes.LicensingRejected
                TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.NotLicensedWarning, myError.Data, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")

            Case TTResponseSourceCodes.LicensingExpired
                TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.LicenseExpired, myError.Data, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")

            Case TTResponseSourceCodes.WirelessUpgradeMessage
                Dim frmWarning As New frmReceiverUpdateWarning
                frmWarning.lblWarning.Text = Common.DisplayString(My.Resources.Localization.UpgradeWarningv2, My.Application.Info.ProductName, Repository.TurningPhoneNumber)

                ' A connected pipe client is sent a user exit request before the modal warning
                ' opens.
                If Not g_oPipeServer Is Nothing AndAlso g_oPipeServer.IsConnected Then
                    g_oPipeServer.SendMessage(g_oPipeServer.CreateMessage(Lorvonia.TTNamedPipe.Messages.ServerMessages.ResponseDevice_UserExitRequest, 0))
                End If

                ' The license is upgraded only when the user confirms. The error's Data is passed
                ' as the upgrade argument.
                If frmWarning.ShowDialog(g_frmMain) = DialogResult.OK Then
                    m_oChannelManager.UpgradeLicense(myError.Data)
                End If

            Case TTResponseSourceCodes.LicenseChanged
                ' No message is shown when the account already holds a receiver license.
                If Repository.UserAccount.IsReceiverLicense Then
                    'Do nothing; they already know they are in receiver mode
                Else
                    Try
                        Dim newUserAccount As New Lorvonia.Repository.ReceiverUserAccount(m_oChannelManager.LicensedReceiver, m_oChannelManager.ReceiverLicense)
                        ' When GiveReceiverWarning is true, the receiver license is downgraded and
                        ' the expired message is shown. Otherwise the licensed receiver warning is
                        ' shown.
                        If g_oSettings.GiveReceiverWarning(newUserAccount.LicenseExpiration.Date) Then
                            m_oChannelManager.DowngradeLicense(m_oChannelManager.LicensedReceiver)
                            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.OfflineLicenseExpired, Repository.TurningPhoneNumber), MsgBoxStyle.OkOnly, "", Nothing, "OK")
                        Else
                            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.LicensedReceiverWarning, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
                        End If
                    Catch ex As Exception
                        ' Failures are only logged, and the user sees no message.
                        TTLog.LogMessage(TTLog.LogEventType.Exception, ex.Message, ex.StackTrace)
                    End Try
                End If

            Case TTResponseSourceCodes.PulseNotSelfPaced
                ' While this modal box is open, its message loop lets later timer ticks run on the
                ' same thread. A second PulseNotSelfPaced handled then is dropped, not shown
                ' twice.
                Static doingWarning As Boolean
                If Not doingWarning Then
                    doingWarning = True
                    TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.PulseSelfPacedVersionWarning, myError.Data), MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    doingWarning = False
                End If

            ' PingAck is queued like the other codes but produces no dialog.
            Case TTResponseSourceCodes.PingAck
                'Ignoring

        End Select
    End Sub

    Private Sub m_oResponseSource_ErrorMessage(ByVal ErrorCode As Turning.TTResponseSources.TTResponseSourceCodes, ByVal Data As String, ByRef response As String) Handles m_oResponseSource.ErrorMessage
        ' The response argument is never assigned here.
        Select Case ErrorCode
            Case TTResponseSourceCodes.LicenseChanged
                ' While errors are suppressed, LicenseChanged is discarded rather than queued.
                ' Every other code is queued and waits until suppression is lifted.
                If Not m_oResponseSource.SuppressResponseSourceErrors Then
                    ResponseSourceErrors.Enqueue(New ResponseSourceError(ErrorCode, Data))
                End If
            Case Else
                ResponseSourceErrors.Enqueue(New ResponseSourceError(ErrorCode, Data))
        End Select
    End Sub

    ''' <summary>
    ''' Handles the new presentation data by pairing a device if the command is set
    ''' </summary>
    ''' <param name="Source">The source of the presentation data</param>
    ''' <param name="DeviceID">The deviceID of the presentation data</param>
    ''' <param name="PresentationData">The data to present from the device</param>
    Private Sub m_oResponseSource_NewPresentationData(ByRef Source As String, ByRef DeviceID As String, ByRef PresentationData As String) Handles m_oResponseSource.NewPresentationData
        Dim lcaseData As String = PresentationData.ToLower

        Dim validCommands As New ArrayList
        validCommands.AddRange(New String() {"2", "4", "6", "7", "8", "9", ":"})
        ' Only an exact match on one of these single characters counts as a pairing command. Any
        ' other data is ignored.
        If validCommands.Contains(lcaseData) Then
            ' Pairing happens only while the presenter card pair form is open and not disposed.
            If Common.m_ofrmPresenterCardPair IsNot Nothing AndAlso Not Common.m_ofrmPresenterCardPair.IsDisposed Then
                Common.m_ofrmPresenterCardPair.PairNewPresenterCard(DeviceID)
            End If
        End If
    End Sub

    Private Sub m_oResponseSource_RWWRemotePollUsed(ByVal Value As Boolean) Handles m_oResponseSource.RWWRemotePollUsed
        Analytics.UsingRWWRemotePoll = Value
    End Sub
End Module
End Namespace
