Imports System.Windows.Forms
Imports System.Drawing

Imports Lorvonia.Repository

Namespace ValraRo
Public Class TTSoftwareSettings
    Implements iTTSettingsControl

    Private ReadOnly Property NoInstall As Boolean
        Get
            Return True
        End Get
    End Property


#Region "Event Handlers"

    Private m_ShortcutKeys As New List(Of Lorvonia.Repository.TTKeystrokes.TPKeyShortCuts)

    ''' <summary>
    ''' Clicking the bare surface of the page gives it focus, which takes focus away from whichever
    ''' child control held it.
    ''' </summary>
    Private Sub TTSoftwareSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Focus()
    End Sub


    ''' <summary>
    ''' The dropdown items must exist before Load calls LoadSettings, because LoadSettings selects
    ''' the backup purge entry by item and the import behaviour entry by index.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeBackupSessionPurgeDropdown()
        InitializeLanguageDropdown()
        InitializeSessionImportBehaviorMenu()

    End Sub

    Private Sub TTSoftwareSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings(Common.g_oSettings)
    End Sub

    ''' <summary>
    ''' Setting Checked, SelectedItem or SelectedIndex raises the matching change handler whenever
    ''' the value actually changes, and that handler writes the value into Common.g_oSettings. A
    ''' settings object passed in here therefore reaches the shared settings as well as the
    ''' controls. Values with no change handler (the save location and every shortcut string) are
    ''' copied across explicitly instead. When the argument is Common.g_oSettings itself, those
    ''' copies write each value back onto itself.
    ''' </summary>
    Private Sub LoadSettings(ByVal settings As TCSettings)

        ' Administration
        chkAllowUserMessaging.Checked = settings.AllowMessaging
        chkAutomaticallyCheckForUpdates.Checked = settings.AutoUpdate
        chkAddInAlwaysLoaded.Checked = settings.AddInAlwaysLoaded
        chkAutoSaveSessions.Checked = settings.AutoSaveSessions
        chkBackupSessions.Checked = settings.BackupSessions
        ' The list holds the Integers 1 to 90, so the stored value is looked up among those items;
        ' a value outside that range matches no entry.
        cboBackupSessionPurge.SelectedItem = settings.BackupSessionPurge
        txtDefaultSaveLocation.Text = settings.DefaultSaveLocation
        ' The text box has no change handler, so without this copy restoring defaults would change
        ' only what is displayed.
        Common.g_oSettings.DefaultSaveLocation = settings.DefaultSaveLocation
        chkResetSoftwareOptions.Checked = settings.ResetSettingsUponClose
        ' The indexes follow the order in which InitializeSessionImportBehaviorMenu adds its three
        ' entries. Any other enum value leaves the current selection as it is.
        Select Case settings.DefaultImportAction
            Case TCSettings.ImportAction.Move : cboSessionImportBehavior.SelectedIndex = 0
            Case TCSettings.ImportAction.Leave : cboSessionImportBehavior.SelectedIndex = 1
            Case TCSettings.ImportAction.Prompt : cboSessionImportBehavior.SelectedIndex = 2
        End Select

        ' Shortcut Keys
        txtRepollSlide.Text = settings.ShortcutKey_RepollSlide
        ' Each shortcut string goes both into its read-only display box and into the shared
        ' settings, for the same reason as the save location.
        Common.g_oSettings.ShortcutKey_RepollSlide = settings.ShortcutKey_RepollSlide
        txtShowHideCountdownTimer.Text = settings.ShortcutKey_ShowHideCountdownTimer
        Common.g_oSettings.ShortcutKey_ShowHideCountdownTimer = settings.ShortcutKey_ShowHideCountdownTimer
        txtPlayPauseCountdownTimer.Text = settings.ShortcutKey_PlayPauseCountdownTimer
        Common.g_oSettings.ShortcutKey_PlayPauseCountdownTimer = settings.ShortcutKey_PlayPauseCountdownTimer
        txtShowHideResponseGrid.Text = settings.ShortcutKey_ShowHideResponseGrid
        Common.g_oSettings.ShortcutKey_ShowHideResponseGrid = settings.ShortcutKey_ShowHideResponseGrid
        txtShowHideConnectionInfo.Text = settings.ShortcutKey_ShowHideConnectionInfo
        Common.g_oSettings.ShortcutKey_ShowHideConnectionInfo = settings.ShortcutKey_ShowHideConnectionInfo
        txtShowHideChart.Text = settings.ShortcutKey_ShowHideChart
        Common.g_oSettings.ShortcutKey_ShowHideChart = settings.ShortcutKey_ShowHideChart
        txtShowHidePresentationWindow.Text = settings.ShortcutKey_ShowHidePresentationWindow
        Common.g_oSettings.ShortcutKey_ShowHidePresentationWindow = settings.ShortcutKey_ShowHidePresentationWindow
        txtShowHideShowbar.Text = settings.ShortcutKey_ShowHideShowbar
        Common.g_oSettings.ShortcutKey_ShowHideShowbar = settings.ShortcutKey_ShowHideShowbar

        txtStartStopPolling.Text = settings.ShortcutKey_StartStopPolling
        Common.g_oSettings.ShortcutKey_StartStopPolling = settings.ShortcutKey_StartStopPolling

        txtToggleResponses.Text = settings.ShortcutKey_ToggleResponses
        Common.g_oSettings.ShortcutKey_ToggleResponses = settings.ShortcutKey_ToggleResponses

    End Sub

    Private Sub InitializeBackupSessionPurgeDropdown()
        ' Adds 90 boxed Integer items, 1 through 90 inclusive;
        ' cboBackupSessionPurge_SelectedIndexChanged turns the selected item back into a number
        ' with CInt.
        For i As Integer = 1 To 90
            cboBackupSessionPurge.Items.Add(i)
        Next
    End Sub

    Private Sub InitializeLanguageDropdown()
        ' English is the only entry, and it is preselected; no handler in this class stores the
        ' chosen language.
        cboLanguage.Items.Add("English")
        cboLanguage.SelectedIndex = 0
    End Sub

    Private Sub InitializeSessionImportBehaviorMenu()

        ' The insertion order sets the meaning of indexes 0, 1 and 2, which LoadSettings and
        ' cboSessionImportBehavior_SelectedIndexChanged both depend on.
        cboSessionImportBehavior.Items.Add("Move Files to Directory")
        cboSessionImportBehavior.Items.Add("Leave Files in Previous Location")
        cboSessionImportBehavior.Items.Add("Always Prompt")

    End Sub

#Region "Administration Event Handlers"
    Private Sub btnDefaultSaveLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSaveLocation.Click

        ' Using disposes the folder dialog once it closes. A cancelled dialog leaves the text box
        ' and the shared setting unchanged.
        Using d As New FolderBrowserDialog

        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDefaultSaveLocation.Text = d.SelectedPath
            Common.g_oSettings.DefaultSaveLocation = txtDefaultSaveLocation.Text
        End If
        End Using

    End Sub

    Private Sub chkAllowUserMessaging_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowUserMessaging.CheckedChanged
        Common.g_oSettings.AllowMessaging = chkAllowUserMessaging.Checked
    End Sub

    Private Sub chkAutomaticallyCheckForUpdates_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutomaticallyCheckForUpdates.CheckedChanged
        Common.g_oSettings.AutoUpdate = chkAutomaticallyCheckForUpdates.Checked
    End Sub

    Private Sub chkAddInAlwaysLoaded_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAddInAlwaysLoaded.CheckedChanged
        Common.g_oSettings.AddInAlwaysLoaded = chkAddInAlwaysLoaded.Checked
    End Sub

    Private Sub chkAutoSaveSessions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoSaveSessions.CheckedChanged
        Common.g_oSettings.AutoSaveSessions = chkAutoSaveSessions.Checked
    End Sub

    Private Sub chkBackupSessions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBackupSessions.CheckedChanged
        Common.g_oSettings.BackupSessions = chkBackupSessions.Checked
    End Sub

    Private Sub cboBackupSessionPurge_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackupSessionPurge.SelectedIndexChanged
        ' If SelectedItem were Nothing, CInt would turn it into 0.
        Common.g_oSettings.BackupSessionPurge = CInt(cboBackupSessionPurge.SelectedItem)
    End Sub

    Private Sub chkResetSoftwareOptions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResetSoftwareOptions.CheckedChanged
        Common.g_oSettings.ResetSettingsUponClose = chkResetSoftwareOptions.Checked
    End Sub

    Private Sub cboSessionImportBehavior_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSessionImportBehavior.SelectedIndexChanged
        ' An index of -1 (no selection) matches no case, so the stored import action stays as it
        ' was.
        Select Case cboSessionImportBehavior.SelectedIndex
            Case 0 : Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.Move
            Case 1 : Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.Leave
            Case 2 : Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.Prompt
        End Select
    End Sub

#End Region 'Administration Event Handlers

#Region "Shortcut Key Event Handlers"
    Private Sub btnEditRepollSlide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditRepollSlide.Click
        ' A property passed ByRef is copied into a temporary and written back after the call
        ' returns. The shared setting therefore receives whatever EditShortcutKey left in its
        ' parameter, and the text box is then refreshed from it.
        EditShortcutKey(Common.g_oSettings.ShortcutKey_RepollSlide)
        txtRepollSlide.Text = Common.g_oSettings.ShortcutKey_RepollSlide
    End Sub

    Private Sub btnEditShowHideCountdownTimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditShowHideCountdownTimer.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_ShowHideCountdownTimer)
        txtShowHideCountdownTimer.Text = Common.g_oSettings.ShortcutKey_ShowHideCountdownTimer
    End Sub

    Private Sub btnEditPlayPauseCountdownTimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditPlayPauseCountdownTimer.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_PlayPauseCountdownTimer)
        txtPlayPauseCountdownTimer.Text = Common.g_oSettings.ShortcutKey_PlayPauseCountdownTimer
    End Sub

    Private Sub btnEditShowHideResponseGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditShowHideResponseGrid.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_ShowHideResponseGrid)
        txtShowHideResponseGrid.Text = Common.g_oSettings.ShortcutKey_ShowHideResponseGrid
    End Sub

    Private Sub btnEditShowHideConnectionInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditShowHideConnectionInfo.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_ShowHideConnectionInfo)
        txtShowHideConnectionInfo.Text = Common.g_oSettings.ShortcutKey_ShowHideConnectionInfo
    End Sub

    Private Sub btnShowHideChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowHideChart.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_ShowHideChart)
        txtShowHideChart.Text = Common.g_oSettings.ShortcutKey_ShowHideChart
    End Sub

    Private Sub btnEditShowHidePresentationWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditShowHidePresentationWindow.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_ShowHidePresentationWindow)
        txtShowHidePresentationWindow.Text = Common.g_oSettings.ShortcutKey_ShowHidePresentationWindow
    End Sub

    Private Sub btnEditShowHideShowbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditShowHideShowbar.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_ShowHideShowbar)
        txtShowHideShowbar.Text = Common.g_oSettings.ShortcutKey_ShowHideShowbar
    End Sub

    Private Sub btnEditStartStopPolling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditStartStopPolling.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_StartStopPolling)
        txtStartStopPolling.Text = Common.g_oSettings.ShortcutKey_StartStopPolling
    End Sub

    Private Sub btnEditToggleResponses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditToggleResponses.Click
        EditShortcutKey(Common.g_oSettings.ShortcutKey_ToggleResponses)
        txtToggleResponses.Text = Common.g_oSettings.ShortcutKey_ToggleResponses
    End Sub

    ''' <summary>
    ''' Collects the current strings of all ten shortcuts, including the one being edited, and hands
    ''' them to frmShortCutKey. The setting being edited is parsed into a TPKeyShortCuts, and its
    ''' key is turned into the short display text the dialog is seeded with, along with its CTRL,
    ''' SHIFT and ALT flags.
    ''' </summary>
    Private Sub EditShortcutKey(ByRef shortcutKeySetting As String)
        Dim shortcutKeys As New List(Of String)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_RepollSlide)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_ShowHideCountdownTimer)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_PlayPauseCountdownTimer)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_ShowHideResponseGrid)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_ShowHideConnectionInfo)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_ShowHideChart)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_ShowHidePresentationWindow)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_ShowHideShowbar)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_StartStopPolling)
        shortcutKeys.Add(Common.g_oSettings.ShortcutKey_ToggleResponses)


        Dim shortcutKey As New Lorvonia.Repository.TTKeystrokes.TPKeyShortCuts(shortcutKeySetting)
        Dim sKey As String = Nothing
        ' And binds tighter than Or, so this reads as (A to Z) or (F1 to F16). Each "< X + 1" test
        ' is the same as "<= X". Letters and function keys show their enum name, for example
        ' Keys.Q gives "Q" and Keys.F5 gives "F5".
        If shortcutKey.Key >= Keys.A And shortcutKey.Key < Keys.Z + 1 Or
            shortcutKey.Key >= Keys.F1 And shortcutKey.Key < Keys.F16 + 1 Then
            sKey = shortcutKey.Key.ToString
        ElseIf shortcutKey.Key >= Keys.NumPad0 And shortcutKey.Key < Keys.NumPad9 + 1 Or
            shortcutKey.Key >= Keys.D0 And shortcutKey.Key < Keys.D9 + 1 Then
            ' Top-row digit keys D0 to D9 have lower enum values than NumPad0 to NumPad9, so this
            ' test separates the two ranges. Keys.D7 gives 7 minus 0, shown as "7", and
            ' Keys.NumPad3 likewise gives "3". Both kinds of digit therefore show the same text.
            ' Any key outside these ranges leaves sKey as Nothing.
            If shortcutKey.Key < Keys.NumPad0 Then
                sKey = (CInt(shortcutKey.Key) - Keys.D0).ToString
            Else
                sKey = (CInt(shortcutKey.Key) - Keys.NumPad0).ToString
            End If
        End If


        ' The dialog gets the full list of current shortcuts, the key text and the modifier flags.
        ' Only an OK result replaces the setting with the dialog's ShortcutString, and Using
        ' disposes the form afterward.
        Using shortcutKeyForm = New frmShortCutKey(shortcutKeys, sKey, shortcutKey.CTRL, shortcutKey.SHIFT, shortcutKey.ALT)
        If shortcutKeyForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            shortcutKeySetting = shortcutKeyForm.ShortcutString
        End If
        End Using


    End Sub

#End Region 'Shortcut Key Event Handlers

    ''' <summary>
    ''' A new TCSettings supplies the default for every option except the save location, which is
    ''' set to Repository.DEFAULTMasterDirectory. LoadSettings then pushes these defaults into the
    ''' controls and, through the change handlers and explicit copies, into the shared settings.
    ''' </summary>
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        Dim soft_Settings As New TCSettings
        soft_Settings.DefaultSaveLocation = Repository.DEFAULTMasterDirectory
        LoadSettings(soft_Settings)
    End Sub

    ''' <summary>
    ''' When a TTUI.TTGroupBox receives focus, returning the current AutoScrollPosition keeps the
    ''' scrollable page where it is instead of jumping to the group box. Every other control gets
    ''' the default scroll-into-view behaviour.
    ''' </summary>
    Protected Overrides Function ScrollToControl(ByVal activeControl As System.Windows.Forms.Control) As System.Drawing.Point
        If TypeOf activeControl Is TTUI.TTGroupBox Then
            Return MyBase.AutoScrollPosition
        Else
            Return MyBase.ScrollToControl(activeControl)
        End If
    End Function

#End Region 'Event Handlers


End Class
End Namespace
