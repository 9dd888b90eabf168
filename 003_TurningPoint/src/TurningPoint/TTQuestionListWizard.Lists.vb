Imports System.IO
Imports Ionic.Zip
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Partial Friend Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl

    Private Const QUESTION_LIST_EXTENSION As String = ".tpqx"
    ' The select-all box on the header of dgvAddWhileView (made in InitializeCheckBoxOnHeader).
    Private ckBox As CheckBox
    ' The list the wizard adds to (QuestionListActive); Nothing for a new list.
    Private _questionListActive As TTSession

    ' The form's menu orders (the Select Case orders of CreateTemplateFromForm).
    Private Shared ReadOnly FormQuestionTypes As TTQuestionListTemplate.TTExternalQuestionType() = {
        TTQuestionListTemplate.TTExternalQuestionType.MultipleChoice, TTQuestionListTemplate.TTExternalQuestionType.TrueFalse,
        TTQuestionListTemplate.TTExternalQuestionType.ShortAnswer, TTQuestionListTemplate.TTExternalQuestionType.Essay,
        TTQuestionListTemplate.TTExternalQuestionType.Matching, TTQuestionListTemplate.TTExternalQuestionType.Numeric,
        TTQuestionListTemplate.TTExternalQuestionType.PriorityRanking, TTQuestionListTemplate.TTExternalQuestionType.Hotspot}
    Private Shared ReadOnly FormBulletStyles As TTBulletStyle() = {TTBulletStyle.UpperAlpha, TTBulletStyle.LowerAlpha, TTBulletStyle.None, TTBulletStyle.Numeric}
    Private Shared ReadOnly FormResponseGrids As TTQuestion.TTResponseGrid() = {TTQuestion.TTResponseGrid.square, TTQuestion.TTResponseGrid.round, TTQuestion.TTResponseGrid.triangle}

    ''' <summary>Adds the folders (Tag "folder") and question list files under dir to the tree.</summary>
    Private Sub PopulateTreeView(dir As String, parent As TreeNode)
        Dim nodes As TreeNodeCollection = If(parent Is Nothing, tvTestList.Nodes, parent.Nodes)
        For Each folder As String In Directory.GetDirectories(dir)
            Dim node As TreeNode = nodes.Add(Path.GetFileName(folder))
            node.Tag = "folder" : node.ImageIndex = 1 : node.SelectedImageIndex = 1
            PopulateTreeView(folder, node)
        Next
        For Each list As String In Directory.GetFiles(dir, "*" & QUESTION_LIST_EXTENSION)
            nodes.Add(Path.GetFileName(list))
        Next
    End Sub

    ''' <summary>
    ''' Loads the question list file into the lists counted (checked) or takes it out (unchecked).
    ''' False when the file cannot be loaded; files of other kinds are passed over.
    ''' </summary>
    Private Function addOrRemoveQuestionList(fileName As String, checked As Boolean) As Boolean
        If Not fileName.EndsWith(QUESTION_LIST_EXTENSION, StringComparison.OrdinalIgnoreCase) Then Return True
        fileName = Path.GetFullPath(fileName.Replace("\"c, Path.DirectorySeparatorChar))
        Dim counted As TTSession = _questionListToCount.FirstOrDefault(Function(s) String.Equals(s.FileName, fileName, StringComparison.OrdinalIgnoreCase))
        If checked = (counted IsNot Nothing) Then Return True
        If checked Then
            counted = Repository.LoadQuestionListFile(fileName, Path.Combine(Repository.WorkingQuestionListImportPath, Guid.NewGuid().ToString()), True)
            If counted Is Nothing Then Return False
            _questionListToCount.Add(counted)
            _questionCount += counted.QuestionCount
        Else
            _questionListToCount.Remove(counted)
            _questionCount -= counted.QuestionCount
        End If
        Return True
    End Function

    Private Sub addOrRemoveFolderQuestionList(folder As String, checked As Boolean)
        For Each list As String In Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
            addOrRemoveQuestionList(list, checked)
        Next
    End Sub

    ''' <summary>Extracts the media folders (images, passages) of a question list file into dir.</summary>
    Private Sub unzipFiles(fileName As String, dir As String)
        Using zip As ZipFile = ZipFile.Read(fileName)
            For Each entry As ZipEntry In zip
                If entry.FileName.Contains("/") Then entry.Extract(dir, ExtractExistingFileAction.OverwriteSilently)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Fills dgvAddWhileView with the questions of the lists counted. The first fill (filtered
    ''' False) also collects them and their media; a filtered fill shows only the type chosen in
    ''' cmbAddViewFilter (index 0 is all questions). Checked questions stay checked.
    ''' </summary>
    Private Sub getValuesToDataTable(filtered As Boolean)
        If Not filtered Then
            createDirectoriesToQuestionList(_workingQuestionListPathTempToImages)
            _questionsFromFiles.Clear()
        End If
        dgvAddWhileView.Rows.Clear()
        For Each list As TTSession In _questionListToCount
            If Not filtered Then unzipFiles(list.FileName, _workingQuestionListPathTempToImages)
            For Each question As TTQuestion In list.Questions
                If Not filtered Then _questionsFromFiles.Add(question)
                Dim typeName As String = knowYourQuestionTypeTranslate(question)
                If filtered AndAlso cmbAddViewFilter.SelectedIndex > 0 AndAlso typeName <> CStr(cmbAddViewFilter.SelectedItem) Then Continue For
                dgvAddWhileView.Rows.Add(_questionNumberFromCheck.Contains(question.GUID.ToString()), question.Text, typeName, list.PlainFileName, question.GUID.ToString())
            Next
        Next
        calculateTotalQuestionsCheckedAndUnchecked()
    End Sub

    ''' <summary>Shows "checked/available" for the questions of the add-while-viewing page.</summary>
    Private Sub calculateTotalQuestionsCheckedAndUnchecked()
        lblAddWhileViewTotalQuestionNumber.Text = DisplayString(My.Resources.Localization.TotalQuestionsX, String.Format("{0}/{1}", _questionNumberFromCheck.Count, _questionsFromFiles.Count))
    End Sub

    ''' <summary>Counts every question of the lists counted by type into dgvAddRandom.</summary>
    Private Sub getValuesToDataTableRandom()
        _questionFiltered.Clear()
        For Each list As TTSession In _questionListToCount
            _questionFiltered.AddRange(list.Questions)
            unzipFiles(list.FileName, _workingQuestionListPathTempToImages)
        Next
        getValuesToDataTableRandomFiltered()
        ' The draw is from the lists themselves, not from the question information page.
        comeFromStandards = False
    End Sub

    ''' <summary>Adds the template's number of new questions of its type to the new list.</summary>
    Private Sub AddQuestions()
        For i As Integer = 1 To _questionList.Template.NumberOfQuestions
            _questionList.AddQuestionFromTemplate(_questionList.Template.QuestionType).ApplyTemplate()
        Next
    End Sub

    ''' <summary>Sets the form's fields from the template (the inverse of CreateTemplateFromForm).</summary>
    Private Sub ApplyTemplateToForm(template As TTQuestionListTemplate)
        tbCorrectPtVal.Value = template.CorrectValue
        tbIncorrectPtVal.Value = template.IncorrectValue
        tbNumQuestions.Value = template.NumberOfQuestions
        cboQuestionType.SelectedIndex = Math.Max(0, Array.IndexOf(FormQuestionTypes, template.QuestionType))
        cboNumAnswers.SelectedItem = template.NumberOfChoices
        cboBulletFormat.SelectedIndex = Math.Max(0, Array.IndexOf(FormBulletStyles, template.BulletStyle))
        cboQuestionFont.SelectedItem = template.QuestionFont
        cboQuestionFontSize.SelectedItem = CStr(CInt(template.QuestionFontSize))
        cboAnswerFont.SelectedItem = template.AnswerFont
        cboAnswerFontSize.SelectedItem = CStr(CInt(template.AnswerFontSize))
        chkShowResults.Checked = template.ShowResults
        chkUseCorrectAnswerIndicators.Checked = template.CorrectAnswerIndicator
        chkUseCountdownTimers.Checked = template.CountdownTimer
        tbCountdownSeconds.Value = template.CountdownTime
        chkShowResponseGrid.Checked = template.ResponseGrid <> TTQuestion.TTResponseGrid.noGrid
        cboResponseGrid.SelectedIndex = Math.Max(0, Array.IndexOf(FormResponseGrids, template.ResponseGrid))
        cboResponseGrid.Enabled = chkShowResponseGrid.Checked
    End Sub

End Class
End Namespace
