Namespace ValraRo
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTSoftwareSettings))
        Me.chkAddInAlwaysLoaded = New System.Windows.Forms.CheckBox
        Me.chkAllowUserMessaging = New System.Windows.Forms.CheckBox
        Me.chkAutoSaveSessions = New System.Windows.Forms.CheckBox
        Me.cboBackupSessionPurge = New System.Windows.Forms.ComboBox
        Me.lblBackupSessionPurge = New System.Windows.Forms.Label
        Me.chkBackupSessions = New System.Windows.Forms.CheckBox
        Me.txtDefaultSaveLocation = New System.Windows.Forms.TextBox
        Me.lblDefaultSaveLocation = New System.Windows.Forms.Label
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.chkResetSoftwareOptions = New System.Windows.Forms.CheckBox
        Me.btnDefaultSaveLocation = New TTUI.TTButton
        Me.lblDays = New System.Windows.Forms.Label
        Me.lblSessionImportBehavior = New System.Windows.Forms.Label
        Me.cboSessionImportBehavior = New System.Windows.Forms.ComboBox
        Me.lblRepollSlideKey = New System.Windows.Forms.Label
        Me.lblShowHideCountdownTimerKey = New System.Windows.Forms.Label
        Me.lblPlayPauseCountdownTimerKey = New System.Windows.Forms.Label
        Me.lblShowHideChartKey = New System.Windows.Forms.Label
        Me.lblShowHideConnectionInfo = New System.Windows.Forms.Label
        Me.lblShowHideResponseGridKey = New System.Windows.Forms.Label
        Me.lblStartStopPolling = New System.Windows.Forms.Label
        Me.lblShowHideShowbarKey = New System.Windows.Forms.Label
        Me.lblShowHidePresentationWindowKey = New System.Windows.Forms.Label
        Me.lblToggleResponsesKey = New System.Windows.Forms.Label
        Me.txtRepollSlide = New System.Windows.Forms.TextBox
        Me.txtShowHideCountdownTimer = New System.Windows.Forms.TextBox
        Me.txtShowHideResponseGrid = New System.Windows.Forms.TextBox
        Me.txtPlayPauseCountdownTimer = New System.Windows.Forms.TextBox
        Me.txtShowHideShowbar = New System.Windows.Forms.TextBox
        Me.txtShowHidePresentationWindow = New System.Windows.Forms.TextBox
        Me.txtShowHideChart = New System.Windows.Forms.TextBox
        Me.txtShowHideConnectionInfo = New System.Windows.Forms.TextBox
        Me.txtToggleResponses = New System.Windows.Forms.TextBox
        Me.txtStartStopPolling = New System.Windows.Forms.TextBox
        Me.btnEditRepollSlide = New TTUI.TTButton
        Me.btnEditShowHideCountdownTimer = New TTUI.TTButton
        Me.btnEditShowHideResponseGrid = New TTUI.TTButton
        Me.btnEditPlayPauseCountdownTimer = New TTUI.TTButton
        Me.btnEditShowHideShowbar = New TTUI.TTButton
        Me.btnEditShowHidePresentationWindow = New TTUI.TTButton
        Me.btnShowHideChart = New TTUI.TTButton
        Me.btnEditShowHideConnectionInfo = New TTUI.TTButton
        Me.btnEditToggleResponses = New TTUI.TTButton
        Me.btnEditStartStopPolling = New TTUI.TTButton
        Me.gbxAdministration = New TTUI.TTGroupBox
        Me.chkAutomaticallyCheckForUpdates = New System.Windows.Forms.CheckBox
        Me.gbxShortcutKeys = New TTUI.TTGroupBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxAdministration.SuspendLayout()
        Me.gbxShortcutKeys.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAddInAlwaysLoaded
        '
        Me.chkAddInAlwaysLoaded.AutoSize = True
        Me.chkAddInAlwaysLoaded.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddInAlwaysLoaded.Location = New System.Drawing.Point(16, 28)
        Me.chkAddInAlwaysLoaded.Name = "chkAddInAlwaysLoaded"
        Me.chkAddInAlwaysLoaded.Size = New System.Drawing.Size(134, 17)
        Me.chkAddInAlwaysLoaded.TabIndex = 0
        Me.chkAddInAlwaysLoaded.Text = "Add-In Always Loaded"
        Me.ToolTip1.SetToolTip(Me.chkAddInAlwaysLoaded, "Determines if the PowerPoint Polling environment automatically loads when PowerPo" & _
                "int is open.")
        Me.chkAddInAlwaysLoaded.UseVisualStyleBackColor = True
        '
        'chkAllowUserMessaging
        '
        Me.chkAllowUserMessaging.AutoSize = True
        Me.chkAllowUserMessaging.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowUserMessaging.Location = New System.Drawing.Point(16, 56)
        Me.chkAllowUserMessaging.Name = "chkAllowUserMessaging"
        Me.chkAllowUserMessaging.Size = New System.Drawing.Size(129, 17)
        Me.chkAllowUserMessaging.TabIndex = 1
        Me.chkAllowUserMessaging.Text = "Allow User Messaging"
        Me.ToolTip1.SetToolTip(Me.chkAllowUserMessaging, "Allows participants to send feedback to the presenter. This applies to all three " & _
                "polling environments.")
        Me.chkAllowUserMessaging.UseVisualStyleBackColor = True
        '
        'chkAutoSaveSessions
        '
        Me.chkAutoSaveSessions.AutoSize = True
        Me.chkAutoSaveSessions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoSaveSessions.Location = New System.Drawing.Point(16, 112)
        Me.chkAutoSaveSessions.Name = "chkAutoSaveSessions"
        Me.chkAutoSaveSessions.Size = New System.Drawing.Size(161, 17)
        Me.chkAutoSaveSessions.TabIndex = 3
        Me.chkAutoSaveSessions.Text = "Automatically Save Sessions"
        Me.ToolTip1.SetToolTip(Me.chkAutoSaveSessions, "Sessions are automatically saved to the default save location when sessions are re" & _
                "set or the polling environment is closed.")
        Me.chkAutoSaveSessions.UseVisualStyleBackColor = True
        '
        'cboBackupSessionPurge
        '
        Me.cboBackupSessionPurge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackupSessionPurge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBackupSessionPurge.FormattingEnabled = True
        Me.cboBackupSessionPurge.Location = New System.Drawing.Point(168, 165)
        Me.cboBackupSessionPurge.Name = "cboBackupSessionPurge"
        Me.cboBackupSessionPurge.Size = New System.Drawing.Size(121, 21)
        Me.cboBackupSessionPurge.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboBackupSessionPurge, "Backup session are automatically deleted after the specified number of days.")
        '
        'lblBackupSessionPurge
        '
        Me.lblBackupSessionPurge.AutoSize = True
        Me.lblBackupSessionPurge.BackColor = System.Drawing.Color.Transparent
        Me.lblBackupSessionPurge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackupSessionPurge.Location = New System.Drawing.Point(33, 168)
        Me.lblBackupSessionPurge.Name = "lblBackupSessionPurge"
        Me.lblBackupSessionPurge.Size = New System.Drawing.Size(115, 13)
        Me.lblBackupSessionPurge.TabIndex = 5
        Me.lblBackupSessionPurge.Text = "Backup Session Purge:"
        Me.ToolTip1.SetToolTip(Me.lblBackupSessionPurge, "Backup session are automatically deleted after the specified number of days.")
        '
        'chkBackupSessions
        '
        Me.chkBackupSessions.AutoSize = True
        Me.chkBackupSessions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBackupSessions.Location = New System.Drawing.Point(16, 140)
        Me.chkBackupSessions.Name = "chkBackupSessions"
        Me.chkBackupSessions.Size = New System.Drawing.Size(104, 17)
        Me.chkBackupSessions.TabIndex = 4
        Me.chkBackupSessions.Text = "Backup Sessions"
        Me.ToolTip1.SetToolTip(Me.chkBackupSessions, "A backup session is automatically saved, when a user decides to not save a sessio" & _
                "n file.")
        Me.chkBackupSessions.UseVisualStyleBackColor = True
        '
        'txtDefaultSaveLocation
        '
        Me.txtDefaultSaveLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDefaultSaveLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultSaveLocation.Location = New System.Drawing.Point(16, 218)
        Me.txtDefaultSaveLocation.Name = "txtDefaultSaveLocation"
        Me.txtDefaultSaveLocation.ReadOnly = True
        Me.txtDefaultSaveLocation.Size = New System.Drawing.Size(311, 21)
        Me.txtDefaultSaveLocation.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtDefaultSaveLocation, "Determines a custom location to save the session files.")
        '
        'lblDefaultSaveLocation
        '
        Me.lblDefaultSaveLocation.AutoSize = True
        Me.lblDefaultSaveLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultSaveLocation.Location = New System.Drawing.Point(13, 199)
        Me.lblDefaultSaveLocation.Name = "lblDefaultSaveLocation"
        Me.lblDefaultSaveLocation.Size = New System.Drawing.Size(116, 13)
        Me.lblDefaultSaveLocation.TabIndex = 8
        Me.lblDefaultSaveLocation.Text = "Default Save Location:"
        Me.ToolTip1.SetToolTip(Me.lblDefaultSaveLocation, "Determines a custom location to save the session files.")
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.Location = New System.Drawing.Point(13, 255)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(58, 13)
        Me.lblLanguage.TabIndex = 11
        Me.lblLanguage.Text = "Language:"
        Me.ToolTip1.SetToolTip(Me.lblLanguage, "Changes the DraleZa language.")
        '
        'cboLanguage
        '
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Location = New System.Drawing.Point(81, 252)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(121, 21)
        Me.cboLanguage.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cboLanguage, "Changes the DraleZa language.")
        '
        'chkResetSoftwareOptions
        '
        Me.chkResetSoftwareOptions.AutoSize = True
        Me.chkResetSoftwareOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResetSoftwareOptions.Location = New System.Drawing.Point(16, 291)
        Me.chkResetSoftwareOptions.Name = "chkResetSoftwareOptions"
        Me.chkResetSoftwareOptions.Size = New System.Drawing.Size(198, 17)
        Me.chkResetSoftwareOptions.TabIndex = 13
        Me.chkResetSoftwareOptions.Text = "Reset Software Options Upon Close"
        Me.ToolTip1.SetToolTip(Me.chkResetSoftwareOptions, resources.GetString("chkResetSoftwareOptions.ToolTip"))
        Me.chkResetSoftwareOptions.UseVisualStyleBackColor = True
        '
        'btnDefaultSaveLocation
        '
        Me.btnDefaultSaveLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDefaultSaveLocation.AntiAlias = False
        Me.btnDefaultSaveLocation.AsHyperlink = False
        Me.btnDefaultSaveLocation.AutoAdjustImageColor = True
        Me.btnDefaultSaveLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnDefaultSaveLocation.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDefaultSaveLocation.ButtonAlpha = 255
        Me.btnDefaultSaveLocation.ButtonText = "..."
        Me.btnDefaultSaveLocation.CornerRadius = 7
        Me.btnDefaultSaveLocation.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnDefaultSaveLocation.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnDefaultSaveLocation.DrawBGColor = False
        Me.btnDefaultSaveLocation.DropDownContextMenuStrip = Nothing
        Me.btnDefaultSaveLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefaultSaveLocation.Highlight = True
        Me.btnDefaultSaveLocation.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnDefaultSaveLocation.Image = Nothing
        Me.btnDefaultSaveLocation.Location = New System.Drawing.Point(336, 217)
        Me.btnDefaultSaveLocation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnDefaultSaveLocation.Name = "btnDefaultSaveLocation"
        Me.btnDefaultSaveLocation.Selected = False
        Me.btnDefaultSaveLocation.ShowFocus = True
        Me.btnDefaultSaveLocation.Size = New System.Drawing.Size(35, 22)
        Me.btnDefaultSaveLocation.TabIndex = 10
        Me.btnDefaultSaveLocation.Toggleable = False
        Me.btnDefaultSaveLocation.UseDarkStyle = False
        Me.btnDefaultSaveLocation.UseTPStyle = True
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(295, 168)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(30, 13)
        Me.lblDays.TabIndex = 7
        Me.lblDays.Text = "days"
        '
        'lblSessionImportBehavior
        '
        Me.lblSessionImportBehavior.AutoSize = True
        Me.lblSessionImportBehavior.BackColor = System.Drawing.Color.Transparent
        Me.lblSessionImportBehavior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionImportBehavior.Location = New System.Drawing.Point(13, 321)
        Me.lblSessionImportBehavior.Name = "lblSessionImportBehavior"
        Me.lblSessionImportBehavior.Size = New System.Drawing.Size(127, 13)
        Me.lblSessionImportBehavior.TabIndex = 14
        Me.lblSessionImportBehavior.Text = "Session Import Behavior:"
        Me.ToolTip1.SetToolTip(Me.lblSessionImportBehavior, resources.GetString("lblSessionImportBehavior.ToolTip"))
        '
        'cboSessionImportBehavior
        '
        Me.cboSessionImportBehavior.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSessionImportBehavior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSessionImportBehavior.FormattingEnabled = True
        Me.cboSessionImportBehavior.Location = New System.Drawing.Point(159, 318)
        Me.cboSessionImportBehavior.Name = "cboSessionImportBehavior"
        Me.cboSessionImportBehavior.Size = New System.Drawing.Size(212, 21)
        Me.cboSessionImportBehavior.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.cboSessionImportBehavior, resources.GetString("cboSessionImportBehavior.ToolTip"))
        '
        'lblRepollSlideKey
        '
        Me.lblRepollSlideKey.AutoSize = True
        Me.lblRepollSlideKey.Location = New System.Drawing.Point(13, 33)
        Me.lblRepollSlideKey.Name = "lblRepollSlideKey"
        Me.lblRepollSlideKey.Size = New System.Drawing.Size(88, 13)
        Me.lblRepollSlideKey.TabIndex = 0
        Me.lblRepollSlideKey.Text = "Repoll Slide (PP):"
        Me.ToolTip1.SetToolTip(Me.lblRepollSlideKey, "The repoll function in the PowerPoint Polling environment.")
        '
        'lblShowHideCountdownTimerKey
        '
        Me.lblShowHideCountdownTimerKey.AutoSize = True
        Me.lblShowHideCountdownTimerKey.Location = New System.Drawing.Point(12, 64)
        Me.lblShowHideCountdownTimerKey.Name = "lblShowHideCountdownTimerKey"
        Me.lblShowHideCountdownTimerKey.Size = New System.Drawing.Size(149, 13)
        Me.lblShowHideCountdownTimerKey.TabIndex = 3
        Me.lblShowHideCountdownTimerKey.Text = "Show/Hide Countdown Timer:"
        Me.ToolTip1.SetToolTip(Me.lblShowHideCountdownTimerKey, "This shortcut applies to the countdown timer in the Anywhere Polling environment." & _
                "")
        '
        'lblPlayPauseCountdownTimerKey
        '
        Me.lblPlayPauseCountdownTimerKey.AutoSize = True
        Me.lblPlayPauseCountdownTimerKey.Location = New System.Drawing.Point(13, 98)
        Me.lblPlayPauseCountdownTimerKey.Name = "lblPlayPauseCountdownTimerKey"
        Me.lblPlayPauseCountdownTimerKey.Size = New System.Drawing.Size(151, 13)
        Me.lblPlayPauseCountdownTimerKey.TabIndex = 6
        Me.lblPlayPauseCountdownTimerKey.Text = "Play/Pause Countdown Timer:"
        Me.ToolTip1.SetToolTip(Me.lblPlayPauseCountdownTimerKey, "This shortcut applies to the countdown timer in the PowerPoint and Anywhere Polli" & _
                "ng environments.")
        '
        'lblShowHideChartKey
        '
        Me.lblShowHideChartKey.AutoSize = True
        Me.lblShowHideChartKey.Location = New System.Drawing.Point(13, 189)
        Me.lblShowHideChartKey.Name = "lblShowHideChartKey"
        Me.lblShowHideChartKey.Size = New System.Drawing.Size(92, 13)
        Me.lblShowHideChartKey.TabIndex = 15
        Me.lblShowHideChartKey.Text = "Show/Hide Chart:"
        Me.ToolTip1.SetToolTip(Me.lblShowHideChartKey, "This shortcut applies to the chart window in the Anywhere Polling environment.")
        '
        'lblShowHideConnectionInfo
        '
        Me.lblShowHideConnectionInfo.AutoSize = True
        Me.lblShowHideConnectionInfo.Location = New System.Drawing.Point(12, 158)
        Me.lblShowHideConnectionInfo.Name = "lblShowHideConnectionInfo"
        Me.lblShowHideConnectionInfo.Size = New System.Drawing.Size(178, 13)
        Me.lblShowHideConnectionInfo.TabIndex = 12
        Me.lblShowHideConnectionInfo.Text = "Show/Hide Connection Information:"
        Me.ToolTip1.SetToolTip(Me.lblShowHideConnectionInfo, "This shortcut applies to the PowerPoint and Anywhere Polling environments.")
        '
        'lblShowHideResponseGridKey
        '
        Me.lblShowHideResponseGridKey.AutoSize = True
        Me.lblShowHideResponseGridKey.Location = New System.Drawing.Point(13, 128)
        Me.lblShowHideResponseGridKey.Name = "lblShowHideResponseGridKey"
        Me.lblShowHideResponseGridKey.Size = New System.Drawing.Size(134, 13)
        Me.lblShowHideResponseGridKey.TabIndex = 9
        Me.lblShowHideResponseGridKey.Text = "Show/Hide Response Grid:"
        Me.ToolTip1.SetToolTip(Me.lblShowHideResponseGridKey, "This shortcut applies to the response grid in the PowerPoint and Anywhere Polling" & _
                " environments.")
        '
        'lblStartStopPolling
        '
        Me.lblStartStopPolling.AutoSize = True
        Me.lblStartStopPolling.Location = New System.Drawing.Point(13, 278)
        Me.lblStartStopPolling.Name = "lblStartStopPolling"
        Me.lblStartStopPolling.Size = New System.Drawing.Size(94, 13)
        Me.lblStartStopPolling.TabIndex = 24
        Me.lblStartStopPolling.Text = "Start/Stop Polling:"
        Me.ToolTip1.SetToolTip(Me.lblStartStopPolling, "This shortcut applies to the Anywhere Polling environment.")
        '
        'lblShowHideShowbarKey
        '
        Me.lblShowHideShowbarKey.AutoSize = True
        Me.lblShowHideShowbarKey.Location = New System.Drawing.Point(13, 248)
        Me.lblShowHideShowbarKey.Name = "lblShowHideShowbarKey"
        Me.lblShowHideShowbarKey.Size = New System.Drawing.Size(130, 13)
        Me.lblShowHideShowbarKey.TabIndex = 21
        Me.lblShowHideShowbarKey.Text = "Show/Hide Showbar (PP):"
        Me.ToolTip1.SetToolTip(Me.lblShowHideShowbarKey, "This shortcut applies to the PowerPoint Polling environment.")
        '
        'lblShowHidePresentationWindowKey
        '
        Me.lblShowHidePresentationWindowKey.AutoSize = True
        Me.lblShowHidePresentationWindowKey.Location = New System.Drawing.Point(12, 218)
        Me.lblShowHidePresentationWindowKey.Name = "lblShowHidePresentationWindowKey"
        Me.lblShowHidePresentationWindowKey.Size = New System.Drawing.Size(167, 13)
        Me.lblShowHidePresentationWindowKey.TabIndex = 18
        Me.lblShowHidePresentationWindowKey.Text = "Show/Hide Presentation Window:"
        Me.ToolTip1.SetToolTip(Me.lblShowHidePresentationWindowKey, "This shortcut applies to the PowerPoint and Anywhere Polling environments. In the" & _
                " PowerPoint Polling environment the screen displays black.")
        '
        'lblToggleResponsesKey
        '
        Me.lblToggleResponsesKey.AutoSize = True
        Me.lblToggleResponsesKey.Location = New System.Drawing.Point(13, 306)
        Me.lblToggleResponsesKey.Name = "lblToggleResponsesKey"
        Me.lblToggleResponsesKey.Size = New System.Drawing.Size(98, 13)
        Me.lblToggleResponsesKey.TabIndex = 27
        Me.lblToggleResponsesKey.Text = "Toggle Responses:"
        Me.ToolTip1.SetToolTip(Me.lblToggleResponsesKey, "The shortcut toggles the response count and percentages in the PowerPoint and Any" & _
                "where Polling environments.")
        '
        'txtRepollSlide
        '
        Me.txtRepollSlide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRepollSlide.Enabled = False
        Me.txtRepollSlide.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepollSlide.Location = New System.Drawing.Point(210, 28)
        Me.txtRepollSlide.Name = "txtRepollSlide"
        Me.txtRepollSlide.ReadOnly = True
        Me.txtRepollSlide.Size = New System.Drawing.Size(92, 21)
        Me.txtRepollSlide.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtRepollSlide, "The repoll function in the PowerPoint Polling environment.")
        '
        'txtShowHideCountdownTimer
        '
        Me.txtShowHideCountdownTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShowHideCountdownTimer.Enabled = False
        Me.txtShowHideCountdownTimer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShowHideCountdownTimer.Location = New System.Drawing.Point(210, 61)
        Me.txtShowHideCountdownTimer.Name = "txtShowHideCountdownTimer"
        Me.txtShowHideCountdownTimer.ReadOnly = True
        Me.txtShowHideCountdownTimer.Size = New System.Drawing.Size(92, 21)
        Me.txtShowHideCountdownTimer.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtShowHideCountdownTimer, "This shortcut applies to the countdown timer in the Anywhere Polling environment." & _
                "")
        '
        'txtShowHideResponseGrid
        '
        Me.txtShowHideResponseGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShowHideResponseGrid.Enabled = False
        Me.txtShowHideResponseGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShowHideResponseGrid.Location = New System.Drawing.Point(210, 125)
        Me.txtShowHideResponseGrid.Name = "txtShowHideResponseGrid"
        Me.txtShowHideResponseGrid.ReadOnly = True
        Me.txtShowHideResponseGrid.Size = New System.Drawing.Size(92, 21)
        Me.txtShowHideResponseGrid.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtShowHideResponseGrid, "This shortcut applies to the response grid in the PowerPoint and Anywhere Polling" & _
                " environments.")
        '
        'txtPlayPauseCountdownTimer
        '
        Me.txtPlayPauseCountdownTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayPauseCountdownTimer.Enabled = False
        Me.txtPlayPauseCountdownTimer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlayPauseCountdownTimer.Location = New System.Drawing.Point(210, 94)
        Me.txtPlayPauseCountdownTimer.Name = "txtPlayPauseCountdownTimer"
        Me.txtPlayPauseCountdownTimer.ReadOnly = True
        Me.txtPlayPauseCountdownTimer.Size = New System.Drawing.Size(92, 21)
        Me.txtPlayPauseCountdownTimer.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtPlayPauseCountdownTimer, "This shortcut applies to the countdown timer in the PowerPoint and Anywhere Polli" & _
                "ng environments.")
        '
        'txtShowHideShowbar
        '
        Me.txtShowHideShowbar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShowHideShowbar.Enabled = False
        Me.txtShowHideShowbar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShowHideShowbar.Location = New System.Drawing.Point(210, 245)
        Me.txtShowHideShowbar.Name = "txtShowHideShowbar"
        Me.txtShowHideShowbar.ReadOnly = True
        Me.txtShowHideShowbar.Size = New System.Drawing.Size(92, 21)
        Me.txtShowHideShowbar.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtShowHideShowbar, "This shortcut applies to the PowerPoint Polling environment.")
        '
        'txtShowHidePresentationWindow
        '
        Me.txtShowHidePresentationWindow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShowHidePresentationWindow.Enabled = False
        Me.txtShowHidePresentationWindow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShowHidePresentationWindow.Location = New System.Drawing.Point(210, 215)
        Me.txtShowHidePresentationWindow.Name = "txtShowHidePresentationWindow"
        Me.txtShowHidePresentationWindow.ReadOnly = True
        Me.txtShowHidePresentationWindow.Size = New System.Drawing.Size(92, 21)
        Me.txtShowHidePresentationWindow.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtShowHidePresentationWindow, "This shortcut applies to the PowerPoint and Anywhere Polling environments. In the" & _
                " PowerPoint Polling environment the screen displays black.")
        '
        'txtShowHideChart
        '
        Me.txtShowHideChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShowHideChart.Enabled = False
        Me.txtShowHideChart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShowHideChart.Location = New System.Drawing.Point(210, 186)
        Me.txtShowHideChart.Name = "txtShowHideChart"
        Me.txtShowHideChart.ReadOnly = True
        Me.txtShowHideChart.Size = New System.Drawing.Size(92, 21)
        Me.txtShowHideChart.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtShowHideChart, "This shortcut applies to the chart window in the Anywhere Polling environment.")
        '
        'txtShowHideConnectionInfo
        '
        Me.txtShowHideConnectionInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShowHideConnectionInfo.Enabled = False
        Me.txtShowHideConnectionInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShowHideConnectionInfo.Location = New System.Drawing.Point(210, 155)
        Me.txtShowHideConnectionInfo.Name = "txtShowHideConnectionInfo"
        Me.txtShowHideConnectionInfo.ReadOnly = True
        Me.txtShowHideConnectionInfo.Size = New System.Drawing.Size(92, 21)
        Me.txtShowHideConnectionInfo.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtShowHideConnectionInfo, "This shortcut applies to the PowerPoint and Anywhere Polling environments.")
        '
        'txtToggleResponses
        '
        Me.txtToggleResponses.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtToggleResponses.Enabled = False
        Me.txtToggleResponses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToggleResponses.Location = New System.Drawing.Point(210, 306)
        Me.txtToggleResponses.Name = "txtToggleResponses"
        Me.txtToggleResponses.ReadOnly = True
        Me.txtToggleResponses.Size = New System.Drawing.Size(92, 21)
        Me.txtToggleResponses.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.txtToggleResponses, "The shortcut toggles the response count and percentages in the PowerPoint and Any" & _
                "where Polling environments.")
        '
        'txtStartStopPolling
        '
        Me.txtStartStopPolling.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartStopPolling.Enabled = False
        Me.txtStartStopPolling.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartStopPolling.Location = New System.Drawing.Point(210, 275)
        Me.txtStartStopPolling.Name = "txtStartStopPolling"
        Me.txtStartStopPolling.ReadOnly = True
        Me.txtStartStopPolling.Size = New System.Drawing.Size(92, 21)
        Me.txtStartStopPolling.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.txtStartStopPolling, "This shortcut applies to the Anywhere Polling environment.")
        '
        'btnEditRepollSlide
        '
        Me.btnEditRepollSlide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditRepollSlide.AntiAlias = False
        Me.btnEditRepollSlide.AsHyperlink = False
        Me.btnEditRepollSlide.AutoAdjustImageColor = True
        Me.btnEditRepollSlide.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditRepollSlide.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditRepollSlide.ButtonAlpha = 255
        Me.btnEditRepollSlide.ButtonText = "Change"
        Me.btnEditRepollSlide.CornerRadius = 7
        Me.btnEditRepollSlide.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditRepollSlide.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditRepollSlide.DrawBGColor = False
        Me.btnEditRepollSlide.DropDownContextMenuStrip = Nothing
        Me.btnEditRepollSlide.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditRepollSlide.Highlight = True
        Me.btnEditRepollSlide.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditRepollSlide.Image = Nothing
        Me.btnEditRepollSlide.Location = New System.Drawing.Point(316, 28)
        Me.btnEditRepollSlide.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditRepollSlide.Name = "btnEditRepollSlide"
        Me.btnEditRepollSlide.Selected = False
        Me.btnEditRepollSlide.ShowFocus = True
        Me.btnEditRepollSlide.Size = New System.Drawing.Size(73, 22)
        Me.btnEditRepollSlide.TabIndex = 2
        Me.btnEditRepollSlide.Toggleable = False
        Me.btnEditRepollSlide.UseDarkStyle = False
        Me.btnEditRepollSlide.UseTPStyle = True
        '
        'btnEditShowHideCountdownTimer
        '
        Me.btnEditShowHideCountdownTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditShowHideCountdownTimer.AntiAlias = False
        Me.btnEditShowHideCountdownTimer.AsHyperlink = False
        Me.btnEditShowHideCountdownTimer.AutoAdjustImageColor = True
        Me.btnEditShowHideCountdownTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditShowHideCountdownTimer.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditShowHideCountdownTimer.ButtonAlpha = 255
        Me.btnEditShowHideCountdownTimer.ButtonText = "Change"
        Me.btnEditShowHideCountdownTimer.CornerRadius = 7
        Me.btnEditShowHideCountdownTimer.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditShowHideCountdownTimer.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditShowHideCountdownTimer.DrawBGColor = False
        Me.btnEditShowHideCountdownTimer.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideCountdownTimer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditShowHideCountdownTimer.Highlight = True
        Me.btnEditShowHideCountdownTimer.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditShowHideCountdownTimer.Image = Nothing
        Me.btnEditShowHideCountdownTimer.Location = New System.Drawing.Point(316, 60)
        Me.btnEditShowHideCountdownTimer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditShowHideCountdownTimer.Name = "btnEditShowHideCountdownTimer"
        Me.btnEditShowHideCountdownTimer.Selected = False
        Me.btnEditShowHideCountdownTimer.ShowFocus = True
        Me.btnEditShowHideCountdownTimer.Size = New System.Drawing.Size(73, 22)
        Me.btnEditShowHideCountdownTimer.TabIndex = 5
        Me.btnEditShowHideCountdownTimer.Toggleable = False
        Me.btnEditShowHideCountdownTimer.UseDarkStyle = False
        Me.btnEditShowHideCountdownTimer.UseTPStyle = True
        '
        'btnEditShowHideResponseGrid
        '
        Me.btnEditShowHideResponseGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditShowHideResponseGrid.AntiAlias = False
        Me.btnEditShowHideResponseGrid.AsHyperlink = False
        Me.btnEditShowHideResponseGrid.AutoAdjustImageColor = True
        Me.btnEditShowHideResponseGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditShowHideResponseGrid.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditShowHideResponseGrid.ButtonAlpha = 255
        Me.btnEditShowHideResponseGrid.ButtonText = "Change"
        Me.btnEditShowHideResponseGrid.CornerRadius = 7
        Me.btnEditShowHideResponseGrid.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditShowHideResponseGrid.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditShowHideResponseGrid.DrawBGColor = False
        Me.btnEditShowHideResponseGrid.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideResponseGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditShowHideResponseGrid.Highlight = True
        Me.btnEditShowHideResponseGrid.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditShowHideResponseGrid.Image = Nothing
        Me.btnEditShowHideResponseGrid.Location = New System.Drawing.Point(316, 124)
        Me.btnEditShowHideResponseGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditShowHideResponseGrid.Name = "btnEditShowHideResponseGrid"
        Me.btnEditShowHideResponseGrid.Selected = False
        Me.btnEditShowHideResponseGrid.ShowFocus = True
        Me.btnEditShowHideResponseGrid.Size = New System.Drawing.Size(73, 22)
        Me.btnEditShowHideResponseGrid.TabIndex = 11
        Me.btnEditShowHideResponseGrid.Toggleable = False
        Me.btnEditShowHideResponseGrid.UseDarkStyle = False
        Me.btnEditShowHideResponseGrid.UseTPStyle = True
        '
        'btnEditPlayPauseCountdownTimer
        '
        Me.btnEditPlayPauseCountdownTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditPlayPauseCountdownTimer.AntiAlias = False
        Me.btnEditPlayPauseCountdownTimer.AsHyperlink = False
        Me.btnEditPlayPauseCountdownTimer.AutoAdjustImageColor = True
        Me.btnEditPlayPauseCountdownTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditPlayPauseCountdownTimer.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditPlayPauseCountdownTimer.ButtonAlpha = 255
        Me.btnEditPlayPauseCountdownTimer.ButtonText = "Change"
        Me.btnEditPlayPauseCountdownTimer.CornerRadius = 7
        Me.btnEditPlayPauseCountdownTimer.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditPlayPauseCountdownTimer.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditPlayPauseCountdownTimer.DrawBGColor = False
        Me.btnEditPlayPauseCountdownTimer.DropDownContextMenuStrip = Nothing
        Me.btnEditPlayPauseCountdownTimer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditPlayPauseCountdownTimer.Highlight = True
        Me.btnEditPlayPauseCountdownTimer.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditPlayPauseCountdownTimer.Image = Nothing
        Me.btnEditPlayPauseCountdownTimer.Location = New System.Drawing.Point(316, 94)
        Me.btnEditPlayPauseCountdownTimer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditPlayPauseCountdownTimer.Name = "btnEditPlayPauseCountdownTimer"
        Me.btnEditPlayPauseCountdownTimer.Selected = False
        Me.btnEditPlayPauseCountdownTimer.ShowFocus = True
        Me.btnEditPlayPauseCountdownTimer.Size = New System.Drawing.Size(73, 22)
        Me.btnEditPlayPauseCountdownTimer.TabIndex = 8
        Me.btnEditPlayPauseCountdownTimer.Toggleable = False
        Me.btnEditPlayPauseCountdownTimer.UseDarkStyle = False
        Me.btnEditPlayPauseCountdownTimer.UseTPStyle = True
        '
        'btnEditShowHideShowbar
        '
        Me.btnEditShowHideShowbar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditShowHideShowbar.AntiAlias = False
        Me.btnEditShowHideShowbar.AsHyperlink = False
        Me.btnEditShowHideShowbar.AutoAdjustImageColor = True
        Me.btnEditShowHideShowbar.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditShowHideShowbar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditShowHideShowbar.ButtonAlpha = 255
        Me.btnEditShowHideShowbar.ButtonText = "Change"
        Me.btnEditShowHideShowbar.CornerRadius = 7
        Me.btnEditShowHideShowbar.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditShowHideShowbar.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditShowHideShowbar.DrawBGColor = False
        Me.btnEditShowHideShowbar.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideShowbar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditShowHideShowbar.Highlight = True
        Me.btnEditShowHideShowbar.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditShowHideShowbar.Image = Nothing
        Me.btnEditShowHideShowbar.Location = New System.Drawing.Point(316, 243)
        Me.btnEditShowHideShowbar.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditShowHideShowbar.Name = "btnEditShowHideShowbar"
        Me.btnEditShowHideShowbar.Selected = False
        Me.btnEditShowHideShowbar.ShowFocus = True
        Me.btnEditShowHideShowbar.Size = New System.Drawing.Size(73, 22)
        Me.btnEditShowHideShowbar.TabIndex = 23
        Me.btnEditShowHideShowbar.Toggleable = False
        Me.btnEditShowHideShowbar.UseDarkStyle = False
        Me.btnEditShowHideShowbar.UseTPStyle = True
        '
        'btnEditShowHidePresentationWindow
        '
        Me.btnEditShowHidePresentationWindow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditShowHidePresentationWindow.AntiAlias = False
        Me.btnEditShowHidePresentationWindow.AsHyperlink = False
        Me.btnEditShowHidePresentationWindow.AutoAdjustImageColor = True
        Me.btnEditShowHidePresentationWindow.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditShowHidePresentationWindow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditShowHidePresentationWindow.ButtonAlpha = 255
        Me.btnEditShowHidePresentationWindow.ButtonText = "Change"
        Me.btnEditShowHidePresentationWindow.CornerRadius = 7
        Me.btnEditShowHidePresentationWindow.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditShowHidePresentationWindow.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditShowHidePresentationWindow.DrawBGColor = False
        Me.btnEditShowHidePresentationWindow.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHidePresentationWindow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditShowHidePresentationWindow.Highlight = True
        Me.btnEditShowHidePresentationWindow.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditShowHidePresentationWindow.Image = Nothing
        Me.btnEditShowHidePresentationWindow.Location = New System.Drawing.Point(316, 213)
        Me.btnEditShowHidePresentationWindow.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditShowHidePresentationWindow.Name = "btnEditShowHidePresentationWindow"
        Me.btnEditShowHidePresentationWindow.Selected = False
        Me.btnEditShowHidePresentationWindow.ShowFocus = True
        Me.btnEditShowHidePresentationWindow.Size = New System.Drawing.Size(73, 22)
        Me.btnEditShowHidePresentationWindow.TabIndex = 20
        Me.btnEditShowHidePresentationWindow.Toggleable = False
        Me.btnEditShowHidePresentationWindow.UseDarkStyle = False
        Me.btnEditShowHidePresentationWindow.UseTPStyle = True
        '
        'btnShowHideChart
        '
        Me.btnShowHideChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowHideChart.AntiAlias = False
        Me.btnShowHideChart.AsHyperlink = False
        Me.btnShowHideChart.AutoAdjustImageColor = True
        Me.btnShowHideChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnShowHideChart.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnShowHideChart.ButtonAlpha = 255
        Me.btnShowHideChart.ButtonText = "Change"
        Me.btnShowHideChart.CornerRadius = 7
        Me.btnShowHideChart.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnShowHideChart.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnShowHideChart.DrawBGColor = False
        Me.btnShowHideChart.DropDownContextMenuStrip = Nothing
        Me.btnShowHideChart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowHideChart.Highlight = True
        Me.btnShowHideChart.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnShowHideChart.Image = Nothing
        Me.btnShowHideChart.Location = New System.Drawing.Point(316, 184)
        Me.btnShowHideChart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnShowHideChart.Name = "btnShowHideChart"
        Me.btnShowHideChart.Selected = False
        Me.btnShowHideChart.ShowFocus = True
        Me.btnShowHideChart.Size = New System.Drawing.Size(73, 22)
        Me.btnShowHideChart.TabIndex = 17
        Me.btnShowHideChart.Toggleable = False
        Me.btnShowHideChart.UseDarkStyle = False
        Me.btnShowHideChart.UseTPStyle = True
        '
        'btnEditShowHideConnectionInfo
        '
        Me.btnEditShowHideConnectionInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditShowHideConnectionInfo.AntiAlias = False
        Me.btnEditShowHideConnectionInfo.AsHyperlink = False
        Me.btnEditShowHideConnectionInfo.AutoAdjustImageColor = True
        Me.btnEditShowHideConnectionInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditShowHideConnectionInfo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditShowHideConnectionInfo.ButtonAlpha = 255
        Me.btnEditShowHideConnectionInfo.ButtonText = "Change"
        Me.btnEditShowHideConnectionInfo.CornerRadius = 7
        Me.btnEditShowHideConnectionInfo.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditShowHideConnectionInfo.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditShowHideConnectionInfo.DrawBGColor = False
        Me.btnEditShowHideConnectionInfo.DropDownContextMenuStrip = Nothing
        Me.btnEditShowHideConnectionInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditShowHideConnectionInfo.Highlight = True
        Me.btnEditShowHideConnectionInfo.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditShowHideConnectionInfo.Image = Nothing
        Me.btnEditShowHideConnectionInfo.Location = New System.Drawing.Point(316, 154)
        Me.btnEditShowHideConnectionInfo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditShowHideConnectionInfo.Name = "btnEditShowHideConnectionInfo"
        Me.btnEditShowHideConnectionInfo.Selected = False
        Me.btnEditShowHideConnectionInfo.ShowFocus = True
        Me.btnEditShowHideConnectionInfo.Size = New System.Drawing.Size(73, 22)
        Me.btnEditShowHideConnectionInfo.TabIndex = 14
        Me.btnEditShowHideConnectionInfo.Toggleable = False
        Me.btnEditShowHideConnectionInfo.UseDarkStyle = False
        Me.btnEditShowHideConnectionInfo.UseTPStyle = True
        '
        'btnEditToggleResponses
        '
        Me.btnEditToggleResponses.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditToggleResponses.AntiAlias = False
        Me.btnEditToggleResponses.AsHyperlink = False
        Me.btnEditToggleResponses.AutoAdjustImageColor = True
        Me.btnEditToggleResponses.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditToggleResponses.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditToggleResponses.ButtonAlpha = 255
        Me.btnEditToggleResponses.ButtonText = "Change"
        Me.btnEditToggleResponses.CornerRadius = 7
        Me.btnEditToggleResponses.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditToggleResponses.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditToggleResponses.DrawBGColor = False
        Me.btnEditToggleResponses.DropDownContextMenuStrip = Nothing
        Me.btnEditToggleResponses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditToggleResponses.Highlight = True
        Me.btnEditToggleResponses.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditToggleResponses.Image = Nothing
        Me.btnEditToggleResponses.Location = New System.Drawing.Point(316, 304)
        Me.btnEditToggleResponses.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditToggleResponses.Name = "btnEditToggleResponses"
        Me.btnEditToggleResponses.Selected = False
        Me.btnEditToggleResponses.ShowFocus = True
        Me.btnEditToggleResponses.Size = New System.Drawing.Size(73, 22)
        Me.btnEditToggleResponses.TabIndex = 29
        Me.btnEditToggleResponses.Toggleable = False
        Me.btnEditToggleResponses.UseDarkStyle = False
        Me.btnEditToggleResponses.UseTPStyle = True
        '
        'btnEditStartStopPolling
        '
        Me.btnEditStartStopPolling.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditStartStopPolling.AntiAlias = False
        Me.btnEditStartStopPolling.AsHyperlink = False
        Me.btnEditStartStopPolling.AutoAdjustImageColor = True
        Me.btnEditStartStopPolling.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnEditStartStopPolling.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnEditStartStopPolling.ButtonAlpha = 255
        Me.btnEditStartStopPolling.ButtonText = "Change"
        Me.btnEditStartStopPolling.CornerRadius = 7
        Me.btnEditStartStopPolling.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnEditStartStopPolling.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnEditStartStopPolling.DrawBGColor = False
        Me.btnEditStartStopPolling.DropDownContextMenuStrip = Nothing
        Me.btnEditStartStopPolling.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditStartStopPolling.Highlight = True
        Me.btnEditStartStopPolling.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnEditStartStopPolling.Image = Nothing
        Me.btnEditStartStopPolling.Location = New System.Drawing.Point(316, 273)
        Me.btnEditStartStopPolling.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditStartStopPolling.Name = "btnEditStartStopPolling"
        Me.btnEditStartStopPolling.Selected = False
        Me.btnEditStartStopPolling.ShowFocus = True
        Me.btnEditStartStopPolling.Size = New System.Drawing.Size(73, 22)
        Me.btnEditStartStopPolling.TabIndex = 26
        Me.btnEditStartStopPolling.Toggleable = False
        Me.btnEditStartStopPolling.UseDarkStyle = False
        Me.btnEditStartStopPolling.UseTPStyle = True
        '
        'gbxAdministration
        '
        Me.gbxAdministration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxAdministration.BackColor = System.Drawing.Color.Transparent
        Me.gbxAdministration.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxAdministration.BorderThickness = 1
        Me.gbxAdministration.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxAdministration.Controls.Add(Me.chkAutomaticallyCheckForUpdates)
        Me.gbxAdministration.Controls.Add(Me.chkAddInAlwaysLoaded)
        Me.gbxAdministration.Controls.Add(Me.chkAllowUserMessaging)
        Me.gbxAdministration.Controls.Add(Me.chkAutoSaveSessions)
        Me.gbxAdministration.Controls.Add(Me.cboBackupSessionPurge)
        Me.gbxAdministration.Controls.Add(Me.lblBackupSessionPurge)
        Me.gbxAdministration.Controls.Add(Me.chkBackupSessions)
        Me.gbxAdministration.Controls.Add(Me.lblDefaultSaveLocation)
        Me.gbxAdministration.Controls.Add(Me.txtDefaultSaveLocation)
        Me.gbxAdministration.Controls.Add(Me.btnDefaultSaveLocation)
        Me.gbxAdministration.Controls.Add(Me.lblLanguage)
        Me.gbxAdministration.Controls.Add(Me.cboLanguage)
        Me.gbxAdministration.Controls.Add(Me.chkResetSoftwareOptions)
        Me.gbxAdministration.Controls.Add(Me.lblDays)
        Me.gbxAdministration.Controls.Add(Me.cboSessionImportBehavior)
        Me.gbxAdministration.Controls.Add(Me.lblSessionImportBehavior)
        Me.gbxAdministration.CornerRadius = 12
        Me.gbxAdministration.DrawGradientBox = False
        Me.gbxAdministration.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxAdministration.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxAdministration.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxAdministration.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxAdministration.Location = New System.Drawing.Point(12, 8)
        Me.gbxAdministration.Name = "gbxAdministration"
        Me.gbxAdministration.Size = New System.Drawing.Size(402, 358)
        Me.gbxAdministration.TabIndex = 0
        Me.gbxAdministration.TabStop = False
        Me.gbxAdministration.Text = "Administration"
        Me.gbxAdministration.TextBackColor = System.Drawing.Color.White
        Me.gbxAdministration.TitleInBorder = False
        '
        'chkAutomaticallyCheckForUpdates
        '
        Me.chkAutomaticallyCheckForUpdates.AutoSize = True
        Me.chkAutomaticallyCheckForUpdates.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutomaticallyCheckForUpdates.Location = New System.Drawing.Point(16, 84)
        Me.chkAutomaticallyCheckForUpdates.Name = "chkAutomaticallyCheckForUpdates"
        Me.chkAutomaticallyCheckForUpdates.Size = New System.Drawing.Size(182, 17)
        Me.chkAutomaticallyCheckForUpdates.TabIndex = 2
        Me.chkAutomaticallyCheckForUpdates.Text = "Automatically Check for Updates"
        Me.ToolTip1.SetToolTip(Me.chkAutomaticallyCheckForUpdates, "When checked, DraleZa will notify the user that an updated version is availa" & _
                "ble for download.")
        Me.chkAutomaticallyCheckForUpdates.UseVisualStyleBackColor = True
        '
        'gbxShortcutKeys
        '
        Me.gbxShortcutKeys.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxShortcutKeys.BackColor = System.Drawing.Color.Transparent
        Me.gbxShortcutKeys.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxShortcutKeys.BorderThickness = 1
        Me.gbxShortcutKeys.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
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
        Me.gbxShortcutKeys.DrawGradientBox = False
        Me.gbxShortcutKeys.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxShortcutKeys.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxShortcutKeys.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxShortcutKeys.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxShortcutKeys.Location = New System.Drawing.Point(12, 386)
        Me.gbxShortcutKeys.Name = "gbxShortcutKeys"
        Me.gbxShortcutKeys.Size = New System.Drawing.Size(402, 343)
        Me.gbxShortcutKeys.TabIndex = 1
        Me.gbxShortcutKeys.TabStop = False
        Me.gbxShortcutKeys.Text = "Shortcut Keys"
        Me.gbxShortcutKeys.TextBackColor = System.Drawing.Color.White
        Me.gbxShortcutKeys.TitleInBorder = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'TTSoftwareSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.gbxShortcutKeys)
        Me.Controls.Add(Me.gbxAdministration)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TTSoftwareSettings"
        Me.Size = New System.Drawing.Size(426, 761)
        Me.gbxAdministration.ResumeLayout(False)
        Me.gbxAdministration.PerformLayout()
        Me.gbxShortcutKeys.ResumeLayout(False)
        Me.gbxShortcutKeys.PerformLayout()
        Me.ResumeLayout(False)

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
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents chkResetSoftwareOptions As System.Windows.Forms.CheckBox
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents lblSessionImportBehavior As System.Windows.Forms.Label
    Friend WithEvents cboSessionImportBehavior As System.Windows.Forms.ComboBox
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

End Class
End Namespace
