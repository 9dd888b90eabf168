' Builds the fixed option lists that editors offer: the question types each editor allows, and
' localized labels for counts of matches, responses and choices up to 10. Each method builds a new
' array on every call, so a caller can keep or change the result without affecting later calls.
Namespace TurningPoint
Friend Class QuestionBladeEnum
    Public Function GetContentEditorValues() As Array
        Return New QuestionBladeType() {QuestionBladeType.MULTIPLE_CHOICE,
                                        QuestionBladeType.SHORT_ANSWER, QuestionBladeType.NUMERIC_RESPONSE,
                                        QuestionBladeType.HOTSPOT,
                                        QuestionBladeType.TRUE_FALSE, QuestionBladeType.MATCHING, QuestionBladeType.ESSAY, QuestionBladeType.GROUP_ASSIGNMENT,
                                        QuestionBladeType.PRIORITY_RANKING}
    End Function

    ''' <summary>
    ''' Same order as the content editor list, with MOMENT2_MOMENT added as the last entry; the
    ''' content editor list leaves it out.
    ''' </summary>
    Public Function GetSessionEditorValues() As Array
        Return New QuestionBladeType() {QuestionBladeType.MULTIPLE_CHOICE,
                                        QuestionBladeType.SHORT_ANSWER, QuestionBladeType.NUMERIC_RESPONSE,
                                        QuestionBladeType.HOTSPOT,
                                        QuestionBladeType.TRUE_FALSE, QuestionBladeType.MATCHING, QuestionBladeType.ESSAY, QuestionBladeType.GROUP_ASSIGNMENT,
                                        QuestionBladeType.PRIORITY_RANKING, QuestionBladeType.MOMENT2_MOMENT}
    End Function

    Public Function GetMatchValues() As Array
        ' Nine slots for counts 2 through 10. Count n goes to slot n - 2, so slot 0 holds the
        ' label for 2 and slot 8 the label for 10, and a selected index plus 2 gives the count
        ' back.
        Dim values(8) As String
        For index As Integer = 2 To 10
            values(index - 2) = DisplayString(My.Resources.Localization.XMatches, CStr(index))
        Next
        Return values
    End Function

    Public Function GetResponsesValues() As Array
        ' Same layout as GetMatchValues: slot i holds the label for i + 2 responses.
        Dim values(8) As String
        For index As Integer = 2 To 10
            values(index - 2) = DisplayString(My.Resources.Localization.XResponses, CStr(index))
        Next
        Return values
    End Function

    Public Function GetChoiceValues() As Array
        ' Ten slots: slot 0 holds the single-choice label, and count n from 2 to 10 goes to slot n
        ' - 1, so here a selected index plus 1 is the count.
        Dim values(9) As String
        values(0) = My.Resources.Localization.OneChoice
        For index As Integer = 2 To 10
            values(index - 1) = DisplayString(My.Resources.Localization.XChoices, CStr(index))
        Next
        Return values
    End Function
End Class
End Namespace
