' Edits the test-taking settings (participant login, time limit, hours and minutes, end-of-test
' message, prompt and login-window options) in a scrollable user control backed by the shared
' g_oSettings object. The constructor fills the drop-downs before Load calls LoadSettings, so
' assigning SelectedIndex finds items to select. Combo boxes and check boxes write back through
' their change events, while text boxes commit only on LostFocus. RestoreDefaults reuses
' LoadSettings with a fresh TCSettings, so the same event path overwrites the shared settings.
Namespace TurningPoint
Partial Friend Class TTTKSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeParticipantLoginMenu()
        InitializeTestTimeLimitMenu()
        InitializeCompletedTestMessageMenu()

    End Sub

    ''' <summary>
    ''' Taking focus onto the control makes a focused text box lose focus, which runs its LostFocus
    ''' handler and commits the typed value.
    ''' </summary>
    Private Sub TTTKSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Focus()
    End Sub

    Private Sub TTTKSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings(g_oSettings)
    End Sub

    ''' <summary>
    ''' Assigning SelectedIndex and Checked raises the change handlers, which copy those values into
    ''' g_oSettings. Text boxes raise no such event here, so their values are copied into
    ''' g_oSettings directly.
    ''' </summary>
    Private Sub LoadSettings(ByVal settings As TCSettings)
        ' The stored value is used as a list index, so it must fall within the items added by the
        ' Initialize methods; for example, a value of 3 here would throw, since this list has only
        ' three entries.
        cboParticipantLogin.SelectedIndex = settings.UserIDLogin

        cboTestTimeLimit.SelectedIndex = settings.TKTimeLimit

        txtHours.Text = settings.TKHours
        g_oSettings.TKHours = settings.TKHours

        txtMinutes.Text = settings.TKMinutes
        g_oSettings.TKMinutes = settings.TKMinutes

        cboCompletedTestMsg.SelectedIndex = settings.TestComplete

        txtCustomTestMsg.Text = settings.CustomTestCompleteMessage
        g_oSettings.CustomTestCompleteMessage = settings.CustomTestCompleteMessage
        chkPromptBeforeDisplayingMsg.Checked = settings.PromptDisplayMessage
        chkShowLoginWindow.Checked = settings.ShowLoginWindow
    End Sub

    ''' <summary>
    ''' The order of items matters: each position is cast straight to an enum value in the matching
    ''' SelectedIndexChanged handler, so position 0 must be Off.
    ''' </summary>
    Private Sub InitializeParticipantLoginMenu()

        cboParticipantLogin.Items.Add(My.Resources.Localization.Off)
        cboParticipantLogin.Items.Add(My.Resources.Localization.RequiredDefaultId)
        cboParticipantLogin.Items.Add(My.Resources.Localization.RequiredClearId)

    End Sub

    Private Sub InitializeTestTimeLimitMenu()
        With cboTestTimeLimit
            .Items.Add(My.Resources.Localization.None)
            .Items.Add(My.Resources.Localization.SetDuration)
            .Items.Add(My.Resources.Localization.SetEndTime)
        End With
    End Sub

    ''' <summary>
    ''' The five entries map by position 0 to 4 onto the end-of-test message enum; inserting one
    ''' would shift every later meaning.
    ''' </summary>
    Private Sub InitializeCompletedTestMessageMenu()
        With cboCompletedTestMsg
            .Items.Add(My.Resources.Localization.None)
            .Items.Add(My.Resources.Localization.ShowGradePoints)
            .Items.Add(My.Resources.Localization.ShowGradePercent)
            .Items.Add(My.Resources.Localization.ShowGradeBoth)
            .Items.Add(My.Resources.Localization.ShowCustomMsg)
        End With
    End Sub

#Region "Participant Login Properties"

    Private Sub cboParticipantLogin_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParticipantLogin.SelectedIndexChanged
        g_oSettings.UserIDLogin = CType(cboParticipantLogin.SelectedIndex, TorleVia.ITTTKSettings.TestLoginType)
    End Sub

    Private Sub cboTestTimeLimit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTestTimeLimit.SelectedIndexChanged
        g_oSettings.TKTimeLimit = CType(cboTestTimeLimit.SelectedIndex, TorleVia.ITTTKSettings.TimeLimit)
    End Sub

    Private Sub txtHours_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHours.LostFocus
        ' Non-numeric text such as "abc" is ignored and the previous hours value stays in
        ' g_oSettings, even though the box still shows the bad text.
        If IsNumeric(txtHours.Text) Then g_oSettings.TKHours = txtHours.Text
    End Sub

    Private Sub txtMinutes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutes.LostFocus
        If IsNumeric(txtMinutes.Text) Then g_oSettings.TKMinutes = txtMinutes.Text
    End Sub

    Private Sub cboCompletedTestMsg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCompletedTestMsg.SelectedIndexChanged
        g_oSettings.TestComplete = CType(cboCompletedTestMsg.SelectedIndex, TorleVia.ITTTKSettings.TestEndMessage)
    End Sub

    Private Sub txtCustomTestMsg_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomTestMsg.LostFocus
        g_oSettings.CustomTestCompleteMessage = txtCustomTestMsg.Text
    End Sub

    Private Sub chkPromptBeforeDisplayingMsg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPromptBeforeDisplayingMsg.CheckedChanged
        g_oSettings.PromptDisplayMessage = chkPromptBeforeDisplayingMsg.Checked
    End Sub

    Private Sub chkShowLoginWindow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowLoginWindow.CheckedChanged
        g_oSettings.ShowLoginWindow = chkShowLoginWindow.Checked
    End Sub

#End Region

#Region " TTSettingsControl Interface Members "

    ''' <summary>
    ''' A newly constructed TCSettings supplies the default values. LoadSettings then pushes them
    ''' into both the controls and g_oSettings.
    ''' </summary>
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        Dim DefaultSettings As New TCSettings()
        LoadSettings(DefaultSettings)
    End Sub

#End Region

    ''' <summary>
    ''' Returning the current scroll position for a group box keeps the panel from jumping when that
    ''' group box becomes the active control. Every other control gets the base scrolling.
    ''' </summary>
    Protected Overrides Function ScrollToControl(activeControl As Control) As System.Drawing.Point
        If TypeOf activeControl Is TTUI.TTGroupBox Then
            Return AutoScrollPosition
        End If
        Return MyBase.ScrollToControl(activeControl)
    End Function

End Class
End Namespace
