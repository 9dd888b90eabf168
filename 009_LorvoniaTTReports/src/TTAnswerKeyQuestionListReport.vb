' Builds an HTML answer key for a session: a title row with the file name, a small grid of file
' dates and counts, then one numbered row per question showing its correct answer. DisplayReport
' drives the three section builders in order, all writing into the shared _htmlString buffer
' inherited from the base report. Each question goes through AddCorrectAnswer(ITTQuestion), which
' picks an overload by question type and casts the question or its Base. After the last row, the
' whole buffer is passed through RemoveEmptySpans and replaced. No export data is produced.
Imports Lorvonia.Repository
Imports Turning.TTJavaLibrary
Imports Turning.TTSessionLibrary
Public Class TTAnswerKeyQuestionListReport
	Inherits TTBaseSessionReport

	Public Sub New()
		' Title and report type are inherited fields; only the values differ from other session
		' reports.
		_reportTitle = My.Resources.Localization.answerKeyQuestionList
		_reportType = ReportTypes.ANSWER_KEY
	End Sub


	Protected Overrides Sub AddCss()
		' Base CSS comes first, so these rules are appended after it and win over any earlier rule
		' with the same selector.
		MyBase.AddCss()
		_htmlString?.Append("table.questionListNameTable {" & vbCrLf)
		_htmlString?.Append(vbTab & "font-weight: bold;" & vbCrLf)
		_htmlString?.Append(vbTab & "text-decoration: underline;" & vbCrLf)
		_htmlString?.Append(vbTab & "font-size: 18px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)
		_htmlString?.Append("table.questionListNameTable td {" & vbCrLf)
		_htmlString?.Append(vbTab & "vertical-align: top;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.questionTable {" & vbCrLf)
		_htmlString?.Append(vbTab & "border-collapse: collapse;" & vbCrLf)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbCrLf)
		_htmlString?.Append(vbTab & "margin-top: 0px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)
		_htmlString?.Append("table.questionTable td {" & vbCrLf)
		_htmlString?.Append(vbTab & "vertical-align: top;" & vbCrLf)
		_htmlString?.Append(vbTab & "line-height: 126%;" & vbCrLf)
		_htmlString?.Append(vbTab & "word-wrap: break-word;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.sessionInfoTable {" & vbCrLf)
		_htmlString?.Append(vbTab & "float: left;" & vbCrLf)
		_htmlString?.Append(vbTab & "border-collapse: collapse;" & vbCrLf)
		_htmlString?.Append(vbTab & "border-spacing: 0px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.sessionInfoTable td {" & vbCrLf)
		_htmlString?.Append(vbTab & "vertical-align:text-top;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding-bottom: 6px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.sessionInfoTable td.header {" & vbCrLf)
		_htmlString?.Append(vbTab & "text-align: right;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding-right: 30px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)

		_htmlString?.Append("table.sessionInfoTable td.data {" & vbCrLf)
		_htmlString?.Append(vbTab & "text-align: left;" & vbCrLf)
		_htmlString?.Append(vbTab & "padding-right: 145px;" & vbCrLf)
		_htmlString?.Append("}" & vbCrLf & vbCrLf)
	End Sub


	Protected Overrides Sub DisplayReport()
		' One outer 700px table holds every section as its own row, so the order of the three
		' calls below is the order on the page.
		_htmlString?.Append("<table style='width: 700px;'>")
		AddQuestionListName()
		AddQuestionListInfo()
		AddQuestionList()
		_htmlString?.Append("</table>")
	End Sub


	Private Sub AddQuestionListName()
		_htmlString?.Append("<tr>")
		_htmlString?.Append("<td>")
		_htmlString?.Append("<table class='questionListNameTable' style='width: 680px;'>")
		_htmlString?.Append("<tr>")
		_htmlString?.Append("<td style='text-align: center; padding-bottom: 30px;'>")
		' PlainFileName is always shown; the session's Text is added only when the base session
		' has versions, so the heading tells versions of one file apart.
		_htmlString?.Append(_session.BaseSession.PlainFileName)

		If _session.BaseSession.HasVersions Then
			_htmlString?.Append(" " & _session.Text)
		End If

		_htmlString?.Append("</td>")
		_htmlString?.Append("</tr>")
		_htmlString?.Append("</table>")
		_htmlString?.Append("</td>")
		_htmlString?.Append("</tr>")
	End Sub


	''' <summary>
	''' Builds a two-row, four-column grid: created date and question count on the first row,
	''' modified date and version count on the second.
	''' </summary>
	Private Sub AddQuestionListInfo()
		_htmlString?.Append("<tr>")
		_htmlString?.Append("<td style='padding-bottom: 20px;'>")
		_htmlString?.Append("<table class='sessionInfoTable'>")
		_htmlString?.Append("<tr>")

		' DateCreated
		_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.dateCreated) & "</b></td>")
		' The created and modified dates come from the file system for the session's FileName, not
		' from the session data, and use the default date-to-string conversion.
		_htmlString?.Append("<td class='data' nowrap>" & IO.File.GetCreationTime(_session.BaseSession.FileName) & "</td>")

		'Question Count
		_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.questionCount) & "</b></td>")
		_htmlString?.Append("<td class='data' nowrap>" & _session.QuestionCount & "</td>")

		_htmlString?.Append("</tr>")
		_htmlString?.Append("<tr>")

		' Date Modified
		_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.dateModified) & "</b></td>")
		_htmlString?.Append("<td class='data' nowrap>" & IO.File.GetLastWriteTime(_session.BaseSession.FileName) & "</td>")

		' Version Count
		If _session.BaseSession.VersionCount > 0 Then
			_htmlString?.Append("<td class='header' nowrap><b>" & DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.versionCount) & "</b></td>")
			_htmlString?.Append("<td class='data' nowrap>" & _session.BaseSession.VersionCount & "</td>")
		Else
			_htmlString?.Append("<td colspan='2'>&nbsp;</td>")
		End If

		_htmlString?.Append("</tr>")
		_htmlString?.Append("</table>")
		_htmlString?.Append("</td>")
		_htmlString?.Append("</tr>")
	End Sub


	Private Sub AddQuestionList()
		' Numbering is 1-based for display: index 0 is shown as "1. ". Each question gets its own
		' nested table so its number cell and answer cell line up on top.
		For i As Integer = 0 To _session.QuestionCount - 1
			_htmlString?.Append("<tr>")
			_htmlString?.Append("<td>")
			_htmlString?.Append("<table class='questionTable'>")
			_htmlString?.Append("<tr>")
			_htmlString?.Append("<td style='width: 30px; padding-bottom: 10px;'>")
			_htmlString?.Append((i + 1) & ". ")
			_htmlString?.Append("</td>")
			AddCorrectAnswer(_session.Question(i))
			_htmlString?.Append("</tr>")
			_htmlString?.Append("</table>")
			_htmlString?.Append("</td>")
			_htmlString?.Append("</tr>")
		Next

		' This runs on the whole buffer, including the header, CSS and earlier sections, not just
		' the question rows. The builder's contents are then replaced with the result.
		Dim html As String = RemoveEmptySpans(_htmlString)
		_htmlString.Clear().Append(html)
	End Sub

	''' <summary>
	''' Multiple choice, multiple answer and matching are cast as the interface itself, while
	''' numeric, short answer and essay cast question.Base to the concrete type. Any other type gets
	''' a "-" cell. Each branch writes exactly one td.
	''' </summary>
	Private Sub AddCorrectAnswer(question As ITTQuestion)
		If question.TPQuestionType = TTQuestionType.MULTIPLE_CHOICE OrElse question.TPQuestionType = TTQuestionType.MULTIPLE_ANSWER OrElse question.TPQuestionType = TTQuestionType.MATCHING Then
			AddCorrectAnswer(CType(question, ITTMultiChoiceQuestion))
		ElseIf question.TPQuestionType = TTQuestionType.NUMERIC Then
			AddCorrectAnswer(CType(question.Base, NumericResponseQuestion))
		ElseIf question.TPQuestionType = TTQuestionType.SHORT_ANSWER Then
			AddCorrectAnswer(CType(question.Base, ShortAnswerQuestion))
		ElseIf question.TPQuestionType = TTQuestionType.ESSAY Then
			AddCorrectAnswer(CType(question.Base, EssayQuestion))
		Else
			_htmlString?.Append("<td style='padding-bottom: 10px;'>-</td>")
		End If
	End Sub


	''' <summary>
	''' Both branches need baseQuestion because GetBullet turns an answer index into its display
	''' bullet.
	''' </summary>
	Private Sub AddCorrectAnswer(question As ITTMultiChoiceQuestion)
		Dim baseQuestion As MultiChoiceQuestion = CType(question.Base, MultiChoiceQuestion)
		_htmlString?.Append("<td style='padding-bottom: 10px;'>")

		If question.TPQuestionType = TTQuestionType.MATCHING Then
			Dim matchingQuestion As MatchingQuestion = DirectCast(question.Base, MatchingQuestion)
			' There is one slot per match. Each slot gets the bullet of the answer that is the
			' same object (Is, reference identity) as that match's answer. For example, if match 0
			' points at the third answer, slot 0 holds GetBullet(2).
			Dim bullets(matchingQuestion.MatchCount - 1) As String

			For i As Integer = 0 To matchingQuestion.MatchCount - 1
				For j As Integer = 0 To question.AnswerCount - 1
					If question.Answers(j) Is matchingQuestion.Match(i).Answer Then
						bullets(i) = CType(matchingQuestion, MultiChoiceQuestion).GetBullet(j)
						Exit For
					End If
				Next
			Next
			' Matching bullets are joined with ", " in match order.
			_htmlString?.Append(Join(bullets, ", "))
		Else
			' Ungraded questions show "-". Graded ones list the bullet of every answer marked
			' correct, in answer order, joined with "; ".
			If question.IsGraded Then
				Dim correctBullets As New List(Of String)

				For i As Integer = 0 To question.AnswerCount - 1
					If question.Answers(i).IsCorrect Then
						correctBullets.Add(baseQuestion.GetBullet(i))
					End If
				Next

				_htmlString?.Append(Join(correctBullets.ToArray, "; "))
			Else
				_htmlString?.Append("-")
			End If
		End If

		_htmlString?.Append("</td>")
	End Sub

	''' <summary>
	''' Builds up to two parts. With only an acceptable value: "Acceptable value: 5". With only a
	''' range of 1 to 10: "Range: {1, 10}". With both, the two are joined by "&lt;br&gt;". With
	''' neither, the cell shows "-".
	''' </summary>
	Private Sub AddCorrectAnswer(question As NumericResponseQuestion)
		Dim answerString As String = Nothing

		If HasAcceptableValue(question) Then answerString = DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.acceptableValue) & " " & question.AcceptableValue
		If HasRange(question) Then
			' A range that follows an acceptable value is put on a new line. Otherwise the string
			' starts empty so the range text is the whole answer.
			If Not IsNothing(answerString) Then
				answerString &= "<br>"
			Else
				answerString = ""
			End If

			answerString &= DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.range) & " {" & question.MinimumValue & ", " & question.MaximumValue & "}"
		End If

		_htmlString?.Append("<td style='padding-bottom: 10px;'>")

		If Not String.IsNullOrEmpty(answerString) Then
			_htmlString?.Append(answerString)
		Else
			_htmlString?.Append("-")
		End If

		_htmlString?.Append("</td>")
	End Sub


	Private Sub AddCorrectAnswer(question As ShortAnswerQuestion)
		_htmlString?.Append("<td style='padding-bottom: 10px;'>")

		If question.KeywordCount > 0 Then
			' Keywords are HTML-encoded after being joined with "; ", so keyword text cannot add
			' markup to the report.
			_htmlString?.Append(DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.keywords) & " " & HTMLEncode(Join(question.Keywords.ToArray, "; ")))
		Else
			_htmlString?.Append("-")
		End If

		_htmlString?.Append("</td>")
	End Sub

	Private Sub AddCorrectAnswer(question As EssayQuestion)
		_htmlString?.Append("<td style='padding-bottom: 10px;'>")

		' The rationale is written as HTML without encoding, using the version with full image
		' paths so that images resolve in the report.
		If Not String.IsNullOrEmpty(question.HTMLRationale) Then
			_htmlString?.Append(String.Format("{0}", question.HTMLRationaleWithFullImagePaths))
		Else
			_htmlString?.Append("-")
		End If

		_htmlString?.Append("</td>")
	End Sub
	
	''' <summary>
	''' The answer key has no export data, so this returns Nothing.
	''' </summary>
	Protected Overrides Function initializeExportData() As TTBaseReportExportData
		Return Nothing
	End Function
End Class
