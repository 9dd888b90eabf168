' Shows a settings panel whose controls mirror the shared Common.g_oSettings object. The
' constructor fills the combo boxes before Load runs, because LoadSettings selects items by index.
' LoadSettings copies a TCSettings into the controls, and each control's handler writes its value
' back to the shared object. RestoreDefaults feeds a freshly constructed TCSettings through the
' same path, so the controls and the shared object both end up with the defaults.
Imports TTSessionLibrary
Imports Microsoft.Win32

Namespace ValraRo
Public Class TTTKSettings
    Implements iTTSettingsControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.InitializeParticipantLoginMenu()
        ' These run before Load, so the items exist when LoadSettings assigns SelectedIndex; an
        ' index with no item would throw ArgumentOutOfRangeException.
        Me.InitializeTestTimeLimitMenu()
        Me.InitializeCompletedTestMessageMenu()
    End Sub

    ''' <summary>
    ''' Moving focus off a text box raises its LostFocus handler, which is the only point where
    ''' typed hours, minutes or messages get stored.
    ''' </summary>
    Private Sub TTTKSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        'When a general click occurs to the window, make sure the form gets focus
        Me.Focus()
    End Sub

    Private Sub TTTKSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadSettings(Common.g_oSettings)
    End Sub

    Private Sub LoadSettings(ByVal settings As TCSettings)

        ' Stored settings are item positions, so each value must fall inside its list's range,
        ' e.g. TKTimeLimit 0 to 2.
        Me.cboParticipantLogin.SelectedIndex = settings.UserIDLogin
        Me.cboTestTimeLimit.SelectedIndex = settings.TKTimeLimit
        Me.txtHours.Text = CType(settings.TKHours, String)
        ' Setting Text does not raise LostFocus, so the text box values are written to the shared
        ' object here directly; the combo and check box values instead reach it through their
        ' change handlers.
        Common.g_oSettings.TKHours = settings.TKHours
        Me.txtMinutes.Text = CType(settings.TKMinutes, String)
        Common.g_oSettings.TKMinutes = settings.TKMinutes
        Me.cboCompletedTestMsg.SelectedIndex = settings.TestComplete
        Me.txtCustomTestMsg.Text = settings.CustomTestCompleteMessage
        Common.g_oSettings.CustomTestCompleteMessage = settings.CustomTestCompleteMessage
        Me.chkPromptBeforeDisplayingMsg.Checked = settings.PromptDisplayMessage
        Me.chkShowLoginWindow.Checked = settings.ShowLoginWindow

    End Sub

    'Initialize each menu item in the combobox
    Private Sub InitializeParticipantLoginMenu()
        ' Item order is the stored value: 0 is off and 1 and 2 are the two required modes, so
        ' reordering changes what saved settings mean.
        cboParticipantLogin.Items.Add("Off")
        Me.cboParticipantLogin.Items.Add("Required (Default to Previous User ID on Card)")
        Me.cboParticipantLogin.Items.Add("Required (Clear Previous User ID on Card)")

    End Sub

    Private Sub InitializeTestTimeLimitMenu()

        Me.cboTestTimeLimit.Items.Add("None")
        Me.cboTestTimeLimit.Items.Add("Set Duration")
        Me.cboTestTimeLimit.Items.Add("Set End Time")

    End Sub

    Private Sub InitializeCompletedTestMessageMenu()

        Me.cboCompletedTestMsg.Items.Add("None")
        ' Positions 0 to 4 are the values held in TestComplete; the last one, Custom, sits at
        ' index 4.
        Me.cboCompletedTestMsg.Items.Add("Grade (Point Total)")
        Me.cboCompletedTestMsg.Items.Add("Grade (Percentage)")
        Me.cboCompletedTestMsg.Items.Add("Grade (Point Total and Percentage)")
        Me.cboCompletedTestMsg.Items.Add("Custom")

    End Sub

    Private Sub cboParticipantLogin_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParticipantLogin.SelectedIndexChanged
        Common.g_oSettings.UserIDLogin = cboParticipantLogin.SelectedIndex
    End Sub


    Private Sub cboTestTimeLimit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTestTimeLimit.SelectedIndexChanged
        Common.g_oSettings.TKTimeLimit = cboTestTimeLimit.SelectedIndex
    End Sub

    Private Sub txtHours_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHours.LostFocus
        ' Non-numeric text is ignored and leaves the previous value in place; numeric text with a
        ' fraction is rounded, e.g. "2.5" becomes 2.
        If IsNumeric(txtHours.Text) Then Common.g_oSettings.TKHours = CType(txtHours.Text, Integer)
    End Sub

    Private Sub txtMinutes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutes.LostFocus
        If IsNumeric(txtMinutes.Text) Then Common.g_oSettings.TKMinutes = CType(txtMinutes.Text, Integer)
    End Sub

    Private Sub cboCompletedTestMsg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCompletedTestMsg.SelectedIndexChanged
        Common.g_oSettings.TestComplete = cboCompletedTestMsg.SelectedIndex
    End Sub

    Private Sub txtCustomTestMsg_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomTestMsg.LostFocus
        ' The message is stored unchecked, so empty text is saved as well.
        Common.g_oSettings.CustomTestCompleteMessage = txtCustomTestMsg.Text
    End Sub

    Private Sub chkPromptBeforeDisplayingMsg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPromptBeforeDisplayingMsg.CheckedChanged
        Common.g_oSettings.PromptDisplayMessage = chkPromptBeforeDisplayingMsg.Checked
    End Sub

    Private Sub chkShowLoginWindow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowLoginWindow.CheckedChanged
        Common.g_oSettings.ShowLoginWindow = chkShowLoginWindow.Checked
    End Sub

    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        ' A new TCSettings supplies the defaults; loading it updates the shared object as well as
        ' the controls.
        Dim defSettings As New TCSettings()
        Me.LoadSettings(defSettings)
    End Sub

    'This procedure will override the default form behavior of jumping the  
    'focus to the previously focused field when a parent panel is resized or moved.
    Protected Overrides Function ScrollToControl(ByVal activeControl As System.Windows.Forms.Control) As System.Drawing.Point
        'This control does not resize or move parent panels, so return the 
        'current scroll point.
        If TypeOf activeControl Is TTUI.TTGroupBox Then
            ' Keeping the current scroll position stops the panel from jumping when a group box
            ' becomes active; every other control keeps the base scrolling behavior.
            Return Me.AutoScrollPosition
        Else
            Return MyBase.ScrollToControl(activeControl)
        End If
    End Function

End Class
End Namespace
