Namespace ValraRo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTTPSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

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

    Friend WithEvents lblChartColors As System.Windows.Forms.Label
    Friend WithEvents cboChartColors As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefinedChartColors As System.Windows.Forms.Label
    Friend WithEvents lblChartColor1 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor2 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor3 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor4 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor5 As System.Windows.Forms.Label
    Friend WithEvents cpChartColor1 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor2 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor3 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor5 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor4 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor9 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor10 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor8 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor7 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor6 As TTUI.TTColorPicker
    Friend WithEvents lblChartColor10 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor9 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor8 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor7 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor6 As System.Windows.Forms.Label
    Friend WithEvents cpDefinedLabelColor As TTUI.TTColorPicker
    Friend WithEvents lblDefinedLabelColors As System.Windows.Forms.Label
    Friend WithEvents cboChartLabels As System.Windows.Forms.ComboBox
    Friend WithEvents lblChartLabels As System.Windows.Forms.Label
    Friend WithEvents cboChartValue As System.Windows.Forms.ComboBox
    Friend WithEvents lblChartValue As System.Windows.Forms.Label
    Friend WithEvents cboDefaultChartType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefaultChartType As System.Windows.Forms.Label
    Friend WithEvents cboResponseDivisor As System.Windows.Forms.ComboBox
    Friend WithEvents lblResponseDivisor As System.Windows.Forms.Label
    Friend WithEvents chkShowResults As System.Windows.Forms.CheckBox
    Friend WithEvents cboResultsDisplay As System.Windows.Forms.ComboBox
    Friend WithEvents lblResultsDisplay As System.Windows.Forms.Label
    Friend WithEvents chkAcceptFirstResponseOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoAdvanceAfterObjects As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutomaticallyOpenPolling As System.Windows.Forms.CheckBox
    Friend WithEvents lblCountdownSeconds As System.Windows.Forms.Label
    Friend WithEvents txtCountdownTime As TTUI.TTNumericBox
    Friend WithEvents btnCountdownSound As TTUI.TTButton
    Friend WithEvents txtCountdownSound As System.Windows.Forms.TextBox
    Friend WithEvents lblCountdownSound As System.Windows.Forms.Label
    Friend WithEvents chkResponseGrid As System.Windows.Forms.CheckBox
    Friend WithEvents cboResponseGridType As System.Windows.Forms.ComboBox
    Friend WithEvents lblResponseGridType As System.Windows.Forms.Label
    Friend WithEvents cboResponseGridText As System.Windows.Forms.ComboBox
    Friend WithEvents lblResponseGridText As System.Windows.Forms.Label
    Friend WithEvents lblRotationInterval As System.Windows.Forms.Label
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblThirdResponseColor As System.Windows.Forms.Label
    Friend WithEvents lblSecondResponseColor As System.Windows.Forms.Label
    Friend WithEvents lblFirstResponseColor As System.Windows.Forms.Label
    Friend WithEvents lblStartingCellColor As System.Windows.Forms.Label
    Friend WithEvents cpThirdResponse As TTUI.TTColorPicker
    Friend WithEvents cpSecondResponse As TTUI.TTColorPicker
    Friend WithEvents cpFirstResponse As TTUI.TTColorPicker
    Friend WithEvents cpStartingCell As TTUI.TTColorPicker
    Friend WithEvents chkMultipleResponses As System.Windows.Forms.CheckBox
    Friend WithEvents cboNumResponses As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumResponses As System.Windows.Forms.Label
    Friend WithEvents chkAllowDuplicates As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllOrNothingScoring As System.Windows.Forms.CheckBox
    Friend WithEvents lblCorrectPointValue As System.Windows.Forms.Label
    Friend WithEvents lblIncorrectPointValues As System.Windows.Forms.Label
    Friend WithEvents txtCorrectPointValue As TTUI.TTNumericBox
    Friend WithEvents txtIncorrectPointValue As TTUI.TTNumericBox
    Friend WithEvents lblPointValues As System.Windows.Forms.Label
    Friend WithEvents cboPrompt As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents lblPromptText As System.Windows.Forms.Label
    Friend WithEvents txtPromptText As System.Windows.Forms.TextBox
    Friend WithEvents lblFastestResponders As System.Windows.Forms.Label
    Friend WithEvents chkDisplayCorrectRespondersOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cboParticipantInfo As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantInfo As System.Windows.Forms.Label
    Friend WithEvents cboParticipantCount As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantCount As System.Windows.Forms.Label
    Friend WithEvents cboParticipantCount_ParticipantScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantCount_ParticipantScores As System.Windows.Forms.Label
    Friend WithEvents cboParticipantInfo_ParticipantScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantInfo_ParticipantScores As System.Windows.Forms.Label
    Friend WithEvents lblParticipantScores As System.Windows.Forms.Label
    Friend WithEvents cboScoreCalculation_ParticipantScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblScoreCalculation_ParticipantScores As System.Windows.Forms.Label
    Friend WithEvents chkCollapseShowbar As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayShowbar As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSecondaryMonitor As System.Windows.Forms.CheckBox
    Friend WithEvents cboScoreCalculation_TeamScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblScoreCalculation_TeamScores As System.Windows.Forms.Label
    Friend WithEvents cboTeamDisplayCount As System.Windows.Forms.ComboBox
    Friend WithEvents lblTeamDisplayCount As System.Windows.Forms.Label
    Friend WithEvents chkIncludeNegativePointTeams As System.Windows.Forms.CheckBox
    Friend WithEvents lblTeamScores As System.Windows.Forms.Label
    Friend WithEvents lblSeconds As System.Windows.Forms.Label
    Friend WithEvents cboRotationInterval As System.Windows.Forms.ComboBox
    Friend WithEvents chkIncludePowerPointPresentation As System.Windows.Forms.CheckBox
    Friend WithEvents TtNumericBox1 As TTUI.TTNumericBox
    Friend WithEvents txtIncorrectPointVallue As TTUI.TTNumericBox
    Friend WithEvents chkInsertResponseGrid As System.Windows.Forms.CheckBox
    Friend WithEvents lblBulletFormat As System.Windows.Forms.Label
    Friend WithEvents cboBulletFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountdownTimer As System.Windows.Forms.ComboBox
    Friend WithEvents lblCountdownTimer As System.Windows.Forms.Label
    Friend WithEvents gbxPresentation As TTUI.TTGroupBox
    Friend WithEvents gbxCompetitions As TTUI.TTGroupBox
    Friend WithEvents gbxQuestions As TTUI.TTGroupBox
    Friend WithEvents gbxCharts As TTUI.TTGroupBox
    Friend WithEvents btnApplyAll_TeamScoreCalc As TTUI.TTButton
    Friend WithEvents btnApplyAll_TeamInclude As TTUI.TTButton
    Friend WithEvents btnApplyAll_TeamCount As TTUI.TTButton
    Friend WithEvents btnApplyAll_PartScoreCalc As TTUI.TTButton
    Friend WithEvents btnApplyAll_PartScorePartCount As TTUI.TTButton
    Friend WithEvents btnApplyAll_PartScorePartInfo As TTUI.TTButton
    Friend WithEvents btnApplyAll_FastestPartCount As TTUI.TTButton
    Friend WithEvents btnApplyAll_FastestPartInfo As TTUI.TTButton
    Friend WithEvents btnApplyAll_CorrectOnly As TTUI.TTButton
    Friend WithEvents btnApplyAll_Prompts As TTUI.TTButton
    Friend WithEvents btnApplyAll_CorrectPoints As TTUI.TTButton
    Friend WithEvents btnApplyAll_CountdownSound As TTUI.TTButton
    Friend WithEvents btnApplyAll_CountdownSeconds As TTUI.TTButton
    Friend WithEvents btnApplyAll_AutoOpen As TTUI.TTButton
    Friend WithEvents btnApplyAll_AutoAdvance As TTUI.TTButton
    Friend WithEvents btnApplyAll_BulletFormat As TTUI.TTButton
    Friend WithEvents btnApplyAll_FirstResponse As TTUI.TTButton
    Friend WithEvents btnApplyAll_ShowResults As TTUI.TTButton
    Friend WithEvents btnApplyAll_ChartValues As TTUI.TTButton
    Friend WithEvents btnApplyAll_ChartLabels As TTUI.TTButton
    Friend WithEvents btnApplyAll_ChartColors As TTUI.TTButton
    Friend WithEvents btnApplyAll_IncorrectPoints As TTUI.TTButton
    Friend WithEvents chkRacingWinnerBoard As System.Windows.Forms.CheckBox
    Friend WithEvents lblOverallRaceSettings As System.Windows.Forms.Label
    Friend WithEvents txtThreshold As TTUI.TTNumericBox
    Friend WithEvents txtAnimatedImage As System.Windows.Forms.TextBox
    Friend WithEvents btnAnimatedImage As TTUI.TTButton
    Friend WithEvents btnApplyAll_AnimatedImage As TTUI.TTButton
    Friend WithEvents lblAnimatedImage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
End Namespace
