Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTSoftwareSettings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTSoftwareSettings))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAutoUpload = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkNewUI = New System.Windows.Forms.CheckBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cboLanguage = New System.Windows.Forms.ComboBox()
        Me.lblSecondarySaveLocation = New System.Windows.Forms.Label()
        Me.txtSecondarySaveLocation = New System.Windows.Forms.TextBox()
        Me.chkResetSoftwareOptions = New System.Windows.Forms.CheckBox()
        Me.cboSessionImportBehavior = New System.Windows.Forms.ComboBox()
        Me.lblSessionImportBehavior = New System.Windows.Forms.Label()
        Me.chkAutomaticallyCheckForUpdates = New System.Windows.Forms.CheckBox()
        Me.chkAddInAlwaysLoaded = New System.Windows.Forms.CheckBox()
        Me.chkAllowUserMessaging = New System.Windows.Forms.CheckBox()
        Me.chkAutoSaveSessions = New System.Windows.Forms.CheckBox()
        Me.chkAutoSyncCourses = New System.Windows.Forms.CheckBox()
        Me.cboBackupSessionPurge = New System.Windows.Forms.ComboBox()
        Me.lblBackupSessionPurge = New System.Windows.Forms.Label()
        Me.chkBackupSessions = New System.Windows.Forms.CheckBox()
        Me.lblDefaultSaveLocation = New System.Windows.Forms.Label()
        Me.txtDefaultSaveLocation = New System.Windows.Forms.TextBox()
        Me.btnDefaultSaveLocation = New TTUI.TTButton()
        Me.lblAttendanceShortcut = New System.Windows.Forms.Label()
        Me.txtAttendanceShortCut = New System.Windows.Forms.TextBox()
        Me.lblRepollSlideKey = New System.Windows.Forms.Label()
        Me.lblShowHideCountdownTimerKey = New System.Windows.Forms.Label()
        Me.lblPlayPauseCountdownTimerKey = New System.Windows.Forms.Label()
        Me.lblShowHideResponseGridKey = New System.Windows.Forms.Label()
        Me.lblShowHideConnectionInfo = New System.Windows.Forms.Label()
        Me.lblShowHideChartKey = New System.Windows.Forms.Label()
        Me.lblShowHidePresentationWindowKey = New System.Windows.Forms.Label()
        Me.lblShowHideShowbarKey = New System.Windows.Forms.Label()
        Me.lblStartStopPolling = New System.Windows.Forms.Label()
        Me.lblToggleResponsesKey = New System.Windows.Forms.Label()
        Me.txtRepollSlide = New System.Windows.Forms.TextBox()
        Me.txtShowHideCountdownTimer = New System.Windows.Forms.TextBox()
        Me.txtToggleResponses = New System.Windows.Forms.TextBox()
        Me.txtPlayPauseCountdownTimer = New System.Windows.Forms.TextBox()
        Me.txtStartStopPolling = New System.Windows.Forms.TextBox()
        Me.txtShowHideResponseGrid = New System.Windows.Forms.TextBox()
        Me.txtShowHideShowbar = New System.Windows.Forms.TextBox()
        Me.txtShowHideConnectionInfo = New System.Windows.Forms.TextBox()
        Me.txtShowHidePresentationWindow = New System.Windows.Forms.TextBox()
        Me.txtShowHideChart = New System.Windows.Forms.TextBox()
        Me.lblStateDescription = New System.Windows.Forms.Label()
        Me.gbxAdministration = New TTUI.TTGroupBox()
        Me.pnlAdminBottom2 = New System.Windows.Forms.Panel()
        Me.pnlLog = New System.Windows.Forms.Panel()
        Me.btnShowLog = New TTUI.TTButton()
        Me.pnlLanguage = New System.Windows.Forms.Panel()
        Me.pnlOfflinePassword = New System.Windows.Forms.Panel()
        Me.lblOfflinePassword = New System.Windows.Forms.Label()
        Me.btnSetPassword = New TTUI.TTButton()
        Me.pnlSecondarySave = New System.Windows.Forms.Panel()
        Me.btnClearSecondary = New TTUI.TTButton()
        Me.btnBrowseSecondary = New TTUI.TTButton()
        Me.pnlAdminBottomTop = New System.Windows.Forms.Panel()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.gbxShortcutKeys = New TTUI.TTGroupBox()
        Me.btnEditAttendanceShortCut = New TTUI.TTButton()
        Me.btnEditToggleResponses = New TTUI.TTButton()
        Me.btnEditStartStopPolling = New TTUI.TTButton()
        Me.btnEditShowHideShowbar = New TTUI.TTButton()
        Me.btnEditShowHidePresentationWindow = New TTUI.TTButton()
        Me.btnShowHideChart = New TTUI.TTButton()
        Me.btnEditShowHideConnectionInfo = New TTUI.TTButton()
        Me.btnEditShowHideResponseGrid = New TTUI.TTButton()
        Me.btnEditPlayPauseCountdownTimer = New TTUI.TTButton()
        Me.btnEditShowHideCountdownTimer = New TTUI.TTButton()
        Me.btnEditRepollSlide = New TTUI.TTButton()
        Me.ttgbState = New TTUI.TTGroupBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.cmbState = New System.Windows.Forms.ComboBox()
        Me.chkOriginalEditor = New System.Windows.Forms.CheckBox()
        Me.gbxAdministration.SuspendLayout
        Me.pnlAdminBottom2.SuspendLayout
        Me.pnlLog.SuspendLayout
        Me.pnlLanguage.SuspendLayout
        Me.pnlOfflinePassword.SuspendLayout
        Me.pnlSecondarySave.SuspendLayout
        Me.pnlAdminBottomTop.SuspendLayout
        Me.gbxShortcutKeys.SuspendLayout
        Me.ttgbState.SuspendLayout
        Me.SuspendLayout
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'chkAutoUpload
        '
        resources.ApplyResources(Me.chkAutoUpload, "chkAutoUpload")
        Me.chkAutoUpload.Name = "chkAutoUpload"
        Me.ToolTip1.SetToolTip(Me.chkAutoUpload, resources.GetString("chkAutoUpload.ToolTip"))
        Me.chkAutoUpload.UseVisualStyleBackColor = true
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'chkNewUI
        '
        resources.ApplyResources(Me.chkNewUI, "chkNewUI")
        Me.chkNewUI.Name = "chkNewUI"
        Me.ToolTip1.SetToolTip(Me.chkNewUI, resources.GetString("chkNewUI.ToolTip"))
        Me.chkNewUI.UseVisualStyleBackColor = true
        '
        'lblLanguage
        '
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.Name = "lblLanguage"
        Me.ToolTip1.SetToolTip(Me.lblLanguage, resources.GetString("lblLanguage.ToolTip"))
        '
        'cboLanguage
        '
        resources.ApplyResources(Me.cboLanguage, "cboLanguage")
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.FormattingEnabled = true
        Me.cboLanguage.Name = "cboLanguage"
        Me.ToolTip1.SetToolTip(Me.cboLanguage, resources.GetString("cboLanguage.ToolTip"))
        '
        'lblSecondarySaveLocation
        '
        resources.ApplyResources(Me.lblSecondarySaveLocation, "lblSecondarySaveLocation")
        Me.lblSecondarySaveLocation.Name = "lblSecondarySaveLocation"
        Me.ToolTip1.SetToolTip(Me.lblSecondarySaveLocation, resources.GetString("lblSecondarySaveLocation.ToolTip"))
        '
        'txtSecondarySaveLocation
        '
        resources.ApplyResources(Me.txtSecondarySaveLocation, "txtSecondarySaveLocation")
        Me.txtSecondarySaveLocation.Name = "txtSecondarySaveLocation"
        Me.txtSecondarySaveLocation.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtSecondarySaveLocation, resources.GetString("txtSecondarySaveLocation.ToolTip"))
        '
        'chkResetSoftwareOptions
        '
        resources.ApplyResources(Me.chkResetSoftwareOptions, "chkResetSoftwareOptions")
        Me.chkResetSoftwareOptions.Name = "chkResetSoftwareOptions"
        Me.ToolTip1.SetToolTip(Me.chkResetSoftwareOptions, resources.GetString("chkResetSoftwareOptions.ToolTip"))
        Me.chkResetSoftwareOptions.UseVisualStyleBackColor = true
        '
        'cboSessionImportBehavior
        '
        resources.ApplyResources(Me.cboSessionImportBehavior, "cboSessionImportBehavior")
        Me.cboSessionImportBehavior.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSessionImportBehavior.DropDownWidth = 270
        Me.cboSessionImportBehavior.FormattingEnabled = true
        Me.cboSessionImportBehavior.Name = "cboSessionImportBehavior"
        Me.ToolTip1.SetToolTip(Me.cboSessionImportBehavior, resources.GetString("cboSessionImportBehavior.ToolTip"))
        '
        'lblSessionImportBehavior
        '
        resources.ApplyResources(Me.lblSessionImportBehavior, "lblSessionImportBehavior")
        Me.lblSessionImportBehavior.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionImportBehavior.Name = "lblSessionImportBehavior"
        Me.ToolTip1.SetToolTip(Me.lblSessionImportBehavior, resources.GetString("lblSessionImportBehavior.ToolTip"))
        '
        'chkAutomaticallyCheckForUpdates
        '
        resources.ApplyResources(Me.chkAutomaticallyCheckForUpdates, "chkAutomaticallyCheckForUpdates")
        Me.chkAutomaticallyCheckForUpdates.Name = "chkAutomaticallyCheckForUpdates"
        Me.ToolTip1.SetToolTip(Me.chkAutomaticallyCheckForUpdates, resources.GetString("chkAutomaticallyCheckForUpdates.ToolTip"))
        Me.chkAutomaticallyCheckForUpdates.UseVisualStyleBackColor = true
        '
        'chkAddInAlwaysLoaded
        '
        resources.ApplyResources(Me.chkAddInAlwaysLoaded, "chkAddInAlwaysLoaded")
        Me.chkAddInAlwaysLoaded.Name = "chkAddInAlwaysLoaded"
        Me.ToolTip1.SetToolTip(Me.chkAddInAlwaysLoaded, resources.GetString("chkAddInAlwaysLoaded.ToolTip"))
        Me.chkAddInAlwaysLoaded.UseVisualStyleBackColor = true
        '
        'chkAllowUserMessaging
        '
        resources.ApplyResources(Me.chkAllowUserMessaging, "chkAllowUserMessaging")
        Me.chkAllowUserMessaging.Name = "chkAllowUserMessaging"
        Me.ToolTip1.SetToolTip(Me.chkAllowUserMessaging, resources.GetString("chkAllowUserMessaging.ToolTip"))
        Me.chkAllowUserMessaging.UseVisualStyleBackColor = true
        '
        'chkAutoSaveSessions
        '
        resources.ApplyResources(Me.chkAutoSaveSessions, "chkAutoSaveSessions")
        Me.chkAutoSaveSessions.Name = "chkAutoSaveSessions"
        Me.ToolTip1.SetToolTip(Me.chkAutoSaveSessions, resources.GetString("chkAutoSaveSessions.ToolTip"))
        Me.chkAutoSaveSessions.UseVisualStyleBackColor = true
        '
        'chkAutoSyncCourses
        '
        resources.ApplyResources(Me.chkAutoSyncCourses, "chkAutoSyncCourses")
        Me.chkAutoSyncCourses.Name = "chkAutoSyncCourses"
        Me.ToolTip1.SetToolTip(Me.chkAutoSyncCourses, resources.GetString("chkAutoSyncCourses.ToolTip"))
        Me.chkAutoSyncCourses.UseVisualStyleBackColor = true
        '
        'cboBackupSessionPurge
        '
        resources.ApplyResources(Me.cboBackupSessionPurge, "cboBackupSessionPurge")
        Me.cboBackupSessionPurge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackupSessionPurge.FormattingEnabled = true
        Me.cboBackupSessionPurge.Name = "cboBackupSessionPurge"
        Me.ToolTip1.SetToolTip(Me.cboBackupSessionPurge, resources.GetString("cboBackupSessionPurge.ToolTip"))
        '
        'lblBackupSessionPurge
        '
        resources.ApplyResources(Me.lblBackupSessionPurge, "lblBackupSessionPurge")
        Me.lblBackupSessionPurge.BackColor = System.Drawing.Color.Transparent
        Me.lblBackupSessionPurge.Name = "lblBackupSessionPurge"
        Me.ToolTip1.SetToolTip(Me.lblBackupSessionPurge, resources.GetString("lblBackupSessionPurge.ToolTip"))
        '
        'chkBackupSessions
        '
        resources.ApplyResources(Me.chkBackupSessions, "chkBackupSessions")
        Me.chkBackupSessions.Name = "chkBackupSessions"
        Me.ToolTip1.SetToolTip(Me.chkBackupSessions, resources.GetString("chkBackupSessions.ToolTip"))
        Me.chkBackupSessions.UseVisualStyleBackColor = true
        '
        'lblDefaultSaveLocation
        '
        resources.ApplyResources(Me.lblDefaultSaveLocation, "lblDefaultSaveLocation")
        Me.lblDefaultSaveLocation.Name = "lblDefaultSaveLocation"
        Me.ToolTip1.SetToolTip(Me.lblDefaultSaveLocation, resources.GetString("lblDefaultSaveLocation.ToolTip"))
        '
        'txtDefaultSaveLocation
        '
        resources.ApplyResources(Me.txtDefaultSaveLocation, "txtDefaultSaveLocation")
        Me.txtDefaultSaveLocation.Name = "txtDefaultSaveLocation"
        Me.txtDefaultSaveLocation.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtDefaultSaveLocation, resources.GetString("txtDefaultSaveLocation.ToolTip"))
        '
        'btnDefaultSaveLocation
        '
        resources.ApplyResources(Me.btnDefaultSaveLocation, "btnDefaultSaveLocation")
        Me.btnDefaultSaveLocation.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDefaultSaveLocation.AntiAlias = false
        Me.btnDefaultSaveLocation.AsHyperlink = false
        Me.btnDefaultSaveLocation.AutoAdjustImageColor = true
        Me.btnDefaultSaveLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnDefaultSaveLocation.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnDefaultSaveLocation.ButtonAlpha = 255
        Me.btnDefaultSaveLocation.CornerRadius = 7
        Me.btnDefaultSaveLocation.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnDefaultSaveLocation.DrawBGColor = false
        Me.btnDefaultSaveLocation.DropDownContextMenuStrip = Nothing
        Me.btnDefaultSaveLocation.Highlight = true
        Me.btnDefaultSaveLocation.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnDefaultSaveLocation.Image = Nothing
        Me.btnDefaultSaveLocation.Name = "btnDefaultSaveLocation"
        Me.btnDefaultSaveLocation.Selected = false
        Me.btnDefaultSaveLocation.ShowFocus = True
        Me.btnDefaultSaveLocation.Toggleable = false
        Me.ToolTip1.SetToolTip(Me.btnDefaultSaveLocation, resources.GetString("btnDefaultSaveLocation.ToolTip"))
        Me.btnDefaultSaveLocation.UseDarkStyle = false
        Me.btnDefaultSaveLocation.UseTPStyle = True
        '
        'lblAttendanceShortcut
        '
        resources.ApplyResources(Me.lblAttendanceShortcut, "lblAttendanceShortcut")
        Me.lblAttendanceShortcut.Name = "lblAttendanceShortcut"
        Me.ToolTip1.SetToolTip(Me.lblAttendanceShortcut, resources.GetString("lblAttendanceShortcut.ToolTip"))
        '
        'txtAttendanceShortCut
        '
        resources.ApplyResources(Me.txtAttendanceShortCut, "txtAttendanceShortCut")
        Me.txtAttendanceShortCut.Name = "txtAttendanceShortCut"
        Me.txtAttendanceShortCut.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtAttendanceShortCut, resources.GetString("txtAttendanceShortCut.ToolTip"))
        '
        'lblRepollSlideKey
        '
        resources.ApplyResources(Me.lblRepollSlideKey, "lblRepollSlideKey")
        Me.lblRepollSlideKey.Name = "lblRepollSlideKey"
        Me.ToolTip1.SetToolTip(Me.lblRepollSlideKey, resources.GetString("lblRepollSlideKey.ToolTip"))
        '
        'lblShowHideCountdownTimerKey
        '
        resources.ApplyResources(Me.lblShowHideCountdownTimerKey, "lblShowHideCountdownTimerKey")
        Me.lblShowHideCountdownTimerKey.Name = "lblShowHideCountdownTimerKey"
        Me.ToolTip1.SetToolTip(Me.lblShowHideCountdownTimerKey, resources.GetString("lblShowHideCountdownTimerKey.ToolTip"))
        '
        'lblPlayPauseCountdownTimerKey
        '
        resources.ApplyResources(Me.lblPlayPauseCountdownTimerKey, "lblPlayPauseCountdownTimerKey")
        Me.lblPlayPauseCountdownTimerKey.Name = "lblPlayPauseCountdownTimerKey"
        Me.ToolTip1.SetToolTip(Me.lblPlayPauseCountdownTimerKey, resources.GetString("lblPlayPauseCountdownTimerKey.ToolTip"))
        '
        'lblShowHideResponseGridKey
        '
        resources.ApplyResources(Me.lblShowHideResponseGridKey, "lblShowHideResponseGridKey")
        Me.lblShowHideResponseGridKey.Name = "lblShowHideResponseGridKey"
        Me.ToolTip1.SetToolTip(Me.lblShowHideResponseGridKey, resources.GetString("lblShowHideResponseGridKey.ToolTip"))
        '
        'lblShowHideConnectionInfo
        '
        resources.ApplyResources(Me.lblShowHideConnectionInfo, "lblShowHideConnectionInfo")
        Me.lblShowHideConnectionInfo.Name = "lblShowHideConnectionInfo"
        Me.ToolTip1.SetToolTip(Me.lblShowHideConnectionInfo, resources.GetString("lblShowHideConnectionInfo.ToolTip"))
        '
        'lblShowHideChartKey
        '
        resources.ApplyResources(Me.lblShowHideChartKey, "lblShowHideChartKey")
        Me.lblShowHideChartKey.Name = "lblShowHideChartKey"
        Me.ToolTip1.SetToolTip(Me.lblShowHideChartKey, resources.GetString("lblShowHideChartKey.ToolTip"))
        '
        'lblShowHidePresentationWindowKey
        '
        resources.ApplyResources(Me.lblShowHidePresentationWindowKey, "lblShowHidePresentationWindowKey")
        Me.lblShowHidePresentationWindowKey.Name = "lblShowHidePresentationWindowKey"
        Me.ToolTip1.SetToolTip(Me.lblShowHidePresentationWindowKey, resources.GetString("lblShowHidePresentationWindowKey.ToolTip"))
        '
        'lblShowHideShowbarKey
        '
        resources.ApplyResources(Me.lblShowHideShowbarKey, "lblShowHideShowbarKey")
        Me.lblShowHideShowbarKey.Name = "lblShowHideShowbarKey"
        Me.ToolTip1.SetToolTip(Me.lblShowHideShowbarKey, resources.GetString("lblShowHideShowbarKey.ToolTip"))
        '
        'lblStartStopPolling
        '
        resources.ApplyResources(Me.lblStartStopPolling, "lblStartStopPolling")
        Me.lblStartStopPolling.Name = "lblStartStopPolling"
        Me.ToolTip1.SetToolTip(Me.lblStartStopPolling, resources.GetString("lblStartStopPolling.ToolTip"))
        '
        'lblToggleResponsesKey
        '
        resources.ApplyResources(Me.lblToggleResponsesKey, "lblToggleResponsesKey")
        Me.lblToggleResponsesKey.Name = "lblToggleResponsesKey"
        Me.ToolTip1.SetToolTip(Me.lblToggleResponsesKey, resources.GetString("lblToggleResponsesKey.ToolTip"))
        '
        'txtRepollSlide
        '
        resources.ApplyResources(Me.txtRepollSlide, "txtRepollSlide")
        Me.txtRepollSlide.Name = "txtRepollSlide"
        Me.txtRepollSlide.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtRepollSlide, resources.GetString("txtRepollSlide.ToolTip"))
        '
        'txtShowHideCountdownTimer
        '
        resources.ApplyResources(Me.txtShowHideCountdownTimer, "txtShowHideCountdownTimer")
        Me.txtShowHideCountdownTimer.Name = "txtShowHideCountdownTimer"
        Me.txtShowHideCountdownTimer.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtShowHideCountdownTimer, resources.GetString("txtShowHideCountdownTimer.ToolTip"))
        '
        'txtToggleResponses
        '
        resources.ApplyResources(Me.txtToggleResponses, "txtToggleResponses")
        Me.txtToggleResponses.Name = "txtToggleResponses"
        Me.txtToggleResponses.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtToggleResponses, resources.GetString("txtToggleResponses.ToolTip"))
        '
        'txtPlayPauseCountdownTimer
        '
        resources.ApplyResources(Me.txtPlayPauseCountdownTimer, "txtPlayPauseCountdownTimer")
        Me.txtPlayPauseCountdownTimer.Name = "txtPlayPauseCountdownTimer"
        Me.txtPlayPauseCountdownTimer.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtPlayPauseCountdownTimer, resources.GetString("txtPlayPauseCountdownTimer.ToolTip"))
        '
        'txtStartStopPolling
        '
        resources.ApplyResources(Me.txtStartStopPolling, "txtStartStopPolling")
        Me.txtStartStopPolling.Name = "txtStartStopPolling"
        Me.txtStartStopPolling.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtStartStopPolling, resources.GetString("txtStartStopPolling.ToolTip"))
        '
        'txtShowHideResponseGrid
        '
        resources.ApplyResources(Me.txtShowHideResponseGrid, "txtShowHideResponseGrid")
        Me.txtShowHideResponseGrid.Name = "txtShowHideResponseGrid"
        Me.txtShowHideResponseGrid.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtShowHideResponseGrid, resources.GetString("txtShowHideResponseGrid.ToolTip"))
        '
        'txtShowHideShowbar
        '
        resources.ApplyResources(Me.txtShowHideShowbar, "txtShowHideShowbar")
        Me.txtShowHideShowbar.Name = "txtShowHideShowbar"
        Me.txtShowHideShowbar.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtShowHideShowbar, resources.GetString("txtShowHideShowbar.ToolTip"))
        '
        'txtShowHideConnectionInfo
        '
        resources.ApplyResources(Me.txtShowHideConnectionInfo, "txtShowHideConnectionInfo")
        Me.txtShowHideConnectionInfo.Name = "txtShowHideConnectionInfo"
        Me.txtShowHideConnectionInfo.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtShowHideConnectionInfo, resources.GetString("txtShowHideConnectionInfo.ToolTip"))
        '
        'txtShowHidePresentationWindow
        '
        resources.ApplyResources(Me.txtShowHidePresentationWindow, "txtShowHidePresentationWindow")
        Me.txtShowHidePresentationWindow.Name = "txtShowHidePresentationWindow"
        Me.txtShowHidePresentationWindow.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtShowHidePresentationWindow, resources.GetString("txtShowHidePresentationWindow.ToolTip"))
        '
        'txtShowHideChart
        '
        resources.ApplyResources(Me.txtShowHideChart, "txtShowHideChart")
        Me.txtShowHideChart.Name = "txtShowHideChart"
        Me.txtShowHideChart.ReadOnly = true
        Me.ToolTip1.SetToolTip(Me.txtShowHideChart, resources.GetString("txtShowHideChart.ToolTip"))
        '
        'lblStateDescription
        '
        resources.ApplyResources(Me.lblStateDescription, "lblStateDescription")
        Me.lblStateDescription.Name = "lblStateDescription"
        '
        'gbxAdministration
        '
        resources.ApplyResources(Me.gbxAdministration, "gbxAdministration")
        Me.gbxAdministration.BackColor = System.Drawing.Color.Transparent
        Me.gbxAdministration.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.gbxAdministration.BorderThickness = 1
        Me.gbxAdministration.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer))
        Me.gbxAdministration.Controls.Add(Me.chkAutoUpload)
        Me.gbxAdministration.Controls.Add(Me.pnlAdminBottom2)
        Me.gbxAdministration.Controls.Add(Me.chkAutomaticallyCheckForUpdates)
        Me.gbxAdministration.Controls.Add(Me.chkAddInAlwaysLoaded)
        Me.gbxAdministration.Controls.Add(Me.chkAllowUserMessaging)
        Me.gbxAdministration.Controls.Add(Me.chkAutoSaveSessions)
        Me.gbxAdministration.Controls.Add(Me.chkAutoSyncCourses)
        Me.gbxAdministration.Controls.Add(Me.cboBackupSessionPurge)
        Me.gbxAdministration.Controls.Add(Me.lblBackupSessionPurge)
        Me.gbxAdministration.Controls.Add(Me.chkBackupSessions)
        Me.gbxAdministration.Controls.Add(Me.lblDefaultSaveLocation)
        Me.gbxAdministration.Controls.Add(Me.txtDefaultSaveLocation)
        Me.gbxAdministration.Controls.Add(Me.btnDefaultSaveLocation)
        Me.gbxAdministration.Controls.Add(Me.lblDays)
        Me.gbxAdministration.CornerRadius = 12
        Me.gbxAdministration.DrawGradientBox = false
        Me.gbxAdministration.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.gbxAdministration.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxAdministration.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxAdministration.Name = "gbxAdministration"
        Me.gbxAdministration.TabStop = false
        Me.gbxAdministration.TextBackColor = System.Drawing.Color.White
        Me.gbxAdministration.TitleInBorder = false
        '
        'pnlAdminBottom2
        '
        resources.ApplyResources(Me.pnlAdminBottom2, "pnlAdminBottom2")
        Me.pnlAdminBottom2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlAdminBottom2.Controls.Add(Me.pnlLog)
        Me.pnlAdminBottom2.Controls.Add(Me.chkOriginalEditor)
        Me.pnlAdminBottom2.Controls.Add(Me.chkNewUI)
        Me.pnlAdminBottom2.Controls.Add(Me.pnlLanguage)
        Me.pnlAdminBottom2.Controls.Add(Me.pnlOfflinePassword)
        Me.pnlAdminBottom2.Controls.Add(Me.pnlSecondarySave)
        Me.pnlAdminBottom2.Controls.Add(Me.pnlAdminBottomTop)
        Me.pnlAdminBottom2.Name = "pnlAdminBottom2"
        '
        'pnlLog
        '
        Me.pnlLog.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlLog.Controls.Add(Me.btnShowLog)
        Me.pnlLog.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.pnlLog, "pnlLog")
        Me.pnlLog.Name = "pnlLog"
        '
        'btnShowLog
        '
        resources.ApplyResources(Me.btnShowLog, "btnShowLog")
        Me.btnShowLog.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnShowLog.AntiAlias = false
        Me.btnShowLog.AsHyperlink = false
        Me.btnShowLog.AutoAdjustImageColor = true
        Me.btnShowLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnShowLog.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnShowLog.ButtonAlpha = 255
        Me.btnShowLog.CornerRadius = 7
        Me.btnShowLog.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnShowLog.DrawBGColor = false
        Me.btnShowLog.DropDownContextMenuStrip = Nothing
        Me.btnShowLog.Highlight = true
        Me.btnShowLog.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnShowLog.Image = Nothing
        Me.btnShowLog.Name = "btnShowLog"
        Me.btnShowLog.Selected = false
        Me.btnShowLog.ShowFocus = True
        Me.btnShowLog.Toggleable = false
        Me.btnShowLog.UseDarkStyle = false
        Me.btnShowLog.UseTPStyle = True
        '
        'pnlLanguage
        '
        Me.pnlLanguage.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlLanguage.Controls.Add(Me.lblLanguage)
        Me.pnlLanguage.Controls.Add(Me.cboLanguage)
        resources.ApplyResources(Me.pnlLanguage, "pnlLanguage")
        Me.pnlLanguage.Name = "pnlLanguage"
        '
        'pnlOfflinePassword
        '
        Me.pnlOfflinePassword.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlOfflinePassword.Controls.Add(Me.lblOfflinePassword)
        Me.pnlOfflinePassword.Controls.Add(Me.btnSetPassword)
        resources.ApplyResources(Me.pnlOfflinePassword, "pnlOfflinePassword")
        Me.pnlOfflinePassword.Name = "pnlOfflinePassword"
        '
        'lblOfflinePassword
        '
        resources.ApplyResources(Me.lblOfflinePassword, "lblOfflinePassword")
        Me.lblOfflinePassword.Name = "lblOfflinePassword"
        '
        'btnSetPassword
        '
        resources.ApplyResources(Me.btnSetPassword, "btnSetPassword")
        Me.btnSetPassword.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSetPassword.AntiAlias = false
        Me.btnSetPassword.AsHyperlink = false
        Me.btnSetPassword.AutoAdjustImageColor = true
        Me.btnSetPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnSetPassword.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnSetPassword.ButtonAlpha = 255
        Me.btnSetPassword.CornerRadius = 7
        Me.btnSetPassword.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnSetPassword.DrawBGColor = false
        Me.btnSetPassword.DropDownContextMenuStrip = Nothing
        Me.btnSetPassword.Highlight = true
        Me.btnSetPassword.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnSetPassword.Image = Nothing
        Me.btnSetPassword.Name = "btnSetPassword"
        Me.btnSetPassword.Selected = false
        Me.btnSetPassword.ShowFocus = True
        Me.btnSetPassword.Toggleable = false
        Me.btnSetPassword.UseDarkStyle = false
        Me.btnSetPassword.UseTPStyle = True
        '
        'pnlSecondarySave
        '
        Me.pnlSecondarySave.BackColor = System.Drawing.Color.Transparent
        Me.pnlSecondarySave.Controls.Add(Me.btnClearSecondary)
        Me.pnlSecondarySave.Controls.Add(Me.lblSecondarySaveLocation)
        Me.pnlSecondarySave.Controls.Add(Me.txtSecondarySaveLocation)
        Me.pnlSecondarySave.Controls.Add(Me.btnBrowseSecondary)
        resources.ApplyResources(Me.pnlSecondarySave, "pnlSecondarySave")
        Me.pnlSecondarySave.Name = "pnlSecondarySave"
        '
        'btnClearSecondary
        '
        resources.ApplyResources(Me.btnClearSecondary, "btnClearSecondary")
        Me.btnClearSecondary.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClearSecondary.AntiAlias = false
        Me.btnClearSecondary.AsHyperlink = false
        Me.btnClearSecondary.AutoAdjustImageColor = true
        Me.btnClearSecondary.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnClearSecondary.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnClearSecondary.ButtonAlpha = 255
        Me.btnClearSecondary.CornerRadius = 7
        Me.btnClearSecondary.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnClearSecondary.DrawBGColor = false
        Me.btnClearSecondary.DropDownContextMenuStrip = Nothing
        Me.btnClearSecondary.Highlight = true
        Me.btnClearSecondary.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnClearSecondary.Image = Nothing
        Me.btnClearSecondary.Name = "btnClearSecondary"
        Me.btnClearSecondary.Selected = false
        Me.btnClearSecondary.ShowFocus = True
        Me.btnClearSecondary.Toggleable = false
        Me.btnClearSecondary.UseDarkStyle = false
        Me.btnClearSecondary.UseTPStyle = True
        '
        'btnBrowseSecondary
        '
        resources.ApplyResources(Me.btnBrowseSecondary, "btnBrowseSecondary")
        Me.btnBrowseSecondary.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnBrowseSecondary.AntiAlias = false
        Me.btnBrowseSecondary.AsHyperlink = false
        Me.btnBrowseSecondary.AutoAdjustImageColor = true
        Me.btnBrowseSecondary.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnBrowseSecondary.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnBrowseSecondary.ButtonAlpha = 255
        Me.btnBrowseSecondary.CornerRadius = 7
        Me.btnBrowseSecondary.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnBrowseSecondary.DrawBGColor = false
        Me.btnBrowseSecondary.DropDownContextMenuStrip = Nothing
        Me.btnBrowseSecondary.Highlight = true
        Me.btnBrowseSecondary.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnBrowseSecondary.Image = Nothing
        Me.btnBrowseSecondary.Name = "btnBrowseSecondary"
        Me.btnBrowseSecondary.Selected = false
        Me.btnBrowseSecondary.ShowFocus = True
        Me.btnBrowseSecondary.Toggleable = false
        Me.btnBrowseSecondary.UseDarkStyle = false
        Me.btnBrowseSecondary.UseTPStyle = True
        '
        'pnlAdminBottomTop
        '
        Me.pnlAdminBottomTop.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlAdminBottomTop.Controls.Add(Me.chkResetSoftwareOptions)
        Me.pnlAdminBottomTop.Controls.Add(Me.cboSessionImportBehavior)
        Me.pnlAdminBottomTop.Controls.Add(Me.lblSessionImportBehavior)
        resources.ApplyResources(Me.pnlAdminBottomTop, "pnlAdminBottomTop")
        Me.pnlAdminBottomTop.Name = "pnlAdminBottomTop"
        '
        'lblDays
        '
        resources.ApplyResources(Me.lblDays, "lblDays")
        Me.lblDays.Name = "lblDays"
        '
        'gbxShortcutKeys
        '
        resources.ApplyResources(Me.gbxShortcutKeys, "gbxShortcutKeys")
        Me.gbxShortcutKeys.BackColor = System.Drawing.Color.Transparent
        Me.gbxShortcutKeys.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.gbxShortcutKeys.BorderThickness = 1
        Me.gbxShortcutKeys.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer))
        Me.gbxShortcutKeys.Controls.Add(Me.lblAttendanceShortcut)
        Me.gbxShortcutKeys.Controls.Add(Me.txtAttendanceShortCut)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditAttendanceShortCut)
        Me.gbxShortcutKeys.Controls.Add(Me.lblRepollSlideKey)
        Me.gbxShortcutKeys.Controls.Add(Me.lblShowHideCountdownTimerKey)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditToggleResponses)
        Me.gbxShortcutKeys.Controls.Add(Me.lblPlayPauseCountdownTimerKey)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditStartStopPolling)
        Me.gbxShortcutKeys.Controls.Add(Me.lblShowHideResponseGridKey)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditShowHideShowbar)
        Me.gbxShortcutKeys.Controls.Add(Me.lblShowHideConnectionInfo)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditShowHidePresentationWindow)
        Me.gbxShortcutKeys.Controls.Add(Me.lblShowHideChartKey)
        Me.gbxShortcutKeys.Controls.Add(Me.btnShowHideChart)
        Me.gbxShortcutKeys.Controls.Add(Me.lblShowHidePresentationWindowKey)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditShowHideConnectionInfo)
        Me.gbxShortcutKeys.Controls.Add(Me.lblShowHideShowbarKey)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditShowHideResponseGrid)
        Me.gbxShortcutKeys.Controls.Add(Me.lblStartStopPolling)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditPlayPauseCountdownTimer)
        Me.gbxShortcutKeys.Controls.Add(Me.lblToggleResponsesKey)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditShowHideCountdownTimer)
        Me.gbxShortcutKeys.Controls.Add(Me.txtRepollSlide)
        Me.gbxShortcutKeys.Controls.Add(Me.btnEditRepollSlide)
        Me.gbxShortcutKeys.Controls.Add(Me.txtShowHideCountdownTimer)
        Me.gbxShortcutKeys.Controls.Add(Me.txtToggleResponses)
        Me.gbxShortcutKeys.Controls.Add(Me.txtPlayPauseCountdownTimer)
        Me.gbxShortcutKeys.Controls.Add(Me.txtStartStopPolling)
        Me.gbxShortcutKeys.Controls.Add(Me.txtShowHideResponseGrid)
        Me.gbxShortcutKeys.Controls.Add(Me.txtShowHideShowbar)
        Me.gbxShortcutKeys.Controls.Add(Me.txtShowHideConnectionInfo)
        Me.gbxShortcutKeys.Controls.Add(Me.txtShowHidePresentationWindow)
        Me.gbxShortcutKeys.Controls.Add(Me.txtShowHideChart)
        Me.gbxShortcutKeys.CornerRadius = 12
        Me.gbxShortcutKeys.DrawGradientBox = false
        Me.gbxShortcutKeys.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.gbxShortcutKeys.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxShortcutKeys.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxShortcutKeys.Name = "gbxShortcutKeys"
        Me.gbxShortcutKeys.TabStop = false
        Me.gbxShortcutKeys.TextBackColor = System.Drawing.Color.White
        Me.gbxShortcutKeys.TitleInBorder = false
        '
        'btnEditAttendanceShortCut
        '
        Me.btnEditAttendanceShortCut.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditAttendanceShortCut, "btnEditAttendanceShortCut")
        Me.btnEditAttendanceShortCut.AntiAlias = false
        Me.btnEditAttendanceShortCut.AsHyperlink = false
        Me.btnEditAttendanceShortCut.AutoAdjustImageColor = true
        Me.btnEditAttendanceShortCut.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditAttendanceShortCut.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditAttendanceShortCut.ButtonAlpha = 255
        Me.btnEditAttendanceShortCut.CornerRadius = 7
        Me.btnEditAttendanceShortCut.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditAttendanceShortCut.DrawBGColor = false
        Me.btnEditAttendanceShortCut.DropDownContextMenuStrip = Nothing
        Me.btnEditAttendanceShortCut.Highlight = true
        Me.btnEditAttendanceShortCut.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditAttendanceShortCut.Image = Nothing
        Me.btnEditAttendanceShortCut.Name = "btnEditAttendanceShortCut"
        Me.btnEditAttendanceShortCut.Selected = false
        Me.btnEditAttendanceShortCut.ShowFocus = True
        Me.btnEditAttendanceShortCut.Toggleable = false
        Me.btnEditAttendanceShortCut.UseDarkStyle = false
        Me.btnEditAttendanceShortCut.UseTPStyle = True
        '
        'btnEditToggleResponses
        '
        Me.btnEditToggleResponses.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditToggleResponses, "btnEditToggleResponses")
        Me.btnEditToggleResponses.AntiAlias = false
        Me.btnEditToggleResponses.AsHyperlink = false
        Me.btnEditToggleResponses.AutoAdjustImageColor = true
        Me.btnEditToggleResponses.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditToggleResponses.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditToggleResponses.ButtonAlpha = 255
        Me.btnEditToggleResponses.CornerRadius = 7
        Me.btnEditToggleResponses.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditToggleResponses.DrawBGColor = false
        Me.btnEditToggleResponses.DropDownContextMenuStrip = Nothing
        Me.btnEditToggleResponses.Highlight = true
        Me.btnEditToggleResponses.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditToggleResponses.Image = Nothing
        Me.btnEditToggleResponses.Name = "btnEditToggleResponses"
        Me.btnEditToggleResponses.Selected = false
        Me.btnEditToggleResponses.ShowFocus = True
        Me.btnEditToggleResponses.Toggleable = false
        Me.btnEditToggleResponses.UseDarkStyle = false
        Me.btnEditToggleResponses.UseTPStyle = True
        '
        'btnEditStartStopPolling
        '
        Me.btnEditStartStopPolling.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditStartStopPolling, "btnEditStartStopPolling")
        Me.btnEditStartStopPolling.AntiAlias = false
        Me.btnEditStartStopPolling.AsHyperlink = false
        Me.btnEditStartStopPolling.AutoAdjustImageColor = true
        Me.btnEditStartStopPolling.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditStartStopPolling.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditStartStopPolling.ButtonAlpha = 255
        Me.btnEditStartStopPolling.CornerRadius = 7
        Me.btnEditStartStopPolling.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditStartStopPolling.DrawBGColor = false
        Me.btnEditStartStopPolling.DropDownContextMenuStrip = Nothing
        Me.btnEditStartStopPolling.Highlight = true
        Me.btnEditStartStopPolling.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditStartStopPolling.Image = Nothing
        Me.btnEditStartStopPolling.Name = "btnEditStartStopPolling"
        Me.btnEditStartStopPolling.Selected = false
        Me.btnEditStartStopPolling.ShowFocus = True
        Me.btnEditStartStopPolling.Toggleable = false
        Me.btnEditStartStopPolling.UseDarkStyle = false
        Me.btnEditStartStopPolling.UseTPStyle = True
        '
        'btnEditShowHideShowbar
        '
        Me.btnEditShowHideShowbar.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditShowHideShowbar, "btnEditShowHideShowbar")
        Me.btnEditShowHideShowbar.AntiAlias = false
        Me.btnEditShowHideShowbar.AsHyperlink = false
        Me.btnEditShowHideShowbar.AutoAdjustImageColor = true
        Me.btnEditShowHideShowbar.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditShowHideShowbar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditShowHideShowbar.ButtonAlpha = 255
        Me.btnEditShowHideShowbar.CornerRadius = 7
        Me.btnEditShowHideShowbar.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditShowHideShowbar.DrawBGColor = false
        Me.btnEditShowHideShowbar.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideShowbar.Highlight = true
        Me.btnEditShowHideShowbar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditShowHideShowbar.Image = Nothing
        Me.btnEditShowHideShowbar.Name = "btnEditShowHideShowbar"
        Me.btnEditShowHideShowbar.Selected = false
        Me.btnEditShowHideShowbar.ShowFocus = True
        Me.btnEditShowHideShowbar.Toggleable = false
        Me.btnEditShowHideShowbar.UseDarkStyle = false
        Me.btnEditShowHideShowbar.UseTPStyle = True
        '
        'btnEditShowHidePresentationWindow
        '
        Me.btnEditShowHidePresentationWindow.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditShowHidePresentationWindow, "btnEditShowHidePresentationWindow")
        Me.btnEditShowHidePresentationWindow.AntiAlias = false
        Me.btnEditShowHidePresentationWindow.AsHyperlink = false
        Me.btnEditShowHidePresentationWindow.AutoAdjustImageColor = true
        Me.btnEditShowHidePresentationWindow.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditShowHidePresentationWindow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditShowHidePresentationWindow.ButtonAlpha = 255
        Me.btnEditShowHidePresentationWindow.CornerRadius = 7
        Me.btnEditShowHidePresentationWindow.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditShowHidePresentationWindow.DrawBGColor = false
        Me.btnEditShowHidePresentationWindow.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHidePresentationWindow.Highlight = true
        Me.btnEditShowHidePresentationWindow.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditShowHidePresentationWindow.Image = Nothing
        Me.btnEditShowHidePresentationWindow.Name = "btnEditShowHidePresentationWindow"
        Me.btnEditShowHidePresentationWindow.Selected = false
        Me.btnEditShowHidePresentationWindow.ShowFocus = True
        Me.btnEditShowHidePresentationWindow.Toggleable = false
        Me.btnEditShowHidePresentationWindow.UseDarkStyle = false
        Me.btnEditShowHidePresentationWindow.UseTPStyle = True
        '
        'btnShowHideChart
        '
        Me.btnShowHideChart.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnShowHideChart, "btnShowHideChart")
        Me.btnShowHideChart.AntiAlias = false
        Me.btnShowHideChart.AsHyperlink = false
        Me.btnShowHideChart.AutoAdjustImageColor = true
        Me.btnShowHideChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnShowHideChart.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnShowHideChart.ButtonAlpha = 255
        Me.btnShowHideChart.CornerRadius = 7
        Me.btnShowHideChart.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnShowHideChart.DrawBGColor = false
        Me.btnShowHideChart.DropDownContextMenuStrip = Nothing
        Me.btnShowHideChart.Highlight = true
        Me.btnShowHideChart.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnShowHideChart.Image = Nothing
        Me.btnShowHideChart.Name = "btnShowHideChart"
        Me.btnShowHideChart.Selected = false
        Me.btnShowHideChart.ShowFocus = True
        Me.btnShowHideChart.Toggleable = false
        Me.btnShowHideChart.UseDarkStyle = false
        Me.btnShowHideChart.UseTPStyle = True
        '
        'btnEditShowHideConnectionInfo
        '
        Me.btnEditShowHideConnectionInfo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditShowHideConnectionInfo, "btnEditShowHideConnectionInfo")
        Me.btnEditShowHideConnectionInfo.AntiAlias = false
        Me.btnEditShowHideConnectionInfo.AsHyperlink = false
        Me.btnEditShowHideConnectionInfo.AutoAdjustImageColor = true
        Me.btnEditShowHideConnectionInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditShowHideConnectionInfo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditShowHideConnectionInfo.ButtonAlpha = 255
        Me.btnEditShowHideConnectionInfo.CornerRadius = 7
        Me.btnEditShowHideConnectionInfo.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditShowHideConnectionInfo.DrawBGColor = false
        Me.btnEditShowHideConnectionInfo.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideConnectionInfo.Highlight = true
        Me.btnEditShowHideConnectionInfo.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditShowHideConnectionInfo.Image = Nothing
        Me.btnEditShowHideConnectionInfo.Name = "btnEditShowHideConnectionInfo"
        Me.btnEditShowHideConnectionInfo.Selected = false
        Me.btnEditShowHideConnectionInfo.ShowFocus = True
        Me.btnEditShowHideConnectionInfo.Toggleable = false
        Me.btnEditShowHideConnectionInfo.UseDarkStyle = false
        Me.btnEditShowHideConnectionInfo.UseTPStyle = True
        '
        'btnEditShowHideResponseGrid
        '
        Me.btnEditShowHideResponseGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditShowHideResponseGrid, "btnEditShowHideResponseGrid")
        Me.btnEditShowHideResponseGrid.AntiAlias = false
        Me.btnEditShowHideResponseGrid.AsHyperlink = false
        Me.btnEditShowHideResponseGrid.AutoAdjustImageColor = true
        Me.btnEditShowHideResponseGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditShowHideResponseGrid.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditShowHideResponseGrid.ButtonAlpha = 255
        Me.btnEditShowHideResponseGrid.CornerRadius = 7
        Me.btnEditShowHideResponseGrid.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditShowHideResponseGrid.DrawBGColor = false
        Me.btnEditShowHideResponseGrid.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideResponseGrid.Highlight = true
        Me.btnEditShowHideResponseGrid.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditShowHideResponseGrid.Image = Nothing
        Me.btnEditShowHideResponseGrid.Name = "btnEditShowHideResponseGrid"
        Me.btnEditShowHideResponseGrid.Selected = false
        Me.btnEditShowHideResponseGrid.ShowFocus = True
        Me.btnEditShowHideResponseGrid.Toggleable = false
        Me.btnEditShowHideResponseGrid.UseDarkStyle = false
        Me.btnEditShowHideResponseGrid.UseTPStyle = True
        '
        'btnEditPlayPauseCountdownTimer
        '
        Me.btnEditPlayPauseCountdownTimer.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditPlayPauseCountdownTimer, "btnEditPlayPauseCountdownTimer")
        Me.btnEditPlayPauseCountdownTimer.AntiAlias = false
        Me.btnEditPlayPauseCountdownTimer.AsHyperlink = false
        Me.btnEditPlayPauseCountdownTimer.AutoAdjustImageColor = true
        Me.btnEditPlayPauseCountdownTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditPlayPauseCountdownTimer.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditPlayPauseCountdownTimer.ButtonAlpha = 255
        Me.btnEditPlayPauseCountdownTimer.CornerRadius = 7
        Me.btnEditPlayPauseCountdownTimer.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditPlayPauseCountdownTimer.DrawBGColor = false
        Me.btnEditPlayPauseCountdownTimer.DropDownContextMenuStrip = Nothing
        Me.btnEditPlayPauseCountdownTimer.Highlight = true
        Me.btnEditPlayPauseCountdownTimer.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditPlayPauseCountdownTimer.Image = Nothing
        Me.btnEditPlayPauseCountdownTimer.Name = "btnEditPlayPauseCountdownTimer"
        Me.btnEditPlayPauseCountdownTimer.Selected = false
        Me.btnEditPlayPauseCountdownTimer.ShowFocus = True
        Me.btnEditPlayPauseCountdownTimer.Toggleable = false
        Me.btnEditPlayPauseCountdownTimer.UseDarkStyle = false
        Me.btnEditPlayPauseCountdownTimer.UseTPStyle = True
        '
        'btnEditShowHideCountdownTimer
        '
        Me.btnEditShowHideCountdownTimer.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditShowHideCountdownTimer, "btnEditShowHideCountdownTimer")
        Me.btnEditShowHideCountdownTimer.AntiAlias = false
        Me.btnEditShowHideCountdownTimer.AsHyperlink = false
        Me.btnEditShowHideCountdownTimer.AutoAdjustImageColor = true
        Me.btnEditShowHideCountdownTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditShowHideCountdownTimer.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditShowHideCountdownTimer.ButtonAlpha = 255
        Me.btnEditShowHideCountdownTimer.CornerRadius = 7
        Me.btnEditShowHideCountdownTimer.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditShowHideCountdownTimer.DrawBGColor = false
        Me.btnEditShowHideCountdownTimer.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideCountdownTimer.Highlight = true
        Me.btnEditShowHideCountdownTimer.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditShowHideCountdownTimer.Image = Nothing
        Me.btnEditShowHideCountdownTimer.Name = "btnEditShowHideCountdownTimer"
        Me.btnEditShowHideCountdownTimer.Selected = false
        Me.btnEditShowHideCountdownTimer.ShowFocus = True
        Me.btnEditShowHideCountdownTimer.Toggleable = false
        Me.btnEditShowHideCountdownTimer.UseDarkStyle = false
        Me.btnEditShowHideCountdownTimer.UseTPStyle = True
        '
        'btnEditRepollSlide
        '
        Me.btnEditRepollSlide.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        resources.ApplyResources(Me.btnEditRepollSlide, "btnEditRepollSlide")
        Me.btnEditRepollSlide.AntiAlias = false
        Me.btnEditRepollSlide.AsHyperlink = false
        Me.btnEditRepollSlide.AutoAdjustImageColor = true
        Me.btnEditRepollSlide.BackColor = System.Drawing.Color.FromArgb(CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.btnEditRepollSlide.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.btnEditRepollSlide.ButtonAlpha = 255
        Me.btnEditRepollSlide.CornerRadius = 7
        Me.btnEditRepollSlide.DefaultImageColor = CType(2, TTUI.Common.DefaultImageColor)
        Me.btnEditRepollSlide.DrawBGColor = false
        Me.btnEditRepollSlide.DropDownContextMenuStrip = Nothing
        Me.btnEditRepollSlide.Highlight = true
        Me.btnEditRepollSlide.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157,Byte),Integer), CType(CType(214,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.btnEditRepollSlide.Image = Nothing
        Me.btnEditRepollSlide.Name = "btnEditRepollSlide"
        Me.btnEditRepollSlide.Selected = false
        Me.btnEditRepollSlide.ShowFocus = True
        Me.btnEditRepollSlide.Toggleable = false
        Me.btnEditRepollSlide.UseDarkStyle = false
        Me.btnEditRepollSlide.UseTPStyle = True
        '
        'ttgbState
        '
        resources.ApplyResources(Me.ttgbState, "ttgbState")
        Me.ttgbState.BackColor = System.Drawing.Color.Transparent
        Me.ttgbState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.ttgbState.BorderThickness = 1
        Me.ttgbState.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer), CType(CType(228,Byte),Integer))
        Me.ttgbState.Controls.Add(Me.lblStateDescription)
        Me.ttgbState.Controls.Add(Me.lblState)
        Me.ttgbState.Controls.Add(Me.cmbState)
        Me.ttgbState.CornerRadius = 12
        Me.ttgbState.DrawGradientBox = false
        Me.ttgbState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.ttgbState.GradientColor1 = System.Drawing.Color.Empty
        Me.ttgbState.GradientColor2 = System.Drawing.Color.Empty
        Me.ttgbState.Name = "ttgbState"
        Me.ttgbState.TabStop = false
        Me.ttgbState.TextBackColor = System.Drawing.Color.White
        Me.ttgbState.TitleInBorder = false
        '
        'lblState
        '
        resources.ApplyResources(Me.lblState, "lblState")
        Me.lblState.Name = "lblState"
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.FormattingEnabled = true
        resources.ApplyResources(Me.cmbState, "cmbState")
        Me.cmbState.Name = "cmbState"
        '
        'chkOriginalEditor
        '
        resources.ApplyResources(Me.chkOriginalEditor, "chkOriginalEditor")
        Me.chkOriginalEditor.Name = "chkOriginalEditor"
        Me.ToolTip1.SetToolTip(Me.chkOriginalEditor, resources.GetString("chkOriginalEditor.ToolTip"))
        Me.chkOriginalEditor.UseVisualStyleBackColor = true
        '
        'TTSoftwareSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ttgbState)
        Me.Controls.Add(Me.gbxAdministration)
        Me.Controls.Add(Me.gbxShortcutKeys)
        Me.Name = "TTSoftwareSettings"
        Me.gbxAdministration.ResumeLayout(false)
        Me.gbxAdministration.PerformLayout
        Me.pnlAdminBottom2.ResumeLayout(false)
        Me.pnlAdminBottom2.PerformLayout
        Me.pnlLog.ResumeLayout(false)
        Me.pnlLog.PerformLayout
        Me.pnlLanguage.ResumeLayout(false)
        Me.pnlLanguage.PerformLayout
        Me.pnlOfflinePassword.ResumeLayout(false)
        Me.pnlOfflinePassword.PerformLayout
        Me.pnlSecondarySave.ResumeLayout(false)
        Me.pnlSecondarySave.PerformLayout
        Me.pnlAdminBottomTop.ResumeLayout(false)
        Me.pnlAdminBottomTop.PerformLayout
        Me.gbxShortcutKeys.ResumeLayout(false)
        Me.gbxShortcutKeys.PerformLayout
        Me.ttgbState.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents chkAddInAlwaysLoaded As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowUserMessaging As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSaveSessions As System.Windows.Forms.CheckBox
    Friend WithEvents cboBackupSessionPurge As System.Windows.Forms.ComboBox
    Friend WithEvents lblBackupSessionPurge As System.Windows.Forms.Label
    Friend WithEvents chkBackupSessions As System.Windows.Forms.CheckBox
    Friend WithEvents btnDefaultSaveLocation As TTUI.TTButton
    Friend WithEvents txtDefaultSaveLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultSaveLocation As System.Windows.Forms.Label
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents lblRepollSlideKey As System.Windows.Forms.Label
    Friend WithEvents lblShowHideCountdownTimerKey As System.Windows.Forms.Label
    Friend WithEvents lblPlayPauseCountdownTimerKey As System.Windows.Forms.Label
    Friend WithEvents lblShowHideChartKey As System.Windows.Forms.Label
    Friend WithEvents lblShowHideConnectionInfo As System.Windows.Forms.Label
    Friend WithEvents lblShowHideResponseGridKey As System.Windows.Forms.Label
    Friend WithEvents lblStartStopPolling As System.Windows.Forms.Label
    Friend WithEvents lblShowHideShowbarKey As System.Windows.Forms.Label
    Friend WithEvents lblShowHidePresentationWindowKey As System.Windows.Forms.Label
    Friend WithEvents lblToggleResponsesKey As System.Windows.Forms.Label
    Friend WithEvents txtRepollSlide As System.Windows.Forms.TextBox
    Friend WithEvents txtShowHideCountdownTimer As System.Windows.Forms.TextBox
    Friend WithEvents txtShowHideResponseGrid As System.Windows.Forms.TextBox
    Friend WithEvents txtPlayPauseCountdownTimer As System.Windows.Forms.TextBox
    Friend WithEvents txtShowHideShowbar As System.Windows.Forms.TextBox
    Friend WithEvents txtShowHidePresentationWindow As System.Windows.Forms.TextBox
    Friend WithEvents txtShowHideChart As System.Windows.Forms.TextBox
    Friend WithEvents txtShowHideConnectionInfo As System.Windows.Forms.TextBox
    Friend WithEvents txtToggleResponses As System.Windows.Forms.TextBox
    Friend WithEvents txtStartStopPolling As System.Windows.Forms.TextBox
    Friend WithEvents btnEditRepollSlide As TTUI.TTButton
    Friend WithEvents btnEditShowHideCountdownTimer As TTUI.TTButton
    Friend WithEvents btnEditShowHideResponseGrid As TTUI.TTButton
    Friend WithEvents btnEditPlayPauseCountdownTimer As TTUI.TTButton
    Friend WithEvents btnEditShowHideShowbar As TTUI.TTButton
    Friend WithEvents btnEditShowHidePresentationWindow As TTUI.TTButton
    Friend WithEvents btnShowHideChart As TTUI.TTButton
    Friend WithEvents btnEditShowHideConnectionInfo As TTUI.TTButton
    Friend WithEvents btnEditToggleResponses As TTUI.TTButton
    Friend WithEvents btnEditStartStopPolling As TTUI.TTButton
    Friend WithEvents gbxAdministration As TTUI.TTGroupBox
    Friend WithEvents gbxShortcutKeys As TTUI.TTGroupBox
    Friend WithEvents chkAutomaticallyCheckForUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlSecondarySave As System.Windows.Forms.Panel
    Friend WithEvents btnClearSecondary As TTUI.TTButton
    Friend WithEvents lblSecondarySaveLocation As System.Windows.Forms.Label
    Friend WithEvents txtSecondarySaveLocation As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseSecondary As TTUI.TTButton
    Friend WithEvents lblAttendanceShortcut As System.Windows.Forms.Label
    Friend WithEvents txtAttendanceShortCut As System.Windows.Forms.TextBox
    Friend WithEvents btnEditAttendanceShortCut As TTUI.TTButton
    Friend WithEvents pnlOfflinePassword As System.Windows.Forms.Panel
    Friend WithEvents btnSetPassword As TTUI.TTButton
    Friend WithEvents lblOfflinePassword As System.Windows.Forms.Label
    Friend WithEvents pnlAdminBottomTop As System.Windows.Forms.Panel
    Friend WithEvents chkResetSoftwareOptions As System.Windows.Forms.CheckBox
    Friend WithEvents cboSessionImportBehavior As System.Windows.Forms.ComboBox
    Friend WithEvents lblSessionImportBehavior As System.Windows.Forms.Label
    Friend WithEvents pnlLanguage As System.Windows.Forms.Panel
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents pnlAdminBottom2 As System.Windows.Forms.Panel
    Friend WithEvents chkAutoSyncCourses As System.Windows.Forms.CheckBox
    Friend WithEvents chkNewUI As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoUpload As System.Windows.Forms.CheckBox
    Friend WithEvents pnlLog As System.Windows.Forms.Panel
    Friend WithEvents btnShowLog As TTUI.TTButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ttgbState As TTUI.TTGroupBox
    Friend WithEvents lblStateDescription As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents chkOriginalEditor As System.Windows.Forms.CheckBox

End Class
End Namespace
