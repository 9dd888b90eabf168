' Holds one row of statistics about a converted question file, with fields named after the columns
' of the examview_conversions table. Each new row gets a fresh GUID and the current analytics log
' id. RecordSession walks a session's questions and adds one to the matching type counter for each
' question. Nothing resets the counters, so recording the same session twice on one row doubles
' them.
Imports Turning.TTSessionLibrary

Public Class ConversionData

	Public Enum ConversionErrors
		NO_SUPPORTED_QUESTIONS
		CONVERSION_ERROR
		UNKNOWN_INDENTIFIER
		''' <summary>
		''' The alias has the same value as the name above it, so either spelling compares equal and
		''' serializes to the same number.
		''' </summary>
		UNKNOWN_IDENTIFIER = UNKNOWN_INDENTIFIER
		UNSUPPORTED_FILE
		FILE_TOO_LARGE
		FILE_TOO_BIG = FILE_TOO_LARGE
		EXAMVIEW_VERSION_UNSUPPORTED
	End Enum

	Public Const TABLE_NAME As String = "examview_conversions"

	' guid
	Public examview_conversions_id As String = Guid.NewGuid.ToString()

	' guid not null
	Public software_log_id As String = Analytics.SoftwareLogId

	' varchar(256)
	Public file_name As String

	' <15
	Public file_type As String

	' max 2gig
	Public original_file_size As Long

	' max 2gig
	Public converted_file_size As Long

	' sec, 2^63 = 9.2e18; fine
	Public conversion_time As Long

	' counts
	Public single_response_count As Integer
	Public multiple_response_count As Integer
	Public short_answer_count As Integer
	Public essay_count As Integer
	Public demographic_count As Integer
	Public team_count As Integer
	Public true_false_count As Integer
	Public numeric_response_count As Integer
	Public priority_ranking_count As Integer
	Public matching_count As Integer
	Public narrative_count As Integer

	' null for success, or enum of problem
	Public [error] As ConversionErrors?

	Public date_created As DateTime

	Public Sub RecordSession(session As TTSession)
		For Each question In session.Questions
			Select Case question.TPQuestionType
				Case TTQuestionType.MC_Question
					' Multiple-choice questions are split four ways. Group assignments go to team
					' or demographic according to the Team flag, and the rest go to true/false or
					' single response.
					Dim mcQuestion As MultiChoiceQuestion = question
					If mcQuestion.GroupAssignment Then
						If mcQuestion.Team Then
							team_count += 1
						Else
							demographic_count += 1
						End If
					Else
						If mcQuestion.TrueFalse Then
							true_false_count += 1
						Else
							single_response_count += 1
						End If
					End If
				Case TTQuestionType.Short_Fill_In
					short_answer_count += 1
				Case TTQuestionType.Numeric_Response
					numeric_response_count += 1
				Case TTQuestionType.Likert
					' demographic response in CLE is Likert with one column.
					If CType(question, MultiChoiceQuestion).GroupAssignment Then
						demographic_count += 1
					Else
						multiple_response_count += 1
					End If
				Case TTQuestionType.PriorityRanking
					priority_ranking_count += 1
				Case TTQuestionType.Matching
					matching_count += 1
				Case TTQuestionType.Essay
					' A question type with no Case here is skipped and leaves every counter
					' unchanged.
					essay_count += 1

			End Select
		Next
	End Sub
End Class
