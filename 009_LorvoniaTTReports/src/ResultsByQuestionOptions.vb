' Lets the user change the display options of a results-by-question report and rebuilds the report
' shown in a WebBrowser whenever one changes. Each option handler copies the control's value into
' the report and into the global settings, so the choice is kept for later sessions. Unless a load
' is under way, the handler then calls InitiateReport on the browser's current document text. The
' Previous and Next buttons pass the browser to the report's scroll methods, and no rebuild
' happens for them.
Partial Public Class ResultsByQuestionOptions
    Inherits BaseReportOptions

    Private _report As TTResultsByQuestionReport
    Private _browser As WebBrowser
    ''' <summary>
    ''' True only while InitializeOptions is writing stored settings into the controls; during that
    ''' time the handlers update state but skip the rebuild.
    ''' </summary>
    Private _isLoading As Boolean = False

    Public Sub New(ByVal report As TTResultsByQuestionReport, ByVal browser As WebBrowser)
        InitializeComponent()
        _report = report
        _browser = browser
        ' Must run after _report and _browser are assigned, because setting the controls below can
        ' raise change handlers that use both fields.
        InitializeOptions()
    End Sub

    Private Sub InitializeOptions()
        ' Without this flag, every control assignment below that raises an event would rebuild the
        ' report, up to seven times during construction.
        _isLoading = True
        chkQuestionStatistics.Checked = g_oSettings.ShowQuestionStats
        chkDifficultyDiscrimination.Checked = g_oSettings.ShowDifficultyIndex
        chkScreenshots.Checked = g_oSettings.ShowScreenshots
        chkOverallStandards.Checked = g_oSettings.ResultsByQuestion_ShowOverallStandards
        ' The stored setting is used directly as a list position, so list item 0 corresponds to
        ' the enum value 0, item 1 to value 1, and so on.
        cboShortNumericAmount.SelectedIndex = g_oSettings.ResultsByQuestion_ShortAnswerNumericResponseAmount
        chkShowEssay.Checked = g_oSettings.ShowEssayResponses
        chkShowCloud.Checked = g_oSettings.ShowWordClouds
        _isLoading = False
    End Sub

    Private Sub chkQuestionStatistics_CheckedChanged(sender As Object, e As EventArgs) Handles chkQuestionStatistics.CheckedChanged
        _report.ShowQuestionStats = chkQuestionStatistics.Checked
        g_oSettings.ShowQuestionStats = chkQuestionStatistics.Checked
        If Not _isLoading Then
            ' The browser's current DocumentText is passed back in, so the rebuild works from the
            ' page already shown.
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkDifficultyDiscrimination_CheckedChanged(sender As Object, e As EventArgs) Handles chkDifficultyDiscrimination.CheckedChanged
        _report.ShowDifficultyIndex = chkDifficultyDiscrimination.Checked
        g_oSettings.ShowDifficultyIndex = chkDifficultyDiscrimination.Checked
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkScreenshots_CheckedChanged(sender As Object, e As EventArgs) Handles chkScreenshots.CheckedChanged
        _report.ShowScreenshots = chkScreenshots.Checked
        g_oSettings.ShowScreenshots = chkScreenshots.Checked
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkOverallStandards_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverallStandards.CheckedChanged
        _report.ShowOverallStandards = chkOverallStandards.Checked
        g_oSettings.ResultsByQuestion_ShowOverallStandards = chkOverallStandards.Checked
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        ' Scrolling only moves within the browser's existing page and leaves report options
        ' unchanged.
        _report.ScrollToPreviousQuestion(_browser)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        _report.ScrollToNextQuestion(_browser)
    End Sub

    Private Sub cboShortNumericAmount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboShortNumericAmount.SelectedIndexChanged
        ' Relies on the combo items being in the same order as the ResponseAmount values, since
        ' the index is cast straight to the enum.
        _report.ShortAnswerNumericResponseAmount = CType(cboShortNumericAmount.SelectedIndex, TTResultsByQuestionReport.ResponseAmount)
        g_oSettings.ResultsByQuestion_ShortAnswerNumericResponseAmount = CType(cboShortNumericAmount.SelectedIndex, TTResultsByQuestionReport.ResponseAmount)
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkShowEssay_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowEssay.CheckedChanged
        _report.ShowEssayResponses = chkShowEssay.Checked
        g_oSettings.ShowEssayResponses = chkShowEssay.Checked
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkShowCloud_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowCloud.CheckedChanged
        _report.ShowWordClouds = chkShowCloud.Checked
        g_oSettings.ShowWordClouds = chkShowCloud.Checked
        ' Same guard as the other handlers, so loading saved settings never regenerates the
        ' report.
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub
End Class
