' Drives the options panel for a results-detail report. Each control change is copied onto the
' report object and into the shared user settings in Common.g_oSettings. Unless the panel is still
' loading, the change also makes the report rebuild from the browser's current document text.
' InitializeOptions restores the saved settings into the controls while _isLoading is set, so the
' change events this raises update the report without re-rendering it each time. The
' participant-info checkboxes are created at run time from the session's participant headers.
Option Explicit On
Option Strict On

Imports Turning.TTSessionLibrary
Imports Turning.TTSessionLibrary.Question

Public Class ResultsDetailOptions
    Inherits BaseReportOptions

    Private _report As TTResultsDetailReport
    Private _browser As WebBrowser
    Private _isLoading As Boolean = False
    Private _session As ITTQuestionList = Nothing
    ''' <summary>
    ''' Keyed by header Name, and each CheckBox's Tag holds its TTParticipantHeader; it stays
    ''' Nothing until LoadParticipantInfoOptions runs.
    ''' </summary>
    Private _participantInfoOptions As Dictionary(Of String, CheckBox) = Nothing

#Region " Constructors "

    Public Sub New(ByVal report As TTResultsDetailReport, ByVal browser As WebBrowser, ByVal session As ITTQuestionList)
        InitializeComponent()

        _report = report
        _browser = browser
        _session = session
        ' The fields must be assigned first, because the change events raised while restoring
        ' controls run handlers that use _report, _browser and _session.
        InitializeOptions()
    End Sub

#End Region

#Region " Private Methods "

    Private Sub InitializeOptions()
        ' While this is true, handlers still copy values into the report (and mostly into
        ' settings) but skip InitiateReport.
        _isLoading = True

        ' Set Active Participants Only checkbox
        Me.chkActiveParticipantsOnly.Checked = Common.g_oSettings.ActiveParticipantsOnly

        ' Set Question Results select box
        Me.cboQuestionResults.SelectedIndex = Common.g_oSettings.QuestionResultType

        ' Set chkExpand Checkbox
        Me.chkExpand.Checked = Common.g_oSettings.AnswersExpanded

        ' Set Show Total Points checkbox
        Me.chkTotalPoints.Checked = Common.g_oSettings.ShowTotalPoints
        Me.chkScore.Checked = Common.g_oSettings.ShowScore

        ' Called here as well as in the checkbox handler because CheckedChanged fires only when
        ' the value actually changes, so restoring an unchanged value would leave paging
        ' unpopulated.
        Me.pagingOptions.Populate(_session, chkActiveParticipantsOnly.Checked)

        LoadParticipantInfoOptions()

        ' Cleared last so that later user edits trigger a re-render.
        _isLoading = False
    End Sub

    Private Sub chkActiveParticipants_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkActiveParticipantsOnly.CheckedChanged
        _report.ActiveParticipantsOnly = Me.chkActiveParticipantsOnly.Checked
        ' Store the value for this user in the settings
        Common.g_oSettings.ActiveParticipantsOnly = Me.chkActiveParticipantsOnly.Checked

        ' Repopulated before the loading check, so paging follows the active-only filter even
        ' during initialization.
        Me.pagingOptions.Populate(_session, chkActiveParticipantsOnly.Checked)

        If _isLoading Then Exit Sub

        If Me.pagingOptions.Visible Then
            'don't reload the report if the paging options are visible- the selected page changed event will reload the report
        Else
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkTotalPoints_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTotalPoints.CheckedChanged
        _report.DisplayTotalPoints = Me.chkTotalPoints.Checked
        ' Store the value for this user in the settings
        Common.g_oSettings.ShowTotalPoints = Me.chkTotalPoints.Checked

        If _isLoading Then Exit Sub

        ' Refresh the Report with the new options
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub chkScore_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkScore.CheckedChanged
        _report.DisplayScore = Me.chkScore.Checked
        ' Store the value for this user in the settings
        Common.g_oSettings.ShowScore = Me.chkScore.Checked

        If _isLoading Then Exit Sub

        ' Refresh the Report with the new options
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub cboQuestionResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboQuestionResults.SelectedIndexChanged
        ' At index 0, unchecking chkExpand raises its own handler, which clears
        ' DisplayFullResponse and the saved AnswersExpanded before this handler continues.
        If Me.cboQuestionResults.SelectedIndex <> 0 Then
            Me.chkExpand.Enabled = True
        Else
            Me.chkExpand.Checked = False
            Me.chkExpand.Enabled = False
        End If

        ' The combo index is cast straight to the enum, so the combo's item order must match the
        ' enum's values.
        _report.DisplayQuestionResults = CType(Me.cboQuestionResults.SelectedIndex, TTResultsDetailReport.QuestionResultType)
        ' Store the selection index value for this user in the settings
        Common.g_oSettings.QuestionResultType = CType(Me.cboQuestionResults.SelectedIndex, TTResultsDetailReport.QuestionResultType)

        If _isLoading Then Exit Sub

        ' Refresh the Report with the new options
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub chkExpand_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkExpand.CheckedChanged
        _report.DisplayFullResponse = Me.chkExpand.Checked
        ' Store the value for this user in the settings
        Common.g_oSettings.AnswersExpanded = Me.chkExpand.Checked

        If _isLoading Then Exit Sub

        ' Refresh the Report with the new options
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub LoadParticipantInfoOptions()
        Dim header As TTSessionLibrary.TTParticipantHeader = Nothing
        Dim optionLocation As New System.Drawing.Point(9, 4)
        Dim selectedOptCount As Integer = 0

        ' Rebuilt on each call, and it is the only source ParticipantInfoOptionCheckedChanged
        ' reads from.
        _participantInfoOptions = New Dictionary(Of String, CheckBox)

        ' With no session, no checkboxes are created and the dictionary stays empty.
        If Not IsNothing(_session) Then
            For Each header In _session.BaseSession.ParticipantList.Headers
                If Not header.IsHidden Then
                    Dim chkBox As New CheckBox
                    chkBox.Tag = header
                    chkBox.Text = header.DisplayName
                    ' Dock Top combined with BringToFront below makes each new box dock under the
                    ' earlier ones, so the boxes appear in header order.
                    chkBox.Dock = System.Windows.Forms.DockStyle.Top
                    chkBox.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
                    chkBox.AutoEllipsis = True
                    chkBox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                    optionLocation.Y += 24
                    ' The handler is attached before Checked is restored, so restoring a saved
                    ' choice fires it; with _isLoading set, it only updates
                    ' _report.ParticipantInfo.
                    AddHandler chkBox.CheckedChanged, AddressOf ParticipantInfoOptionCheckedChanged
                    pnlParticipantInfo.Controls.Add(chkBox)
                    chkBox.BringToFront()

                    ' Add throws if two visible headers share the same Name.
                    _participantInfoOptions.Add(header.Name, chkBox)

                    If (Not Common.g_oSettings.ParticipantInfo Is Nothing AndAlso Common.g_oSettings.ParticipantInfo.Contains(header.Name)) Then
                        chkBox.Checked = True
                        selectedOptCount += 1
                    End If
                End If
            Next

            ' Fallback when no saved name matched: check lastname and firstname if both exist,
            ' otherwise only the first checkbox. For example, headers lastname, firstname and
            ' email with no saved list end with the first two checked.
            If selectedOptCount = 0 Then
                If (_participantInfoOptions.ContainsKey("lastname") AndAlso _participantInfoOptions.ContainsKey("firstname")) Then
                    _participantInfoOptions("lastname").Checked = True
                    _participantInfoOptions("firstname").Checked = True
                ElseIf (_participantInfoOptions.Count > 0) Then
                    ' Exit For stops after the first enumerated checkbox, so only that one is
                    ' checked.
                    For Each item In _participantInfoOptions.Values
                        item.Checked = True
                        Exit For
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub ParticipantInfoOptionCheckedChanged(sender As Object, e As EventArgs)
        ' Both lists are rebuilt from every checkbox's current state, not just the sender's.
        Dim selectedOptions As New List(Of TTParticipantHeader)
        Dim selectedOptionNames As New List(Of String)

        For Each item In _participantInfoOptions.Values
            If (item.Checked) Then
                selectedOptions.Add(CType(item.Tag, TTSessionLibrary.TTParticipantHeader))
                selectedOptionNames.Add(CType(item.Tag, TTSessionLibrary.TTParticipantHeader).Name)
            End If
        Next

        ' Assigned even while loading, so the first render uses the restored selection.
        _report.ParticipantInfo = selectedOptions

        If (_isLoading) Then
            Exit Sub
        Else
            ' Unlike the other handlers, settings are written only outside loading, so the
            ' fallback defaults are not saved until the user changes a box.
            Common.g_oSettings.ParticipantInfo = selectedOptionNames
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub pagingOptions_SelectedPageChanged(ByRef page As System.Collections.Generic.List(Of TTSessionLibrary.TTParticipant)) Handles pagingOptions.SelectedPageChanged
        ' Set before the loading check so the report always holds the current page.
        _report.PagedParticipants = page

        If _isLoading Then Exit Sub

        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

#End Region

End Class
