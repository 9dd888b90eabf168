Namespace ValraRo
Partial Class TTTPAWSettings
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTTPAWSettings))
        Me.lblRotationInterval = New System.Windows.Forms.Label()
        Me.lblResponseGridText = New System.Windows.Forms.Label()
        Me.cboResponseGridText = New System.Windows.Forms.ComboBox()
        Me.lblResponseGridType = New System.Windows.Forms.Label()
        Me.cboDefaultType = New System.Windows.Forms.ComboBox()
        Me.cboChartLabels = New System.Windows.Forms.ComboBox()
        Me.lblChartLabels = New System.Windows.Forms.Label()
        Me.lblChartColor10 = New System.Windows.Forms.Label()
        Me.lblChartColor9 = New System.Windows.Forms.Label()
        Me.lblChartColor8 = New System.Windows.Forms.Label()
        Me.lblChartColor7 = New System.Windows.Forms.Label()
        Me.lblChartColor6 = New System.Windows.Forms.Label()
        Me.lblChartColor5 = New System.Windows.Forms.Label()
        Me.lblChartColor4 = New System.Windows.Forms.Label()
        Me.lblChartColor3 = New System.Windows.Forms.Label()
        Me.lblChartColor2 = New System.Windows.Forms.Label()
        Me.lblChartColor1 = New System.Windows.Forms.Label()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.cboResponseDivisor = New System.Windows.Forms.ComboBox()
        Me.lblResponseDivisor = New System.Windows.Forms.Label()
        Me.cboDefaultChartType = New System.Windows.Forms.ComboBox()
        Me.lblDefaultChartType = New System.Windows.Forms.Label()
        Me.cboChartValue = New System.Windows.Forms.ComboBox()
        Me.lblChartValue = New System.Windows.Forms.Label()
        Me.cboScoreCalculation_TeamScores = New System.Windows.Forms.ComboBox()
        Me.lblScoreCalculation_TeamScores = New System.Windows.Forms.Label()
        Me.cboTeamDisplayCount = New System.Windows.Forms.ComboBox()
        Me.lblTeamDisplayCount = New System.Windows.Forms.Label()
        Me.chkIncludeNegativePointTeams = New System.Windows.Forms.CheckBox()
        Me.lblTeamScores = New System.Windows.Forms.Label()
        Me.cboScoreCalculation_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.lblScoreCalculation_ParticipantScores = New System.Windows.Forms.Label()
        Me.cboParticipantCount_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.lblParticipantCount_ParticipantScores = New System.Windows.Forms.Label()
        Me.cboParticipantInfo_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.lblParticipantInfo_ParticipantScores = New System.Windows.Forms.Label()
        Me.lblParticipantScores = New System.Windows.Forms.Label()
        Me.cboParticipantCount = New System.Windows.Forms.ComboBox()
        Me.lblParticipantCount = New System.Windows.Forms.Label()
        Me.cboParticipantInfo = New System.Windows.Forms.ComboBox()
        Me.lblParticipantInfo = New System.Windows.Forms.Label()
        Me.chkDisplayCorrectRespondersOnly = New System.Windows.Forms.CheckBox()
        Me.lblFastestResponders = New System.Windows.Forms.Label()
        Me.chkAcceptFirstResponseOnly = New System.Windows.Forms.CheckBox()
        Me.chkCountdownTimer = New System.Windows.Forms.CheckBox()
        Me.lblCountdownSeconds = New System.Windows.Forms.Label()
        Me.lblPointValues = New System.Windows.Forms.Label()
        Me.cboQuickPollAnswers = New System.Windows.Forms.ComboBox()
        Me.lblQuickPollAnswers = New System.Windows.Forms.Label()
        Me.cboQuickPollFontFamily = New System.Windows.Forms.ComboBox()
        Me.lblQuickPollFont = New System.Windows.Forms.Label()
        Me.cboQuickPollFontSize = New System.Windows.Forms.ComboBox()
        Me.chkResponseGrid = New System.Windows.Forms.CheckBox()
        Me.cboResponseGridFontSize = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkShowQuestionList = New System.Windows.Forms.CheckBox()
        Me.chkShowPresentationWindow = New System.Windows.Forms.CheckBox()
        Me.cboRotationInterval = New System.Windows.Forms.ComboBox()
        Me.lblSeconds = New System.Windows.Forms.Label()
        Me.cpThirdResponse = New TTUI.TTColorPicker()
        Me.cpSecondResponse = New TTUI.TTColorPicker()
        Me.cpFirstResponse = New TTUI.TTColorPicker()
        Me.cpStartingCell = New TTUI.TTColorPicker()
        Me.txtIncorrectPointValue = New TTUI.TTNumericBox()
        Me.txtCorrectPointValue = New TTUI.TTNumericBox()
        Me.txtCountdownTime = New TTUI.TTNumericBox()
        Me.cpChartColor9 = New TTUI.TTColorPicker()
        Me.cpChartColor10 = New TTUI.TTColorPicker()
        Me.cpChartColor8 = New TTUI.TTColorPicker()
        Me.cpChartColor7 = New TTUI.TTColorPicker()
        Me.cpChartColor6 = New TTUI.TTColorPicker()
        Me.cpChartColor4 = New TTUI.TTColorPicker()
        Me.cpChartColor5 = New TTUI.TTColorPicker()
        Me.cpChartColor3 = New TTUI.TTColorPicker()
        Me.cpChartColor2 = New TTUI.TTColorPicker()
        Me.cpChartColor1 = New TTUI.TTColorPicker()
        Me.chkIncludeScreenshots = New System.Windows.Forms.CheckBox()
        Me.chkQPMultipleResponses = New System.Windows.Forms.CheckBox()
        Me.chkAllowDuplicates = New System.Windows.Forms.CheckBox()
        Me.chkAllOrNothingScoring = New System.Windows.Forms.CheckBox()
        Me.lblNumberOfResponse = New System.Windows.Forms.Label()
        Me.cboNumberOfResponses = New System.Windows.Forms.ComboBox()
        Me.cboBulletFormat = New System.Windows.Forms.ComboBox()
        Me.lblBulletFormat = New System.Windows.Forms.Label()
        Me.gbxPresentation = New TTUI.TTGroupBox()
        Me.lblCorrectPointValue = New System.Windows.Forms.Label()
        Me.lblIncorrectPointValues = New System.Windows.Forms.Label()
        Me.gbxCompetitions = New TTUI.TTGroupBox()
        Me.gbxCharts = New TTUI.TTGroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxPresentation.SuspendLayout()
        Me.gbxCompetitions.SuspendLayout()
        Me.gbxCharts.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRotationInterval
        '
        Me.lblRotationInterval.AutoSize = True
        Me.lblRotationInterval.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRotationInterval.Location = New System.Drawing.Point(53, 531)
        Me.lblRotationInterval.Name = "lblRotationInterval"
        Me.lblRotationInterval.Size = New System.Drawing.Size(93, 13)
        Me.lblRotationInterval.TabIndex = 78
        Me.lblRotationInterval.Text = "Rotation Interval:"
        Me.ToolTip1.SetToolTip(Me.lblRotationInterval, "Determines the number of seconds a Response/Non-Response Grid will pause between " &
        "intervals. The acceptable range is two to ten seconds.")
        '
        'lblResponseGridText
        '
        Me.lblResponseGridText.AutoSize = True
        Me.lblResponseGridText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResponseGridText.Location = New System.Drawing.Point(52, 500)
        Me.lblResponseGridText.Name = "lblResponseGridText"
        Me.lblResponseGridText.Size = New System.Drawing.Size(105, 13)
        Me.lblResponseGridText.TabIndex = 76
        Me.lblResponseGridText.Text = "Response Grid Text:"
        Me.ToolTip1.SetToolTip(Me.lblResponseGridText, "Determines what type of participant information is displayed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'cboResponseGridText
        '
        Me.cboResponseGridText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseGridText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboResponseGridText.FormattingEnabled = True
        Me.cboResponseGridText.Items.AddRange(New Object() {"Name and Device ID", "Name Only", "Device ID Only"})
        Me.cboResponseGridText.Location = New System.Drawing.Point(204, 495)
        Me.cboResponseGridText.Name = "cboResponseGridText"
        Me.cboResponseGridText.Size = New System.Drawing.Size(141, 21)
        Me.cboResponseGridText.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.cboResponseGridText, "Determines what type of participant information is displayed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'lblResponseGridType
        '
        Me.lblResponseGridType.AutoSize = True
        Me.lblResponseGridType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResponseGridType.Location = New System.Drawing.Point(51, 470)
        Me.lblResponseGridType.Name = "lblResponseGridType"
        Me.lblResponseGridType.Size = New System.Drawing.Size(107, 13)
        Me.lblResponseGridType.TabIndex = 74
        Me.lblResponseGridType.Text = "Response Grid Type:"
        Me.ToolTip1.SetToolTip(Me.lblResponseGridType, "Determines the default Response Grid type.")
        '
        'cboDefaultType
        '
        Me.cboDefaultType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefaultType.FormattingEnabled = True
        Me.cboDefaultType.Items.AddRange(New Object() {"Table", "Response", "Non-Response"})
        Me.cboDefaultType.Location = New System.Drawing.Point(204, 465)
        Me.cboDefaultType.Name = "cboDefaultType"
        Me.cboDefaultType.Size = New System.Drawing.Size(141, 21)
        Me.cboDefaultType.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.cboDefaultType, "Determines the default Response Grid type.")
        '
        'cboChartLabels
        '
        Me.cboChartLabels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartLabels.FormattingEnabled = True
        Me.cboChartLabels.Location = New System.Drawing.Point(155, 184)
        Me.cboChartLabels.Name = "cboChartLabels"
        Me.cboChartLabels.Size = New System.Drawing.Size(216, 21)
        Me.cboChartLabels.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cboChartLabels, "Determines if Answer Text or Bullets will be displayed in the chart labels and le" &
        "gends.")
        '
        'lblChartLabels
        '
        Me.lblChartLabels.AutoSize = True
        Me.lblChartLabels.Location = New System.Drawing.Point(25, 187)
        Me.lblChartLabels.Name = "lblChartLabels"
        Me.lblChartLabels.Size = New System.Drawing.Size(71, 13)
        Me.lblChartLabels.TabIndex = 21
        Me.lblChartLabels.Text = "Chart Labels:"
        Me.ToolTip1.SetToolTip(Me.lblChartLabels, "Determines if Answer Text or Bullets will be displayed in the chart labels and le" &
        "gends.")
        '
        'lblChartColor10
        '
        Me.lblChartColor10.AutoSize = True
        Me.lblChartColor10.Location = New System.Drawing.Point(272, 145)
        Me.lblChartColor10.Name = "lblChartColor10"
        Me.lblChartColor10.Size = New System.Drawing.Size(81, 13)
        Me.lblChartColor10.TabIndex = 19
        Me.lblChartColor10.Text = "Chart Color 10:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor10, "Color applied to the tenth option in the chart. Click the color to change.")
        '
        'lblChartColor9
        '
        Me.lblChartColor9.AutoSize = True
        Me.lblChartColor9.Location = New System.Drawing.Point(272, 116)
        Me.lblChartColor9.Name = "lblChartColor9"
        Me.lblChartColor9.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor9.TabIndex = 17
        Me.lblChartColor9.Text = "Chart Color 9:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor9, "Color applied to the ninth option in the chart. Click the color to change.")
        '
        'lblChartColor8
        '
        Me.lblChartColor8.AutoSize = True
        Me.lblChartColor8.Location = New System.Drawing.Point(272, 87)
        Me.lblChartColor8.Name = "lblChartColor8"
        Me.lblChartColor8.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor8.TabIndex = 15
        Me.lblChartColor8.Text = "Chart Color 8:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor8, "Color applied to the eighth option in the chart. Click the color to change.")
        '
        'lblChartColor7
        '
        Me.lblChartColor7.AutoSize = True
        Me.lblChartColor7.Location = New System.Drawing.Point(272, 58)
        Me.lblChartColor7.Name = "lblChartColor7"
        Me.lblChartColor7.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor7.TabIndex = 13
        Me.lblChartColor7.Text = "Chart Color 7:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor7, "Color applied to the seventh option in the chart. Click the color to change.")
        '
        'lblChartColor6
        '
        Me.lblChartColor6.AutoSize = True
        Me.lblChartColor6.Location = New System.Drawing.Point(272, 29)
        Me.lblChartColor6.Name = "lblChartColor6"
        Me.lblChartColor6.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor6.TabIndex = 11
        Me.lblChartColor6.Text = "Chart Color 6:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor6, "Color applied to the sixth option in the chart. Click the color to change.")
        '
        'lblChartColor5
        '
        Me.lblChartColor5.AutoSize = True
        Me.lblChartColor5.Location = New System.Drawing.Point(25, 145)
        Me.lblChartColor5.Name = "lblChartColor5"
        Me.lblChartColor5.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor5.TabIndex = 9
        Me.lblChartColor5.Text = "Chart Color 5:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor5, "Color applied to the fifth option in the chart. Click the color to change.")
        '
        'lblChartColor4
        '
        Me.lblChartColor4.AutoSize = True
        Me.lblChartColor4.Location = New System.Drawing.Point(25, 116)
        Me.lblChartColor4.Name = "lblChartColor4"
        Me.lblChartColor4.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor4.TabIndex = 7
        Me.lblChartColor4.Text = "Chart Color 4:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor4, "Color applied to the fourth option in the chart. Click the color to change.")
        '
        'lblChartColor3
        '
        Me.lblChartColor3.AutoSize = True
        Me.lblChartColor3.Location = New System.Drawing.Point(25, 87)
        Me.lblChartColor3.Name = "lblChartColor3"
        Me.lblChartColor3.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor3.TabIndex = 5
        Me.lblChartColor3.Text = "Chart Color 3:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor3, "Color applied to the third option in the chart. Click the color to change.")
        '
        'lblChartColor2
        '
        Me.lblChartColor2.AutoSize = True
        Me.lblChartColor2.Location = New System.Drawing.Point(25, 58)
        Me.lblChartColor2.Name = "lblChartColor2"
        Me.lblChartColor2.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor2.TabIndex = 3
        Me.lblChartColor2.Text = "Chart Color 2:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor2, "Color applied to the second option in the chart. Click the color to change.")
        '
        'lblChartColor1
        '
        Me.lblChartColor1.AutoSize = True
        Me.lblChartColor1.Location = New System.Drawing.Point(25, 29)
        Me.lblChartColor1.Name = "lblChartColor1"
        Me.lblChartColor1.Size = New System.Drawing.Size(75, 13)
        Me.lblChartColor1.TabIndex = 1
        Me.lblChartColor1.Text = "Chart Color 1:"
        Me.ToolTip1.SetToolTip(Me.lblChartColor1, "Color applied to the first option in the chart. Click the color to change.")
        '
        'chkShowResults
        '
        Me.chkShowResults.AutoSize = True
        Me.chkShowResults.Location = New System.Drawing.Point(28, 325)
        Me.chkShowResults.Name = "chkShowResults"
        Me.chkShowResults.Size = New System.Drawing.Size(90, 17)
        Me.chkShowResults.TabIndex = 29
        Me.chkShowResults.Text = "Show Results"
        Me.ToolTip1.SetToolTip(Me.chkShowResults, "When checked, a chart is displayed when polling is closed.")
        Me.chkShowResults.UseVisualStyleBackColor = True
        '
        'cboResponseDivisor
        '
        Me.cboResponseDivisor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseDivisor.FormattingEnabled = True
        Me.cboResponseDivisor.Location = New System.Drawing.Point(155, 291)
        Me.cboResponseDivisor.Name = "cboResponseDivisor"
        Me.cboResponseDivisor.Size = New System.Drawing.Size(216, 21)
        Me.cboResponseDivisor.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.cboResponseDivisor, resources.GetString("cboResponseDivisor.ToolTip"))
        '
        'lblResponseDivisor
        '
        Me.lblResponseDivisor.AutoSize = True
        Me.lblResponseDivisor.Location = New System.Drawing.Point(25, 294)
        Me.lblResponseDivisor.Name = "lblResponseDivisor"
        Me.lblResponseDivisor.Size = New System.Drawing.Size(93, 13)
        Me.lblResponseDivisor.TabIndex = 27
        Me.lblResponseDivisor.Text = "Response Divisor:"
        Me.ToolTip1.SetToolTip(Me.lblResponseDivisor, resources.GetString("lblResponseDivisor.ToolTip"))
        '
        'cboDefaultChartType
        '
        Me.cboDefaultChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultChartType.FormattingEnabled = True
        Me.cboDefaultChartType.Location = New System.Drawing.Point(155, 255)
        Me.cboDefaultChartType.Name = "cboDefaultChartType"
        Me.cboDefaultChartType.Size = New System.Drawing.Size(216, 21)
        Me.cboDefaultChartType.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.cboDefaultChartType, "Determines the default chart that is used for the presentation.")
        '
        'lblDefaultChartType
        '
        Me.lblDefaultChartType.AutoSize = True
        Me.lblDefaultChartType.Location = New System.Drawing.Point(25, 258)
        Me.lblDefaultChartType.Name = "lblDefaultChartType"
        Me.lblDefaultChartType.Size = New System.Drawing.Size(103, 13)
        Me.lblDefaultChartType.TabIndex = 25
        Me.lblDefaultChartType.Text = "Default Chart Type:"
        Me.ToolTip1.SetToolTip(Me.lblDefaultChartType, "Determines the default chart that is used for the presentation.")
        '
        'cboChartValue
        '
        Me.cboChartValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartValue.FormattingEnabled = True
        Me.cboChartValue.Location = New System.Drawing.Point(155, 219)
        Me.cboChartValue.Name = "cboChartValue"
        Me.cboChartValue.Size = New System.Drawing.Size(216, 21)
        Me.cboChartValue.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.cboChartValue, "Determines whether a Response Count (number of participants) or a percentage is d" &
        "isplayed. ")
        '
        'lblChartValue
        '
        Me.lblChartValue.AutoSize = True
        Me.lblChartValue.Location = New System.Drawing.Point(25, 222)
        Me.lblChartValue.Name = "lblChartValue"
        Me.lblChartValue.Size = New System.Drawing.Size(72, 13)
        Me.lblChartValue.TabIndex = 23
        Me.lblChartValue.Text = "Chart Values:"
        Me.ToolTip1.SetToolTip(Me.lblChartValue, "Determines whether a Response Count (number of participants) or a percentage is d" &
        "isplayed. ")
        '
        'cboScoreCalculation_TeamScores
        '
        Me.cboScoreCalculation_TeamScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScoreCalculation_TeamScores.FormattingEnabled = True
        Me.cboScoreCalculation_TeamScores.Location = New System.Drawing.Point(205, 373)
        Me.cboScoreCalculation_TeamScores.Name = "cboScoreCalculation_TeamScores"
        Me.cboScoreCalculation_TeamScores.Size = New System.Drawing.Size(141, 21)
        Me.cboScoreCalculation_TeamScores.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.cboScoreCalculation_TeamScores, resources.GetString("cboScoreCalculation_TeamScores.ToolTip"))
        '
        'lblScoreCalculation_TeamScores
        '
        Me.lblScoreCalculation_TeamScores.AutoSize = True
        Me.lblScoreCalculation_TeamScores.Location = New System.Drawing.Point(48, 376)
        Me.lblScoreCalculation_TeamScores.Name = "lblScoreCalculation_TeamScores"
        Me.lblScoreCalculation_TeamScores.Size = New System.Drawing.Size(93, 13)
        Me.lblScoreCalculation_TeamScores.TabIndex = 48
        Me.lblScoreCalculation_TeamScores.Text = "Score Calculation:"
        Me.ToolTip1.SetToolTip(Me.lblScoreCalculation_TeamScores, resources.GetString("lblScoreCalculation_TeamScores.ToolTip"))
        '
        'cboTeamDisplayCount
        '
        Me.cboTeamDisplayCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTeamDisplayCount.FormattingEnabled = True
        Me.cboTeamDisplayCount.Location = New System.Drawing.Point(205, 341)
        Me.cboTeamDisplayCount.Name = "cboTeamDisplayCount"
        Me.cboTeamDisplayCount.Size = New System.Drawing.Size(141, 21)
        Me.cboTeamDisplayCount.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.cboTeamDisplayCount, "The number of teams to be displayed in the window during polling.")
        '
        'lblTeamDisplayCount
        '
        Me.lblTeamDisplayCount.AutoSize = True
        Me.lblTeamDisplayCount.Location = New System.Drawing.Point(48, 344)
        Me.lblTeamDisplayCount.Name = "lblTeamDisplayCount"
        Me.lblTeamDisplayCount.Size = New System.Drawing.Size(106, 13)
        Me.lblTeamDisplayCount.TabIndex = 45
        Me.lblTeamDisplayCount.Text = "Team Display Count:"
        Me.ToolTip1.SetToolTip(Me.lblTeamDisplayCount, "The number of teams to be displayed in the window during polling.")
        '
        'chkIncludeNegativePointTeams
        '
        Me.chkIncludeNegativePointTeams.AutoSize = True
        Me.chkIncludeNegativePointTeams.Location = New System.Drawing.Point(49, 313)
        Me.chkIncludeNegativePointTeams.Name = "chkIncludeNegativePointTeams"
        Me.chkIncludeNegativePointTeams.Size = New System.Drawing.Size(205, 17)
        Me.chkIncludeNegativePointTeams.TabIndex = 47
        Me.chkIncludeNegativePointTeams.Text = "Include Teams with Less Than 1 Point"
        Me.ToolTip1.SetToolTip(Me.chkIncludeNegativePointTeams, "When checked, teams that have zero or negative points will be displayed in the wi" &
        "ndow.")
        Me.chkIncludeNegativePointTeams.UseVisualStyleBackColor = True
        '
        'lblTeamScores
        '
        Me.lblTeamScores.AutoSize = True
        Me.lblTeamScores.Location = New System.Drawing.Point(25, 286)
        Me.lblTeamScores.Name = "lblTeamScores"
        Me.lblTeamScores.Size = New System.Drawing.Size(68, 13)
        Me.lblTeamScores.TabIndex = 44
        Me.lblTeamScores.Text = "Team Scores"
        '
        'cboScoreCalculation_ParticipantScores
        '
        Me.cboScoreCalculation_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScoreCalculation_ParticipantScores.FormattingEnabled = True
        Me.cboScoreCalculation_ParticipantScores.Location = New System.Drawing.Point(205, 246)
        Me.cboScoreCalculation_ParticipantScores.Name = "cboScoreCalculation_ParticipantScores"
        Me.cboScoreCalculation_ParticipantScores.Size = New System.Drawing.Size(141, 21)
        Me.cboScoreCalculation_ParticipantScores.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.cboScoreCalculation_ParticipantScores, resources.GetString("cboScoreCalculation_ParticipantScores.ToolTip"))
        '
        'lblScoreCalculation_ParticipantScores
        '
        Me.lblScoreCalculation_ParticipantScores.AutoSize = True
        Me.lblScoreCalculation_ParticipantScores.Location = New System.Drawing.Point(48, 249)
        Me.lblScoreCalculation_ParticipantScores.Name = "lblScoreCalculation_ParticipantScores"
        Me.lblScoreCalculation_ParticipantScores.Size = New System.Drawing.Size(93, 13)
        Me.lblScoreCalculation_ParticipantScores.TabIndex = 42
        Me.lblScoreCalculation_ParticipantScores.Text = "Score Calculation:"
        Me.ToolTip1.SetToolTip(Me.lblScoreCalculation_ParticipantScores, resources.GetString("lblScoreCalculation_ParticipantScores.ToolTip"))
        '
        'cboParticipantCount_ParticipantScores
        '
        Me.cboParticipantCount_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantCount_ParticipantScores.FormattingEnabled = True
        Me.cboParticipantCount_ParticipantScores.Location = New System.Drawing.Point(205, 214)
        Me.cboParticipantCount_ParticipantScores.Name = "cboParticipantCount_ParticipantScores"
        Me.cboParticipantCount_ParticipantScores.Size = New System.Drawing.Size(141, 21)
        Me.cboParticipantCount_ParticipantScores.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.cboParticipantCount_ParticipantScores, "The number of participants to be displayed in the window during polling.")
        '
        'lblParticipantCount_ParticipantScores
        '
        Me.lblParticipantCount_ParticipantScores.AutoSize = True
        Me.lblParticipantCount_ParticipantScores.Location = New System.Drawing.Point(48, 217)
        Me.lblParticipantCount_ParticipantScores.Name = "lblParticipantCount_ParticipantScores"
        Me.lblParticipantCount_ParticipantScores.Size = New System.Drawing.Size(94, 13)
        Me.lblParticipantCount_ParticipantScores.TabIndex = 40
        Me.lblParticipantCount_ParticipantScores.Text = "Participant Count:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantCount_ParticipantScores, "The number of participants to be displayed in the window during polling.")
        '
        'cboParticipantInfo_ParticipantScores
        '
        Me.cboParticipantInfo_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo_ParticipantScores.FormattingEnabled = True
        Me.cboParticipantInfo_ParticipantScores.Location = New System.Drawing.Point(204, 182)
        Me.cboParticipantInfo_ParticipantScores.Name = "cboParticipantInfo_ParticipantScores"
        Me.cboParticipantInfo_ParticipantScores.Size = New System.Drawing.Size(141, 21)
        Me.cboParticipantInfo_ParticipantScores.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.cboParticipantInfo_ParticipantScores, "Select the type of participant information to be displayed from the drop-down men" &
        "u.")
        '
        'lblParticipantInfo_ParticipantScores
        '
        Me.lblParticipantInfo_ParticipantScores.AutoSize = True
        Me.lblParticipantInfo_ParticipantScores.Location = New System.Drawing.Point(47, 185)
        Me.lblParticipantInfo_ParticipantScores.Name = "lblParticipantInfo_ParticipantScores"
        Me.lblParticipantInfo_ParticipantScores.Size = New System.Drawing.Size(121, 13)
        Me.lblParticipantInfo_ParticipantScores.TabIndex = 38
        Me.lblParticipantInfo_ParticipantScores.Text = "Participant Information:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantInfo_ParticipantScores, "Select the type of participant information to be displayed from the drop-down men" &
        "u.")
        '
        'lblParticipantScores
        '
        Me.lblParticipantScores.AutoSize = True
        Me.lblParticipantScores.Location = New System.Drawing.Point(25, 157)
        Me.lblParticipantScores.Name = "lblParticipantScores"
        Me.lblParticipantScores.Size = New System.Drawing.Size(93, 13)
        Me.lblParticipantScores.TabIndex = 37
        Me.lblParticipantScores.Text = "Participant Scores"
        '
        'cboParticipantCount
        '
        Me.cboParticipantCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantCount.FormattingEnabled = True
        Me.cboParticipantCount.Location = New System.Drawing.Point(204, 107)
        Me.cboParticipantCount.Name = "cboParticipantCount"
        Me.cboParticipantCount.Size = New System.Drawing.Size(141, 21)
        Me.cboParticipantCount.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.cboParticipantCount, "The number of participants to be displayed in the window during polling.")
        '
        'lblParticipantCount
        '
        Me.lblParticipantCount.AutoSize = True
        Me.lblParticipantCount.Location = New System.Drawing.Point(48, 114)
        Me.lblParticipantCount.Name = "lblParticipantCount"
        Me.lblParticipantCount.Size = New System.Drawing.Size(94, 13)
        Me.lblParticipantCount.TabIndex = 35
        Me.lblParticipantCount.Text = "Participant Count:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantCount, "The number of participants to be displayed in the window during polling.")
        '
        'cboParticipantInfo
        '
        Me.cboParticipantInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo.FormattingEnabled = True
        Me.cboParticipantInfo.Location = New System.Drawing.Point(204, 79)
        Me.cboParticipantInfo.Name = "cboParticipantInfo"
        Me.cboParticipantInfo.Size = New System.Drawing.Size(141, 21)
        Me.cboParticipantInfo.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.cboParticipantInfo, "The type of participant information to be displayed in the window during polling." &
        "")
        '
        'lblParticipantInfo
        '
        Me.lblParticipantInfo.AutoSize = True
        Me.lblParticipantInfo.Location = New System.Drawing.Point(47, 82)
        Me.lblParticipantInfo.Name = "lblParticipantInfo"
        Me.lblParticipantInfo.Size = New System.Drawing.Size(121, 13)
        Me.lblParticipantInfo.TabIndex = 33
        Me.lblParticipantInfo.Text = "Participant Information:"
        Me.ToolTip1.SetToolTip(Me.lblParticipantInfo, "The type of participant information to be displayed in the window during polling." &
        "")
        '
        'chkDisplayCorrectRespondersOnly
        '
        Me.chkDisplayCorrectRespondersOnly.AutoSize = True
        Me.chkDisplayCorrectRespondersOnly.Location = New System.Drawing.Point(51, 50)
        Me.chkDisplayCorrectRespondersOnly.Name = "chkDisplayCorrectRespondersOnly"
        Me.chkDisplayCorrectRespondersOnly.Size = New System.Drawing.Size(184, 17)
        Me.chkDisplayCorrectRespondersOnly.TabIndex = 32
        Me.chkDisplayCorrectRespondersOnly.Text = "Display Correct Responders Only"
        Me.ToolTip1.SetToolTip(Me.chkDisplayCorrectRespondersOnly, "Only participants who responded correctly to the previous question will be displa" &
        "yed.")
        Me.chkDisplayCorrectRespondersOnly.UseVisualStyleBackColor = True
        '
        'lblFastestResponders
        '
        Me.lblFastestResponders.AutoSize = True
        Me.lblFastestResponders.Location = New System.Drawing.Point(25, 26)
        Me.lblFastestResponders.Name = "lblFastestResponders"
        Me.lblFastestResponders.Size = New System.Drawing.Size(103, 13)
        Me.lblFastestResponders.TabIndex = 31
        Me.lblFastestResponders.Text = "Fastest Responders"
        '
        'chkAcceptFirstResponseOnly
        '
        Me.chkAcceptFirstResponseOnly.AutoSize = True
        Me.chkAcceptFirstResponseOnly.Location = New System.Drawing.Point(25, 31)
        Me.chkAcceptFirstResponseOnly.Name = "chkAcceptFirstResponseOnly"
        Me.chkAcceptFirstResponseOnly.Size = New System.Drawing.Size(158, 17)
        Me.chkAcceptFirstResponseOnly.TabIndex = 51
        Me.chkAcceptFirstResponseOnly.Text = "Accept First Response Only"
        Me.ToolTip1.SetToolTip(Me.chkAcceptFirstResponseOnly, "When checked, DraleZa only accepts the first response sent by each participan" &
        "t.")
        Me.chkAcceptFirstResponseOnly.UseVisualStyleBackColor = True
        '
        'chkCountdownTimer
        '
        Me.chkCountdownTimer.AutoSize = True
        Me.chkCountdownTimer.Location = New System.Drawing.Point(25, 58)
        Me.chkCountdownTimer.Name = "chkCountdownTimer"
        Me.chkCountdownTimer.Size = New System.Drawing.Size(110, 17)
        Me.chkCountdownTimer.TabIndex = 52
        Me.chkCountdownTimer.Text = "Countdown Timer"
        Me.ToolTip1.SetToolTip(Me.chkCountdownTimer, "Determines if a countdown timer will be displayed automatically.")
        Me.chkCountdownTimer.UseVisualStyleBackColor = True
        '
        'lblCountdownSeconds
        '
        Me.lblCountdownSeconds.AutoSize = True
        Me.lblCountdownSeconds.Location = New System.Drawing.Point(51, 84)
        Me.lblCountdownSeconds.Name = "lblCountdownSeconds"
        Me.lblCountdownSeconds.Size = New System.Drawing.Size(109, 13)
        Me.lblCountdownSeconds.TabIndex = 53
        Me.lblCountdownSeconds.Text = "Countdown Seconds:"
        Me.ToolTip1.SetToolTip(Me.lblCountdownSeconds, "The number of seconds a countdown timer will display. The acceptable range is 1 - " &
        "999.")
        '
        'lblPointValues
        '
        Me.lblPointValues.AutoSize = True
        Me.lblPointValues.Location = New System.Drawing.Point(24, 138)
        Me.lblPointValues.Name = "lblPointValues"
        Me.lblPointValues.Size = New System.Drawing.Size(65, 13)
        Me.lblPointValues.TabIndex = 56
        Me.lblPointValues.Text = "Point Values"
        '
        'cboQuickPollAnswers
        '
        Me.cboQuickPollAnswers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickPollAnswers.FormattingEnabled = True
        Me.cboQuickPollAnswers.Location = New System.Drawing.Point(155, 218)
        Me.cboQuickPollAnswers.Name = "cboQuickPollAnswers"
        Me.cboQuickPollAnswers.Size = New System.Drawing.Size(190, 21)
        Me.cboQuickPollAnswers.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.cboQuickPollAnswers, "Determines the default number of answer choices for a Quick Poll question.")
        '
        'lblQuickPollAnswers
        '
        Me.lblQuickPollAnswers.AutoSize = True
        Me.lblQuickPollAnswers.Location = New System.Drawing.Point(28, 221)
        Me.lblQuickPollAnswers.Name = "lblQuickPollAnswers"
        Me.lblQuickPollAnswers.Size = New System.Drawing.Size(100, 13)
        Me.lblQuickPollAnswers.TabIndex = 61
        Me.lblQuickPollAnswers.Text = "Quick Poll Answers:"
        Me.ToolTip1.SetToolTip(Me.lblQuickPollAnswers, "Determines the default number of answer choices for a Quick Poll question.")
        '
        'cboQuickPollFontFamily
        '
        Me.cboQuickPollFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickPollFontFamily.FormattingEnabled = True
        Me.cboQuickPollFontFamily.Location = New System.Drawing.Point(155, 249)
        Me.cboQuickPollFontFamily.Name = "cboQuickPollFontFamily"
        Me.cboQuickPollFontFamily.Size = New System.Drawing.Size(123, 21)
        Me.cboQuickPollFontFamily.TabIndex = 64
        Me.ToolTip1.SetToolTip(Me.cboQuickPollFontFamily, "Determines the font on the Quick Poll question display.")
        '
        'lblQuickPollFont
        '
        Me.lblQuickPollFont.AutoSize = True
        Me.lblQuickPollFont.Location = New System.Drawing.Point(28, 252)
        Me.lblQuickPollFont.Name = "lblQuickPollFont"
        Me.lblQuickPollFont.Size = New System.Drawing.Size(81, 13)
        Me.lblQuickPollFont.TabIndex = 63
        Me.lblQuickPollFont.Text = "Quick Poll Font:"
        Me.ToolTip1.SetToolTip(Me.lblQuickPollFont, "Determines the font on the Quick Poll question display.")
        '
        'cboQuickPollFontSize
        '
        Me.cboQuickPollFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickPollFontSize.FormattingEnabled = True
        Me.cboQuickPollFontSize.Location = New System.Drawing.Point(284, 249)
        Me.cboQuickPollFontSize.Name = "cboQuickPollFontSize"
        Me.cboQuickPollFontSize.Size = New System.Drawing.Size(61, 21)
        Me.cboQuickPollFontSize.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.cboQuickPollFontSize, "Determines the font on the Quick Poll question display.")
        '
        'chkResponseGrid
        '
        Me.chkResponseGrid.AutoSize = True
        Me.chkResponseGrid.Location = New System.Drawing.Point(27, 443)
        Me.chkResponseGrid.Name = "chkResponseGrid"
        Me.chkResponseGrid.Size = New System.Drawing.Size(95, 17)
        Me.chkResponseGrid.TabIndex = 73
        Me.chkResponseGrid.Text = "Response Grid"
        Me.ToolTip1.SetToolTip(Me.chkResponseGrid, "When checked, the selected response grid type is displayed each time polling is o" &
        "pen.")
        Me.chkResponseGrid.UseVisualStyleBackColor = True
        '
        'cboResponseGridFontSize
        '
        Me.cboResponseGridFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseGridFontSize.FormattingEnabled = True
        Me.cboResponseGridFontSize.Location = New System.Drawing.Point(204, 557)
        Me.cboResponseGridFontSize.Name = "cboResponseGridFontSize"
        Me.cboResponseGridFontSize.Size = New System.Drawing.Size(61, 21)
        Me.cboResponseGridFontSize.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.cboResponseGridFontSize, "Determines the font size for the text displayed on the response grids.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(53, 562)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "Font Size:"
        Me.ToolTip1.SetToolTip(Me.Label1, "Determines the font size for the text displayed on the response grids.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(51, 696)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 13)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "Third Response Color:"
        Me.ToolTip1.SetToolTip(Me.Label2, "Determines the color of the cell when a participant submits a third response.")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(51, 665)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 13)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Second Response Color:"
        Me.ToolTip1.SetToolTip(Me.Label4, "Determines the color of the cell when a participant submits a second response.")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(51, 635)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 85
        Me.Label5.Text = "First Response Color:"
        Me.ToolTip1.SetToolTip(Me.Label5, "Determines the color of the cell when a participant submits a response.")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(52, 604)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 83
        Me.Label6.Text = "Starting Cell Color:"
        Me.ToolTip1.SetToolTip(Me.Label6, "Determines the Response/Non-Response Grid starting color.")
        '
        'chkShowQuestionList
        '
        Me.chkShowQuestionList.AutoSize = True
        Me.chkShowQuestionList.Location = New System.Drawing.Point(27, 731)
        Me.chkShowQuestionList.Name = "chkShowQuestionList"
        Me.chkShowQuestionList.Size = New System.Drawing.Size(117, 17)
        Me.chkShowQuestionList.TabIndex = 91
        Me.chkShowQuestionList.Text = "Show Question List"
        Me.ToolTip1.SetToolTip(Me.chkShowQuestionList, "The question list is displayed in a window beneath the Anywhere Polling showbar.")
        Me.chkShowQuestionList.UseVisualStyleBackColor = True
        '
        'chkShowPresentationWindow
        '
        Me.chkShowPresentationWindow.AutoSize = True
        Me.chkShowPresentationWindow.Location = New System.Drawing.Point(26, 760)
        Me.chkShowPresentationWindow.Name = "chkShowPresentationWindow"
        Me.chkShowPresentationWindow.Size = New System.Drawing.Size(157, 17)
        Me.chkShowPresentationWindow.TabIndex = 92
        Me.chkShowPresentationWindow.Text = "Show Presentation Window"
        Me.ToolTip1.SetToolTip(Me.chkShowPresentationWindow, "Displays the polling questions in a resizable window. The show presentation wind" &
        "ow only applies if a question list is loaded.")
        Me.chkShowPresentationWindow.UseVisualStyleBackColor = True
        '
        'cboRotationInterval
        '
        Me.cboRotationInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRotationInterval.FormattingEnabled = True
        Me.cboRotationInterval.Location = New System.Drawing.Point(204, 526)
        Me.cboRotationInterval.Name = "cboRotationInterval"
        Me.cboRotationInterval.Size = New System.Drawing.Size(141, 21)
        Me.cboRotationInterval.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.cboRotationInterval, "Determines the number of seconds a Response/Non-Response Grid will pause between " &
        "intervals. The acceptable range is two to ten seconds.")
        '
        'lblSeconds
        '
        Me.lblSeconds.AutoSize = True
        Me.lblSeconds.Location = New System.Drawing.Point(351, 530)
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Size = New System.Drawing.Size(46, 13)
        Me.lblSeconds.TabIndex = 80
        Me.lblSeconds.Text = "seconds"
        '
        'cpThirdResponse
        '
        Me.cpThirdResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpThirdResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpThirdResponse.Color = System.Drawing.Color.Gray
        Me.cpThirdResponse.ColorIndex = -1
        Me.cpThirdResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpThirdResponse.Location = New System.Drawing.Point(204, 687)
        Me.cpThirdResponse.Name = "cpThirdResponse"
        Me.cpThirdResponse.Size = New System.Drawing.Size(61, 23)
        Me.cpThirdResponse.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.cpThirdResponse, "Determines the color of the cell when a participant submits a third response.")
        Me.cpThirdResponse.UseLimitedColors = False
        '
        'cpSecondResponse
        '
        Me.cpSecondResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpSecondResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpSecondResponse.Color = System.Drawing.Color.Gray
        Me.cpSecondResponse.ColorIndex = -1
        Me.cpSecondResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpSecondResponse.Location = New System.Drawing.Point(204, 658)
        Me.cpSecondResponse.Name = "cpSecondResponse"
        Me.cpSecondResponse.Size = New System.Drawing.Size(61, 23)
        Me.cpSecondResponse.TabIndex = 88
        Me.ToolTip1.SetToolTip(Me.cpSecondResponse, "Determines the color of the cell when a participant submits a second response.")
        Me.cpSecondResponse.UseLimitedColors = False
        '
        'cpFirstResponse
        '
        Me.cpFirstResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpFirstResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpFirstResponse.Color = System.Drawing.Color.Gray
        Me.cpFirstResponse.ColorIndex = -1
        Me.cpFirstResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpFirstResponse.Location = New System.Drawing.Point(204, 629)
        Me.cpFirstResponse.Name = "cpFirstResponse"
        Me.cpFirstResponse.Size = New System.Drawing.Size(61, 23)
        Me.cpFirstResponse.TabIndex = 86
        Me.ToolTip1.SetToolTip(Me.cpFirstResponse, "Determines the color of the cell when a participant submits a response.")
        Me.cpFirstResponse.UseLimitedColors = False
        '
        'cpStartingCell
        '
        Me.cpStartingCell.BackColor = System.Drawing.Color.Transparent
        Me.cpStartingCell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpStartingCell.Color = System.Drawing.Color.Gray
        Me.cpStartingCell.ColorIndex = -1
        Me.cpStartingCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpStartingCell.Location = New System.Drawing.Point(204, 600)
        Me.cpStartingCell.Name = "cpStartingCell"
        Me.cpStartingCell.Size = New System.Drawing.Size(61, 23)
        Me.cpStartingCell.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.cpStartingCell, "Determines the Response/Non-Response Grid starting color.")
        Me.cpStartingCell.UseLimitedColors = False
        '
        'txtIncorrectPointValue
        '
        Me.txtIncorrectPointValue.AllowDecimal = True
        Me.txtIncorrectPointValue.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtIncorrectPointValue.ForeColor = System.Drawing.Color.Black
        Me.txtIncorrectPointValue.Location = New System.Drawing.Point(204, 186)
        Me.txtIncorrectPointValue.Maximum = 10000.0R
        Me.txtIncorrectPointValue.MaxLength = 8
        Me.txtIncorrectPointValue.Minimum = -10000.0R
        Me.txtIncorrectPointValue.Name = "txtIncorrectPointValue"
        Me.txtIncorrectPointValue.RemoveLeadingZeroes = True
        Me.txtIncorrectPointValue.Size = New System.Drawing.Size(141, 21)
        Me.txtIncorrectPointValue.TabIndex = 60
        Me.txtIncorrectPointValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIncorrectPointValue, "The default point value for new incorrect answers in the presentation.")
        Me.txtIncorrectPointValue.UsePlaceHolder = True
        Me.txtIncorrectPointValue.ValidateOnEnter = False
        '
        'txtCorrectPointValue
        '
        Me.txtCorrectPointValue.AllowDecimal = True
        Me.txtCorrectPointValue.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtCorrectPointValue.ForeColor = System.Drawing.Color.Black
        Me.txtCorrectPointValue.Location = New System.Drawing.Point(204, 157)
        Me.txtCorrectPointValue.Maximum = 10000.0R
        Me.txtCorrectPointValue.MaxLength = 8
        Me.txtCorrectPointValue.Minimum = -10000.0R
        Me.txtCorrectPointValue.Name = "txtCorrectPointValue"
        Me.txtCorrectPointValue.RemoveLeadingZeroes = True
        Me.txtCorrectPointValue.Size = New System.Drawing.Size(141, 21)
        Me.txtCorrectPointValue.TabIndex = 58
        Me.txtCorrectPointValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCorrectPointValue, "The default point value for new correct answers in the presentation.")
        Me.txtCorrectPointValue.UsePlaceHolder = True
        Me.txtCorrectPointValue.ValidateOnEnter = False
        '
        'txtCountdownTime
        '
        Me.txtCountdownTime.BlankAction = TTUI.TTNumericBox.RevertType.None
        Me.txtCountdownTime.ForeColor = System.Drawing.Color.Gray
        Me.txtCountdownTime.Location = New System.Drawing.Point(204, 81)
        Me.txtCountdownTime.Maximum = 999.0R
        Me.txtCountdownTime.Minimum = 1.0R
        Me.txtCountdownTime.Name = "txtCountdownTime"
        Me.txtCountdownTime.RemoveLeadingZeroes = True
        Me.txtCountdownTime.Size = New System.Drawing.Size(141, 21)
        Me.txtCountdownTime.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.txtCountdownTime, "The number of seconds a countdown timer will display. The acceptable range is 1 - " &
        "999.")
        Me.txtCountdownTime.UsePlaceHolder = True
        Me.txtCountdownTime.ValidateOnEnter = False
        '
        'cpChartColor9
        '
        Me.cpChartColor9.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor9.Color = System.Drawing.Color.Gray
        Me.cpChartColor9.ColorIndex = -1
        Me.cpChartColor9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor9.Location = New System.Drawing.Point(368, 111)
        Me.cpChartColor9.Name = "cpChartColor9"
        Me.cpChartColor9.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor9.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cpChartColor9, "Color applied to the ninth option in the chart. Click the color to change.")
        Me.cpChartColor9.UseLimitedColors = False
        '
        'cpChartColor10
        '
        Me.cpChartColor10.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor10.Color = System.Drawing.Color.Gray
        Me.cpChartColor10.ColorIndex = -1
        Me.cpChartColor10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor10.Location = New System.Drawing.Point(368, 140)
        Me.cpChartColor10.Name = "cpChartColor10"
        Me.cpChartColor10.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor10.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.cpChartColor10, "Color applied to the tenth option in the chart. Click the color to change.")
        Me.cpChartColor10.UseLimitedColors = False
        '
        'cpChartColor8
        '
        Me.cpChartColor8.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor8.Color = System.Drawing.Color.Gray
        Me.cpChartColor8.ColorIndex = -1
        Me.cpChartColor8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor8.Location = New System.Drawing.Point(368, 82)
        Me.cpChartColor8.Name = "cpChartColor8"
        Me.cpChartColor8.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor8.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cpChartColor8, "Color applied to the eighth option in the chart. Click the color to change.")
        Me.cpChartColor8.UseLimitedColors = False
        '
        'cpChartColor7
        '
        Me.cpChartColor7.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor7.Color = System.Drawing.Color.Gray
        Me.cpChartColor7.ColorIndex = -1
        Me.cpChartColor7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor7.Location = New System.Drawing.Point(368, 53)
        Me.cpChartColor7.Name = "cpChartColor7"
        Me.cpChartColor7.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor7.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.cpChartColor7, "Color applied to the seventh option in the chart. Click the color to change.")
        Me.cpChartColor7.UseLimitedColors = False
        '
        'cpChartColor6
        '
        Me.cpChartColor6.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor6.Color = System.Drawing.Color.Gray
        Me.cpChartColor6.ColorIndex = -1
        Me.cpChartColor6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor6.Location = New System.Drawing.Point(368, 24)
        Me.cpChartColor6.Name = "cpChartColor6"
        Me.cpChartColor6.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor6.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cpChartColor6, "Color applied to the sixth option in the chart. Click the color to change.")
        Me.cpChartColor6.UseLimitedColors = False
        '
        'cpChartColor4
        '
        Me.cpChartColor4.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor4.Color = System.Drawing.Color.Gray
        Me.cpChartColor4.ColorIndex = -1
        Me.cpChartColor4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor4.Location = New System.Drawing.Point(155, 111)
        Me.cpChartColor4.Name = "cpChartColor4"
        Me.cpChartColor4.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor4.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cpChartColor4, "Color applied to the fourth option in the chart. Click the color to change.")
        Me.cpChartColor4.UseLimitedColors = False
        '
        'cpChartColor5
        '
        Me.cpChartColor5.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor5.Color = System.Drawing.Color.Gray
        Me.cpChartColor5.ColorIndex = -1
        Me.cpChartColor5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor5.Location = New System.Drawing.Point(155, 140)
        Me.cpChartColor5.Name = "cpChartColor5"
        Me.cpChartColor5.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor5.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cpChartColor5, "Color applied to the fifth option in the chart. Click the color to change.")
        Me.cpChartColor5.UseLimitedColors = False
        '
        'cpChartColor3
        '
        Me.cpChartColor3.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor3.Color = System.Drawing.Color.Gray
        Me.cpChartColor3.ColorIndex = -1
        Me.cpChartColor3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor3.Location = New System.Drawing.Point(155, 82)
        Me.cpChartColor3.Name = "cpChartColor3"
        Me.cpChartColor3.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor3.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cpChartColor3, "Color applied to the third option in the chart. Click the color to change.")
        Me.cpChartColor3.UseLimitedColors = False
        '
        'cpChartColor2
        '
        Me.cpChartColor2.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor2.Color = System.Drawing.Color.Gray
        Me.cpChartColor2.ColorIndex = -1
        Me.cpChartColor2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor2.Location = New System.Drawing.Point(155, 53)
        Me.cpChartColor2.Name = "cpChartColor2"
        Me.cpChartColor2.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor2.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cpChartColor2, "Color applied to the second option in the chart. Click the color to change.")
        Me.cpChartColor2.UseLimitedColors = False
        '
        'cpChartColor1
        '
        Me.cpChartColor1.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor1.Color = System.Drawing.Color.Gray
        Me.cpChartColor1.ColorIndex = -1
        Me.cpChartColor1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cpChartColor1.Location = New System.Drawing.Point(155, 24)
        Me.cpChartColor1.Name = "cpChartColor1"
        Me.cpChartColor1.Size = New System.Drawing.Size(61, 23)
        Me.cpChartColor1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cpChartColor1, "Color applied to the first option in the chart. Click the color to change.")
        Me.cpChartColor1.UseLimitedColors = False
        '
        'chkIncludeScreenshots
        '
        Me.chkIncludeScreenshots.AutoSize = True
        Me.chkIncludeScreenshots.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeScreenshots.Location = New System.Drawing.Point(25, 110)
        Me.chkIncludeScreenshots.Name = "chkIncludeScreenshots"
        Me.chkIncludeScreenshots.Size = New System.Drawing.Size(123, 17)
        Me.chkIncludeScreenshots.TabIndex = 55
        Me.chkIncludeScreenshots.Text = "Include Screenshots"
        Me.ToolTip1.SetToolTip(Me.chkIncludeScreenshots, "When checked, the screenshots are automatically saved with each session for repor" &
        "ts and session editing.")
        Me.chkIncludeScreenshots.UseVisualStyleBackColor = True
        '
        'chkQPMultipleResponses
        '
        Me.chkQPMultipleResponses.AutoSize = True
        Me.chkQPMultipleResponses.Location = New System.Drawing.Point(25, 317)
        Me.chkQPMultipleResponses.Name = "chkQPMultipleResponses"
        Me.chkQPMultipleResponses.Size = New System.Drawing.Size(165, 17)
        Me.chkQPMultipleResponses.TabIndex = 68
        Me.chkQPMultipleResponses.Text = "Quick Poll Multiple Responses"
        Me.ToolTip1.SetToolTip(Me.chkQPMultipleResponses, "Allow participants to send more than one response to a question.")
        Me.chkQPMultipleResponses.UseVisualStyleBackColor = True
        '
        'chkAllowDuplicates
        '
        Me.chkAllowDuplicates.AutoSize = True
        Me.chkAllowDuplicates.Location = New System.Drawing.Point(68, 377)
        Me.chkAllowDuplicates.Name = "chkAllowDuplicates"
        Me.chkAllowDuplicates.Size = New System.Drawing.Size(103, 17)
        Me.chkAllowDuplicates.TabIndex = 71
        Me.chkAllowDuplicates.Text = "Allow Duplicates"
        Me.ToolTip1.SetToolTip(Me.chkAllowDuplicates, "When checked, the participants are allowed to select the same answer choice more" &
        " than once.")
        Me.chkAllowDuplicates.UseVisualStyleBackColor = True
        '
        'chkAllOrNothingScoring
        '
        Me.chkAllOrNothingScoring.AutoSize = True
        Me.chkAllOrNothingScoring.Location = New System.Drawing.Point(68, 407)
        Me.chkAllOrNothingScoring.Name = "chkAllOrNothingScoring"
        Me.chkAllOrNothingScoring.Size = New System.Drawing.Size(128, 17)
        Me.chkAllOrNothingScoring.TabIndex = 72
        Me.chkAllOrNothingScoring.Text = "All or Nothing Scoring"
        Me.ToolTip1.SetToolTip(Me.chkAllOrNothingScoring, "When checked, the participant must choose all correct answers to receive points.")
        Me.chkAllOrNothingScoring.UseVisualStyleBackColor = True
        '
        'lblNumberOfResponse
        '
        Me.lblNumberOfResponse.AutoSize = True
        Me.lblNumberOfResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfResponse.Location = New System.Drawing.Point(51, 346)
        Me.lblNumberOfResponse.Name = "lblNumberOfResponse"
        Me.lblNumberOfResponse.Size = New System.Drawing.Size(116, 13)
        Me.lblNumberOfResponse.TabIndex = 69
        Me.lblNumberOfResponse.Text = "Number of Responses:"
        Me.ToolTip1.SetToolTip(Me.lblNumberOfResponse, "Select the number of responses allowed for each participant from the drop-down me" &
        "nu.")
        '
        'cboNumberOfResponses
        '
        Me.cboNumberOfResponses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumberOfResponses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNumberOfResponses.FormattingEnabled = True
        Me.cboNumberOfResponses.Location = New System.Drawing.Point(204, 343)
        Me.cboNumberOfResponses.Name = "cboNumberOfResponses"
        Me.cboNumberOfResponses.Size = New System.Drawing.Size(141, 21)
        Me.cboNumberOfResponses.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.cboNumberOfResponses, "Select the number of responses allowed for each participant from the drop-down me" &
        "nu.")
        '
        'cboBulletFormat
        '
        Me.cboBulletFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBulletFormat.FormattingEnabled = True
        Me.cboBulletFormat.Location = New System.Drawing.Point(155, 280)
        Me.cboBulletFormat.Name = "cboBulletFormat"
        Me.cboBulletFormat.Size = New System.Drawing.Size(190, 21)
        Me.cboBulletFormat.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.cboBulletFormat, "Determines the type of answer bullets on the Quick Poll question display.")
        '
        'lblBulletFormat
        '
        Me.lblBulletFormat.AutoSize = True
        Me.lblBulletFormat.Location = New System.Drawing.Point(28, 283)
        Me.lblBulletFormat.Name = "lblBulletFormat"
        Me.lblBulletFormat.Size = New System.Drawing.Size(74, 13)
        Me.lblBulletFormat.TabIndex = 66
        Me.lblBulletFormat.Text = "Bullet Format:"
        Me.ToolTip1.SetToolTip(Me.lblBulletFormat, "Determines the type of answer bullets on the Quick Poll question display.")
        '
        'gbxPresentation
        '
        Me.gbxPresentation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPresentation.BackColor = System.Drawing.Color.Transparent
        Me.gbxPresentation.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresentation.BorderThickness = 1
        Me.gbxPresentation.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxPresentation.Controls.Add(Me.cboBulletFormat)
        Me.gbxPresentation.Controls.Add(Me.chkAcceptFirstResponseOnly)
        Me.gbxPresentation.Controls.Add(Me.lblBulletFormat)
        Me.gbxPresentation.Controls.Add(Me.cboDefaultType)
        Me.gbxPresentation.Controls.Add(Me.lblNumberOfResponse)
        Me.gbxPresentation.Controls.Add(Me.lblResponseGridType)
        Me.gbxPresentation.Controls.Add(Me.cboNumberOfResponses)
        Me.gbxPresentation.Controls.Add(Me.cboResponseGridText)
        Me.gbxPresentation.Controls.Add(Me.chkAllOrNothingScoring)
        Me.gbxPresentation.Controls.Add(Me.lblResponseGridText)
        Me.gbxPresentation.Controls.Add(Me.chkAllowDuplicates)
        Me.gbxPresentation.Controls.Add(Me.lblRotationInterval)
        Me.gbxPresentation.Controls.Add(Me.chkQPMultipleResponses)
        Me.gbxPresentation.Controls.Add(Me.chkCountdownTimer)
        Me.gbxPresentation.Controls.Add(Me.chkIncludeScreenshots)
        Me.gbxPresentation.Controls.Add(Me.lblCountdownSeconds)
        Me.gbxPresentation.Controls.Add(Me.cboRotationInterval)
        Me.gbxPresentation.Controls.Add(Me.txtCountdownTime)
        Me.gbxPresentation.Controls.Add(Me.lblSeconds)
        Me.gbxPresentation.Controls.Add(Me.lblCorrectPointValue)
        Me.gbxPresentation.Controls.Add(Me.chkShowPresentationWindow)
        Me.gbxPresentation.Controls.Add(Me.lblIncorrectPointValues)
        Me.gbxPresentation.Controls.Add(Me.chkShowQuestionList)
        Me.gbxPresentation.Controls.Add(Me.txtCorrectPointValue)
        Me.gbxPresentation.Controls.Add(Me.cpThirdResponse)
        Me.gbxPresentation.Controls.Add(Me.txtIncorrectPointValue)
        Me.gbxPresentation.Controls.Add(Me.cpSecondResponse)
        Me.gbxPresentation.Controls.Add(Me.lblPointValues)
        Me.gbxPresentation.Controls.Add(Me.cpFirstResponse)
        Me.gbxPresentation.Controls.Add(Me.lblQuickPollAnswers)
        Me.gbxPresentation.Controls.Add(Me.cpStartingCell)
        Me.gbxPresentation.Controls.Add(Me.cboQuickPollAnswers)
        Me.gbxPresentation.Controls.Add(Me.Label2)
        Me.gbxPresentation.Controls.Add(Me.lblQuickPollFont)
        Me.gbxPresentation.Controls.Add(Me.Label4)
        Me.gbxPresentation.Controls.Add(Me.cboQuickPollFontFamily)
        Me.gbxPresentation.Controls.Add(Me.Label5)
        Me.gbxPresentation.Controls.Add(Me.cboQuickPollFontSize)
        Me.gbxPresentation.Controls.Add(Me.Label6)
        Me.gbxPresentation.Controls.Add(Me.chkResponseGrid)
        Me.gbxPresentation.Controls.Add(Me.Label1)
        Me.gbxPresentation.Controls.Add(Me.cboResponseGridFontSize)
        Me.gbxPresentation.CornerRadius = 12
        Me.gbxPresentation.DrawGradientBox = False
        Me.gbxPresentation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxPresentation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresentation.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxPresentation.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxPresentation.Location = New System.Drawing.Point(12, 822)
        Me.gbxPresentation.Name = "gbxPresentation"
        Me.gbxPresentation.Size = New System.Drawing.Size(476, 792)
        Me.gbxPresentation.TabIndex = 2
        Me.gbxPresentation.TabStop = False
        Me.gbxPresentation.Text = "Presentation"
        Me.gbxPresentation.TextBackColor = System.Drawing.Color.White
        Me.gbxPresentation.TitleInBorder = False
        '
        'lblCorrectPointValue
        '
        Me.lblCorrectPointValue.AutoSize = True
        Me.lblCorrectPointValue.Location = New System.Drawing.Point(51, 163)
        Me.lblCorrectPointValue.Name = "lblCorrectPointValue"
        Me.lblCorrectPointValue.Size = New System.Drawing.Size(47, 13)
        Me.lblCorrectPointValue.TabIndex = 57
        Me.lblCorrectPointValue.Text = "Correct:"
        '
        'lblIncorrectPointValues
        '
        Me.lblIncorrectPointValues.AutoSize = True
        Me.lblIncorrectPointValues.Location = New System.Drawing.Point(51, 189)
        Me.lblIncorrectPointValues.Name = "lblIncorrectPointValues"
        Me.lblIncorrectPointValues.Size = New System.Drawing.Size(55, 13)
        Me.lblIncorrectPointValues.TabIndex = 59
        Me.lblIncorrectPointValues.Text = "Incorrect:"
        '
        'gbxCompetitions
        '
        Me.gbxCompetitions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCompetitions.BackColor = System.Drawing.Color.Transparent
        Me.gbxCompetitions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCompetitions.BorderThickness = 1
        Me.gbxCompetitions.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxCompetitions.Controls.Add(Me.lblFastestResponders)
        Me.gbxCompetitions.Controls.Add(Me.cboScoreCalculation_TeamScores)
        Me.gbxCompetitions.Controls.Add(Me.chkDisplayCorrectRespondersOnly)
        Me.gbxCompetitions.Controls.Add(Me.lblScoreCalculation_TeamScores)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantInfo)
        Me.gbxCompetitions.Controls.Add(Me.cboTeamDisplayCount)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantInfo)
        Me.gbxCompetitions.Controls.Add(Me.lblTeamDisplayCount)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantCount)
        Me.gbxCompetitions.Controls.Add(Me.chkIncludeNegativePointTeams)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantCount)
        Me.gbxCompetitions.Controls.Add(Me.lblTeamScores)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.cboScoreCalculation_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantInfo_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.lblScoreCalculation_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantInfo_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.cboParticipantCount_ParticipantScores)
        Me.gbxCompetitions.Controls.Add(Me.lblParticipantCount_ParticipantScores)
        Me.gbxCompetitions.CornerRadius = 12
        Me.gbxCompetitions.DrawGradientBox = False
        Me.gbxCompetitions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCompetitions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCompetitions.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCompetitions.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCompetitions.Location = New System.Drawing.Point(12, 379)
        Me.gbxCompetitions.Name = "gbxCompetitions"
        Me.gbxCompetitions.Size = New System.Drawing.Size(476, 423)
        Me.gbxCompetitions.TabIndex = 1
        Me.gbxCompetitions.TabStop = False
        Me.gbxCompetitions.Text = "Competitions"
        Me.gbxCompetitions.TextBackColor = System.Drawing.Color.White
        Me.gbxCompetitions.TitleInBorder = False
        '
        'gbxCharts
        '
        Me.gbxCharts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCharts.BackColor = System.Drawing.Color.Transparent
        Me.gbxCharts.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCharts.BorderThickness = 1
        Me.gbxCharts.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxCharts.Controls.Add(Me.lblChartColor1)
        Me.gbxCharts.Controls.Add(Me.chkShowResults)
        Me.gbxCharts.Controls.Add(Me.lblChartColor2)
        Me.gbxCharts.Controls.Add(Me.cboResponseDivisor)
        Me.gbxCharts.Controls.Add(Me.lblChartColor3)
        Me.gbxCharts.Controls.Add(Me.lblResponseDivisor)
        Me.gbxCharts.Controls.Add(Me.lblChartColor4)
        Me.gbxCharts.Controls.Add(Me.cboDefaultChartType)
        Me.gbxCharts.Controls.Add(Me.lblChartColor5)
        Me.gbxCharts.Controls.Add(Me.lblDefaultChartType)
        Me.gbxCharts.Controls.Add(Me.cpChartColor1)
        Me.gbxCharts.Controls.Add(Me.cboChartValue)
        Me.gbxCharts.Controls.Add(Me.cpChartColor2)
        Me.gbxCharts.Controls.Add(Me.lblChartValue)
        Me.gbxCharts.Controls.Add(Me.cpChartColor3)
        Me.gbxCharts.Controls.Add(Me.cboChartLabels)
        Me.gbxCharts.Controls.Add(Me.cpChartColor5)
        Me.gbxCharts.Controls.Add(Me.lblChartLabels)
        Me.gbxCharts.Controls.Add(Me.cpChartColor4)
        Me.gbxCharts.Controls.Add(Me.cpChartColor9)
        Me.gbxCharts.Controls.Add(Me.lblChartColor6)
        Me.gbxCharts.Controls.Add(Me.cpChartColor10)
        Me.gbxCharts.Controls.Add(Me.lblChartColor7)
        Me.gbxCharts.Controls.Add(Me.cpChartColor8)
        Me.gbxCharts.Controls.Add(Me.lblChartColor8)
        Me.gbxCharts.Controls.Add(Me.cpChartColor7)
        Me.gbxCharts.Controls.Add(Me.lblChartColor9)
        Me.gbxCharts.Controls.Add(Me.cpChartColor6)
        Me.gbxCharts.Controls.Add(Me.lblChartColor10)
        Me.gbxCharts.CornerRadius = 12
        Me.gbxCharts.DrawGradientBox = False
        Me.gbxCharts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCharts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCharts.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCharts.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCharts.Location = New System.Drawing.Point(12, 8)
        Me.gbxCharts.Name = "gbxCharts"
        Me.gbxCharts.Size = New System.Drawing.Size(476, 353)
        Me.gbxCharts.TabIndex = 0
        Me.gbxCharts.TabStop = False
        Me.gbxCharts.Text = "Charts"
        Me.gbxCharts.TextBackColor = System.Drawing.Color.White
        Me.gbxCharts.TitleInBorder = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'TTTPAWSettings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.gbxCompetitions)
        Me.Controls.Add(Me.gbxPresentation)
        Me.Controls.Add(Me.gbxCharts)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TTTPAWSettings"
        Me.Size = New System.Drawing.Size(502, 1630)
        Me.gbxPresentation.ResumeLayout(False)
        Me.gbxPresentation.PerformLayout()
        Me.gbxCompetitions.ResumeLayout(False)
        Me.gbxCompetitions.PerformLayout()
        Me.gbxCharts.ResumeLayout(False)
        Me.gbxCharts.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
