' Edits the default settings of a question list's session template and can push single settings
' onto every existing question. On load the combo boxes are filled, then set from the template.
' Save copies every control back into the template through UpdateQuestionListTemplate, marks the
' list dirty and sets IsChanged. Each apply-all button runs the same copy into a new, separate
' template, takes one value from it and writes that value onto each question. The font buttons
' instead rewrite font-family or font-size declarations inside question, answer, rationale or
' narrative HTML with regular expressions.
Imports System.Text.RegularExpressions
Imports Turning.TTSessionLibrary
Imports Turning.TTSessionLibrary.MatchingQuestion
Imports Turning.TTSessionLibrary.MultiChoiceQuestion
Imports Turning.TTSessionLibrary.TTQuestion
Imports Turning.TTSessionLibrary.TTQuestionListTemplate

Namespace TurningPoint
''' <summary>
''' Reports its outcome through DialogResult (OK from Save, Cancel from Cancel) and through
''' IsChanged. QuestionList should be assigned before the form loads: Load and Save skip their work
''' when it is Nothing, while the apply-all handlers use it without a check.
''' </summary>
Public Class frmUpdateQuestionListPreferences
    ''' <summary>
    ''' The list whose BaseSession.Template is read and written, and whose questions and narratives
    ''' the apply-all actions modify in place.
    ''' </summary>
    Private _questionList As Turning.TTSessionLibrary.ITTQuestionList = Nothing
    ''' <summary>
    ''' Set to True by UpdateQuestionListTemplate, which runs on Save and on the apply-all buttons
    ''' that build a temporary template, so it can be True even when the dialog ends with Cancel.
    ''' Nothing here resets it to False.
    ''' </summary>
    Private _isChanged As Boolean = False
    ''' <summary>
    ''' Font-Family pattern which doesn't include one of the unremovable font-family coming from the LMS.
    ''' Used on the action on all questions.
    ''' </summary>
    ''' <remarks></remarks>
    Private FontFamilyPattern As String = "(?!font-family: Courier new, Courier, Monospace|font-family: Symbol, Euphemia UCAS, STIXIntegralsUp, Thonburi)font-family:[^;""<>]*;?"

    ''' <summary>
    ''' Font-size pattern used on the action on all questions.
    ''' </summary>
    ''' <remarks></remarks>
    Private FontSizePattern As String = "font-size:[^;""'<>]*;?"

    ''' <summary>
    ''' Gets a flag used to determine if the preferences have been saved.
    ''' </summary>
    Public ReadOnly Property IsChanged() As Boolean
        Get
            Return _isChanged
        End Get
    End Property

#Region "Public Methods/Properties"

    ''' <summary>
    ''' Gets or Sets the question list being shown on the form.
    ''' </summary>
    Public Property QuestionList() As Turning.TTSessionLibrary.ITTQuestionList
        Get
            Return _questionList
        End Get
        Set(ByVal value As Turning.TTSessionLibrary.ITTQuestionList)
            ' Assigning a list after the form has loaded does not refresh the controls, because
            ' InitializeForm is only called from the Load handler.
            _questionList = value
        End Set
    End Property

#End Region

#Region "Private Events/Handlers"

    ''' <summary>
    ''' Fills the combos before InitializeForm, so the SelectedItem assignments there have items to
    ''' match against.
    ''' </summary>
    Private Sub frmUpdateQuestionListPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must come first: a SelectedItem value that is not among a combo's items cannot be
        ' selected, so empty combos would show no font or size.
        Me.PopulateFontComboboxes()

        ' With no list assigned, the controls keep whatever state the designer gave them.
        If Not IsNothing(_questionList) Then
            InitializeForm(_questionList.BaseSession.Template)
        End If

    End Sub

    ''' <summary>
    ''' Each family combo and each size combo gets its own copy of the same TCSettings lists. A
    ''' template's font name or size is preselected only if it appears in these lists. Sizes are
    ''' matched as strings, because InitializeForm selects them with ToString().
    ''' </summary>
    Private Sub PopulateFontComboboxes()
        Me.cboQuestionFont.Items.AddRange(TCSettings.GetFontFamilies())
        Me.cboQuestionFontSize.Items.AddRange(TCSettings.GetFontSizes())

        Me.cboAnswerFont.Items.AddRange(TCSettings.GetFontFamilies())
        Me.cboAnswerFontSize.Items.AddRange(TCSettings.GetFontSizes())

        Me.cbRationaleFontFamily.Items.AddRange(TCSettings.GetFontFamilies())
        Me.cbRationaleFontSize.Items.AddRange(TCSettings.GetFontSizes())

        Me.cbNarrativeFontFamily.Items.AddRange(TCSettings.GetFontFamilies())
        Me.cbNarrativeFontSize.Items.AddRange(TCSettings.GetFontSizes())

        Me.cbStandardFontFamily.Items.AddRange(TCSettings.GetFontFamilies())
        Me.cbStandardFontSize.Items.AddRange(TCSettings.GetFontSizes())
    End Sub

    ''' <summary>
    ''' Copies template values into the controls. These index mappings must mirror the ones in
    ''' UpdateQuestionListTemplate, and both depend on the item order in cboQuestionType,
    ''' cboBulletFormat and cboResponseGrid.
    ''' </summary>
    Private Sub InitializeForm(ByVal template As Turning.TTSessionLibrary.TTQuestionListTemplate)

        ' Example: MCSA_V selects index 3, and saving with index 3 writes MCSA_V back. A type with
        ' no Case here leaves the combo's current selection untouched.
        Select Case template.QuestionType
            Case TTExternalQuestionType.FIB
                Me.cboQuestionType.SelectedIndex = 0
            Case TTExternalQuestionType.MCSA_H
                Me.cboQuestionType.SelectedIndex = 1
            Case TTExternalQuestionType.MCMA_H
                Me.cboQuestionType.SelectedIndex = 2
            Case TTExternalQuestionType.MCSA_V
                Me.cboQuestionType.SelectedIndex = 3
            Case TTExternalQuestionType.MCMA_V
                Me.cboQuestionType.SelectedIndex = 4
            Case TTExternalQuestionType.TOF
                Me.cboQuestionType.SelectedIndex = 5
            Case TTExternalQuestionType.HOTSPOT
                Me.cboQuestionType.SelectedIndex = 6
            Case TTExternalQuestionType.PriorityRanking
                Me.cboQuestionType.SelectedIndex = 7
        End Select

        ' Matched as a string, so a template with 4 choices selects the item "4". On save, CInt
        ' turns that item back into 4.
        Me.cboAnswers.SelectedItem = template.NumberOfChoices.ToString()

        Select Case template.BulletStyle
            Case TTBulletStyle.TTSmallSquare
                Me.cboBulletFormat.SelectedIndex = 0
            Case TTBulletStyle.TTSmallTriangle
                Me.cboBulletFormat.SelectedIndex = 1
            Case TTBulletStyle.TTCapitalLetter
                Me.cboBulletFormat.SelectedIndex = 2
            Case TTBulletStyle.TTNumber
                Me.cboBulletFormat.SelectedIndex = 3
        End Select

        ' Point values and countdown seconds are shown through Text here, but
        ' UpdateQuestionListTemplate reads them back through Value.
        Me.txtCorrectPointVal.Text = CStr(template.CorrectValue)
        Me.txtIncorrectPointVal.Text = CStr(template.IncorrectValue)

        Me.cboQuestionFont.SelectedItem = template.QuestionFont
        Me.cboQuestionFontSize.SelectedItem = template.QuestionFontSize.ToString()
        Me.cboAnswerFont.SelectedItem = template.AnswerFont
        Me.cboAnswerFontSize.SelectedItem = template.AnswerFontSize.ToString()

        Me.chkShowResults.Checked = template.ShowResults

        Me.chkUseCountdownTimers.Checked = template.CountdownTimer
        Me.txtCountdownSeconds.Text = CStr(template.CountdownTime)

        Me.chkUseCorrectAnswerIndicators.Checked = template.CorrectAnswerIndicator

        Me.cbRationaleFontFamily.SelectedItem = template.RationaleFont
        Me.cbRationaleFontSize.SelectedItem = template.RationaleFontSize.ToString()
        Me.cbNarrativeFontFamily.SelectedItem = template.NarrativeFont
        Me.cbNarrativeFontSize.SelectedItem = template.NarrativeFontSize.ToString()
        Me.cbStandardFontFamily.SelectedItem = template.StandardFont
        Me.cbStandardFontSize.SelectedItem = template.StandardFontSize.ToString()

        ' A None grid is shown as an unchecked box with the combo parked on Small (index 0), so
        ' checking the box later starts at Small. On save, an unchecked box always writes None,
        ' whatever the combo shows.
        If template.ResponseGrid = TTQuestion.TTResponseGrid.None Then
            Me.chkShowResponseGrid.Checked = False
            Me.cboResponseGrid.SelectedIndex = 0
        Else
            Me.chkShowResponseGrid.Checked = True
            Select Case template.ResponseGrid
                Case TTQuestion.TTResponseGrid.Small
                    Me.cboResponseGrid.SelectedIndex = 0
                Case TTQuestion.TTResponseGrid.Medium
                    Me.cboResponseGrid.SelectedIndex = 1
                Case TTQuestion.TTResponseGrid.Large
                    Me.cboResponseGrid.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The grid size only matters while the box is checked, so the combo's Enabled state follows
    ''' the box.
    ''' </summary>
    Private Sub chkShowResponseGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowResponseGrid.CheckedChanged
        cboResponseGrid.Enabled = chkShowResponseGrid.Checked
    End Sub

    ''' <summary>
    ''' Leaves the template untouched. Changes already made by apply-all buttons stay on the
    ''' questions.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The template is written before DialogResult is set; setting DialogResult closes a form shown
    ''' modally.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not IsNothing(_questionList) Then
            UpdateQuestionListTemplate()
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Updates the template of the question list with the new settings
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateQuestionListTemplate(Optional ByVal fakeTemplate As Turning.TTSessionLibrary.TTQuestionListTemplate = Nothing)

        ' With no argument, the real session template is edited. The apply-all handlers pass a new
        ' TTQuestionListTemplate, so the controls' values become template values without changing
        ' the session template.
        Dim template As Turning.TTSessionLibrary.TTQuestionListTemplate
        If fakeTemplate Is Nothing Then
            template = Me._questionList.BaseSession.Template
        Else
            template = fakeTemplate
        End If

        ' An index of -1 (nothing selected), or any index with no Case, leaves the property
        ' unchanged. On the new templates passed by apply-all handlers, that means the property
        ' keeps the new object's default.
        Select Case Me.cboQuestionType.SelectedIndex
            Case 0
                template.QuestionType = TTExternalQuestionType.FIB
            Case 1
                template.QuestionType = TTExternalQuestionType.MCSA_H
            Case 2
                template.QuestionType = TTExternalQuestionType.MCMA_H
            Case 3
                template.QuestionType = TTExternalQuestionType.MCSA_V
            Case 4
                template.QuestionType = TTExternalQuestionType.MCMA_V
            Case 5
                template.QuestionType = TTExternalQuestionType.TOF
            Case 6
                template.QuestionType = TTExternalQuestionType.HOTSPOT
            Case 7
                template.QuestionType = TTExternalQuestionType.PriorityRanking
        End Select
        ' With nothing selected, CInt turns Nothing into 0, so NumberOfChoices becomes 0. The same
        ' holds for each font size read below.
        template.NumberOfChoices = CInt(Me.cboAnswers.SelectedItem)

        Select Case Me.cboBulletFormat.SelectedIndex
            Case 0
                template.BulletStyle = TTBulletStyle.TTSmallSquare
            Case 1
                template.BulletStyle = TTBulletStyle.TTSmallTriangle
            Case 2
                template.BulletStyle = TTBulletStyle.TTCapitalLetter
            Case 3
                template.BulletStyle = TTBulletStyle.TTNumber
        End Select

        template.CorrectValue = Me.txtCorrectPointVal.Value
        template.IncorrectValue = Me.txtIncorrectPointVal.Value

        ' Font names are taken from SelectedItem, while the apply-all font buttons use the combo's
        ' Text.
        template.QuestionFont = CStr(Me.cboQuestionFont.SelectedItem)
        template.QuestionFontSize = CInt(Me.cboQuestionFontSize.SelectedItem)
        template.AnswerFont = CStr(Me.cboAnswerFont.SelectedItem)

        template.RationaleFont = CStr(Me.cbRationaleFontFamily.SelectedItem)
        template.RationaleFontSize = CInt(Me.cbRationaleFontSize.SelectedItem)
        template.NarrativeFont = CStr(Me.cbNarrativeFontFamily.SelectedItem)
        template.NarrativeFontSize = CInt(Me.cbNarrativeFontSize.SelectedItem)
        template.StandardFont = CStr(Me.cbStandardFontFamily.SelectedItem)
        template.StandardFontSize = CInt(Me.cbStandardFontSize.SelectedItem)

        template.AnswerFontSize = CInt(Me.cboAnswerFontSize.SelectedItem)

        template.ShowResults = Me.chkShowResults.Checked

        template.CountdownTimer = Me.chkUseCountdownTimers.Checked
        template.CountdownTime = CInt(Me.txtCountdownSeconds.Value)

        template.CorrectAnswerIndicator = Me.chkUseCorrectAnswerIndicators.Checked

        ' An unchecked box wins over the combo. With the box checked and no Case matched, the
        ' previous grid value stays.
        If Me.chkShowResponseGrid.Checked = False Then
            template.ResponseGrid = TTQuestion.TTResponseGrid.None
        Else
            Select Case Me.cboResponseGrid.SelectedIndex
                Case 0
                    template.ResponseGrid = TTQuestion.TTResponseGrid.Small
                Case 1
                    template.ResponseGrid = TTQuestion.TTResponseGrid.Medium
                Case 2
                    template.ResponseGrid = TTQuestion.TTResponseGrid.Large
            End Select
        End If

        ' Runs for the temporary template as well. So every apply-all click that comes through
        ' here marks the list dirty and sets IsChanged before any question is edited.
        _questionList.MakeDirty()

        _isChanged = True
    End Sub

    ''' <summary>
    ''' Copies the whole form into a new template but uses only BulletStyle. Only questions whose
    ''' base type is one of the four multiple-choice kinds are changed; the type check comes before
    ''' the cast to MultiChoiceQuestion.
    ''' </summary>
    Private Sub btnApplyAllBulletFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllBulletFormat.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        ' Iterates BaseSession.Questions, as do the other non-font apply-all handlers. The font
        ' handlers use the list's own Questions.
        For Each question As TTQuestion In _questionList.BaseSession.Questions
            If question.BaseQuestionType = TTQuestionType.MCSA_H OrElse
               question.BaseQuestionType = TTQuestionType.MCMA_H OrElse
               question.BaseQuestionType = TTQuestionType.MCSA_V OrElse
               question.BaseQuestionType = TTQuestionType.MCMA_V Then
                CType(question, MultiChoiceQuestion).BulletStyle = fakeTemplate.BulletStyle
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overwrites the correct-answer score of every question, of any type, with the form's value.
    ''' The session template is not changed. The handlers below follow the same steps: a fresh
    ''' template, a full copy of the form, then one property onto each question.
    ''' </summary>
    Private Sub btnApplyAllCorrectPointVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllCorrectPointVal.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        For Each question As TTQuestion In _questionList.BaseSession.Questions
            question.ScoringInfo.Correct = fakeTemplate.CorrectValue
        Next
    End Sub

    ''' <summary>
    ''' Overwrites every question's incorrect-answer score with the form's value.
    ''' </summary>
    Private Sub btnApplyAllIncorrectPointVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllIncorrectPointVal.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        For Each question As TTQuestion In _questionList.BaseSession.Questions
            question.ScoringInfo.Incorrect = fakeTemplate.IncorrectValue
        Next
    End Sub

    ''' <summary>
    ''' Sets ShowResults on each question to the checkbox state.
    ''' </summary>
    Private Sub btnApplyAllShowResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllShowResults.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        For Each question As TTQuestion In _questionList.BaseSession.Questions
            question.ShowResults = fakeTemplate.ShowResults
        Next
    End Sub

    ''' <summary>
    ''' Turns the countdown timer on or off for each question, without touching its countdown
    ''' length.
    ''' </summary>
    Private Sub btnApplyAllCountdownTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllCountdownTimer.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        For Each question As TTQuestion In _questionList.BaseSession.Questions
            question.CountdownTimer = fakeTemplate.CountdownTimer
        Next
    End Sub

    ''' <summary>
    ''' Copies only the countdown seconds onto each question, so a question whose timer is off keeps
    ''' it off.
    ''' </summary>
    Private Sub btnApplyAllCountdownSeconds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllCountdownSeconds.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        For Each question As TTQuestion In _questionList.BaseSession.Questions
            question.CountdownTime = fakeTemplate.CountdownTime
        Next
    End Sub

    ''' <summary>
    ''' Sets each question's correct-answer indicator to the checkbox state.
    ''' </summary>
    Private Sub btnApplyAllCorrectAnswerIndicator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllCorrectAnswerIndicator.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        For Each question As TTQuestion In _questionList.BaseSession.Questions
            question.UseCorrectAnswerIndicator = fakeTemplate.CorrectAnswerIndicator
        Next
    End Sub

    ''' <summary>
    ''' Gives every question the same grid. An unchecked box writes None to all of them, whatever
    ''' the size combo shows.
    ''' </summary>
    Private Sub btnApplyAllResponseGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllResponseGrid.Click
        Dim fakeTemplate As TTQuestionListTemplate = New TTQuestionListTemplate
        UpdateQuestionListTemplate(fakeTemplate)

        For Each question As TTQuestion In _questionList.BaseSession.Questions
            question.ResponseGrid = fakeTemplate.ResponseGrid
        Next
    End Sub

#Region "Font Changes"
    ''' <summary>
    ''' Builds a full declaration from the combo's text and puts it in place of each matching
    ''' font-family declaration in every question's HTML. Example: with "Arial" chosen,
    ''' style="font-family: Times New Roman; color: red" becomes style="font-family: Arial; color:
    ''' red". The pattern takes "font-family:", then everything up to the next ; " &lt; or &gt;,
    ''' plus an optional semicolon. Matching ignores case, and the two declarations named in its
    ''' lookahead are left as they are.
    ''' </summary>
    Private Sub btnApplyAllQuestionFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllQuestionFont.Click
        ApllyAllFontQuestion(
            String.Format("font-family: {0};", cboQuestionFont.Text),
            Me.FontFamilyPattern
        )
    End Sub

    ''' <summary>
    ''' Same replacement as for questions, but applied only to answer HTML (and match HTML for
    ''' matching questions).
    ''' </summary>
    Private Sub btnApplyAllAnswerFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllAnswerFont.Click
        ApllyAllFontAnswer(
            String.Format("font-family: {0};", cboAnswerFont.Text),
            Me.FontFamilyPattern
        )
    End Sub

    ''' <summary>
    ''' Size buttons append px. For example, text "18" gives "font-size: 18px;", which replaces a
    ''' whole declaration such as "font-size: 12pt;". The size pattern stops at ; " ' &lt; or &gt;.
    ''' </summary>
    Private Sub btnApplyAllQuestionFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllQuestionFontSize.Click
        ApllyAllFontQuestion(
            String.Format("font-size: {0}px;", cboQuestionFontSize.Text),
            Me.FontSizePattern
        )
    End Sub

    Private Sub btnApplyAllAnswerFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAllAnswerFontSize.Click
        ApllyAllFontAnswer(
            String.Format("font-size: {0}px;", cboAnswerFontSize.Text),
            Me.FontSizePattern
        )
    End Sub

    ''' <summary>
    ''' Rewrites only each question's own HTML, not its answers. Regex.Replace changes every match,
    ''' so all declarations of that kind in one question get the same value.
    ''' </summary>
    Private Sub ApllyAllFontQuestion(ByVal font As String, ByVal pattern As String)
        For Each question As ITTQuestion In _questionList.Questions
            Dim reg As Regex = New Regex(pattern, RegexOptions.IgnoreCase)
            question.HTML = reg.Replace(question.HTML, font)
        Next
    End Sub

    ''' <summary>
    ''' Changes only answer HTML. The first TypeOf branch that matches handles the question, so no
    ''' question goes through two branches. Questions of any other type are skipped.
    ''' </summary>
    Private Sub ApllyAllFontAnswer(ByVal font As String, ByVal pattern As String)
        Dim reg As Regex
        For Each question As ITTQuestion In _questionList.Questions
            reg = New Regex(pattern, RegexOptions.IgnoreCase)
            ' Matching questions have two collections: the Answers and the Matches they are paired
            ' with. Both are rewritten.
            If TypeOf question Is MatchingQuestion Then
                Dim matchingQuestion As MatchingQuestion = CType(question, MatchingQuestion)
                For Each answer As TTAnswer In matchingQuestion.Answers
                    answer.HTML = reg.Replace(answer.HTML, font)
                Next
                For Each answer As MatchAnswer In matchingQuestion.Matches
                    answer.HTML = reg.Replace(answer.HTML, font)
                Next
            ElseIf TypeOf question Is PriorityRankingQuestion Then
                Dim priorityquestion As PriorityRankingQuestion = CType(question, PriorityRankingQuestion)
                For Each answer As TTAnswer In priorityquestion.Answers
                    answer.HTML = reg.Replace(answer.HTML, font)
                Next
            ElseIf TypeOf question Is MultiChoiceQuestion Then
                Dim multichoice As MultiChoiceQuestion = CType(question, MultiChoiceQuestion)
                For Each answer As TTAnswer In multichoice.Answers
                    answer.HTML = reg.Replace(answer.HTML, font)
                Next
            End If
        Next
    End Sub

    Private Sub ApllyAllFontRationale(ByVal font As String, ByVal pattern As String)
        ' The Where filter skips questions without rationale HTML, because Regex.Replace throws
        ' ArgumentNullException on a Nothing input.
        For Each question As ITTQuestion In _questionList.Questions.Where(Function(s) s.HTMLRationale IsNot Nothing)
            Dim reg As Regex = New Regex(pattern, RegexOptions.IgnoreCase)
            question.HTMLRationale = reg.Replace(question.HTMLRationale, font)
        Next
    End Sub

    Private Sub ApllyAllFontNarrative(ByVal font As String, ByVal pattern As String)
        ' Uses the same guard against Nothing for narratives, which come from the list's
        ' Narratives collection rather than from questions.
        For Each narrative As TTNarrative In _questionList.Narratives.Where(Function(s) s.html IsNot Nothing)
            Dim reg As Regex = New Regex(pattern, RegexOptions.IgnoreCase)
            narrative.html = reg.Replace(narrative.html, font)
        Next
    End Sub

    ''' <summary>
    ''' Does not rewrite any HTML. It only sets the session template's StandardFont from the combo,
    ''' and it neither calls MakeDirty nor sets IsChanged.
    ''' </summary>
    Private Sub ApllyAllFontStandards()
        _questionList.BaseSession.Template.StandardFont = CStr(cbStandardFontFamily.SelectedItem)
    End Sub

    ''' <summary>
    ''' Works like ApllyAllFontSizeStandards' font counterpart. With nothing selected, CInt of
    ''' Nothing stores 0.
    ''' </summary>
    Private Sub ApllyAllFontSizeStandards()
        _questionList.BaseSession.Template.StandardFontSize = CInt(cbStandardFontSize.SelectedItem)
    End Sub

    ''' <summary>
    ''' Rationale HTML gets the same font-family replacement as question HTML, skipping questions
    ''' with no rationale.
    ''' </summary>
    Private Sub btnApplyAllRationaleFont_Click(sender As Object, e As EventArgs) Handles btnApplyAllRationaleFont.Click
        ApllyAllFontRationale(
            String.Format("font-family: {0};", cbRationaleFontFamily.Text),
            Me.FontFamilyPattern
        )
    End Sub

    ''' <summary>
    ''' Replaces each rationale's font-size with the combo's text plus px, for example "14" becomes
    ''' "font-size: 14px;".
    ''' </summary>
    Private Sub btnApplyAllRatioaleFontSize_Click(sender As Object, e As EventArgs) Handles btnApplyAllRatioaleFontSize.Click
        ApllyAllFontRationale(
            String.Format("font-size: {0}px;", cbRationaleFontSize.Text),
            Me.FontSizePattern
        )
    End Sub

    ''' <summary>
    ''' Narrative HTML gets the same font-family replacement as question HTML.
    ''' </summary>
    Private Sub btnApplyAllNarrativeFont_Click(sender As Object, e As EventArgs) Handles btnApplyAllNarrativeFont.Click
        ApllyAllFontNarrative(
            String.Format("font-family: {0};", cbNarrativeFontFamily.Text),
            Me.FontFamilyPattern
        )
    End Sub

    ''' <summary>
    ''' Replaces each narrative's font-size with the combo's text plus px.
    ''' </summary>
    Private Sub btnApplyAllNarrativeFontSize_Click(sender As Object, e As EventArgs) Handles btnApplyAllNarrativeFontSize.Click
        ApllyAllFontNarrative(
            String.Format("font-size: {0}px;", cbNarrativeFontSize.Text),
            Me.FontSizePattern
        )
    End Sub

    ''' <summary>
    ''' Writes the selected standard font straight into the session template; Save would write the
    ''' same value again.
    ''' </summary>
    Private Sub btnApplyAllStandardsFont_Click(sender As Object, e As EventArgs) Handles btnApplyAllStandardsFont.Click
        ApllyAllFontStandards()
    End Sub

    ''' <summary>
    ''' Writes the selected standard font size straight into the session template.
    ''' </summary>
    Private Sub btnApplyAllStandardsFontSize_Click(sender As Object, e As EventArgs) Handles btnApplyAllStandardsFontSize.Click
        ApllyAllFontSizeStandards()
    End Sub

#End Region

#End Region

End Class
End Namespace
