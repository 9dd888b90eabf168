Namespace TurningPoint
Partial Class TTTPSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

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

End Class
End Namespace
