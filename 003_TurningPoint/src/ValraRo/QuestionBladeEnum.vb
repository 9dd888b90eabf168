' Supplies the fixed lists of question blade types offered by two editors. The content editor gets
' eight types, and the session editor gets those same eight in the same order plus Moment2Moment.
Namespace ValraRo
Friend Class QuestionBladeEnum
    Public Function GetContentEditorValues() As Array
        ' Upper bound 7 gives eight elements, and every slot is filled.
        Dim Arr(7) As QuestionBladeType
        Arr(0) = QuestionBladeType.MultipleChoice
        Arr(1) = QuestionBladeType.ShortAnswer
        Arr(2) = QuestionBladeType.NumericResponse
        Arr(3) = QuestionBladeType.TrueFalse
        Arr(4) = QuestionBladeType.Matching
        Arr(5) = QuestionBladeType.Essay
        Arr(6) = QuestionBladeType.GroupAssignment
        Arr(7) = QuestionBladeType.PriorityRanking
        Return Arr
    End Function

    Public Function GetSessionEditorValues() As Array
        ' Upper bound 8 gives nine elements, and only the last one is missing from the content
        ' editor list.
        Dim Arr(8) As QuestionBladeType
        Arr(0) = QuestionBladeType.MultipleChoice
        Arr(1) = QuestionBladeType.ShortAnswer
        Arr(2) = QuestionBladeType.NumericResponse
        Arr(3) = QuestionBladeType.TrueFalse
        Arr(4) = QuestionBladeType.Matching
        Arr(5) = QuestionBladeType.Essay
        Arr(6) = QuestionBladeType.GroupAssignment
        Arr(7) = QuestionBladeType.PriorityRanking
        Arr(8) = QuestionBladeType.Moment2Moment
        Return Arr
    End Function
End Class
End Namespace
