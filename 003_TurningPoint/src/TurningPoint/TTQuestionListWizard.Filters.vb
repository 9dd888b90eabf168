' Summarizes filtered questions by type for the random-add grid, keeps the per-type totals in
' quantities in step when a question list is checked or unchecked, and applies a standards popup's
' checked rows to the standards filter. getValuesToDataTableRandomFiltered reads _questionFiltered
' and writes dgvAddRandom, totalQuestions, partialQuestions and the count label.
' addOrRemoveQuestionType adjusts the shared quantities collection in place.
' addOrRemoveStandardsToFilter needs standardsPopup to be set before its buttons fire. On Save it
' updates listOfStandarsToFilter, rebuilds the information text boxes and then recalculates before
' disposing the popup.
Imports Turning.TTSessionLibrary
Imports TurningPoint
Imports System.Linq

Namespace TurningPoint
Partial Class TTQuestionListWizard
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Typed Object, so its Controls and Dispose calls are resolved late-bound at run time. Both
    ''' popup buttons dispose it, so it must hold a live popup each time the handler runs.
    ''' </summary>
    Private standardsPopup As Object

    Private Sub getValuesToDataTableRandomFiltered(Optional ByVal type As Integer = 0)
        ' Scratch session built only to hold copies of the filtered questions so they can be
        ' counted by type.
        Dim oSession As New TTSession(TTSessionType.None)

        ' With no filtered questions the grid rows and the counters are cleared and the label
        ' shows "0/0".
        If _questionFiltered.Count = 0 Then
            Me.dgvAddRandom.Rows.Clear()
            totalQuestions = 0
            partialQuestions = 0
            lblAddRandomTotalQuestionNumber.Text = DisplayString(My.Resources.Localization.TotalQuestionsX, "0/0")
            Exit Sub
        End If

        For Each question As TTQuestion In _questionFiltered
            oSession.CopyQuestion(question)
        Next
        ' TypeOf also matches subclasses, so a question whose class derives from one of these
        ' types is counted in that type's row as well.
        Dim tempUnknown As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is UnknownQuestion).Count
        Dim tempM2M As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is M2MQuestion).Count
        Dim tempShortAnswer As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is ShortAnswerQuestion).Count
        Dim tempEssay As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is EssayQuestion).Count
        Dim tempMatch As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is MatchingQuestion).Count
        Dim tempNumeric As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is NumericResponseQuestion).Count
        Dim tempPriority As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is PriorityRankingQuestion).Count
        Dim tempHotspot As Integer = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is HotSpotQuestion).Count

        Dim tempMultiChoice As Integer = 0
        Dim tempTrueFalse As Integer = 0

        ' Matching questions are left out here so they appear only in the matching row. The rest
        ' are split by their TrueFalse flag into the true/false and multiple-choice counts.
        Dim listOfMultiChoice As List(Of TTQuestion) = oSession.Questions.Where(Function(question As TTQuestion) TypeOf question Is MultiChoiceQuestion And Not TypeOf question Is MatchingQuestion).ToList

        For Each question In listOfMultiChoice
            If CType(question, MultiChoiceQuestion).TrueFalse = True Then
                tempTrueFalse += 1
            Else
                tempMultiChoice += 1
            End If
        Next

        ' Rows are added in a fixed order, and types with a zero count get no row. For example, 3
        ' true/false and 2 essay questions give two rows, ("True/False", 3, 3) followed by (essay
        ' name, 2, 2).
        With Me.dgvAddRandom
            .Rows.Clear()

            If tempUnknown > 0 Then
                ' The display name comes from knowYourQuestionTypeTranslate on a throwaway
                ' instance built with Nothing. True/false has no class of its own, so its row
                ' takes the resource string directly.
                .Rows.Add(knowYourQuestionTypeTranslate(New UnknownQuestion(Nothing)), tempUnknown, tempUnknown)
            End If
            If tempM2M > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New M2MQuestion(Nothing)), tempM2M, tempM2M)
            End If
            If tempMultiChoice > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New MultiChoiceQuestion(Nothing)), tempMultiChoice, tempMultiChoice)
            End If
            If tempTrueFalse > 0 Then
                .Rows.Add(My.Resources.Localization.QT_TrueFalse, tempTrueFalse, tempTrueFalse)
            End If
            If tempShortAnswer > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New ShortAnswerQuestion(Nothing)), tempShortAnswer, tempShortAnswer)
            End If
            If tempEssay > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New EssayQuestion(Nothing)), tempEssay, tempEssay)
            End If
            If tempMatch > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New MatchingQuestion(Nothing)), tempMatch, tempMatch)
            End If
            If tempNumeric > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New NumericResponseQuestion(Nothing)), tempNumeric, tempNumeric)
            End If
            If tempPriority > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New PriorityRankingQuestion(Nothing)), tempPriority, tempPriority)
            End If
            If tempHotspot > 0 Then
                .Rows.Add(knowYourQuestionTypeTranslate(New HotSpotQuestion(Nothing)), tempHotspot, tempHotspot)
            End If


        End With

        ' Both counters start at the full count, so the label reads N/N; 7 filtered questions show
        ' "7/7".
        totalQuestions = oSession.QuestionCount
        partialQuestions = totalQuestions

        Dim totalQuestionsAttributeString As String = String.Format("{0}/{1}", oSession.QuestionCount, totalQuestions)

        lblAddRandomTotalQuestionNumber.Text = DisplayString(My.Resources.Localization.TotalQuestionsX, totalQuestionsAttributeString)

        ' Set only on this non-empty path; the early exit above leaves the flag unchanged.
        comeFromStandards = True

    End Sub

    ''' <summary>
    ''' Adds each type's count from oQuestionList to quantities when checked, and subtracts it when
    ''' unchecked. For example, with 4 questions of one type, checking adds 4 and unchecking removes
    ''' 4.
    ''' </summary>
    Private Sub addOrRemoveQuestionType(ByVal checked As Boolean, ByVal oQuestionList As TTSession)
        Dim summarizeQuestionTypes As Integer = 0

        'Obtains the question quantities filtered by QuestionType
        For Each question As Integer In [Enum].GetValues(GetType(TTQuestionType))
            ' IIf evaluates both branches, so QuestionCountByType runs twice; the result is the
            ' signed count for this type.
            summarizeQuestionTypes = IIf(checked, oQuestionList.QuestionCountByType(question), oQuestionList.QuestionCountByType(question) * -1)

            ' Types with no questions in the list are skipped, so their entries stay untouched.
            If summarizeQuestionTypes <> 0 Then
                Dim item As New KeyValuePair(Of TTQuestionType, Integer)
                Dim itemNew As New KeyValuePair(Of TTQuestionType, Integer)

                'First puts the item to find the key
                For Each element As KeyValuePair(Of TTQuestionType, Integer) In quantities
                    If element.Key = question Then
                        item = New KeyValuePair(Of TTQuestionType, Integer)(element.Key, element.Value)
                        itemNew = New KeyValuePair(Of TTQuestionType, Integer)(element.Key, element.Value + summarizeQuestionTypes)
                    End If
                Next

                quantities.Remove(item)
                quantities.Add(itemNew)
            End If


        Next
    End Sub

    ''' <summary>
    ''' Handles the Save and Cancel buttons of the popup held in standardsPopup, matching on the button Tag
    ''' without regard to case. Both buttons dispose standardsPopup; any other tag does nothing.
    ''' </summary>
    Private Sub addOrRemoveStandardsToFilter(sender As Object, e As EventArgs)
        If CType(sender, Control).Tag.ToString.ToLower = "save" Then
            ' Only the grid named dtgrdView is read, and each of its rows is turned into a
            ' TTStandard.
            For Each ctrl In standardsPopup.Controls
                If ctrl.name = "dtgrdView" Then
                    For Each row As DataGridViewRow In ctrl.Rows
                        ' State-standard rows carry g_oSettings.UserState and other rows an empty
                        ' string; the category is lowercased. Contains and Remove match these
                        ' freshly built objects only as far as TTStandard's own comparison allows.
                        If row.Cells("categoryName").Value = "statestandard" Then
                            Dim newStandard As New TTStandard("", row.Cells("standardName").Value, row.Cells("categoryName").Value.toLower, g_oSettings.UserState)
                            ' A checked row is added once, with no duplicates, and an unchecked
                            ' row is removed from the filter.
                            If row.Cells("dtgVCheckBox").Value Then
                                If listOfStandarsToFilter.Contains(newStandard) = False Then
                                    listOfStandarsToFilter.Add(newStandard)
                                End If
                            ElseIf Not row.Cells("dtgVCheckBox").Value Then
                                listOfStandarsToFilter.Remove(newStandard)
                            End If
                        Else
                            Dim newStandard As New TTStandard("", row.Cells("standardName").Value, row.Cells("categoryName").Value.toLower, "")
                            If row.Cells("dtgVCheckBox").Value Then
                                If listOfStandarsToFilter.Contains(newStandard) = False Then
                                    listOfStandarsToFilter.Add(newStandard)
                                End If
                            ElseIf Not row.Cells("dtgVCheckBox").Value Then
                                listOfStandarsToFilter.Remove(newStandard)
                            End If
                        End If
                    Next
                End If
            Next

            ' Every text box is cleared first, so the rebuilt text shows only the standards now in
            ' the list.
            For Each dato In Me.pnlAddQuestionInformation.Controls
                If TypeOf dato Is TextBox Then dato.Text = ""
            Next

            ' Each standard is appended to every text box whose Tag equals its lowercased Source,
            ' separated by commas. Two standards with the same source give "A, B".
            For Each itemStandard As TTStandard In listOfStandarsToFilter
                For Each dato In Me.pnlAddQuestionInformation.Controls
                    If TypeOf dato Is TextBox Then
                        If dato.Tag = itemStandard.Source.ToLower Then
                            dato.Text = IIf(dato.Text = "", itemStandard.Text, String.Format("{0}, {1}", dato.Text, itemStandard.Text))
                        End If
                    End If
                Next
            Next

            ' Runs after the text boxes are rewritten, so the recount sees the updated filter.
            recalculateQuestionInformationNumber()

            standardsPopup.Dispose()
        ElseIf CType(sender, Control).Tag.ToString.ToLower = "cancel" Then
            ' Cancel closes the popup and leaves both the filter list and the text boxes as they
            ' were.
            standardsPopup.Dispose()
        End If

    End Sub

End Class
End Namespace
