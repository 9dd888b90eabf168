' Converts QuestionBladeType values to and from human-readable labels for component-model
' consumers such as property grids, showing display text in place of the enum's member names.
' ConvertTo and ConvertFrom send strings through the two shared lookup tables. Those tables must
' list the same label for each member so values round-trip, for example GroupAssignment to
' "Demographic Assignment" and back. Every other conversion is left to the base EnumConverter.
Imports System.ComponentModel

Namespace ValraRo
	Friend Class QuestionBladeTypeConverter
		Inherits System.ComponentModel.EnumConverter

		''' <summary>
		''' The enum type is passed to the base converter, which uses it for the conversions this
		''' class does not handle.
		''' </summary>
		Public Sub New(ByVal enumType As Type)
			MyBase.New(enumType)
		End Sub

		Public Overrides Function ConvertTo(ByVal Context As System.ComponentModel.ITypeDescriptorContext, ByVal Culture As System.Globalization.CultureInfo, ByVal Value As Object, ByVal destinationType As Type) As Object
			' Only an enum value converted to a string gets the custom label; every other
			' destination keeps the base behaviour.
			If destinationType.Name = "String" AndAlso Value.GetType.IsEnum Then
				Return GetDisplayName(Value)
			Else
				Return MyBase.ConvertTo(Context, Culture, Value, destinationType)
			End If
		End Function

		Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
			' Every string input, not just the known labels, is resolved by GetEnum, so strings
			' never reach the base parser.
			If TypeOf value Is String Then
				Return GetEnum(value)
			Else
				Return MyBase.ConvertFrom(context, culture, value)
			End If
		End Function

		''' <summary>
		''' Labels must match a case exactly. Any other text, including the "Unknown" label from
		''' GetDisplayName, yields MultipleChoice rather than an error.
		''' </summary>
		Public Shared Function GetEnum(ByVal Value As String) As QuestionBladeType
			Select Case Value
				Case "Multiple Choice"
					Return QuestionBladeType.MultipleChoice
				Case "Short Answer"
					Return QuestionBladeType.ShortAnswer
				Case "True / False"
					Return QuestionBladeType.TrueFalse
				Case "Numeric Response"
					Return QuestionBladeType.NumericResponse
				Case "Matching"
					Return QuestionBladeType.Matching
				Case "Essay"
					Return QuestionBladeType.Essay
				Case "Demographic Assignment"
					Return QuestionBladeType.GroupAssignment
				Case "Priority Ranking"
					Return QuestionBladeType.PriorityRanking
				Case "Moment to Moment"
					Return QuestionBladeType.Moment2Moment
				Case Else
					Return QuestionBladeType.MultipleChoice
			End Select
		End Function

		''' <summary>
		''' A value with no case here, such as an undefined numeric value, produces "Unknown".
		''' </summary>
		Public Shared Function GetDisplayName(ByVal Value As QuestionBladeType) As String
			Select Case Value
				Case QuestionBladeType.MultipleChoice
					Return "Multiple Choice"
				Case QuestionBladeType.ShortAnswer
					Return "Short Answer"
				Case QuestionBladeType.TrueFalse
					Return "True / False"
				Case QuestionBladeType.NumericResponse
					Return "Numeric Response"
				Case QuestionBladeType.Matching
					Return "Matching"
				Case QuestionBladeType.Essay
					Return "Essay"
				Case QuestionBladeType.GroupAssignment
					Return "Demographic Assignment"
				Case QuestionBladeType.PriorityRanking
					Return "Priority Ranking"
				Case QuestionBladeType.Moment2Moment
					Return "Moment to Moment"
				Case Else
					Return "Unknown"
			End Select
		End Function
	End Class

End Namespace
