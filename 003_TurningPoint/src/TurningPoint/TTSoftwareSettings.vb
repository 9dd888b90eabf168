' A settings panel that shows the shared settings object g_oSettings in check boxes, dropdowns and
' text boxes, and writes each user change straight back to it. The constructor fills each
' dropdown's item list. The Load handler then calls LoadSettings, so the lists exist before any
' selection is assigned. Most values flow back through CheckedChanged and SelectedIndexChanged
' handlers. Shortcut keys and save locations have no such handlers, so LoadSettings, the edit
' buttons and the folder browsers copy them into g_oSettings directly. RestoreDefaults reuses
' LoadSettings with a fresh settings object, so the same handlers push the defaults into the
' shared object.
Namespace TurningPoint
Friend Class TTSoftwareSettings
    Implements iTTSettingsControl

    Private ReadOnly Property NoInstall As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub TTSoftwareSettings_Click(sender As Object, e As EventArgs) Handles Me.Click
        'Set focus to this control to take focus away from hyperlink labels.
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Fills the item lists and sets panel visibility only; control values are loaded later by the
    ''' Load handler, which can assign SelectedItem and SelectedIndex only because these lists are
    ''' already populated here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call InitializeBackupSessionPurgeDropdown()
        Call InitializeLanguageDropdown()
        Call InitializeStateDropdown()
        Call InitializeSessionImportBehaviorMenu()
        Call DisplaySecondarySaveLocation()
        DisplayofflinePassword()

    End Sub

    ''' <summary>
    ''' Hides the whole secondary-save panel when the shared settings say it should not be shown;
    ''' the panel's contents are still loaded by LoadSettings either way.
    ''' </summary>
    Private Sub DisplaySecondarySaveLocation()
        pnlSecondarySave.Visible = g_oSettings.DisplaySecondarySaveLocation
    End Sub

    ''' <summary>
    ''' Also called again after a password is set, so the button caption can switch from its
    ''' designer text to the change-password wording; it is never switched back.
    ''' </summary>
    Private Sub DisplayofflinePassword()

        If Lorvonia.Repository.Repository.UserAccount.AllowOfflineLogin Then
            pnlOfflinePassword.Visible = True

            If String.IsNullOrEmpty(Lorvonia.Repository.Repository.UserAccount.OfflinePassword) = False Then
                btnSetPassword.Text = My.Resources.Localization.ChangePassword
                btnSetPassword.AccessibleName = My.Resources.Accessibility.ChangeOfflinePassword
            End If
        Else
            pnlOfflinePassword.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Layout runs after LoadSettings so it works on the loaded controls.
    ''' </summary>
    Private Sub TTSoftwareSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadSettings(g_oSettings)

        ''Using preferred heights, no manual implementation for moving and resizing.
        pnlAdminBottom2.Height = pnlAdminBottom2.PreferredSize.Height

        ' Sizes the administration group to just hold the bottom panel plus a 10 pixel margin,
        ' then stacks the other groups beneath it; e.g. panel Top 20 and preferred height 100 give
        ' a group height of 130.
        gbxAdministration.Height = pnlAdminBottom2.Height + pnlAdminBottom2.Top + 10
        gbxShortcutKeys.Top = gbxAdministration.Bottom + 5


        ttgbState.Top = gbxShortcutKeys.Bottom + 10

    End Sub

    ''' <summary>
    ''' Control assignments here fire the CheckedChanged and SelectedIndexChanged handlers when a
    ''' value actually changes, and those handlers copy it into g_oSettings; that is how
    ''' RestoreDefaults reaches the shared object. Values with no handler (save location, shortcut
    ''' keys) are therefore copied into g_oSettings explicitly.
    ''' </summary>
    Private Sub LoadSettings(settings As TCSettings)
        chkAllowUserMessaging.Checked = settings.AllowMessaging
        chkAutomaticallyCheckForUpdates.Checked = settings.AutoUpdate
        chkAddInAlwaysLoaded.Checked = settings.AddInAlwaysLoaded
        chkAutoSaveSessions.Checked = settings.AutoSaveSessions
        chkBackupSessions.Checked = settings.BackupSessions

        ' An integration version below 1 only disables the two boxes; their checked state is still
        ' loaded below and still written back by their handlers.
        If Lorvonia.Repository.Repository.UserAccount.HighestIntegrationVersion < 1 Then
            chkAutoUpload.Enabled = False
            chkAutoSyncCourses.Enabled = False
        End If

        chkAutoSyncCourses.Checked = settings.AutoSyncCourses
        ' The items are the integers 1 to 90 added in InitializeBackupSessionPurgeDropdown, so
        ' only a stored value equal to one of them selects an entry.
        cboBackupSessionPurge.SelectedItem = settings.BackupSessionPurge
        txtDefaultSaveLocation.Text = settings.DefaultSaveLocation
        g_oSettings.DefaultSaveLocation = settings.DefaultSaveLocation
        chkResetSoftwareOptions.Checked = settings.ResetSettingsUponClose
        chkNewUI.Checked = settings.UseNewUI
        chkOriginalEditor.Checked = settings.UseOriginalEditor

        ' The indexes must match the order of Items.Add in InitializeSessionImportBehaviorMenu and
        ' the reverse mapping in cboSessionImportBehavior_SelectedIndexChanged; an action not
        ' listed here leaves the current selection as it was.
        Select Case settings.DefaultImportAction
            Case TCSettings.ImportAction.MOVE
                cboSessionImportBehavior.SelectedIndex = 0
            Case TCSettings.ImportAction.LEAVE
                cboSessionImportBehavior.SelectedIndex = 1
            Case TCSettings.ImportAction.PROMPT
                cboSessionImportBehavior.SelectedIndex = 2
        End Select

        'Load Shortcuts, Set software settings to the textboxes, BHS 634
        txtRepollSlide.Text = settings.ShortcutKey_RepollSlide
        ' Shortcut text boxes have no change handlers, so each key is pushed into g_oSettings by
        ' hand next to its text box.
        g_oSettings.ShortcutKey_RepollSlide = settings.ShortcutKey_RepollSlide

        txtShowHideCountdownTimer.Text = settings.ShortcutKey_ShowHideCountdownTimer
        g_oSettings.ShortcutKey_ShowHideCountdownTimer = settings.ShortcutKey_ShowHideCountdownTimer

        txtPlayPauseCountdownTimer.Text = settings.ShortcutKey_PlayPauseCountdownTimer
        g_oSettings.ShortcutKey_PlayPauseCountdownTimer = settings.ShortcutKey_PlayPauseCountdownTimer

        txtShowHideResponseGrid.Text = settings.ShortcutKey_ShowHideResponseGrid
        g_oSettings.ShortcutKey_ShowHideResponseGrid = settings.ShortcutKey_ShowHideResponseGrid

        txtShowHideConnectionInfo.Text = settings.ShortcutKey_ShowHideConnectionInfo
        g_oSettings.ShortcutKey_ShowHideConnectionInfo = settings.ShortcutKey_ShowHideConnectionInfo

        txtShowHideChart.Text = settings.ShortcutKey_ShowHideChart
        g_oSettings.ShortcutKey_ShowHideChart = settings.ShortcutKey_ShowHideChart

        txtShowHidePresentationWindow.Text = settings.ShortcutKey_ShowHidePresentationWindow
        g_oSettings.ShortcutKey_ShowHidePresentationWindow = settings.ShortcutKey_ShowHidePresentationWindow

        txtShowHideShowbar.Text = settings.ShortcutKey_ShowHideShowbar
        g_oSettings.ShortcutKey_ShowHideShowbar = settings.ShortcutKey_ShowHideShowbar

        txtStartStopPolling.Text = settings.ShortcutKey_StartStopPolling
        g_oSettings.ShortcutKey_StartStopPolling = settings.ShortcutKey_StartStopPolling

        txtToggleResponses.Text = settings.ShortcutKey_ToggleResponses
        g_oSettings.ShortcutKey_ToggleResponses = settings.ShortcutKey_ToggleResponses

        txtAttendanceShortCut.Text = settings.ShortcutKey_ToggleAttendance
        g_oSettings.ShortcutKey_ToggleAttendance = settings.ShortcutKey_ToggleAttendance

        ' Reads the secondary location from g_oSettings, not from the settings argument, so
        ' RestoreDefaults leaves it untouched. An empty value shows the bracketed-none
        ' placeholder, which is never stored.
        If String.IsNullOrEmpty(g_oSettings.SecondarySaveLocation) Then
            txtSecondarySaveLocation.Text = My.Resources.Localization.BracketedNone
            btnClearSecondary.Enabled = False
        Else
            txtSecondarySaveLocation.Text = g_oSettings.SecondarySaveLocation
            btnClearSecondary.Enabled = True
        End If


        chkAutoUpload.Checked = settings.AutoGradeUpload


        'If beta, have autoupdate set to false and disable checkbox
        If Lorvonia.Repository.TTConfig.isBeta Then
            g_oSettings.AutoUpdate = False
            chkAutomaticallyCheckForUpdates.Checked = False
            chkAutomaticallyCheckForUpdates.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Items are boxed integers 1 to 90; cboBackupSessionPurge_SelectedIndexChanged stores the
    ''' selected item itself, not its index.
    ''' </summary>
    Private Sub InitializeBackupSessionPurgeDropdown()
        'BackupSession Purge
        For index = 1 To 90
            cboBackupSessionPurge.Items.Add(index)
        Next
    End Sub

    Private Sub InitializeLanguageDropdown()
        ' Detached while the data source and initial selection are set, so binding does not show
        ' the restart message or overwrite the stored language; it is reattached at the end.
        RemoveHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
        Dim lstLanguages = New List(Of DictionaryEntry) From {
            New DictionaryEntry("default", My.Resources.Localization.AutoDetect),
            New DictionaryEntry("ar", "اللغة العربية الفصحى"),
            New DictionaryEntry("cs", "čeština"),
            New DictionaryEntry("da", "dansk"),
            New DictionaryEntry("de", "Deutsch"),
            New DictionaryEntry("en", "English"),
            New DictionaryEntry("es", "Español"),
            New DictionaryEntry("fr", "Français"),
            New DictionaryEntry("it", "italiano"),
            New DictionaryEntry("ja", "日本語"),
            New DictionaryEntry("nl", "Nederlands"),
            New DictionaryEntry("pl", "Polski"),
            New DictionaryEntry("ru", "Русский язык"),
            New DictionaryEntry("sv", "svenska"),
            New DictionaryEntry("vi", "Tiếng Việt"),
            New DictionaryEntry("uk", "Українська"),
            New DictionaryEntry("zh", "中文")
        }
        ' Display text comes from each entry's value and the selection value from its key, the
        ' language code stored in g_oSettings.Language.
        With cboLanguage
            .DataSource = lstLanguages
            .DisplayMember = "value"
            .ValueMember = "key"
            Try
                .SelectedValue = g_oSettings.Language
            Catch
                .SelectedIndex = 0
            End Try
        End With
        AddHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
    End Sub

    Private Sub InitializeStateDropdown()
        ' The designer's Handles clause has already attached this handler, so it is removed here
        ' to keep binding from writing UserState while the list loads.
        RemoveHandler cmbState.SelectedIndexChanged, AddressOf cmbState_SelectedIndexChanged

        ' With no country there is no state list; the group box is hidden and the method returns
        ' before the handler is reattached.
        If String.IsNullOrEmpty(g_oSettings.UserCountry) Then
            ttgbState.Visible = False
            Return
        End If

        With cmbState
            .DataSource = New BindingSource(g_oSettings.GetStates, Nothing)
            .DisplayMember = "value"
            .ValueMember = "key"
            Try
                .SelectedValue = g_oSettings.UserState
            Catch
                .SelectedIndex = 0
            End Try
        End With
        AddHandler cmbState.SelectedIndexChanged, AddressOf cmbState_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Shows the restart notice before saving, on every selection change after initialization.
    ''' SelectedItem is a DictionaryEntry reached late-bound, and its key is the language code.
    ''' </summary>
    Private Sub cboLanguage_SelectedIndexChanged(sender As Object, e As EventArgs)
        TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.LanguageRestartMessage, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
        g_oSettings.Language = cboLanguage.SelectedItem.key
    End Sub

    ''' <summary>
    ''' The add order fixes the index mapping used in LoadSettings and
    ''' cboSessionImportBehavior_SelectedIndexChanged: 0 move, 1 leave, 2 always prompt.
    ''' </summary>
    Private Sub InitializeSessionImportBehaviorMenu()
        'load eacho options into a dropdown
        cboSessionImportBehavior.Items.Add(My.Resources.Localization.MoveFilesToDirectory)
        cboSessionImportBehavior.Items.Add(My.Resources.Localization.LeaveFiles)
        cboSessionImportBehavior.Items.Add(My.Resources.Localization.AlwaysPrompt)

    End Sub

    ''' <summary>
    ''' Cancelling the folder dialog changes nothing; on OK the path goes to both the text box and
    ''' g_oSettings, since the text box has no change handler.
    ''' </summary>
    Private Sub btnDefaultSaveLocation_Click(sender As Object, e As EventArgs) Handles btnDefaultSaveLocation.Click
        Using foldBrowse As New FolderBrowserDialog
        Dim result As DialogResult = foldBrowse.ShowDialog

        If result = DialogResult.OK Then
            txtDefaultSaveLocation.Text = foldBrowse.SelectedPath
            g_oSettings.DefaultSaveLocation = txtDefaultSaveLocation.Text
        End If
        End Using
    End Sub

    Private Sub chkAllowUserMessaging_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllowUserMessaging.CheckedChanged
        g_oSettings.AllowMessaging = chkAllowUserMessaging.Checked
    End Sub

    Private Sub chkAutomaticallyCheckForUpdates_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutomaticallyCheckForUpdates.CheckedChanged
        g_oSettings.AutoUpdate = chkAutomaticallyCheckForUpdates.Checked
    End Sub

    Private Sub chkAddInAlwaysLoaded_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddInAlwaysLoaded.CheckedChanged
        g_oSettings.AddInAlwaysLoaded = chkAddInAlwaysLoaded.Checked
    End Sub

    Private Sub chkAutoSaveSessions_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoSaveSessions.CheckedChanged
        g_oSettings.AutoSaveSessions = chkAutoSaveSessions.Checked
    End Sub

    Private Sub chkBackupSessions_CheckedChanged(sender As Object, e As EventArgs) Handles chkBackupSessions.CheckedChanged
        g_oSettings.BackupSessions = chkBackupSessions.Checked
    End Sub

    Private Sub chkAutoSyncCourses_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoSyncCourses.CheckedChanged
        g_oSettings.AutoSyncCourses = chkAutoSyncCourses.Checked
    End Sub

    ''' <summary>
    ''' Stores the selected boxed integer as is; a cleared selection would pass Nothing.
    ''' </summary>
    Private Sub cboBackupSessionPurge_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBackupSessionPurge.SelectedIndexChanged
        g_oSettings.BackupSessionPurge = cboBackupSessionPurge.SelectedItem
    End Sub

    Private Sub chkResetSoftwareOptions_CheckedChanged(sender As Object, e As EventArgs) Handles chkResetSoftwareOptions.CheckedChanged
        g_oSettings.ResetSettingsUponClose = chkResetSoftwareOptions.Checked
    End Sub

    Private Sub cboSessionImportBehavior_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSessionImportBehavior.SelectedIndexChanged
        ' An index of -1 (no selection) matches no case and leaves the stored action unchanged.
        Select Case cboSessionImportBehavior.SelectedIndex
            Case 0
                g_oSettings.DefaultImportAction = TCSettings.ImportAction.MOVE
            Case 1
                g_oSettings.DefaultImportAction = TCSettings.ImportAction.LEAVE
            Case 2
                g_oSettings.DefaultImportAction = TCSettings.ImportAction.PROMPT
        End Select
    End Sub

    ''' <summary>
    ''' EditShortcutKey takes the property ByRef; VB copies the value back into the property after
    ''' the call, so g_oSettings holds the new key before the text box is refreshed.
    ''' </summary>
    Private Sub btnEditRepollSlide_Click(sender As Object, e As EventArgs) Handles btnEditRepollSlide.Click
        EditShortcutKey(g_oSettings.ShortcutKey_RepollSlide)
        txtRepollSlide.Text = g_oSettings.ShortcutKey_RepollSlide
    End Sub

    Private Sub btnEditShowHideCountdownTimer_Click(sender As Object, e As EventArgs) Handles btnEditShowHideCountdownTimer.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ShowHideCountdownTimer)
        txtShowHideCountdownTimer.Text = g_oSettings.ShortcutKey_ShowHideCountdownTimer
    End Sub


    Private Sub btnEditPlayPauseCountdownTimer_Click(sender As Object, e As EventArgs) Handles btnEditPlayPauseCountdownTimer.Click
        EditShortcutKey(g_oSettings.ShortcutKey_PlayPauseCountdownTimer)
        txtPlayPauseCountdownTimer.Text = g_oSettings.ShortcutKey_PlayPauseCountdownTimer
    End Sub

    Private Sub btnEditShowHideResponseGrid_Click(sender As Object, e As EventArgs) Handles btnEditShowHideResponseGrid.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ShowHideResponseGrid)
        txtShowHideResponseGrid.Text = g_oSettings.ShortcutKey_ShowHideResponseGrid
    End Sub

    Private Sub btnEditShowHideConnectionInfo_Click(sender As Object, e As EventArgs) Handles btnEditShowHideConnectionInfo.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ShowHideConnectionInfo)
        txtShowHideConnectionInfo.Text = g_oSettings.ShortcutKey_ShowHideConnectionInfo
    End Sub

    Private Sub btnShowHideChart_Click(sender As Object, e As EventArgs) Handles btnShowHideChart.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ShowHideChart)
        txtShowHideChart.Text = g_oSettings.ShortcutKey_ShowHideChart
    End Sub

    Private Sub btnEditShowHidePresentationWindow_Click(sender As Object, e As EventArgs) Handles btnEditShowHidePresentationWindow.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ShowHidePresentationWindow)
        txtShowHidePresentationWindow.Text = g_oSettings.ShortcutKey_ShowHidePresentationWindow
    End Sub

    Private Sub btnEditShowHideShowbar_Click(sender As Object, e As EventArgs) Handles btnEditShowHideShowbar.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ShowHideShowbar)
        txtShowHideShowbar.Text = g_oSettings.ShortcutKey_ShowHideShowbar
    End Sub

    Private Sub btnEditStartStopPolling_Click(sender As Object, e As EventArgs) Handles btnEditStartStopPolling.Click
        EditShortcutKey(g_oSettings.ShortcutKey_StartStopPolling)
        txtStartStopPolling.Text = g_oSettings.ShortcutKey_StartStopPolling
    End Sub

    Private Sub btnEditToggleResponses_Click(sender As Object, e As EventArgs) Handles btnEditToggleResponses.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ToggleResponses)
        txtToggleResponses.Text = g_oSettings.ShortcutKey_ToggleResponses
    End Sub

    Private Sub btnEditAttendanceShortCut_Click(sender As Object, e As EventArgs) Handles btnEditAttendanceShortCut.Click
        EditShortcutKey(g_oSettings.ShortcutKey_ToggleAttendance)
        txtAttendanceShortCut.Text = g_oSettings.ShortcutKey_ToggleAttendance
    End Sub

    ''' <summary>
    ''' Helper method to show the shortcut edit dialog and update the shortcut key text.
    ''' </summary>
    ''' <param name="shortcutKeySetting">The TCSetting property to get or set</param>
    Private Sub EditShortcutKey(ByRef shortcutKeySetting As String)
        Dim lstExistingShortcuts As New List(Of String)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_RepollSlide)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ShowHideCountdownTimer)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_PlayPauseCountdownTimer)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ShowHideResponseGrid)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ShowHideConnectionInfo)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ShowHideChart)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ShowHidePresentationWindow)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ShowHideShowbar)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_StartStopPolling)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ToggleResponses)
        lstExistingShortcuts.Add(g_oSettings.ShortcutKey_ToggleAttendance)

        Dim keyShortcut As New Lorvonia.Repository.TTKeystrokes.TPKeyShortCuts(shortcutKeySetting)

        Dim key As String = Nothing
        ' Letters A–Z and F1–F16 use the enum name, e.g. Keys.F5 gives "F5"; the "< X + 1" bounds
        ' make both ends inclusive.
        If (keyShortcut.Key >= Keys.A And keyShortcut.Key < Keys.Z + 1) Or (keyShortcut.Key >= Keys.F1 And keyShortcut.Key < Keys.F16 + 1) Then
            key = keyShortcut.Key.ToString
        ElseIf (keyShortcut.Key >= Keys.NumPad0 And keyShortcut.Key < Keys.NumPad9 + 1) Or (keyShortcut.Key >= Keys.D0 And keyShortcut.Key < Keys.D9 + 1) Then
            ' Top-row digits (Keys.D0 to D9, 48 to 57) lie below Keys.NumPad0 (96), which tells
            ' the two ranges apart; e.g. Keys.D7 gives 55 − 48 = "7" and Keys.NumPad3 gives 99 −
            ' 96 = "3". Any other key leaves key as Nothing.
            If keyShortcut.Key < Keys.NumPad0 Then
                key = (keyShortcut.Key - Keys.D0).ToString
            Else
                key = (keyShortcut.Key - Keys.NumPad0).ToString
            End If
        End If

        Using frmEditShortcuts As New frmShortCutKey(lstExistingShortcuts, key, keyShortcut.CTRL, keyShortcut.SHIFT, keyShortcut.ALT)
        If frmEditShortcuts.ShowDialog(Me) = DialogResult.OK Then
            shortcutKeySetting = frmEditShortcuts.ShortcutString
        End If
        End Using
    End Sub

    ''' <summary>
    ''' A new TCSettings carries the defaults, with the save location set to the repository's master
    ''' directory. LoadSettings applies it to the controls, and their handlers copy it into
    ''' g_oSettings. Language, state and the secondary location are not reset by this path.
    ''' </summary>
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        Dim newSettings As New TCSettings
        newSettings.DefaultSaveLocation = Lorvonia.Repository.Repository.DefaultMasterDirectory
        LoadSettings(newSettings)
    End Sub

    ''' <summary>
    ''' Returning the current AutoScrollPosition keeps the view still when a group box takes focus;
    ''' other controls still scroll into view as usual.
    ''' </summary>
    Protected Overrides Function ScrollToControl(activeControl As Control) As Point
        'Disable auto scroll to control for TTGroupBox objects
        If TypeOf activeControl Is TTUI.TTGroupBox Then
            Return Me.AutoScrollPosition
        End If

        Return MyBase.ScrollToControl(activeControl)
    End Function

    ''' <summary>
    ''' Stores an empty string, which LoadSettings treats as no location and shows as the
    ''' placeholder, so the placeholder text itself is never saved.
    ''' </summary>
    Private Sub btnClearSecondary_Click(sender As Object, e As EventArgs) Handles btnClearSecondary.Click
        g_oSettings.SecondarySaveLocation = ""
        txtSecondarySaveLocation.Text = My.Resources.Localization.BracketedNone
        btnClearSecondary.Enabled = False
    End Sub

    ''' <summary>
    ''' As with the default location, cancel changes nothing; choosing a folder also enables the
    ''' clear button.
    ''' </summary>
    Private Sub btnBrowseSecondary_Click(sender As Object, e As EventArgs) Handles btnBrowseSecondary.Click
        Using foldBrowse As New FolderBrowserDialog
        Dim result As DialogResult = foldBrowse.ShowDialog

        If result = DialogResult.OK Then
            txtSecondarySaveLocation.Text = foldBrowse.SelectedPath
            g_oSettings.SecondarySaveLocation = txtSecondarySaveLocation.Text
            btnClearSecondary.Enabled = True
        End If
        End Using

    End Sub

    ''' <summary>
    ''' After the store write, DisplayofflinePassword reads the account again to update the button
    ''' caption.
    ''' </summary>
    Private Sub btnSetPassword_Click(sender As Object, e As EventArgs) Handles btnSetPassword.Click

        Using frmPassword As New frmOfflinePassword()
        With frmPassword
            If .ShowDialog = DialogResult.OK Then
                'Store the offline password
                TurningAccountLib.TurningAccount.WriteUserDataToStore(.Password)
                DisplayofflinePassword()
            End If
        End With
        End Using


    End Sub

    Private Sub chkNewUI_CheckedChanged(sender As Object, e As EventArgs) Handles chkNewUI.CheckedChanged
        g_oSettings.UseNewUI = chkNewUI.Checked
    End Sub

    Private Sub chkOriginalEditor_CheckedChanged(sender As Object, e As EventArgs) Handles chkOriginalEditor.CheckedChanged
        g_oSettings.UseOriginalEditor = chkOriginalEditor.Checked
    End Sub

    Private Sub chkAutoUpload_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoUpload.CheckedChanged
        g_oSettings.AutoGradeUpload = chkAutoUpload.Checked
    End Sub

    Private Sub btnShowLog_Click(sender As Object, e As EventArgs) Handles btnShowLog.Click
        Lorvonia.Repository.frmLogViewer.ShowLogViewer()
    End Sub

    ''' <summary>
    ''' Stores the bound key of the chosen state, then sets the combo to that stored value, or to
    ''' the first entry when the value is Nothing.
    ''' </summary>
    Private Sub cmbState_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbState.SelectedIndexChanged
        g_oSettings.UserState = cmbState.SelectedValue
        If g_oSettings.UserState IsNot Nothing Then
            cmbState.SelectedValue = g_oSettings.UserState
        Else
            cmbState.SelectedIndex = 0
        End If
    End Sub
End Class
End Namespace
