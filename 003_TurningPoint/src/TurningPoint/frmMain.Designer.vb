Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlTop = New TTUI.TTGradientPanel()
        Me.pbExamViewLogoSMBlack = New System.Windows.Forms.PictureBox()
        Me.pbExamViewLogoSMWhite = New System.Windows.Forms.PictureBox()
        Me.taskStatusDisplay = New TurningPoint.TaskStatus()
        Me.pnlOfflineReceiver = New TTUI.SelectablePanel()
        Me.lblOfflineReceiver = New System.Windows.Forms.Label()
        Me.picOfflineReceiver = New System.Windows.Forms.PictureBox()
        Me.pnlOffline = New TTUI.SelectablePanel()
        Me.lblOffline = New System.Windows.Forms.Label()
        Me.picOffline = New System.Windows.Forms.PictureBox()
        Me.pnlUserInfo = New TTUI.SelectablePanel()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.pbTTIcon = New System.Windows.Forms.PictureBox()
        Me.pnlSeats = New TTUI.SelectablePanel()
        Me.lblSeats = New System.Windows.Forms.Label()
        Me.lblSeatCount = New System.Windows.Forms.Label()
        Me.btnFeedback = New TTUI.TTButton()
        Me.pnlManagerTab = New TTUI.SelectablePanel()
        Me.lblUpdateCount = New System.Windows.Forms.Label()
        Me.lblManager = New System.Windows.Forms.Label()
        Me.pnlSeperator2 = New System.Windows.Forms.Panel()
        Me.pnlContentTab = New TTUI.SelectablePanel()
        Me.lblContent = New System.Windows.Forms.Label()
        Me.pnlSeperator = New System.Windows.Forms.Panel()
        Me.pnlPollingTab = New TTUI.SelectablePanel()
        Me.lblPolling = New System.Windows.Forms.Label()
        Me.TtGradientPanel1 = New TTUI.TTDoubleBufferedPanel()
        Me.pnlBottom = New TTUI.TTDoubleBufferedPanel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.picAbout = New System.Windows.Forms.PictureBox()
        Me.btnSettings = New TTUI.TTButton()
        Me.btnHelp = New TTUI.TTButton()
        Me.tcMain = New TTUI.TTDoubleBufferedTabControl()
        Me.tpPollingManager = New TTUI.TTDoubleBufferedTabPage()
        Me.tpContentManager = New TTUI.TTDoubleBufferedTabPage()
        Me.tpDataManager = New TTUI.TTDoubleBufferedTabPage()
        Me.tmrTransition = New System.Windows.Forms.Timer(Me.components)
        Me.cmnuHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UserGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextHelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineTutorialsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrExpirationCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tipMainToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.pbExamViewLogoSMBlack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExamViewLogoSMWhite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOfflineReceiver.SuspendLayout()
        CType(Me.picOfflineReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOffline.SuspendLayout()
        CType(Me.picOffline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUserInfo.SuspendLayout()
        CType(Me.pbTTIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSeats.SuspendLayout()
        Me.pnlManagerTab.SuspendLayout()
        Me.pnlContentTab.SuspendLayout()
        Me.pnlPollingTab.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.picAbout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.cmnuHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.pnlTop)
        Me.pnlMain.Controls.Add(Me.pnlBottom)
        Me.pnlMain.Controls.Add(Me.tcMain)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        '
        'pnlTop
        '
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.pnlTop.Blend = False
        Me.pnlTop.BlendFactors = New Single() {0.0!, 0.3!, 0.7!, 1.0!}
        Me.pnlTop.BlendPositions = New Single() {0.0!, 0.5!, 0.5!, 1.0!}
        Me.pnlTop.Border = False
        Me.pnlTop.BorderColor = System.Drawing.Color.Black
        Me.pnlTop.BorderEdges = New Boolean() {True, True, True, True}
        Me.pnlTop.BorderThickness = 1
        Me.pnlTop.Color1 = System.Drawing.Color.Empty
        Me.pnlTop.Color2 = System.Drawing.Color.Empty
        Me.pnlTop.Controls.Add(Me.pbExamViewLogoSMBlack)
        Me.pnlTop.Controls.Add(Me.pbExamViewLogoSMWhite)
        Me.pnlTop.Controls.Add(Me.taskStatusDisplay)
        Me.pnlTop.Controls.Add(Me.pnlOfflineReceiver)
        Me.pnlTop.Controls.Add(Me.pnlOffline)
        Me.pnlTop.Controls.Add(Me.pnlUserInfo)
        Me.pnlTop.Controls.Add(Me.pnlSeats)
        Me.pnlTop.Controls.Add(Me.btnFeedback)
        Me.pnlTop.Controls.Add(Me.pnlManagerTab)
        Me.pnlTop.Controls.Add(Me.pnlSeperator2)
        Me.pnlTop.Controls.Add(Me.pnlContentTab)
        Me.pnlTop.Controls.Add(Me.pnlSeperator)
        Me.pnlTop.Controls.Add(Me.pnlPollingTab)
        Me.pnlTop.Controls.Add(Me.TtGradientPanel1)
        Me.pnlTop.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Radius = 0
        Me.pnlTop.TabStop = True
        Me.pnlTop.UseGradient = True
        '
        'pbExamViewLogoSMBlack
        '
        Me.pbExamViewLogoSMBlack.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pbExamViewLogoSMBlack.Image = My.Resources.Resources.ExamViewSMLogoBlack
        resources.ApplyResources(Me.pbExamViewLogoSMBlack, "pbExamViewLogoSMBlack")
        Me.pbExamViewLogoSMBlack.InitialImage = My.Resources.Resources.ExamViewSMLogoBlack
        Me.pbExamViewLogoSMBlack.Name = "pbExamViewLogoSMBlack"
        Me.pbExamViewLogoSMBlack.TabStop = False
        '
        'pbExamViewLogoSMWhite
        '
        Me.pbExamViewLogoSMWhite.Image = My.Resources.Resources.ExamViewSMLogoWhite
        resources.ApplyResources(Me.pbExamViewLogoSMWhite, "pbExamViewLogoSMWhite")
        Me.pbExamViewLogoSMWhite.InitialImage = My.Resources.Resources.ExamViewSMLogoWhite
        Me.pbExamViewLogoSMWhite.Name = "pbExamViewLogoSMWhite"
        Me.pbExamViewLogoSMWhite.TabStop = False
        '
        'taskStatusDisplay
        '
        Me.taskStatusDisplay.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.taskStatusDisplay, "taskStatusDisplay")
        Me.taskStatusDisplay.Name = "taskStatusDisplay"
        '
        'pnlOfflineReceiver
        '
        resources.ApplyResources(Me.pnlOfflineReceiver, "pnlOfflineReceiver")
        Me.pnlOfflineReceiver.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.pnlOfflineReceiver.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.pnlOfflineReceiver.Controls.Add(Me.lblOfflineReceiver)
        Me.pnlOfflineReceiver.Controls.Add(Me.picOfflineReceiver)
        Me.pnlOfflineReceiver.Name = "pnlOfflineReceiver"
        '
        'lblOfflineReceiver
        '
        Me.lblOfflineReceiver.AutoEllipsis = True
        resources.ApplyResources(Me.lblOfflineReceiver, "lblOfflineReceiver")
        Me.lblOfflineReceiver.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lblOfflineReceiver.Name = "lblOfflineReceiver"
        '
        'picOfflineReceiver
        '
        Me.picOfflineReceiver.Image = My.Resources.Resources.offline_icon_16
        resources.ApplyResources(Me.picOfflineReceiver, "picOfflineReceiver")
        Me.picOfflineReceiver.Name = "picOfflineReceiver"
        Me.picOfflineReceiver.TabStop = False
        '
        'pnlOffline
        '
        resources.ApplyResources(Me.pnlOffline, "pnlOffline")
        Me.pnlOffline.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.pnlOffline.Controls.Add(Me.lblOffline)
        Me.pnlOffline.Controls.Add(Me.picOffline)
        Me.pnlOffline.Name = "pnlOffline"
        '
        'lblOffline
        '
        Me.lblOffline.AutoEllipsis = True
        resources.ApplyResources(Me.lblOffline, "lblOffline")
        Me.lblOffline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lblOffline.Name = "lblOffline"
        '
        'picOffline
        '
        Me.picOffline.Image = My.Resources.Resources.offline_icon_16
        resources.ApplyResources(Me.picOffline, "picOffline")
        Me.picOffline.Name = "picOffline"
        Me.picOffline.TabStop = False
        '
        'pnlUserInfo
        '
        resources.ApplyResources(Me.pnlUserInfo, "pnlUserInfo")
        Me.pnlUserInfo.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.pnlUserInfo.Controls.Add(Me.lblUser)
        Me.pnlUserInfo.Controls.Add(Me.pbTTIcon)
        Me.pnlUserInfo.Name = "pnlUserInfo"
        '
        'lblUser
        '
        Me.lblUser.AutoEllipsis = True
        resources.ApplyResources(Me.lblUser, "lblUser")
        Me.lblUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lblUser.Name = "lblUser"
        '
        'pbTTIcon
        '
        Me.pbTTIcon.Image = My.Resources.Resources.TTech_Icon_16x16
        resources.ApplyResources(Me.pbTTIcon, "pbTTIcon")
        Me.pbTTIcon.Name = "pbTTIcon"
        Me.pbTTIcon.TabStop = False
        '
        'pnlSeats
        '
        resources.ApplyResources(Me.pnlSeats, "pnlSeats")
        Me.pnlSeats.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.pnlSeats.Controls.Add(Me.lblSeats)
        Me.pnlSeats.Controls.Add(Me.lblSeatCount)
        Me.pnlSeats.Name = "pnlSeats"
        '
        'lblSeats
        '
        resources.ApplyResources(Me.lblSeats, "lblSeats")
        Me.lblSeats.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lblSeats.Name = "lblSeats"
        '
        'lblSeatCount
        '
        resources.ApplyResources(Me.lblSeatCount, "lblSeatCount")
        Me.lblSeatCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lblSeatCount.Name = "lblSeatCount"
        '
        'btnFeedback
        '
        Me.btnFeedback.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFeedback.AntiAlias = False
        Me.btnFeedback.AsHyperlink = False
        Me.btnFeedback.AutoAdjustImageColor = True
        Me.btnFeedback.BackColor = System.Drawing.Color.Transparent
        Me.btnFeedback.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFeedback.ButtonAlpha = 0
        resources.ApplyResources(Me.btnFeedback, "btnFeedback")
        Me.btnFeedback.CornerRadius = 7
        Me.btnFeedback.DefaultImageColor = TTUI.Common.DefaultImageColor.GraySoft
        Me.btnFeedback.DrawBGColor = False
        Me.btnFeedback.DropDownContextMenuStrip = Nothing
        Me.btnFeedback.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnFeedback.Highlight = False
        Me.btnFeedback.HighlightColor = System.Drawing.Color.Transparent
        Me.btnFeedback.Image = My.Resources.Resources.feedback
        Me.btnFeedback.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFeedback.Name = "btnFeedback"
        Me.btnFeedback.Selected = False
        Me.btnFeedback.ShowBorder = False
        Me.btnFeedback.ShowFocus = False
        Me.btnFeedback.Toggleable = False
        Me.btnFeedback.UseDarkStyle = False
        Me.btnFeedback.UseTPStyle = False
        '
        'pnlManagerTab
        '
        resources.ApplyResources(Me.pnlManagerTab, "pnlManagerTab")
        Me.pnlManagerTab.AccessibleRole = System.Windows.Forms.AccessibleRole.PageTab
        Me.pnlManagerTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.pnlManagerTab.Controls.Add(Me.lblUpdateCount)
        Me.pnlManagerTab.Controls.Add(Me.lblManager)
        Me.pnlManagerTab.Name = "pnlManagerTab"
        '
        'lblUpdateCount
        '
        resources.ApplyResources(Me.lblUpdateCount, "lblUpdateCount")
        Me.lblUpdateCount.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdateCount.ForeColor = System.Drawing.Color.White
        Me.lblUpdateCount.Name = "lblUpdateCount"
        '
        'lblManager
        '
        resources.ApplyResources(Me.lblManager, "lblManager")
        Me.lblManager.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lblManager.Name = "lblManager"
        '
        'pnlSeperator2
        '
        Me.pnlSeperator2.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.pnlSeperator2, "pnlSeperator2")
        Me.pnlSeperator2.Name = "pnlSeperator2"
        '
        'pnlContentTab
        '
        resources.ApplyResources(Me.pnlContentTab, "pnlContentTab")
        Me.pnlContentTab.AccessibleRole = System.Windows.Forms.AccessibleRole.PageTab
        Me.pnlContentTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.pnlContentTab.Controls.Add(Me.lblContent)
        Me.pnlContentTab.Name = "pnlContentTab"
        '
        'lblContent
        '
        resources.ApplyResources(Me.lblContent, "lblContent")
        Me.lblContent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.lblContent.Name = "lblContent"
        '
        'pnlSeperator
        '
        Me.pnlSeperator.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.pnlSeperator, "pnlSeperator")
        Me.pnlSeperator.Name = "pnlSeperator"
        '
        'pnlPollingTab
        '
        resources.ApplyResources(Me.pnlPollingTab, "pnlPollingTab")
        Me.pnlPollingTab.AccessibleRole = System.Windows.Forms.AccessibleRole.PageTab
        Me.pnlPollingTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlPollingTab.Controls.Add(Me.lblPolling)
        Me.pnlPollingTab.Name = "pnlPollingTab"
        '
        'lblPolling
        '
        resources.ApplyResources(Me.lblPolling, "lblPolling")
        Me.lblPolling.ForeColor = System.Drawing.Color.FromArgb(CType(CType(89, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.lblPolling.Name = "lblPolling"
        '
        'TtGradientPanel1
        '
        Me.TtGradientPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.TtGradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TtGradientPanel1, "TtGradientPanel1")
        Me.TtGradientPanel1.Name = "TtGradientPanel1"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(38, Byte), Integer))
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.lblVersion)
        Me.pnlBottom.Controls.Add(Me.picAbout)
        Me.pnlBottom.Controls.Add(Me.btnSettings)
        Me.pnlBottom.Controls.Add(Me.btnHelp)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.TabStop = True
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.lblVersion.Name = "lblVersion"
        '
        'picAbout
        '
        resources.ApplyResources(Me.picAbout, "picAbout")
        Me.picAbout.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAbout.Image = My.Resources.Resources.AlvaTra_2014_Light
        Me.picAbout.Name = "picAbout"
        Me.picAbout.TabStop = False
        '
        'btnSettings
        '
        resources.ApplyResources(Me.btnSettings, "btnSettings")
        Me.btnSettings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSettings.AntiAlias = False
        Me.btnSettings.AsHyperlink = False
        Me.btnSettings.AutoAdjustImageColor = True
        Me.btnSettings.BackColor = System.Drawing.Color.Transparent
        Me.btnSettings.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSettings.ButtonAlpha = 0
        Me.btnSettings.CornerRadius = 7
        Me.btnSettings.DefaultImageColor = TTUI.Common.DefaultImageColor.GraySoft
        Me.btnSettings.DrawBGColor = False
        Me.btnSettings.DropDownContextMenuStrip = Nothing
        Me.btnSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.btnSettings.Highlight = False
        Me.btnSettings.HighlightColor = System.Drawing.Color.Transparent
        Me.btnSettings.Image = My.Resources.Resources.SettingsIcon
        Me.btnSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Selected = False
        Me.btnSettings.ShowBorder = False
        Me.btnSettings.ShowFocus = False
        Me.btnSettings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSettings.Toggleable = False
        Me.btnSettings.UseDarkStyle = False
        Me.btnSettings.UseTPStyle = False
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp.AntiAlias = False
        Me.btnHelp.AsHyperlink = False
        Me.btnHelp.AutoAdjustImageColor = True
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnHelp.ButtonAlpha = 0
        Me.btnHelp.CornerRadius = 7
        Me.btnHelp.DefaultImageColor = TTUI.Common.DefaultImageColor.GraySoft
        Me.btnHelp.DrawBGColor = False
        Me.btnHelp.DropDownContextMenuStrip = Nothing
        Me.btnHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.btnHelp.Highlight = False
        Me.btnHelp.HighlightColor = System.Drawing.Color.Transparent
        Me.btnHelp.Image = My.Resources.Resources.helpbutton
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Selected = False
        Me.btnHelp.ShowBorder = False
        Me.btnHelp.ShowFocus = False
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Toggleable = False
        Me.btnHelp.UseDarkStyle = False
        Me.btnHelp.UseTPStyle = False
        '
        'tcMain
        '
        resources.ApplyResources(Me.tcMain, "tcMain")
        Me.tcMain.Controls.Add(Me.tpPollingManager)
        Me.tcMain.Controls.Add(Me.tpContentManager)
        Me.tcMain.Controls.Add(Me.tpDataManager)
        Me.tcMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tpPollingManager
        '
        resources.ApplyResources(Me.tpPollingManager, "tpPollingManager")
        Me.tpPollingManager.Name = "tpPollingManager"
        Me.tpPollingManager.UseVisualStyleBackColor = True
        '
        'tpContentManager
        '
        resources.ApplyResources(Me.tpContentManager, "tpContentManager")
        Me.tpContentManager.Name = "tpContentManager"
        Me.tpContentManager.UseVisualStyleBackColor = True
        '
        'tpDataManager
        '
        resources.ApplyResources(Me.tpDataManager, "tpDataManager")
        Me.tpDataManager.Name = "tpDataManager"
        Me.tpDataManager.UseVisualStyleBackColor = True
        '
        'tmrTransition
        '
        Me.tmrTransition.Interval = 20
        '
        'cmnuHelp
        '
        Me.cmnuHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserGuideToolStripMenuItem, Me.ContextHelpMenuItem, Me.OnlineTutorialsToolStripMenuItem})
        Me.cmnuHelp.Name = "cmnuHelp"
        resources.ApplyResources(Me.cmnuHelp, "cmnuHelp")
        '
        'UserGuideToolStripMenuItem
        '
        Me.UserGuideToolStripMenuItem.Name = "UserGuideToolStripMenuItem"
        resources.ApplyResources(Me.UserGuideToolStripMenuItem, "UserGuideToolStripMenuItem")
        '
        'ContextHelpMenuItem
        '
        Me.ContextHelpMenuItem.Name = "ContextHelpMenuItem"
        resources.ApplyResources(Me.ContextHelpMenuItem, "ContextHelpMenuItem")
        '
        'OnlineTutorialsToolStripMenuItem
        '
        Me.OnlineTutorialsToolStripMenuItem.Name = "OnlineTutorialsToolStripMenuItem"
        resources.ApplyResources(Me.OnlineTutorialsToolStripMenuItem, "OnlineTutorialsToolStripMenuItem")
        '
        'tmrExpirationCheck
        '
        Me.tmrExpirationCheck.Enabled = True
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlMain)
        Me.DoubleBuffered = True
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        CType(Me.pbExamViewLogoSMBlack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExamViewLogoSMWhite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOfflineReceiver.ResumeLayout(False)
        CType(Me.picOfflineReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOffline.ResumeLayout(False)
        CType(Me.picOffline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUserInfo.ResumeLayout(False)
        CType(Me.pbTTIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSeats.ResumeLayout(False)
        Me.pnlManagerTab.ResumeLayout(False)
        Me.pnlManagerTab.PerformLayout()
        Me.pnlContentTab.ResumeLayout(False)
        Me.pnlPollingTab.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.picAbout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.cmnuHelp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcMain As TTUI.TTDoubleBufferedTabControl
    Friend WithEvents tpPollingManager As TTUI.TTDoubleBufferedTabPage
    Friend WithEvents tpDataManager As TTUI.TTDoubleBufferedTabPage
    Friend WithEvents pnlMain As Panel
    Friend WithEvents pnlBottom As TTUI.TTDoubleBufferedPanel
    Friend WithEvents tpContentManager As TTUI.TTDoubleBufferedTabPage
    Friend WithEvents tmrTransition As Timer
    Friend WithEvents btnHelp As TTUI.TTButton
    Friend WithEvents btnSettings As TTUI.TTButton
    Friend WithEvents pnlTop As TTUI.TTGradientPanel
    Friend WithEvents TtGradientPanel1 As TTUI.TTDoubleBufferedPanel
    Friend WithEvents pnlPollingTab As TTUI.SelectablePanel
    Friend WithEvents pnlContentTab As TTUI.SelectablePanel
    Friend WithEvents pnlManagerTab As TTUI.SelectablePanel
    Friend WithEvents lblManager As Label
    Friend WithEvents lblContent As Label
    Friend WithEvents lblPolling As Label
    Friend WithEvents btnFeedback As TTUI.TTButton
    Friend WithEvents pnlSeperator2 As Panel
    Friend WithEvents pnlSeperator As Panel
    Friend WithEvents pbTTIcon As PictureBox
    Friend WithEvents lblUser As Label
    Friend WithEvents cmnuHelp As ContextMenuStrip
    Friend WithEvents UserGuideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OnlineTutorialsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tmrExpirationCheck As Timer
    Friend WithEvents pnlUserInfo As TTUI.SelectablePanel
    Friend WithEvents pnlSeats As TTUI.SelectablePanel
    Friend WithEvents lblSeatCount As Label
    Friend WithEvents lblSeats As Label
    Friend WithEvents tipMainToolTip As ToolTip
    Friend WithEvents ContextHelpMenuItem As ToolStripMenuItem
    Friend WithEvents taskStatusDisplay As TaskStatus
    Friend WithEvents picAbout As PictureBox
    Friend WithEvents pnlOffline As TTUI.SelectablePanel
    Friend WithEvents lblOffline As Label
    Friend WithEvents picOffline As PictureBox
    Friend WithEvents lblUpdateCount As Label
    Friend WithEvents pnlOfflineReceiver As TTUI.SelectablePanel
    Friend WithEvents lblOfflineReceiver As Label
    Friend WithEvents picOfflineReceiver As PictureBox
    Friend WithEvents lblVersion As Label
    Friend WithEvents pbExamViewLogoSMWhite As PictureBox
    Friend WithEvents pbExamViewLogoSMBlack As PictureBox
End Class
End Namespace
