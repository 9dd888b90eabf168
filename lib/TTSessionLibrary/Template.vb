' Question list templates (favourites): fonts, bullets, timer, grid and point values of new questions.

Public Class TTQuestionListTemplate
    Public Enum TTExternalQuestionType
        MultipleChoice = 0 : eqtMultiChoice = 0
        TrueFalse = 1 : TOF = 1 : eqtTF = 1
        ShortAnswer = 2 : FIB = 2 : eqtShortAnswer = 2
        NumericResponse = 3 : Numeric = 3 : eqtNumeric = 3
        Matching = 4 : eqtMatching = 4
        Essay = 5 : eqtEssay = 5
        Demographic = 6 : eqtSurvey = 6
        PriorityRanking = 7 : eqtRanking = 7
        MomentToMoment = 8
        Hotspot = 9
        MCSA_H = 10
        MCMA_H = 11
        MCSA_V = 12
        MCMA_V = 13
        eqtPts = 14
    End Enum

    ''' <summary>
    ''' Shown by ToString, so a template list displays this name, which is blank for a template that
    ''' was never named.
    ''' </summary>
    Public Property Name As String = ""
    Public Property QuestionType As TTExternalQuestionType = TTExternalQuestionType.MultipleChoice
    Public Property NumberOfQuestions As Integer = 1
    Public Property NumberOfChoices As Integer = 4
    Public Property BulletStyle As TTBulletStyle = TTBulletStyle.Alpha
    Public Property CorrectAnswerIndicator As Boolean
    ''' <summary>
    ''' Points given for a correct answer, paired with IncorrectValue for a wrong one; the defaults
    ''' give 1 and 0.
    ''' </summary>
    Public Property CorrectValue As Double = 1
    Public Property IncorrectValue As Double = 0
    Public Property CountdownTime As Integer = 30
    Public Property CountdownTimer As Boolean
    Public Property ResponseGrid As TTQuestion.TTResponseGrid = TTQuestion.TTResponseGrid.None
    Public Property ShowResults As Boolean = True
    Public Property QuestionFont As String = "Arial"
    Public Property QuestionFontSize As Single = 14
    Public Property AnswerFont As String = "Arial"
    Public Property AnswerFontSize As Single = 12
    Public Property NarrativeFont As String = "Arial"
    Public Property NarrativeFontSize As Single = 12
    Public Property RationaleFont As String = "Arial"
    Public Property RationaleFontSize As Single = 12
    Public Property StandardFont As String = "Arial"
    Public Property StandardFontSize As Single = 10

    ''' <summary>
    ''' MemberwiseClone is enough for an independent copy because every property holds a string,
    ''' number, Boolean or enum value, and none holds a mutable reference.
    ''' </summary>
    Public Function CreateCopy() As TTQuestionListTemplate
        Return DirectCast(MemberwiseClone(), TTQuestionListTemplate)
    End Function

    ''' <summary>
    ''' Several enum names share one value, and Enum.ToString may return any of the names for such a
    ''' value. So each shared value gets a fixed display text here instead of relying on its name.
    ''' </summary>
    Public Shared Function GetDisplayName(type As TTExternalQuestionType) As String
        Select Case type
            ' The horizontal and vertical single- and multiple-answer variants all show the same
            ' text as plain multiple choice.
            Case TTExternalQuestionType.MultipleChoice, TTExternalQuestionType.MCSA_H, TTExternalQuestionType.MCSA_V, TTExternalQuestionType.MCMA_H, TTExternalQuestionType.MCMA_V : Return "Multiple Choice"
            Case TTExternalQuestionType.TrueFalse : Return "True/False"
            Case TTExternalQuestionType.ShortAnswer : Return "Short Answer"
            Case TTExternalQuestionType.NumericResponse : Return "Numeric Response"
            Case TTExternalQuestionType.Matching : Return "Matching"
            Case TTExternalQuestionType.Essay : Return "Essay"
            ' Demographic (alias eqtSurvey) is displayed as a group-assignment question.
            Case TTExternalQuestionType.Demographic : Return "Group Assignment"
            Case TTExternalQuestionType.PriorityRanking : Return "Priority Ranking"
            Case TTExternalQuestionType.MomentToMoment : Return "Moment to Moment"
            Case TTExternalQuestionType.Hotspot : Return "Hotspot"
            ' Only eqtPts and numbers outside the enum reach this branch: 14 gives "eqtPts", and a
            ' cast value of 99 gives "99".
            Case Else : Return type.ToString()
        End Select
    End Function

    ''' <summary>
    ''' Maps the external type onto the internal question type. MultipleChoice, MCSA_H, MCSA_V,
    ''' Demographic, eqtPts and any undefined value all fall through to MultipleChoice.
    ''' </summary>
    Public Shared Function ToQuestionType(type As TTExternalQuestionType) As TTQuestionType
        Select Case type
            Case TTExternalQuestionType.TrueFalse : Return TTQuestionType.TrueFalse
            Case TTExternalQuestionType.ShortAnswer : Return TTQuestionType.ShortAnswer
            Case TTExternalQuestionType.NumericResponse : Return TTQuestionType.Numeric
            Case TTExternalQuestionType.Matching : Return TTQuestionType.Matching
            Case TTExternalQuestionType.Essay : Return TTQuestionType.Essay
            Case TTExternalQuestionType.PriorityRanking : Return TTQuestionType.PriorityRanking
            Case TTExternalQuestionType.MomentToMoment : Return TTQuestionType.M2M
            Case TTExternalQuestionType.Hotspot : Return TTQuestionType.Hotspot
            ' Only the multiple-answer variants become MultipleResponse; the single-answer
            ' variants stay multiple choice through the Else branch.
            Case TTExternalQuestionType.MCMA_H, TTExternalQuestionType.MCMA_V : Return TTQuestionType.MultipleResponse
            Case Else : Return TTQuestionType.MultipleChoice
        End Select
    End Function

    ''' <summary>The template as one XML element (the favourites file holds a list of them).</summary>
    Public Function ToXml() As XElement
        ' Serialisation is delegated to SessionXml, and FromXml uses its matching reader, so both
        ' directions share one format.
        Return SessionXml.WriteTemplate(Me)
    End Function

    Public Shared Function FromXml(element As XElement) As TTQuestionListTemplate
        Return SessionXml.ReadTemplate(element)
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
