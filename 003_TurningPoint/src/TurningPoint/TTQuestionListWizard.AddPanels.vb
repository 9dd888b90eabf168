' Runs the wizard's add-question panels: going back from the while-viewing, random and
' question-information panels, ticking questions in a grid, and picking random questions per
' question type before the list is built. Picked questions go into _questionNumberFromCheck as
' GUID strings and into _questionsFromFiles as objects, and CreateQuestionList(True) then uses
' them. The comeFromStandards flag is set when the question-information panel opens. It decides
' whether random picks come from every session in _questionListToCount or from _questionFiltered,
' and which panel Back returns to. CellValueChanged on the random grid is detached during bulk
' writes so those writes skip the per-cell clamp and total update.
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Turning.TTSelfPaced
Imports Turning.TTSessionLibrary
Imports Turning.TTSessionLibrary.Utils

Namespace TurningPoint
Friend Partial Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

    ''' <summary>
    ''' Cleared along with the other question-information lists when leaving that panel; Clear is
    ''' called on it unconditionally, so it must already hold a list by then.
    ''' </summary>
    Private _questionListToCountStandardsAndType As List(Of TTQuestion)

#End Region

#Region "Controls"

    Friend WithEvents pnlSelectQuestionList As System.Windows.Forms.Panel
    ''' <summary>
    ''' Handled by btnAddRandom_Click together with the question-information random button; the
    ''' clicked button's Name picks the data source.
    ''' </summary>
    Friend WithEvents btnAddRandom As TTUI.TTButton
#End Region

#Region "*** Main Events ***"


    ''' <summary>
    ''' Shared Back handler for three buttons, told apart by control Name. It clears the state of
    ''' the panel being left, always drops the current picks, and then chooses the panel to show.
    ''' </summary>
    Private Sub btnAddWhileViewBack_Click(sender As System.Object, e As System.EventArgs) Handles btnAddWhileViewBack.Click, btnAddRandomBack.Click, btnQuestionInformationBack.Click
        Dim myBtn As TTUI.TTButton
        myBtn = sender

        If myBtn.Name = "btnQuestionInformationBack" Then
            cmbQuestionInformationQuestionType.Items.Clear()
            ' Reset before the visibility check below, so Back from question information always
            ' lands on the select-question-list panel, while Back from the other two panels
            ' returns to question information if the user came through it.
            comeFromStandards = False
            ' Only direct children of the panel are walked, so text boxes inside nested containers
            ' keep their text.
            For Each ctl In Me.pnlAddQuestionInformation.Controls
                If TypeOf ctl Is TextBox Then
                    ctl.Text = ""
                End If
            Next
            clearAllVarsFromQuestionInformation()

        ElseIf myBtn.Name = "btnAddWhileViewBack" Then
            cmbAddViewFilter.Items.Clear()
        End If

        ' Picks are discarded on every Back so a later save cannot include questions chosen on a
        ' panel the user left.
        _questionsFromFiles.Clear()
        _questionNumberFromCheck.Clear()

        If comeFromStandards Then
            pnlAddQuestionInformation.Visible = True
            pnlAddWhileView.Visible = False
            pnlAddRandom.Visible = False
        Else
            pnlAddQuestionInformation.Visible = False
            pnlAddWhileView.Visible = False
            pnlAddRandom.Visible = False
            pnlSelectQuestionList.Visible = True
            ' The running total is reset only when returning to the first panel; the
            ' question-information route keeps it.
            totalQuestions = 0
        End If
    End Sub

    Private Sub clearAllVarsFromQuestionInformation()
        listOfStandars.Clear()
        listOfStandarsToFilter.Clear()
        _questionListToCountStandardsAndType.Clear()
        _questionFiltered.Clear()
    End Sub

    Private Sub btnAddWhileViewSave_Click(sender As System.Object, e As System.EventArgs) Handles btnAddWhileViewSave.Click
        ' Saving needs at least one ticked row; otherwise a message is shown and nothing is built.
        If _questionNumberFromCheck.Count = 0 Then
            MessageBox.Show(My.Resources.Localization.NoQuestion, My.Resources.Localization.MsgBoxWizard)
            Return
        Else
            CreateQuestionList(True)
        End If
    End Sub

    ''' <summary>
    ''' Column 0 is the tick column, and header clicks arrive with RowIndex -1. The tick is flipped
    ''' by hand and _questionNumberFromCheck is kept in step using the row's dtgVGUID value, so the
    ''' list mirrors the ticked rows.
    ''' </summary>
    Private Sub dgvAddWhileView_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAddWhileView.CellContentClick
        Dim iRow As Integer = e.RowIndex
        Dim iCol As Integer = e.ColumnIndex

        If (iRow <> -1) And iCol = 0 Then
            Dim dgvc As DataGridViewCell = dgvAddWhileView.Rows(iRow).Cells(iCol)
            If CBool(dgvc.Value) Then
                dgvc.Value = False
                _questionNumberFromCheck.Remove(CStr(dgvAddWhileView.Rows(iRow).Cells("dtgVGUID").Value))
            Else
                dgvc.Value = True
                _questionNumberFromCheck.Add(CStr(dgvAddWhileView.Rows(iRow).Cells("dtgVGUID").Value))
            End If
            dgvc = Nothing
        End If

        ' Runs on every content click, including clicks outside the tick column.
        calculateTotalQuestionsCheckedAndUnchecked()

    End Sub

    Private Sub cmbAddViewFilter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAddViewFilter.SelectedIndexChanged
        ' On the standards route the grid keeps its filtered contents, and filter changes do not
        ' reload it.
        If Not comeFromStandards Then
            getValuesToDataTable(True)
        End If
    End Sub

    Private Sub btnAddRandom_Click(sender As System.Object, e As System.EventArgs) Handles btnQuestionInformationAddRandom.Click, btnAddRandom.Click
        ' Detached while the grid is filled, so loading rows does not run the clamp and total
        ' logic; it is reattached at the end.
        RemoveHandler dgvAddRandom.CellValueChanged, AddressOf dgvAddRandom_CellValueChanged
        createDirectoriesToQuestionList(CStr(_workingQuestionListPathTempToImages))

        If CType(sender, TTUI.TTButton).Name.ToString = "btnAddRandom" Then
            pnlAddRandom.Visible = True
            pnlSelectQuestionList.Visible = False
            getValuesToDataTableRandom()
        ElseIf CType(sender, TTUI.TTButton).Name.ToString = "btnQuestionInformationAddRandom" Then
            pnlAddRandom.Visible = True
            pnlAddQuestionInformation.Visible = False
            ' The selected question-type index from the information panel limits the rows offered
            ' for random picking.
            getValuesToDataTableRandomFiltered(cmbQuestionInformationQuestionType.SelectedIndex)
        End If
        AddHandler dgvAddRandom.CellValueChanged, AddressOf dgvAddRandom_CellValueChanged
    End Sub

    ''' <summary>
    ''' Attached by hand rather than with Handles so bulk updates can detach it. It runs only for
    ''' data rows, not the header.
    ''' </summary>
    Private Sub dgvAddRandom_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex <> -1 Then
            Dim i As Integer = 0
            Dim strProgresso As String
            Dim myRow As DataGridViewRow = dgvAddRandom.Rows(e.RowIndex)
            Dim dtgValue As Integer
            ' Empty or non-numeric input, including a null cell that CStr turns into an empty
            ' string, is reset to 0 before clamping.
            If Not (Integer.TryParse(CStr(myRow.Cells("AddedRandom").Value), dtgValue)) Then
                myRow.Cells("AddedRandom").Value = "0"
            End If
            ' Caps the entry at the row's available count, so typing 12 in a row with 8 available
            ' leaves 8.
            myRow.Cells("AddedRandom").Value = IIf(myRow.Cells("AddedRandom").Value > myRow.Cells("AvaliableRandom").Value, myRow.Cells("AvaliableRandom").Value, myRow.Cells("AddedRandom").Value)
            myRow = Nothing
            For Each Row As DataGridViewRow In dgvAddRandom.Rows
                i += Row.Cells("AddedRandom").Value
            Next

            ' Sums every row's AddedRandom, so rows holding 3 and 5 with totalQuestions 20 show
            ' 8/20.
            strProgresso = String.Format("{0}/{1}", i, totalQuestions)
            lblAddRandomTotalQuestionNumber.Text = Common.DisplayString(My.Resources.Localization.TotalQuestionsX, strProgresso)
        End If
    End Sub

    Private Sub dgvAddRandom_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgvAddRandom.KeyDown
        ' Tab and Shift+Tab are redirected to SelectNextEditableCell; other keys keep the grid's
        ' default handling.
        If e.Shift AndAlso e.KeyCode = Keys.Tab Then
            SelectNextEditableCell(CType(sender, DataGridView), True)
            Return
        ElseIf e.KeyCode = Keys.Tab Then
            SelectNextEditableCell(CType(sender, DataGridView), False)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Forward movement lands on column 1 of the current row, and from column 2 it first moves to
    ''' the next row, wrapping with Mod. With 4 rows, column 2 of row 3 gives (3+1) Mod 4 = 0, so
    ''' the cell becomes row 0, column 1. Backward movement lands on column 0, and from column 2 on
    ''' row 0 the index becomes 1.
    ''' </summary>
    Private Sub SelectNextEditableCell(ByVal dtg As DataGridView, ByVal up As Boolean)
        Dim current As DataGridViewCell = dtg.CurrentCell
        If current IsNot Nothing Then
            With dtg
                Dim rowIndex As Integer = current.RowIndex
                If Not up Then
                    If rowIndex = .RowCount Then rowIndex = 0
                    If .CurrentCell.ColumnIndex = 2 Then
                        rowIndex = (rowIndex + 1) Mod .RowCount
                    End If
                    .CurrentCell = .Rows(rowIndex).Cells(1)
                Else
                    If rowIndex = .RowCount Then rowIndex = .RowCount - 1
                    If .CurrentCell.ColumnIndex = 2 Then
                        rowIndex = IIf(rowIndex <= 0, rowIndex + 1, rowIndex)
                    End If
                    .CurrentCell = .Rows(rowIndex).Cells(0)
                End If

            End With
        End If
    End Sub

    ''' <summary>
    ''' Wired to MouseClick. A left click on a cell starts editing at once with the text selected; a
    ''' left click anywhere else commits the pending edit.
    ''' </summary>
    Private Sub dgvAddRandom_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvAddRandom.MouseClick
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.Button = MouseButtons.Left Then
            If dgv.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.Cell Then
                dgv.BeginEdit(True)
            Else
                dgv.EndEdit()
            End If
        End If
    End Sub

    Private Sub btnAddRandomSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles btnAddRandomSelectAll.Click
        ' With the handler detached, each row's pick count is set straight to its available count.
        RemoveHandler dgvAddRandom.CellValueChanged, AddressOf dgvAddRandom_CellValueChanged
        For Each Row As DataGridViewRow In dgvAddRandom.Rows
            Row.Cells("AddedRandom").Value = Row.Cells("AvaliableRandom").Value
        Next
        AddHandler dgvAddRandom.CellValueChanged, AddressOf dgvAddRandom_CellValueChanged

        Dim strProgresso As String
        ' The label is written as totalQuestions/totalQuestions instead of summing the rows as the
        ' cell handler does.
        strProgresso = String.Format("{0}/{1}", totalQuestions, totalQuestions)
        lblAddRandomTotalQuestionNumber.Text = Common.DisplayString(My.Resources.Localization.TotalQuestionsX, strProgresso)
    End Sub

    Private Sub btnAddRandomUnselectAll_Click(sender As System.Object, e As System.EventArgs) Handles btnAddRandomUnselectAll.Click
        RemoveHandler dgvAddRandom.CellValueChanged, AddressOf dgvAddRandom_CellValueChanged
        For Each Row As DataGridViewRow In dgvAddRandom.Rows
            Row.Cells("AddedRandom").Value = 0
        Next
        AddHandler dgvAddRandom.CellValueChanged, AddressOf dgvAddRandom_CellValueChanged

        Dim strProgresso As String
        ' After zeroing every row the label reads 0/total, for example 0/20.
        strProgresso = String.Format("0/{0}", totalQuestions)
        lblAddRandomTotalQuestionNumber.Text = Common.DisplayString(My.Resources.Localization.TotalQuestionsX, strProgresso)
    End Sub

    ''' <summary>
    ''' Rebuilds the picked GUIDs from scratch. For each row with a nonzero count,
    ''' knowYourQuestionType returns a sample object and may set isTrueFalse. Candidates are
    ''' questions whose runtime type equals the sample's exactly, narrowed by the row's localized
    ''' type label, shuffled, and cut to the count. If the count exceeds the candidates, Take
    ''' returns them all, so asking for 5 with 3 candidates adds 3.
    ''' </summary>
    Private Sub btnAddRandomSave_Click(sender As System.Object, e As System.EventArgs) Handles btnAddRandomSave.Click
        _questionNumberFromCheck.Clear()
        If Not comeFromStandards Then
            For Each row As DataGridViewRow In dgvAddRandom.Rows
                Dim num As Integer = CInt(row.Cells("AddedRandom").Value)
                If Not num = 0 Then
                    Dim isTrueFalse As Boolean = False
                    Dim sampleQuestion As Object = knowYourQuestionType(CStr(row.Cells("QuestionTypeRandom").Value), isTrueFalse)
                    ' A fresh Random per row; its values serve only as sort keys for shuffling.
                    Dim rand As New Random()
                    Dim listQuestFinded As New List(Of TTQuestion)

                    ' The non-standards route draws from every question of every session in
                    ' _questionListToCount.
                    For Each session As TTSession In _questionListToCount
                        For Each quest As TTQuestion In session.Questions
                            If quest.GetType() Is sampleQuestion.GetType() Then
                                ' When the helper flags true/false, only MultiChoiceQuestion
                                ' items with TrueFalse set are kept.
                                If isTrueFalse Then
                                    Dim qSC = TryCast(quest, MultiChoiceQuestion)
                                    If qSC Is Nothing OrElse Not qSC.TrueFalse Then Continue For
                                End If
                                listQuestFinded.Add(quest)
                            End If
                        Next
                    Next

                    'A special condition for check if have multiple answers in questions.
                    If Not listQuestFinded.Count = 0 Then
                        Dim listMCSC As List(Of TTQuestion)
                        If row.Cells("QuestionTypeRandom").Value = My.Resources.Localization.QT_MultiChoice Then
                            ' The multi-choice label keeps multiple- and single-choice questions
                            ' that are not true/false, so true/false items are offered only under
                            ' their own label.
                            listMCSC = listQuestFinded.Where(Function(quest) ((quest.TPQuestionType = TTQuestionType.MultipleChoice) Or (quest.TPQuestionType = TTQuestionType.SingleChoice)) AndAlso TryCast(quest, MultiChoiceQuestion).TrueFalse = False).ToList()
                        ElseIf row.Cells("QuestionTypeRandom").Value = My.Resources.Localization.QT_Matching Then
                            listMCSC = listQuestFinded.Where(Function(quest) (quest.TPQuestionType = TTQuestionType.Matching)).ToList()
                        ElseIf row.Cells("QuestionTypeRandom").Value = My.Resources.Localization.QT_TrueFalse Then
                            listMCSC = listQuestFinded.Where(Function(quest) (TypeOf quest Is MultiChoiceQuestion AndAlso TryCast(quest, MultiChoiceQuestion).TrueFalse)).ToList()
                        Else
                            listMCSC = listQuestFinded.OrderBy(Function(x) rand.Next()).ToList()
                        End If

                        ' Ordering by random keys shuffles the candidates, and the first num of
                        ' them become the picks.
                        For Each questiontoAdd As TTQuestion In listMCSC.OrderBy(Function(x) rand.Next()).Take(num).ToList()
                            _questionNumberFromCheck.Add(questiontoAdd.GUID.ToString())
                            _questionsFromFiles.Add(questiontoAdd)
                        Next
                    End If
                End If
            Next
            ' When no row produced any question, a message is shown and the list is not built.
            If _questionsFromFiles.Count = 0 Then
                MessageBox.Show(My.Resources.Localization.NoQuestion, My.Resources.Localization.MsgBoxWizard)
                Exit Sub
            End If
        Else
            ' The standards route draws only from _questionFiltered and uses the same matching,
            ' narrowing and shuffling as above.
            For Each row As DataGridViewRow In dgvAddRandom.Rows
                Dim num As Integer = CInt(row.Cells("AddedRandom").Value)
                If Not num = 0 Then
                    Dim isTrueFalse As Boolean = False
                    Dim sampleQuestion As Object = knowYourQuestionType(CStr(row.Cells("QuestionTypeRandom").Value), isTrueFalse)
                    Dim rand As New Random()
                    Dim listQuestFinded As New List(Of TTQuestion)

                    For Each quest As TTQuestion In _questionFiltered
                        If quest.GetType() Is sampleQuestion.GetType() Then
                            If isTrueFalse Then
                                Dim qSC = TryCast(quest, MultiChoiceQuestion)
                                If qSC Is Nothing OrElse Not qSC.TrueFalse Then Continue For
                            End If
                            listQuestFinded.Add(quest)
                        End If
                    Next

                    'A special condition for check if have multiple answers in questions.
                    If Not listQuestFinded.Count = 0 Then
                        Dim listMCSC As List(Of TTQuestion)
                        If row.Cells("QuestionTypeRandom").Value = My.Resources.Localization.QT_MultiChoice Then
                            listMCSC = listQuestFinded.Where(Function(quest) ((quest.TPQuestionType = TTQuestionType.MultipleChoice) Or (quest.TPQuestionType = TTQuestionType.SingleChoice)) AndAlso TryCast(quest, MultiChoiceQuestion).TrueFalse = False).ToList()
                        ElseIf row.Cells("QuestionTypeRandom").Value = My.Resources.Localization.QT_Matching Then
                            listMCSC = listQuestFinded.Where(Function(quest) (quest.TPQuestionType = TTQuestionType.Matching)).ToList()
                        ElseIf row.Cells("QuestionTypeRandom").Value = My.Resources.Localization.QT_TrueFalse Then
                            listMCSC = listQuestFinded.Where(Function(quest) (TypeOf quest Is MultiChoiceQuestion AndAlso TryCast(quest, MultiChoiceQuestion).TrueFalse)).ToList()
                        Else
                            listMCSC = listQuestFinded.OrderBy(Function(x) rand.Next()).ToList()
                        End If

                        For Each questiontoAdd As TTQuestion In listMCSC.OrderBy(Function(x) rand.Next()).Take(num).ToList()
                            _questionNumberFromCheck.Add(questiontoAdd.GUID.ToString())
                            _questionsFromFiles.Add(questiontoAdd)
                        Next
                    End If
                End If
            Next
            If _questionsFromFiles.Count = 0 Then
                MessageBox.Show(My.Resources.Localization.NoQuestion, My.Resources.Localization.MsgBoxWizard)
                Exit Sub
            End If
        End If
        ' Both routes end in the same builder call as the while-viewing save, with the picks
        ' gathered above.
        CreateQuestionList(True)

    End Sub

    ''' <summary>
    ''' Shows question information and loads its metadata and types first. The flag is set
    ''' afterwards, so Back and later saves follow the standards route.
    ''' </summary>
    Private Sub btnAddQuestionInformation_Click(sender As System.Object, e As System.EventArgs) Handles btnAddQuestionInformation.Click
        pnlAddQuestionInformation.Visible = True
        pnlSelectQuestionList.Visible = False
        getMedatadaAndTypesToQuestionInformation()
        comeFromStandards = True
    End Sub

#End Region

End Class
End Namespace
