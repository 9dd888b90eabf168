' A WinForms user control that shows session reports in embedded browsers. It lets the user switch
' report, session version and zoom, and print, preview, save as HTML or export. SetSession stores
' the session and pushes it into each report object already built, and LoadAvailableReports builds
' the report list and fills a combo whose indexes match _reports. DisplayReport runs the selected
' report into oBrowser and a session summary into sessionInfoBrowser, and print, preview and
' export all start from those browsers' DocumentText with the summary spliced in as a header. CSV
' export writes a combined HTML page under Documents, runs JavaLibrary converters on it and moves
' the output to the chosen path, while workbook export queues encoded sheet data in a separate
' queue form.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports System.Web
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports Turning.TTJavaLibrary
Imports Lorvonia.TTReports.Common
Imports Microsoft.Win32

Public Class TTReports

    ''' <summary>
    ''' _session is the full session. A version picked in cboVersions is passed to reports instead,
    ''' but _session still supplies the name and the participant and question counts used for
    ''' analytics and file names.
    ''' </summary>
    Private _session As TTSession
    Private _sessionInfo As TTSessionInfo
    ''' <summary>
    ''' Data source for cboVersions: the base session first, then each of its versions, all typed as
    ''' ITTQuestionList so one combo can hold both kinds.
    ''' </summary>
    Private _versionList As New BindingList(Of ITTQuestionList)
    ''' <summary>
    ''' Stays False until LoadAvailableReports finishes, which keeps the report combo's change
    ''' handler from rendering while the list is filled or its index restored.
    ''' </summary>
    Private _reportsLoaded As Boolean = False
    ''' <summary>
    ''' Holds the report objects in the same order as the titles in cboAvailableReports, and every
    ''' lookup indexes it by the combo's SelectedIndex.
    ''' </summary>
    Private _reports As New List(Of TTBaseSessionReport)
    ''' <summary>
    ''' Shared, so the last selected report index carries across every instance of the control and
    ''' is restored by LoadAvailableReports.
    ''' </summary>
    Private Shared _currentReportIndex As Int32 = 0
    Private _zoomLevel As Integer = 100
    ''' <summary>
    ''' True only while SetSession rebinds cboVersions, so the version combo's change event does not
    ''' re-render halfway through the update.
    ''' </summary>
    Private _isSettingSession As Boolean = False
    ''' <summary>
    ''' _print and _preview are set by the print and preview menu handlers and cleared once Print or
    ''' Preview has run.
    ''' </summary>
    Private _print As Boolean = False
    Private _preview As Boolean = False
    Private _lastReportRun As TTBaseReport.ReportTypes = TTBaseReport.ReportTypes.UNKNOWN ' This is to track what report was last loaded, so we can do some Analytics on the loading, especially if something changes.
    ''' <summary>
    ''' String handed to the results-detail report when it is rebuilt for print or preview, and then
    ''' passed on to Print or Preview.
    ''' </summary>
    Private _reportHtml As String = ""
    ''' <summary>
    ''' Replaced by a fresh instance before each print or preview; whichever instance is left at the
    ''' end is disposed with the control.
    ''' </summary>
    Private frmPrinter As New frmReportPrinter()
    Private _frmExcelWorkbookQueue As New frmExcelWorkbookQueue

#Region "Constants"

    ''' <summary>
    ''' OLE command and option values passed to ExecWB in Zoom, so the browser changes zoom without
    ''' showing a prompt.
    ''' </summary>
    Private Const OLECMDID_OPTICAL_ZOOM As Int32 = 63
    Private Const OLECMDEXECOPT_DONTPROMPTUSER = 2
    ''' <summary>
    ''' Inclusive bounds that UpdateZoom clamps every typed or chosen zoom percentage to.
    ''' </summary>
    Private Const MIN_ZOOM As Integer = 50
    Private Const MAX_ZOOM As Integer = 300


    ''' <summary>
    ''' AddHeaderHtml matches only this exact lowercase tag with no attributes, so a body tag
    ''' carrying attributes is not found.
    ''' </summary>
    Private Const BODY_TAG_OPEN As String = "<body>"
    Private Const KEY_BASE As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths"

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised by the close button only after RequestClose agrees that the control can go.
    ''' </summary>
    Public Event Close()

#End Region

#Region "Constructor"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sessionInfoBrowser.Navigate("about:blank")
        ' Each browser is first given a blank page and an empty write, so it holds an empty
        ' document before any report is run into it.
        sessionInfoBrowser.Document.Write(String.Empty)

        oBrowser.Navigate("about:blank")
        oBrowser.Document.Write(String.Empty)

        ' Shows the starting level of 100 as "100%", the same format UpdateZoom writes back.
        cboZoom.Text = _zoomLevel & "%"

        ' The CSV export entry is offered only when the UI culture's language is English; in every
        ' other culture it stays hidden.
        If Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "en" Then
            CSVToolStripMenuItem.Visible = True
        Else
            CSVToolStripMenuItem.Visible = False
        End If

        UpdateUI()

    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' The workbook queue form and the printer form are destroyed when the control is disposed.
    ''' </summary>
    Private Sub TTReports_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        _frmExcelWorkbookQueue.Destroy()
        frmPrinter.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the print and data buttons for the older UI and the pnlUI2 panel for the newer one,
    ''' reading TTUI.TTStyle.IsNewUI afresh at each call.
    ''' </summary>
    Public Sub UpdateUI()
        btnPrint.Visible = Not TTUI.TTStyle.IsNewUI
        btnData.Visible = Not TTUI.TTStyle.IsNewUI

        pnlUI2.Visible = TTUI.TTStyle.IsNewUI
    End Sub

    ''' <summary>
    ''' Shows a seat warning when the session has more responders than seats. It stays silent when
    ''' restrictions are ignored, when the user suppressed the warning for the current license key,
    ''' or when enough responders are individually licensed to bring the count within the seats.
    ''' </summary>
    Public Sub CheckLicensing(session As TTSession)
        ' if ignoring restrictions, don't need to check license
        ' if number of responders is less than or equal to the number of seats, don't need to check license
        If session.IgnoreResultRestrictions OrElse
            session.ResponderCount <= session.SeatCount Then
            Exit Sub
        End If

        ' The key joins the license code, expiration year, expiration day of year and seat count
        ' with dots. Renewing, changing the expiration or buying seats therefore yields a new key,
        ' and a previously suppressed warning comes back. With no license code the key is the
        ' fixed NOLICENSE marker.
        Dim strLicenseString As String = Repository.Repository.UserAccount.LicenseCode
        If Not String.IsNullOrEmpty(strLicenseString) Then
            strLicenseString &= "." & Repository.Repository.UserAccount.LicenseExpiration.Year & "." & Repository.Repository.UserAccount.LicenseExpiration.DayOfYear & "." & Repository.Repository.UserAccount.SeatCount
        Else
            strLicenseString = "NOLICENSE"
        End If

        If Repository.Repository.Settings.SuppressReportLicenseWarning = strLicenseString Then
            Exit Sub
        End If

        ' Licensed participants with a responder are counted only when the participant list has an
        ' activelicense column. Otherwise activePar stays 0 and every responder counts against the
        ' seats.
        Dim activePar As Integer = 0
        If session.ParticipantList.HeaderExists("activelicense") Then
            For Each par As TTParticipant In session.ParticipantList.Participants
                If par.Responder IsNot Nothing AndAlso par.IsLicensed Then
                    activePar += 1
                End If
            Next
        End If

        ' Example: 30 responders, 25 seats and 6 licensed participants give 30 - 6 = 24, which
        ' fits within 25, so no warning is shown. With 4 licensed participants the result is 26
        ' and the warning shows.
        If session.ResponderCount - activePar <= session.SeatCount Then
            Exit Sub
        End If

        Dim warningMessage As String = DisplayString(My.Resources.Localization.WarningMoreSeatsNeeded, Repository.Repository.TurningPhoneNumber)
        Dim showAgain As Boolean
        TTUI.TTMsgBox.ShowFormWithSuppression(showAgain, warningMessage, MsgBoxStyle.OkOnly, My.Resources.Localization.Warning, Nothing, "OK")
        ' showAgain comes back True when the user ticked the box not to see the warning again
        ' (as the other callers of ShowFormWithSuppression read it), so the current license key is stored.
        If showAgain Then
            Repository.Repository.Settings.SuppressReportLicenseWarning = strLicenseString
            Repository.Repository.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' Stores the session and its info, pushes them into every report already built, and rebuilds
    ''' the version list. A null session only clears and hides the version combo; the stored session
    ''' and report objects stay unchanged.
    ''' </summary>
    Public Sub SetSession(oSession As TTSession, oSessionInfo As TTSessionInfo)
        If IsNothing(oSession) Then
            _versionList.Clear()
            cboVersions.Visible = False
            Exit Sub
        End If

        ' Resetting the last-run type makes the next DisplayReport log analytics and refresh the
        ' CSV menu state, even when the same report type is shown again.
        _lastReportRun = TTBaseReport.ReportTypes.UNKNOWN
        _sessionInfo = oSessionInfo
        _isSettingSession = True
        _session = oSession
        ' license count can change between reports, remove any hidden instructors that are licensed
        _session.ReapplyInstructorLicenses()

        For Each report As TTBaseSessionReport In _reports
            ' Reports get the base session here. DisplayReport later swaps in the selected version
            ' when the session has versions.
            report.SetSession(oSession, Nothing)
            report.SetSessionInfo(oSessionInfo)
        Next

        If oSession.HasVersions Then
            _versionList.Clear()
            ' The base session is item 0, so SelectedIndex 0 means the whole session.
            ' DisplayReport relies on this when it resets the combo for reports that do not handle
            ' versions.
            _versionList.Add(oSession)
            For Each version As TTVersion In oSession.Versions
                _versionList.Add(version)
            Next
            ' Binding the data source and selecting the base session can raise
            ' SelectedIndexChanged; the _isSettingSession flag makes that handler skip rendering.
            cboVersions.DataSource = _versionList
            cboVersions.DisplayMember = "Text"
            cboVersions.SelectedItem = oSession
            cboVersions.Visible = True
        Else
            cboVersions.Visible = False
        End If

        _isSettingSession = False

        ' The queue's default export file name is built from the localized format and the session
        ' name, so it follows each new session.
        _frmExcelWorkbookQueue.DefaultFileName = DisplayString(My.Resources.Localization.DefaultReportExportFileName, _session.Name)
    End Sub

    ''' <summary>
    ''' Stores the settings in the shared g_oSettings, which ResetReportOptions reads for the
    ''' results-detail AnswersExpanded default.
    ''' </summary>
    Public Shared Sub SetSettings(oSettings As ITTReportSettings)
        g_oSettings = oSettings
    End Sub

    ''' <summary>
    ''' Rebuilds _reports with new report objects on each call, so any session or options set on the
    ''' previous objects are lost. The barcode report is inserted only for the CORPORATE market
    ''' type, which shifts the two reports after it. For example, the session log report sits at
    ''' index 8 without it and at index 9 with it.
    ''' </summary>
    Private Sub GetAvailableReports()
        _reports.Clear()
        _reports.Add(New TTResultsByQuestionReport)
        _reports.Add(New TTResultsByParticipantReport)
        _reports.Add(New TTResultsDetailReport)
        _reports.Add(New TTAttendanceReport)
        _reports.Add(New TTDemographicReport)
        _reports.Add(New TTDemographicComparisonReport)
        _reports.Add(New TTComparativeResultsReport)

        If Repository.Repository.UserAccount.MarketType = "CORPORATE" Then
            _reports.Add(New TTResultsByParticipantBarcodeReport)
        End If
        _reports.Add(New TTTeamPointsReport)
        _reports.Add(New TTSessionLogReport)
    End Sub

    ''' <summary>
    ''' Titles are added to the combo only while it is empty, so later calls keep the first list,
    ''' and the rebuilt report objects must stay in that same order. SelectedIndex is restored
    ''' before _reportsLoaded is set, so on the first load the change handler returns without
    ''' rendering.
    ''' </summary>
    Public Sub LoadAvailableReports()
        ' Load the reports
        GetAvailableReports()
        If cboAvailableReports.Items.Count < 1 Then
            For Each report As TTBaseSessionReport In _reports
                cboAvailableReports.Items.Add(report.Title)
            Next
        End If
        cboAvailableReports.SelectedIndex = _currentReportIndex
        _reportsLoaded = True
    End Sub

#End Region

#Region "Private Methods"

    Private Sub cboAvailableReports_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAvailableReports.SelectedIndexChanged
        ' Ignores changes raised while the combo is being filled or its index restored by
        ' LoadAvailableReports.
        If Not _reportsLoaded Then Exit Sub
        DisplayReport()
    End Sub

    ''' <summary>
    ''' Renders the selected report in several steps: it sets the version combo's visibility,
    ''' refreshes the session summary, swaps in the report's options control, runs the report into
    ''' oBrowser and remembers the index. Analytics and the CSV menu state are updated only when the
    ''' report type differs from the last one run.
    ''' </summary>
    Public Sub DisplayReport()
        ' Analytics for report loading.
        Dim StartReport As Date = Now()

        ' The version combo stays visible only when the session has versions and this report
        ' handles them. Otherwise the combo is reset to index 0, the base session, so the report
        ' below runs on the whole session. If that changes the index,
        ' cboVersions_SelectedIndexChanged calls DisplayReport again before this call continues.
        ' The test reads the session already held by the report object.
        If _reports(cboAvailableReports.SelectedIndex).Session.BaseSession.HasVersions AndAlso _reports(cboAvailableReports.SelectedIndex).HandlesVersions Then
            cboVersions.Visible = True
        Else
            If cboVersions.Items.Count > 0 Then
                cboVersions.SelectedIndex = 0
            End If
            cboVersions.Visible = False
        End If

        DisplaySessionInfo()

        ' The options panel is hidden while its contents are replaced. It is shown again at the
        ' end even when no options control is added.
        pnlReportOptions.Visible = False

        ' do any reports have options, or do we want to reset it to an empty report
        pnlReportOptions.Controls.RemoveByKey("pnlReportOptions")

        ' Only a selected index inside _reports is rendered.
        If cboAvailableReports.SelectedIndex < _reports.Count Then

            If IsNothing(_session) OrElse Not _session.HasVersions Then
                _reports(cboAvailableReports.SelectedIndex).SetSession(_session, Nothing)
            Else
                _reports(cboAvailableReports.SelectedIndex).SetSession(cboVersions.SelectedItem, Nothing)
            End If
            _reports(cboAvailableReports.SelectedIndex).SetSessionInfo(_sessionInfo)
            ' GetOptions is given oBrowser and may return Nothing when the report has no options;
            ' a returned control is added to the panel further down.
            Dim reportOption As BaseReportOptions = _reports(cboAvailableReports.SelectedIndex).GetOptions(oBrowser)

            _reports(cboAvailableReports.SelectedIndex).InitiateReport(oBrowser.DocumentText, True, False)
            ' Saved to the shared index, so the next LoadAvailableReports in any instance
            ' reselects this report.
            _currentReportIndex = cboAvailableReports.SelectedIndex

            ' Analytics for report loading.
            If _lastReportRun <> _reports(cboAvailableReports.SelectedIndex).ReportType Then
                _lastReportRun = _reports(cboAvailableReports.SelectedIndex).ReportType

                ' A report type not listed here adds no analytics entry but still updates the CSV
                ' menu below.
                Select Case _reports(cboAvailableReports.SelectedIndex).ReportType
                    Case TTBaseReport.ReportTypes.COMPARATIVE_RESULTS
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.ComparativeResults, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.RESULTS_BY_DEMOGRAPHIC
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsByDemographic, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.RESULTS_BY_PARTICIPANT
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsByParticipant, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.RESULTS_BY_QUESTION
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsByQuestion, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.RESULTS_DETAIL
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsDetail, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.SESSION_LOG
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.SessionLog, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.TEAM_SCORES
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.TeamScores, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.DEMOGRAPHIC_COMPARISON
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.DemographicComparison, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                    Case TTBaseReport.ReportTypes.ATTENDANCE
                        Repository.Analytics.AddReport(Repository.Analytics.ReportType.Attendance, Repository.Analytics.OutputType.Onscreen, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                End Select

                ' Disable CSV if output is too large.
                If _reports(cboAvailableReports.SelectedIndex).ReportType = TTBaseReport.ReportTypes.DEMOGRAPHIC_COMPARISON OrElse
                    _reports(cboAvailableReports.SelectedIndex).ReportType = TTBaseReport.ReportTypes.TEAM_SCORES OrElse
                    _reports(cboAvailableReports.SelectedIndex).ReportType = TTBaseReport.ReportTypes.RESULTS_BY_PARTICIPANT OrElse
                    _reports(cboAvailableReports.SelectedIndex).ReportType = TTBaseReport.ReportTypes.ATTENDANCE Then
                    ' The CSV entry stays disabled for these four report types until a report of
                    ' another type is displayed.
                    CSVToolStripMenuItem.Enabled = False
                Else
                    CSVToolStripMenuItem.Enabled = True
                End If

            End If

            If Not IsNothing(reportOption) Then
                ' Dock Fill makes the control fill the options panel, so the fixed location has no
                ' visible effect while docked.
                reportOption.Location = New Point(6, 40)
                reportOption.Dock = DockStyle.Fill
                pnlReportOptions.Controls.Add(reportOption)
            End If

        End If

        pnlReportOptions.Visible = True
    End Sub

    ''' <summary>
    ''' Runs a new session summary report into sessionInfoBrowser, choosing the base session or the
    ''' selected version the same way as DisplayReport. AddHeaderHtml and the CSV export later copy
    ''' its body as the report header.
    ''' </summary>
    Public Sub DisplaySessionInfo()
        Dim report As New TTSessionInfoReport
        If IsNothing(_session) OrElse Not _session.HasVersions Then
            report.SetSession(_session, Nothing)
        Else
            report.SetSession(cboVersions.SelectedItem, Nothing)
        End If
        report.SetSessionInfo(_sessionInfo)
        report.InitiateReport(sessionInfoBrowser.DocumentText, False, False)
    End Sub

    Private Sub cboVersions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVersions.SelectedIndexChanged
        ' Skipped during SetSession; otherwise a new version choice re-renders the whole report.
        If Not _isSettingSession Then
            DisplayReport()
        End If
    End Sub

    ''' <summary>
    ''' Adds the session header and replaces the printer form with a fresh one loaded with the page.
    ''' It shows the form owned by this control, prints and hides it, then restores the
    ''' results-detail options and clears _print.
    ''' </summary>
    Private Sub Print(reportHtml As String)
        Dim html = reportHtml
        AddHeaderHtml(html)

        frmPrinter.Dispose()
        frmPrinter = New frmReportPrinter()
        frmPrinter.LoadReport(html)
        frmPrinter.Show(Me)

        frmPrinter.Print()
        frmPrinter.Hide()

        ' For ResultsDetail report, reset the divideQuestions to False
        ResetReportOptions()
        _print = False
    End Sub

    ''' <summary>
    ''' Works like Print but shows the fresh printer form modally, so the option reset and flag
    ''' clear wait until the preview window closes.
    ''' </summary>
    Private Sub Preview(reportHtml As String)
        Dim html = reportHtml
        AddHeaderHtml(html)

        frmPrinter.Dispose()
        frmPrinter = New frmReportPrinter()
        frmPrinter.LoadReport(html)
        frmPrinter.ShowDialog(Me)

        ' For ResultsDetail report, reset the divideQuestions to False
        ResetReportOptions()
        _preview = False
    End Sub

    ''' <summary>
    ''' Undoes the print and preview settings on the results-detail report: questions are no longer
    ''' divided, and full responses follow the AnswersExpanded setting. Other report types are left
    ''' alone.
    ''' </summary>
    Private Sub ResetReportOptions()
        If CurrentReportType = TTBaseReport.ReportTypes.RESULTS_DETAIL Then
            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DivideQuestions = False
            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DisplayFullResponse = Common.g_oSettings.AnswersExpanded
        End If
    End Sub

    ''' <summary>
    ''' Has no guard for an index outside _reports, such as -1 with nothing selected; List indexing
    ''' then throws ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property CurrentReportType() As TTBaseReport.ReportTypes
        Get
            Return _reports(cboAvailableReports.SelectedIndex).ReportType
        End Get
    End Property

    ''' <summary>
    ''' Splices the session summary's body markup into html right after the first &lt;body&gt; tag.
    ''' Example: html "&lt;html&gt;&lt;body&gt;R" with header "H" becomes
    ''' "&lt;html&gt;&lt;body&gt;HR". html is left unchanged when the summary browser has no
    ''' document or body, the summary is empty, or no exact &lt;body&gt; tag is found.
    ''' </summary>
    Private Sub AddHeaderHtml(ByRef html As String)
        If Not IsNothing(sessionInfoBrowser.Document) AndAlso
            Not IsNothing(sessionInfoBrowser.Document.Body) Then
            Dim headerHtml As String = sessionInfoBrowser.Document.Body.InnerHtml
            If Not String.IsNullOrEmpty(headerHtml) Then
                Dim bodyTagStart As Integer = html.IndexOf(BODY_TAG_OPEN)
                If bodyTagStart <> -1 Then
                    html = html.Insert(bodyTagStart + BODY_TAG_OPEN.Length, headerHtml)
                End If
            End If
        End If
    End Sub

    Private Sub CSVToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CSVToolStripMenuItem.Click
        GenerateAndSaveFile(".csv")
    End Sub


    ''' <summary>
    ''' Exports the displayed report through the JavaLibrary converters. The page's head and body
    ''' and the summary body are combined into one HTML file in a Reports folder under Documents,
    ''' with three graph .xls files copied from the application folder beside it. The converters
    ''' then run, and their output is moved to the path the user picks. Finally always deletes the
    ''' temporary HTML, workbook and CSV files, including on cancel and on errors, and re-enables
    ''' the data button.
    ''' </summary>
    Private Sub GenerateAndSaveFile(ByVal filterType As String)
        ' The analytics type for the export; report types not mapped below keep this
        ' ResultsByQuestion default.
        Dim reportType As Repository.Analytics.ReportType = Repository.Analytics.ReportType.ResultsByQuestion
        Dim htmlFilePath As String = ""
        Dim xlsFilePath As String = ""
        Dim filePath As String = ""
        Dim ResultGraphPath As String = ""
        Dim DemoGraphPath As String = ""
        Dim ComparativeGraphPath As String = ""
        Dim reportExportReportTitle As String = ""
        Dim statusFromjava As Boolean = False
        Dim ExportStart As Date
        Dim ExportDuration As TimeSpan

        Try
            ' Make dialog filter work with excel or CSV.
            Dim excelFilter As String = String.Empty
            ' Any other filterType leaves the save dialog filter empty.
            If filterType = ".xls" Then
                excelFilter = "Excel 97-2003 Workbook (*.xls)|*.xls"
            ElseIf filterType = ".csv" Then
                excelFilter = "Text CSV (*.csv)|*.csv"
            End If

            Select Case _reports(cboAvailableReports.SelectedIndex).ReportType
                Case TTBaseReport.ReportTypes.COMPARATIVE_RESULTS : reportType = Repository.Analytics.ReportType.ComparativeResults
                Case TTBaseReport.ReportTypes.RESULTS_BY_DEMOGRAPHIC : reportType = Repository.Analytics.ReportType.ResultsByDemographic
                Case TTBaseReport.ReportTypes.RESULTS_BY_PARTICIPANT : reportType = Repository.Analytics.ReportType.ResultsByParticipant
                Case TTBaseReport.ReportTypes.RESULTS_BY_QUESTION : reportType = Repository.Analytics.ReportType.ResultsByQuestion
                Case TTBaseReport.ReportTypes.RESULTS_DETAIL : reportType = Repository.Analytics.ReportType.ResultsDetail
                Case TTBaseReport.ReportTypes.SESSION_LOG : reportType = Repository.Analytics.ReportType.SessionLog
                Case TTBaseReport.ReportTypes.TEAM_SCORES : reportType = Repository.Analytics.ReportType.TeamScores
                Case TTBaseReport.ReportTypes.DEMOGRAPHIC_COMPARISON : reportType = Repository.Analytics.ReportType.DemographicComparison
                Case TTBaseReport.ReportTypes.ATTENDANCE : reportType = Repository.Analytics.ReportType.Attendance
            End Select

            ' The button is disabled for the whole export. Finally re-enables it.
            btnData.Enabled = False


            ' Timing starts before the runtime check and file preparation. When
            ' JavaLibrary.IsJavaInstalled is False, no files are written, the download form is
            ' shown, and Finally finds every path empty and deletes nothing.
            ExportStart = Now()
            ' Make sure a supported version of java is installed on the machine
            If JavaLibrary.IsJavaInstalled() Then
                ' Get a "pageless" version of the report's data.
                Dim sessionInfoHtml As String = sessionInfoBrowser.DocumentText
                Dim reportPageHtml As String = oBrowser.DocumentText
                Dim sessionInfoBody As String = ReturnHTML(sessionInfoHtml, "<body>", "</body>")
                Dim reportBody As String = ReturnHTML(reportPageHtml, "<body>", "</body>")
                ' The head is found only by this exact opening tag, and ReturnHTML takes the text
                ' between the first start tag and the first end tag.
                Dim reportHead As String = ReturnHTML(reportPageHtml, "<head class=""heading"" id=""headtag"">", "</head>")
                ' Only six report types get an export title here. The title with its spaces
                ' removed names the temporary .html, .xls and .csv files; for example, "Results By
                ' Question" gives ResultsByQuestion.html.
                Dim reportExportTitle As String = Nothing
                Select Case _reports(cboAvailableReports.SelectedIndex).ReportType
                    Case TTBaseReport.ReportTypes.COMPARATIVE_RESULTS : reportExportTitle = "Comparative Results"
                    Case TTBaseReport.ReportTypes.RESULTS_BY_DEMOGRAPHIC : reportExportTitle = "Results By Demographic"
                    Case TTBaseReport.ReportTypes.RESULTS_BY_PARTICIPANT : reportExportTitle = "Results By Participant"
                    Case TTBaseReport.ReportTypes.RESULTS_BY_QUESTION : reportExportTitle = "Results By Question"
                    Case TTBaseReport.ReportTypes.RESULTS_DETAIL : reportExportTitle = "Results Detail"
                    Case TTBaseReport.ReportTypes.SESSION_LOG : reportExportTitle = "Session Log Report"
                End Select

                ' The summary body sits above the report body, which is wrapped in a one-cell
                ' full-width table; the trailing ToString returns the same string.
                Dim exportHtml As String = ("<!doctype html><html><head class=""heading"" id=""headtag"">" + reportHead + "</head>" +
                    "<body><div style=""width: 100%; float: left"">" + sessionInfoBody + "<table style=""width: 100%"" class='sessionInfoTable' border=""0""><tr><td>" + reportBody + "</td></tr></table></div></body></html>").ToString()


                ' The folder is created when missing, so the copies and writes below have a place
                ' to go.
                Dim directoryPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Lorvonia\Reports\"

                htmlFilePath = directoryPath & (Replace(reportExportTitle, " ", "")) & ".html"
                xlsFilePath = directoryPath & (Replace(reportExportTitle, " ", "")) & ".xls"
                reportExportReportTitle = Replace(reportExportTitle, " ", "")
                ResultGraphPath = directoryPath & "ResultGraph.xls"
                DemoGraphPath = directoryPath & "DemoGraph.xls"
                ComparativeGraphPath = directoryPath & "ComparativeGraph.xls"
                If Not Directory.Exists(directoryPath) Then
                    Directory.CreateDirectory(directoryPath)
                End If
                ' Existing copies are deleted first because File.Copy without the overwrite flag
                ' throws when the destination exists.
                If File.Exists(ResultGraphPath) Then
                    File.Delete(ResultGraphPath)
                End If
                If File.Exists(DemoGraphPath) Then
                    File.Delete(DemoGraphPath)
                End If
                If File.Exists(ComparativeGraphPath) Then
                    File.Delete(ComparativeGraphPath)
                End If

                ' A missing source file in the application folder throws here, and the outer Catch
                ' shows that exception's message.
                File.Copy(AppDomain.CurrentDomain.BaseDirectory & "ResultGraph.xls", ResultGraphPath)
                File.Copy(AppDomain.CurrentDomain.BaseDirectory & "DemoGraph.xls", DemoGraphPath)
                File.Copy(AppDomain.CurrentDomain.BaseDirectory & "ComparativeGraph.xls", ComparativeGraphPath)

                ' if java is there then save the page (html file) are embed table
                Dim htmlwriter As New StreamWriter(htmlFilePath, False, System.Text.Encoding.UTF8)
                Dim fileExists As Boolean = File.Exists(htmlFilePath)
                If fileExists = True Then
                    htmlwriter.Write(exportHtml)
                    htmlwriter.Close()
                Else
                    MkDir(htmlFilePath)
                    htmlwriter.Write(exportHtml)
                    htmlwriter.Close()
                End If
                ' Run the Integrate Program to add all the pretty stuff.
                Dim frmProgress As TTUI.frmProgress
                Dim intFrmProgress As Integer
                frmProgress = TTUI.frmProgress.GetForm()

                ' The progress form runs around the converter calls; the returned number
                ' identifies this progress run to StopProgress.
                intFrmProgress = frmProgress.StartProgress(My.Resources.Localization.XlsxExportProgressTitle, False, False, False)
                'Run xlsx exporter
                JavaLibrary.IntegrateGraph(htmlFilePath)

                'If we are exporting CSV and not XLS
                If Not statusFromjava AndAlso filterType = ".csv" Then
                    'Run CSV exporter
                    JavaLibrary.IntegrateCSV(xlsFilePath)
                End If

                frmProgress.StopProgress(intFrmProgress)
                ' ExportDuration covers file preparation and the converters but not the time the
                ' save dialog is open.
                ExportDuration = Now() - ExportStart
                If (Not statusFromjava) Then
                    filePath = directoryPath & reportExportReportTitle & ".csv"

                    'Read the file as one string.
                    If (File.Exists(filePath)) Then
                        ' The CSV is read and written back through a UTF-8 StreamWriter, which
                        ' writes a byte-order mark. A failure here is only logged, and the export
                        ' continues.
                        Try
                            Dim Filestring As String = File.ReadAllText(filePath)
                            Dim csvwriter As New StreamWriter(filePath, False, System.Text.Encoding.UTF8)
                            csvwriter.Write(Filestring)
                            csvwriter.Close()

                        Catch ex As Exception
                            TTLog.LogTrace(TTLog.LogEventType.ERROR, ex.Message, ex.StackTrace)
                        End Try
                    End If
                    Dim saveFileDialog As New SaveFileDialog()
                    saveFileDialog.Filter = excelFilter
                    ' The suggested name joins the session name, the report title and the
                    ' localized word for report with spaces, then adds the extension.
                    saveFileDialog.FileName = _session.Name & " " & _reports(cboAvailableReports.SelectedIndex).Title & " " & My.Resources.Localization.Report & filterType
                    Dim result As DialogResult = saveFileDialog.ShowDialog()
                    ' Exit Try leaves the block but still runs Finally, so the temporary files are
                    ' removed on cancel.
                    If result = Windows.Forms.DialogResult.Cancel Then Exit Try
                    ' Checks that converter output exists for the chosen format before the
                    ' destination is touched.
                    If Not File.Exists(If(filterType = ".csv", filePath, xlsFilePath)) Then
                        MsgBox(DisplayString(My.Resources.Localization.ErrorGeneratingExport, My.Application.Info.ProductName), MsgBoxStyle.Critical, My.Application.Info.ProductName)
                        Exit Try
                    End If
                    ' The destination is deleted first because File.Move throws when the target
                    ' exists. TryToDelete returns False only on an IOException, and that case is
                    ' reported as a file in use.
                    If TryToDelete(saveFileDialog.FileName) Then
                        If filterType = ".csv" Then
                            ' After the move the temporary CSV path no longer exists, so the
                            ' delete in Finally finds nothing there.
                            filePath = directoryPath & reportExportReportTitle & ".csv"
                            If (File.Exists(filePath)) Then
                                File.Move(filePath, saveFileDialog.FileName)
                                ' The intermediate workbook is removed once the CSV has been moved
                                ' into place.
                                File.Delete(xlsFilePath)
                                Repository.Analytics.AddReport(reportType, Repository.Analytics.OutputType.CSV, ExportDuration.TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                            Else
                                MsgBox(DisplayString(My.Resources.Localization.ErrorGeneratingExport, My.Application.Info.ProductName), MsgBoxStyle.Critical, My.Application.Info.ProductName)
                            End If
                        ElseIf filterType = ".xls" Then
                            If File.Exists(xlsFilePath) Then
                                File.Move(xlsFilePath, saveFileDialog.FileName)
                                Repository.Analytics.AddReport(reportType, Repository.Analytics.OutputType.Excel, ExportDuration.TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
                            Else
                                MsgBox(DisplayString(My.Resources.Localization.ErrorGeneratingExport, My.Application.Info.ProductName), MsgBoxStyle.Critical, My.Application.Info.ProductName)
                            End If
                        End If
                        OpenReportExport(saveFileDialog.FileName)
                    Else
                        MsgBox(My.Resources.Localization.FileInUse, MsgBoxStyle.Critical, My.Application.Info.ProductName)
                    End If
                End If
            Else
                'Give the option to download java.
                TTUI.frmJavaDownload.Display(DisplayString(My.Resources.Localization.JavaRequired, "Excel", "Java") & " " & DisplayString(My.Resources.Localization.DownloadJava, "Java"))
            End If
        Catch ex As Exception
            ' Any exception raised above, such as from File.Copy or File.Move, is shown in a
            ' message box with its own message.
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Application.Info.ProductName)
        Finally
            btnData.Enabled = True
            If Not htmlFilePath = "" Then
                TryToDelete(htmlFilePath)
            End If
            If Not xlsFilePath = "" Then
                TryToDelete(xlsFilePath)
            End If
            If Not filePath = "" Then
                TryToDelete(filePath)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text between the first StartTag and the first EndTag. Example:
    ''' "&lt;body&gt;abc&lt;/body&gt;" gives a start of 0 + 6 = 6 and a length of 9 - 6 = 3, so the
    ''' result is "abc". Both tags must be present, with the end tag after the start tag, for the
    ''' result to be that inner text.
    ''' </summary>
    Private Function ReturnHTML(ByVal InputHTML As String, ByVal StartTag As String, ByVal EndTag As String) As String
        Dim InputStart As Integer = InputHTML.IndexOf(StartTag) + StartTag.Length
        Dim InputLength As Integer = InputHTML.IndexOf(EndTag) - InputStart
        Return InputHTML.Substring(InputStart, InputLength)
    End Function


    ''' <summary>
    ''' File.Delete does not throw for a missing file, so that case also returns True. Only an
    ''' IOException, as when another program holds the file open, gives False; any other exception
    ''' reaches the caller.
    ''' </summary>
    Private Shared Function TryToDelete(ByVal f As String) As Boolean
        Try
            File.Delete(f)
            Return True
        Catch ex As IOException
            'Catch the errors caused by file bring in User
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ctrl+F is sent with the browser's shortcuts briefly enabled. DoEvents lets the key be
    ''' handled before the shortcuts are turned off again, so the find dialog opens while other
    ''' browser shortcuts stay off.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        oBrowser.WebBrowserShortcutsEnabled = True
        oBrowser.Focus()
        SendKeys.Send("^f")
        Application.DoEvents()
        oBrowser.WebBrowserShortcutsEnabled = False
    End Sub

    ''' <summary>
    ''' Leaving the box applies whatever the user typed.
    ''' </summary>
    Private Sub cboZoom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboZoom.Leave
        UpdateZoom()
    End Sub

    ''' <summary>
    ''' Handles KeyDown, because Enter needs the key code.
    ''' </summary>
    Private Sub cboZoom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboZoom.KeyDown
        If e.KeyCode = Keys.Enter Then
            UpdateZoom()
        End If
    End Sub

    Private Sub cboZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboZoom.SelectedIndexChanged
        UpdateZoom()
    End Sub

    ''' <summary>
    ''' Normalizes the zoom text to a whole percentage between MIN_ZOOM and MAX_ZOOM, shows it,
    ''' stores it and applies it. Example: " 150 %" becomes "150" and is shown as "150%", and "20%"
    ''' is raised to 50.
    ''' </summary>
    Private Sub UpdateZoom()
        Dim newZoom As String = cboZoom.Text.Replace(" ", "")
        If newZoom.Length = 0 Then
            ' An empty box takes the current level, so the last-character check below never runs
            ' on an empty string.
            newZoom = _zoomLevel
        End If
        ' Only one trailing percent sign is stripped.
        If newZoom(newZoom.Length - 1) = "%" Then
            newZoom = newZoom.Remove(newZoom.Length - 1)
        End If
        Dim newZoomInt As Integer = _zoomLevel
        Try
            ' CInt rounds fractional text, so "150.6" gives 151. Text it cannot convert falls back
            ' to the current level.
            newZoomInt = CInt(newZoom)
            newZoom = newZoomInt & "%"
        Catch ex As Exception
            newZoomInt = _zoomLevel
            newZoom = _zoomLevel & "%"
        End Try

        If newZoomInt < MIN_ZOOM Then
            newZoomInt = MIN_ZOOM
            newZoom = MIN_ZOOM & "%"
        ElseIf newZoomInt > MAX_ZOOM Then
            newZoomInt = MAX_ZOOM
            newZoom = MAX_ZOOM & "%"
        End If

        _zoomLevel = newZoomInt
        cboZoom.Text = newZoom
        Zoom(_zoomLevel)
    End Sub

    ''' <summary>
    ''' Zoom is applied only once the page has finished loading. Otherwise, or if ExecWB throws, the
    ''' call does nothing.
    ''' </summary>
    Public Sub Zoom(ByVal zoomLevel As Integer)
        Try
            If oBrowser.ReadyState = WebBrowserReadyState.Complete Then
                oBrowser.ActiveXInstance.ExecWB(OLECMDID_OPTICAL_ZOOM, OLECMDEXECOPT_DONTPROMPTUSER, zoomLevel, IntPtr.Zero)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        CopyBrowserSelection()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        SelectAllBrowserContent()
    End Sub

    ''' <summary>
    ''' Handles Ctrl+C and Ctrl+A for both browsers. The static isProcessing flag, shared by both
    ''' handlers in this instance, blocks re-entry: the helpers send the same keys back to a browser
    ''' and pump messages with DoEvents, which raises this event again before they return.
    ''' </summary>
    Private Sub oBrowser_PreviewKeyDown(sender As System.Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles oBrowser.PreviewKeyDown, sessionInfoBrowser.PreviewKeyDown
        Static isProcessing As Boolean = False
        If isProcessing Then Exit Sub

        If e.Control AndAlso e.KeyCode = Keys.C Then
            isProcessing = True
            CopyBrowserSelection()
            isProcessing = False
        ElseIf e.Control AndAlso e.KeyCode = Keys.A Then
            isProcessing = True
            SelectAllBrowserContent()
            isProcessing = False
        End If
    End Sub

    ''' <summary>
    ''' Copies from whichever browser has focus by sending Ctrl+C, with that browser's shortcuts
    ''' enabled only while the key is processed.
    ''' </summary>
    Private Sub CopyBrowserSelection()
        Dim browser As WebBrowser = GetCurrentBrowser()

        browser.WebBrowserShortcutsEnabled = True
        browser.Focus()
        SendKeys.Send("^c")
        Application.DoEvents()
        browser.WebBrowserShortcutsEnabled = False

    End Sub

    ''' <summary>
    ''' Uses the same send-and-pump pattern as CopyBrowserSelection, with Ctrl+A.
    ''' </summary>
    Private Sub SelectAllBrowserContent()
        Dim browser As WebBrowser = GetCurrentBrowser()

        browser.WebBrowserShortcutsEnabled = True
        browser.Focus()
        SendKeys.Send("^a")
        Application.DoEvents()
        browser.WebBrowserShortcutsEnabled = False
    End Sub

    Private Sub cmnuReportOptions_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuReportOptions.Opening
        ' Calls the page's getSelectedText script. Copy is disabled only when the script returns
        ' an empty string; a Nothing result leaves Copy enabled.
        Dim sel = GetCurrentBrowser().Document.InvokeScript("getSelectedText", New Object() {})
        CopyToolStripMenuItem.Enabled = IsNothing(sel) OrElse Not String.IsNullOrEmpty(sel)
    End Sub

    Private Function GetCurrentBrowser() As WebBrowser
        ' The session summary browser is used when it has focus; otherwise the report browser is
        ' used.
        Return If(sessionInfoBrowser.Focused, sessionInfoBrowser, oBrowser)
    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If RequestClose() Then
            RaiseEvent Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns False, changing nothing, when sheets are queued and the user cancels the warning.
    ''' Otherwise it clears the queue on OK, deletes the printing temp folder with its contents,
    ''' disposes oBrowser and closes the queue form, so oBrowser cannot be used once True is
    ''' returned.
    ''' </summary>
    Public Function RequestClose() As Boolean
        If _frmExcelWorkbookQueue.SheetCount > 0 Then
            'Warn since Excel queue is not clear.
            If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.WorkbookExportQueueWarningMessage,
                                      MsgBoxStyle.OkCancel, My.Resources.Localization.WorkbookExportQueueWarningTitle,
                                      Nothing, "OK") = Windows.Forms.DialogResult.OK Then
                _frmExcelWorkbookQueue.Clear()
            Else
                Return False
            End If
        End If
        If Directory.Exists(Repository.Repository.PrintingTempDirectory) Then
            Directory.Delete(Repository.Repository.PrintingTempDirectory, True)
        End If
        oBrowser.Dispose()
        _frmExcelWorkbookQueue.Close()
        Return True
    End Function

    ''' <summary>
    ''' Most reports are previewed as currently shown. The results-detail report is rebuilt into
    ''' _reportHtml with questions divided according to DisplayQuestionResults and full responses
    ''' turned off, and ResetReportOptions inside Preview restores those settings afterwards.
    ''' </summary>
    Private Sub mnuPreview_Click(sender As System.Object, e As System.EventArgs) Handles mnuPreview.Click
        _preview = True
        If CurrentReportType <> TTBaseReport.ReportTypes.RESULTS_DETAIL Then
            Preview(oBrowser.DocumentText)
        Else
            ' Handle ResultsDetail report specially (user wants to print options)
            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DivideQuestions = CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DisplayQuestionResults
            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DisplayFullResponse = False

            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).InitiateReport(_reportHtml, True, False)

            ' Preview runs only while _preview is still set; Preview clears the flag when it
            ' finishes.
            If _preview Then
                Preview(_reportHtml)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Follows the same results-detail path as preview, then records print analytics with the time
    ''' from the click to the end of printing.
    ''' </summary>
    Private Sub mnuPrint_Click(sender As System.Object, e As System.EventArgs) Handles mnuPrint.Click
        _print = True

        ' Analytics for report loading.
        Dim StartReport As Date = Now()

        If CurrentReportType <> TTBaseReport.ReportTypes.RESULTS_DETAIL Then
            ' display, we don't want to change the display yet
            Print(oBrowser.DocumentText)
        Else
            ' Handle ResultsDetail report specially (user wants to print options)
            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DivideQuestions = CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DisplayQuestionResults
            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).DisplayFullResponse = False

            CType(_reports(cboAvailableReports.SelectedIndex), TTResultsDetailReport).InitiateReport(_reportHtml, True, False)

            If _print Then
                Print(_reportHtml)
            End If
        End If

        ' CurrentReportType is read after printing. The mapping matches DisplayReport's, and
        ' unlisted types log nothing.
        Select Case CurrentReportType
            Case TTBaseReport.ReportTypes.COMPARATIVE_RESULTS
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.ComparativeResults, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.RESULTS_BY_DEMOGRAPHIC
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsByDemographic, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.RESULTS_BY_PARTICIPANT
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsByParticipant, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.RESULTS_BY_QUESTION
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsByQuestion, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.RESULTS_DETAIL
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.ResultsDetail, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.SESSION_LOG
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.SessionLog, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.TEAM_SCORES
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.TeamScores, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.DEMOGRAPHIC_COMPARISON
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.DemographicComparison, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
            Case TTBaseReport.ReportTypes.ATTENDANCE
                Repository.Analytics.AddReport(Repository.Analytics.ReportType.Attendance, Repository.Analytics.OutputType.Print, (Now() - StartReport).TotalMilliseconds, _session.ParticipantCount, _session.QuestionCount)
        End Select
    End Sub

    ''' <summary>
    ''' Saves the displayed page with the session header spliced in; the report object's
    ''' ExportAsHtml handles the save itself.
    ''' </summary>
    Private Sub mnuHtml_Click(sender As System.Object, e As System.EventArgs) Handles mnuHtml.Click
        Dim html As String = oBrowser.DocumentText
        AddHeaderHtml(html)
        ' save the file location
        _reports(cboAvailableReports.SelectedIndex).ExportAsHtml(html)

    End Sub

    ''' <summary>
    ''' Preview and Print are enabled from the selected report's CanPrint each time the menu opens.
    ''' </summary>
    Private Sub cmnuPrint_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuPrint.Opening
        Dim printable As Boolean = _reports(cboAvailableReports.SelectedIndex).CanPrint
        mnuPreview.Enabled = printable
        mnuPrint.Enabled = printable
    End Sub

    Private Sub ExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcelToolStripMenuItem.Click
        AddToExcelWorkbookQueue()
    End Sub

    Private Sub ViewExcelWorkbookQueueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewExcelWorkbookQueueToolStripMenuItem.Click
        ViewExcelWorkbookQueue()
    End Sub

    ''' <summary>
    ''' Queues the selected report as a sheet named after its title, then brings the queue form
    ''' forward.
    ''' </summary>
    Private Sub AddToExcelWorkbookQueue()
        ' make a pageless report data.
        Dim report As TTBaseSessionReport = _reports(cboAvailableReports.SelectedIndex)

        _frmExcelWorkbookQueue.AddSheet(BuildExcelSheetExportData(report, report.Title))

        ViewExcelWorkbookQueue()
    End Sub

    ''' <summary>
    ''' Shows the queue form, restores it if minimized and copies the parent form's TopMost, so the
    ''' queue is not hidden behind a topmost parent. ParentForm must be set, which holds once the
    ''' control sits on a form.
    ''' </summary>
    Private Sub ViewExcelWorkbookQueue()
        _frmExcelWorkbookQueue.Show()
        If _frmExcelWorkbookQueue.WindowState = FormWindowState.Minimized Then
            _frmExcelWorkbookQueue.WindowState = FormWindowState.Normal
        End If
        _frmExcelWorkbookQueue.TopMost = ParentForm.TopMost
        _frmExcelWorkbookQueue.Focus()
    End Sub

    ''' <summary>
    ''' Builds one queued sheet. The export type is read before RunPageLessExport, and the data is
    ''' encoded only after that run has filled report.ExportData, so the encoded payload reflects
    ''' the pageless output. The sheet needs macros only when the report's export file type is XLSM.
    ''' </summary>
    Private Function BuildExcelSheetExportData(report As TTBaseSessionReport, sheetName As String) As ExcelSheetExportData
        ' set the export data
        Dim data As New ExcelSheetExportData With {
            .reportType = report.ExportData.Type,
            .actualReportType = report.ReportType,
            .sheetName = sheetName
        }

        report.RunPageLessExport()

        ' The exported data is set directly in the unmerged js variable
        '  by the pageless export and will be added to the command line in the java app.
        data.report = JavaLibrary.Base64EncodeDataObject(report.ExportData)

        data.RequiresMacros = report.ExcelExportFileType = TTBaseSessionReport.ExcelExportFileTypes.XLSM

        ' Set the session for the run, used to write the session name.
        data.Session = report.Session

        Return data
    End Function

#End Region

    ''' <summary>
    ''' With sheets waiting, the menu text carries the queue size through the localized format; with
    ''' none, it uses the plain label.
    ''' </summary>
    Private Sub cmnuExport_Opening(sender As Object, e As CancelEventArgs) Handles cmnuExport.Opening
        If _frmExcelWorkbookQueue.SheetCount > 0 Then
            ViewExcelWorkbookQueueToolStripMenuItem.Text = DisplayString(My.Resources.Localization.ViewWorkbookExportQueueWithCount, _frmExcelWorkbookQueue.SheetCount)
        Else
            ViewExcelWorkbookQueueToolStripMenuItem.Text = My.Resources.Localization.ViewWorkbookExportQueue
        End If
    End Sub
End Class
