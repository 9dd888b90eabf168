Namespace ValraRo
Partial Class TTTPSettings
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTTPSettings))
        Me.chkInsertResponseGrid = New System.Windows.Forms.CheckBox()
        Me.gbxPresentation = New TTUI.TTGroupBox()
        Me.chkCollapseShowbar = New System.Windows.Forms.CheckBox()
        Me.chkDisplayShowbar = New System.Windows.Forms.CheckBox()
        Me.chkUseSecondaryMonitor = New System.Windows.Forms.CheckBox()
        Me.chkIncludePowerPointPresentation = New System.Windows.Forms.CheckBox()
        Me.gbxCompetitions = New TTUI.TTGroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnApplyAll_AnimatedImage = New TTUI.TTButton()
        Me.lblAnimatedImage = New System.Windows.Forms.Label()
        Me.txtAnimatedImage = New System.Windows.Forms.TextBox()
        Me.btnAnimatedImage = New TTUI.TTButton()
        Me.txtThreshold = New TTUI.TTNumericBox()
        Me.chkRacingWinnerBoard = New System.Windows.Forms.CheckBox()
        Me.lblOverallRaceSettings = New System.Windows.Forms.Label()
        Me.btnApplyAll_TeamScoreCalc = New TTUI.TTButton()
        Me.btnApplyAll_TeamInclude = New TTUI.TTButton()
        Me.btnApplyAll_TeamCount = New TTUI.TTButton()
        Me.btnApplyAll_PartScoreCalc = New TTUI.TTButton()
        Me.btnApplyAll_PartScorePartCount = New TTUI.TTButton()
        Me.btnApplyAll_PartScorePartInfo = New TTUI.TTButton()
        Me.btnApplyAll_FastestPartCount = New TTUI.TTButton()
        Me.btnApplyAll_FastestPartInfo = New TTUI.TTButton()
        Me.btnApplyAll_CorrectOnly = New TTUI.TTButton()
        Me.chkDisplayCorrectRespondersOnly = New System.Windows.Forms.CheckBox()
        Me.lblParticipantInfo = New System.Windows.Forms.Label()
        Me.cboParticipantInfo = New System.Windows.Forms.ComboBox()
        Me.lblParticipantCount = New System.Windows.Forms.Label()
        Me.cboParticipantCount = New System.Windows.Forms.ComboBox()
        Me.lblFastestResponders = New System.Windows.Forms.Label()
        Me.cboScoreCalculation_TeamScores = New System.Windows.Forms.ComboBox()
        Me.lblParticipantScores = New System.Windows.Forms.Label()
        Me.lblScoreCalculation_TeamScores = New System.Windows.Forms.Label()
        Me.lblParticipantInfo_ParticipantScores = New System.Windows.Forms.Label()
        Me.cboTeamDisplayCount = New System.Windows.Forms.ComboBox()
        Me.cboParticipantInfo_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.lblTeamDisplayCount = New System.Windows.Forms.Label()
        Me.lblParticipantCount_ParticipantScores = New System.Windows.Forms.Label()
        Me.chkIncludeNegativePointTeams = New System.Windows.Forms.CheckBox()
        Me.cboParticipantCount_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.lblTeamScores = New System.Windows.Forms.Label()
        Me.lblScoreCalculation_ParticipantScores = New System.Windows.Forms.Label()
        Me.cboScoreCalculation_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.gbxQuestions = New TTUI.TTGroupBox()
        Me.btnApplyAll_IncorrectPoints = New TTUI.TTButton()
        Me.btnApplyAll_Prompts = New TTUI.TTButton()
        Me.btnApplyAll_CorrectPoints = New TTUI.TTButton()
        Me.btnApplyAll_CountdownSound = New TTUI.TTButton()
        Me.btnApplyAll_CountdownSeconds = New TTUI.TTButton()
        Me.btnApplyAll_AutoOpen = New TTUI.TTButton()
        Me.btnApplyAll_AutoAdvance = New TTUI.TTButton()
        Me.btnApplyAll_BulletFormat = New TTUI.TTButton()
        Me.btnApplyAll_FirstResponse = New TTUI.TTButton()
        Me.chkAcceptFirstResponseOnly = New System.Windows.Forms.CheckBox()
        Me.cboCountdownTimer = New System.Windows.Forms.ComboBox()
        Me.lblBulletFormat = New System.Windows.Forms.Label()
        Me.lblCountdownTimer = New System.Windows.Forms.Label()
        Me.cboBulletFormat = New System.Windows.Forms.ComboBox()
        Me.cboRotationInterval = New System.Windows.Forms.ComboBox()
        Me.chkAutoAdvanceAfterObjects = New System.Windows.Forms.CheckBox()
        Me.lblSeconds = New System.Windows.Forms.Label()
        Me.chkAutomaticallyOpenPolling = New System.Windows.Forms.CheckBox()
        Me.txtPromptText = New System.Windows.Forms.TextBox()
        Me.lblCountdownSeconds = New System.Windows.Forms.Label()
        Me.lblPromptText = New System.Windows.Forms.Label()
        Me.txtCountdownTime = New TTUI.TTNumericBox()
        Me.cboPrompt = New System.Windows.Forms.ComboBox()
        Me.lblCountdownSound = New System.Windows.Forms.Label()
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.txtCountdownSound = New System.Windows.Forms.TextBox()
        Me.lblPointValues = New System.Windows.Forms.Label()
        Me.btnCountdownSound = New TTUI.TTButton()
        Me.txtIncorrectPointValue = New TTUI.TTNumericBox()
        Me.chkResponseGrid = New System.Windows.Forms.CheckBox()
        Me.txtCorrectPointValue = New TTUI.TTNumericBox()
        Me.lblResponseGridType = New System.Windows.Forms.Label()
        Me.lblIncorrectPointValues = New System.Windows.Forms.Label()
        Me.cboResponseGridType = New System.Windows.Forms.ComboBox()
        Me.lblCorrectPointValue = New System.Windows.Forms.Label()
        Me.lblResponseGridText = New System.Windows.Forms.Label()
        Me.chkAllOrNothingScoring = New System.Windows.Forms.CheckBox()
        Me.cboResponseGridText = New System.Windows.Forms.ComboBox()
        Me.chkAllowDuplicates = New System.Windows.Forms.CheckBox()
        Me.lblRotationInterval = New System.Windows.Forms.Label()
        Me.cboNumResponses = New System.Windows.Forms.ComboBox()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.lblNumResponses = New System.Windows.Forms.Label()
        Me.cboFontSize = New System.Windows.Forms.ComboBox()
        Me.chkMultipleResponses = New System.Windows.Forms.CheckBox()
        Me.lblStartingCellColor = New System.Windows.Forms.Label()
        Me.cpThirdResponse = New TTUI.TTColorPicker()
        Me.lblFirstResponseColor = New System.Windows.Forms.Label()
        Me.cpSecondResponse = New TTUI.TTColorPicker()
        Me.lblSecondResponseColor = New System.Windows.Forms.Label()
        Me.cpFirstResponse = New TTUI.TTColorPicker()
        Me.lblThirdResponseColor = New System.Windows.Forms.Label()
        Me.cpStartingCell = New TTUI.TTColorPicker()
        Me.gbxCharts = New TTUI.TTGroupBox()
        Me.btnApplyAll_ShowResults = New TTUI.TTButton()
        Me.btnApplyAll_ChartValues = New TTUI.TTButton()
        Me.btnApplyAll_ChartLabels = New TTUI.TTButton()
        Me.btnApplyAll_ChartColors = New TTUI.TTButton()
        Me.lblChartColors = New System.Windows.Forms.Label()
        Me.cboResultsDisplay = New System.Windows.Forms.ComboBox()
        Me.cboChartColors = New System.Windows.Forms.ComboBox()
        Me.lblResultsDisplay = New System.Windows.Forms.Label()
        Me.lblDefinedChartColors = New System.Windows.Forms.Label()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.lblChartColor1 = New System.Windows.Forms.Label()
        Me.cboResponseDivisor = New System.Windows.Forms.ComboBox()
        Me.lblChartColor2 = New System.Windows.Forms.Label()
        Me.lblResponseDivisor = New System.Windows.Forms.Label()
        Me.lblChartColor3 = New System.Windows.Forms.Label()
        Me.cboDefaultChartType = New System.Windows.Forms.ComboBox()
        Me.lblChartColor4 = New System.Windows.Forms.Label()
        Me.lblDefaultChartType = New System.Windows.Forms.Label()
        Me.lblChartColor5 = New System.Windows.Forms.Label()
        Me.cboChartValue = New System.Windows.Forms.ComboBox()
        Me.cpChartColor1 = New TTUI.TTColorPicker()
        Me.lblChartValue = New System.Windows.Forms.Label()
        Me.cpChartColor2 = New TTUI.TTColorPicker()
        Me.cboChartLabels = New System.Windows.Forms.ComboBox()
        Me.cpChartColor3 = New TTUI.TTColorPicker()
        Me.lblChartLabels = New System.Windows.Forms.Label()
        Me.cpChartColor5 = New TTUI.TTColorPicker()
        Me.cpDefinedLabelColor = New TTUI.TTColorPicker()
        Me.cpChartColor4 = New TTUI.TTColorPicker()
        Me.lblDefinedLabelColors = New System.Windows.Forms.Label()
        Me.lblChartColor6 = New System.Windows.Forms.Label()
        Me.cpChartColor9 = New TTUI.TTColorPicker()
        Me.lblChartColor7 = New System.Windows.Forms.Label()
        Me.cpChartColor10 = New TTUI.TTColorPicker()
        Me.lblChartColor8 = New System.Windows.Forms.Label()
        Me.cpChartColor8 = New TTUI.TTColorPicker()
        Me.lblChartColor9 = New System.Windows.Forms.Label()
        Me.cpChartColor7 = New TTUI.TTColorPicker()
        Me.lblChartColor10 = New System.Windows.Forms.Label()
        Me.cpChartColor6 = New TTUI.TTColorPicker()
        Me.TtNumericBox1 = New TTUI.TTNumericBox()
        Me.txtIncorrectPointVallue = New TTUI.TTNumericBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxPresentation.SuspendLayout()
        Me.gbxCompetitions.SuspendLayout()
        Me.gbxQuestions.SuspendLayout()
        Me.gbxCharts.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkInsertResponseGrid
        '
        Me.chkInsertResponseGrid.AutoSize = True
        Me.chkInsertResponseGrid.Location = New System.Drawing.Point(36, 740)
        Me.chkInsertResponseGrid.Name = "chkInsertResponseGrid"
        Me.chkInsertResponseGrid.Size = New System.Drawing.Size(139, 18)
        Me.chkInsertResponseGrid.TabIndex = 86
        Me.chkInsertResponseGrid.Text = "Response Grid"
        Me.chkInsertResponseGrid.UseVisualStyleBackColor = True
        '
        'gbxPresentation
        '
        Me.gbxPresentation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPresentation.BackColor = System.Drawing.Color.Transparent
        Me.gbxPresentation.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresentation.BorderThickness = 1
        Me.gbxPresentation.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxPresentation.Controls.Add(Me.chkCollapseShowbar)
        Me.gbxPresentation.Controls.Add(Me.chkDisplayShowbar)
        Me.gbxPresentation.Controls.Add(Me.chkUseSecondaryMonitor)
        Me.gbxPresentation.Controls.Add(Me.chkIncludePowerPointPresentation)
        Me.gbxPresentation.CornerRadius = 12
        Me.gbxPresentation.DrawGradientBox = False
        Me.gbxPresentation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxPresentation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresentation.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxPresentation.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxPresentation.Location = New System.Drawing.Point(11, 1998)
        Me.gbxPresentation.Name = "gbxPresentation"
        Me.gbxPresentation.Size = New System.Drawing.Size(445, 136)
        Me.gbxPresentation.TabIndex = 3
        Me.gbxPresentation.TabStop = False
        Me.gbxPresentation.Text = "Presentation"
        Me.gbxPresentation.TextBackColor = System.Drawing.Color.White
        Me.gbxPresentation.TitleInBorder = False
        '
        'chkCollapseShowbar
        '
        Me.chkCollapseShowbar.AutoSize = True
        Me.chkCollapseShowbar.Location = New System.Drawing.Point(21, 28)
        Me.chkCollapseShowbar.Name = "chkCollapseShowbar"
        Me.chkCollapseShowbar.Size = New System.Drawing.Size(111, 17)
        Me.chkCollapseShowbar.TabIndex = 103
        Me.chkCollapseShowbar.Text = "Collapse Showbar"
        Me.ToolTip1.SetToolTip(Me.chkCollapseShowbar, "When checked, the presentation showbar is displayed in a shortened form.")
        Me.chkCollapseShowbar.UseVisualStyleBackColor = True
        '
        'chkDisplayShowbar
        '
        Me.chkDisplayShowbar.AutoSize = True
        Me.chkDisplayShowbar.Location = New System.Drawing.Point(21, 55)
        Me.chkDisplayShowbar.Name = "chkDisplayShowbar"
        Me.chkDisplayShowbar.Size = New System.Drawing.Size(105, 17)
        Me.chkDisplayShowbar.TabIndex = 104
        Me.chkDisplayShowbar.Text = "Display Showbar"
        Me.ToolTip1.SetToolTip(Me.chkDisplayShowbar, "When checked, the presentation showbar is visible when a polling slide is display" & _
        "ed.")
        Me.chkDisplayShowbar.UseVisualStyleBackColor = True
        '
        'chkUseSecondaryMonitor
        '
        Me.chkUseSecondaryMonitor.AutoSize = True
        Me.chkUseSecondaryMonitor.Location = New System.Drawing.Point(21, 106)
        Me.chkUseSecondaryMonitor.Name = "chkUseSecondaryMonitor"
        Me.chkUseSecondaryMonitor.Size = New System.Drawing.Size(137, 17)
        Me.chkUseSecondaryMonitor.TabIndex = 106
        Me.chkUseSecondaryMonitor.Text = "Use Secondary Monitor"
        Me.ToolTip1.SetToolTip(Me.chkUseSecondaryMonitor, "When checked, the showbar is displayed on a secondary monitor, if available.")
        Me.chkUseSecondaryMonitor.UseVisualStyleBackColor = True
        '
        'chkIncludePowerPointPresentation
        '
        Me.chkIncludePowerPointPresentation.AutoSize = True
        Me.chkIncludePowerPointPresentation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludePowerPointPresentation.Location = New System.Drawing.Point(21, 81)
        Me.chkIncludePowerPointPresentation.Name = "chkIncludePowerPointPresentation"
        Me.chkIncludePowerPointPresentation.Size = New System.Drawing.Size(182, 17)
        Me.chkIncludePowerPointPresentation.TabIndex = 105
        Me.chkIncludePowerPointPresentation.Text = "Include PowerPoint Presentation"
        Me.ToolTip1.SetToolTip(Me.chkIncludePowerPointPresentation, "When checked, a copy of the current PowerPoint presentation is automatically save" & _
        "d inside each session file.")
        Me.chkIncludePowerPointPresentation.UseVisualStyleBackColor = True
        '
        'gbxCompetitions
        '
        Me.gbxCompetitions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCompetitions.BackColor = System.Drawing.Color.Transparent
        Me.gbxCompetitions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCompetitions.BorderThickness = 1
        Me.gbxCompetitions.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxCompetitions.Controls.Add(Me.Label1)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_AnimatedImage)
        Me.gbxCompetitions.Controls.Add(Me.lblAnimatedImage)
        Me.gbxCompetitions.Controls.Add(Me.txtAnimatedImage)
        Me.gbxCompetitions.Controls.Add(Me.btnAnimatedImage)
        Me.gbxCompetitions.Controls.Add(Me.txtThreshold)
        Me.gbxCompetitions.Controls.Add(Me.chkRacingWinnerBoard)
        Me.gbxCompetitions.Controls.Add(Me.lblOverallRaceSettings)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_TeamScoreCalc)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_TeamInclude)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_TeamCount)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_PartScoreCalc)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_PartScorePartCount)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_PartScorePartInfo)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_FastestPartCount)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_FastestPartInfo)
        Me.gbxCompetitions.Controls.Add(Me.btnApplyAll_CorrectOnly)
        Me.gbxCompetitions.Controls.Add(Me.chkDisplayCorrectRespondersOnly)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantInfo)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantInfo)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantCount)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantCount)
        Me.gbxCompetitions.Controls.Add(Me.lblFastestResponders)
        Me.gbxCompetitions.Controls.Add(Me.cboScoreCalculation_TeamScores)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.lblScoreCalculation_TeamScores)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantInfo_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.cboTeamDisplayCount)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantInfo_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.lblTeamDisplayCount)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantCount_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.chkIncludeNegativePointTeams)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantCount_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.lblTeamScores)
        Me.gbxCompetitions.Controls.Add(Me.lblScoreCalculation_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.cboScoreCalculation_ParticipantScores)
        Me.gbxCompetitions.CornerRadius = 12
        Me.gbxCompetitions.DrawGradientBox = False
        Me.gbxCompetitions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCompetitions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCompetitions.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCompetitions.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCompetitions.Location = New System.Drawing.Point(12, 1385)
        Me.gbxCompetitions.Name = "gbxCompetitions"
        Me.gbxCompetitions.Size = New System.Drawing.Size(445, 588)
        Me.gbxCompetitions.TabIndex = 2
        Me.gbxCompetitions.TabStop = False
        Me.gbxCompetitions.Text = "Competitions"
        Me.gbxCompetitions.TextBackColor = System.Drawing.Color.White
        Me.gbxCompetitions.TitleInBorder = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 528)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Point Threshold to Win:"
        Me.ToolTip1.SetToolTip(Me.Label1, "Set the point level to reach for the winner board to display.")
        '
        'btnApplyAll_AnimatedImage
        '
        Me.btnApplyAll_AnimatedImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_AnimatedImage.AntiAlias = False
        Me.btnApplyAll_AnimatedImage.AsHyperlink = False
        Me.btnApplyAll_AnimatedImage.AutoAdjustImageColor = True
        Me.btnApplyAll_AnimatedImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_AnimatedImage.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_AnimatedImage.ButtonAlpha = 255
        Me.btnApplyAll_AnimatedImage.ButtonText = "Apply All"
        Me.btnApplyAll_AnimatedImage.CornerRadius = 7
        Me.btnApplyAll_AnimatedImage.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_AnimatedImage.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_AnimatedImage.DrawBGColor = False
        Me.btnApplyAll_AnimatedImage.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_AnimatedImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_AnimatedImage.Highlight = True
        Me.btnApplyAll_AnimatedImage.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_AnimatedImage.Image = Nothing
        Me.btnApplyAll_AnimatedImage.Location = New System.Drawing.Point(336, 434)
        Me.btnApplyAll_AnimatedImage.Name = "btnApplyAll_AnimatedImage"
        Me.btnApplyAll_AnimatedImage.Selected = False
        Me.btnApplyAll_AnimatedImage.ShowFocus = True
        Me.btnApplyAll_AnimatedImage.Size = New System.Drawing.Size(71, 23)
        Me.btnApplyAll_AnimatedImage.TabIndex = 35
        Me.btnApplyAll_AnimatedImage.Toggleable = False
        Me.btnApplyAll_AnimatedImage.UseDarkStyle = False
        Me.btnApplyAll_AnimatedImage.UseTPStyle = True
        '
        'lblAnimatedImage
        '
        Me.lblAnimatedImage.AutoSize = True
        Me.lblAnimatedImage.Location = New System.Drawing.Point(42, 444)
        Me.lblAnimatedImage.Name = "lblAnimatedImage"
        Me.lblAnimatedImage.Size = New System.Drawing.Size(89, 13)
        Me.lblAnimatedImage.TabIndex = 20
        Me.lblAnimatedImage.Text = "Animated Image:"
        Me.ToolTip1.SetToolTip(Me.lblAnimatedImage, "Select the image to represent the teams. One image is used for all teams.  Use Ap" & _
        "ply All to apply to all slides already created in this presentation.")
        '
        'txtAnimatedImage
        '
        Me.txtAnimatedImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAnimatedImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnimatedImage.Location = New System.Drawing.Point(44, 469)
        Me.txtAnimatedImage.Name = "txtAnimatedImage"
        Me.txtAnimatedImage.ReadOnly = True
        Me.txtAnimatedImage.Size = New System.Drawing.Size(320, 21)
        Me.txtAnimatedImage.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtAnimatedImage, "Select the image to represent the teams. One image is used for all teams.  Use Ap" & _
        "ply All to apply to all slides already created in this presentation.")
        '
        'btnAnimatedImage
        '
        Me.btnAnimatedImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnimatedImage.AntiAlias = False
        Me.btnAnimatedImage.AsHyperlink = False
        Me.btnAnimatedImage.AutoAdjustImageColor = True
        Me.btnAnimatedImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnAnimatedImage.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAnimatedImage.ButtonAlpha = 255
        Me.btnAnimatedImage.ButtonText = "..."
        Me.btnAnimatedImage.CornerRadius = 7
        Me.btnAnimatedImage.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnAnimatedImage.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnAnimatedImage.DrawBGColor = False
        Me.btnAnimatedImage.DropDownContextMenuStrip = Nothing
        Me.btnAnimatedImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnimatedImage.Highlight = True
        Me.btnAnimatedImage.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnAnimatedImage.Image = Nothing
        Me.btnAnimatedImage.Location = New System.Drawing.Point(371, 468)
        Me.btnAnimatedImage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAnimatedImage.Name = "btnAnimatedImage"
        Me.btnAnimatedImage.Selected = False
        Me.btnAnimatedImage.ShowFocus = True
        Me.btnAnimatedImage.Size = New System.Drawing.Size(35, 22)
        Me.btnAnimatedImage.TabIndex = 22
        Me.btnAnimatedImage.Toggleable = False
        Me.btnAnimatedImage.UseDarkStyle = False
        Me.btnAnimatedImage.UseTPStyle = True
        '
        'txtThreshold
        '
        Me.txtThreshold.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtThreshold.ForeColor = System.Drawing.Color.Black
        Me.txtThreshold.Location = New System.Drawing.Point(207, 525)
        Me.txtThreshold.Maximum = 99999.0R
        Me.txtThreshold.MaxLength = 8
        Me.txtThreshold.Minimum = 1.0R
        Me.txtThreshold.Name = "txtThreshold"
        Me.txtThreshold.RemoveLeadingZeroes = True
        Me.txtThreshold.Size = New System.Drawing.Size(133, 21)
        Me.txtThreshold.TabIndex = 25
        Me.txtThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtThreshold, "Set the point level to reach for the winner board to display.")
        Me.txtThreshold.UsePlaceHolder = True
        Me.txtThreshold.ValidateOnEnter = False
        '
        'chkRacingWinnerBoard
        '
        Me.chkRacingWinnerBoard.AutoSize = True
        Me.chkRacingWinnerBoard.Location = New System.Drawing.Point(44, 501)
        Me.chkRacingWinnerBoard.Name = "chkRacingWinnerBoard"
        Me.chkRacingWinnerBoard.Size = New System.Drawing.Size(128, 17)
        Me.chkRacingWinnerBoard.TabIndex = 23
        Me.chkRacingWinnerBoard.Text = "Display Winner Board"
        Me.ToolTip1.SetToolTip(Me.chkRacingWinnerBoard, "When checked, a slide displaying the winning team will appear when the point thres" & _
        "hold is met.")
        Me.chkRacingWinnerBoard.UseVisualStyleBackColor = True
        '
        'lblOverallRaceSettings
        '
        Me.lblOverallRaceSettings.AutoSize = True
        Me.lblOverallRaceSettings.Location = New System.Drawing.Point(21, 419)
        Me.lblOverallRaceSettings.Name = "lblOverallRaceSettings"
        Me.lblOverallRaceSettings.Size = New System.Drawing.Size(118, 13)
        Me.lblOverallRaceSettings.TabIndex = 19
        Me.lblOverallRaceSettings.Text = "Overall Racing Settings"
        '
        'btnApplyAll_TeamScoreCalc
        '
        Me.btnApplyAll_TeamScoreCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_TeamScoreCalc.AntiAlias = False
        Me.btnApplyAll_TeamScoreCalc.AsHyperlink = False
        Me.btnApplyAll_TeamScoreCalc.AutoAdjustImageColor = True
        Me.btnApplyAll_TeamScoreCalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_TeamScoreCalc.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_TeamScoreCalc.ButtonAlpha = 255
        Me.btnApplyAll_TeamScoreCalc.ButtonText = "Apply All"
        Me.btnApplyAll_TeamScoreCalc.CornerRadius = 7
        Me.btnApplyAll_TeamScoreCalc.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_TeamScoreCalc.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_TeamScoreCalc.DrawBGColor = False
        Me.btnApplyAll_TeamScoreCalc.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_TeamScoreCalc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_TeamScoreCalc.Highlight = True
        Me.btnApplyAll_TeamScoreCalc.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_TeamScoreCalc.Image = Nothing
        Me.btnApplyAll_TeamScoreCalc.Location = New System.Drawing.Point(336, 375)
        Me.btnApplyAll_TeamScoreCalc.Name = "btnApplyAll_TeamScoreCalc"
        Me.btnApplyAll_TeamScoreCalc.Selected = False
        Me.btnApplyAll_TeamScoreCalc.ShowFocus = True
        Me.btnApplyAll_TeamScoreCalc.Size = New System.Drawing.Size(71, 23)
        Me.btnApplyAll_TeamScoreCalc.TabIndex = 34
        Me.btnApplyAll_TeamScoreCalc.Toggleable = False
        Me.btnApplyAll_TeamScoreCalc.UseDarkStyle = False
        Me.btnApplyAll_TeamScoreCalc.UseTPStyle = True
        '
        'btnApplyAll_TeamInclude
        '
        Me.btnApplyAll_TeamInclude.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_TeamInclude.AntiAlias = False
        Me.btnApplyAll_TeamInclude.AsHyperlink = False
        Me.btnApplyAll_TeamInclude.AutoAdjustImageColor = True
        Me.btnApplyAll_TeamInclude.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_TeamInclude.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_TeamInclude.ButtonAlpha = 255
        Me.btnApplyAll_TeamInclude.ButtonText = "Apply All"
        Me.btnApplyAll_TeamInclude.CornerRadius = 7
        Me.btnApplyAll_TeamInclude.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_TeamInclude.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_TeamInclude.DrawBGColor = False
        Me.btnApplyAll_TeamInclude.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_TeamInclude.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_TeamInclude.Highlight = True
        Me.btnApplyAll_TeamInclude.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_TeamInclude.Image = Nothing
        Me.btnApplyAll_TeamInclude.Location = New System.Drawing.Point(338, 310)
        Me.btnApplyAll_TeamInclude.Name = "btnApplyAll_TeamInclude"
        Me.btnApplyAll_TeamInclude.Selected = False
        Me.btnApplyAll_TeamInclude.ShowFocus = True
        Me.btnApplyAll_TeamInclude.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_TeamInclude.TabIndex = 32
        Me.btnApplyAll_TeamInclude.Toggleable = False
        Me.btnApplyAll_TeamInclude.UseDarkStyle = False
        Me.btnApplyAll_TeamInclude.UseTPStyle = True
        '
        'btnApplyAll_TeamCount
        '
        Me.btnApplyAll_TeamCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_TeamCount.AntiAlias = False
        Me.btnApplyAll_TeamCount.AsHyperlink = False
        Me.btnApplyAll_TeamCount.AutoAdjustImageColor = True
        Me.btnApplyAll_TeamCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_TeamCount.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_TeamCount.ButtonAlpha = 255
        Me.btnApplyAll_TeamCount.ButtonText = "Apply All"
        Me.btnApplyAll_TeamCount.CornerRadius = 7
        Me.btnApplyAll_TeamCount.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_TeamCount.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_TeamCount.DrawBGColor = False
        Me.btnApplyAll_TeamCount.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_TeamCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_TeamCount.Highlight = True
        Me.btnApplyAll_TeamCount.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_TeamCount.Image = Nothing
        Me.btnApplyAll_TeamCount.Location = New System.Drawing.Point(338, 342)
        Me.btnApplyAll_TeamCount.Name = "btnApplyAll_TeamCount"
        Me.btnApplyAll_TeamCount.Selected = False
        Me.btnApplyAll_TeamCount.ShowFocus = True
        Me.btnApplyAll_TeamCount.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_TeamCount.TabIndex = 33
        Me.btnApplyAll_TeamCount.Toggleable = False
        Me.btnApplyAll_TeamCount.UseDarkStyle = False
        Me.btnApplyAll_TeamCount.UseTPStyle = True
        '
        'btnApplyAll_PartScoreCalc
        '
        Me.btnApplyAll_PartScoreCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_PartScoreCalc.AntiAlias = False
        Me.btnApplyAll_PartScoreCalc.AsHyperlink = False
        Me.btnApplyAll_PartScoreCalc.AutoAdjustImageColor = True
        Me.btnApplyAll_PartScoreCalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_PartScoreCalc.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_PartScoreCalc.ButtonAlpha = 255
        Me.btnApplyAll_PartScoreCalc.ButtonText = "Apply All"
        Me.btnApplyAll_PartScoreCalc.CornerRadius = 7
        Me.btnApplyAll_PartScoreCalc.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_PartScoreCalc.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_PartScoreCalc.DrawBGColor = False
        Me.btnApplyAll_PartScoreCalc.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_PartScoreCalc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_PartScoreCalc.Highlight = True
        Me.btnApplyAll_PartScoreCalc.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_PartScoreCalc.Image = Nothing
        Me.btnApplyAll_PartScoreCalc.Location = New System.Drawing.Point(338, 245)
        Me.btnApplyAll_PartScoreCalc.Name = "btnApplyAll_PartScoreCalc"
        Me.btnApplyAll_PartScoreCalc.Selected = False
        Me.btnApplyAll_PartScoreCalc.ShowFocus = True
        Me.btnApplyAll_PartScoreCalc.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_PartScoreCalc.TabIndex = 31
        Me.btnApplyAll_PartScoreCalc.Toggleable = False
        Me.btnApplyAll_PartScoreCalc.UseDarkStyle = False
        Me.btnApplyAll_PartScoreCalc.UseTPStyle = True
        '
        'btnApplyAll_PartScorePartCount
        '
        Me.btnApplyAll_PartScorePartCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_PartScorePartCount.AntiAlias = False
        Me.btnApplyAll_PartScorePartCount.AsHyperlink = False
        Me.btnApplyAll_PartScorePartCount.AutoAdjustImageColor = True
        Me.btnApplyAll_PartScorePartCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_PartScorePartCount.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_PartScorePartCount.ButtonAlpha = 255
        Me.btnApplyAll_PartScorePartCount.ButtonText = "Apply All"
        Me.btnApplyAll_PartScorePartCount.CornerRadius = 7
        Me.btnApplyAll_PartScorePartCount.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_PartScorePartCount.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_PartScorePartCount.DrawBGColor = False
        Me.btnApplyAll_PartScorePartCount.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_PartScorePartCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_PartScorePartCount.Highlight = True
        Me.btnApplyAll_PartScorePartCount.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_PartScorePartCount.Image = Nothing
        Me.btnApplyAll_PartScorePartCount.Location = New System.Drawing.Point(338, 213)
        Me.btnApplyAll_PartScorePartCount.Name = "btnApplyAll_PartScorePartCount"
        Me.btnApplyAll_PartScorePartCount.Selected = False
        Me.btnApplyAll_PartScorePartCount.ShowFocus = True
        Me.btnApplyAll_PartScorePartCount.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_PartScorePartCount.TabIndex = 30
        Me.btnApplyAll_PartScorePartCount.Toggleable = False
        Me.btnApplyAll_PartScorePartCount.UseDarkStyle = False
        Me.btnApplyAll_PartScorePartCount.UseTPStyle = True
        '
        'btnApplyAll_PartScorePartInfo
        '
        Me.btnApplyAll_PartScorePartInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_PartScorePartInfo.AntiAlias = False
        Me.btnApplyAll_PartScorePartInfo.AsHyperlink = False
        Me.btnApplyAll_PartScorePartInfo.AutoAdjustImageColor = True
        Me.btnApplyAll_PartScorePartInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_PartScorePartInfo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_PartScorePartInfo.ButtonAlpha = 255
        Me.btnApplyAll_PartScorePartInfo.ButtonText = "Apply All"
        Me.btnApplyAll_PartScorePartInfo.CornerRadius = 7
        Me.btnApplyAll_PartScorePartInfo.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_PartScorePartInfo.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_PartScorePartInfo.DrawBGColor = False
        Me.btnApplyAll_PartScorePartInfo.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_PartScorePartInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_PartScorePartInfo.Highlight = True
        Me.btnApplyAll_PartScorePartInfo.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_PartScorePartInfo.Image = Nothing
        Me.btnApplyAll_PartScorePartInfo.Location = New System.Drawing.Point(338, 181)
        Me.btnApplyAll_PartScorePartInfo.Name = "btnApplyAll_PartScorePartInfo"
        Me.btnApplyAll_PartScorePartInfo.Selected = False
        Me.btnApplyAll_PartScorePartInfo.ShowFocus = True
        Me.btnApplyAll_PartScorePartInfo.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_PartScorePartInfo.TabIndex = 29
        Me.btnApplyAll_PartScorePartInfo.Toggleable = False
        Me.btnApplyAll_PartScorePartInfo.UseDarkStyle = False
        Me.btnApplyAll_PartScorePartInfo.UseTPStyle = True
        '
        'btnApplyAll_FastestPartCount
        '
        Me.btnApplyAll_FastestPartCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_FastestPartCount.AntiAlias = False
        Me.btnApplyAll_FastestPartCount.AsHyperlink = False
        Me.btnApplyAll_FastestPartCount.AutoAdjustImageColor = True
        Me.btnApplyAll_FastestPartCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_FastestPartCount.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_FastestPartCount.ButtonAlpha = 255
        Me.btnApplyAll_FastestPartCount.ButtonText = "Apply All"
        Me.btnApplyAll_FastestPartCount.CornerRadius = 7
        Me.btnApplyAll_FastestPartCount.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_FastestPartCount.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_FastestPartCount.DrawBGColor = False
        Me.btnApplyAll_FastestPartCount.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_FastestPartCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_FastestPartCount.Highlight = True
        Me.btnApplyAll_FastestPartCount.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_FastestPartCount.Image = Nothing
        Me.btnApplyAll_FastestPartCount.Location = New System.Drawing.Point(338, 115)
        Me.btnApplyAll_FastestPartCount.Name = "btnApplyAll_FastestPartCount"
        Me.btnApplyAll_FastestPartCount.Selected = False
        Me.btnApplyAll_FastestPartCount.ShowFocus = True
        Me.btnApplyAll_FastestPartCount.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_FastestPartCount.TabIndex = 28
        Me.btnApplyAll_FastestPartCount.Toggleable = False
        Me.btnApplyAll_FastestPartCount.UseDarkStyle = False
        Me.btnApplyAll_FastestPartCount.UseTPStyle = True
        '
        'btnApplyAll_FastestPartInfo
        '
        Me.btnApplyAll_FastestPartInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_FastestPartInfo.AntiAlias = False
        Me.btnApplyAll_FastestPartInfo.AsHyperlink = False
        Me.btnApplyAll_FastestPartInfo.AutoAdjustImageColor = True
        Me.btnApplyAll_FastestPartInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_FastestPartInfo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_FastestPartInfo.ButtonAlpha = 255
        Me.btnApplyAll_FastestPartInfo.ButtonText = "Apply All"
        Me.btnApplyAll_FastestPartInfo.CornerRadius = 7
        Me.btnApplyAll_FastestPartInfo.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_FastestPartInfo.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_FastestPartInfo.DrawBGColor = False
        Me.btnApplyAll_FastestPartInfo.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_FastestPartInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_FastestPartInfo.Highlight = True
        Me.btnApplyAll_FastestPartInfo.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_FastestPartInfo.Image = Nothing
        Me.btnApplyAll_FastestPartInfo.Location = New System.Drawing.Point(338, 81)
        Me.btnApplyAll_FastestPartInfo.Name = "btnApplyAll_FastestPartInfo"
        Me.btnApplyAll_FastestPartInfo.Selected = False
        Me.btnApplyAll_FastestPartInfo.ShowFocus = True
        Me.btnApplyAll_FastestPartInfo.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_FastestPartInfo.TabIndex = 27
        Me.btnApplyAll_FastestPartInfo.Toggleable = False
        Me.btnApplyAll_FastestPartInfo.UseDarkStyle = False
        Me.btnApplyAll_FastestPartInfo.UseTPStyle = True
        '
        'btnApplyAll_CorrectOnly
        '
        Me.btnApplyAll_CorrectOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_CorrectOnly.AntiAlias = False
        Me.btnApplyAll_CorrectOnly.AsHyperlink = False
        Me.btnApplyAll_CorrectOnly.AutoAdjustImageColor = True
        Me.btnApplyAll_CorrectOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_CorrectOnly.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_CorrectOnly.ButtonAlpha = 255
        Me.btnApplyAll_CorrectOnly.ButtonText = "Apply All"
        Me.btnApplyAll_CorrectOnly.CornerRadius = 7
        Me.btnApplyAll_CorrectOnly.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_CorrectOnly.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_CorrectOnly.DrawBGColor = False
        Me.btnApplyAll_CorrectOnly.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_CorrectOnly.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_CorrectOnly.Highlight = True
        Me.btnApplyAll_CorrectOnly.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_CorrectOnly.Image = Nothing
        Me.btnApplyAll_CorrectOnly.Location = New System.Drawing.Point(338, 47)
        Me.btnApplyAll_CorrectOnly.Name = "btnApplyAll_CorrectOnly"
        Me.btnApplyAll_CorrectOnly.Selected = False
        Me.btnApplyAll_CorrectOnly.ShowFocus = True
        Me.btnApplyAll_CorrectOnly.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_CorrectOnly.TabIndex = 26
        Me.btnApplyAll_CorrectOnly.Toggleable = False
        Me.btnApplyAll_CorrectOnly.UseDarkStyle = False
        Me.btnApplyAll_CorrectOnly.UseTPStyle = True
        '
        'chkDisplayCorrectRespondersOnly
        '
        Me.chkDisplayCorrectRespondersOnly.AutoSize = True
        Me.chkDisplayCorrectRespondersOnly.Location = New System.Drawing.Point(45, 54)
        Me.chkDisplayCorrectRespondersOnly.Name = "chkDisplayCorrectRespondersOnly"
        Me.chkDisplayCorrectRespondersOnly.Size = New System.Drawing.Size(184, 17)
        Me.chkDisplayCorrectRespondersOnly.TabIndex = 1
        Me.chkDisplayCorrectRespondersOnly.Text = "Display Correct Responders Only"
        Me.ToolTip1.SetToolTip(Me.chkDisplayCorrectRespondersOnly, "Only participants who responded correctly to the previous question slide will be " & _
        "displayed. Use Apply All to apply to all slides already created in this presentat" & _
        "ion")
        Me.chkDisplayCorrectRespondersOnly.UseVisualStyleBackColor = True
        '
        'lblParticipantInfo
        '
        Me.lblParticipantInfo.AutoSize = True
        Me.lblParticipantInfo.Location = New System.Drawing.Point(43, 84)
        Me.lblParticipantInfo.Name = "lblParticipantInfo"
        Me.lblParticipantInfo.Size = New System.Drawing.Size(121, 13)
        Me.lblParticipantInfo.TabIndex = 2
        Me.lblParticipantInfo.Text = "Participant Information:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantInfo, "The type of participant information to be displayed on the slide during polling. " & _
        "Use Apply All to apply to all slides already created in this presentation.")
        '
        'cboParticipantInfo
        '
        Me.cboParticipantInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo.FormattingEnabled = True
        Me.cboParticipantInfo.Location = New System.Drawing.Point(206, 81)
        Me.cboParticipantInfo.Name = "cboParticipantInfo"
        Me.cboParticipantInfo.Size = New System.Drawing.Size(133, 21)
        Me.cboParticipantInfo.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboParticipantInfo, "The type of participant information to be displayed on the slide during polling. " & _
        "Use Apply All to apply to all slides already created in this presentation.")
        '
        'lblParticipantCount
        '
        Me.lblParticipantCount.AutoSize = True
        Me.lblParticipantCount.Location = New System.Drawing.Point(44, 116)
        Me.lblParticipantCount.Name = "lblParticipantCount"
        Me.lblParticipantCount.Size = New System.Drawing.Size(94, 13)
        Me.lblParticipantCount.TabIndex = 4
        Me.lblParticipantCount.Text = "Participant Count:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantCount, "The number of participants to be displayed on the slide during polling.  Use Apply" & _
        " All to apply to all slides already created in this presentation.")
        '
        'cboParticipantCount
        '
        Me.cboParticipantCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantCount.FormattingEnabled = True
        Me.cboParticipantCount.Location = New System.Drawing.Point(206, 115)
        Me.cboParticipantCount.Name = "cboParticipantCount"
        Me.cboParticipantCount.Size = New System.Drawing.Size(133, 21)
        Me.cboParticipantCount.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cboParticipantCount, "The number of participants to be displayed on the slide during polling.  Use Apply" & _
        " All to apply to all slides already created in this presentation.")
        '
        'lblFastestResponders
        '
        Me.lblFastestResponders.AutoSize = True
        Me.lblFastestResponders.Location = New System.Drawing.Point(22, 28)
        Me.lblFastestResponders.Name = "lblFastestResponders"
        Me.lblFastestResponders.Size = New System.Drawing.Size(103, 13)
        Me.lblFastestResponders.TabIndex = 0
        Me.lblFastestResponders.Text = "Fastest Responders"
        '
        'cboScoreCalculation_TeamScores
        '
        Me.cboScoreCalculation_TeamScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScoreCalculation_TeamScores.FormattingEnabled = True
        Me.cboScoreCalculation_TeamScores.Location = New System.Drawing.Point(207, 376)
        Me.cboScoreCalculation_TeamScores.Name = "cboScoreCalculation_TeamScores"
        Me.cboScoreCalculation_TeamScores.Size = New System.Drawing.Size(133, 21)
        Me.cboScoreCalculation_TeamScores.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cboScoreCalculation_TeamScores, resources.GetString("cboScoreCalculation_TeamScores.ToolTip"))
        '
        'lblParticipantScores
        '
        Me.lblParticipantScores.AutoSize = True
        Me.lblParticipantScores.Location = New System.Drawing.Point(21, 155)
        Me.lblParticipantScores.Name = "lblParticipantScores"
        Me.lblParticipantScores.Size = New System.Drawing.Size(93, 13)
        Me.lblParticipantScores.TabIndex = 6
        Me.lblParticipantScores.Text = "Participant Scores"
        '
        'lblScoreCalculation_TeamScores
        '
        Me.lblScoreCalculation_TeamScores.AutoSize = True
        Me.lblScoreCalculation_TeamScores.Location = New System.Drawing.Point(43, 380)
        Me.lblScoreCalculation_TeamScores.Name = "lblScoreCalculation_TeamScores"
        Me.lblScoreCalculation_TeamScores.Size = New System.Drawing.Size(93, 13)
        Me.lblScoreCalculation_TeamScores.TabIndex = 17
        Me.lblScoreCalculation_TeamScores.Text = "Score Calculation:"
        Me.ToolTip1.SetToolTip(Me.lblScoreCalculation_TeamScores, resources.GetString("lblScoreCalculation_TeamScores.ToolTip"))
        '
        'lblParticipantInfo_ParticipantScores
        '
        Me.lblParticipantInfo_ParticipantScores.AutoSize = True
        Me.lblParticipantInfo_ParticipantScores.Location = New System.Drawing.Point(43, 185)
        Me.lblParticipantInfo_ParticipantScores.Name = "lblParticipantInfo_ParticipantScores"
        Me.lblParticipantInfo_ParticipantScores.Size = New System.Drawing.Size(121, 13)
        Me.lblParticipantInfo_ParticipantScores.TabIndex = 7
        Me.lblParticipantInfo_ParticipantScores.Text = "Participant Information:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantInfo_ParticipantScores, "The type of participant information to be displayed on the slide during polling. " & _
        "Use Apply All to apply to all slides already created in this presentation.")
        '
        'cboTeamDisplayCount
        '
        Me.cboTeamDisplayCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTeamDisplayCount.FormattingEnabled = True
        Me.cboTeamDisplayCount.Location = New System.Drawing.Point(207, 343)
        Me.cboTeamDisplayCount.Name = "cboTeamDisplayCount"
        Me.cboTeamDisplayCount.Size = New System.Drawing.Size(133, 21)
        Me.cboTeamDisplayCount.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cboTeamDisplayCount, "The number of teams to be displayed on the slide during polling.  Use Apply All t" & _
        "o apply to all slides already created in this presentation.")
        '
        'cboParticipantInfo_ParticipantScores
        '
        Me.cboParticipantInfo_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo_ParticipantScores.FormattingEnabled = True
        Me.cboParticipantInfo_ParticipantScores.Location = New System.Drawing.Point(206, 182)
        Me.cboParticipantInfo_ParticipantScores.Name = "cboParticipantInfo_ParticipantScores"
        Me.cboParticipantInfo_ParticipantScores.Size = New System.Drawing.Size(133, 21)
        Me.cboParticipantInfo_ParticipantScores.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cboParticipantInfo_ParticipantScores, "The type of participant information to be displayed on the slide during polling. " & _
        "Use Apply All to apply to all slides already created in this presentation.")
        '
        'lblTeamDisplayCount
        '
        Me.lblTeamDisplayCount.AutoSize = True
        Me.lblTeamDisplayCount.Location = New System.Drawing.Point(43, 346)
        Me.lblTeamDisplayCount.Name = "lblTeamDisplayCount"
        Me.lblTeamDisplayCount.Size = New System.Drawing.Size(106, 13)
        Me.lblTeamDisplayCount.TabIndex = 15
        Me.lblTeamDisplayCount.Text = "Team Display Count:"
        Me.ToolTip1.SetToolTip(Me.lblTeamDisplayCount, "The number of teams to be displayed on the slide during polling.  Use Apply All t" & _
        "o apply to all slides already created in this presentation.")
        '
        'lblParticipantCount_ParticipantScores
        '
        Me.lblParticipantCount_ParticipantScores.AutoSize = True
        Me.lblParticipantCount_ParticipantScores.Location = New System.Drawing.Point(44, 217)
        Me.lblParticipantCount_ParticipantScores.Name = "lblParticipantCount_ParticipantScores"
        Me.lblParticipantCount_ParticipantScores.Size = New System.Drawing.Size(94, 13)
        Me.lblParticipantCount_ParticipantScores.TabIndex = 9
        Me.lblParticipantCount_ParticipantScores.Text = "Participant Count:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantCount_ParticipantScores, "The number of participants to be displayed on the slide during polling.  Use Appl" & _
        "y All to apply to all slides already created in this presentation.")
        '
        'chkIncludeNegativePointTeams
        '
        Me.chkIncludeNegativePointTeams.AutoSize = True
        Me.chkIncludeNegativePointTeams.Location = New System.Drawing.Point(44, 312)
        Me.chkIncludeNegativePointTeams.Name = "chkIncludeNegativePointTeams"
        Me.chkIncludeNegativePointTeams.Size = New System.Drawing.Size(205, 17)
        Me.chkIncludeNegativePointTeams.TabIndex = 14
        Me.chkIncludeNegativePointTeams.Text = "Include Teams with Less Than 1 Point"
        Me.ToolTip1.SetToolTip(Me.chkIncludeNegativePointTeams, "When checked, teams that have zero or negative points will be displayed on the sl" & _
        "ide. Use Apply All to apply to all slides already created in this presentation.")
        Me.chkIncludeNegativePointTeams.UseVisualStyleBackColor = True
        '
        'cboParticipantCount_ParticipantScores
        '
        Me.cboParticipantCount_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantCount_ParticipantScores.FormattingEnabled = True
        Me.cboParticipantCount_ParticipantScores.Location = New System.Drawing.Point(207, 214)
        Me.cboParticipantCount_ParticipantScores.Name = "cboParticipantCount_ParticipantScores"
        Me.cboParticipantCount_ParticipantScores.Size = New System.Drawing.Size(133, 21)
        Me.cboParticipantCount_ParticipantScores.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboParticipantCount_ParticipantScores, "The number of participants to be displayed on the slide during polling.  Use Appl" & _
        "y All to apply to all slides already created in this presentation.")
        '
        'lblTeamScores
        '
        Me.lblTeamScores.AutoSize = True
        Me.lblTeamScores.Location = New System.Drawing.Point(22, 287)
        Me.lblTeamScores.Name = "lblTeamScores"
        Me.lblTeamScores.Size = New System.Drawing.Size(68, 13)
        Me.lblTeamScores.TabIndex = 13
        Me.lblTeamScores.Text = "Team Scores"
        '
        'lblScoreCalculation_ParticipantScores
        '
        Me.lblScoreCalculation_ParticipantScores.AutoSize = True
        Me.lblScoreCalculation_ParticipantScores.Location = New System.Drawing.Point(44, 249)
        Me.lblScoreCalculation_ParticipantScores.Name = "lblScoreCalculation_ParticipantScores"
        Me.lblScoreCalculation_ParticipantScores.Size = New System.Drawing.Size(93, 13)
        Me.lblScoreCalculation_ParticipantScores.TabIndex = 11
        Me.lblScoreCalculation_ParticipantScores.Text = "Score Calculation:"
        Me.ToolTip1.SetToolTip(Me.lblScoreCalculation_ParticipantScores, resources.GetString("lblScoreCalculation_ParticipantScores.ToolTip"))
        '
        'cboScoreCalculation_ParticipantScores
        '
        Me.cboScoreCalculation_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScoreCalculation_ParticipantScores.FormattingEnabled = True
        Me.cboScoreCalculation_ParticipantScores.Location = New System.Drawing.Point(207, 246)
        Me.cboScoreCalculation_ParticipantScores.Name = "cboScoreCalculation_ParticipantScores"
        Me.cboScoreCalculation_ParticipantScores.Size = New System.Drawing.Size(133, 21)
        Me.cboScoreCalculation_ParticipantScores.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cboScoreCalculation_ParticipantScores, resources.GetString("cboScoreCalculation_ParticipantScores.ToolTip"))
        '
        'gbxQuestions
        '
        Me.gbxQuestions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxQuestions.BackColor = System.Drawing.Color.Transparent
        Me.gbxQuestions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxQuestions.BorderThickness = 1
        Me.gbxQuestions.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_IncorrectPoints)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_Prompts)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_CorrectPoints)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_CountdownSound)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_CountdownSeconds)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_AutoOpen)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_AutoAdvance)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_BulletFormat)
        Me.gbxQuestions.Controls.Add(Me.btnApplyAll_FirstResponse)
        Me.gbxQuestions.Controls.Add(Me.chkAcceptFirstResponseOnly)
        Me.gbxQuestions.Controls.Add(Me.cboCountdownTimer)
        Me.gbxQuestions.Controls.Add(Me.lblBulletFormat)
        Me.gbxQuestions.Controls.Add(Me.lblCountdownTimer)
        Me.gbxQuestions.Controls.Add(Me.cboBulletFormat)
        Me.gbxQuestions.Controls.Add(Me.cboRotationInterval)
        Me.gbxQuestions.Controls.Add(Me.chkAutoAdvanceAfterObjects)
        Me.gbxQuestions.Controls.Add(Me.lblSeconds)
        Me.gbxQuestions.Controls.Add(Me.chkAutomaticallyOpenPolling)
        Me.gbxQuestions.Controls.Add(Me.txtPromptText)
        Me.gbxQuestions.Controls.Add(Me.lblCountdownSeconds)
        Me.gbxQuestions.Controls.Add(Me.lblPromptText)
        Me.gbxQuestions.Controls.Add(Me.txtCountdownTime)
        Me.gbxQuestions.Controls.Add(Me.cboPrompt)
        Me.gbxQuestions.Controls.Add(Me.lblCountdownSound)
        Me.gbxQuestions.Controls.Add(Me.lblPrompt)
        Me.gbxQuestions.Controls.Add(Me.txtCountdownSound)
        Me.gbxQuestions.Controls.Add(Me.lblPointValues)
        Me.gbxQuestions.Controls.Add(Me.btnCountdownSound)
        Me.gbxQuestions.Controls.Add(Me.txtIncorrectPointValue)
        Me.gbxQuestions.Controls.Add(Me.chkResponseGrid)
        Me.gbxQuestions.Controls.Add(Me.txtCorrectPointValue)
        Me.gbxQuestions.Controls.Add(Me.lblResponseGridType)
        Me.gbxQuestions.Controls.Add(Me.lblIncorrectPointValues)
        Me.gbxQuestions.Controls.Add(Me.cboResponseGridType)
        Me.gbxQuestions.Controls.Add(Me.lblCorrectPointValue)
        Me.gbxQuestions.Controls.Add(Me.lblResponseGridText)
        Me.gbxQuestions.Controls.Add(Me.chkAllOrNothingScoring)
        Me.gbxQuestions.Controls.Add(Me.cboResponseGridText)
        Me.gbxQuestions.Controls.Add(Me.chkAllowDuplicates)
        Me.gbxQuestions.Controls.Add(Me.lblRotationInterval)
        Me.gbxQuestions.Controls.Add(Me.cboNumResponses)
        Me.gbxQuestions.Controls.Add(Me.lblFontSize)
        Me.gbxQuestions.Controls.Add(Me.lblNumResponses)
        Me.gbxQuestions.Controls.Add(Me.cboFontSize)
        Me.gbxQuestions.Controls.Add(Me.chkMultipleResponses)
        Me.gbxQuestions.Controls.Add(Me.lblStartingCellColor)
        Me.gbxQuestions.Controls.Add(Me.cpThirdResponse)
        Me.gbxQuestions.Controls.Add(Me.lblFirstResponseColor)
        Me.gbxQuestions.Controls.Add(Me.cpSecondResponse)
        Me.gbxQuestions.Controls.Add(Me.lblSecondResponseColor)
        Me.gbxQuestions.Controls.Add(Me.cpFirstResponse)
        Me.gbxQuestions.Controls.Add(Me.lblThirdResponseColor)
        Me.gbxQuestions.Controls.Add(Me.cpStartingCell)
        Me.gbxQuestions.CornerRadius = 12
        Me.gbxQuestions.DrawGradientBox = False
        Me.gbxQuestions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxQuestions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxQuestions.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxQuestions.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxQuestions.Location = New System.Drawing.Point(12, 509)
        Me.gbxQuestions.Name = "gbxQuestions"
        Me.gbxQuestions.Size = New System.Drawing.Size(445, 854)
        Me.gbxQuestions.TabIndex = 1
        Me.gbxQuestions.TabStop = False
        Me.gbxQuestions.Text = "Questions"
        Me.gbxQuestions.TextBackColor = System.Drawing.Color.White
        Me.gbxQuestions.TitleInBorder = False
        '
        'btnApplyAll_IncorrectPoints
        '
        Me.btnApplyAll_IncorrectPoints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_IncorrectPoints.AntiAlias = False
        Me.btnApplyAll_IncorrectPoints.AsHyperlink = False
        Me.btnApplyAll_IncorrectPoints.AutoAdjustImageColor = True
        Me.btnApplyAll_IncorrectPoints.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_IncorrectPoints.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_IncorrectPoints.ButtonAlpha = 255
        Me.btnApplyAll_IncorrectPoints.ButtonText = "Apply All"
        Me.btnApplyAll_IncorrectPoints.CornerRadius = 7
        Me.btnApplyAll_IncorrectPoints.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_IncorrectPoints.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_IncorrectPoints.DrawBGColor = False
        Me.btnApplyAll_IncorrectPoints.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_IncorrectPoints.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_IncorrectPoints.Highlight = True
        Me.btnApplyAll_IncorrectPoints.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_IncorrectPoints.Image = Nothing
        Me.btnApplyAll_IncorrectPoints.Location = New System.Drawing.Point(338, 734)
        Me.btnApplyAll_IncorrectPoints.Name = "btnApplyAll_IncorrectPoints"
        Me.btnApplyAll_IncorrectPoints.Selected = False
        Me.btnApplyAll_IncorrectPoints.ShowFocus = True
        Me.btnApplyAll_IncorrectPoints.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_IncorrectPoints.TabIndex = 51
        Me.btnApplyAll_IncorrectPoints.Toggleable = False
        Me.btnApplyAll_IncorrectPoints.UseDarkStyle = False
        Me.btnApplyAll_IncorrectPoints.UseTPStyle = True
        '
        'btnApplyAll_Prompts
        '
        Me.btnApplyAll_Prompts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_Prompts.AntiAlias = False
        Me.btnApplyAll_Prompts.AsHyperlink = False
        Me.btnApplyAll_Prompts.AutoAdjustImageColor = True
        Me.btnApplyAll_Prompts.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_Prompts.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_Prompts.ButtonAlpha = 255
        Me.btnApplyAll_Prompts.ButtonText = "Apply All"
        Me.btnApplyAll_Prompts.CornerRadius = 7
        Me.btnApplyAll_Prompts.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_Prompts.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_Prompts.DrawBGColor = False
        Me.btnApplyAll_Prompts.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_Prompts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_Prompts.Highlight = True
        Me.btnApplyAll_Prompts.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_Prompts.Image = Nothing
        Me.btnApplyAll_Prompts.Location = New System.Drawing.Point(338, 808)
        Me.btnApplyAll_Prompts.Name = "btnApplyAll_Prompts"
        Me.btnApplyAll_Prompts.Selected = False
        Me.btnApplyAll_Prompts.ShowFocus = True
        Me.btnApplyAll_Prompts.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_Prompts.TabIndex = 52
        Me.btnApplyAll_Prompts.Toggleable = False
        Me.btnApplyAll_Prompts.UseDarkStyle = False
        Me.btnApplyAll_Prompts.UseTPStyle = True
        '
        'btnApplyAll_CorrectPoints
        '
        Me.btnApplyAll_CorrectPoints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_CorrectPoints.AntiAlias = False
        Me.btnApplyAll_CorrectPoints.AsHyperlink = False
        Me.btnApplyAll_CorrectPoints.AutoAdjustImageColor = True
        Me.btnApplyAll_CorrectPoints.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_CorrectPoints.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_CorrectPoints.ButtonAlpha = 255
        Me.btnApplyAll_CorrectPoints.ButtonText = "Apply All"
        Me.btnApplyAll_CorrectPoints.CornerRadius = 7
        Me.btnApplyAll_CorrectPoints.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_CorrectPoints.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_CorrectPoints.DrawBGColor = False
        Me.btnApplyAll_CorrectPoints.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_CorrectPoints.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_CorrectPoints.Highlight = True
        Me.btnApplyAll_CorrectPoints.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_CorrectPoints.Image = Nothing
        Me.btnApplyAll_CorrectPoints.Location = New System.Drawing.Point(338, 701)
        Me.btnApplyAll_CorrectPoints.Name = "btnApplyAll_CorrectPoints"
        Me.btnApplyAll_CorrectPoints.Selected = False
        Me.btnApplyAll_CorrectPoints.ShowFocus = True
        Me.btnApplyAll_CorrectPoints.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_CorrectPoints.TabIndex = 50
        Me.btnApplyAll_CorrectPoints.Toggleable = False
        Me.btnApplyAll_CorrectPoints.UseDarkStyle = False
        Me.btnApplyAll_CorrectPoints.UseTPStyle = True
        '
        'btnApplyAll_CountdownSound
        '
        Me.btnApplyAll_CountdownSound.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_CountdownSound.AntiAlias = False
        Me.btnApplyAll_CountdownSound.AsHyperlink = False
        Me.btnApplyAll_CountdownSound.AutoAdjustImageColor = True
        Me.btnApplyAll_CountdownSound.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_CountdownSound.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_CountdownSound.ButtonAlpha = 255
        Me.btnApplyAll_CountdownSound.ButtonText = "Apply All"
        Me.btnApplyAll_CountdownSound.CornerRadius = 7
        Me.btnApplyAll_CountdownSound.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_CountdownSound.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_CountdownSound.DrawBGColor = False
        Me.btnApplyAll_CountdownSound.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_CountdownSound.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_CountdownSound.Highlight = True
        Me.btnApplyAll_CountdownSound.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_CountdownSound.Image = Nothing
        Me.btnApplyAll_CountdownSound.Location = New System.Drawing.Point(338, 213)
        Me.btnApplyAll_CountdownSound.Name = "btnApplyAll_CountdownSound"
        Me.btnApplyAll_CountdownSound.Selected = False
        Me.btnApplyAll_CountdownSound.ShowFocus = True
        Me.btnApplyAll_CountdownSound.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_CountdownSound.TabIndex = 49
        Me.btnApplyAll_CountdownSound.Toggleable = False
        Me.btnApplyAll_CountdownSound.UseDarkStyle = False
        Me.btnApplyAll_CountdownSound.UseTPStyle = True
        '
        'btnApplyAll_CountdownSeconds
        '
        Me.btnApplyAll_CountdownSeconds.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_CountdownSeconds.AntiAlias = False
        Me.btnApplyAll_CountdownSeconds.AsHyperlink = False
        Me.btnApplyAll_CountdownSeconds.AutoAdjustImageColor = True
        Me.btnApplyAll_CountdownSeconds.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_CountdownSeconds.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_CountdownSeconds.ButtonAlpha = 255
        Me.btnApplyAll_CountdownSeconds.ButtonText = "Apply All"
        Me.btnApplyAll_CountdownSeconds.CornerRadius = 7
        Me.btnApplyAll_CountdownSeconds.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_CountdownSeconds.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_CountdownSeconds.DrawBGColor = False
        Me.btnApplyAll_CountdownSeconds.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_CountdownSeconds.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_CountdownSeconds.Highlight = True
        Me.btnApplyAll_CountdownSeconds.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_CountdownSeconds.Image = Nothing
        Me.btnApplyAll_CountdownSeconds.Location = New System.Drawing.Point(338, 183)
        Me.btnApplyAll_CountdownSeconds.Name = "btnApplyAll_CountdownSeconds"
        Me.btnApplyAll_CountdownSeconds.Selected = False
        Me.btnApplyAll_CountdownSeconds.ShowFocus = True
        Me.btnApplyAll_CountdownSeconds.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_CountdownSeconds.TabIndex = 48
        Me.btnApplyAll_CountdownSeconds.Toggleable = False
        Me.btnApplyAll_CountdownSeconds.UseDarkStyle = False
        Me.btnApplyAll_CountdownSeconds.UseTPStyle = True
        '
        'btnApplyAll_AutoOpen
        '
        Me.btnApplyAll_AutoOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_AutoOpen.AntiAlias = False
        Me.btnApplyAll_AutoOpen.AsHyperlink = False
        Me.btnApplyAll_AutoOpen.AutoAdjustImageColor = True
        Me.btnApplyAll_AutoOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_AutoOpen.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_AutoOpen.ButtonAlpha = 255
        Me.btnApplyAll_AutoOpen.ButtonText = "Apply All"
        Me.btnApplyAll_AutoOpen.CornerRadius = 7
        Me.btnApplyAll_AutoOpen.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_AutoOpen.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_AutoOpen.DrawBGColor = False
        Me.btnApplyAll_AutoOpen.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_AutoOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_AutoOpen.Highlight = True
        Me.btnApplyAll_AutoOpen.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_AutoOpen.Image = Nothing
        Me.btnApplyAll_AutoOpen.Location = New System.Drawing.Point(338, 117)
        Me.btnApplyAll_AutoOpen.Name = "btnApplyAll_AutoOpen"
        Me.btnApplyAll_AutoOpen.Selected = False
        Me.btnApplyAll_AutoOpen.ShowFocus = True
        Me.btnApplyAll_AutoOpen.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_AutoOpen.TabIndex = 47
        Me.btnApplyAll_AutoOpen.Toggleable = False
        Me.btnApplyAll_AutoOpen.UseDarkStyle = False
        Me.btnApplyAll_AutoOpen.UseTPStyle = True
        '
        'btnApplyAll_AutoAdvance
        '
        Me.btnApplyAll_AutoAdvance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_AutoAdvance.AntiAlias = False
        Me.btnApplyAll_AutoAdvance.AsHyperlink = False
        Me.btnApplyAll_AutoAdvance.AutoAdjustImageColor = True
        Me.btnApplyAll_AutoAdvance.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_AutoAdvance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_AutoAdvance.ButtonAlpha = 255
        Me.btnApplyAll_AutoAdvance.ButtonText = "Apply All"
        Me.btnApplyAll_AutoAdvance.CornerRadius = 7
        Me.btnApplyAll_AutoAdvance.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_AutoAdvance.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_AutoAdvance.DrawBGColor = False
        Me.btnApplyAll_AutoAdvance.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_AutoAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_AutoAdvance.Highlight = True
        Me.btnApplyAll_AutoAdvance.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_AutoAdvance.Image = Nothing
        Me.btnApplyAll_AutoAdvance.Location = New System.Drawing.Point(338, 86)
        Me.btnApplyAll_AutoAdvance.Name = "btnApplyAll_AutoAdvance"
        Me.btnApplyAll_AutoAdvance.Selected = False
        Me.btnApplyAll_AutoAdvance.ShowFocus = True
        Me.btnApplyAll_AutoAdvance.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_AutoAdvance.TabIndex = 46
        Me.btnApplyAll_AutoAdvance.Toggleable = False
        Me.btnApplyAll_AutoAdvance.UseDarkStyle = False
        Me.btnApplyAll_AutoAdvance.UseTPStyle = True
        Me.btnApplyAll_AutoAdvance.Visible = False
        '
        'btnApplyAll_BulletFormat
        '
        Me.btnApplyAll_BulletFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_BulletFormat.AntiAlias = False
        Me.btnApplyAll_BulletFormat.AsHyperlink = False
        Me.btnApplyAll_BulletFormat.AutoAdjustImageColor = True
        Me.btnApplyAll_BulletFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_BulletFormat.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_BulletFormat.ButtonAlpha = 255
        Me.btnApplyAll_BulletFormat.ButtonText = "Apply All"
        Me.btnApplyAll_BulletFormat.CornerRadius = 7
        Me.btnApplyAll_BulletFormat.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_BulletFormat.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_BulletFormat.DrawBGColor = False
        Me.btnApplyAll_BulletFormat.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_BulletFormat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_BulletFormat.Highlight = True
        Me.btnApplyAll_BulletFormat.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_BulletFormat.Image = Nothing
        Me.btnApplyAll_BulletFormat.Location = New System.Drawing.Point(338, 55)
        Me.btnApplyAll_BulletFormat.Name = "btnApplyAll_BulletFormat"
        Me.btnApplyAll_BulletFormat.Selected = False
        Me.btnApplyAll_BulletFormat.ShowFocus = True
        Me.btnApplyAll_BulletFormat.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_BulletFormat.TabIndex = 45
        Me.btnApplyAll_BulletFormat.Toggleable = False
        Me.btnApplyAll_BulletFormat.UseDarkStyle = False
        Me.btnApplyAll_BulletFormat.UseTPStyle = True
        '
        'btnApplyAll_FirstResponse
        '
        Me.btnApplyAll_FirstResponse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_FirstResponse.AntiAlias = False
        Me.btnApplyAll_FirstResponse.AsHyperlink = False
        Me.btnApplyAll_FirstResponse.AutoAdjustImageColor = True
        Me.btnApplyAll_FirstResponse.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_FirstResponse.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_FirstResponse.ButtonAlpha = 255
        Me.btnApplyAll_FirstResponse.ButtonText = "Apply All"
        Me.btnApplyAll_FirstResponse.CornerRadius = 7
        Me.btnApplyAll_FirstResponse.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_FirstResponse.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_FirstResponse.DrawBGColor = False
        Me.btnApplyAll_FirstResponse.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_FirstResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_FirstResponse.Highlight = True
        Me.btnApplyAll_FirstResponse.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_FirstResponse.Image = Nothing
        Me.btnApplyAll_FirstResponse.Location = New System.Drawing.Point(338, 24)
        Me.btnApplyAll_FirstResponse.Name = "btnApplyAll_FirstResponse"
        Me.btnApplyAll_FirstResponse.Selected = False
        Me.btnApplyAll_FirstResponse.ShowFocus = True
        Me.btnApplyAll_FirstResponse.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_FirstResponse.TabIndex = 44
        Me.btnApplyAll_FirstResponse.Toggleable = False
        Me.btnApplyAll_FirstResponse.UseDarkStyle = False
        Me.btnApplyAll_FirstResponse.UseTPStyle = True
        '
        'chkAcceptFirstResponseOnly
        '
        Me.chkAcceptFirstResponseOnly.AutoSize = True
        Me.chkAcceptFirstResponseOnly.Location = New System.Drawing.Point(22, 27)
        Me.chkAcceptFirstResponseOnly.Name = "chkAcceptFirstResponseOnly"
        Me.chkAcceptFirstResponseOnly.Size = New System.Drawing.Size(158, 17)
        Me.chkAcceptFirstResponseOnly.TabIndex = 0
        Me.chkAcceptFirstResponseOnly.Text = "Accept First Response Only"
        Me.ToolTip1.SetToolTip(Me.chkAcceptFirstResponseOnly, "When checked, TurningPoint only accepts the first response sent by each participant" & _
        ".  Use Apply All to apply to all slides already created in this presentation.")
        Me.chkAcceptFirstResponseOnly.UseVisualStyleBackColor = True
        '
        'cboCountdownTimer
        '
        Me.cboCountdownTimer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountdownTimer.FormattingEnabled = True
        Me.cboCountdownTimer.Location = New System.Drawing.Point(141, 149)
        Me.cboCountdownTimer.Name = "cboCountdownTimer"
        Me.cboCountdownTimer.Size = New System.Drawing.Size(195, 21)
        Me.cboCountdownTimer.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboCountdownTimer, "Determines if a countdown object will be automatically inserted on new slides.")
        '
        'lblBulletFormat
        '
        Me.lblBulletFormat.AutoSize = True
        Me.lblBulletFormat.Location = New System.Drawing.Point(19, 59)
        Me.lblBulletFormat.Name = "lblBulletFormat"
        Me.lblBulletFormat.Size = New System.Drawing.Size(74, 13)
        Me.lblBulletFormat.TabIndex = 1
        Me.lblBulletFormat.Text = "Bullet Format:"
        Me.ToolTip1.SetToolTip(Me.lblBulletFormat, "Determines the type of answer bullets for polling slides. Use Apply All to apply " & _
        "to all slides already created in this presentation.")
        '
        'lblCountdownTimer
        '
        Me.lblCountdownTimer.AutoSize = True
        Me.lblCountdownTimer.Location = New System.Drawing.Point(21, 153)
        Me.lblCountdownTimer.Name = "lblCountdownTimer"
        Me.lblCountdownTimer.Size = New System.Drawing.Size(95, 13)
        Me.lblCountdownTimer.TabIndex = 5
        Me.lblCountdownTimer.Text = "Countdown Timer:"
        Me.ToolTip1.SetToolTip(Me.lblCountdownTimer, "Determines if a countdown object will be automatically inserted on new slides.")
        '
        'cboBulletFormat
        '
        Me.cboBulletFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBulletFormat.FormattingEnabled = True
        Me.cboBulletFormat.Location = New System.Drawing.Point(141, 56)
        Me.cboBulletFormat.Name = "cboBulletFormat"
        Me.cboBulletFormat.Size = New System.Drawing.Size(194, 21)
        Me.cboBulletFormat.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboBulletFormat, "Determines the type of answer bullets for polling slides. Use Apply All to apply " & _
        "to all slides already created in this presentation.")
        '
        'cboRotationInterval
        '
        Me.cboRotationInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRotationInterval.FormattingEnabled = True
        Me.cboRotationInterval.Location = New System.Drawing.Point(202, 372)
        Me.cboRotationInterval.Name = "cboRotationInterval"
        Me.cboRotationInterval.Size = New System.Drawing.Size(133, 21)
        Me.cboRotationInterval.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cboRotationInterval, "Determines the number of seconds a Response/Non-Response Grid will pause between " & _
        "intervals. The acceptable range is two to ten seconds.")
        '
        'chkAutoAdvanceAfterObjects
        '
        Me.chkAutoAdvanceAfterObjects.AutoSize = True
        Me.chkAutoAdvanceAfterObjects.Location = New System.Drawing.Point(22, 90)
        Me.chkAutoAdvanceAfterObjects.Name = "chkAutoAdvanceAfterObjects"
        Me.chkAutoAdvanceAfterObjects.Size = New System.Drawing.Size(203, 17)
        Me.chkAutoAdvanceAfterObjects.TabIndex = 3
        Me.chkAutoAdvanceAfterObjects.Text = "Automatically Advance After Objects"
        Me.ToolTip1.SetToolTip(Me.chkAutoAdvanceAfterObjects, "When checked, the TurningPoint objects on the slide will advance one after anothe" & _
        "r automatically.  Use Apply All to apply to all slides already created in this p" & _
        "resentation.")
        Me.chkAutoAdvanceAfterObjects.UseVisualStyleBackColor = True
        '
        'lblSeconds
        '
        Me.lblSeconds.AutoSize = True
        Me.lblSeconds.Location = New System.Drawing.Point(342, 376)
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Size = New System.Drawing.Size(46, 13)
        Me.lblSeconds.TabIndex = 19
        Me.lblSeconds.Text = "seconds"
        '
        'chkAutomaticallyOpenPolling
        '
        Me.chkAutomaticallyOpenPolling.AutoSize = True
        Me.chkAutomaticallyOpenPolling.Location = New System.Drawing.Point(22, 121)
        Me.chkAutomaticallyOpenPolling.Name = "chkAutomaticallyOpenPolling"
        Me.chkAutomaticallyOpenPolling.Size = New System.Drawing.Size(152, 17)
        Me.chkAutomaticallyOpenPolling.TabIndex = 4
        Me.chkAutomaticallyOpenPolling.Text = "Automatically Open Polling"
        Me.ToolTip1.SetToolTip(Me.chkAutomaticallyOpenPolling, resources.GetString("chkAutomaticallyOpenPolling.ToolTip"))
        Me.chkAutomaticallyOpenPolling.UseVisualStyleBackColor = True
        '
        'txtPromptText
        '
        Me.txtPromptText.Location = New System.Drawing.Point(141, 809)
        Me.txtPromptText.Name = "txtPromptText"
        Me.txtPromptText.Size = New System.Drawing.Size(210, 21)
        Me.txtPromptText.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.txtPromptText, "The phrase that will display in the prompt object. Use Apply All to apply to all " & _
        "slides already created in this presentation.")
        '
        'lblCountdownSeconds
        '
        Me.lblCountdownSeconds.AutoSize = True
        Me.lblCountdownSeconds.Location = New System.Drawing.Point(47, 188)
        Me.lblCountdownSeconds.Name = "lblCountdownSeconds"
        Me.lblCountdownSeconds.Size = New System.Drawing.Size(109, 13)
        Me.lblCountdownSeconds.TabIndex = 7
        Me.lblCountdownSeconds.Text = "Countdown Seconds:"
        Me.ToolTip1.SetToolTip(Me.lblCountdownSeconds, resources.GetString("lblCountdownSeconds.ToolTip"))
        '
        'lblPromptText
        '
        Me.lblPromptText.AutoSize = True
        Me.lblPromptText.Location = New System.Drawing.Point(51, 812)
        Me.lblPromptText.Name = "lblPromptText"
        Me.lblPromptText.Size = New System.Drawing.Size(70, 13)
        Me.lblPromptText.TabIndex = 42
        Me.lblPromptText.Text = "Prompt Text:"
        Me.ToolTip1.SetToolTip(Me.lblPromptText, "The phrase that will display in the prompt object. Use Apply All to apply to all " & _
        "slides already created in this presentation.")
        '
        'txtCountdownTime
        '
        Me.txtCountdownTime.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtCountdownTime.ForeColor = System.Drawing.Color.Gray
        Me.txtCountdownTime.Location = New System.Drawing.Point(202, 185)
        Me.txtCountdownTime.Maximum = 999.0R
        Me.txtCountdownTime.Minimum = 1.0R
        Me.txtCountdownTime.Name = "txtCountdownTime"
        Me.txtCountdownTime.RemoveLeadingZeroes = True
        Me.txtCountdownTime.Size = New System.Drawing.Size(133, 21)
        Me.txtCountdownTime.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtCountdownTime, resources.GetString("txtCountdownTime.ToolTip"))
        Me.txtCountdownTime.UsePlaceHolder = True
        Me.txtCountdownTime.ValidateOnEnter = False
        '
        'cboPrompt
        '
        Me.cboPrompt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrompt.FormattingEnabled = True
        Me.cboPrompt.Location = New System.Drawing.Point(141, 774)
        Me.cboPrompt.Name = "cboPrompt"
        Me.cboPrompt.Size = New System.Drawing.Size(133, 21)
        Me.cboPrompt.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.cboPrompt, "Automatically insert the selected prompt object onto each new polling slide.")
        '
        'lblCountdownSound
        '
        Me.lblCountdownSound.AutoSize = True
        Me.lblCountdownSound.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountdownSound.Location = New System.Drawing.Point(48, 217)
        Me.lblCountdownSound.Name = "lblCountdownSound"
        Me.lblCountdownSound.Size = New System.Drawing.Size(99, 13)
        Me.lblCountdownSound.TabIndex = 9
        Me.lblCountdownSound.Text = "Countdown Sound:"
        Me.ToolTip1.SetToolTip(Me.lblCountdownSound, resources.GetString("lblCountdownSound.ToolTip"))
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.Location = New System.Drawing.Point(20, 777)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(45, 13)
        Me.lblPrompt.TabIndex = 40
        Me.lblPrompt.Text = "Prompt:"
        Me.ToolTip1.SetToolTip(Me.lblPrompt, "Automatically insert the selected prompt object onto each new polling slide.")
        '
        'txtCountdownSound
        '
        Me.txtCountdownSound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCountdownSound.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountdownSound.Location = New System.Drawing.Point(50, 244)
        Me.txtCountdownSound.Name = "txtCountdownSound"
        Me.txtCountdownSound.ReadOnly = True
        Me.txtCountdownSound.Size = New System.Drawing.Size(315, 21)
        Me.txtCountdownSound.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtCountdownSound, resources.GetString("txtCountdownSound.ToolTip"))
        '
        'lblPointValues
        '
        Me.lblPointValues.AutoSize = True
        Me.lblPointValues.Location = New System.Drawing.Point(21, 685)
        Me.lblPointValues.Name = "lblPointValues"
        Me.lblPointValues.Size = New System.Drawing.Size(65, 13)
        Me.lblPointValues.TabIndex = 35
        Me.lblPointValues.Text = "Point Values"
        '
        'btnCountdownSound
        '
        Me.btnCountdownSound.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCountdownSound.AntiAlias = False
        Me.btnCountdownSound.AsHyperlink = False
        Me.btnCountdownSound.AutoAdjustImageColor = True
        Me.btnCountdownSound.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnCountdownSound.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCountdownSound.ButtonAlpha = 255
        Me.btnCountdownSound.ButtonText = "..."
        Me.btnCountdownSound.CornerRadius = 7
        Me.btnCountdownSound.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnCountdownSound.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnCountdownSound.DrawBGColor = False
        Me.btnCountdownSound.DropDownContextMenuStrip = Nothing
        Me.btnCountdownSound.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCountdownSound.Highlight = True
        Me.btnCountdownSound.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnCountdownSound.Image = Nothing
        Me.btnCountdownSound.Location = New System.Drawing.Point(372, 243)
        Me.btnCountdownSound.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCountdownSound.Name = "btnCountdownSound"
        Me.btnCountdownSound.Selected = False
        Me.btnCountdownSound.ShowFocus = True
        Me.btnCountdownSound.Size = New System.Drawing.Size(35, 22)
        Me.btnCountdownSound.TabIndex = 11
        Me.btnCountdownSound.Toggleable = False
        Me.btnCountdownSound.UseDarkStyle = False
        Me.btnCountdownSound.UseTPStyle = True
        '
        'txtIncorrectPointValue
        '
        Me.txtIncorrectPointValue.AllowDecimal = True
        Me.txtIncorrectPointValue.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtIncorrectPointValue.ForeColor = System.Drawing.Color.Black
        Me.txtIncorrectPointValue.Location = New System.Drawing.Point(202, 735)
        Me.txtIncorrectPointValue.Maximum = 10000.0R
        Me.txtIncorrectPointValue.MaxLength = 8
        Me.txtIncorrectPointValue.Minimum = -10000.0R
        Me.txtIncorrectPointValue.Name = "txtIncorrectPointValue"
        Me.txtIncorrectPointValue.RemoveLeadingZeroes = True
        Me.txtIncorrectPointValue.Size = New System.Drawing.Size(133, 21)
        Me.txtIncorrectPointValue.TabIndex = 39
        Me.txtIncorrectPointValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIncorrectPointValue, "The default point value for new incorrect answers in the presentation. Use Apply " & _
        "All to apply to all slides already created in this presentation.")
        Me.txtIncorrectPointValue.UsePlaceHolder = True
        Me.txtIncorrectPointValue.ValidateOnEnter = False
        '
        'chkResponseGrid
        '
        Me.chkResponseGrid.AutoSize = True
        Me.chkResponseGrid.Location = New System.Drawing.Point(22, 277)
        Me.chkResponseGrid.Name = "chkResponseGrid"
        Me.chkResponseGrid.Size = New System.Drawing.Size(95, 17)
        Me.chkResponseGrid.TabIndex = 12
        Me.chkResponseGrid.Text = "Response Grid"
        Me.ToolTip1.SetToolTip(Me.chkResponseGrid, "When checked, a Response Grid is automatically inserted onto each new polling sli" & _
        "de.")
        Me.chkResponseGrid.UseVisualStyleBackColor = True
        '
        'txtCorrectPointValue
        '
        Me.txtCorrectPointValue.AllowDecimal = True
        Me.txtCorrectPointValue.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtCorrectPointValue.ForeColor = System.Drawing.Color.Black
        Me.txtCorrectPointValue.Location = New System.Drawing.Point(202, 702)
        Me.txtCorrectPointValue.Maximum = 10000.0R
        Me.txtCorrectPointValue.MaxLength = 8
        Me.txtCorrectPointValue.Minimum = -10000.0R
        Me.txtCorrectPointValue.Name = "txtCorrectPointValue"
        Me.txtCorrectPointValue.RemoveLeadingZeroes = True
        Me.txtCorrectPointValue.Size = New System.Drawing.Size(133, 21)
        Me.txtCorrectPointValue.TabIndex = 37
        Me.txtCorrectPointValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCorrectPointValue, "The default point value for new correct answers in the presentation. Use Apply Al" & _
        "l to apply to all slides already created in this presentation.")
        Me.txtCorrectPointValue.UsePlaceHolder = True
        Me.txtCorrectPointValue.ValidateOnEnter = False
        '
        'lblResponseGridType
        '
        Me.lblResponseGridType.AutoSize = True
        Me.lblResponseGridType.Location = New System.Drawing.Point(51, 309)
        Me.lblResponseGridType.Name = "lblResponseGridType"
        Me.lblResponseGridType.Size = New System.Drawing.Size(107, 13)
        Me.lblResponseGridType.TabIndex = 13
        Me.lblResponseGridType.Text = "Response Grid Type:"
        Me.ToolTip1.SetToolTip(Me.lblResponseGridType, "Determines the default Response Grid type.")
        '
        'lblIncorrectPointValues
        '
        Me.lblIncorrectPointValues.AutoSize = True
        Me.lblIncorrectPointValues.Location = New System.Drawing.Point(51, 735)
        Me.lblIncorrectPointValues.Name = "lblIncorrectPointValues"
        Me.lblIncorrectPointValues.Size = New System.Drawing.Size(55, 13)
        Me.lblIncorrectPointValues.TabIndex = 38
        Me.lblIncorrectPointValues.Text = "Incorrect:"
        Me.ToolTip1.SetToolTip(Me.lblIncorrectPointValues, "The default point value for new incorrect answers in the presentation. Use Apply " & _
        "All to apply to all slides already created in this presentation.")
        '
        'cboResponseGridType
        '
        Me.cboResponseGridType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseGridType.FormattingEnabled = True
        Me.cboResponseGridType.Location = New System.Drawing.Point(202, 307)
        Me.cboResponseGridType.Name = "cboResponseGridType"
        Me.cboResponseGridType.Size = New System.Drawing.Size(133, 21)
        Me.cboResponseGridType.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.cboResponseGridType, "Determines the default Response Grid type.")
        '
        'lblCorrectPointValue
        '
        Me.lblCorrectPointValue.AutoSize = True
        Me.lblCorrectPointValue.Location = New System.Drawing.Point(51, 705)
        Me.lblCorrectPointValue.Name = "lblCorrectPointValue"
        Me.lblCorrectPointValue.Size = New System.Drawing.Size(47, 13)
        Me.lblCorrectPointValue.TabIndex = 36
        Me.lblCorrectPointValue.Text = "Correct:"
        Me.ToolTip1.SetToolTip(Me.lblCorrectPointValue, "The default point value for new correct answers in the presentation. Use Apply Al" & _
        "l to apply to all slides already created in this presentation.")
        '
        'lblResponseGridText
        '
        Me.lblResponseGridText.AutoSize = True
        Me.lblResponseGridText.Location = New System.Drawing.Point(51, 342)
        Me.lblResponseGridText.Name = "lblResponseGridText"
        Me.lblResponseGridText.Size = New System.Drawing.Size(105, 13)
        Me.lblResponseGridText.TabIndex = 15
        Me.lblResponseGridText.Text = "Response Grid Text:"
        Me.ToolTip1.SetToolTip(Me.lblResponseGridText, "Determines what type of participant information is displayed.")
        '
        'chkAllOrNothingScoring
        '
        Me.chkAllOrNothingScoring.AutoSize = True
        Me.chkAllOrNothingScoring.Location = New System.Drawing.Point(54, 652)
        Me.chkAllOrNothingScoring.Name = "chkAllOrNothingScoring"
        Me.chkAllOrNothingScoring.Size = New System.Drawing.Size(128, 17)
        Me.chkAllOrNothingScoring.TabIndex = 34
        Me.chkAllOrNothingScoring.Text = "All or Nothing Scoring"
        Me.ToolTip1.SetToolTip(Me.chkAllOrNothingScoring, "When checked, the participant must choose each correct answer to receive points.")
        Me.chkAllOrNothingScoring.UseVisualStyleBackColor = True
        '
        'cboResponseGridText
        '
        Me.cboResponseGridText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseGridText.FormattingEnabled = True
        Me.cboResponseGridText.Location = New System.Drawing.Point(202, 340)
        Me.cboResponseGridText.Name = "cboResponseGridText"
        Me.cboResponseGridText.Size = New System.Drawing.Size(133, 21)
        Me.cboResponseGridText.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cboResponseGridText, "Determines what type of participant information is displayed.")
        '
        'chkAllowDuplicates
        '
        Me.chkAllowDuplicates.AutoSize = True
        Me.chkAllowDuplicates.Location = New System.Drawing.Point(54, 625)
        Me.chkAllowDuplicates.Name = "chkAllowDuplicates"
        Me.chkAllowDuplicates.Size = New System.Drawing.Size(103, 17)
        Me.chkAllowDuplicates.TabIndex = 33
        Me.chkAllowDuplicates.Text = "Allow Duplicates"
        Me.ToolTip1.SetToolTip(Me.chkAllowDuplicates, "When checked, the participants are allowed to select the same answer choice more " & _
        "than once.")
        Me.chkAllowDuplicates.UseVisualStyleBackColor = True
        '
        'lblRotationInterval
        '
        Me.lblRotationInterval.AutoSize = True
        Me.lblRotationInterval.Location = New System.Drawing.Point(51, 375)
        Me.lblRotationInterval.Name = "lblRotationInterval"
        Me.lblRotationInterval.Size = New System.Drawing.Size(93, 13)
        Me.lblRotationInterval.TabIndex = 17
        Me.lblRotationInterval.Text = "Rotation Interval:"
        Me.ToolTip1.SetToolTip(Me.lblRotationInterval, "Determines the number of seconds a Response/Non-Response Grid will pause between " & _
        "intervals. The acceptable range is two to ten seconds.")
        '
        'cboNumResponses
        '
        Me.cboNumResponses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumResponses.FormattingEnabled = True
        Me.cboNumResponses.Location = New System.Drawing.Point(203, 591)
        Me.cboNumResponses.Name = "cboNumResponses"
        Me.cboNumResponses.Size = New System.Drawing.Size(133, 21)
        Me.cboNumResponses.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cboNumResponses, "Select the number of responses allowed for each participant from the drop-down me" & _
        "nu." & ChrW(13) & ChrW(10))
        '
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.Location = New System.Drawing.Point(51, 406)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(55, 13)
        Me.lblFontSize.TabIndex = 20
        Me.lblFontSize.Text = "Font Size:"
        Me.ToolTip1.SetToolTip(Me.lblFontSize, "Determines the font size for the text displayed on the response grids.")
        '
        'lblNumResponses
        '
        Me.lblNumResponses.AutoSize = True
        Me.lblNumResponses.Location = New System.Drawing.Point(51, 594)
        Me.lblNumResponses.Name = "lblNumResponses"
        Me.lblNumResponses.Size = New System.Drawing.Size(116, 13)
        Me.lblNumResponses.TabIndex = 31
        Me.lblNumResponses.Text = "Number of Responses:"
        Me.ToolTip1.SetToolTip(Me.lblNumResponses, "Select the number of responses allowed for each participant from the drop-down me" & _
        "nu." & ChrW(13) & ChrW(10))
        '
        'cboFontSize
        '
        Me.cboFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Location = New System.Drawing.Point(202, 404)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(133, 21)
        Me.cboFontSize.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.cboFontSize, "Determines the font size for the text displayed on the response grids.")
        '
        'chkMultipleResponses
        '
        Me.chkMultipleResponses.AutoSize = True
        Me.chkMultipleResponses.Location = New System.Drawing.Point(23, 567)
        Me.chkMultipleResponses.Name = "chkMultipleResponses"
        Me.chkMultipleResponses.Size = New System.Drawing.Size(117, 17)
        Me.chkMultipleResponses.TabIndex = 30
        Me.chkMultipleResponses.Text = "Multiple Responses"
        Me.ToolTip1.SetToolTip(Me.chkMultipleResponses, "Multiple responses allow participants to send more than one response to a questio" & _
        "n. When this box is checked the following options may be set.")
        Me.chkMultipleResponses.UseVisualStyleBackColor = True
        '
        'lblStartingCellColor
        '
        Me.lblStartingCellColor.AutoSize = True
        Me.lblStartingCellColor.Location = New System.Drawing.Point(50, 441)
        Me.lblStartingCellColor.Name = "lblStartingCellColor"
        Me.lblStartingCellColor.Size = New System.Drawing.Size(97, 13)
        Me.lblStartingCellColor.TabIndex = 22
        Me.lblStartingCellColor.Text = "Starting Cell Color:"
        Me.ToolTip1.SetToolTip(Me.lblStartingCellColor, "Determines the Response/Non-Response Grid starting color.")
        '
        'cpThirdResponse
        '
        Me.cpThirdResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpThirdResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpThirdResponse.Color = System.Drawing.Color.Gray
        Me.cpThirdResponse.ColorIndex = -1
        Me.cpThirdResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpThirdResponse.Location = New System.Drawing.Point(202, 524)
        Me.cpThirdResponse.Name = "cpThirdResponse"
        Me.cpThirdResponse.Size = New System.Drawing.Size(61, 23)
        Me.cpThirdResponse.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.cpThirdResponse, "Determines the color of the cell when a participant submits a third response.")
        Me.cpThirdResponse.UseLimitedColors = False
        '
        'lblFirstResponseColor
        '
        Me.lblFirstResponseColor.AutoSize = True
        Me.lblFirstResponseColor.Location = New System.Drawing.Point(49, 472)
        Me.lblFirstResponseColor.Name = "lblFirstResponseColor"
        Me.lblFirstResponseColor.Size = New System.Drawing.Size(110, 13)
        Me.lblFirstResponseColor.TabIndex = 24
        Me.lblFirstResponseColor.Text = "First Response Color:"
        Me.ToolTip1.SetToolTip(Me.lblFirstResponseColor, "Determines the color of the cell when a participant submits a response.")
        '
        'cpSecondResponse
        '
        Me.cpSecondResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpSecondResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpSecondResponse.Color = System.Drawing.Color.Gray
        Me.cpSecondResponse.ColorIndex = -1
        Me.cpSecondResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpSecondResponse.Location = New System.Drawing.Point(202, 495)
        Me.cpSecondResponse.Name = "cpSecondResponse"
        Me.cpSecondResponse.Size = New System.Drawing.Size(61, 23)
        Me.cpSecondResponse.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.cpSecondResponse, "Determines the color of the cell when a participant submits a second response.")
        Me.cpSecondResponse.UseLimitedColors = False
        '
        'lblSecondResponseColor
        '
        Me.lblSecondResponseColor.AutoSize = True
        Me.lblSecondResponseColor.Location = New System.Drawing.Point(49, 502)
        Me.lblSecondResponseColor.Name = "lblSecondResponseColor"
        Me.lblSecondResponseColor.Size = New System.Drawing.Size(124, 13)
        Me.lblSecondResponseColor.TabIndex = 26
        Me.lblSecondResponseColor.Text = "Second Response Color:"
        Me.ToolTip1.SetToolTip(Me.lblSecondResponseColor, "Determines the color of the cell when a participant submits a second response.")
        '
        'cpFirstResponse
        '
        Me.cpFirstResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpFirstResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpFirstResponse.Color = System.Drawing.Color.Gray
        Me.cpFirstResponse.ColorIndex = -1
        Me.cpFirstResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpFirstResponse.Location = New System.Drawing.Point(202, 466)
        Me.cpFirstResponse.Name = "cpFirstResponse"
        Me.cpFirstResponse.Size = New System.Drawing.Size(61, 23)
        Me.cpFirstResponse.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.cpFirstResponse, "Determines the color of the cell when a participant submits a response.")
        Me.cpFirstResponse.UseLimitedColors = False
        '
        'lblThirdResponseColor
        '
        Me.lblThirdResponseColor.AutoSize = True
        Me.lblThirdResponseColor.Location = New System.Drawing.Point(49, 533)
        Me.lblThirdResponseColor.Name = "lblThirdResponseColor"
        Me.lblThirdResponseColor.Size = New System.Drawing.Size(113, 13)
        Me.lblThirdResponseColor.TabIndex = 28
        Me.lblThirdResponseColor.Text = "Third Response Color:"
        Me.ToolTip1.SetToolTip(Me.lblThirdResponseColor, "Determines the color of the cell when a participant submits a third response.")
        '
        'cpStartingCell
        '
        Me.cpStartingCell.BackColor = System.Drawing.Color.Transparent
        Me.cpStartingCell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpStartingCell.Color = System.Drawing.Color.Gray
        Me.cpStartingCell.ColorIndex = -1
        Me.cpStartingCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpStartingCell.Location = New System.Drawing.Point(202, 437)
        Me.cpStartingCell.Name = "cpStartingCell"
        Me.cpStartingCell.Size = New System.Drawing.Size(61, 23)
        Me.cpStartingCell.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cpStartingCell, "Determines the Response/Non-Response Grid starting color.")
        Me.cpStartingCell.UseLimitedColors = False
        '
        'gbxCharts
        '
        Me.gbxCharts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCharts.BackColor = System.Drawing.Color.Transparent
        Me.gbxCharts.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCharts.BorderThickness = 1
        Me.gbxCharts.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxCharts.Controls.Add(Me.btnApplyAll_ShowResults)
        Me.gbxCharts.Controls.Add(Me.btnApplyAll_ChartValues)
        Me.gbxCharts.Controls.Add(Me.btnApplyAll_ChartLabels)
        Me.gbxCharts.Controls.Add(Me.btnApplyAll_ChartColors)
        Me.gbxCharts.Controls.Add(Me.lblChartColors)
        Me.gbxCharts.Controls.Add(Me.cboResultsDisplay)
        Me.gbxCharts.Controls.Add(Me.cboChartColors)
        Me.gbxCharts.Controls.Add(Me.lblResultsDisplay)
        Me.gbxCharts.Controls.Add(Me.lblDefinedChartColors)
        Me.gbxCharts.Controls.Add(Me.chkShowResults)
        Me.gbxCharts.Controls.Add(Me.lblChartColor1)
        Me.gbxCharts.Controls.Add(Me.cboResponseDivisor)
        Me.gbxCharts.Controls.Add(Me.lblChartColor2)
        Me.gbxCharts.Controls.Add(Me.lblResponseDivisor)
        Me.gbxCharts.Controls.Add(Me.lblChartColor3)
        Me.gbxCharts.Controls.Add(Me.cboDefaultChartType)
        Me.gbxCharts.Controls.Add(Me.lblChartColor4)
        Me.gbxCharts.Controls.Add(Me.lblDefaultChartType)
        Me.gbxCharts.Controls.Add(Me.lblChartColor5)
        Me.gbxCharts.Controls.Add(Me.cboChartValue)
        Me.gbxCharts.Controls.Add(Me.cpChartColor1)
        Me.gbxCharts.Controls.Add(Me.lblChartValue)
        Me.gbxCharts.Controls.Add(Me.cpChartColor2)
        Me.gbxCharts.Controls.Add(Me.cboChartLabels)
        Me.gbxCharts.Controls.Add(Me.cpChartColor3)
        Me.gbxCharts.Controls.Add(Me.lblChartLabels)
        Me.gbxCharts.Controls.Add(Me.cpChartColor5)
        Me.gbxCharts.Controls.Add(Me.cpDefinedLabelColor)
        Me.gbxCharts.Controls.Add(Me.cpChartColor4)
        Me.gbxCharts.Controls.Add(Me.lblDefinedLabelColors)
        Me.gbxCharts.Controls.Add(Me.lblChartColor6)
        Me.gbxCharts.Controls.Add(Me.cpChartColor9)
        Me.gbxCharts.Controls.Add(Me.lblChartColor7)
        Me.gbxCharts.Controls.Add(Me.cpChartColor10)
        Me.gbxCharts.Controls.Add(Me.lblChartColor8)
        Me.gbxCharts.Controls.Add(Me.cpChartColor8)
        Me.gbxCharts.Controls.Add(Me.lblChartColor9)
        Me.gbxCharts.Controls.Add(Me.cpChartColor7)
        Me.gbxCharts.Controls.Add(Me.lblChartColor10)
        Me.gbxCharts.Controls.Add(Me.cpChartColor6)
        Me.gbxCharts.CornerRadius = 12
        Me.gbxCharts.DrawGradientBox = False
        Me.gbxCharts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCharts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCharts.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCharts.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCharts.Location = New System.Drawing.Point(12, 8)
        Me.gbxCharts.Name = "gbxCharts"
        Me.gbxCharts.Size = New System.Drawing.Size(445, 481)
        Me.gbxCharts.TabIndex = 0
        Me.gbxCharts.TabStop = False
        Me.gbxCharts.Text = "Charts"
        Me.gbxCharts.TextBackColor = System.Drawing.Color.White
        Me.gbxCharts.TitleInBorder = False
        '
        'btnApplyAll_ShowResults
        '
        Me.btnApplyAll_ShowResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_ShowResults.AntiAlias = False
        Me.btnApplyAll_ShowResults.AsHyperlink = False
        Me.btnApplyAll_ShowResults.AutoAdjustImageColor = True
        Me.btnApplyAll_ShowResults.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_ShowResults.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_ShowResults.ButtonAlpha = 255
        Me.btnApplyAll_ShowResults.ButtonText = "Apply All"
        Me.btnApplyAll_ShowResults.CornerRadius = 7
        Me.btnApplyAll_ShowResults.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_ShowResults.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_ShowResults.DrawBGColor = False
        Me.btnApplyAll_ShowResults.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_ShowResults.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_ShowResults.Highlight = True
        Me.btnApplyAll_ShowResults.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_ShowResults.Image = Nothing
        Me.btnApplyAll_ShowResults.Location = New System.Drawing.Point(338, 409)
        Me.btnApplyAll_ShowResults.Name = "btnApplyAll_ShowResults"
        Me.btnApplyAll_ShowResults.Selected = False
        Me.btnApplyAll_ShowResults.ShowFocus = True
        Me.btnApplyAll_ShowResults.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_ShowResults.TabIndex = 40
        Me.btnApplyAll_ShowResults.Toggleable = False
        Me.btnApplyAll_ShowResults.UseDarkStyle = False
        Me.btnApplyAll_ShowResults.UseTPStyle = True
        '
        'btnApplyAll_ChartValues
        '
        Me.btnApplyAll_ChartValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_ChartValues.AntiAlias = False
        Me.btnApplyAll_ChartValues.AsHyperlink = False
        Me.btnApplyAll_ChartValues.AutoAdjustImageColor = True
        Me.btnApplyAll_ChartValues.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_ChartValues.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_ChartValues.ButtonAlpha = 255
        Me.btnApplyAll_ChartValues.ButtonText = "Apply All"
        Me.btnApplyAll_ChartValues.CornerRadius = 7
        Me.btnApplyAll_ChartValues.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_ChartValues.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_ChartValues.DrawBGColor = False
        Me.btnApplyAll_ChartValues.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_ChartValues.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_ChartValues.Highlight = True
        Me.btnApplyAll_ChartValues.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_ChartValues.Image = Nothing
        Me.btnApplyAll_ChartValues.Location = New System.Drawing.Point(338, 311)
        Me.btnApplyAll_ChartValues.Name = "btnApplyAll_ChartValues"
        Me.btnApplyAll_ChartValues.Selected = False
        Me.btnApplyAll_ChartValues.ShowFocus = True
        Me.btnApplyAll_ChartValues.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_ChartValues.TabIndex = 39
        Me.btnApplyAll_ChartValues.Toggleable = False
        Me.btnApplyAll_ChartValues.UseDarkStyle = False
        Me.btnApplyAll_ChartValues.UseTPStyle = True
        '
        'btnApplyAll_ChartLabels
        '
        Me.btnApplyAll_ChartLabels.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_ChartLabels.AntiAlias = False
        Me.btnApplyAll_ChartLabels.AsHyperlink = False
        Me.btnApplyAll_ChartLabels.AutoAdjustImageColor = True
        Me.btnApplyAll_ChartLabels.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_ChartLabels.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_ChartLabels.ButtonAlpha = 255
        Me.btnApplyAll_ChartLabels.ButtonText = "Apply All"
        Me.btnApplyAll_ChartLabels.CornerRadius = 7
        Me.btnApplyAll_ChartLabels.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_ChartLabels.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_ChartLabels.DrawBGColor = False
        Me.btnApplyAll_ChartLabels.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_ChartLabels.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_ChartLabels.Highlight = True
        Me.btnApplyAll_ChartLabels.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_ChartLabels.Image = Nothing
        Me.btnApplyAll_ChartLabels.Location = New System.Drawing.Point(338, 279)
        Me.btnApplyAll_ChartLabels.Name = "btnApplyAll_ChartLabels"
        Me.btnApplyAll_ChartLabels.Selected = False
        Me.btnApplyAll_ChartLabels.ShowFocus = True
        Me.btnApplyAll_ChartLabels.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_ChartLabels.TabIndex = 38
        Me.btnApplyAll_ChartLabels.Toggleable = False
        Me.btnApplyAll_ChartLabels.UseDarkStyle = False
        Me.btnApplyAll_ChartLabels.UseTPStyle = True
        '
        'btnApplyAll_ChartColors
        '
        Me.btnApplyAll_ChartColors.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyAll_ChartColors.AntiAlias = False
        Me.btnApplyAll_ChartColors.AsHyperlink = False
        Me.btnApplyAll_ChartColors.AutoAdjustImageColor = True
        Me.btnApplyAll_ChartColors.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.btnApplyAll_ChartColors.BorderColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnApplyAll_ChartColors.ButtonAlpha = 255
        Me.btnApplyAll_ChartColors.ButtonText = "Apply All"
        Me.btnApplyAll_ChartColors.CornerRadius = 7
        Me.btnApplyAll_ChartColors.DefaultImageColor = TTUI.Common.DefaultImageColor.None
        Me.btnApplyAll_ChartColors.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        Me.btnApplyAll_ChartColors.DrawBGColor = False
        Me.btnApplyAll_ChartColors.DropDownContextMenuStrip = Nothing
        Me.btnApplyAll_ChartColors.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyAll_ChartColors.Highlight = True
        Me.btnApplyAll_ChartColors.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnApplyAll_ChartColors.Image = Nothing
        Me.btnApplyAll_ChartColors.Location = New System.Drawing.Point(338, 23)
        Me.btnApplyAll_ChartColors.Name = "btnApplyAll_ChartColors"
        Me.btnApplyAll_ChartColors.Selected = False
        Me.btnApplyAll_ChartColors.ShowFocus = True
        Me.btnApplyAll_ChartColors.Size = New System.Drawing.Size(69, 23)
        Me.btnApplyAll_ChartColors.TabIndex = 37
        Me.btnApplyAll_ChartColors.Toggleable = False
        Me.btnApplyAll_ChartColors.UseDarkStyle = False
        Me.btnApplyAll_ChartColors.UseTPStyle = True
        '
        'lblChartColors
        '
        Me.lblChartColors.AutoSize = True
        Me.lblChartColors.Location = New System.Drawing.Point(22, 32)
        Me.lblChartColors.Name = "lblChartColors"
        Me.lblChartColors.Size = New System.Drawing.Size(71, 13)
        Me.lblChartColors.TabIndex = 1
        Me.lblChartColors.Text = "Chart Colors:"
        Me.ToolTip1.SetToolTip(Me.lblChartColors, resources.GetString("lblChartColors.ToolTip"))
        '
        'cboResultsDisplay
        '
        Me.cboResultsDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResultsDisplay.FormattingEnabled = True
        Me.cboResultsDisplay.Location = New System.Drawing.Point(169, 442)
        Me.cboResultsDisplay.Name = "cboResultsDisplay"
        Me.cboResultsDisplay.Size = New System.Drawing.Size(196, 21)
        Me.cboResultsDisplay.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.cboResultsDisplay, "Determine whether the results are displayed after polling or during polling. The " & _
        "during polling option is only available for Office 2003 or Office 2010 users.")
        '
        'cboChartColors
        '
        Me.cboChartColors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartColors.FormattingEnabled = True
        Me.cboChartColors.Location = New System.Drawing.Point(169, 24)
        Me.cboChartColors.Name = "cboChartColors"
        Me.cboChartColors.Size = New System.Drawing.Size(196, 21)
        Me.cboChartColors.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboChartColors, resources.GetString("cboChartColors.ToolTip"))
        '
        'lblResultsDisplay
        '
        Me.lblResultsDisplay.AutoSize = True
        Me.lblResultsDisplay.Location = New System.Drawing.Point(22, 445)
        Me.lblResultsDisplay.Name = "lblResultsDisplay"
        Me.lblResultsDisplay.Size = New System.Drawing.Size(83, 13)
        Me.lblResultsDisplay.TabIndex = 35
        Me.lblResultsDisplay.Text = "Results Display:"
        Me.ToolTip1.SetToolTip(Me.lblResultsDisplay, "Determine whether the results are displayed after polling or during polling. The " & _
        "during polling option is only available for Office 2003 or Office 2010 users.")
        '
        'lblDefinedChartColors
        '
        Me.lblDefinedChartColors.AutoSize = True
        Me.lblDefinedChartColors.Location = New System.Drawing.Point(22, 63)
        Me.lblDefinedChartColors.Name = "lblDefinedChartColors"
        Me.lblDefinedChartColors.Size = New System.Drawing.Size(111, 13)
        Me.lblDefinedChartColors.TabIndex = 3
        Me.lblDefinedChartColors.Text = "Defined Chart Colors:"
        '
        'chkShowResults
        '
        Me.chkShowResults.AutoSize = True
        Me.chkShowResults.Location = New System.Drawing.Point(25, 412)
        Me.chkShowResults.Name = "chkShowResults"
        Me.chkShowResults.Size = New System.Drawing.Size(90, 17)
        Me.chkShowResults.TabIndex = 34
        Me.chkShowResults.Text = "Show Results"
        Me.ToolTip1.SetToolTip(Me.chkShowResults, "When checked, a chart is displayed when polling is closed. Use Apply All to apply" & _
        " to all charts already created in this presentation.")
        Me.chkShowResults.UseVisualStyleBackColor = True
        '
        'lblChartColor1
        '
        Me.lblChartColor1.AutoSize = True
        Me.lblChartColor1.Location = New System.Drawing.Point(34, 87)
        Me.lblChartColor1.Name = "lblChartColor1"
        Me.lblChartColor1.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor1.TabIndex = 4
        Me.lblChartColor1.Text = "Chart Color 1:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor1, "Color applied to the first option in the chart. Click the color to change.")
        '
        'cboResponseDivisor
        '
        Me.cboResponseDivisor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseDivisor.FormattingEnabled = True
        Me.cboResponseDivisor.Location = New System.Drawing.Point(169, 378)
        Me.cboResponseDivisor.Name = "cboResponseDivisor"
        Me.cboResponseDivisor.Size = New System.Drawing.Size(196, 21)
        Me.cboResponseDivisor.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.cboResponseDivisor, resources.GetString("cboResponseDivisor.ToolTip"))
        '
        'lblChartColor2
        '
        Me.lblChartColor2.AutoSize = True
        Me.lblChartColor2.Location = New System.Drawing.Point(34, 116)
        Me.lblChartColor2.Name = "lblChartColor2"
        Me.lblChartColor2.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor2.TabIndex = 6
        Me.lblChartColor2.Text = "Chart Color 2:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor2, "Color applied to the second option in the chart. Click the color to change.")
        '
        'lblResponseDivisor
        '
        Me.lblResponseDivisor.AutoSize = True
        Me.lblResponseDivisor.Location = New System.Drawing.Point(22, 381)
        Me.lblResponseDivisor.Name = "lblResponseDivisor"
        Me.lblResponseDivisor.Size = New System.Drawing.Size(93, 13)
        Me.lblResponseDivisor.TabIndex = 32
        Me.lblResponseDivisor.Text = "Response Divisor:"
        Me.ToolTip1.SetToolTip(Me.lblResponseDivisor, resources.GetString("lblResponseDivisor.ToolTip"))
        '
        'lblChartColor3
        '
        Me.lblChartColor3.AutoSize = True
        Me.lblChartColor3.Location = New System.Drawing.Point(34, 145)
        Me.lblChartColor3.Name = "lblChartColor3"
        Me.lblChartColor3.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor3.TabIndex = 8
        Me.lblChartColor3.Text = "Chart Color 3:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor3, "Color applied to the third option in the chart. Click the color to change.")
        '
        'cboDefaultChartType
        '
        Me.cboDefaultChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultChartType.FormattingEnabled = True
        Me.cboDefaultChartType.Location = New System.Drawing.Point(169, 345)
        Me.cboDefaultChartType.Name = "cboDefaultChartType"
        Me.cboDefaultChartType.Size = New System.Drawing.Size(196, 21)
        Me.cboDefaultChartType.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.cboDefaultChartType, "Determines the default chart that is used when a slide is inserted into a present" & _
        "ation.")
        '
        'lblChartColor4
        '
        Me.lblChartColor4.AutoSize = True
        Me.lblChartColor4.Location = New System.Drawing.Point(34, 174)
        Me.lblChartColor4.Name = "lblChartColor4"
        Me.lblChartColor4.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor4.TabIndex = 10
        Me.lblChartColor4.Text = "Chart Color 4:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor4, "Color applied to the fourth option in the chart. Click the color to change.")
        '
        'lblDefaultChartType
        '
        Me.lblDefaultChartType.AutoSize = True
        Me.lblDefaultChartType.Location = New System.Drawing.Point(22, 348)
        Me.lblDefaultChartType.Name = "lblDefaultChartType"
        Me.lblDefaultChartType.Size = New System.Drawing.Size(103, 13)
        Me.lblDefaultChartType.TabIndex = 30
        Me.lblDefaultChartType.Text = "Default Chart Type:"
        Me.ToolTip1.SetToolTip(Me.lblDefaultChartType, "Determines the default chart that is used when a slide is inserted into a present" & _
        "ation.")
        '
        'lblChartColor5
        '
        Me.lblChartColor5.AutoSize = True
        Me.lblChartColor5.Location = New System.Drawing.Point(34, 203)
        Me.lblChartColor5.Name = "lblChartColor5"
        Me.lblChartColor5.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor5.TabIndex = 12
        Me.lblChartColor5.Text = "Chart Color 5:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor5, "Color applied to the fifth option in the chart. Click the color to change.")
        '
        'cboChartValue
        '
        Me.cboChartValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartValue.FormattingEnabled = True
        Me.cboChartValue.Location = New System.Drawing.Point(169, 312)
        Me.cboChartValue.Name = "cboChartValue"
        Me.cboChartValue.Size = New System.Drawing.Size(196, 21)
        Me.cboChartValue.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.cboChartValue, "Determines whether a Response Count (number of participants) or a percentage vari" & _
        "ation is displayed. Use Apply All to apply to all charts already created in this" & _
        " presentation.")
        '
        'cpChartColor1
        '
        Me.cpChartColor1.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor1.Color = System.Drawing.Color.Gray
        Me.cpChartColor1.ColorIndex = -1
        Me.cpChartColor1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor1.Location = New System.Drawing.Point(169, 82)
        Me.cpChartColor1.Name = "cpChartColor1"
        Me.cpChartColor1.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cpChartColor1, "Color applied to the first option in the chart. Click the color to change.")
        Me.cpChartColor1.UseLimitedColors = True
        '
        'lblChartValue
        '
        Me.lblChartValue.AutoSize = True
        Me.lblChartValue.Location = New System.Drawing.Point(22, 315)
        Me.lblChartValue.Name = "lblChartValue"
        Me.lblChartValue.Size = New System.Drawing.Size(72, 13)
        Me.lblChartValue.TabIndex = 28
        Me.lblChartValue.Text = "Chart Values:"
        Me.ToolTip1.SetToolTip(Me.lblChartValue, "Determines whether a Response Count (number of participants) or a percentage vari" & _
        "ation is displayed. Use Apply All to apply to all charts already created in this" & _
        " presentation.")
        '
        'cpChartColor2
        '
        Me.cpChartColor2.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor2.Color = System.Drawing.Color.Gray
        Me.cpChartColor2.ColorIndex = -1
        Me.cpChartColor2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor2.Location = New System.Drawing.Point(169, 111)
        Me.cpChartColor2.Name = "cpChartColor2"
        Me.cpChartColor2.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor2.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cpChartColor2, "Color applied to the second option in the chart. Click the color to change.")
        Me.cpChartColor2.UseLimitedColors = True
        '
        'cboChartLabels
        '
        Me.cboChartLabels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartLabels.FormattingEnabled = True
        Me.cboChartLabels.Location = New System.Drawing.Point(169, 280)
        Me.cboChartLabels.Name = "cboChartLabels"
        Me.cboChartLabels.Size = New System.Drawing.Size(196, 21)
        Me.cboChartLabels.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.cboChartLabels, "Determines if Answer Text or Bullets will be displayed in the chart labels and le" & _
        "gends. Use Apply All to apply to all charts already created in this presentation" & _
        ".")
        '
        'cpChartColor3
        '
        Me.cpChartColor3.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor3.Color = System.Drawing.Color.Gray
        Me.cpChartColor3.ColorIndex = -1
        Me.cpChartColor3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor3.Location = New System.Drawing.Point(169, 140)
        Me.cpChartColor3.Name = "cpChartColor3"
        Me.cpChartColor3.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor3.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cpChartColor3, "Color applied to the third option in the chart. Click the color to change.")
        Me.cpChartColor3.UseLimitedColors = True
        '
        'lblChartLabels
        '
        Me.lblChartLabels.AutoSize = True
        Me.lblChartLabels.Location = New System.Drawing.Point(22, 283)
        Me.lblChartLabels.Name = "lblChartLabels"
        Me.lblChartLabels.Size = New System.Drawing.Size(71, 13)
        Me.lblChartLabels.TabIndex = 26
        Me.lblChartLabels.Text = "Chart Labels:"
        Me.ToolTip1.SetToolTip(Me.lblChartLabels, "Determines if Answer Text or Bullets will be displayed in the chart labels and le" & _
        "gends. Use Apply All to apply to all charts already created in this presentation" & _
        ".")
        '
        'cpChartColor5
        '
        Me.cpChartColor5.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor5.Color = System.Drawing.Color.Gray
        Me.cpChartColor5.ColorIndex = -1
        Me.cpChartColor5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor5.Location = New System.Drawing.Point(169, 198)
        Me.cpChartColor5.Name = "cpChartColor5"
        Me.cpChartColor5.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor5.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cpChartColor5, "Color applied to the fifth option in the chart. Click the color to change.")
        Me.cpChartColor5.UseLimitedColors = True
        '
        'cpDefinedLabelColor
        '
        Me.cpDefinedLabelColor.BackColor = System.Drawing.Color.Transparent
        Me.cpDefinedLabelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpDefinedLabelColor.Color = System.Drawing.Color.Gray
        Me.cpDefinedLabelColor.ColorIndex = -1
        Me.cpDefinedLabelColor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpDefinedLabelColor.Location = New System.Drawing.Point(169, 229)
        Me.cpDefinedLabelColor.Name = "cpDefinedLabelColor"
        Me.cpDefinedLabelColor.Size = New System.Drawing.Size(61, 23)
        Me.cpDefinedLabelColor.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.cpDefinedLabelColor, "Determines the color of the chart label text. Click the color to change.")
        Me.cpDefinedLabelColor.UseLimitedColors = True
        '
        'cpChartColor4
        '
        Me.cpChartColor4.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor4.Color = System.Drawing.Color.Gray
        Me.cpChartColor4.ColorIndex = -1
        Me.cpChartColor4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor4.Location = New System.Drawing.Point(169, 169)
        Me.cpChartColor4.Name = "cpChartColor4"
        Me.cpChartColor4.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor4.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cpChartColor4, "Color applied to the fourth option in the chart. Click the color to change.")
        Me.cpChartColor4.UseLimitedColors = True
        '
        'lblDefinedLabelColors
        '
        Me.lblDefinedLabelColors.AutoSize = True
        Me.lblDefinedLabelColors.Location = New System.Drawing.Point(34, 234)
        Me.lblDefinedLabelColors.Name = "lblDefinedLabelColors"
        Me.lblDefinedLabelColors.Size = New System.Drawing.Size(104, 13)
        Me.lblDefinedLabelColors.TabIndex = 24
        Me.lblDefinedLabelColors.Text = "Defined Label Color:"
        Me.ToolTip1.SetToolTip(Me.lblDefinedLabelColors, "Determines the color of the chart label text. Click the color to change.")
        '
        'lblChartColor6
        '
        Me.lblChartColor6.AutoSize = True
        Me.lblChartColor6.Location = New System.Drawing.Point(270, 87)
        Me.lblChartColor6.Name = "lblChartColor6"
        Me.lblChartColor6.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor6.TabIndex = 14
        Me.lblChartColor6.Text = "Chart Color 6:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor6, "Color applied to the sixth option in the chart. Click the color to change.")
        '
        'cpChartColor9
        '
        Me.cpChartColor9.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor9.Color = System.Drawing.Color.Gray
        Me.cpChartColor9.ColorIndex = -1
        Me.cpChartColor9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor9.Location = New System.Drawing.Point(370, 169)
        Me.cpChartColor9.Name = "cpChartColor9"
        Me.cpChartColor9.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor9.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.cpChartColor9, "Color applied to the ninth option in the chart. Click the color to change.")
        Me.cpChartColor9.UseLimitedColors = True
        '
        'lblChartColor7
        '
        Me.lblChartColor7.AutoSize = True
        Me.lblChartColor7.Location = New System.Drawing.Point(270, 116)
        Me.lblChartColor7.Name = "lblChartColor7"
        Me.lblChartColor7.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor7.TabIndex = 16
        Me.lblChartColor7.Text = "Chart Color 7:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor7, "Color applied to the seventh option in the chart. Click the color to change.")
        '
        'cpChartColor10
        '
        Me.cpChartColor10.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor10.Color = System.Drawing.Color.Gray
        Me.cpChartColor10.ColorIndex = -1
        Me.cpChartColor10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor10.Location = New System.Drawing.Point(370, 198)
        Me.cpChartColor10.Name = "cpChartColor10"
        Me.cpChartColor10.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor10.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cpChartColor10, "Color applied to the tenth option in the chart. Click the color to change.")
        Me.cpChartColor10.UseLimitedColors = True
        '
        'lblChartColor8
        '
        Me.lblChartColor8.AutoSize = True
        Me.lblChartColor8.Location = New System.Drawing.Point(270, 145)
        Me.lblChartColor8.Name = "lblChartColor8"
        Me.lblChartColor8.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor8.TabIndex = 18
        Me.lblChartColor8.Text = "Chart Color 8:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor8, "Color applied to the eighth option in the chart. Click the color to change.")
        '
        'cpChartColor8
        '
        Me.cpChartColor8.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor8.Color = System.Drawing.Color.Gray
        Me.cpChartColor8.ColorIndex = -1
        Me.cpChartColor8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor8.Location = New System.Drawing.Point(370, 140)
        Me.cpChartColor8.Name = "cpChartColor8"
        Me.cpChartColor8.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor8.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cpChartColor8, "Color applied to the eighth option in the chart. Click the color to change.")
        Me.cpChartColor8.UseLimitedColors = True
        '
        'lblChartColor9
        '
        Me.lblChartColor9.AutoSize = True
        Me.lblChartColor9.Location = New System.Drawing.Point(270, 174)
        Me.lblChartColor9.Name = "lblChartColor9"
        Me.lblChartColor9.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor9.TabIndex = 20
        Me.lblChartColor9.Text = "Chart Color 9:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor9, "Color applied to the ninth option in the chart. Click the color to change.")
        '
        'cpChartColor7
        '
        Me.cpChartColor7.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor7.Color = System.Drawing.Color.Gray
        Me.cpChartColor7.ColorIndex = -1
        Me.cpChartColor7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor7.Location = New System.Drawing.Point(370, 111)
        Me.cpChartColor7.Name = "cpChartColor7"
        Me.cpChartColor7.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor7.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cpChartColor7, "Color applied to the seventh option in the chart. Click the color to change.")
        Me.cpChartColor7.UseLimitedColors = True
        '
        'lblChartColor10
        '
        Me.lblChartColor10.AutoSize = True
        Me.lblChartColor10.Location = New System.Drawing.Point(270, 203)
        Me.lblChartColor10.Name = "lblChartColor10"
        Me.lblChartColor10.Size = New System.Drawing.Size(81, 13)
        Me.lblChartColor10.TabIndex = 22
        Me.lblChartColor10.Text = "Chart Color 10:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor10, "Color applied to the tenth option in the chart. Click the color to change.")
        '
        'cpChartColor6
        '
        Me.cpChartColor6.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor6.Color = System.Drawing.Color.Gray
        Me.cpChartColor6.ColorIndex = -1
        Me.cpChartColor6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor6.Location = New System.Drawing.Point(370, 82)
        Me.cpChartColor6.Name = "cpChartColor6"
        Me.cpChartColor6.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor6.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.cpChartColor6, "Color applied to the sixth option in the chart. Click the color to change.")
        Me.cpChartColor6.UseLimitedColors = True
        '
        'TtNumericBox1
        '
        Me.TtNumericBox1.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.TtNumericBox1.ForeColor = System.Drawing.Color.Gray
        Me.TtNumericBox1.Location = New System.Drawing.Point(202, 546)
        Me.TtNumericBox1.Name = "TtNumericBox1"
        Me.TtNumericBox1.RemoveLeadingZeroes = True
        Me.TtNumericBox1.Size = New System.Drawing.Size(100, 20)
        Me.TtNumericBox1.TabIndex = 75
        Me.TtNumericBox1.UsePlaceHolder = True
        Me.TtNumericBox1.ValidateOnEnter = False
        '
        'txtIncorrectPointVallue
        '
        Me.txtIncorrectPointVallue.AllowDecimal = True
        Me.txtIncorrectPointVallue.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtIncorrectPointVallue.ForeColor = System.Drawing.Color.Black
        Me.txtIncorrectPointVallue.Location = New System.Drawing.Point(157, 1183)
        Me.txtIncorrectPointVallue.Maximum = 10000.0R
        Me.txtIncorrectPointVallue.MaxLength = 8
        Me.txtIncorrectPointVallue.Minimum = -10000.0R
        Me.txtIncorrectPointVallue.Name = "txtIncorrectPointVallue"
        Me.txtIncorrectPointVallue.RemoveLeadingZeroes = True
        Me.txtIncorrectPointVallue.Size = New System.Drawing.Size(100, 20)
        Me.txtIncorrectPointVallue.TabIndex = 113
        Me.txtIncorrectPointVallue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIncorrectPointVallue.UsePlaceHolder = True
        Me.txtIncorrectPointVallue.ValidateOnEnter = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'TTTPSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.gbxPresentation)
        Me.Controls.Add(Me.gbxCompetitions)
        Me.Controls.Add(Me.gbxQuestions)
        Me.Controls.Add(Me.gbxCharts)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TTTPSettings"
        Me.Size = New System.Drawing.Size(471, 2151)
        Me.gbxPresentation.ResumeLayout(False)
        Me.gbxPresentation.PerformLayout()
        Me.gbxCompetitions.ResumeLayout(False)
        Me.gbxCompetitions.PerformLayout()
        Me.gbxQuestions.ResumeLayout(False)
        Me.gbxQuestions.PerformLayout()
        Me.gbxCharts.ResumeLayout(False)
        Me.gbxCharts.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
