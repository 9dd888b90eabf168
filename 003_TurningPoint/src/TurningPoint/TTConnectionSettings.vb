' Settings page that shows the response-receiver, presenter-card, remote-poll and presenter-app
' connection options and writes each user change straight into the shared g_oSettings object, or
' into the channel manager for channel choices. The constructor fills the drop-down lists first,
' then Load copies a TCSettings object into the controls and reads the live receiver list. Most
' edits are committed by control events: checkbox and index changes write at once, and the text
' fields write when they lose focus. RestoreDefaults reuses the same loading path with a fresh
' TCSettings. ShowLockState disables the channel controls and lays the group boxes out again
' whenever the admin lock changes.
Imports TTUI
Imports Lorvonia.Repository
Imports Turning.TTResponseSources
Imports Turning.TTResponseSources.CommonMessages
Imports Turning

Namespace TurningPoint
Class TTConnectionSettings
    Inherits UserControl
    Implements iTTSettingsControl

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below subscribe to the shared channel
    ''' manager's and presenter object's events as soon as the constructor assigns them.
    ''' </summary>
    Private WithEvents _channelManager As TTChannelManager
    Private WithEvents _presenterWare As TTPresenterWare
    ''' <summary>
    ''' Starts at 1,1 and is replaced by ScaleControl, so ShowLockState can turn its design-pixel
    ''' constants into pixels at the current scaling.
    ''' </summary>
    Private _scaleFactor As New SizeF(1, 1)

#Region "Constructor"
    ''' <summary>
    ''' The lists must be filled here, before Load, because LoadSettings sets SelectedIndex on the
    ''' programmable-button boxes, and an index with no matching item would throw.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _channelManager = ResponseDevices.m_oChannelManager
        _presenterWare = ResponseDevices.m_oResponseSource.PresenterWare

        'set up the various drop-down lists
        InitializeChannelMenus()
        InitializeProgrammableButtonMenus()

    End Sub
#End Region


    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        ' Kept so that later layout changes in ShowLockState grow by the same factor the framework
        ' applied to the designed layout.
        _scaleFactor = factor

        MyBase.ScaleControl(factor, specified)
    End Sub
    Private Sub TTConnectionSettings_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' Clicking empty space takes focus off any text box, which fires its LostFocus handler and
        ' commits a typed port or name.
        Me.Focus()
    End Sub

#Region "TTConnectionSettings_Load is used to initialize the form and add event subscriptions"

#Region "Form Initialization"
    Private Sub TTConnectionSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Settings are loaded before the receiver labels are filled, so ShowLockState has already
        ' set the layout when the channel boxes are selected.
        LoadSettings(g_oSettings)
        UpdateReceivers()
    End Sub
    ''' <summary>
    ''' Used both for the live settings and for defaults. Setting Checked or SelectedIndex raises
    ''' the matching changed handlers, and those write back into g_oSettings, but only for values
    ''' that actually differ from what the control shows.
    ''' </summary>
    Private Sub LoadSettings(settings As TCSettings)
        'holds true if the sysem should automatically switch channels to those specified in PowerPoint
        chkForceChannelChange.Checked = settings.ForceChannelChange
        'holds true if the allowed participant list should be used as an additional check
        chkEnforcePList.Checked = settings.EnforceParticipantList
        'holds true if "invalid response ID" boxes appear whenever a response sender with
        'an ID that's not on the attendance list "responds"
        chkInvalidResponseNotifications.Checked = settings.InvalidResponseNotification
        'initializes the device ID of the presentation
        If String.IsNullOrEmpty(settings.PresentationCardPairedDeviceId) Then
            lblDeviceId.Text = My.Resources.Localization.BracketedNone
        Else
            lblDeviceId.Text = settings.PresentationCardPairedDeviceId
        End If

        ' Text-style values have no change handler, so they are copied into g_oSettings by hand.
        ' With the live settings this is a no-op, and with defaults it is what makes the reset
        ' take effect.
        g_oSettings.PresentationCardPairedDeviceId = settings.PresentationCardPairedDeviceId 'prevents the Apply button from misbehaving
        'initialize the programmable button functions
        cboPPButton1.SelectedIndex = CInt(settings.PresentationCardProg1)
        cboPPButton2.SelectedIndex = CInt(settings.PresentationCardProg2)
        cboPPButton3.SelectedIndex = CInt(settings.PresentationCardProg3)

        'enable presenter support
        If (settings.EnableiPadPresenter) Then
            chkEnablePresenterWareSupport.Checked = True
        Else
            chkEnablePresenterWareSupport.Checked = False
        End If
        'disable the confirmation button if there are none waiting for authentication
        If (_presenterWare.WaitingForAuthentication) Then
            btnConfirmPresenterWareConnection.Enabled = True
        Else
            btnConfirmPresenterWareConnection.Enabled = False
        End If

        ' Shows the machine address from GetIPAddress, which may be an empty string when no
        ' suitable interface is found.
        txtPresenterWareIP.Text = GetIPAddress()
        txtPresenterWarePort.Text = CStr(settings.IpadPresenterPort)
        g_oSettings.IpadPresenterPort = settings.IpadPresenterPort 'prevents Apply button from misbehaving 

        txtBonjourName.Text = settings.BonjourName
        g_oSettings.BonjourName = settings.BonjourName

        cboJoinCode.Text = CStr(settings.PulseJoinCode)
        g_oSettings.PulseJoinCode = settings.PulseJoinCode

        chkEnableRemotePollSupport.Checked = settings.EnableRemotePoll
        txtRemotePollIP.Text = GetIPAddress()
        txtRemotePollPort.Text = CStr(settings.RemotePollPort)
        g_oSettings.RemotePollPort = settings.RemotePollPort
        ' The port can only be edited while remote poll is off, which is the same rule the
        ' remote-poll checkbox handler applies.
        txtRemotePollPort.Enabled = Not chkEnableRemotePollSupport.Checked

        ShowLockState(g_oSettings.IsAdminLocked, g_oSettings.IsAdmin)

    End Sub
    ''' <summary>
    ''' Each combo box in pnlChannels gets the Integers 1 to 82 as items, not strings, so that
    ''' UpdateReceivers and UpdateReceiverChannel can match and read channels as Integer values.
    ''' </summary>
    Private Sub InitializeChannelMenus()
        Dim oControl As Control
        Dim oComboBox As ComboBox

        'create drop-down menus for part 1
        For Each oControl In pnlChannels.Controls
            If TypeOf oControl Is ComboBox Then
                oComboBox = CType(oControl, ComboBox)

                For i As Integer = 1 To 82
                    '.Items in a combo-box automatically converted to .ToString
                    oComboBox.Items.Add(i)
                Next
            End If
        Next

        'create drop-down menu for part 2
        For i As Integer = 1 To 75
            ' The join-code list is shorter, with 1 to 75, and cboJoinCode_SelectedIndexChanged
            ' reads its values back as Integer.
            cboJoinCode.Items.Add(i)
        Next

    End Sub
    ''' <summary>
    ''' The three lists are filled with the same items in the same order. Index 0 is the
    ''' countdown-timer action and index 9 is None, and the casts in the SelectedIndexChanged
    ''' handlers depend on this order.
    ''' </summary>
    Private Sub InitializeProgrammableButtonMenus()
        cboPPButton1.Items.Add(My.Resources.Localization.ShowPlayPauseCountdownTimer)
        cboPPButton1.Items.Add(My.Resources.Localization.ShowHideGrid)
        cboPPButton1.Items.Add(My.Resources.Localization.ShowHideChartAW)
        cboPPButton1.Items.Add(My.Resources.Localization.ShowHidePresentationAW)
        cboPPButton1.Items.Add(My.Resources.Localization.ShowHideConnInfo)
        cboPPButton1.Items.Add(My.Resources.Localization.MakeAnonymous)
        cboPPButton1.Items.Add(My.Resources.Localization.MarkCorrectAW)
        cboPPButton1.Items.Add(My.Resources.Localization.RepollPP)
        cboPPButton1.Items.Add(My.Resources.Localization.ToggleChartNumDisplay)
        cboPPButton1.Items.Add(My.Resources.Localization.None)

        cboPPButton2.Items.Add(My.Resources.Localization.ShowPlayPauseCountdownTimer)
        cboPPButton2.Items.Add(My.Resources.Localization.ShowHideGrid)
        cboPPButton2.Items.Add(My.Resources.Localization.ShowHideChartAW)
        cboPPButton2.Items.Add(My.Resources.Localization.ShowHidePresentationAW)
        cboPPButton2.Items.Add(My.Resources.Localization.ShowHideConnInfo)
        cboPPButton2.Items.Add(My.Resources.Localization.MakeAnonymous)
        cboPPButton2.Items.Add(My.Resources.Localization.MarkCorrectAW)
        cboPPButton2.Items.Add(My.Resources.Localization.RepollPP)
        cboPPButton2.Items.Add(My.Resources.Localization.ToggleChartNumDisplay)
        cboPPButton2.Items.Add(My.Resources.Localization.None)

        cboPPButton3.Items.Add(My.Resources.Localization.ShowPlayPauseCountdownTimer)
        cboPPButton3.Items.Add(My.Resources.Localization.ShowHideGrid)
        cboPPButton3.Items.Add(My.Resources.Localization.ShowHideChartAW)
        cboPPButton3.Items.Add(My.Resources.Localization.ShowHidePresentationAW)
        cboPPButton3.Items.Add(My.Resources.Localization.ShowHideConnInfo)
        cboPPButton3.Items.Add(My.Resources.Localization.MakeAnonymous)
        cboPPButton3.Items.Add(My.Resources.Localization.MarkCorrectAW)
        cboPPButton3.Items.Add(My.Resources.Localization.RepollPP)
        cboPPButton3.Items.Add(My.Resources.Localization.ToggleChartNumDisplay)
        cboPPButton3.Items.Add(My.Resources.Localization.None)
    End Sub
#End Region

    'event = devices changed
    Private Sub oChannelManager_DevicesChanged() Handles _channelManager.DevicesChanged
        ' Relabels the receiver slots and reselects the channels, then repaints the card-channel
        ' panel so it shows the new device set.
        UpdateReceivers()
        Me.pnlResponseCardChannels.Invalidate()
    End Sub


#Region "Card and Channel settings"
    ''' <summary>
    ''' Fills the ten receiver label slots in pnlReceivers. For example, with 3 receivers, slots 0–2
    ''' get the serial number and version and slots 3–9 read Unknown. It assumes that the first ten
    ''' controls of pnlChannels are the channel combo boxes, in receiver order.
    ''' </summary>
    Private Sub UpdateReceivers()

        For i As Integer = 0 To _channelManager.RFReceivers.Count - 1
            pnlReceivers.Controls(i).Text = Common.DisplayString(My.Resources.Localization.ReceiverDisplay, _channelManager.RFReceivers(i).SerialNumber, _channelManager.RFReceivers(i).Version)
        Next
        If _channelManager.RFReceivers.Count < 10 Then
            For i As Integer = _channelManager.RFReceivers.Count To 9
                pnlReceivers.Controls(i).Text = My.Resources.Localization.Unknown
            Next
        End If

        ' The join-code caption includes the pulse receiver's serial number and version only when
        ' the response source reports one.
        If ResponseDevices.m_oResponseSource.HasPresentationPulseReceiver Then
            lblJoinCode.Text = Common.DisplayString(My.Resources.Localization.PulseChannelX, ResponseDevices.m_oResponseSource.PulseSerialNumber, ResponseDevices.m_oResponseSource.PulseVersion)
        Else
            lblJoinCode.Text = My.Resources.Localization.PulseChannel
        End If


        For i As Integer = 0 To 9
            ' Setting SelectedItem in code does not raise SelectionChangeCommitted, so this sync
            ' does not reach UpdateReceiverChannel or show its warning.
            CType(pnlChannels.Controls(i), ComboBox).SelectedItem = _channelManager.Channels(i)
        Next
    End Sub

    'when the user wants to pair a new device, we let them
    Private Sub btnEditDeviceId_Click(sender As Object, e As EventArgs) Handles btnEditDeviceId.Click
        ' The pairing dialog is modal. After it closes, the label is read again from g_oSettings,
        ' so whatever ID the dialog left there is shown, or the bracketed-none text when it is
        ' empty.
        Dim oPresenterCardParing As New PresenterCardPair
        oPresenterCardParing.ShowDialog(Me)
        oPresenterCardParing.Dispose()

        If String.IsNullOrEmpty(g_oSettings.PresentationCardPairedDeviceId) Then
            lblDeviceId.Text = My.Resources.Localization.BracketedNone
        Else
            lblDeviceId.Text = g_oSettings.PresentationCardPairedDeviceId
        End If
    End Sub

    'when the ForceChannelChange changes, change the flag
    Private Sub chkForceChannelChange_CheckedChanged(sender As Object, e As EventArgs) Handles chkForceChannelChange.CheckedChanged
        ' Unlike the other checkboxes, this one writes to the channel manager and not to
        ' g_oSettings.
        _channelManager.ForceChannelChange = chkForceChannelChange.Checked
    End Sub

    'when EnforceParticipantList changes, change the flag
    Private Sub chkEnforcePList_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnforcePList.CheckedChanged
        g_oSettings.EnforceParticipantList = chkEnforcePList.Checked
    End Sub

    'when ShowInvalidResponses changes, change the flag
    Private Sub chkInvalidResponseNotifications_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvalidResponseNotifications.CheckedChanged
        g_oSettings.InvalidResponseNotification = chkInvalidResponseNotifications.Checked
    End Sub

    'when the user selects a different programming function
    Private Sub cboPPButton1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPPButton1.SelectedIndexChanged
        ' Because LoadSettings sets SelectedIndex, this handler also runs while settings load,
        ' which is how a restored default reaches g_oSettings.
        g_oSettings.PresentationCardProg1 = CType(cboPPButton1.SelectedIndex, TTResponseSources.Settings.TPPresentationCardProgOptions)
    End Sub

    Private Sub cboPPButton2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPPButton2.SelectedIndexChanged
        g_oSettings.PresentationCardProg2 = CType(cboPPButton2.SelectedIndex, TTResponseSources.Settings.TPPresentationCardProgOptions)
    End Sub

    Private Sub cboPPButton3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPPButton3.SelectedIndexChanged
        g_oSettings.PresentationCardProg3 = CType(cboPPButton3.SelectedIndex, TTResponseSources.Settings.TPPresentationCardProgOptions)
    End Sub

    ''' <summary>
    ''' Bound to SelectionChangeCommitted rather than SelectedIndexChanged, so only a choice made by
    ''' the user reaches UpdateReceiverChannel. Each handler passes its receiver's zero-based index.
    ''' </summary>
    Private Sub cboChannel1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel1.SelectionChangeCommitted
        UpdateReceiverChannel(0, cboChannel1)
    End Sub
    Private Sub cboChannel2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel2.SelectionChangeCommitted
        UpdateReceiverChannel(1, cboChannel2)
    End Sub
    Private Sub cboChannel3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel3.SelectionChangeCommitted
        UpdateReceiverChannel(2, cboChannel3)
    End Sub
    Private Sub cboChannel4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel4.SelectionChangeCommitted
        UpdateReceiverChannel(3, cboChannel4)
    End Sub
    Private Sub cboChannel5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel5.SelectionChangeCommitted
        UpdateReceiverChannel(4, cboChannel5)
    End Sub
    Private Sub cboChannel6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel6.SelectionChangeCommitted
        UpdateReceiverChannel(5, cboChannel6)
    End Sub
    Private Sub cboChannel7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel7.SelectionChangeCommitted
        UpdateReceiverChannel(6, cboChannel7)
    End Sub
    Private Sub cboChannel8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel8.SelectionChangeCommitted
        UpdateReceiverChannel(7, cboChannel8)
    End Sub
    Private Sub cboChannel9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel9.SelectionChangeCommitted
        UpdateReceiverChannel(8, cboChannel9)
    End Sub
    Private Sub cboChannel10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChannel10.SelectionChangeCommitted
        UpdateReceiverChannel(9, cboChannel10)
    End Sub

    ''' <summary>
    ''' Channels 75 to 82 need confirmation. For example, if the user picks 80 and then cancels, the
    ''' box goes back to the channel the manager already holds and nothing changes. Picking 40, or
    ''' confirming 80, sets the channel directly.
    ''' </summary>
    Private Sub UpdateReceiverChannel(index As Integer, channelCombobox As ComboBox)
        'fish out the newly selected channel from the combo-box
        Dim channelValue As Integer = CType(channelCombobox.SelectedItem, Integer)
        'if the channel value is greater than 74, make sure the user knows that their firmware
        'must be set reliably and accurately
        If channelValue > 74 Then
            If TTMsgBox.ShowForm(My.Resources.Localization.ChannelHighWarning, MsgBoxStyle.OkCancel, "", Me.ParentForm, My.Resources.Localization.SetChannel) <> DialogResult.OK Then
                channelCombobox.SelectedItem = _channelManager.Channel(index)
            Else
                _channelManager.Channel(index) = channelValue
            End If
        Else
            _channelManager.Channel(index) = channelValue
        End If
    End Sub
#End Region

    Private Sub btnTestPolling_Click(sender As Object, e As EventArgs) Handles btnTestPolling.Click
        ' The response source sends polling data to the test form only while the modal dialog is
        ' open. Afterwards the polling object is cleared and the form is disposed.
        Dim oPollingtest As New TTUserControls.frmPollingTest()
        ResponseDevices.m_oResponseSource.SetPollingObject(DirectCast(oPollingtest, iTTPollingObject))
        oPollingtest.ShowDialog()
        ResponseDevices.m_oResponseSource.SetPollingObject(Nothing)
        oPollingtest.Dispose()
    End Sub

#End Region

#Region "Presenterware Connection Settings"
    Private Sub chkEnablePresenterWareSupport_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnablePresenterWareSupport.CheckedChanged
        g_oSettings.EnableiPadPresenter = chkEnablePresenterWareSupport.Checked
    End Sub

    Private Sub btnConfirmPresenterWareConnection_Click(sender As Object, e As EventArgs) Handles btnConfirmPresenterWareConnection.Click
        ' The confirm button is enabled only while the presenter object waits for authentication,
        ' through the checks in LoadSettings and the EnableUI and DisableUI handlers.
        Dim oAuthForm As New frmAuthentication(ResponseDevices.m_oResponseSource.PresenterWare)
        oAuthForm.ShowDialog(g_frmMain)
        oAuthForm.Dispose()
    End Sub

    Private Sub txtPresenterWarePort_LostFocus(sender As Object, e As EventArgs) Handles txtPresenterWarePort.LostFocus
        ' The port is committed only when the control loses focus, which is one reason the page
        ' takes focus when it is clicked.
        g_oSettings.IpadPresenterPort = CInt(txtPresenterWarePort.Value)
    End Sub

    Private Sub txtBonjourName_LostFocus(sender As Object, e As EventArgs) Handles txtBonjourName.LostFocus
        g_oSettings.BonjourName = txtBonjourName.Text
    End Sub

#End Region

#Region "iTTSettingsControl Implementation"

    ''' <summary>
    ''' A fresh TCSettings passes through LoadSettings, and the change handlers and the explicit
    ''' copies move its values into g_oSettings.
    ''' </summary>
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        Dim oDefaultSettings As New TCSettings()
        LoadSettings(oDefaultSettings)
    End Sub
#End Region

    ''' <summary>
    ''' When a group box receives focus, the current scroll position is kept, so the page does not
    ''' jump to bring the whole box into view.
    ''' </summary>
    Protected Overrides Function ScrollToControl(activeControl As Control) As Point
        If TypeOf activeControl Is TTGroupBox Then
            Return AutoScrollPosition
        Else
            Return MyBase.ScrollToControl(activeControl)
        End If
    End Function

    ''' <summary>
    ''' Returns the first IPv4 unicast address of the first interface whose first gateway is not
    ''' 0.0.0.0. An interface with no gateway is skipped. Any exception is logged, and the function
    ''' then returns an empty string, as it also does when nothing matches.
    ''' </summary>
    Private Function GetIPAddress() As String
        Try
            For Each oInterface As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

                'Verify that a IP address for this interface is available
                If oInterface.GetIPProperties.GetIPv4Properties IsNot Nothing And
                oInterface.GetIPProperties.GatewayAddresses.Count > 0 AndAlso oInterface.GetIPProperties.GatewayAddresses(0).Address.ToString <> "0.0.0.0" Then

                    'if so, gets the unicast address
                    For Each oUnicastIPAddressInformation As System.Net.NetworkInformation.UnicastIPAddressInformation In oInterface.GetIPProperties.UnicastAddresses
                        If oUnicastIPAddressInformation.Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then Return oUnicastIPAddressInformation.Address.ToString
                    Next
                End If
            Next
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.Diagnostic, ex.Message, ex.StackTrace)
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' These two handlers mirror the presenter object's authentication state on the confirm button
    ''' while the page is open.
    ''' </summary>
    Private Sub oPresenterWare_DisableUI() Handles _presenterWare.DisableUI
        btnConfirmPresenterWareConnection.Enabled = False
    End Sub

    Private Sub oPresenterWare_EnableUI() Handles _presenterWare.EnableUI
        btnConfirmPresenterWareConnection.Enabled = True
    End Sub
    Private Sub txtBonjourName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBonjourName.KeyPress
        ' Only letters, digits, hyphens and control keys such as Backspace can be typed. Any other
        ' key is marked handled, so it never reaches the text box.
        If Not Char.IsLetterOrDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso CStr(e.KeyChar) <> "-" Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Turning remote poll on locks the port field and enables the monitor button and clears its
    ''' tooltip. Turning it off does the reverse and explains the disabled button in the tooltip.
    ''' </summary>
    Private Sub chkEnableRemotePollSupport_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableRemotePollSupport.CheckedChanged
        Try
            g_oSettings.EnableRemotePoll = chkEnableRemotePollSupport.Checked
            txtRemotePollPort.Enabled = Not chkEnableRemotePollSupport.Checked
            btnRemotePollMonitor.Enabled = chkEnableRemotePollSupport.Checked
            If chkEnableRemotePollSupport.Checked Then
                ToolTip1.SetToolTip(btnRemotePollMonitor, String.Empty)
            Else
                ToolTip1.SetToolTip(btnRemotePollMonitor, My.Resources.Localization.RemotePollMonitorDisabledTip)
            End If
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.Diagnostic, "Error starting RemotePoll", TTExceptionForm.RecursiveExceptionText(ex, 3))
            TTExceptionForm.DisplayError(ex, My.Resources.Localization.UnknownError, Nothing)
            ' On failure the setting is forced off, and the box is unchecked to match. That change
            ' runs this handler again with the box off.
            g_oSettings.EnableRemotePoll = False
            chkEnableRemotePollSupport.Checked = g_oSettings.EnableRemotePoll
        End Try
    End Sub

    Private Sub txtRemotePollPort_LostFocus(sender As Object, e As EventArgs) Handles txtRemotePollPort.LostFocus

        g_oSettings.RemotePollPort = CType(txtRemotePollPort.Value, Integer)

    End Sub

    ''' <summary>
    ''' Locking disables the ten channel boxes and the force-change option. When the admin panel is
    ''' shown, the layout moves down by 36 design pixels (55 against 19, and 521 against 485),
    ''' scaled by _scaleFactor.
    ''' </summary>
    Public Sub ShowLockState(IsLocked As Boolean, IsAdmin As Boolean)
        cboChannel1.Enabled = Not IsLocked
        cboChannel2.Enabled = Not IsLocked
        cboChannel3.Enabled = Not IsLocked
        cboChannel4.Enabled = Not IsLocked
        cboChannel5.Enabled = Not IsLocked
        cboChannel6.Enabled = Not IsLocked
        cboChannel7.Enabled = Not IsLocked
        cboChannel8.Enabled = Not IsLocked
        cboChannel9.Enabled = Not IsLocked
        cboChannel10.Enabled = Not IsLocked
        chkForceChannelChange.Enabled = Not IsLocked
        ' The admin panel is hidden only for a non-admin user while the channels are unlocked. An
        ' admin always sees it, and a non-admin sees the locked label whenever the channels are
        ' locked.
        If (Not IsLocked) AndAlso (Not IsAdmin) Then
            pnlAdminLock.Visible = False
            ' For example, with a height factor of 1.5 the panel top is CInt(28.5), which is 28,
            ' and the group height is CInt(727.5), which is 728, because CInt rounds halves to the
            ' even number.
            pnlResponseDevices.Top = CInt(19 * _scaleFactor.Height)
            If Not (gbxResponseDevices.Height = 485 * _scaleFactor.Height) Then
                gbxResponseDevices.Height = CInt(485 * _scaleFactor.Height)
                ' Each later group box is placed 20 scaled pixels below the one above it, and the
                ' control's own height is then set to fit the last box plus the same gap.
                gbxPresenterCard.Top = CInt(gbxResponseDevices.Bottom + 20 * _scaleFactor.Height)
                gbxRemotePoll.Top = CInt(gbxPresenterCard.Bottom + 20 * _scaleFactor.Height)
                gbxPresenterWare.Top = CInt(gbxRemotePoll.Bottom + 20 * _scaleFactor.Height)
                Me.Height = CInt(gbxPresenterWare.Bottom + 20 * _scaleFactor.Height)
            End If
        Else
            pnlAdminLock.Visible = True
            pnlResponseDevices.Top = CInt(55 * _scaleFactor.Height)
            If Not (gbxResponseDevices.Height = 521 * _scaleFactor.Height) Then
                gbxResponseDevices.Height = CInt(521 * _scaleFactor.Height)
                gbxPresenterCard.Top = CInt(gbxResponseDevices.Bottom + 20 * _scaleFactor.Height)
                gbxRemotePoll.Top = CInt(gbxPresenterCard.Bottom + 20 * _scaleFactor.Height)
                gbxPresenterWare.Top = CInt(gbxRemotePoll.Bottom + 20 * _scaleFactor.Height)
                Me.Height = CInt(gbxPresenterWare.Bottom + 20 * _scaleFactor.Height)
            End If
            If (IsAdmin) Then
                lblLocked.Visible = False
                btnAdminLock.Visible = True
                ' An admin gets a single toggle button, whose caption names the action that a
                ' click will carry out.
                If IsLocked Then
                    btnAdminLock.ButtonText = My.Resources.Localization.UnlockReceiverChannels
                Else
                    btnAdminLock.ButtonText = My.Resources.Localization.LockReceiverChannels
                End If
            Else
                btnAdminLock.Visible = False
                lblLocked.Visible = True
            End If
        End If
    End Sub

    Private Sub btnAdminLock_Click(sender As Object, e As EventArgs) Handles btnAdminLock.Click
        ' Toggles the lock in g_oSettings and then redraws the state from the values it now
        ' reports, not from the toggle alone.
        If g_oSettings.IsAdminLocked Then
            g_oSettings.AdminUnlock()
        Else
            g_oSettings.AdminLock()
        End If
        ShowLockState(g_oSettings.IsAdminLocked, g_oSettings.IsAdmin)
    End Sub

    Private Sub cboJoinCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJoinCode.SelectionChangeCommitted
        ' The list holds the Integers 1 to 75. During SelectionChangeCommitted Text can still hold the
        ' previous pick, so the new code is taken from SelectedItem.
        g_oSettings.PulseJoinCode = CType(cboJoinCode.SelectedItem, Integer)
    End Sub

    Private Sub btnRemotePollMonitor_Click(sender As Object, e As EventArgs) Handles btnRemotePollMonitor.Click
        ' Enabled only while remote poll support is checked. The monitor itself is shown by the
        ' response source.
        ResponseDevices.m_oResponseSource.ShowRemotePollMonitor()
    End Sub

End Class
End Namespace
