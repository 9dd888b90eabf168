' Supplies the key selectors, pairing selectors and predicates for matching a list's tags against
' a question's tags, one group per tag source, plus two small classes that each hold one captured
' value for a predicate. Each group builds the same anonymous key on both sides from the
' lowercased Source and the Text, and the state-standard group also adds State. Because every
' field is declared with Key, two keys are equal when those values are equal, so a list tag and a
' question tag with matching source and text pair up. The pairing selector keeps both tags under
' the names stdDiffL and stdDiffQ, and the group's predicate reads them back late-bound to keep
' only pairs whose list tag has that group's Source. SourceIdLookup and CategoryTagFilter receive
' their value through the public field or by copying it from another instance, and that value must
' be set before their predicate runs.
Imports Turning.TTSessionLibrary

Namespace TurningPoint

    Partial Friend Class TTQuestionListWizard
        Inherits UserControl

        Partial Friend NotInheritable Class TagJoinSelectors

            ''' <summary>
            ''' Only the Key fields take part in Equals and GetHashCode, so "Difficulty"/"Easy" and
            ''' "difficulty"/"Easy" give equal keys, while Text is kept as stored and "easy" would
            ''' not match "Easy". Source must not be Nothing, or ToLower throws.
            ''' </summary>
            Friend Function DifficultyListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            ''' <summary>
            ''' Must build a key with the same field names, order and types as DifficultyListKey;
            ''' anonymous types that differ in any of these never compare equal, so no pair would
            ''' form.
            ''' </summary>
            Friend Function DifficultyQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            ''' <summary>
            ''' The fields take their names from the parameters, and IsDifficultyMatch looks up
            ''' stdDiffL by that name, so renaming a parameter breaks the predicate at run time.
            ''' </summary>
            Friend Function DifficultyMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            ''' <summary>
            ''' The parameter is Object, so match.stdDiffL is bound late at run time. Renaming a
            ''' field in the result selector fails only when this runs, not at compile time.
            ''' </summary>
            Friend Function IsDifficultyMatch(match As Object) As Boolean
                ' Unlike the keys, Source is not lowercased here, so the stored Source must
                ' already be exactly "difficulty" for the pair to pass.
                Return match.stdDiffL.Source = "difficulty"
            End Function

            ''' <summary>
            ''' Same key shape as the other groups; the reference group differs only in the Source
            ''' value its predicate accepts.
            ''' </summary>
            Friend Function ReferenceListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function ReferenceQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function ReferenceMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            ''' <summary>
            ''' Keeps pairs whose list tag's Source, compared as stored, is "reference".
            ''' </summary>
            Friend Function IsReferenceMatch(match As Object) As Boolean
                Return match.stdDiffL.Source = "reference"
            End Function

            Friend Function LearningObjectiveListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function LearningObjectiveQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function LearningObjectiveMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsLearningObjectiveMatch(match As Object) As Boolean
                ' Source is checked as stored, so a learning objective tag saved with capital
                ' letters is joined by its key but dropped here.
                Return match.stdDiffL.Source = "learningobjective"
            End Function

            Friend Function NationalStandardListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function NationalStandardQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function NationalStandardMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsNationalStandardMatch(match As Object) As Boolean
                Return match.stdDiffL.Source = "nationalstandard"
            End Function

            Friend Function StateStandardListKey(stdDiffL As TTStandard) As Object
                ' Key2 adds State, so "statestandard"/"1.2" tags stored with State "A" and State
                ' "B" give different keys and do not pair, even though source and text agree.
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text, Key .Key2 = stdDiffL.State}
            End Function

            Friend Function StateStandardQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text, Key .Key2 = stdDiffQ.State}
            End Function

            Friend Function StateStandardMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsStateStandardMatch(match As Object) As Boolean
                ' And evaluates both operands, so stdDiffQ.State is read even when the Source
                ' check fails. Key2 already forced both States to be equal, so comparing the
                ' question side against the user's state also filters the list side.
                Return match.stdDiffL.Source = "statestandard" And match.stdDiffQ.State = Common.g_oSettings.UserState
            End Function

            Friend Function LocalStandardListKey(stdDiffL As TTStandard) As Object
                ' Unlike StateStandardListKey, this key leaves out State, so local standards pair
                ' on source and text alone.
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function LocalStandardQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function LocalStandardMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsLocalStandardMatch(match As Object) As Boolean
                Return match.stdDiffL.Source = "localstandard"
            End Function

            Friend Function TopicListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function TopicQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function TopicMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsTopicMatch(match As Object) As Boolean
                ' Keeps pairs whose list tag's Source, compared as stored, is "topic".
                Return match.stdDiffL.Source = "topic"
            End Function

            Friend Function KeywordsListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function KeywordsQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function KeywordsMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsKeywordsMatch(match As Object) As Boolean
                ' Keeps pairs whose list tag's Source, compared as stored, is "keywords".
                Return match.stdDiffL.Source = "keywords"
            End Function

            Friend Function MiscellaneousListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function MiscellaneousQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function MiscellaneousMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsMiscellaneousMatch(match As Object) As Boolean
                ' Keeps pairs whose list tag's Source, compared as stored, is "miscellaneous".
                Return match.stdDiffL.Source = "miscellaneous"
            End Function

            Friend Function NotesListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function NotesQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function NotesMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsNotesMatch(match As Object) As Boolean
                ' Keeps pairs whose list tag's Source, compared as stored, is "notes".
                Return match.stdDiffL.Source = "notes"
            End Function

            Friend Function OtherStandardListKey(stdDiffL As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffL.Source.ToLower(), Key .Key1 = stdDiffL.Text}
            End Function

            Friend Function OtherStandardQuestionKey(stdDiffQ As TTStandard) As Object
                Return New With {Key .Key0 = stdDiffQ.Source.ToLower(), Key .Key1 = stdDiffQ.Text}
            End Function

            Friend Function OtherStandardMatch(stdDiffL As TTStandard, stdDiffQ As TTStandard) As Object
                Return New With {stdDiffL, stdDiffQ}
            End Function

            Friend Function IsOtherStandardMatch(match As Object) As Boolean
                ' Keeps pairs whose list tag's Source, compared as stored, is "otherstandard".
                Return match.stdDiffL.Source = "otherstandard"
            End Function

            ''' <summary>
            ''' Returns only the Text, so tags from different sources that share the text "Algebra"
            ''' yield the same string.
            ''' </summary>
            Friend Function TagText(tag As TTStandard) As String
                Return tag.Text
            End Function

        End Class

        ''' <summary>
        ''' Holds one session so HasSameSourceId can test other sessions against it.
        ''' </summary>
        Friend NotInheritable Class SourceIdLookup

            ''' <summary>
            ''' Public and writable, so callers assign the session to compare against directly after
            ''' construction.
            ''' </summary>
            Public capturedSession As TTSession

            ''' <summary>
            ''' Copies the captured session from copyFrom. When copyFrom is Nothing,
            ''' capturedSession stays Nothing until it is assigned.
            ''' </summary>
            Public Sub New(copyFrom As SourceIdLookup)
                ' Passing Nothing creates an empty instance instead of failing on
                ' copyFrom.capturedSession.
                If copyFrom IsNot Nothing Then
                    Me.capturedSession = copyFrom.capturedSession
                End If
            End Sub

            ''' <summary>
            ''' capturedSession must be set before this runs, or reading its SourceID throws a
            ''' NullReferenceException. Sessions match on SourceID alone.
            ''' </summary>
            Friend Function HasSameSourceId(session As TTSession) As Boolean
                Return session.SourceID = capturedSession.SourceID
            End Function

        End Class

        ''' <summary>
        ''' Holds one chosen category so IsInChosenCategory can test tags against it.
        ''' </summary>
        Friend NotInheritable Class CategoryTagFilter

            ''' <summary>
            ''' Typed Object so its tag member is resolved at run time; it stays Nothing until
            ''' assigned, and a Nothing value makes IsInChosenCategory throw when it reads tag.
            ''' </summary>
            Public chosenCategory As Object

            Public Sub New(copyFrom As CategoryTagFilter)
                ' Passing Nothing leaves chosenCategory unset, so it must be assigned before the
                ' filter is used.
                If copyFrom IsNot Nothing Then
                    Me.chosenCategory = copyFrom.chosenCategory
                End If
            End Sub

            ''' <summary>
            ''' chosenCategory.tag is read late-bound, so any object with a tag member works here.
            ''' Source is lowercased before the compare, so only a lowercase tag value can match.
            ''' </summary>
            Friend Function IsInChosenCategory(std As TTStandard) As Boolean
                ' Std.Source must not be Nothing, or ToLower throws. For example, a tag value of
                ' "topic" keeps standards whose Source is "Topic" or "TOPIC".
                Return std.Source.ToLower() = chosenCategory.tag
            End Function

        End Class

    End Class

End Namespace
