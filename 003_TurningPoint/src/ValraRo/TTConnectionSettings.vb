' A settings panel that shows and edits receiver channels, PresenterCard button actions and
' PresenterWare connection options. The constructor takes the shared channel manager and
' PresenterWare objects from ResponseDevices and fills the combo boxes. The Load event then copies
' the global g_oSettings into the controls and labels the receivers. From then on, each control
' event writes its value straight back into g_oSettings or the channel manager. Events from the
' channel manager and PresenterWare keep the receiver list and the confirm button in step with the
' devices.
Imports Turning.TTResponseSources

Namespace ValraRo
Partial Public Class TTConnectionSettings
    Implements iTTSettingsControl

    ''' <summary>
    ''' Declared WithEvents so that assigning it in the constructor hooks up the DevicesChanged
    ''' handler.
    ''' </summary>
    Private WithEvents oChannelManager As Turning.TTResponseSources.TTChannelManager
    ''' <summary>
    ''' Declared WithEvents so that its EnableUI and DisableUI events can toggle the
    ''' connection-confirm button.
    ''' </summary>
    Private WithEvents oPresenterWare As TTPresenterWare

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' These shared instances must be set before Load runs, because LoadSettings and
        ' UpdateReceivers read them.
        Me.oChannelManager = ResponseDevices.m_oChannelManager
        Me.oPresenterWare = ResponseDevices.m_oResponseSource.PresenterWare

        ' Add any initialization after the InitializeComponent() call.
        InitializeChannelMenus()
        ' The combo boxes must hold their items before Load calls LoadSettings, which sets
        ' SelectedIndex on them.
        InitializeProgrammableButtonMenus()

    End Sub

    Private Sub TTConnectionSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Taking focus here moves it away from the text boxes, so their LostFocus handlers commit
        ' the port and Bonjour name.
        Me.Focus()
    End Sub

    Private Sub TTConnectionSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Loading from g_oSettings itself means the later write-backs to g_oSettings leave its
        ' values unchanged.
        LoadSettings(g_oSettings)
        UpdateReceivers()
    End Sub

    ''' <summary>
    ''' Setting Checked and SelectedIndex here fires the change handlers below when a value differs,
    ''' and they write into g_oSettings or the channel manager. A label, and text boxes that only
    ''' commit on LostFocus, fire no such handler, so those values are copied into g_oSettings by
    ''' hand.
    ''' </summary>
    Private Sub LoadSettings(ByVal settings As TCSettings)
        chkForceChannelChange.Checked = settings.ForceChannelChange
        chkEnforcePList.Checked = settings.EnforceParticipantList
        chkInvalidResponseNotifications.Checked = settings.InvalidResponseNotification
        lblDeviceId.Text = settings.PresentationCardPairedDeviceId
        g_oSettings.PresentationCardPairedDeviceId = settings.PresentationCardPairedDeviceId
        ' The index maps to a position in the ten entries added by
        ' InitializeProgrammableButtonMenus, so it must lie from 0 to 9.
        cboPPButton1.SelectedIndex = settings.PresentationCardProg1
        cboPPButton2.SelectedIndex = settings.PresentationCardProg2
        cboPPButton3.SelectedIndex = settings.PresentationCardProg3

        chkEnablePresenterWareSupport.Checked = settings.EnableiPadPresenter

        ' Sets the starting state only; the EnableUI and DisableUI handlers keep the button
        ' current afterwards.
        If oPresenterWare.WaitingForAuthentication = True Then
            btnConfirmPresenterWareConnection.Enabled = True
        Else
            btnConfirmPresenterWareConnection.Enabled = False
        End If

        ' The address is detected from the network adapters each time, not read from settings.
        txtPresenterWareIP.Text = GetIPAddress()
        txtPresenterWarePort.Text = settings.IpadPresenterPort
        g_oSettings.IpadPresenterPort = settings.IpadPresenterPort

        txtBonjourName.Text = settings.BonjourName
        g_oSettings.BonjourName = settings.BonjourName

    End Sub

    ''' <summary>
    ''' Fills all the ComboBoxes in the Channels panel with integers 1-82.
    ''' </summary>
    Private Sub InitializeChannelMenus()
        ' Items are added as Integer values so UpdateReceivers can select by channel number and
        ' UpdateReceiverChannel can read one back with CInt.
        Dim cbo As ComboBox

        For Each ctl As Control In Me.pnlChannels.Controls
            If TypeOf ctl Is ComboBox Then
                cbo = CType(ctl, ComboBox)
                For i As Integer = 1 To 82
                    cbo.Items.Add(i)
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills all the ComboBoxes in the PresenterCard group box with valid ProgrammableButtonsOptions.
    ''' </summary>
    Private Sub InitializeProgrammableButtonMenus()
        ' The order matters because the selected index is cast to TPPresentationCardProgOptions.
        ' For example, index 9 "None" is stored as enum value 9. Each of the three boxes gets the
        ' same list in the same order.
        cboPPButton1.Items.Add("Show/Play/Pause Countdown Timer")
        cboPPButton1.Items.Add("Show/Hide Response Grid")
        cboPPButton1.Items.Add("Show/Hide Chart Window (AW)")
        cboPPButton1.Items.Add("Show/Hide Presentation Window")
        cboPPButton1.Items.Add("Show/Hide Connection Information")
        cboPPButton1.Items.Add("Mark Question Anonymous")
        cboPPButton1.Items.Add("Mark Answer Correct (AW)")
        cboPPButton1.Items.Add("Repoll (PP)")
        cboPPButton1.Items.Add("Toggle %/Count")
        cboPPButton1.Items.Add("None")

        cboPPButton2.Items.Add("Show/Play/Pause Countdown Timer")
        cboPPButton2.Items.Add("Show/Hide Response Grid")
        cboPPButton2.Items.Add("Show/Hide Chart Window (AW)")
        cboPPButton2.Items.Add("Show/Hide Presentation Window")
        cboPPButton2.Items.Add("Show/Hide Connection Information")
        cboPPButton2.Items.Add("Mark Question Anonymous")
        cboPPButton2.Items.Add("Mark Answer Correct (AW)")
        cboPPButton2.Items.Add("Repoll (PP)")
        cboPPButton2.Items.Add("Toggle %/Count")
        cboPPButton2.Items.Add("None")

        cboPPButton3.Items.Add("Show/Play/Pause Countdown Timer")
        cboPPButton3.Items.Add("Show/Hide Response Grid")
        cboPPButton3.Items.Add("Show/Hide Chart Window (AW)")
        cboPPButton3.Items.Add("Show/Hide Presentation Window")
        cboPPButton3.Items.Add("Show/Hide Connection Information")
        cboPPButton3.Items.Add("Mark Question Anonymous")
        cboPPButton3.Items.Add("Mark Answer Correct (AW)")
        cboPPButton3.Items.Add("Repoll (PP)")
        cboPPButton3.Items.Add("Toggle %/Count")
        cboPPButton3.Items.Add("None")

    End Sub

    ''' <summary>
    ''' Relabels the receivers and reselects their channels whenever the device set changes, then
    ''' repaints the card-channel panel.
    ''' </summary>
    Private Sub oChannelManager_DevicesChanged() Handles oChannelManager.DevicesChanged
        UpdateReceivers()
        pnlResponseCardChannels.Invalidate()
    End Sub

    ''' <summary>
    ''' Updates the UI based on the receivers present in the ChannelManager.
    ''' </summary>
    Private Sub UpdateReceivers()
        'Update the labels and combo boxes with correct information
        For i As Integer = 0 To Me.oChannelManager.RFReceivers.Count - 1
            ' Relies on the first ten controls of pnlReceivers being the receiver labels, in
            ' order. With 3 receivers, labels 0 to 2 get serial and version, and the loop below
            ' sets labels 3 to 9 to "Unknown:".
            Me.pnlReceivers.Controls(i).Text = "Receiver " & Me.oChannelManager.RFReceivers(i).SerialNumber & " (v " & Me.oChannelManager.RFReceivers(i).Version & "):"
        Next

        If Me.oChannelManager.RFReceivers.Count < 10 Then
            For i As Integer = Me.oChannelManager.RFReceivers.Count To 9
                Me.pnlReceivers.Controls(i).Text = "Unknown:"
            Next
        End If

        Dim cbo As ComboBox

        For i As Integer = 0 To 9
            ' Relies on the first ten controls of pnlChannels being the channel combo boxes, in
            ' receiver order.
            cbo = CType(Me.pnlChannels.Controls(i), ComboBox)
            cbo.SelectedItem = Me.oChannelManager.Channels(i)
        Next

    End Sub

    Private Sub btnEditDeviceId_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditDeviceId.Click
        Dim pcp As PresenterCardPair

        ' The pairing dialog is modal, and the label is refreshed from g_oSettings once it closes,
        ' however it was closed.
        pcp = New PresenterCardPair
        pcp.ShowDialog(Me)
        pcp.Dispose()

        lblDeviceId.Text = g_oSettings.PresentationCardPairedDeviceId

    End Sub

    Private Sub chkForceChannelChange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkForceChannelChange.CheckedChanged

        ' Unlike the other check boxes, this one updates the channel manager rather than
        ' g_oSettings.
        Me.oChannelManager.ForceChannelChange = chkForceChannelChange.Checked

    End Sub

    Private Sub chkEnforcePList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnforcePList.CheckedChanged

        g_oSettings.EnforceParticipantList = chkEnforcePList.Checked

    End Sub

    Private Sub chkInvalidResponseNotifications_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInvalidResponseNotifications.CheckedChanged

        g_oSettings.InvalidResponseNotification = chkInvalidResponseNotifications.Checked

    End Sub

    Private Sub cboPPButton1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPPButton1.SelectedIndexChanged

        ' The combo index becomes the enum value directly, so item order and enum order must
        ' agree.
        g_oSettings.PresentationCardProg1 = CType(cboPPButton1.SelectedIndex, Settings.TPPresentationCardProgOptions)

    End Sub

    Private Sub cboPPButton2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPPButton2.SelectedIndexChanged

        g_oSettings.PresentationCardProg2 = CType(cboPPButton2.SelectedIndex, Settings.TPPresentationCardProgOptions)

    End Sub

    Private Sub cboPPButton3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPPButton3.SelectedIndexChanged

        g_oSettings.PresentationCardProg3 = CType(cboPPButton3.SelectedIndex, Settings.TPPresentationCardProgOptions)

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user picks, not when code sets SelectedItem in
    ''' UpdateReceivers or during the revert below. This avoids re-entering UpdateReceiverChannel.
    ''' </summary>
    Private Sub cboChannel1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel1.SelectionChangeCommitted
        UpdateReceiverChannel(0, cboChannel1)
    End Sub

    Private Sub cboChannel2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel2.SelectionChangeCommitted
        UpdateReceiverChannel(1, cboChannel2)
    End Sub

    Private Sub cboChannel3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel3.SelectionChangeCommitted
        UpdateReceiverChannel(2, cboChannel3)
    End Sub

    Private Sub cboChannel4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel4.SelectionChangeCommitted
        UpdateReceiverChannel(3, cboChannel4)
    End Sub

    Private Sub cboChannel5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel5.SelectionChangeCommitted
        UpdateReceiverChannel(4, cboChannel5)
    End Sub

    Private Sub cboChannel6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel6.SelectionChangeCommitted
        UpdateReceiverChannel(5, cboChannel6)
    End Sub

    Private Sub cboChannel7_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel7.SelectionChangeCommitted
        UpdateReceiverChannel(6, cboChannel7)
    End Sub

    Private Sub cboChannel8_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel8.SelectionChangeCommitted
        UpdateReceiverChannel(7, cboChannel8)
    End Sub

    Private Sub cboChannel9_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel9.SelectionChangeCommitted
        UpdateReceiverChannel(8, cboChannel9)
    End Sub

    Private Sub cboChannel10_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChannel10.SelectionChangeCommitted
        UpdateReceiverChannel(9, cboChannel10)
    End Sub

    ''' <summary>
    ''' Updates a receivers channel if valid based on the selected item of the combo box.
    ''' </summary>
    ''' <param name="index">Index of the receiver.</param>
    ''' <param name="channelCombobox">Channel's combo box.</param>
    Private Sub UpdateReceiverChannel(ByVal index As Integer, ByVal channelCombobox As ComboBox)
        'Get the selected channel from the selected item of the combobox
        Dim i As Integer = CInt(channelCombobox.SelectedItem)

        ' Channels 75 to 82 need confirmation. For example, if the user picks 80 and then presses
        ' Cancel, the combo shows the manager's current channel again and the manager is left
        ' unchanged. If the user presses OK, channel 80 is applied.
        If i > 74 Then
            If TTUI.TTMsgBox.ShowForm("Channels between 75 and 82 should not be selected if using ResponseCard XR, ResponseCard NXT, or PresenterCard.", MsgBoxStyle.OkCancel, "", Me.ParentForm, "Set Channel") <> DialogResult.OK Then
                'Restore the channel to its last value.
                channelCombobox.SelectedItem = Me.oChannelManager.Channel(index)
                Exit Sub
            End If
        End If
        ' Channels 1 to 74, or a confirmed higher one, are pushed to the receiver at this index.
        oChannelManager.Channel(index) = i

    End Sub

    Private Sub btnTestPolling_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTestPolling.Click
        Dim polling As TTUserControls.frmPollingTest

        polling = New TTUserControls.frmPollingTest
        ' The response source is given the test form only while the modal dialog is open. It is
        ' passed Nothing after the dialog closes.
        ResponseDevices.m_oResponseSource.SetPollingObject(polling)

        polling.ShowDialog()

        ResponseDevices.m_oResponseSource.SetPollingObject(Nothing)

    End Sub

    Private Sub chkEnablePresenterWareSupport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnablePresenterWareSupport.CheckedChanged

        g_oSettings.EnableiPadPresenter = chkEnablePresenterWareSupport.Checked

    End Sub

    Private Sub btnConfirmPresenterWareConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConfirmPresenterWareConnection.Click
        Dim oAuthenticationDialog As frmAuthentication
        ' Reads PresenterWare from ResponseDevices at click time rather than using the field
        ' cached in the constructor.
        Dim oPW As TTPresenterWare = ResponseDevices.m_oResponseSource.PresenterWare

        oAuthenticationDialog = New frmAuthentication(oPW)
        oAuthenticationDialog.ShowDialog()
        oAuthenticationDialog.Dispose()

    End Sub

    Private Sub txtPresenterWarePort_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPresenterWarePort.LostFocus

        ' The port is committed only when the box loses focus, not on each keystroke.
        g_oSettings.IpadPresenterPort = CInt(txtPresenterWarePort.Value)

    End Sub

    Private Sub txtBonjourName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBonjourName.LostFocus

        g_oSettings.BonjourName = txtBonjourName.Text

    End Sub

    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        ' A fresh TCSettings supplies the defaults. Pushing it through LoadSettings updates both
        ' the controls and, through the change handlers and direct copies, g_oSettings.
        Dim sDefaults As New TCSettings

        LoadSettings(sDefaults)

    End Sub

    Protected Overrides Function ScrollToControl(ByVal activeControl As System.Windows.Forms.Control) As System.Drawing.Point
        ' Returning the current scroll position when a group box gains focus keeps the panel from
        ' jumping. Other controls get the default scrolling.
        Return If(TypeOf activeControl Is TTUI.TTGroupBox, Me.AutoScrollPosition, MyBase.ScrollToControl(activeControl))
    End Function

    Private Function GetIPAddress() As String
        Dim sResult As String

        Dim nics() As System.Net.NetworkInformation.NetworkInterface
        nics = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        For Each n As System.Net.NetworkInformation.NetworkInterface In nics
            'verify this has a client address, checking for ipv4 properties is fast
            If Not n.GetIPProperties.GetIPv4Properties Is Nothing And n.GetIPProperties.GatewayAddresses.Count > 0 Then
                If n.GetIPProperties.GatewayAddresses(0).Address.ToString <> "0.0.0.0" Then
                    For Each ipa As System.Net.NetworkInformation.UnicastIPAddressInformation In n.GetIPProperties.UnicastAddresses

                        If ipa.Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                            sResult = ipa.Address.ToString()
                            ' GoTo leaves both nested loops at once with the found address.
                            GoTo BreakLoop
                        End If
                    Next
                End If
            End If
        Next
        ' Reached only when no adapter qualifies, so the IP box is shown empty.
        Return ""

BreakLoop:
        Return sResult

    End Function

    Private Sub oPresenterWare_DisableUI() Handles oPresenterWare.DisableUI
        btnConfirmPresenterWareConnection.Enabled = False
    End Sub

    Private Sub oPresenterWare_EnableUI() Handles oPresenterWare.EnableUI
        btnConfirmPresenterWareConnection.Enabled = True
    End Sub

    Private Sub txtBonjourName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBonjourName.KeyPress

        ' Only letters, digits, hyphens and control keys such as backspace reach the box. Setting
        ' Handled to True drops any other character.
        If Not Char.IsLetterOrDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> "-" Then
            'Character in question is not a letter, digit, backspace, delete, or hyphen
            e.Handled = True
        End If

    End Sub

End Class
End Namespace
