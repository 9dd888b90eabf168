' Binds the Results By Participant option checkboxes and paging selector to a report object and to
' the shared user settings. Each checkbox handler copies its state to the matching report flag and
' setting, then re-runs the report against the browser's current document text. A loading flag,
' raised while defaults are applied, lets those handlers update state without re-rendering. The
' paging selector and the previous and next buttons hand participant selection and scrolling to
' the report.
Imports Turning.TTSessionLibrary

''' <summary>
''' A control for the Results By Participant report options
''' </summary>
Public Class ResultsByParticipantOptions
    Private _report As TTResultsByParticipantReport
    Private _browser As WebBrowser
    ''' <summary>
    ''' True only inside InitializeOptions; while it is set, the handlers still write report flags
    ''' and settings but skip InitiateReport.
    ''' </summary>
    Private _isLoading As Boolean = False
    Private _session As ITTQuestionList = Nothing

#Region "Constructor and Initialization"

    Public Sub New(ByVal report As TTResultsByParticipantReport, ByVal browser As WebBrowser, ByVal session As ITTQuestionList)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _report = report
        _browser = browser
        _session = session
        ' Runs after the fields are assigned, because setting Checked raises the CheckedChanged
        ' handlers, which read _report and _browser.
        InitializeOptions()
    End Sub

    Private Sub InitializeOptions()
        ' Raised before the checkboxes are set, so their handlers do not render the report once
        ' per option when a Checked value changes from its designer default.
        Me._isLoading = True
        'Set correct answers checkbox value based on user defaults
        Me.chkCorrectAnswers.Checked = Common.g_oSettings.ShowCorrectAnswers
        Me.chkAnswerChoices.Checked = Common.g_oSettings.ShowAnswerChoices
        Me.chkResponseHistory.Checked = Common.g_oSettings.ShowResponseHistory
        Me.chkResponseTimes.Checked = Common.g_oSettings.ShowResponseTimes
        Me.chkOverallStandards.Checked = Common.g_oSettings.ResultsByParticipant_ShowOverallStandards
        Me.chkActiveParticipantsOnly.Checked = Common.g_oSettings.ShowActiveParticipantsOnly
        'populate paging
        pagingOptions.Populate(Me._session, Me.chkActiveParticipantsOnly.Checked)
        Me._isLoading = False
    End Sub

#End Region

    Private Sub chkCorrectAnswers_CheckedChanged(sender As Object, e As EventArgs) Handles chkCorrectAnswers.CheckedChanged
        Me._report.ShowCorrectAnswers = Me.chkCorrectAnswers.Checked
        Common.g_oSettings.ShowCorrectAnswers = Me.chkCorrectAnswers.Checked
        ' Re-renders from the browser's current document text; the other checkbox handlers below
        ' follow the same pattern.
        If Not Me._isLoading Then
            With Me._browser
                Me._report.InitiateReport(.DocumentText, True, False)
            End With
        End If
    End Sub

    Private Sub chkAnswerChoices_CheckedChanged(sender As Object, e As EventArgs) Handles chkAnswerChoices.CheckedChanged
        Me._report.ShowAnswerChoices = Me.chkAnswerChoices.Checked
        Common.g_oSettings.ShowAnswerChoices = Me.chkAnswerChoices.Checked
        If Not Me._isLoading Then
            With Me._browser
                Me._report.InitiateReport(.DocumentText, True, False)
            End With
        End If
    End Sub

    Private Sub chkResponseHistory_CheckedChanged(sender As Object, e As EventArgs) Handles chkResponseHistory.CheckedChanged
        Me._report.ShowResponseHistory = Me.chkResponseHistory.Checked
        Common.g_oSettings.ShowResponseHistory = Me.chkResponseHistory.Checked
        If Not Me._isLoading Then
            With Me._browser
                Me._report.InitiateReport(.DocumentText, True, False)
            End With
        End If
    End Sub

    Private Sub chkResponseTimes_CheckedChanged(sender As Object, e As EventArgs) Handles chkResponseTimes.CheckedChanged
        Me._report.ShowResponseTimes = Me.chkResponseTimes.Checked
        Common.g_oSettings.ShowResponseTimes = Me.chkResponseTimes.Checked
        If Not Me._isLoading Then
            With Me._browser
                Me._report.InitiateReport(.DocumentText, True, False)
            End With
        End If
    End Sub

    Private Sub chkOverallStandards_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverallStandards.CheckedChanged
        Me._report.ShowOverallStandards = Me.chkOverallStandards.Checked
        Common.g_oSettings.ResultsByParticipant_ShowOverallStandards = Me.chkOverallStandards.Checked
        If Not Me._isLoading Then
            With Me._browser
                Me._report.InitiateReport(.DocumentText, True, False)
            End With
        End If
    End Sub

    Private Sub chkActiveParticipantsOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkActiveParticipantsOnly.CheckedChanged
        Me._report.ShowActiveParticipantsOnly = Me.chkActiveParticipantsOnly.Checked
        Common.g_oSettings.ShowActiveParticipantsOnly = Me.chkActiveParticipantsOnly.Checked

        ' The participant list the paging control offers depends on the active-only filter, so it
        ' is rebuilt on every change of this box, including during loading.
        pagingOptions.Populate(Me._session, Me.chkActiveParticipantsOnly.Checked)

        ' While the paging control is visible, no render happens here; only the page selection
        ' handler calls InitiateReport in that case.
        If Not Me._isLoading AndAlso Not Me.pagingOptions.Visible Then
            With Me._browser
                Me._report.InitiateReport(.DocumentText, True, False)
            End With
        End If
    End Sub

    Private Sub btnPrevious_Click(sender As System.Object, e As System.EventArgs) Handles btnPrevious.Click
        ' The report does the scrolling within the browser, and the page is not rebuilt.
        Me._report.ScrollToPreviousParticipant(Me._browser)
    End Sub

    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click
        Me._report.ScrollToNextParticipant(Me._browser)
    End Sub

    Private Sub pagingOptions_SelectedPageChanged(ByRef page As IEnumerable(Of TTParticipant)) Handles pagingOptions.SelectedPageChanged
        ' The chosen page is stored even during loading, so later renders use it.
        Me._report.PagedParticipants = page
        If Not Me._isLoading Then
            With Me._browser
                Me._report.InitiateReport(.DocumentText, True, False)
            End With
        End If
    End Sub
End Class
