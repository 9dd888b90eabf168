' Filters the wizard's question list against the selected question type, the Matching view filter
' and the chosen standards, copies the questions that pass into _questionFiltered, and returns how
' many passed. The selected standards in listOfStandarsToFilter are first split into one list per
' Source value, and state standards are kept only for the user's configured state. A question must
' pass the type checks, then the Matching check, and then every non-empty standard group in turn.
' _questionFiltered is cleared at the start, so after each call it holds only the current result,
' and the returned count always equals its size.
Imports Turning.TTSessionLibrary
Imports System.Windows
Imports Turning.TTImport
Imports Turning.TTSessionLibrary.SessionManager
Imports TurningControls.Utilities.MacroHelper
Imports TurningControls.Utilities.MacroModels
Imports System.Linq
Imports TurningControls
Imports TurningPoint.TTQuestionListWizard

Namespace TurningPoint
Partial Class TTQuestionListWizard
    Inherits UserControl

    ''' <summary>
    ''' The function name doubles as the result variable, so the running count is kept in it and
    ''' returned on both exit paths.
    ''' </summary>
    Private Function subQuestionTotal() As Integer
        subQuestionTotal = 0
        Dim isTrueFalse As Boolean = False
        ' isTrueFalse starts False and is read after this call, so it carries the call's report
        ' that the chosen type is the true/false form of multiple choice.
        Dim questionSelectionType = KnowYourQuestionType(Me.cmbQuestionInformationQuestionType.SelectedItem, isTrueFalse)
        ' Index 0 of the type combo is treated as "all types"; only then can the shortcut below
        ' apply.
        Dim checkIfQuestionIsTypeAll As Boolean = IIf(Me.cmbQuestionInformationQuestionType.SelectedIndex = 0, True, False)
        ' Cleared before any early return, so a shortcut call also replaces the earlier result
        ' instead of adding to it.
        _questionFiltered.Clear()

        ' Each group keeps only filter standards whose Source matches exactly, in lower case; a
        ' filter standard with any other Source is ignored by every check below.
        Dim stdDifficultyL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                     Where std.Source = "difficulty").ToList

        Dim stdReferenceL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                    Where std.Source = "reference").ToList

        Dim stdLearningObjectiveL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                            Where std.Source = "learningobjective").ToList

        Dim stdNationalStandardL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                           Where std.Source = "nationalstandard").ToList

        ' Selected state standards for other states are dropped here, so they neither filter
        ' questions nor stop the shortcut below from running.
        Dim stdStatestandardL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                        Where std.Source = "statestandard" And std.State = Common.g_oSettings.UserState).ToList

        Dim stdLocalStandardL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                        Where std.Source = "localstandard").ToList

        Dim stdOtherStandardL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                        Where std.Source = "otherstandard").ToList

        Dim stdTopicL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                Where std.Source = "topic").ToList

        Dim stdKeyWordsL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                   Where std.Source = "keywords").ToList

        Dim stdMiscellaneousL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                        Where std.Source = "miscellaneous").ToList

        Dim stdNotesL As List(Of TTStandard) = (From std In Me.listOfStandarsToFilter
                                                Where std.Source = "notes").ToList

        ' With all types, no usable standard selected and no Matching view filter, every question
        ' is taken as is.
        If checkIfQuestionIsTypeAll = True And stdDifficultyL.Count = 0 And stdReferenceL.Count = 0 And stdLearningObjectiveL.Count = 0 _
            And stdNationalStandardL.Count = 0 And stdStatestandardL.Count = 0 And stdLocalStandardL.Count = 0 And stdOtherStandardL.Count = 0 _
            And stdTopicL.Count = 0 And stdKeyWordsL.Count = 0 And stdMiscellaneousL.Count = 0 And stdNotesL.Count = 0 _
            And Me.cmbAddViewFilter.SelectedItem <> My.Resources.Localization.QT_Matching Then

            ' Every question is copied in list order, so _questionFiltered mirrors the source
            ' list.
            For Each qst In _questionListToCountStandardsAndType
                _questionFiltered.Add(qst)
            Next

            subQuestionTotal = _questionListToCountStandardsAndType.Count
            Return subQuestionTotal

        End If

        ' Each question is dropped at the first check it fails through Continue For; only one that
        ' reaches the end of the body is counted and kept.
        For Each ListQst In _questionListToCountStandardsAndType

            ' The match is on the exact runtime type of the question and the sample object
            ' returned above, so a subclass does not match its base type.
            If Not questionSelectionType Is Nothing AndAlso ListQst.GetType <> questionSelectionType.GetType Then

                Continue For

            ElseIf isTrueFalse Then

                ' A true/false selection keeps only multiple-choice questions flagged TrueFalse;
                ' in this branch a question of any other type is not dropped.
                If TypeOf ListQst Is MultiChoiceQuestion AndAlso TryCast(ListQst, MultiChoiceQuestion).TrueFalse = False Then

                    Continue For

                End If

            ElseIf Not isTrueFalse AndAlso Me.cmbQuestionInformationQuestionType.SelectedItem = My.Resources.Localization.QT_MultiChoice Then

                ' Selecting plain multiple choice drops the true/false variants, so the two
                ' selections never share a question.
                If TypeOf ListQst Is MultiChoiceQuestion AndAlso TryCast(ListQst, MultiChoiceQuestion).TrueFalse = True Then

                    Continue For

                End If


            End If

            ' This check is independent of the type combo, so a Matching view filter combined with
            ' a non-Matching type leaves nothing.
            If Me.cmbAddViewFilter.SelectedItem = My.Resources.Localization.QT_Matching AndAlso ListQst.TPQuestionType <> TTQuestionType.Matching Then

                Continue For

            End If


            ' Within one group a question needs at least one matching standard (any of the group),
            ' and across groups every non-empty group must match. With difficulty {Easy, Hard} and
            ' topic {Algebra}, a question tagged Hard and Algebra passes, while one tagged only
            ' Easy fails the topic check.
            If stdDifficultyL.Count > 0 Then

                ' Source is compared ignoring case, but Text must match exactly, so "easy" does
                ' not match "Easy".
                Dim [join] =
                            From stdDiffL As TTStandard In stdDifficultyL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ


                ' The Where restates the grouping condition on the filter side, so the count
                ' equals the number of join pairs; zero pairs means the question has no matching
                ' difficulty.
                Dim countDifficulty = (From joinStd In [join]
                                     Where joinStd.stdDiffL.Source = "difficulty").Count


                ' The same join, count and skip pattern repeats for each group below; only the
                ' list and the Source value change.
                If countDifficulty <= 0 Then

                    Continue For

                End If

            End If

            If stdReferenceL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdReferenceL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countReference = (From joinStd In [join]
                                     Where joinStd.stdDiffL.Source = "reference").Count


                If countReference <= 0 Then

                    Continue For

                End If

            End If

            If stdLearningObjectiveL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdLearningObjectiveL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countLearningObjective = (From joinStd In [join]
                                             Where joinStd.stdDiffL.Source = "learningobjective").Count


                If countLearningObjective <= 0 Then

                    Continue For

                End If

            End If

            If stdNationalStandardL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdNationalStandardL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countNationalStandard = (From joinStd In [join]
                                         Where joinStd.stdDiffL.Source = "nationalstandard").Count


                If countNationalStandard <= 0 Then

                    Continue For

                End If

            End If

            ' State standards also require equal State values, so identical text under two states
            ' counts as different standards.
            If stdStatestandardL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdStatestandardL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text And stdDiffL.State Equals stdDiffQ.State
                            Select stdDiffL, stdDiffQ

                ' The filter side already holds only the user's state, and the join requires equal
                ' states, so this Where keeps the same pairs the join produced.
                Dim countStateStandard = (From joinStd In [join]
                                         Where joinStd.stdDiffL.Source = "statestandard" And
                                         joinStd.stdDiffQ.State = Common.g_oSettings.UserState).Count


                If countStateStandard <= 0 Then

                    Continue For

                End If

            End If

            If stdLocalStandardL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdLocalStandardL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countLocalStandard = (From joinStd In [join]
                                         Where joinStd.stdDiffL.Source = "localstandard").Count


                If countLocalStandard <= 0 Then

                    Continue For

                End If

            End If

            If stdTopicL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdTopicL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countTopic = (From joinStd In [join]
                                 Where joinStd.stdDiffL.Source = "topic").Count


                If countTopic <= 0 Then

                    Continue For

                End If

            End If

            If stdKeyWordsL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdKeyWordsL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countKeyWords = (From joinStd In [join]
                                     Where joinStd.stdDiffL.Source = "keywords").Count


                If countKeyWords <= 0 Then

                    Continue For

                End If

            End If

            If stdMiscellaneousL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdMiscellaneousL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countMisellaneous = (From joinStd In [join]
                                     Where joinStd.stdDiffL.Source = "miscellaneous").Count


                If countMisellaneous <= 0 Then

                    Continue For

                End If

            End If

            ' Notes are checked before other standards, but since every group must pass, the order
            ' changes only where a failing question stops, not the result.
            If stdNotesL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdNotesL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countNotes = (From joinStd In [join]
                                 Where joinStd.stdDiffL.Source = "notes").Count


                If countNotes <= 0 Then

                    Continue For

                End If

            End If

            If stdOtherStandardL.Count > 0 Then
                Dim [join] =
                            From stdDiffL As TTStandard In stdOtherStandardL
                            Join stdDiffQ As TTStandard In ListQst.Standards
                            On stdDiffL.Source.ToLower Equals stdDiffQ.Source.ToLower And stdDiffL.Text Equals stdDiffQ.Text
                            Select stdDiffL, stdDiffQ

                Dim countOtherStandard = (From joinStd In [join]
                                         Where joinStd.stdDiffL.Source = "otherstandard").Count


                If countOtherStandard <= 0 Then

                    Continue For

                End If

            End If

            ' Reached only after all checks pass, so the count and the list grow together.
            subQuestionTotal += 1
            _questionFiltered.Add(ListQst)

        Next
        ' Zero is returned when no question passes, or when the source list is empty, and
        ' _questionFiltered is then left empty.
        Return subQuestionTotal

    End Function


End Class
End Namespace
