Namespace TurningPoint
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTTPAWSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTTPAWSettings))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIncludeNonResponders = New System.Windows.Forms.CheckBox()
        Me.cboScoreCalculation_TeamScores = New System.Windows.Forms.ComboBox()
        Me.chkDisplayCorrectRespondersOnly = New System.Windows.Forms.CheckBox()
        Me.lblScoreCalculation_TeamScores = New System.Windows.Forms.Label()
        Me.lblParticipantInfo = New System.Windows.Forms.Label()
        Me.cboTeamDisplayCount = New System.Windows.Forms.ComboBox()
        Me.cboParticipantInfo = New System.Windows.Forms.ComboBox()
        Me.lblTeamDisplayCount = New System.Windows.Forms.Label()
        Me.lblParticipantCount = New System.Windows.Forms.Label()
        Me.chkIncludeNegativePointTeams = New System.Windows.Forms.CheckBox()
        Me.cboParticipantCount = New System.Windows.Forms.ComboBox()
        Me.cboScoreCalculation_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.lblParticipantInfo_ParticipantScores = New System.Windows.Forms.Label()
        Me.lblScoreCalculation_ParticipantScores = New System.Windows.Forms.Label()
        Me.cboParticipantInfo_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.cboParticipantCount_ParticipantScores = New System.Windows.Forms.ComboBox()
        Me.lblParticipantCount_ParticipantScores = New System.Windows.Forms.Label()
        Me.cboBulletFormat = New System.Windows.Forms.ComboBox()
        Me.chkAcceptFirstResponseOnly = New System.Windows.Forms.CheckBox()
        Me.lblBulletFormat = New System.Windows.Forms.Label()
        Me.cboDefaultType = New System.Windows.Forms.ComboBox()
        Me.lblResponseGridType = New System.Windows.Forms.Label()
        Me.cboResponseGridText = New System.Windows.Forms.ComboBox()
        Me.lblResponseGridText = New System.Windows.Forms.Label()
        Me.lblRotationInterval = New System.Windows.Forms.Label()
        Me.chkCountdownTimer = New System.Windows.Forms.CheckBox()
        Me.chkIncludeScreenshots = New System.Windows.Forms.CheckBox()
        Me.lblCountdownSeconds = New System.Windows.Forms.Label()
        Me.cboRotationInterval = New System.Windows.Forms.ComboBox()
        Me.txtCountdownTime = New TTUI.TTNumericBox()
        Me.chkShowPresentationWindow = New System.Windows.Forms.CheckBox()
        Me.chkShowQuestionList = New System.Windows.Forms.CheckBox()
        Me.txtCorrectPointValue = New TTUI.TTNumericBox()
        Me.cpThirdResponse = New TTUI.TTColorPicker()
        Me.txtIncorrectPointValue = New TTUI.TTNumericBox()
        Me.cpSecondResponse = New TTUI.TTColorPicker()
        Me.cpFirstResponse = New TTUI.TTColorPicker()
        Me.lblQuickPollAnswers = New System.Windows.Forms.Label()
        Me.cpStartingCell = New TTUI.TTColorPicker()
        Me.cboQuickPollAnswers = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblQuickPollFont = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboQuickPollFontFamily = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboQuickPollFontSize = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkResponseGrid = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboResponseGridFontSize = New System.Windows.Forms.ComboBox()
        Me.lblChartColor1 = New System.Windows.Forms.Label()
        Me.chkShowResults = New System.Windows.Forms.CheckBox()
        Me.lblChartColor2 = New System.Windows.Forms.Label()
        Me.cboResponseDivisor = New System.Windows.Forms.ComboBox()
        Me.lblChartColor3 = New System.Windows.Forms.Label()
        Me.lblResponseDivisor = New System.Windows.Forms.Label()
        Me.lblChartColor4 = New System.Windows.Forms.Label()
        Me.cboDefaultChartType = New System.Windows.Forms.ComboBox()
        Me.lblChartColor5 = New System.Windows.Forms.Label()
        Me.lblDefaultChartType = New System.Windows.Forms.Label()
        Me.cpChartColor1 = New TTUI.TTColorPicker()
        Me.cboChartValue = New System.Windows.Forms.ComboBox()
        Me.cpChartColor2 = New TTUI.TTColorPicker()
        Me.lblChartValue = New System.Windows.Forms.Label()
        Me.cpChartColor3 = New TTUI.TTColorPicker()
        Me.cboChartLabels = New System.Windows.Forms.ComboBox()
        Me.cpChartColor5 = New TTUI.TTColorPicker()
        Me.lblChartLabels = New System.Windows.Forms.Label()
        Me.cpChartColor4 = New TTUI.TTColorPicker()
        Me.cpChartColor9 = New TTUI.TTColorPicker()
        Me.lblChartColor6 = New System.Windows.Forms.Label()
        Me.cpChartColor10 = New TTUI.TTColorPicker()
        Me.lblChartColor7 = New System.Windows.Forms.Label()
        Me.cpChartColor8 = New TTUI.TTColorPicker()
        Me.lblChartColor8 = New System.Windows.Forms.Label()
        Me.cpChartColor7 = New TTUI.TTColorPicker()
        Me.lblChartColor9 = New System.Windows.Forms.Label()
        Me.cpChartColor6 = New TTUI.TTColorPicker()
        Me.lblChartColor10 = New System.Windows.Forms.Label()
        Me.lblCorrectPointValue = New System.Windows.Forms.Label()
        Me.lblIncorrectPointValues = New System.Windows.Forms.Label()
        Me.gbxCompetitions = New TTUI.TTGroupBox()
        Me.lblFastestResponders = New System.Windows.Forms.Label()
        Me.lblTeamScores = New System.Windows.Forms.Label()
        Me.lblParticipantScores = New System.Windows.Forms.Label()
        Me.gbxPresentation = New TTUI.TTGroupBox()
        Me.lblSeconds = New System.Windows.Forms.Label()
        Me.lblPointValues = New System.Windows.Forms.Label()
        Me.gbxCharts = New TTUI.TTGroupBox()
        Me.gbxCompetitions.SuspendLayout()
        Me.gbxPresentation.SuspendLayout()
        Me.gbxCharts.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1000
        Me.ToolTip1.ReshowDelay = 1000
        '
        'chkIncludeNonResponders
        '
        resources.ApplyResources(Me.chkIncludeNonResponders, "chkIncludeNonResponders")
        Me.chkIncludeNonResponders.Name = "chkIncludeNonResponders"
        Me.ToolTip1.SetToolTip(Me.chkIncludeNonResponders, resources.GetString("chkIncludeNonResponders.ToolTip"))
        Me.chkIncludeNonResponders.UseVisualStyleBackColor = True
        '
        'cboScoreCalculation_TeamScores
        '
        resources.ApplyResources(Me.cboScoreCalculation_TeamScores, "cboScoreCalculation_TeamScores")
        Me.cboScoreCalculation_TeamScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScoreCalculation_TeamScores.FormattingEnabled = True
        Me.cboScoreCalculation_TeamScores.Name = "cboScoreCalculation_TeamScores"
        Me.ToolTip1.SetToolTip(Me.cboScoreCalculation_TeamScores, resources.GetString("cboScoreCalculation_TeamScores.ToolTip"))
        '
        'chkDisplayCorrectRespondersOnly
        '
        resources.ApplyResources(Me.chkDisplayCorrectRespondersOnly, "chkDisplayCorrectRespondersOnly")
        Me.chkDisplayCorrectRespondersOnly.Name = "chkDisplayCorrectRespondersOnly"
        Me.ToolTip1.SetToolTip(Me.chkDisplayCorrectRespondersOnly, resources.GetString("chkDisplayCorrectRespondersOnly.ToolTip"))
        Me.chkDisplayCorrectRespondersOnly.UseVisualStyleBackColor = True
        '
        'lblScoreCalculation_TeamScores
        '
        resources.ApplyResources(Me.lblScoreCalculation_TeamScores, "lblScoreCalculation_TeamScores")
        Me.lblScoreCalculation_TeamScores.Name = "lblScoreCalculation_TeamScores"
        Me.ToolTip1.SetToolTip(Me.lblScoreCalculation_TeamScores, resources.GetString("lblScoreCalculation_TeamScores.ToolTip"))
        '
        'lblParticipantInfo
        '
        resources.ApplyResources(Me.lblParticipantInfo, "lblParticipantInfo")
        Me.lblParticipantInfo.Name = "lblParticipantInfo"
        Me.ToolTip1.SetToolTip(Me.lblParticipantInfo, resources.GetString("lblParticipantInfo.ToolTip"))
        '
        'cboTeamDisplayCount
        '
        resources.ApplyResources(Me.cboTeamDisplayCount, "cboTeamDisplayCount")
        Me.cboTeamDisplayCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTeamDisplayCount.FormattingEnabled = True
        Me.cboTeamDisplayCount.Name = "cboTeamDisplayCount"
        Me.ToolTip1.SetToolTip(Me.cboTeamDisplayCount, resources.GetString("cboTeamDisplayCount.ToolTip"))
        '
        'cboParticipantInfo
        '
        resources.ApplyResources(Me.cboParticipantInfo, "cboParticipantInfo")
        Me.cboParticipantInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo.FormattingEnabled = True
        Me.cboParticipantInfo.Name = "cboParticipantInfo"
        Me.ToolTip1.SetToolTip(Me.cboParticipantInfo, resources.GetString("cboParticipantInfo.ToolTip"))
        '
        'lblTeamDisplayCount
        '
        resources.ApplyResources(Me.lblTeamDisplayCount, "lblTeamDisplayCount")
        Me.lblTeamDisplayCount.Name = "lblTeamDisplayCount"
        Me.ToolTip1.SetToolTip(Me.lblTeamDisplayCount, resources.GetString("lblTeamDisplayCount.ToolTip"))
        '
        'lblParticipantCount
        '
        resources.ApplyResources(Me.lblParticipantCount, "lblParticipantCount")
        Me.lblParticipantCount.Name = "lblParticipantCount"
        Me.ToolTip1.SetToolTip(Me.lblParticipantCount, resources.GetString("lblParticipantCount.ToolTip"))
        '
        'chkIncludeNegativePointTeams
        '
        resources.ApplyResources(Me.chkIncludeNegativePointTeams, "chkIncludeNegativePointTeams")
        Me.chkIncludeNegativePointTeams.Name = "chkIncludeNegativePointTeams"
        Me.ToolTip1.SetToolTip(Me.chkIncludeNegativePointTeams, resources.GetString("chkIncludeNegativePointTeams.ToolTip"))
        Me.chkIncludeNegativePointTeams.UseVisualStyleBackColor = True
        '
        'cboParticipantCount
        '
        resources.ApplyResources(Me.cboParticipantCount, "cboParticipantCount")
        Me.cboParticipantCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantCount.FormattingEnabled = True
        Me.cboParticipantCount.Name = "cboParticipantCount"
        Me.ToolTip1.SetToolTip(Me.cboParticipantCount, resources.GetString("cboParticipantCount.ToolTip"))
        '
        'cboScoreCalculation_ParticipantScores
        '
        resources.ApplyResources(Me.cboScoreCalculation_ParticipantScores, "cboScoreCalculation_ParticipantScores")
        Me.cboScoreCalculation_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScoreCalculation_ParticipantScores.FormattingEnabled = True
        Me.cboScoreCalculation_ParticipantScores.Name = "cboScoreCalculation_ParticipantScores"
        Me.ToolTip1.SetToolTip(Me.cboScoreCalculation_ParticipantScores, resources.GetString("cboScoreCalculation_ParticipantScores.ToolTip"))
        '
        'lblParticipantInfo_ParticipantScores
        '
        resources.ApplyResources(Me.lblParticipantInfo_ParticipantScores, "lblParticipantInfo_ParticipantScores")
        Me.lblParticipantInfo_ParticipantScores.Name = "lblParticipantInfo_ParticipantScores"
        Me.ToolTip1.SetToolTip(Me.lblParticipantInfo_ParticipantScores, resources.GetString("lblParticipantInfo_ParticipantScores.ToolTip"))
        '
        'lblScoreCalculation_ParticipantScores
        '
        resources.ApplyResources(Me.lblScoreCalculation_ParticipantScores, "lblScoreCalculation_ParticipantScores")
        Me.lblScoreCalculation_ParticipantScores.Name = "lblScoreCalculation_ParticipantScores"
        Me.ToolTip1.SetToolTip(Me.lblScoreCalculation_ParticipantScores, resources.GetString("lblScoreCalculation_ParticipantScores.ToolTip"))
        '
        'cboParticipantInfo_ParticipantScores
        '
        resources.ApplyResources(Me.cboParticipantInfo_ParticipantScores, "cboParticipantInfo_ParticipantScores")
        Me.cboParticipantInfo_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantInfo_ParticipantScores.FormattingEnabled = True
        Me.cboParticipantInfo_ParticipantScores.Name = "cboParticipantInfo_ParticipantScores"
        Me.ToolTip1.SetToolTip(Me.cboParticipantInfo_ParticipantScores, resources.GetString("cboParticipantInfo_ParticipantScores.ToolTip"))
        '
        'cboParticipantCount_ParticipantScores
        '
        resources.ApplyResources(Me.cboParticipantCount_ParticipantScores, "cboParticipantCount_ParticipantScores")
        Me.cboParticipantCount_ParticipantScores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParticipantCount_ParticipantScores.FormattingEnabled = True
        Me.cboParticipantCount_ParticipantScores.Name = "cboParticipantCount_ParticipantScores"
        Me.ToolTip1.SetToolTip(Me.cboParticipantCount_ParticipantScores, resources.GetString("cboParticipantCount_ParticipantScores.ToolTip"))
        '
        'lblParticipantCount_ParticipantScores
        '
        resources.ApplyResources(Me.lblParticipantCount_ParticipantScores, "lblParticipantCount_ParticipantScores")
        Me.lblParticipantCount_ParticipantScores.Name = "lblParticipantCount_ParticipantScores"
        Me.ToolTip1.SetToolTip(Me.lblParticipantCount_ParticipantScores, resources.GetString("lblParticipantCount_ParticipantScores.ToolTip"))
        '
        'cboBulletFormat
        '
        resources.ApplyResources(Me.cboBulletFormat, "cboBulletFormat")
        Me.cboBulletFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBulletFormat.FormattingEnabled = True
        Me.cboBulletFormat.Name = "cboBulletFormat"
        Me.ToolTip1.SetToolTip(Me.cboBulletFormat, resources.GetString("cboBulletFormat.ToolTip"))
        '
        'chkAcceptFirstResponseOnly
        '
        resources.ApplyResources(Me.chkAcceptFirstResponseOnly, "chkAcceptFirstResponseOnly")
        Me.chkAcceptFirstResponseOnly.Name = "chkAcceptFirstResponseOnly"
        Me.ToolTip1.SetToolTip(Me.chkAcceptFirstResponseOnly, resources.GetString("chkAcceptFirstResponseOnly.ToolTip"))
        Me.chkAcceptFirstResponseOnly.UseVisualStyleBackColor = True
        '
        'lblBulletFormat
        '
        resources.ApplyResources(Me.lblBulletFormat, "lblBulletFormat")
        Me.lblBulletFormat.Name = "lblBulletFormat"
        Me.ToolTip1.SetToolTip(Me.lblBulletFormat, resources.GetString("lblBulletFormat.ToolTip"))
        '
        'cboDefaultType
        '
        resources.ApplyResources(Me.cboDefaultType, "cboDefaultType")
        Me.cboDefaultType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultType.FormattingEnabled = True
        Me.cboDefaultType.Items.AddRange(New Object() {resources.GetString("cboDefaultType.Items"), resources.GetString("cboDefaultType.Items1"), resources.GetString("cboDefaultType.Items2")})
        Me.cboDefaultType.Name = "cboDefaultType"
        Me.ToolTip1.SetToolTip(Me.cboDefaultType, resources.GetString("cboDefaultType.ToolTip"))
        '
        'lblResponseGridType
        '
        resources.ApplyResources(Me.lblResponseGridType, "lblResponseGridType")
        Me.lblResponseGridType.Name = "lblResponseGridType"
        Me.ToolTip1.SetToolTip(Me.lblResponseGridType, resources.GetString("lblResponseGridType.ToolTip"))
        '
        'cboResponseGridText
        '
        resources.ApplyResources(Me.cboResponseGridText, "cboResponseGridText")
        Me.cboResponseGridText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseGridText.DropDownWidth = 160
        Me.cboResponseGridText.FormattingEnabled = True
        Me.cboResponseGridText.Items.AddRange(New Object() {resources.GetString("cboResponseGridText.Items"), resources.GetString("cboResponseGridText.Items1"), resources.GetString("cboResponseGridText.Items2")})
        Me.cboResponseGridText.Name = "cboResponseGridText"
        Me.ToolTip1.SetToolTip(Me.cboResponseGridText, resources.GetString("cboResponseGridText.ToolTip"))
        '
        'lblResponseGridText
        '
        resources.ApplyResources(Me.lblResponseGridText, "lblResponseGridText")
        Me.lblResponseGridText.Name = "lblResponseGridText"
        Me.ToolTip1.SetToolTip(Me.lblResponseGridText, resources.GetString("lblResponseGridText.ToolTip"))
        '
        'lblRotationInterval
        '
        resources.ApplyResources(Me.lblRotationInterval, "lblRotationInterval")
        Me.lblRotationInterval.Name = "lblRotationInterval"
        Me.ToolTip1.SetToolTip(Me.lblRotationInterval, resources.GetString("lblRotationInterval.ToolTip"))
        '
        'chkCountdownTimer
        '
        resources.ApplyResources(Me.chkCountdownTimer, "chkCountdownTimer")
        Me.chkCountdownTimer.Name = "chkCountdownTimer"
        Me.ToolTip1.SetToolTip(Me.chkCountdownTimer, resources.GetString("chkCountdownTimer.ToolTip"))
        Me.chkCountdownTimer.UseVisualStyleBackColor = True
        '
        'chkIncludeScreenshots
        '
        resources.ApplyResources(Me.chkIncludeScreenshots, "chkIncludeScreenshots")
        Me.chkIncludeScreenshots.Name = "chkIncludeScreenshots"
        Me.ToolTip1.SetToolTip(Me.chkIncludeScreenshots, resources.GetString("chkIncludeScreenshots.ToolTip"))
        Me.chkIncludeScreenshots.UseVisualStyleBackColor = True
        '
        'lblCountdownSeconds
        '
        resources.ApplyResources(Me.lblCountdownSeconds, "lblCountdownSeconds")
        Me.lblCountdownSeconds.Name = "lblCountdownSeconds"
        Me.ToolTip1.SetToolTip(Me.lblCountdownSeconds, resources.GetString("lblCountdownSeconds.ToolTip"))
        '
        'cboRotationInterval
        '
        resources.ApplyResources(Me.cboRotationInterval, "cboRotationInterval")
        Me.cboRotationInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRotationInterval.FormattingEnabled = True
        Me.cboRotationInterval.Name = "cboRotationInterval"
        Me.ToolTip1.SetToolTip(Me.cboRotationInterval, resources.GetString("cboRotationInterval.ToolTip"))
        '
        'txtCountdownTime
        '
        resources.ApplyResources(Me.txtCountdownTime, "txtCountdownTime")
        Me.txtCountdownTime.ForeColor = System.Drawing.Color.Gray
        Me.txtCountdownTime.Maximum = 999.0R
        Me.txtCountdownTime.Minimum = 1.0R
        Me.txtCountdownTime.Name = "txtCountdownTime"
        Me.txtCountdownTime.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtCountdownTime, resources.GetString("txtCountdownTime.ToolTip"))
        Me.txtCountdownTime.UsePlaceHolder = True
        Me.txtCountdownTime.ValidateOnEnter = False
        '
        'chkShowPresentationWindow
        '
        resources.ApplyResources(Me.chkShowPresentationWindow, "chkShowPresentationWindow")
        Me.chkShowPresentationWindow.Name = "chkShowPresentationWindow"
        Me.ToolTip1.SetToolTip(Me.chkShowPresentationWindow, resources.GetString("chkShowPresentationWindow.ToolTip"))
        Me.chkShowPresentationWindow.UseVisualStyleBackColor = True
        '
        'chkShowQuestionList
        '
        resources.ApplyResources(Me.chkShowQuestionList, "chkShowQuestionList")
        Me.chkShowQuestionList.Name = "chkShowQuestionList"
        Me.ToolTip1.SetToolTip(Me.chkShowQuestionList, resources.GetString("chkShowQuestionList.ToolTip"))
        Me.chkShowQuestionList.UseVisualStyleBackColor = True
        '
        'txtCorrectPointValue
        '
        Me.txtCorrectPointValue.AllowDecimal = True
        resources.ApplyResources(Me.txtCorrectPointValue, "txtCorrectPointValue")
        Me.txtCorrectPointValue.ForeColor = System.Drawing.Color.Black
        Me.txtCorrectPointValue.Maximum = 10000.0R
        Me.txtCorrectPointValue.Minimum = -10000.0R
        Me.txtCorrectPointValue.Name = "txtCorrectPointValue"
        Me.txtCorrectPointValue.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtCorrectPointValue, resources.GetString("txtCorrectPointValue.ToolTip"))
        Me.txtCorrectPointValue.UsePlaceHolder = True
        Me.txtCorrectPointValue.ValidateOnEnter = False
        '
        'cpThirdResponse
        '
        resources.ApplyResources(Me.cpThirdResponse, "cpThirdResponse")
        Me.cpThirdResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpThirdResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpThirdResponse.Color = System.Drawing.Color.Gray
        Me.cpThirdResponse.ColorIndex = -1
        Me.cpThirdResponse.Name = "cpThirdResponse"
        Me.ToolTip1.SetToolTip(Me.cpThirdResponse, resources.GetString("cpThirdResponse.ToolTip"))
        Me.cpThirdResponse.UseLimitedColors = False
        '
        'txtIncorrectPointValue
        '
        Me.txtIncorrectPointValue.AllowDecimal = True
        resources.ApplyResources(Me.txtIncorrectPointValue, "txtIncorrectPointValue")
        Me.txtIncorrectPointValue.ForeColor = System.Drawing.Color.Black
        Me.txtIncorrectPointValue.Maximum = 10000.0R
        Me.txtIncorrectPointValue.Minimum = -10000.0R
        Me.txtIncorrectPointValue.Name = "txtIncorrectPointValue"
        Me.txtIncorrectPointValue.RemoveLeadingZeroes = True
        Me.ToolTip1.SetToolTip(Me.txtIncorrectPointValue, resources.GetString("txtIncorrectPointValue.ToolTip"))
        Me.txtIncorrectPointValue.UsePlaceHolder = True
        Me.txtIncorrectPointValue.ValidateOnEnter = False
        '
        'cpSecondResponse
        '
        resources.ApplyResources(Me.cpSecondResponse, "cpSecondResponse")
        Me.cpSecondResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpSecondResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpSecondResponse.Color = System.Drawing.Color.Gray
        Me.cpSecondResponse.ColorIndex = -1
        Me.cpSecondResponse.Name = "cpSecondResponse"
        Me.ToolTip1.SetToolTip(Me.cpSecondResponse, resources.GetString("cpSecondResponse.ToolTip"))
        Me.cpSecondResponse.UseLimitedColors = False
        '
        'cpFirstResponse
        '
        resources.ApplyResources(Me.cpFirstResponse, "cpFirstResponse")
        Me.cpFirstResponse.BackColor = System.Drawing.Color.Transparent
        Me.cpFirstResponse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpFirstResponse.Color = System.Drawing.Color.Gray
        Me.cpFirstResponse.ColorIndex = -1
        Me.cpFirstResponse.Name = "cpFirstResponse"
        Me.ToolTip1.SetToolTip(Me.cpFirstResponse, resources.GetString("cpFirstResponse.ToolTip"))
        Me.cpFirstResponse.UseLimitedColors = False
        '
        'lblQuickPollAnswers
        '
        resources.ApplyResources(Me.lblQuickPollAnswers, "lblQuickPollAnswers")
        Me.lblQuickPollAnswers.Name = "lblQuickPollAnswers"
        Me.ToolTip1.SetToolTip(Me.lblQuickPollAnswers, resources.GetString("lblQuickPollAnswers.ToolTip"))
        '
        'cpStartingCell
        '
        resources.ApplyResources(Me.cpStartingCell, "cpStartingCell")
        Me.cpStartingCell.BackColor = System.Drawing.Color.Transparent
        Me.cpStartingCell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpStartingCell.Color = System.Drawing.Color.Gray
        Me.cpStartingCell.ColorIndex = -1
        Me.cpStartingCell.Name = "cpStartingCell"
        Me.ToolTip1.SetToolTip(Me.cpStartingCell, resources.GetString("cpStartingCell.ToolTip"))
        Me.cpStartingCell.UseLimitedColors = False
        '
        'cboQuickPollAnswers
        '
        resources.ApplyResources(Me.cboQuickPollAnswers, "cboQuickPollAnswers")
        Me.cboQuickPollAnswers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickPollAnswers.FormattingEnabled = True
        Me.cboQuickPollAnswers.Name = "cboQuickPollAnswers"
        Me.ToolTip1.SetToolTip(Me.cboQuickPollAnswers, resources.GetString("cboQuickPollAnswers.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'lblQuickPollFont
        '
        resources.ApplyResources(Me.lblQuickPollFont, "lblQuickPollFont")
        Me.lblQuickPollFont.Name = "lblQuickPollFont"
        Me.ToolTip1.SetToolTip(Me.lblQuickPollFont, resources.GetString("lblQuickPollFont.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'cboQuickPollFontFamily
        '
        resources.ApplyResources(Me.cboQuickPollFontFamily, "cboQuickPollFontFamily")
        Me.cboQuickPollFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickPollFontFamily.FormattingEnabled = True
        Me.cboQuickPollFontFamily.Name = "cboQuickPollFontFamily"
        Me.ToolTip1.SetToolTip(Me.cboQuickPollFontFamily, resources.GetString("cboQuickPollFontFamily.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'cboQuickPollFontSize
        '
        resources.ApplyResources(Me.cboQuickPollFontSize, "cboQuickPollFontSize")
        Me.cboQuickPollFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickPollFontSize.FormattingEnabled = True
        Me.cboQuickPollFontSize.Name = "cboQuickPollFontSize"
        Me.ToolTip1.SetToolTip(Me.cboQuickPollFontSize, resources.GetString("cboQuickPollFontSize.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'chkResponseGrid
        '
        resources.ApplyResources(Me.chkResponseGrid, "chkResponseGrid")
        Me.chkResponseGrid.Name = "chkResponseGrid"
        Me.ToolTip1.SetToolTip(Me.chkResponseGrid, resources.GetString("chkResponseGrid.ToolTip"))
        Me.chkResponseGrid.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'cboResponseGridFontSize
        '
        resources.ApplyResources(Me.cboResponseGridFontSize, "cboResponseGridFontSize")
        Me.cboResponseGridFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseGridFontSize.FormattingEnabled = True
        Me.cboResponseGridFontSize.Name = "cboResponseGridFontSize"
        Me.ToolTip1.SetToolTip(Me.cboResponseGridFontSize, resources.GetString("cboResponseGridFontSize.ToolTip"))
        '
        'lblChartColor1
        '
        resources.ApplyResources(Me.lblChartColor1, "lblChartColor1")
        Me.lblChartColor1.Name = "lblChartColor1"
        Me.ToolTip1.SetToolTip(Me.lblChartColor1, resources.GetString("lblChartColor1.ToolTip"))
        '
        'chkShowResults
        '
        resources.ApplyResources(Me.chkShowResults, "chkShowResults")
        Me.chkShowResults.Name = "chkShowResults"
        Me.ToolTip1.SetToolTip(Me.chkShowResults, resources.GetString("chkShowResults.ToolTip"))
        Me.chkShowResults.UseVisualStyleBackColor = True
        '
        'lblChartColor2
        '
        resources.ApplyResources(Me.lblChartColor2, "lblChartColor2")
        Me.lblChartColor2.Name = "lblChartColor2"
        Me.ToolTip1.SetToolTip(Me.lblChartColor2, resources.GetString("lblChartColor2.ToolTip"))
        '
        'cboResponseDivisor
        '
        resources.ApplyResources(Me.cboResponseDivisor, "cboResponseDivisor")
        Me.cboResponseDivisor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResponseDivisor.FormattingEnabled = True
        Me.cboResponseDivisor.Name = "cboResponseDivisor"
        Me.ToolTip1.SetToolTip(Me.cboResponseDivisor, resources.GetString("cboResponseDivisor.ToolTip"))
        '
        'lblChartColor3
        '
        resources.ApplyResources(Me.lblChartColor3, "lblChartColor3")
        Me.lblChartColor3.Name = "lblChartColor3"
        Me.ToolTip1.SetToolTip(Me.lblChartColor3, resources.GetString("lblChartColor3.ToolTip"))
        '
        'lblResponseDivisor
        '
        resources.ApplyResources(Me.lblResponseDivisor, "lblResponseDivisor")
        Me.lblResponseDivisor.Name = "lblResponseDivisor"
        Me.ToolTip1.SetToolTip(Me.lblResponseDivisor, resources.GetString("lblResponseDivisor.ToolTip"))
        '
        'lblChartColor4
        '
        resources.ApplyResources(Me.lblChartColor4, "lblChartColor4")
        Me.lblChartColor4.Name = "lblChartColor4"
        Me.ToolTip1.SetToolTip(Me.lblChartColor4, resources.GetString("lblChartColor4.ToolTip"))
        '
        'cboDefaultChartType
        '
        resources.ApplyResources(Me.cboDefaultChartType, "cboDefaultChartType")
        Me.cboDefaultChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultChartType.FormattingEnabled = True
        Me.cboDefaultChartType.Name = "cboDefaultChartType"
        Me.ToolTip1.SetToolTip(Me.cboDefaultChartType, resources.GetString("cboDefaultChartType.ToolTip"))
        '
        'lblChartColor5
        '
        resources.ApplyResources(Me.lblChartColor5, "lblChartColor5")
        Me.lblChartColor5.Name = "lblChartColor5"
        Me.ToolTip1.SetToolTip(Me.lblChartColor5, resources.GetString("lblChartColor5.ToolTip"))
        '
        'lblDefaultChartType
        '
        resources.ApplyResources(Me.lblDefaultChartType, "lblDefaultChartType")
        Me.lblDefaultChartType.Name = "lblDefaultChartType"
        Me.ToolTip1.SetToolTip(Me.lblDefaultChartType, resources.GetString("lblDefaultChartType.ToolTip"))
        '
        'cpChartColor1
        '
        Me.cpChartColor1.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor1.Color = System.Drawing.Color.Gray
        Me.cpChartColor1.ColorIndex = -1
        resources.ApplyResources(Me.cpChartColor1, "cpChartColor1")
        Me.cpChartColor1.Name = "cpChartColor1"
        Me.ToolTip1.SetToolTip(Me.cpChartColor1, resources.GetString("cpChartColor1.ToolTip"))
        Me.cpChartColor1.UseLimitedColors = False
        '
        'cboChartValue
        '
        resources.ApplyResources(Me.cboChartValue, "cboChartValue")
        Me.cboChartValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartValue.FormattingEnabled = True
        Me.cboChartValue.Name = "cboChartValue"
        Me.ToolTip1.SetToolTip(Me.cboChartValue, resources.GetString("cboChartValue.ToolTip"))
        '
        'cpChartColor2
        '
        Me.cpChartColor2.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor2.Color = System.Drawing.Color.Gray
        Me.cpChartColor2.ColorIndex = -1
        resources.ApplyResources(Me.cpChartColor2, "cpChartColor2")
        Me.cpChartColor2.Name = "cpChartColor2"
        Me.ToolTip1.SetToolTip(Me.cpChartColor2, resources.GetString("cpChartColor2.ToolTip"))
        Me.cpChartColor2.UseLimitedColors = False
        '
        'lblChartValue
        '
        resources.ApplyResources(Me.lblChartValue, "lblChartValue")
        Me.lblChartValue.Name = "lblChartValue"
        Me.ToolTip1.SetToolTip(Me.lblChartValue, resources.GetString("lblChartValue.ToolTip"))
        '
        'cpChartColor3
        '
        Me.cpChartColor3.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor3.Color = System.Drawing.Color.Gray
        Me.cpChartColor3.ColorIndex = -1
        resources.ApplyResources(Me.cpChartColor3, "cpChartColor3")
        Me.cpChartColor3.Name = "cpChartColor3"
        Me.ToolTip1.SetToolTip(Me.cpChartColor3, resources.GetString("cpChartColor3.ToolTip"))
        Me.cpChartColor3.UseLimitedColors = False
        '
        'cboChartLabels
        '
        resources.ApplyResources(Me.cboChartLabels, "cboChartLabels")
        Me.cboChartLabels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartLabels.FormattingEnabled = True
        Me.cboChartLabels.Name = "cboChartLabels"
        Me.ToolTip1.SetToolTip(Me.cboChartLabels, resources.GetString("cboChartLabels.ToolTip"))
        '
        'cpChartColor5
        '
        Me.cpChartColor5.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor5.Color = System.Drawing.Color.Gray
        Me.cpChartColor5.ColorIndex = -1
        resources.ApplyResources(Me.cpChartColor5, "cpChartColor5")
        Me.cpChartColor5.Name = "cpChartColor5"
        Me.ToolTip1.SetToolTip(Me.cpChartColor5, resources.GetString("cpChartColor5.ToolTip"))
        Me.cpChartColor5.UseLimitedColors = False
        '
        'lblChartLabels
        '
        resources.ApplyResources(Me.lblChartLabels, "lblChartLabels")
        Me.lblChartLabels.Name = "lblChartLabels"
        Me.ToolTip1.SetToolTip(Me.lblChartLabels, resources.GetString("lblChartLabels.ToolTip"))
        '
        'cpChartColor4
        '
        Me.cpChartColor4.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor4.Color = System.Drawing.Color.Gray
        Me.cpChartColor4.ColorIndex = -1
        resources.ApplyResources(Me.cpChartColor4, "cpChartColor4")
        Me.cpChartColor4.Name = "cpChartColor4"
        Me.ToolTip1.SetToolTip(Me.cpChartColor4, resources.GetString("cpChartColor4.ToolTip"))
        Me.cpChartColor4.UseLimitedColors = False
        '
        'cpChartColor9
        '
        resources.ApplyResources(Me.cpChartColor9, "cpChartColor9")
        Me.cpChartColor9.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor9.Color = System.Drawing.Color.Gray
        Me.cpChartColor9.ColorIndex = -1
        Me.cpChartColor9.Name = "cpChartColor9"
        Me.ToolTip1.SetToolTip(Me.cpChartColor9, resources.GetString("cpChartColor9.ToolTip"))
        Me.cpChartColor9.UseLimitedColors = False
        '
        'lblChartColor6
        '
        resources.ApplyResources(Me.lblChartColor6, "lblChartColor6")
        Me.lblChartColor6.Name = "lblChartColor6"
        Me.ToolTip1.SetToolTip(Me.lblChartColor6, resources.GetString("lblChartColor6.ToolTip"))
        '
        'cpChartColor10
        '
        resources.ApplyResources(Me.cpChartColor10, "cpChartColor10")
        Me.cpChartColor10.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor10.Color = System.Drawing.Color.Gray
        Me.cpChartColor10.ColorIndex = -1
        Me.cpChartColor10.Name = "cpChartColor10"
        Me.ToolTip1.SetToolTip(Me.cpChartColor10, resources.GetString("cpChartColor10.ToolTip"))
        Me.cpChartColor10.UseLimitedColors = False
        '
        'lblChartColor7
        '
        resources.ApplyResources(Me.lblChartColor7, "lblChartColor7")
        Me.lblChartColor7.Name = "lblChartColor7"
        Me.ToolTip1.SetToolTip(Me.lblChartColor7, resources.GetString("lblChartColor7.ToolTip"))
        '
        'cpChartColor8
        '
        resources.ApplyResources(Me.cpChartColor8, "cpChartColor8")
        Me.cpChartColor8.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor8.Color = System.Drawing.Color.Gray
        Me.cpChartColor8.ColorIndex = -1
        Me.cpChartColor8.Name = "cpChartColor8"
        Me.ToolTip1.SetToolTip(Me.cpChartColor8, resources.GetString("cpChartColor8.ToolTip"))
        Me.cpChartColor8.UseLimitedColors = False
        '
        'lblChartColor8
        '
        resources.ApplyResources(Me.lblChartColor8, "lblChartColor8")
        Me.lblChartColor8.Name = "lblChartColor8"
        Me.ToolTip1.SetToolTip(Me.lblChartColor8, resources.GetString("lblChartColor8.ToolTip"))
        '
        'cpChartColor7
        '
        resources.ApplyResources(Me.cpChartColor7, "cpChartColor7")
        Me.cpChartColor7.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor7.Color = System.Drawing.Color.Gray
        Me.cpChartColor7.ColorIndex = -1
        Me.cpChartColor7.Name = "cpChartColor7"
        Me.ToolTip1.SetToolTip(Me.cpChartColor7, resources.GetString("cpChartColor7.ToolTip"))
        Me.cpChartColor7.UseLimitedColors = False
        '
        'lblChartColor9
        '
        resources.ApplyResources(Me.lblChartColor9, "lblChartColor9")
        Me.lblChartColor9.Name = "lblChartColor9"
        Me.ToolTip1.SetToolTip(Me.lblChartColor9, resources.GetString("lblChartColor9.ToolTip"))
        '
        'cpChartColor6
        '
        resources.ApplyResources(Me.cpChartColor6, "cpChartColor6")
        Me.cpChartColor6.BackColor = System.Drawing.Color.Transparent
        Me.cpChartColor6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cpChartColor6.Color = System.Drawing.Color.Gray
        Me.cpChartColor6.ColorIndex = -1
        Me.cpChartColor6.Name = "cpChartColor6"
        Me.ToolTip1.SetToolTip(Me.cpChartColor6, resources.GetString("cpChartColor6.ToolTip"))
        Me.cpChartColor6.UseLimitedColors = False
        '
        'lblChartColor10
        '
        resources.ApplyResources(Me.lblChartColor10, "lblChartColor10")
        Me.lblChartColor10.Name = "lblChartColor10"
        Me.ToolTip1.SetToolTip(Me.lblChartColor10, resources.GetString("lblChartColor10.ToolTip"))
        '
        'lblCorrectPointValue
        '
        resources.ApplyResources(Me.lblCorrectPointValue, "lblCorrectPointValue")
        Me.lblCorrectPointValue.Name = "lblCorrectPointValue"
        Me.ToolTip1.SetToolTip(Me.lblCorrectPointValue, resources.GetString("lblCorrectPointValue.ToolTip"))
        '
        'lblIncorrectPointValues
        '
        resources.ApplyResources(Me.lblIncorrectPointValues, "lblIncorrectPointValues")
        Me.lblIncorrectPointValues.Name = "lblIncorrectPointValues"
        Me.ToolTip1.SetToolTip(Me.lblIncorrectPointValues, resources.GetString("lblIncorrectPointValues.ToolTip"))
        '
        'gbxCompetitions
        '
        resources.ApplyResources(Me.gbxCompetitions, "gbxCompetitions")
        Me.gbxCompetitions.BackColor = System.Drawing.Color.Transparent
        Me.gbxCompetitions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCompetitions.BorderThickness = 1
        Me.gbxCompetitions.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxCompetitions.Controls.Add(Me.chkIncludeNonResponders)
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
        Me.gbxCompetitions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCompetitions.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCompetitions.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCompetitions.Name = "gbxCompetitions"
        Me.gbxCompetitions.TabStop = False
        Me.gbxCompetitions.TextBackColor = System.Drawing.Color.White
        Me.gbxCompetitions.TitleInBorder = False
        '
        'lblFastestResponders
        '
        resources.ApplyResources(Me.lblFastestResponders, "lblFastestResponders")
        Me.lblFastestResponders.Name = "lblFastestResponders"
        '
        'lblTeamScores
        '
        resources.ApplyResources(Me.lblTeamScores, "lblTeamScores")
        Me.lblTeamScores.Name = "lblTeamScores"
        '
        'lblParticipantScores
        '
        resources.ApplyResources(Me.lblParticipantScores, "lblParticipantScores")
        Me.lblParticipantScores.Name = "lblParticipantScores"
        '
        'gbxPresentation
        '
        resources.ApplyResources(Me.gbxPresentation, "gbxPresentation")
        Me.gbxPresentation.BackColor = System.Drawing.Color.Transparent
        Me.gbxPresentation.BorderColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresentation.BorderThickness = 1
        Me.gbxPresentation.BoxColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gbxPresentation.Controls.Add(Me.cboBulletFormat)
        Me.gbxPresentation.Controls.Add(Me.chkAcceptFirstResponseOnly)
        Me.gbxPresentation.Controls.Add(Me.lblBulletFormat)
        Me.gbxPresentation.Controls.Add(Me.cboDefaultType)
        Me.gbxPresentation.Controls.Add(Me.lblResponseGridType)
        Me.gbxPresentation.Controls.Add(Me.cboResponseGridText)
        Me.gbxPresentation.Controls.Add(Me.lblResponseGridText)
        Me.gbxPresentation.Controls.Add(Me.lblRotationInterval)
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
        Me.gbxPresentation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPresentation.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxPresentation.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxPresentation.Name = "gbxPresentation"
        Me.gbxPresentation.TabStop = False
        Me.gbxPresentation.TextBackColor = System.Drawing.Color.White
        Me.gbxPresentation.TitleInBorder = False
        '
        'lblSeconds
        '
        resources.ApplyResources(Me.lblSeconds, "lblSeconds")
        Me.lblSeconds.Name = "lblSeconds"
        '
        'lblPointValues
        '
        resources.ApplyResources(Me.lblPointValues, "lblPointValues")
        Me.lblPointValues.Name = "lblPointValues"
        '
        'gbxCharts
        '
        resources.ApplyResources(Me.gbxCharts, "gbxCharts")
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
        Me.gbxCharts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCharts.GradientColor1 = System.Drawing.Color.Empty
        Me.gbxCharts.GradientColor2 = System.Drawing.Color.Empty
        Me.gbxCharts.Name = "gbxCharts"
        Me.gbxCharts.TabStop = False
        Me.gbxCharts.TextBackColor = System.Drawing.Color.White
        Me.gbxCharts.TitleInBorder = False
        '
        'TTTPAWSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbxCompetitions)
        Me.Controls.Add(Me.gbxPresentation)
        Me.Controls.Add(Me.gbxCharts)
        Me.Name = "TTTPAWSettings"
        Me.gbxCompetitions.ResumeLayout(False)
        Me.gbxCompetitions.PerformLayout()
        Me.gbxPresentation.ResumeLayout(False)
        Me.gbxPresentation.PerformLayout()
        Me.gbxCharts.ResumeLayout(False)
        Me.gbxCharts.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRotationInterval As Label
    Friend WithEvents lblResponseGridText As Label
    Friend WithEvents cboResponseGridText As ComboBox
    Friend WithEvents lblResponseGridType As Label
    Friend WithEvents cboDefaultType As ComboBox
    Friend WithEvents cboChartLabels As ComboBox
    Friend WithEvents lblChartLabels As Label
    Friend WithEvents cpChartColor9 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor10 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor8 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor7 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor6 As TTUI.TTColorPicker
    Friend WithEvents lblChartColor10 As Label
    Friend WithEvents lblChartColor9 As Label
    Friend WithEvents lblChartColor8 As Label
    Friend WithEvents lblChartColor7 As Label
    Friend WithEvents lblChartColor6 As Label
    Friend WithEvents cpChartColor4 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor5 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor3 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor2 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor1 As TTUI.TTColorPicker
    Friend WithEvents lblChartColor5 As Label
    Friend WithEvents lblChartColor4 As Label
    Friend WithEvents lblChartColor3 As Label
    Friend WithEvents lblChartColor2 As Label
    Friend WithEvents lblChartColor1 As Label
    Friend WithEvents chkShowResults As CheckBox
    Friend WithEvents cboResponseDivisor As ComboBox
    Friend WithEvents lblResponseDivisor As Label
    Friend WithEvents cboDefaultChartType As ComboBox
    Friend WithEvents lblDefaultChartType As Label
    Friend WithEvents cboChartValue As ComboBox
    Friend WithEvents lblChartValue As Label
    Friend WithEvents cboScoreCalculation_TeamScores As ComboBox
    Friend WithEvents lblScoreCalculation_TeamScores As Label
    Friend WithEvents cboTeamDisplayCount As ComboBox
    Friend WithEvents lblTeamDisplayCount As Label
    Friend WithEvents chkIncludeNegativePointTeams As CheckBox
    Friend WithEvents lblTeamScores As Label
    Friend WithEvents cboScoreCalculation_ParticipantScores As ComboBox
    Friend WithEvents lblScoreCalculation_ParticipantScores As Label
    Friend WithEvents cboParticipantCount_ParticipantScores As ComboBox
    Friend WithEvents lblParticipantCount_ParticipantScores As Label
    Friend WithEvents cboParticipantInfo_ParticipantScores As ComboBox
    Friend WithEvents lblParticipantInfo_ParticipantScores As Label
    Friend WithEvents lblParticipantScores As Label
    Friend WithEvents cboParticipantCount As ComboBox
    Friend WithEvents lblParticipantCount As Label
    Friend WithEvents cboParticipantInfo As ComboBox
    Friend WithEvents lblParticipantInfo As Label
    Friend WithEvents chkDisplayCorrectRespondersOnly As CheckBox
    Friend WithEvents lblFastestResponders As Label
    Friend WithEvents chkAcceptFirstResponseOnly As CheckBox
    Friend WithEvents chkCountdownTimer As CheckBox
    Friend WithEvents txtCountdownTime As TTUI.TTNumericBox
    Friend WithEvents lblCountdownSeconds As Label
    Friend WithEvents lblPointValues As Label
    Friend WithEvents txtIncorrectPointValue As TTUI.TTNumericBox
    Friend WithEvents txtCorrectPointValue As TTUI.TTNumericBox
    Friend WithEvents cboQuickPollAnswers As ComboBox
    Friend WithEvents lblQuickPollAnswers As Label
    Friend WithEvents cboQuickPollFontFamily As ComboBox
    Friend WithEvents lblQuickPollFont As Label
    Friend WithEvents cboQuickPollFontSize As ComboBox
    Friend WithEvents chkResponseGrid As CheckBox
    Friend WithEvents cboResponseGridFontSize As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cpThirdResponse As TTUI.TTColorPicker
    Friend WithEvents cpSecondResponse As TTUI.TTColorPicker
    Friend WithEvents cpFirstResponse As TTUI.TTColorPicker
    Friend WithEvents cpStartingCell As TTUI.TTColorPicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents chkShowQuestionList As CheckBox
    Friend WithEvents chkShowPresentationWindow As CheckBox
    Friend WithEvents cboRotationInterval As ComboBox
    Friend WithEvents lblSeconds As Label
    Friend WithEvents chkIncludeScreenshots As CheckBox
    Friend WithEvents cboBulletFormat As ComboBox
    Friend WithEvents lblBulletFormat As Label
    Friend WithEvents gbxPresentation As TTUI.TTGroupBox
    Friend WithEvents lblCorrectPointValue As Label
    Friend WithEvents lblIncorrectPointValues As Label
    Friend WithEvents gbxCompetitions As TTUI.TTGroupBox
    Friend WithEvents gbxCharts As TTUI.TTGroupBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents chkIncludeNonResponders As CheckBox
End Class
End Namespace
