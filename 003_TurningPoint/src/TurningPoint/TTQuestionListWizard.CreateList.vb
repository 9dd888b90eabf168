' This code runs the steps of the question-list wizard. It checks the typed list name and switches
' between the step-one, new-list and select-existing panels. It also shows a modal checklist of
' standards for a chosen category. Finally it builds the TTSession question list, either from the
' template settings on the form or from the questions checked on the Content Library page. That
' last path copies each question's image files and the passages folder into the list's working
' directory, saves and reloads a new list, opens it in the editor and closes the wizard. These
' methods share state in _questionList, _questionListActive, _questionListToCount and
' _questionCount, and CreateQuestionList must assign _questionList before either add routine runs.
Imports System.IO
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary


Namespace TurningPoint
    Partial Friend Class TTQuestionListWizard
        Inherits UserControl

        ''' <summary>
        ''' Ten buttons share this handler. The clicked button's Tag picks the category, which fills
        ''' the grid and titles the popup. The popup is then shown modally, so the click does not
        ''' return until the user presses Save or Cancel.
        ''' </summary>
        Private Sub btnQuestionInformationDifficulty_Click(sender As Object, e As EventArgs) Handles _
        btnQuestionInformationDifficulty.Click, btnQuestionInformationReference.Click, btnQuestionInformationLearningObjetive.Click, btnQuestionInformationNationalStandard.Click, _
        btnQuestionInformationStateStandard.Click, btnQuestionInformationLocationStandard.Click, btnQuestionInformationTopic.Click, btnQuestionInformationKeywords.Click, btnlQuestionInformationMiscellaneous.Click, _
        btnQuestionInformationOtherStandards.Click

            ' standardsPopup is replaced by a new form on every click; the previous one is disposed first.
            If standardsPopup IsNot Nothing Then
                standardsPopup.Dispose()
            End If
            standardsPopup = New Form
            Dim standardsGrid As New DataGridView
            Dim checkboxcolumn As New DataGridViewCheckBoxColumn
            Dim textcolumn As New DataGridViewTextBoxColumn
            Dim categoryNameColumn As New DataGridViewTextBoxColumn
            Dim save As New TTUI.TTButton
            Dim cancel As New TTUI.TTButton

            checkboxcolumn.Name = "dtgVCheckBox"
            checkboxcolumn.ReadOnly = False
            ' The division yields a Double that is converted back to the integer Width, halving
            ' the default column width (for example 100 becomes 50).
            checkboxcolumn.Width = checkboxcolumn.Width / 2.0

            textcolumn.Name = "standardName"
            textcolumn.ReadOnly = True
            textcolumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            categoryNameColumn.Name = "categoryName"
            categoryNameColumn.ReadOnly = True
            ' This third column is kept in the grid's column set but never displayed.
            categoryNameColumn.Visible = False

            standardsPopup.Controls.Add(standardsGrid)
            standardsPopup.Controls.Add(save)
            standardsPopup.Controls.Add(cancel)

            standardsPopup.AutoSize = False

            'Configure Primary forms
            standardsPopup.AcceptButton = save
            standardsPopup.CancelButton = cancel
            ' The popup is sized from this control: 90% of its width and four fifths of its
            ' height, so a 1000 x 600 control gives a 900 x 480 popup.
            standardsPopup.Size = New Size(CInt(Me.Width * 0.90), CInt(Me.Height - (Me.Height / 5)))
            standardsPopup.StartPosition = FormStartPosition.CenterParent
            standardsPopup.ControlBox = False
            standardsPopup.FormBorderStyle = FormBorderStyle.FixedDialog


            'Configure DataGridView
            standardsGrid.Name = "dtgrdView"
            standardsGrid.ColumnHeadersVisible = False
            standardsGrid.RowHeadersVisible = False
            standardsGrid.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
            standardsGrid.AutoSize = False
            standardsGrid.AllowUserToResizeRows = False
            standardsGrid.AllowUserToResizeColumns = False

            With standardsGrid
                .BringToFront()
                .BackgroundColor = Color.White
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .Columns.AddRange(checkboxcolumn, textcolumn, categoryNameColumn)
            End With


            ' The sender must be a TTButton with a non-null Tag, or this line throws. The Tag is
            ' lowercased, so the keys used by addStandardFromCateoryButton and categorydDictionary
            ' must be lowercase to match.
            Dim categoryName As String = DirectCast(sender, TTUI.TTButton).Tag.ToString().ToLower()
            addStandardFromCateoryButton(standardsGrid, categoryName)

            ' With DataGridViewElementStates.None every row qualifies, so this is the total height
            ' of all rows just added.
            Dim rowsHeight As Integer = standardsGrid.Rows.GetRowsHeight(DataGridViewElementStates.None)
            ' The grid height is capped once the rows take more than 70% of the popup. For a
            ' 480-pixel popup the threshold is 336, so 400 pixels of rows give a grid of
            ' CInt(316.8) = 317 and the grid scrolls; 200 pixels of rows keep their natural
            ' height.
            Dim m As Integer = CInt(IIf(rowsHeight > standardsPopup.Height * 0.7, standardsPopup.Height * 0.66, rowsHeight))

            standardsGrid.Size = New Size(CInt(standardsPopup.Width * 0.97), m)

            'Configure Buttons
            save.Text = My.Resources.Localization.Save
            save.DialogResult = DialogResult.OK
            ' The buttons are placed from the popup's bottom-right corner using multiples of their
            ' own size, so Cancel (1.5 widths from the edge) sits to the right of Save (3 widths).
            save.Location = New Point(standardsPopup.Width - (save.Width * 3), standardsPopup.Height - (save.Height * 4))
            save.Size = New Size(90, 22)
            save.Tag = "save"

            cancel.Text = My.Resources.Localization.Cancel
            cancel.DialogResult = DialogResult.Cancel
            cancel.Location = New Point(standardsPopup.Width - (cancel.Width * 1.5), standardsPopup.Height - (cancel.Height * 4))
            cancel.Size = New Size(90, 22)
            cancel.Tag = "cancel"

            ' Both buttons run the same handler, and the "save" and "cancel" Tag values give it a
            ' way to tell them apart. Their DialogResult values also close the modal popup after
            ' the click.
            AddHandler cancel.Click, AddressOf addOrRemoveStandardsToFilter
            AddHandler save.Click, AddressOf addOrRemoveStandardsToFilter


            ' categorydDictionary is indexed with the lowercased Tag, so a Tag with no matching
            ' key throws here, after the grid has already been filled.
            standardsPopup.Text = categorydDictionary(categoryName)

            ' Because the control box is hidden, the popup has no title-bar close button. Save,
            ' Cancel, Enter (AcceptButton) and Esc (CancelButton) are the ways to dismiss it.
            standardsPopup.ShowDialog()

        End Sub

        Private Sub cmbQuestionInformationQuestionType_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cmbQuestionInformationQuestionType.SelectedIndexChanged

            ' Any change of the selected question type recalculates the question-information
            ' number.
            recalculateQuestionInformationNumber()

        End Sub

        ''' <summary>
        ''' The name is checked in order: empty after trimming, then invalid file-name characters,
        ''' then an existing list file. The first failure shows its message and leaves the wizard on
        ''' step one; only a name that passes all three reveals the new-list panel.
        ''' </summary>
        Private Sub btnNewList_Click(sender As Object, e As EventArgs) Handles btnNewList.Click

            Dim listName As String
            listName = Trim(tbName.Text)

            If String.IsNullOrEmpty(listName) Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_NameRequired, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Exit Sub
            End If

            If Repository.FilenameHasInvalidChars(listName) Then
                ' The message names the offending characters, taken by testing the name against
                ' Path.GetInvalidFileNameChars.
                TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.QuestionListName_CharactersNotPermitted, Common.GetInvalidCharacters(listName, Path.GetInvalidFileNameChars())), MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Exit Sub
            End If

            If Not IsQuestionListNameUnique() Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_NameExists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Exit Sub
            End If

            pnlStepOne.Visible = False
            pnlNewList.Visible = True

        End Sub

        ''' <summary>
        ''' Both back buttons hide whichever second-step panel is showing. They also reset the
        ''' selection collection and question count, so the buttons that depend on them start
        ''' disabled-worthy again when the user returns.
        ''' </summary>
        Private Sub btnBackNewList_Click(sender As Object, e As EventArgs) Handles btnBackNewList.Click, btnBackSelectQuestionList.Click

            If pnlNewList.Visible Then
                pnlNewList.Visible = False
            End If

            If pnlSelectQuestionList.Visible Then
                pnlSelectQuestionList.Visible = False
            End If

            _questionListToCount.Clear()
            _questionCount = 0
            pnlStepOne.Visible = True

        End Sub

        ''' <summary>
        ''' This repeats the three name checks as one ElseIf chain. Only a valid, unused name opens
        ''' the select-existing panel and rebuilds the tree of existing lists.
        ''' </summary>
        Private Sub btnCreateListFromExisting_Click(sender As Object, e As EventArgs) Handles btnCreateListFromExisting.Click

            Dim listName As String
            listName = Trim(tbName.Text)

            If String.IsNullOrEmpty(listName) Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_NameRequired, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            ElseIf Repository.FilenameHasInvalidChars(listName) Then
                TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.QuestionListName_CharactersNotPermitted, Common.GetInvalidCharacters(listName, Path.GetInvalidFileNameChars())), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            ElseIf Not IsQuestionListNameUnique() Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_NameExists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Else
                pnlStepOne.Visible = False
                pnlSelectQuestionList.Visible = True

                Dim listDirectory = Repository.QuestionListDirectory

                ' With no list directory the method leaves early, so the panel is shown with
                ' whatever the tree held before and the total label is not reset.
                If listDirectory Is Nothing Then
                    Exit Sub
                End If

                With tvTestList
                    ' Image 0 is the document icon and image 1 the folder icon, in the order they
                    ' are added.
                    Dim treeImages As New ImageList
                    treeImages.Images.Add(My.Resources.Resources.new_document16)
                    treeImages.Images.Add(My.Resources.Resources.folder_closed16)
                    ' The new ImageList is attached before the old one is disposed, so the tree
                    ' never holds a disposed image list.
                    Dim oldTreeImages As ImageList = .ImageList
                    .ImageList = treeImages
                    If oldTreeImages IsNot Nothing Then
                        oldTreeImages.Dispose()
                    End If
                    ' BeginUpdate and EndUpdate suppress redrawing while the tree is cleared and
                    ' refilled.
                    .BeginUpdate()
                    .Nodes.Clear()
                    .CheckBoxes = True
                    PopulateTreeView(listDirectory, Nothing)
                    .EndUpdate()
                End With
            End If

            ' This reset runs on every path except the early exit, including when a name check
            ' fails.
            lblTotalQuestions.Text = Common.DisplayString(My.Resources.Localization.TotalQuestionsX, "0")

        End Sub

        ''' <summary>
        ''' The existence test joins the directory, the trimmed name and QUESTION_LIST_EXTENSION
        ''' with no separator, so _questionListDirectory must end with one. For example "C:\Lists\"
        ''' + "Quiz" + extension. Any exception counts as "not unique", which blocks the wizard
        ''' rather than letting it continue.
        ''' </summary>
        Private Function IsQuestionListNameUnique() As Boolean

            Dim check As Boolean

            Try
                check = Not File.Exists(_questionListDirectory & Trim(tbName.Text) & QUESTION_LIST_EXTENSION)
            Catch ex As Exception
                check = False
            End Try

            Return check

        End Function

        ''' <summary>
        ''' The three add buttons are enabled only while at least one item is selected in
        ''' _questionListToCount.
        ''' </summary>
        Private Sub controlSelectedElement()

            If _questionListToCount.Count = 0 Then
                btnAddQuestionInformation.Enabled = False
                btnAddRandom.Enabled = False
                btnAddWhileView.Enabled = False
            Else
                btnAddQuestionInformation.Enabled = True
                btnAddRandom.Enabled = True
                btnAddWhileView.Enabled = True
            End If

        End Sub

        ''' <summary>
        ''' This maps a question object to its localized type label. The TypeOf tests run top to
        ''' bottom and the first match wins. A MultiChoiceQuestion with TrueFalse set is reported as
        ''' True/False rather than Multiple Choice.
        ''' </summary>
        Private Function knowYourQuestionTypeTranslate(question As TTQuestion) As String

            Dim result As String

            If TypeOf question Is UnknownQuestion Then
                result = My.Resources.Localization.Unknown
            ElseIf TypeOf question Is M2MQuestion Then
                result = My.Resources.Localization.QT_M2M
            ElseIf TypeOf question Is MatchingQuestion Then
                result = My.Resources.Localization.QT_Matching
            ElseIf TypeOf question Is PriorityRankingQuestion Then
                result = My.Resources.Localization.QT_Priority
            ElseIf TypeOf question Is MultiChoiceQuestion Then
                Dim multiChoice As MultiChoiceQuestion = TryCast(question, MultiChoiceQuestion)
                If multiChoice IsNot Nothing AndAlso multiChoice.TrueFalse Then
                    result = My.Resources.Localization.QT_TrueFalse
                Else
                    result = My.Resources.Localization.QT_MultiChoice
                End If
            ElseIf TypeOf question Is ShortAnswerQuestion Then
                result = My.Resources.Localization.QT_Short
            ElseIf TypeOf question Is EssayQuestion Then
                result = My.Resources.Localization.QT_Essay
            ElseIf TypeOf question Is MatchingQuestion Then
                result = My.Resources.Localization.QT_Matching
            ElseIf TypeOf question Is NumericResponseQuestion Then
                result = My.Resources.Localization.QT_Numeric
            ElseIf TypeOf question Is HotSpotQuestion Then
                result = My.Resources.Localization.QT_HotSpot
            Else
                result = My.Resources.Localization.Unknown
            End If

            Return result

        End Function

        ''' <summary>
        ''' This maps a localized label back to an empty question of that type, returned as Object.
        ''' Multiple Response and True/False both yield a MultiChoiceQuestion. isTrueFalse is only
        ''' ever set to True, never cleared, so the caller must pass it in as False. An unrecognised
        ''' label returns Nothing.
        ''' </summary>
        Private Function knowYourQuestionType(selected As String, ByRef isTrueFalse As Boolean)

            If selected = My.Resources.Localization.Unknown Then
                Return New UnknownQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_M2M Then
                Return New M2MQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_MultiChoice Then
                Return New MultiChoiceQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.MultiResponse Then
                Return New MultiChoiceQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_TrueFalse Then
                isTrueFalse = True
                Return New MultiChoiceQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_Short Then
                Return New ShortAnswerQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_Essay Then
                Return New EssayQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_Numeric Then
                Return New NumericResponseQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_Matching Then
                Return New MatchingQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_Priority Then
                Return New PriorityRankingQuestion(Nothing)
            ElseIf selected = My.Resources.Localization.QT_HotSpot Then
                Return New HotSpotQuestion(Nothing)
            Else
                Return Nothing
            End If

        End Function

        ''' <summary>
        ''' Each candidate name is always built from baseName, not from the previous candidate. If
        ''' "Quiz" exists the result is "Quiz (2)", and if that exists too, "Quiz (3)". The returned
        ''' name has no extension, and the directory must end with a separator.
        ''' </summary>
        Private Function HandleDuplicateNames(baseName As String, directory As String, extension As String) As String

            Dim newName As String
            newName = baseName

            Dim increment As Integer
            increment = 2

            While File.Exists(directory & newName & extension)
                newName = baseName & " (" & increment & ")"
                increment = increment + 1
            End While


            Return newName

        End Function


        ''' <summary>
        ''' "None" is added first, so each template's combo index is one more than its index in
        ''' QuestionListTemplates.
        ''' </summary>
        Private Sub PopulateFavoritesMenu()

            cboFavorites.Items.Clear()

            cboFavorites.Items.Add(My.Resources.Localization.None)
            cboFavorites.Items.AddRange(QuestionListTemplates.ToArray)

        End Sub

        ''' <summary>
        ''' By default this will create a question list from the form.
        ''' </summary>
        ''' <param name="fromCheckedQuestions">When true, a list is created from the checked questions on the Content Library page.</param>
        Private Sub CreateQuestionList(Optional ByVal fromCheckedQuestions As Boolean = False)

            ' There are three cases. If a list already exists, an internal error is logged but
            ' that list is still used for the adding below. If no list is active, a new session is
            ' built from the form. Otherwise the active list is reused.
            If _questionList IsNot Nothing Then
                TTLog.LogMessage(TTLog.LogEventType.internalError, "Question List already exists", Nothing)
            ElseIf _questionListActive Is Nothing Then
                _questionList = New TTSession(-1000)
                _questionList.WorkingDirectory = WorkingQuestionListPath
                _questionList.FileName = Trim(tbName.Text) & QUESTION_LIST_EXTENSION 'First, create the extension...
                _questionList.Path = _questionListDirectory
                ' FileName is set twice: first from the trimmed name plus extension, then replaced
                ' by FileIO.FreeFileName's result. Name is then taken from PlainFileName, so it
                ' follows the final file name.
                _questionList.FileName = FileIO.FreeFileName(_questionList.FileName)
                _questionList.Name = _questionList.PlainFileName
                _questionList.Description = tbDescription.Text
            Else
                _questionList = _questionListActive
            End If

            ' The form's template is applied only on the default path; the checked-questions path
            ' leaves the session's template untouched.
            If Not fromCheckedQuestions Then
                _questionList.Template = CreateTemplateFromForm()
                AddQuestions()
            Else
                AddQuestionsFromList()
            End If

        End Sub

        ''' <summary>
        ''' The steps run in this order: create the working folders, copy the checked questions,
        ''' copy their images and the passages folder, warn on size, save and reload a new list,
        ''' open the editor and close the wizard.
        ''' </summary>
        Private Sub AddQuestionsFromList()

            'Copy paths to question list
            createDirectoriesToQuestionList(_questionList.WorkingDirectory)
            ' Questions are copied in the order of the checked GUIDs, each found by a linear
            ' search of _questionsFromFiles. The inner loop exits after the first copy. When a
            ' matching question is already in the list, the search goes on to any later question
            ' with the same GUID.
            For Each questionGuid As String In _questionNumberFromCheck
                For Each question As TTQuestion In _questionsFromFiles
                    If question.GUID.ToString() = questionGuid Then
                        If Not _questionList.Questions.Contains(question) Then 'Prevent duplicates from being added.
                            _questionList.ExactCopyQuestion(question)
                            Exit For
                        End If
                    End If
                Next
            Next

            For Each q As TTQuestion In _questionList.Questions
                copyToFinalFolder(q, _questionList.WorkingDirectory)
            Next

            ' CopyDirectory overwrites existing files and throws if the temporary passages folder
            ' does not exist. The destination is built by plain concatenation, so WorkingDirectory
            ' must end with a separator.
            My.Computer.FileSystem.CopyDirectory(_workingQuestionListPathTempToImages & "\passages", _questionList.WorkingDirectory & "passages", True)


            ' Crossing 250 questions or 50 passage items only shows a message; the list is still
            ' created and opened.
            If _questionList.QuestionCount > 250 OrElse _questionList.QuestionCount(TTQuestionType.PassageItem) > 50 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionListSizeMessage, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            End If

            ' Only a newly created list is saved and reloaded from disk. A reused active list goes
            ' straight to the editor.
            If _questionListActive Is Nothing Then
                SaveQuestionListFile(_questionList, _questionList.FileName)
                LoadQuestionListFile(_questionList.FileName, _questionList.WorkingDirectory, True)
            End If

            g_frmMain.Refresh()
            g_frmMain.ShowQuestionListEditor(_questionList, True)
            g_NewQuestionList = _questionList
            ' The wizard's parent form is closed last, after the editor has the list and
            ' g_NewQuestionList is set.
            ParentForm.Close()

        End Sub

        ''' <summary>
        ''' For every path in question.Files and question.FilesRational, the "images/" prefix is
        ''' removed and the rest is used as a search pattern across all subfolders of the temporary
        ''' folder. Each match is copied flat into finalDir &amp; "images/", overwriting existing
        ''' files. For example "images/pic1.png" finds every pic1.png under the temp folder, and
        ''' each one lands as images/pic1.png, so same-named files from different subfolders
        ''' overwrite one another.
        ''' </summary>
        Private Sub copyToFinalFolder(question As TTQuestion, finalDir As String)

            For Each file As String In question.Files
                For Each modifiedFiles As String In My.Computer.FileSystem.GetFiles _
                    (_workingQuestionListPathTempToImages, _
                     Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, file.Replace("images/", ""))

                    My.Computer.FileSystem.CopyFile(modifiedFiles, finalDir & "images/" & My.Computer.FileSystem.GetName(modifiedFiles), True)
                Next
            Next

            For Each file As String In question.FilesRational
                For Each modifiedFiles As String In My.Computer.FileSystem.GetFiles _
                    (_workingQuestionListPathTempToImages, _
                     Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, file.Replace("images/", ""))

                    My.Computer.FileSystem.CopyFile(modifiedFiles, finalDir & "images/" & My.Computer.FileSystem.GetName(modifiedFiles), True)
                Next

            Next

        End Sub

        ''' <summary>
        ''' Builds a TTQuestionListTemplate from the form's controls and returns it as Object. The
        ''' Select Case blocks tie combo positions to enum values, so the combos' item order must
        ''' match these cases. An index with no case, such as -1 when nothing is selected, leaves
        ''' that property at the template's default.
        ''' </summary>
        Private Function CreateTemplateFromForm()

            Dim template As New TTQuestionListTemplate

            template.CorrectValue = tbCorrectPtVal.Value
            template.IncorrectValue = tbIncorrectPtVal.Value
            template.NumberOfQuestions = CInt(tbNumQuestions.Value)
            Select Case cboQuestionType.SelectedIndex
                Case 0
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.MultipleChoice
                Case 1
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.TrueFalse
                Case 2
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.ShortAnswer
                Case 3
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.Essay
                Case 4
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.Matching
                Case 5
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.Numeric
                Case 6
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.PriorityRanking
                Case 7
                    template.QuestionType = TTQuestionListTemplate.TTExternalQuestionType.HotSpot
            End Select
            ' CInt of a null SelectedItem gives 0, so an empty selection yields zero choices
            ' rather than an error.
            template.NumberOfChoices = CInt(cboNumAnswers.SelectedItem)
            Select Case cboBulletFormat.SelectedIndex
                Case 0
                    template.BulletStyle = TTBulletStyle.UpperAlpha
                Case 1
                    template.BulletStyle = TTBulletStyle.LowerAlpha
                Case 2
                    template.BulletStyle = TTBulletStyle.None
                Case 3
                    template.BulletStyle = TTBulletStyle.Numeric
            End Select
            template.QuestionFont = cboQuestionFont.SelectedItem
            template.QuestionFontSize = CInt(cboQuestionFontSize.SelectedItem)
            template.AnswerFont = cboAnswerFont.SelectedItem
            template.AnswerFontSize = CInt(cboAnswerFontSize.SelectedItem)
            template.ShowResults = chkShowResults.Checked
            template.CorrectAnswerIndicator = chkUseCorrectAnswerIndicators.Checked
            template.CountdownTimer = chkUseCountdownTimers.Checked
            template.CountdownTime = CInt(tbCountdownSeconds.Value)
            ' The response-grid shape is read only when the grid checkbox is ticked; otherwise the
            ' template gets noGrid whatever the combo shows.
            If chkShowResponseGrid.Checked = False Then
                template.ResponseGrid = TTQuestion.TTResponseGrid.noGrid
            Else
                Select Case cboResponseGrid.SelectedIndex
                    Case 0
                        template.ResponseGrid = TTQuestion.TTResponseGrid.square
                    Case 1
                        template.ResponseGrid = TTQuestion.TTResponseGrid.round
                    Case 2
                        template.ResponseGrid = TTQuestion.TTResponseGrid.triangle
                End Select
            End If

            Return template

        End Function

    End Class

End Namespace
