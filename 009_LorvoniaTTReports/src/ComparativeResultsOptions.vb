''' <summary>
''' Options panel that lets the user choose two questions for a comparative results report and
''' whether each one is shown. Both combo boxes list "None" at index 0, followed by the session's
''' binary, multiple-choice and nominal questions. Choosing an item copies that question and its
''' 1-based session number into the report, then re-renders it from the browser's current document
''' text. The checkboxes set the report's show flags and save them to global settings. The
''' _isLoading flag stops those checkboxes from re-rendering while the panel is first set up.
''' </summary>
Public Class ComparativeResultsOptions
    Inherits BaseReportOptions

    Private _report As TTComparativeResultsReport
    Private _browser As WebBrowser
    Private _session As TTSessionLibrary.ITTQuestionList
    ''' <summary>
    ''' _questions and _questionNumbers are parallel lists: entry k belongs to combo item k + 1,
    ''' because item 0 is "None".
    ''' </summary>
    Private _questions As New List(Of TTSessionLibrary.ITTQuestion)
    Private _questionNumbers As New List(Of Integer)
    ''' <summary>
    ''' While this is True, the checkbox handlers still update the report and settings but skip
    ''' re-rendering.
    ''' </summary>
    Private _isLoading As Boolean = False

    Public Sub New(ByVal report As TTComparativeResultsReport, ByVal browser As WebBrowser, ByVal session As TTSessionLibrary.ITTQuestionList)
        InitializeComponent()
        _report = report
        _browser = browser
        _session = session
        InitializeOptions()
    End Sub

    Private Sub InitializeOptions()
        _isLoading = True
        PopulateQuestions()
        chkFirstQuestion.Checked = g_oSettings.ShowFirstQuestion
        chkSecondQuestion.Checked = g_oSettings.ShowSecondQuestion
        _isLoading = False
    End Sub

    Private Sub PopulateQuestions()
        ' With no session, the combos get no items at all, not even "None".
        If IsNothing(_session) Then Exit Sub
        Dim oQuestion As TTSessionLibrary.ITTQuestion = Nothing
        Dim sQuestionText As String = Nothing
        cboQuestion1.Items.Add(My.Resources.Localization.None)
        cboQuestion2.Items.Add(My.Resources.Localization.None)
        For i As Integer = 0 To _session.QuestionCount - 1
            oQuestion = _session.Question(i)
            If oQuestion.TPQuestionType = TTSessionLibrary.TTQuestionType.tpBinaryQuestion OrElse oQuestion.TPQuestionType = TTSessionLibrary.TTQuestionType.tpMultipleChoiceQuestion OrElse oQuestion.TPQuestionType = TTSessionLibrary.TTQuestionType.tpNominalQuestion Then
                ' Line breaks and tabs become spaces so each combo item fits on one line; a CR LF
                ' pair ends up as two spaces.
                sQuestionText = oQuestion.Text.Replace(vbCr, " ").Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbTab, " ")
                ' Labels carry the session position, so the question at session index 4 shows as
                ' "5. …".
                cboQuestion1.Items.Add(i + 1 & ". " & sQuestionText)
                cboQuestion2.Items.Add(i + 1 & ". " & sQuestionText)
                _questions.Add(oQuestion)
                _questionNumbers.Add(i + 1)
            End If
        Next
        cboQuestion1.SelectedIndex = 0
        cboQuestion2.SelectedIndex = 0
    End Sub

    Private Sub cboQuestion1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuestion1.SelectionChangeCommitted
        UpdateFirstQuestion()
    End Sub

    Private Sub cboQuestion2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuestion2.SelectionChangeCommitted
        UpdateSecondQuestion()
    End Sub

    Private Sub UpdateFirstQuestion()
        ' Choosing "None" clears Question1 but leaves Question1Number at its old value.
        If cboQuestion1.SelectedIndex = 0 Then
            _report.Question1 = Nothing
        Else
            _report.Question1 = _questions(cboQuestion1.SelectedIndex - 1)
            _report.Question1Number = _questionNumbers(cboQuestion1.SelectedIndex - 1)
        End If
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub UpdateSecondQuestion()
        If cboQuestion2.SelectedIndex = 0 Then
            _report.Question2 = Nothing
        Else
            _report.Question2 = _questions(cboQuestion2.SelectedIndex - 1)
            _report.Question2Number = _questionNumbers(cboQuestion2.SelectedIndex - 1)
        End If
        _report.InitiateReport(_browser.DocumentText, True, False)
    End Sub

    Private Sub chkFirstQuestion_CheckedChanged(sender As Object, e As EventArgs) Handles chkFirstQuestion.CheckedChanged
        ' The flag is copied even during loading, so the report picks up the saved setting before
        ' its first render.
        _report.ShowQuestion1 = chkFirstQuestion.Checked
        g_oSettings.ShowFirstQuestion = chkFirstQuestion.Checked
        If _isLoading = False Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    Private Sub chkSecondQuestion_CheckedChanged(sender As Object, e As EventArgs) Handles chkSecondQuestion.CheckedChanged
        _report.ShowQuestion2 = chkSecondQuestion.Checked
        g_oSettings.ShowSecondQuestion = chkSecondQuestion.Checked
        If _isLoading = False Then
            _report.InitiateReport(_browser.DocumentText, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Finds the question by reference and selects its combo item. Setting SelectedIndex in code
    ''' does not raise SelectionChangeCommitted, so this neither assigns Question1 nor re-renders.
    ''' </summary>
    Public Sub SetFirstQuestion(question As TTSessionLibrary.ITTQuestion)
        If IsNothing(question) = False Then
            For i As Integer = 0 To _questions.Count - 1
                If _questions(i) Is question Then
                    cboQuestion1.SelectedIndex = i + 1
                    Exit For
                End If
            Next
            ' If no match was found and the combo is still on "None", the report's question is
            ' cleared; a match, or an earlier selection, leaves it unchanged.
            If cboQuestion1.SelectedIndex = 0 Then
                _report.Question1 = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as SetFirstQuestion, but for the second combo and Question2.
    ''' </summary>
    Public Sub SetSecondQuestion(question As TTSessionLibrary.ITTQuestion)
        If IsNothing(question) = False Then
            For i As Integer = 0 To _questions.Count - 1
                If _questions(i) Is question Then
                    cboQuestion2.SelectedIndex = i + 1
                    Exit For
                End If
            Next
            If cboQuestion2.SelectedIndex = 0 Then
                _report.Question2 = Nothing
            End If
        End If
    End Sub

End Class
