' Links the team points report's option controls to the report and to g_oSettings. Each control
' change is copied to both, and then the report is rebuilt from the browser's current document
' text. The controls are first filled from g_oSettings while _isLoading is set, so the handlers
' raised by that setup still copy values but skip the rebuild.
Imports LorvoniaBase.Common

Public Class TeamPointsOptions
    Inherits BaseReportOptions

    Private _report As TTTeamPointsReport
    Private _browser As WebBrowser

    ''' <summary>
    ''' True only while InitializeOptions fills the controls, so the handlers do not rebuild the
    ''' report once per control at startup.
    ''' </summary>
    Private _isLoading As Boolean = False

    Public Sub New(report As TTTeamPointsReport, browser As WebBrowser)

        InitializeComponent()

        ' Both fields are set before InitializeOptions because filling the controls raises the
        ' change handlers, which write to _report at once.
        _report = report
        _browser = browser

        InitializeOptions()
    End Sub

    Private Sub InitializeOptions()
        _isLoading = True
        cboSortType.SelectedIndex = g_oSettings.TeamSortType
        cboSummaryType.SelectedIndex = g_oSettings.TeamPointSummary
        chkTopScores.Checked = g_oSettings.TeamHighlightTop
        chkNonResponders.Checked = g_oSettings.TeamShowNonResponders
        _isLoading = False
    End Sub

    Private Sub chkTopScores_CheckedChanged(sender As Object, e As EventArgs) Handles chkTopScores.CheckedChanged
        _report.HighLightTopScores = chkTopScores.Checked
        g_oSettings.TeamHighlightTop = chkTopScores.Checked

        ' After loading, any change rebuilds the report from the page the browser currently shows.
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub cboSummaryType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSummaryType.SelectedIndexChanged
        _report.ReportSummaryType = cboSummaryType.SelectedIndex
        g_oSettings.TeamPointSummary = cboSummaryType.SelectedIndex

        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub cboSortType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSortType.SelectedIndexChanged
        _report.ReportSortType = cboSortType.SelectedIndex
        g_oSettings.TeamSortType = cboSortType.SelectedIndex

        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkNonResponders_CheckedChanged(sender As Object, e As EventArgs) Handles chkNonResponders.CheckedChanged
        _report.IncludeNonResponders = chkNonResponders.Checked
        g_oSettings.TeamShowNonResponders = chkNonResponders.Checked

        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub
End Class
