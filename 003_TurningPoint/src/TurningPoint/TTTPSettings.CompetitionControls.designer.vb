Namespace TurningPoint
Partial Class TTTPSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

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
End Class
End Namespace
