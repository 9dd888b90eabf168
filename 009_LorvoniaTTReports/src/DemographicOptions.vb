' Builds the option controls for a demographic report that is shown in a WebBrowser, and keeps the
' report object and the global settings in step with them. Construction reads the session's
' demographics and adds one expanding panel of option checkboxes for each, then restores the saved
' checkbox and combo values. Each control handler copies its value into both the report and
' g_oSettings. The report is then regenerated from the browser's current document text. _isLoading
' is set while the controls are first filled, so those programmatic changes do not trigger
' regeneration.
Imports Turning.TTSessionLibrary
Imports TTUI

Public Class DemographicOptions

    Private _report As TTDemographicReport
    Private _browser As WebBrowser
    Private _session As ITTQuestionList
    Private _demographics As List(Of TTDemographic)
    ''' <summary>
    ''' True only inside InitializeOptions. Handlers still store values then, but they skip
    ''' InitiateReport, and DemographicsCheckChanged does nothing at all.
    ''' </summary>
    Private _isLoading As Boolean = False

#Region "Constructors"

    Public Sub New(report As TTDemographicReport, browser As WebBrowser, session As ITTQuestionList)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _report = report
        _browser = browser
        _session = session
        ' Must run after the fields are assigned, because InitializeDemographics and the
        ' CheckedChanged handlers it triggers use _report, _session and _browser.
        InitializeOptions()

    End Sub

#End Region

#Region "Initialization"

    Private Sub InitializeOptions()
        _isLoading = True
        InitializeDemographics()
        ' Assigning Checked raises CheckedChanged only when the value differs from the current
        ' one. So the report property is copied here only in that case.
        chkQuestionStatistics.Checked = g_oSettings.Demographic_ShowQuestionStats
        chkScreenshots.Checked = g_oSettings.Demographic_ShowScreenshots
        chkOverallStandards.Checked = g_oSettings.Demographic_ShowOverallStandards
        ' The stored setting is used directly as a list index, so the combo's item order must
        ' match the ResponseAmount values cast back in cboShortNumericAmount_SelectedIndexChanged.
        cboShortNumericAmount.SelectedIndex = g_oSettings.Demographic_ShortAnswerNumericResponseAmount
        _isLoading = False
    End Sub

    Private Sub chkQuestionStatistics_CheckedChanged(sender As Object, e As EventArgs) Handles chkQuestionStatistics.CheckedChanged
        _report.ShowQuestionStats = chkQuestionStatistics.Checked
        g_oSettings.Demographic_ShowQuestionStats = chkQuestionStatistics.Checked
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkScreenshots_CheckedChanged(sender As Object, e As EventArgs) Handles chkScreenshots.CheckedChanged
        _report.ShowScreenshots = chkScreenshots.Checked
        g_oSettings.Demographic_ShowScreenshots = chkScreenshots.Checked
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkOverallStandards_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverallStandards.CheckedChanged
        _report.ShowOverallStandards = chkOverallStandards.Checked
        g_oSettings.Demographic_ShowOverallStandards = chkOverallStandards.Checked
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' With no session, no panels are added and the report's Demographics is left unchanged.
    ''' </summary>
    Private Sub InitializeDemographics()
        If Not IsNothing(_session) Then
            _demographics = _session.BuildDemographics
            For Each dem As TTDemographic In _demographics
                AddDemographicPanel(dem)
            Next
            ' This is assigned only after every panel is built, so AddDemographicPanel still
            ' compares against the report's previous list and can carry its selections over.
            _report.Demographics = _demographics
        End If
    End Sub

    Private Sub AddDemographicPanel(demographic As TTDemographic)
        Dim panel As New TTExpandingPanel
        panel.Title = demographic.DisplayName
        panel.TitleFont = Me.Font
        panel.ExpandedImage = My.Resources.ExpandedArrow
        panel.CollapsedImage = My.Resources.CollapsedArrow
        panel.Expanded = True
        panel.AutoSize = True
        panel.Dock = DockStyle.Top
        pnlDemographics.Controls.Add(panel)
        ' Docked controls at the back of the z-order dock first. Bringing each new panel to the
        ' front stacks it below the earlier ones, which keeps panels in list order from top to
        ' bottom.
        panel.BringToFront()
        ' Checkboxes start below the panel title and are spaced 19 pixels apart. For example, the
        ' third option sits at 24 + 2 × 19 = 62.
        Dim y As Integer = 24

        Dim existingDemographic As TTDemographic = Nothing
        If Not IsNothing(_report.Demographics) Then
            For i As Integer = 0 To _report.Demographics.Count - 1
                If _report.Demographics(i).HasSameOrigin(demographic) Then
                    existingDemographic = _report.Demographics(i)
                    Exit For
                End If
            Next
        End If
        Dim existingOption As TTDemographicGroupOption = Nothing
        For Each opt As TTDemographicGroupOption In demographic.DemographicGroupOptions
            Dim chkOpt As New CheckBox()
            chkOpt.Text = opt.Name
            chkOpt.Tag = opt
            chkOpt.Location = New Point(30, y)
            chkOpt.AutoSize = False
            chkOpt.AutoEllipsis = True
            chkOpt.Width = panel.Width - 20
            chkOpt.Height = 19
            AddHandler chkOpt.CheckedChanged, AddressOf DemographicsCheckChanged
            panel.Controls.Add(chkOpt)
            y += chkOpt.Height
            ' If an earlier demographic matched but has no option with this name, the option keeps
            ' its built state and the box stays unchecked. With no match at all, every option
            ' starts selected.
            If Not IsNothing(existingDemographic) Then
                existingOption = existingDemographic.DemographicGroupOptions(opt.Name)
                If Not IsNothing(existingOption) Then
                    opt.IsSelected = existingOption.IsSelected
                    ' This fires DemographicsCheckChanged, which is ignored while loading. That is
                    ' why opt.IsSelected is also set directly.
                    chkOpt.Checked = existingOption.IsSelected
                End If
            Else
                opt.IsSelected = True
                chkOpt.Checked = True
            End If
        Next
    End Sub

#End Region

#Region "Click Handlers"

    Private Sub DemographicsCheckChanged(sender As Object, e As EventArgs)
        If Not _isLoading Then
            Dim chkOpt As CheckBox = CType(sender, CheckBox)
            ' The Tag holds the same option object that lives in _demographics, so this write
            ' updates the list that is then handed to the report.
            CType(chkOpt.Tag, TTDemographicGroupOption).IsSelected = chkOpt.Checked
            _report.Demographics = _demographics
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        _report.ScrollToPreviousQuestion(_browser)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        _report.ScrollToNextQuestion(_browser)
    End Sub

    Private Sub cboShortNumericAmount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboShortNumericAmount.SelectedIndexChanged
        ' If no item is selected, SelectedIndex is -1, and that value is cast as it stands.
        _report.ShortAnswerNumericResponseAmount = CType(cboShortNumericAmount.SelectedIndex, TTResultsByQuestionReport.ResponseAmount)
        g_oSettings.Demographic_ShortAnswerNumericResponseAmount = CType(cboShortNumericAmount.SelectedIndex, TTResultsByQuestionReport.ResponseAmount)
        If Not _isLoading Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

#End Region

End Class
