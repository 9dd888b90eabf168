Namespace ValraRo
Partial Class TTTPAWSettings
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents lblRotationInterval As System.Windows.Forms.Label
    Friend WithEvents lblResponseGridText As System.Windows.Forms.Label
    Friend WithEvents cboResponseGridText As System.Windows.Forms.ComboBox
    Friend WithEvents lblResponseGridType As System.Windows.Forms.Label
    Friend WithEvents cboDefaultType As System.Windows.Forms.ComboBox
    Friend WithEvents cboChartLabels As System.Windows.Forms.ComboBox
    Friend WithEvents lblChartLabels As System.Windows.Forms.Label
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
    Friend WithEvents cpChartColor4 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor5 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor3 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor2 As TTUI.TTColorPicker
    Friend WithEvents cpChartColor1 As TTUI.TTColorPicker
    Friend WithEvents lblChartColor5 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor4 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor3 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor2 As System.Windows.Forms.Label
    Friend WithEvents lblChartColor1 As System.Windows.Forms.Label
    Friend WithEvents chkShowResults As System.Windows.Forms.CheckBox
    Friend WithEvents cboResponseDivisor As System.Windows.Forms.ComboBox
    Friend WithEvents lblResponseDivisor As System.Windows.Forms.Label
    Friend WithEvents cboDefaultChartType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefaultChartType As System.Windows.Forms.Label
    Friend WithEvents cboChartValue As System.Windows.Forms.ComboBox
    Friend WithEvents lblChartValue As System.Windows.Forms.Label
    Friend WithEvents cboScoreCalculation_TeamScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblScoreCalculation_TeamScores As System.Windows.Forms.Label
    Friend WithEvents cboTeamDisplayCount As System.Windows.Forms.ComboBox
    Friend WithEvents lblTeamDisplayCount As System.Windows.Forms.Label
    Friend WithEvents chkIncludeNegativePointTeams As System.Windows.Forms.CheckBox
    Friend WithEvents lblTeamScores As System.Windows.Forms.Label
    Friend WithEvents cboScoreCalculation_ParticipantScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblScoreCalculation_ParticipantScores As System.Windows.Forms.Label
    Friend WithEvents cboParticipantCount_ParticipantScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantCount_ParticipantScores As System.Windows.Forms.Label
    Friend WithEvents cboParticipantInfo_ParticipantScores As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantInfo_ParticipantScores As System.Windows.Forms.Label
    Friend WithEvents lblParticipantScores As System.Windows.Forms.Label
    Friend WithEvents cboParticipantCount As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantCount As System.Windows.Forms.Label
    Friend WithEvents cboParticipantInfo As System.Windows.Forms.ComboBox
    Friend WithEvents lblParticipantInfo As System.Windows.Forms.Label
    Friend WithEvents chkDisplayCorrectRespondersOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblFastestResponders As System.Windows.Forms.Label
    Friend WithEvents chkAcceptFirstResponseOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkCountdownTimer As System.Windows.Forms.CheckBox
    Friend WithEvents txtCountdownTime As TTUI.TTNumericBox
    Friend WithEvents lblCountdownSeconds As System.Windows.Forms.Label
    Friend WithEvents lblPointValues As System.Windows.Forms.Label
    Friend WithEvents txtIncorrectPointValue As TTUI.TTNumericBox
    Friend WithEvents txtCorrectPointValue As TTUI.TTNumericBox
    Friend WithEvents cboQuickPollAnswers As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuickPollAnswers As System.Windows.Forms.Label
End Class
End Namespace
