Imports System.ComponentModel

Namespace TurningPoint
    ''' <summary>
    ''' Defines question kinds as fixed integer codes, converted through QuestionBladeTypeConverter
    ''' wherever TypeDescriptor-based conversion applies.
    ''' </summary>
    <TypeConverter(GetType(QuestionBladeTypeConverter))>
    Public Enum QuestionBladeType As Integer
        ''' <summary>
        ''' Each member's explicit value sets its code, so declaration order doesn't matter.
        ''' </summary>
        PRIORITY_RANKING = 7
        MULTIPLE_CHOICE = 0
        SHORT_ANSWER = 1
        ESSAY = 5
        NUMERIC_RESPONSE = 2
        MATCHING = 4
        TRUE_FALSE = 3
        GROUP_ASSIGNMENT = 6
        MOMENT2_MOMENT = 8
        HOTSPOT = 9
    End Enum
End Namespace
