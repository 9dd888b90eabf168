' Wizard control that gathers settings for a new question list, creates and saves it, then opens
' it in the main form's editor. On load it fills every option combo box, then the favorites box,
' whose initial selection pushes a template's values into the controls. CreateTemplateFromForm
' turns the controls into a TTQuestionListTemplate, and ApplyTemplateToForm maps one back, using
' the same display strings and indexes. The Create button validates the name, builds a TTSession
' in m_QuestionList with the requested number of questions, and saves it under
' m_QuestionListDirectory. That directory should be set through QuestionListDirectory before
' Create is clicked.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports System.IO

Namespace ValraRo
Public Class TTQuestionListWizard

    ''' <summary>
    ''' Rebuilt by CreateQuestionList on each Create click, then saved, handed to the main form's
    ''' editor and stored in Common.g_NewQuestionList.
    ''' </summary>
    Private m_QuestionList As TTSession = Nothing
    ''' <summary>
    ''' Once set through the property it always ends with a backslash, so a file name can be
    ''' appended directly.
    ''' </summary>
    Private m_QuestionListDirectory As String = Nothing
    ''' <summary>
    ''' Appended to the trimmed name both in the uniqueness check and in the session's FileName, so
    ''' both refer to the same file.
    ''' </summary>
    Private Const QUESTION_LIST_EXTENSION As String = ".tpqx"

    ''' <summary>
    ''' Gets or sets the directory into which the session should be saved.
    ''' </summary>
    Public Property QuestionListDirectory() As String
        Get
            Return m_QuestionListDirectory
        End Get
        Set(ByVal Value As String)
            ' Null or empty falls back to the repository's question list folder. A missing
            ' trailing backslash is added, so "C:\Lists" is stored as "C:\Lists\".
            If IsNothing(Value) OrElse Value = "" Then Value = Repository.QuestionListDirectory
            If Not Value.EndsWith("\") Then Value &= "\"
            m_QuestionListDirectory = Value
        End Set
    End Property

#Region " Form Events "

    Private Sub TTQuestionListWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Templates are reloaded before IntializeFavoritesMenu reads
        ' Repository.QuestionListTemplates at the end of this handler.
        Repository.LoadQuestionListTemplates() 'Make sure we have the most up to date favorites
        lblDateField.Text = Today.ToShortDateString
        InitializeDefaultQuestionTypeMenu()
        InitializeNumAnswersMenu()
        InitializeBulletFormatMenu()
        InitializeFontMenus()
        InitializeResponseGridMenu()
        ' Runs last because selecting "None" fires cboFavorites_SelectedIndexChanged, which
        ' applies a template by setting SelectedItem on the other combo boxes. Those lists must
        ' already be filled for the values to match.
        IntializeFavoritesMenu()
    End Sub

    Private Sub chkUseCountdownTimers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCountdownTimers.CheckedChanged
        ' The seconds box is editable only while timers are on, and CreateTemplateFromForm reads
        ' it only in that case.
        If chkUseCountdownTimers.Checked Then
            tbCountdownSeconds.Enabled = True
        Else
            tbCountdownSeconds.Enabled = False
        End If
    End Sub

    Private Sub cboFavorites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFavorites.SelectedIndexChanged
        Dim template As TTQuestionListTemplate = Nothing
        ' Index 0 is the "None" string, so only higher indexes hold templates. "None" applies a
        ' freshly constructed template, restoring its default values.
        If cboFavorites.SelectedIndex > 0 Then
            template = cboFavorites.SelectedItem
        Else
            template = New TTQuestionListTemplate
        End If
        ApplyTemplateToForm(template)
    End Sub

    Private Sub chkShowResponseGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowResponseGrid.CheckedChanged
        If chkShowResponseGrid.Checked Then
            cboResponseGrid.Enabled = True
        Else
            cboResponseGrid.Enabled = False
        End If
    End Sub

    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the hosting form, not just this control.
        Me.ParentForm.Close()
    End Sub

    Private Sub btnSaveAsFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAsFavorite.Click
        ' The dialog receives a snapshot of the current settings, plus the selected favorite when
        ' one other than "None" is chosen.
        Dim frmQuestionListFavorites As New frmQuestionListFavorites()
        frmQuestionListFavorites.QuestionListTemplate = CreateTemplateFromForm()
        If cboFavorites.SelectedIndex > 0 Then frmQuestionListFavorites.SelectedTemplate = cboFavorites.SelectedItem
        Dim dialog As DialogResult = frmQuestionListFavorites.ShowDialog()
        ' Cancel leaves the favorites list and the controls as they were.
        If dialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Rebuilding the list clears the selection, so the dialog's chosen template is reselected
        ' only if the reloaded repository list still contains it. Otherwise "None" is selected.
        PopulateFavoritesMenu()
        If IsNothing(frmQuestionListFavorites.SelectedTemplate) Then
            cboFavorites.SelectedIndex = 0
        ElseIf cboFavorites.Items.Contains(frmQuestionListFavorites.SelectedTemplate) Then
            cboFavorites.SelectedItem = frmQuestionListFavorites.SelectedTemplate
        Else
            cboFavorites.SelectedIndex = 0
        End If
        ' Setting the selection above fires the selection handler, and this call then overwrites
        ' its result, so the controls end up showing the dialog's QuestionListTemplate.
        ApplyTemplateToForm(frmQuestionListFavorites.QuestionListTemplate)
    End Sub

#End Region

#Region " Private Methods "

    Private Sub IntializeFavoritesMenu()
        PopulateFavoritesMenu()
        ' Selecting "None" fires the selection handler, which loads default template values into
        ' the controls.
        cboFavorites.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The arrow image is always updated, but the height changes only when visibility actually
    ''' flips, so repeated calls with the same flag never grow or shrink the control twice.
    ''' </summary>
    Public Sub ToggleTemplateSettings(ByVal show As Boolean)
        If show Then
            pbToggleSettings.Image = My.Resources.ExpandedArrow
            If pnlTemplateSettings.Visible Then Exit Sub
            ' The control grows by exactly the panel's height and shrinks by the same amount
            ' below, keeping room for the panel only while it is shown.
            Me.Height += pnlTemplateSettings.Height
            pnlTemplateSettings.Visible = True
        Else
            pbToggleSettings.Image = My.Resources.CollapsedArrow
            If Not pnlTemplateSettings.Visible Then Exit Sub
            Me.Height -= pnlTemplateSettings.Height
            pnlTemplateSettings.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' "None" is always at index 0; the favorites handler and the save-as-favorite handler both
    ''' rely on that position.
    ''' </summary>
    Private Sub PopulateFavoritesMenu()
        cboFavorites.Items.Clear()
        cboFavorites.Items.Add("None")
        cboFavorites.Items.AddRange(Repository.QuestionListTemplates.ToArray())
    End Sub

    ''' <summary>
    ''' These display strings must match the Case labels in CreateTemplateFromForm and
    ''' ApplyTemplateToForm exactly, because the question type is mapped by text.
    ''' </summary>
    Private Sub InitializeDefaultQuestionTypeMenu()
        cboQuestionType.Items.Clear()
        cboQuestionType.Items.Add("Multiple Choice")
        cboQuestionType.Items.Add("Short Answer")
        cboQuestionType.Items.Add("Numeric Response")
        cboQuestionType.Items.Add("True / False")
        cboQuestionType.Items.Add("Matching")
        cboQuestionType.Items.Add("Essay")
        cboQuestionType.Items.Add("Demographic Assignment")
        cboQuestionType.Items.Add("Priority Ranking")
        cboQuestionType.SelectedIndex = 0
    End Sub

    Private Sub InitializeNumAnswersMenu()
        cboNumAnswers.Items.Clear()
        cboNumAnswers.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10})
        ' Items are Integers, so index 3 selects 4 answers, and ApplyTemplateToForm can select by
        ' NumberOfChoices directly.
        cboNumAnswers.SelectedIndex = 3
    End Sub

    Private Sub InitializeBulletFormatMenu()
        cboBulletFormat.Items.Clear()
        cboBulletFormat.Items.Add("A, B, C, D")
        cboBulletFormat.Items.Add("a, b, c, d")
        cboBulletFormat.Items.Add("1, 2, 3, 4")
        cboBulletFormat.Items.Add("0, 1, 2, 3")
        ' The index order is what both mapping methods use: 0 is uppercase, 1 lowercase, 2
        ' numeric, 3 numeric starting at zero.
        cboBulletFormat.SelectedIndex = 0
    End Sub

    Private Sub InitializeFontMenus()
        cboQuestionFont.Items.Clear()
        cboQuestionFontSize.Items.Clear()
        cboAnswerFont.Items.Clear()
        cboAnswerFontSize.Items.Clear()
        cboQuestionFont.Items.AddRange(TCSettings.GetFontFamilies)
        cboQuestionFontSize.Items.AddRange(TCSettings.GetFontSizes)
        cboAnswerFont.Items.AddRange(TCSettings.GetFontFamilies)
        cboAnswerFontSize.Items.AddRange(TCSettings.GetFontSizes)
        ' Defaults are selected by string, and ApplyTemplateToForm also selects sizes through
        ' ToString, so sizes are looked up as strings.
        cboQuestionFont.SelectedItem = "Verdana"
        cboQuestionFontSize.SelectedItem = "12"
        cboAnswerFont.SelectedItem = "Verdana"
        cboAnswerFontSize.SelectedItem = "12"
    End Sub

    Private Sub InitializeResponseGridMenu()
        cboResponseGrid.Items.Clear()
        cboResponseGrid.Items.Add("Table")
        cboResponseGrid.Items.Add("Response")
        cboResponseGrid.Items.Add("Non-Response")
        ' Index order maps to Table, Response and NonResponse. Index 0 is also reset when a
        ' template has no grid.
        cboResponseGrid.SelectedIndex = 0
    End Sub

    Private Sub btnCreateList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateList.Click

        'Strip our linebreaks from the description
        tbDescription.Text = Replace(tbDescription.Text, vbCrLf, "")
        ' CrLf pairs are removed first, then any lone LF, CR or vertical tab, so "a" CrLf "b"
        ' becomes "ab".
        tbDescription.Text = Replace(tbDescription.Text, vbLf, "")
        tbDescription.Text = Replace(tbDescription.Text, vbCr, "")
        tbDescription.Text = Replace(tbDescription.Text, vbVerticalTab, "")

        ' The same trimmed text is used by IsQuestionListNameUnique and CreateQuestionList.
        Dim name As String = Trim(tbName.Text)
        If String.IsNullOrEmpty(name) Then
            TTUI.TTMsgBox.ShowForm("A question list name is required. Please enter a valid value in the Name field.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub
        ElseIf Repository.FilenameHasInvalidChars(name) Then
            TTUI.TTMsgBox.ShowForm("Name contains invalid characters.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub
        ElseIf Not IsQuestionListNameUnique() Then
            TTUI.TTMsgBox.ShowForm("A question list with the specified name already exists. Please enter a unique name.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub
        End If

        CreateQuestionList()
        ' The repository's working folder is deleted with all its contents if present, so nothing
        ' from an earlier list remains there when the new one is saved.
        If Directory.Exists(m_QuestionList.WorkingDirectory) Then Directory.Delete(m_QuestionList.WorkingDirectory, True)
        Repository.SaveQuestionListFile(m_QuestionList, m_QuestionList.FileName)
        ' This is only a warning after the save. A list of 251 questions, or one with 51 essays,
        ' still gets created and opened.
        If m_QuestionList.QuestionCount > 250 OrElse m_QuestionList.QuestionCount(eQuestionType.Essay) > 50 Then TTUI.TTMsgBox.ShowForm(My.Resources.QuestionListSizeMessage, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        Me.ParentForm.Close()
        ' The host form is closed first, then the new list is opened in the editor and kept in the
        ' global.
        Common.g_frmMainNew.ShowQuestionListEditor(m_QuestionList)
        Common.g_NewQuestionList = m_QuestionList
    End Sub

    Private Function IsQuestionListNameUnique() As Boolean
        Try
            Return Not File.Exists(m_QuestionListDirectory & Trim(tbName.Text) & QUESTION_LIST_EXTENSION)
        Catch ex As Exception
            ' Any exception counts as a name clash, which blocks creation.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tries the name, then "name (2)", "name (3)" and so on until no file exists. If "Quiz.tpqx"
    ''' and "Quiz (2).tpqx" exist, the result is "Quiz (3)".
    ''' </summary>
    Private Function HandleDuplicateNames(ByVal name As String, ByVal directory As String, ByVal [extension] As String) As String
        Dim newName As String = name
        Dim num As Integer = 2
        Do While (File.Exists(directory & newName & [extension]))
            newName = name & " (" & num & ")"
            num += 1
        Loop
        Return newName
    End Function

    Private Sub CreateQuestionList()
        m_QuestionList = New TTSession(TTSessionType.TPQuestionList)
        m_QuestionList.WorkingDirectory = Repository.WorkingQuestionListPath
        m_QuestionList.FileName = Trim(tbName.Text) & QUESTION_LIST_EXTENSION
        m_QuestionList.Path = m_QuestionListDirectory
        ' Name is taken from PlainFileName after FileName passes through FileIO.FreeFileName, so
        ' Name reflects whatever file name that call settles on.
        m_QuestionList.FileName = FileIO.FreeFileName(m_QuestionList.FileName)
        m_QuestionList.Name = m_QuestionList.PlainFileName
        m_QuestionList.Description = tbDescription.Text
        m_QuestionList.Template = CreateTemplateFromForm()
        ' Questions are added last, after the path, name, description and template are set on the
        ' session.
        AddQuestions()
    End Sub

    Private Function CreateTemplateFromForm()
        Dim template As New TTQuestionListTemplate
        ' Numbers come from the controls' Value properties, while ApplyTemplateToForm writes them
        ' back through Text.
        template.CorrectValue = tbCorrectPtVal.Value
        template.IncorrectValue = tbIncorrectPtVal.Value
        template.NumberOfQuestions = tbNumQuestions.Value
        ' Matched on the display text. A text with no Case leaves the template's default
        ' QuestionType.
        Select Case cboQuestionType.SelectedItem
            Case "Multiple Choice" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.MultipleChoice
            Case "Short Answer" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.ShortAnswer
            Case "True / False" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.TrueFalse
            Case "Numeric Response" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.NumericResponse
            Case "Matching" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.Matching
            Case "Essay" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.Essay
            Case "Demographic Assignment" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.Demographic
            Case "Priority Ranking" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.PriorityRanking
            Case "Moment to Moment" : template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.MomentToMoment
        End Select
        template.NumberOfChoices = CType(cboNumAnswers.SelectedItem, Integer)
        Select Case cboBulletFormat.SelectedIndex
            Case 0 : template.BulletStyle = eBulletStyle.Uppercase
            Case 1 : template.BulletStyle = eBulletStyle.Lowercase
            Case 2 : template.BulletStyle = eBulletStyle.Numeric
            Case 3 : template.BulletStyle = eBulletStyle.NumericStartAtZero
        End Select
        template.QuestionFont = cboQuestionFont.SelectedItem
        template.QuestionFontSize = CType(cboQuestionFontSize.SelectedItem, Integer)
        template.AnswerFont = cboAnswerFont.SelectedItem
        template.AnswerFontSize = CType(cboAnswerFontSize.SelectedItem, Integer)
        template.ShowResults = chkShowResults.Checked
        template.CorrectAnswerIndicator = chkUseCorrectAnswerIndicators.Checked
        template.CountdownTimer = chkUseCountdownTimers.Checked
        ' When timers are off, CountdownTime keeps the new template's own value instead of the
        ' box's.
        If chkUseCountdownTimers.Checked Then
            template.CountdownTime = tbCountdownSeconds.Value
        End If
        ' With the grid unchecked the combo box is ignored and the result is always None.
        If chkShowResponseGrid.Checked Then
            Select Case cboResponseGrid.SelectedIndex
                Case 0 : template.ResponseGrid = TTQuestion.eResponseGrid.Table
                Case 1 : template.ResponseGrid = TTQuestion.eResponseGrid.Response
                Case 2 : template.ResponseGrid = TTQuestion.eResponseGrid.NonResponse
            End Select
        Else
            template.ResponseGrid = TTQuestion.eResponseGrid.None
        End If
        Return template
    End Function

    Private Sub ApplyTemplateToForm(ByVal template As TTQuestionListTemplate)
        tbCorrectPtVal.Text = template.CorrectValue
        tbIncorrectPtVal.Text = template.IncorrectValue
        tbNumQuestions.Text = template.NumberOfQuestions
        Select Case template.QuestionType
            Case TTQuestionListTemplate.TTExternalQuestionType.MultipleChoice : cboQuestionType.SelectedItem = "Multiple Choice"
            Case TTQuestionListTemplate.TTExternalQuestionType.ShortAnswer : cboQuestionType.SelectedItem = "Short Answer"
            Case TTQuestionListTemplate.TTExternalQuestionType.TrueFalse : cboQuestionType.SelectedItem = "True / False"
            Case TTQuestionListTemplate.TTExternalQuestionType.NumericResponse : cboQuestionType.SelectedItem = "Numeric Response"
            Case TTQuestionListTemplate.TTExternalQuestionType.Matching : cboQuestionType.SelectedItem = "Matching"
            Case TTQuestionListTemplate.TTExternalQuestionType.Essay : cboQuestionType.SelectedItem = "Essay"
            Case TTQuestionListTemplate.TTExternalQuestionType.Demographic : cboQuestionType.SelectedItem = "Demographic Assignment"
            Case TTQuestionListTemplate.TTExternalQuestionType.PriorityRanking : cboQuestionType.SelectedItem = "Priority Ranking"
            Case TTQuestionListTemplate.TTExternalQuestionType.MomentToMoment : cboQuestionType.SelectedItem = "Moment to Moment"
        End Select
        ' Works because cboNumAnswers holds Integers, which compare equal to NumberOfChoices.
        cboNumAnswers.SelectedItem = template.NumberOfChoices
        Select Case template.BulletStyle
            Case eBulletStyle.Uppercase : cboBulletFormat.SelectedIndex = 0
            Case eBulletStyle.Lowercase : cboBulletFormat.SelectedIndex = 1
            Case eBulletStyle.Numeric : cboBulletFormat.SelectedIndex = 2
            Case eBulletStyle.NumericStartAtZero : cboBulletFormat.SelectedIndex = 3
        End Select
        cboQuestionFont.SelectedItem = template.QuestionFont
        cboQuestionFontSize.SelectedItem = template.QuestionFontSize.ToString()
        cboAnswerFont.SelectedItem = template.AnswerFont
        cboAnswerFontSize.SelectedItem = template.AnswerFontSize.ToString()
        chkShowResults.Checked = template.ShowResults
        chkUseCorrectAnswerIndicators.Checked = template.CorrectAnswerIndicator
        ' Setting this fires chkUseCountdownTimers_CheckedChanged, which enables or disables the
        ' seconds box. The seconds are written either way.
        chkUseCountdownTimers.Checked = template.CountdownTimer
        tbCountdownSeconds.Text = template.CountdownTime
        ' A template without a grid unchecks the box and resets the combo box to Table, so turning
        ' the grid on later starts from index 0.
        If template.ResponseGrid = TTQuestion.eResponseGrid.None Then
            chkShowResponseGrid.Checked = False
            cboResponseGrid.SelectedIndex = 0
        Else
            chkShowResponseGrid.Checked = True
            Select Case template.ResponseGrid
                Case TTQuestion.eResponseGrid.Table : cboResponseGrid.SelectedIndex = 0
                Case TTQuestion.eResponseGrid.Response : cboResponseGrid.SelectedIndex = 1
                Case TTQuestion.eResponseGrid.NonResponse : cboResponseGrid.SelectedIndex = 2
            End Select
        End If
    End Sub

    Private Sub AddQuestions()
        ' Value minus one is the inclusive upper bound, so 5 adds questions for indexes 0 to 4,
        ' five in all. A value of 0 adds none.
        Dim numQuestions As Integer = tbNumQuestions.Value - 1
        For iIndex As Integer = 0 To numQuestions
            TTQuestionTemplates.AddQuestion(m_QuestionList)
        Next
    End Sub

    Private Sub lblTemplateSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbToggleSettings.Click, lblTemplateSettings.Click
        ' Both the arrow picture and the label toggle the same stored setting, so the panel's
        ' state carries over to the next time the wizard is shown.
        Common.g_oSettings.ShowQuestionListWizardSettings = Not (Common.g_oSettings.ShowQuestionListWizardSettings)
        ToggleTemplateSettings(Common.g_oSettings.ShowQuestionListWizardSettings)
    End Sub

#End Region

End Class
End Namespace
