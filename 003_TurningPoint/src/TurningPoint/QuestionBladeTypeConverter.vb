' Converts QuestionBladeType values to and from the localized names shown to users, and maps them
' to the session library's external question type. As an EnumConverter it lets type-descriptor
' consumers such as property grids show localized names instead of member names. ConvertTo goes
' through GetDisplayName and ConvertFrom through GetEnum. Those two tables must stay inverse to
' each other, and GetTTExternalQuestionType must get a matching case whenever a blade type is
' added.
Imports System.ComponentModel

Namespace TurningPoint
Friend Class QuestionBladeTypeConverter
    Inherits EnumConverter

    ''' <summary>
    ''' The enum type is handed to the base converter, which uses it for every value the overrides
    ''' pass on.
    ''' </summary>
    Public Sub New(ByVal enumType As System.Type)
        MyBase.New(enumType)
    End Sub

    Public Overloads Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        ' Only enum values bound for a type named String take this path. An unlisted enum value
        ' comes back as the empty string from GetDisplayName, not as the member name.
        If destinationType.Name = "String" AndAlso value.GetType.IsEnum Then
            Return GetDisplayName(CType(value, QuestionBladeType))
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

    ''' <summary>
    ''' Strings are read as localized display names through GetEnum; other inputs go to the base
    ''' converter.
    ''' </summary>
    Public Overloads Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is String Then
            Return GetEnum(CStr(value))
        Else
            Return MyBase.ConvertFrom(context, culture, value)
        End If
    End Function

    ''' <summary>
    ''' Compares the text with the current localized resource strings. A name saved under another UI
    ''' language, or any unknown text, therefore falls through to MULTIPLE_CHOICE instead of raising
    ''' an error. If two resource strings were ever equal, the earlier Case would win.
    ''' </summary>
    Public Shared Function GetEnum(ByVal value As String) As QuestionBladeType
        Select Case value
            Case My.Resources.Localization.QT_MultiChoice
                Return QuestionBladeType.MULTIPLE_CHOICE
            Case My.Resources.Localization.QT_Short
                Return QuestionBladeType.SHORT_ANSWER
            Case My.Resources.Localization.QT_TrueFalse
                Return QuestionBladeType.TRUE_FALSE
            Case My.Resources.Localization.QT_Numeric
                Return QuestionBladeType.NUMERIC_RESPONSE
            Case My.Resources.Localization.QT_Matching
                Return QuestionBladeType.MATCHING
            Case My.Resources.Localization.QT_Essay
                Return QuestionBladeType.ESSAY
            Case My.Resources.Localization.QT_Demo
                Return QuestionBladeType.GROUP_ASSIGNMENT
            Case My.Resources.Localization.QT_Priority
                Return QuestionBladeType.PRIORITY_RANKING
            Case My.Resources.Localization.QT_M2M
                Return QuestionBladeType.MOMENT2_MOMENT
            Case My.Resources.Localization.QT_HotSpot
                Return QuestionBladeType.HOTSPOT
            Case Else
                Return QuestionBladeType.MULTIPLE_CHOICE
        End Select
    End Function

    ''' <summary>
    ''' Maps each of the ten blade types one to one onto the session library's template type. Any
    ''' other value falls back to MultipleChoice, the same default that GetEnum uses.
    ''' </summary>
    Public Shared Function GetTTExternalQuestionType(ByVal bladeType As QuestionBladeType) As Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType
        Select Case bladeType
            Case QuestionBladeType.MULTIPLE_CHOICE
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.MultipleChoice
            Case QuestionBladeType.SHORT_ANSWER
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.ShortAnswer
            Case QuestionBladeType.TRUE_FALSE
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.TrueFalse
            Case QuestionBladeType.NUMERIC_RESPONSE
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.NumericResponse
            Case QuestionBladeType.MATCHING
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.Matching
            Case QuestionBladeType.ESSAY
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.Essay
            ' The group-assignment type is carried to the session library as Demographic, just as
            ' its display name comes from QT_Demo.
            Case QuestionBladeType.GROUP_ASSIGNMENT
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.Demographic
            Case QuestionBladeType.PRIORITY_RANKING
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.PriorityRanking
            Case QuestionBladeType.MOMENT2_MOMENT
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.MomentToMoment
            Case QuestionBladeType.HOTSPOT
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.Hotspot
            Case Else
                Return Turning.TTSessionLibrary.TTQuestionListTemplate.TTExternalQuestionType.MultipleChoice
        End Select
    End Function

    ''' <summary>
    ''' Inverse of GetEnum for the ten known types. An unlisted value yields an empty string rather
    ''' than an exception.
    ''' </summary>
    Public Shared Function GetDisplayName(ByVal value As QuestionBladeType) As String
        Select Case value
            Case QuestionBladeType.MULTIPLE_CHOICE
                Return My.Resources.Localization.QT_MultiChoice
            Case QuestionBladeType.SHORT_ANSWER
                Return My.Resources.Localization.QT_Short
            Case QuestionBladeType.TRUE_FALSE
                Return My.Resources.Localization.QT_TrueFalse
            Case QuestionBladeType.NUMERIC_RESPONSE
                Return My.Resources.Localization.QT_Numeric
            Case QuestionBladeType.MATCHING
                Return My.Resources.Localization.QT_Matching
            Case QuestionBladeType.ESSAY
                Return My.Resources.Localization.QT_Essay
            Case QuestionBladeType.GROUP_ASSIGNMENT
                Return My.Resources.Localization.QT_Demo
            Case QuestionBladeType.PRIORITY_RANKING
                Return My.Resources.Localization.QT_Priority
            Case QuestionBladeType.MOMENT2_MOMENT
                Return My.Resources.Localization.QT_M2M
            Case QuestionBladeType.HOTSPOT
                Return My.Resources.Localization.QT_HotSpot
            Case Else
                Return ""
        End Select
    End Function
End Class
End Namespace
