Imports System.IO
Imports Turning.TurningAccountLib
Imports Turning.TTSessionLibrary
Imports Turning.TurningChartsLib
Imports Turning.TTHotSpotCanvas
Imports Turning.TTChartEngine
Imports TurningControls
Imports Turning.TTParticipantEditor
Imports Turning.TTRegisterAddIn
Imports Turning.TTScheduling
Imports Lorvonia.TTReports
Imports Turning.TTImport

Namespace TurningPoint
Partial Friend Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl
    Friend WithEvents txtQuestionInformationDifficulty As System.Windows.Forms.TextBox
    Friend WithEvents lblQuestionInformationDifficulty As System.Windows.Forms.Label
    Friend WithEvents btnQuestionInformationAddWhileViewing As TTUI.TTButton
    Friend WithEvents btnQuestionInformationAddRandom As TTUI.TTButton
    Friend WithEvents btnQuestionInformationBack As TTUI.TTButton
    Friend WithEvents btnQuestionInformationCancel As TTUI.TTButton
    Friend WithEvents lblQuestionInformationSubTitle As System.Windows.Forms.Label
    Friend WithEvents cmbQuestionInformationQuestionType As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuestionInformationQuestionType As System.Windows.Forms.Label
    Friend WithEvents lblQuestionInformationOtherTotalQuestionNumber As System.Windows.Forms.Label
    Friend WithEvents lblAddWhileViewTotalQuestionNumber As System.Windows.Forms.Label
    Friend WithEvents rtfStepOneExistQuestiExplanation As System.Windows.Forms.RichTextBox
    Friend WithEvents rtfStepOneNewList As System.Windows.Forms.RichTextBox
    Friend WithEvents lblNameQuestionList As System.Windows.Forms.Label
    Friend WithEvents lblAddViewQuestionType As System.Windows.Forms.Label
    Friend WithEvents dtgVCheckBox As DataGridViewCheckBoxColumn
    Friend WithEvents TitleQuestion As DataGridViewTextBoxColumn
    Friend WithEvents QuestionType As DataGridViewTextBoxColumn
    Friend WithEvents Source As DataGridViewTextBoxColumn
    Friend WithEvents dtgVGUID As DataGridViewTextBoxColumn
    Friend WithEvents lblTotalQuestions As Label
#Region "Properties"

    Public Property QuestionListDirectory() As String
        Get
            Return _questionListDirectory
        End Get
        Set(value As String)
            ' A null or empty value falls back to the repository's question list directory, and a
            ' trailing separator is always added, so callers can append a file name directly.
            If (IsNothing(value) OrElse value = "") Then
                value = Lorvonia.Repository.Repository.QuestionListDirectory
            End If
            If Not value.EndsWith(IO.Path.DirectorySeparatorChar) Then
                value = value & IO.Path.DirectorySeparatorChar
            End If
            _questionListDirectory = value
        End Set
    End Property

    Public Property QuestionListActive() As TTSession
        Get
            Return _questionListActive
        End Get
        Set(value As TTSession)
            If (IsNothing(value)) Then
                _questionListActive = Nothing
            Else
                _questionListActive = value
            End If
        End Set
    End Property


#End Region

#Region "Form Loading"

    ''' <summary>
    ''' This event will load all the menu selectors with localized text.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TTQuestionListWizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Load Templates
        Lorvonia.Repository.Repository.LoadQuestionListTemplates()

        lblDateField.Text = Date.Today.ToShortDateString()

        ' Initialize all informations
        InitializationLocalizatedLabels()
        InitializeDefaultQuestionTypeMenu()
        InitializeNumAnswersMenu()
        InitializeBulletFormatMenu()
        InitializeFontMenus()
        InitializeResponseGridMenu()
        IntializeFavoritesMenu()
        ' This runs after every menu is filled, so the click it simulates sees populated controls.
        InitializeSpecialWizard()

        ' The header check box is created last, after the grid exists, because its position comes
        ' from the header cell's display rectangle.
        InitializeCheckBoxOnHeader()
    End Sub

    Private Sub InitializeCheckBoxOnHeader()

        ckBox = New CheckBox
        'adding the checked box on the column's header
        Dim headerCellLocation As Rectangle = dgvAddWhileView.GetCellDisplayRectangle(0, -1, False)
        ckBox.Size = New System.Drawing.Size(18, 18)
        ' The 10 and 3 pixel offsets place the 18 by 18 box inside that header cell.
        ckBox.Location = New Point(headerCellLocation.Location.X + 10, headerCellLocation.Location.Y + 3)
        ckBox.BackColor = Color.White
        AddHandler ckBox.Click, AddressOf ckBox_Click
        ' The box is a child of the grid, so its location is relative to the grid and not to this
        ' control.
        dgvAddWhileView.Controls.Add(ckBox)
    End Sub

    ''' <summary>
    ''' This is function where all the text and language is stored.
    ''' All the translation from languages other than english is stored in the localization.resx
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializationLocalizatedLabels()
        lblNameQuestionList.Text = My.Resources.Localization.NameQuestionList
        lblStepOneHowBuildQuestion.Text = My.Resources.Localization.HowToBuildQuestion
        lblStepOneNewList.Text = My.Resources.Localization.NewList
        lblStepOneFromExistingQuestion.Text = My.Resources.Localization.FromExistingQuestionList
        rtfStepOneExistQuestiExplanation.Rtf = My.Resources.Localization.FromExistingQuestionListSubtext
        rtfStepOneNewList.Rtf = My.Resources.Localization.FromNewListSubtext
        lblContentTop.Text = My.Resources.Localization.SelectContentQuestionList
        lbltextSelectInstruction.Text = My.Resources.Localization.SelectTestCreationMethod
        lblAvaliableContent.Text = My.Resources.Localization.AvaliableContent
        btnAddQuestionInformation.Text = My.Resources.Localization.AddQuestionInformation
        btnAddWhileView.Text = My.Resources.Localization.AddWhileView
        btnAddRandom.Text = My.Resources.Localization.AddRandom
        lblQuestionInformationTitle.Text = My.Resources.Localization.QuestionInformation
        lblQuestionInformationSubTitle.Text = My.Resources.Localization.QuestionInformationSubTitle
        lblQuestionInformationQuestionType.Text = My.Resources.Localization.QuestionType
        lblQuestionInformationDifficulty.Text = My.Resources.Localization.Difficulty
        lblQuestionInformationReference.Text = My.Resources.Localization.Reference
        lblQuestionInformationLearningObjective.Text = My.Resources.Localization.LearningObjective
        lblQuestionInformationNationalStandard.Text = My.Resources.Localization.NationalStandards
        lblQuestionInformationStateStandard.Text = My.Resources.Localization.StateStandards
        lblQuestionInformationLocationStandard.Text = My.Resources.Localization.LocalStandards
        lblQuestionInformationTopic.Text = My.Resources.Localization.Topic
        lblQuestionInformationKeywords.Text = My.Resources.Localization.Keywords
        lblQuestionInformationMiscellaneous.Text = My.Resources.Localization.Miscellaneous
        lblQuestionInformationOtherStandards.Text = My.Resources.Localization.OtherStandards
        btnQuestionInformationAddWhileViewing.Text = My.Resources.Localization.AddWhileView
        btnQuestionInformationAddRandom.Text = My.Resources.Localization.AddRandom
        lblAddRandomRandom.Text = My.Resources.Localization.Randomly
        lblAddRandomAddAll.Text = My.Resources.Localization.AddRandomAddAll
        btnAddRandomSelectAll.Text = My.Resources.Localization.SelectAll
        btnAddRandomUnselectAll.Text = My.Resources.Localization.DeselectAll
        lblAddViewQuestionType.Text = My.Resources.Localization.QuestionType

    End Sub

    ''' <summary>
    ''' This method is initializing cboQuestionType to the default MC question type.
    ''' If the questions types get extended we probably need to extend this function.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeDefaultQuestionTypeMenu()
        ' Index 0 depends on the item order set in the designer.
        cboQuestionType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Filling up the cboNumAnswers control with value from 1 to 10. 4 is selected as default value.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeNumAnswersMenu()
        cboNumAnswers.Items.Clear()
        cboNumAnswers.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10})
        ' Items start at 1, so index 3 selects 4 answers.
        cboNumAnswers.SelectedIndex = 3
    End Sub

    ''' <summary>
    ''' Filling up the Bullet Format choices
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeBulletFormatMenu()
        cboBulletFormat.Items.Clear()
        cboBulletFormat.Items.Add("A, B, C, D")
        cboBulletFormat.Items.Add("a, b, c, d")
        cboBulletFormat.Items.Add("None")
        cboBulletFormat.Items.Add("1, 2, 3, 4")
        cboBulletFormat.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Filling up Font Menus
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeFontMenus()
        'intialize the font family combo boxes
        cboQuestionFont.Items.Clear()
        cboQuestionFontSize.Items.Clear()
        cboAnswerFont.Items.Clear()
        cboAnswerFontSize.Items.Clear()

        cboQuestionFont.Items.AddRange(TCSettings.GetFontFamilies)
        cboQuestionFontSize.Items.AddRange(TCSettings.GetFontSizes)
        cboAnswerFont.Items.AddRange(TCSettings.GetFontFamilies)
        cboAnswerFontSize.Items.AddRange(TCSettings.GetFontSizes)

        ' These defaults match only if the lists from TCSettings contain these exact strings;
        ' sizes are compared as the string "12".
        cboQuestionFont.SelectedItem = "Verdana"
        cboQuestionFontSize.SelectedItem = "12"
        cboAnswerFont.SelectedItem = "Verdana"
        cboAnswerFontSize.SelectedItem = "12"
    End Sub

    ''' <summary>
    ''' This method is filling up the response grid menu.
    ''' If we were to add new response grid we would need to modify this function.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeResponseGridMenu()
        cboResponseGrid.Items.Clear()
        cboResponseGrid.Items.Add(My.Resources.Localization.Grid_Table)
        cboResponseGrid.Items.Add(My.Resources.Localization.Grid_Response)
        cboResponseGrid.Items.Add(My.Resources.Localization.Grid_NonResponse)
        cboResponseGrid.SelectedIndex = 0
    End Sub

    Private Sub InitializeSpecialWizard()
        ' When an active list is supplied before loading, its name and description are prefilled.
        ' The back button is hidden so the user cannot return to list selection, and the wizard
        ' goes straight to the build-from-existing path.
        If _questionListActive IsNot Nothing Then
            tbName.Text = _questionListActive.PlainFileName
            tbDescription.Text = _questionListActive.Description
            btnBackSelectQuestionList.Visible = False
            btnCreateListFromExisting.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' This function will add the favorites to the menu.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IntializeFavoritesMenu()
        PopulateFavoritesMenu()
        ' Index 0 is the no-favorite entry, which the selection handler maps to a fresh default
        ' template.
        cboFavorites.SelectedIndex = 0

    End Sub

#End Region

#Region "Add While View"

    Private Sub ckBox_Click(sender As Object, e As EventArgs)

        ' Checking the header box checks or unchecks every row and mirrors that in
        ' _questionNumberFromCheck by GUID. The Contains test keeps each GUID in it only once, so
        ' the totals can be recalculated from it.
        Dim IsChecked = DirectCast(sender, CheckBox).Checked
        'I want to remember the array value so that the items clicked are checked in the add while view wizard
        For Each row As DataGridViewRow In dgvAddWhileView.Rows
            row.Cells(0).Value = IsChecked
            If IsChecked Then
                If Not _questionNumberFromCheck.Contains(CStr(row.Cells("dtgVGUID").Value)) Then
                    _questionNumberFromCheck.Add(CStr(row.Cells("dtgVGUID").Value))
                End If
            Else
                _questionNumberFromCheck.Remove(CStr(row.Cells("dtgVGUID").Value))
            End If

        Next
        calculateTotalQuestionsCheckedAndUnchecked()
    End Sub

#End Region

#Region "Favorites"

    Private Sub cboFavorites_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFavorites.SelectedIndexChanged
        Dim currentTemplate As TTQuestionListTemplate = Nothing
        ' Any index above 0 is a saved template; index 0 resets the form to a new default
        ' template.
        If cboFavorites.SelectedIndex > 0 Then
            currentTemplate = cboFavorites.SelectedItem
        Else
            currentTemplate = New TTQuestionListTemplate()
        End If
        ApplyTemplateToForm(currentTemplate)
    End Sub

#End Region

#Region "Response Grid"

    Private Sub chkShowResponseGrid_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowResponseGrid.CheckedChanged
        ' The response grid type can only be chosen while the grid is shown.
        If chkShowResponseGrid.Checked Then
            cboResponseGrid.Enabled = True
        Else
            cboResponseGrid.Enabled = False
        End If
    End Sub


#End Region

#Region "CreateButton"

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnQuestionInformationCancel.Click, btnAddWhileViewCancel.Click, btnAddRandomCancel.Click, btnCancel.Click, btnCancelNewList.Click, btnCancelSelectQuestionList.Click
        ' Every cancel button closes the hosting form without saving.
        Me.ParentForm.Close()
    End Sub

    Private Sub btnSaveAsFavorite_Click(sender As Object, e As EventArgs) Handles btnSaveAsFavorite.Click
        Dim favoritesForm As New frmQuestionListFavorites()
        favoritesForm.QuestionListTemplate = CreateTemplateFromForm()
        ' The current favorite is passed only when an actual template is selected, not the index 0
        ' entry.
        If cboFavorites.SelectedIndex > 0 Then
            favoritesForm.SelectedTemplate = cboFavorites.SelectedItem
        End If

        ' Any result other than Cancel reloads the favorites, because the dialog may have added,
        ' renamed or removed templates.
        If CInt(favoritesForm.ShowDialog()) <> System.Windows.Forms.DialogResult.Cancel Then

            PopulateFavoritesMenu()
            If IsNothing(favoritesForm.SelectedTemplate) Then
                cboFavorites.SelectedIndex = 0
            ElseIf cboFavorites.Items.Contains(favoritesForm.SelectedTemplate) Then
                cboFavorites.SelectedItem = favoritesForm.SelectedTemplate
            Else
                cboFavorites.SelectedIndex = 0
            End If

            ' The dialog's template is applied last, because changing the selection above also
            ' applies a template through the selection handler.
            ApplyTemplateToForm(favoritesForm.QuestionListTemplate)
        End If
    End Sub

    ''' <summary>
    ''' This function will create an empty question list based on the empty template.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCreateList_Click(sender As Object, e As EventArgs) Handles btnCreateList.Click

        ' Trim description
        tbDescription.Text = Replace(tbDescription.Text, vbCr, "")
        tbDescription.Text = Replace(tbDescription.Text, vbLf, "")
        tbDescription.Text = Replace(tbDescription.Text, vbCrLf, "")
        tbDescription.Text = Replace(tbDescription.Text, vbVerticalTab, "")
        tbName.Text = Trim(tbName.Text)

        ' The list is built only after the name is trimmed and carriage returns, line feeds and
        ' vertical tabs are removed from the description, so it is stored as one line.
        CreateQuestionList(False)

        ' Remove working directory if it exists.
        Lorvonia.Repository.TTDirectory.DeleteIfExists(_questionList.WorkingDirectory)

        ' Save list file
        Lorvonia.Repository.Repository.SaveQuestionListFile(_questionList, _questionList.FileName)

        ' Warn user if the question list is potentially too large.
        If _questionList.QuestionCount > 250 OrElse _questionList.QuestionCount(TTQuestionType.SA) > 50 Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionListSizeMessage, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If

        Me.ParentForm.Close()
        g_frmMain.ShowQuestionListEditor(_questionList, True)
        g_NewQuestionList = _questionList
    End Sub

#End Region

#Region "Select Question List"

    Private Sub tvTestList_CheckedBox(sender As Object, e As TreeViewEventArgs) Handles tvTestList.AfterCheck
        ' This walks up to the root and prepends each ancestor, so a node "Quiz" under "Math"
        ' under "Grade5" gives "Grade5\Math\". The full path is then the repository directory +
        ' "Grade5\Math\Quiz".
        Dim visitedMothers As Boolean = True
        Dim fatherNode As TreeNode = e.Node
        Dim stringBuilt As String = ""
        While visitedMothers
            fatherNode = fatherNode.Parent
            If (fatherNode IsNot Nothing) Then
                stringBuilt = String.Format("{0}\{1}", fatherNode.Text, stringBuilt)
            Else
                visitedMothers = False
            End If
        End While
        Dim questionListNameBuilt As String = String.Format("{0}{1}{2}", Lorvonia.Repository.Repository.QuestionListDirectory,
                                                            stringBuilt, e.Node.Text)

        ' A "folder" tag marks directory nodes; any other node is treated as a question list file.
        If (e.Node.Tag = "folder") Then
            For Each list As String In Directory.GetDirectories(questionListNameBuilt)
                addOrRemoveFolderQuestionList(list, e.Node.Checked)
            Next
            ' Only the files directly in the folder are added or removed. When checking, a failed
            ' add clears the node's check.
            For Each list As String In Directory.GetFiles(questionListNameBuilt)
                If Not addOrRemoveQuestionList(list, e.Node.Checked) And e.Node.Checked Then
                    e.Node.Checked = False
                End If
            Next
        Else
            ' If the list cannot be added, the node is unchecked again so the tree matches what is
            ' counted.
            If Not addOrRemoveQuestionList(questionListNameBuilt, e.Node.Checked) And e.Node.Checked Then
                e.Node.Checked = False
            End If

        End If
        controlSelectedElement()
        ' The total label is refreshed after every check change.
        lblTotalQuestions.Text = DisplayString(My.Resources.Localization.TotalQuestionsX, CStr(_questionCount))
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs)
        pnlNewList.Visible = False
        pnlSelectQuestionList.Visible = False
        pnlStepOne.Visible = True
    End Sub

    ''' <summary>
    ''' This is the main question of the wizard that will open all the wizard page and
    ''' get the information from the form when it clicks back for example.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddWhileView_Click(sender As Object, e As EventArgs) Handles btnQuestionInformationAddWhileViewing.Click, btnAddWhileView.Click

        Dim clickedButton As TTUI.TTButton = CType(sender, TTUI.TTButton)
        ' The branch is chosen by the button's Name, so renaming either button in the designer
        ' silently skips its branch.
        If (clickedButton.Name = "btnAddWhileView") Then
            pnlSelectQuestionList.Visible = False
            ' The grid is reloaded, so the header check box starts unchecked again.
            ckBox.Checked = False
            getValuesToDataTable(False)

            ' start filling up the filter combobox
            RemoveHandler cmbAddViewFilter.SelectedIndexChanged, AddressOf cmbAddViewFilter_SelectedIndexChanged
            cmbAddViewFilter.Items.Clear()
            cmbAddViewFilter.Items.Add(My.Resources.Localization.AllQuestions)

            For Each questionList As TTSession In _questionListToCount 'step 1 we go through the whole series of qlist
                For Each question As TTQuestion In questionList.Questions 'step 2 we go through all the questions
                    ' Message questions are never offered as a filter. Types are compared by their
                    ' translated name, so each one appears once.
                    If Not cmbAddViewFilter.Items.Contains(knowYourQuestionTypeTranslate(question)) And question.TPQuestionType <> TTQuestionType.Message Then 'step 3 if message, we don't care..
                        'Need to translate question type as we add to the comboBox
                        cmbAddViewFilter.Items.Add(knowYourQuestionTypeTranslate(question))
                    End If
                Next
            Next
            ' Index 0 is always the all-questions entry.
            cmbAddViewFilter.SelectedIndex = 0

            AddHandler cmbAddViewFilter.SelectedIndexChanged, AddressOf cmbAddViewFilter_SelectedIndexChanged

        ElseIf (clickedButton.Name = "btnQuestionInformationAddWhileViewing") Then
            Dim unstrandardizedQuestionType As String = CStr(cmbQuestionInformationQuestionType.SelectedItem)
            Dim isShortAnswer As Boolean = False
            Dim selectedQuestionType As Object = knowYourQuestionType(unstrandardizedQuestionType, isShortAnswer)
            ckBox.Checked = False
            getQuestionsByStandard(selectedQuestionType, isShortAnswer)

            ' start filling up the filter combobox
            RemoveHandler cmbAddViewFilter.SelectedIndexChanged, AddressOf cmbAddViewFilter_SelectedIndexChanged
            cmbAddViewFilter.Items.Clear()
            cmbAddViewFilter.Items.Add(My.Resources.Localization.AllQuestions)
            ' With no specific type chosen, every type found in the selected lists is offered.
            ' Otherwise the only entries are all questions and the chosen type, and index 1
            ' preselects the chosen type.
            If (selectedQuestionType Is Nothing) Then
                For Each questionList As TTSession In _questionListToCount 'step 1 we go through the whole series of qlist
                    For Each question As TTQuestion In questionList.Questions 'step 2 we go through all the questions
                        If Not cmbAddViewFilter.Items.Contains(knowYourQuestionTypeTranslate(question)) And question.TPQuestionType <> TTQuestionType.Message Then 'step 3 if message, we don't care..
                            'Need to translate question type as we add to the comboBox
                            cmbAddViewFilter.Items.Add(knowYourQuestionTypeTranslate(question))
                        End If
                    Next
                Next
                cmbAddViewFilter.SelectedIndex = 0
            Else
                cmbAddViewFilter.Items.Add(unstrandardizedQuestionType)
                cmbAddViewFilter.SelectedIndex = 1

            End If
            AddHandler cmbAddViewFilter.SelectedIndexChanged, AddressOf cmbAddViewFilter_SelectedIndexChanged

            pnlAddQuestionInformation.Visible = False
            ' The totals are recalculated because the grid now holds only the questions matching
            ' the chosen type.
            calculateTotalQuestionsCheckedAndUnchecked()
        End If

        pnlAddWhileView.Visible = True


    End Sub

#End Region

End Class
End Namespace
