' Builds a printable blank question sheet from one session's question list. The sheet has name and
' date blanks, the list's name, then each question numbered in order with its narrative, its
' prompt and, for choice-type questions, the lettered answers. Fonts and sizes in the styles come
' from the session's template, so a session must be set before the styles are written.
' DisplayReport runs the three section helpers inside one 700-pixel table. AddQuestionList calls
' the narrative, question and answer helpers for each question, then strips empty spans from the
' finished markup. No export data is produced.
Imports System.Text.RegularExpressions
Imports Turning.TTSessionLibrary

Public Class TTStudentQuestionListReport
    Inherits TTBaseSessionReport

    Public Sub New()
        ' Title and type are fixed here. Under STUDENT_QUESTION_LIST, the base run writes the
        ' no-data message instead of the body when the list has no questions.
        Me._reportTitle = My.Resources.Localization.studentQuestionList
        Me._reportType = ReportTypes.STUDENT_QUESTION_LIST
    End Sub

#Region "Private Methods"

    ''' <summary>
    ''' Adds the sheet's styles after the base styles. Question rows, answer tables and the
    ''' narrative container take their font family and pixel size from the session template, read
    ''' directly from _session, so _session must be set when this runs.
    ''' </summary>
    Protected Overrides Sub AddCSS()
        MyBase.AddCSS()
        _htmlString?.Append("table.testHeaderTable {" & vbNewLine)
        _htmlString?.Append(vbTab & "font-weight: normal;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: 14px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.testHeaderTable td {" & vbNewLine)
        _htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.questionListNameTable {" & vbNewLine)
        _htmlString?.Append(vbTab & "font-weight: bold;" & vbNewLine)
        _htmlString?.Append(vbTab & "text-decoration: underline;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: 18px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.questionListNameTable td {" & vbNewLine)
        _htmlString?.Append(vbTab & "text-align: center;" & vbNewLine)
        _htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.questionTable {" & vbNewLine)
        _htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
        _htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
        _htmlString?.Append(vbTab & "margin-top: 0px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.questionTable td {" & vbNewLine)
        _htmlString?.Append(vbTab & "word-wrap: break-word;" & vbNewLine)
        _htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.questionTable tr.question {" & vbNewLine)
        _htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.QuestionFont & ";" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.QuestionFontSize & "px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.answersTable {" & vbNewLine)
        _htmlString?.Append(vbTab & "border-collapse: collapse;" & vbNewLine)
        _htmlString?.Append(vbTab & "border-spacing: 0px;" & vbNewLine)
        _htmlString?.Append(vbTab & "margin-top: 0px;" & vbNewLine)
        _htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.AnswerFont & ";" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.AnswerFontSize & "px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("table.answersTable td {" & vbNewLine)
        _htmlString?.Append(vbTab & "word-wrap: break-word;" & vbNewLine)
        _htmlString?.Append(vbTab & "vertical-align: top;" & vbNewLine)
        _htmlString?.Append(vbTab & "text-align: left;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

        _htmlString?.Append("#NarrativeDivParent {" & vbNewLine)
        _htmlString?.Append(vbTab & "font-family: " & _session.BaseSession.Template.NarrativeFont & ";" & vbNewLine)
        _htmlString?.Append(vbTab & "font-size: " & _session.BaseSession.Template.NarrativeFontSize & "px;" & vbNewLine)
        _htmlString?.Append("}" & vbNewLine & vbNewLine)

    End Sub

    ''' <summary>
    ''' Updates the html string given the Test doc, if given.
    ''' </summary>
    ''' <remarks>
    ''' Modifications:
    '''     3/3/09     Updated so that question images appear on reports
    '''    10/06/11    Changed to load test as an argument so that this form
    '''                and the new simple report are independent.
    ''' </remarks>
    Protected Overrides Sub DisplayReport()
        ' Each section helper appends one row to this outer table and nests its own inner table
        ' inside that row's single cell.
        _htmlString?.Append("<table style='width: 700px;'>")

        'Add Test Info
        AddNameAndDateFields()

        'Add the name of each Questions List
        AddQuestionListName()

        AddQuestionList()

        _htmlString?.Append("</table>")
    End Sub

    ''' <summary>
    ''' Writes the blank Name and Date lines on one row, with Name aligned left and Date aligned
    ''' right.
    ''' </summary>
    Private Sub AddNameAndDateFields()
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td>")
        _htmlString?.Append("<table class='testHeaderTable' style='width: 100%'>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td style='padding-bottom: 30px; text-align: left;'>" & _
                            Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.name) & " <b>__________________________________________</b></td>")
        _htmlString?.Append("<td style='padding-bottom: 30px; text-align: right;'>" & _
                            Common.DisplayString(My.Resources.Localization.FieldColon, My.Resources.Localization.dateLabel) & " <b>_________________________</b></td>")
        _htmlString?.Append("</tr>")
        _htmlString?.Append("</table>")
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")
    End Sub

    ''' <summary>
    ''' Shows the session's plain file name as an underlined, centered, bold heading.
    ''' </summary>
    Private Sub AddQuestionListName()
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td>")
        _htmlString?.Append("<table class='questionListNameTable' style='width: 100%'>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td style='padding-bottom: 30px;'>")
        _htmlString?.Append(_session.BaseSession.PlainFileName)
        ' Versioned sessions add the list's Text after a space; other sessions show the file name
        ' alone.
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
    ''' Writes one nested questionTable per question, numbered from 1 by loop index. The table uses
    ''' page-break-inside avoid so a question and its choices are kept on one printed page where
    ''' possible.
    ''' </summary>
    Private Sub AddQuestionList()
        For i As Integer = 0 To _session.QuestionCount - 1
            _htmlString?.Append("<tr>")
            _htmlString?.Append("<td>")
            _htmlString?.Append("<table class='questionTable' style='page-break-inside: avoid;'>")

            ' The narrative is written before the question so it sits above it. addNarrative
            ' decides whether the same narrative was already shown for the previous question.
            addNarrative(_session.Question(i), i)
            AddQuestion(_session.Question(i), i)

            ' Only multiple choice, true/false, Likert and matching questions list answer choices.
            ' Other types get just the prompt and the spacer row.
            If _session.Question(i).TPQuestionType = TTQuestionType.MultipleChoiceQuestion OrElse _
                    _session.Question(i).TPQuestionType = TTQuestionType.TrueFalseQuestion OrElse _
                    _session.Question(i).TPQuestionType = TTQuestionType.LikertQuestion OrElse _
                    _session.Question(i).TPQuestionType = TTQuestionType.MatchingQuestion Then
                AddAnswerChoices(CType(_session.Question(i), ITTMultiChoiceQuestion))
            End If

            ' A blank two-cell row leaves writing space after each question.
            _htmlString?.Append("<tr><td colspan='2' style='height:40;'>&nbsp;</td></tr>")

            _htmlString?.Append("</table>")
            _htmlString?.Append("</td>")

            _htmlString?.Append("</tr>")

        Next

        ''''''''''''''''''''
        'remove empty spans
        ''''''''''''''''''''
        Dim cleanedHtml As String = TTBaseReport.RemoveEmptySpans(_htmlString)
        ' The cleanup runs once, after the loop, over the entire builder, including the header
        ' written before DisplayReport. Its result replaces the builder's contents.
        _htmlString.Clear().Append(cleanedHtml)


    End Sub

    ''' <summary>
    ''' When the question has HTML, its HTMLWithFullImagePaths form is used. Otherwise plain text is
    ''' HTML-encoded, and a question with neither shows its base EmptyQuestionText.
    ''' </summary>
    Private Sub AddQuestion(ByVal question As ITTQuestion, ByVal index As Integer)
        Dim questionString As String = Nothing
        If Not String.IsNullOrEmpty(question.HTML) Then
            questionString = question.HTMLWithFullImagePaths
        ElseIf Not String.IsNullOrEmpty(question.Text) Then
            questionString = System.Web.HttpUtility.HtmlEncode(question.Text)
        Else
            questionString = question.Base.EmptyQuestionText
        End If

        _htmlString?.Append("<tr class='question' style='page-break-inside: avoid;'>")

        ' When the prompt's first line has a line height, the number cell copies it, so a number
        ' such as 3. for index 2 lines up with that first line. Otherwise no line height is set on
        ' the number cell.
        Dim questionLineHeight As String = HTMLUtilities.FindFirstLineHeight(questionString)

        If Not questionLineHeight Is Nothing Then
            _htmlString?.Append(String.Format("<td style='width: 30px; line-height: {0};'>{1}.</td>", questionLineHeight, index + 1))
        Else
            _htmlString?.Append(String.Format("<td style='width: 30px;'>{0}.</td>", index + 1))
        End If

        ' The prompt fills the 630-pixel second column; together with the 30-pixel number column
        ' it fits inside the 700-pixel outer table.
        _htmlString?.Append("<td style='width: 630px;'>" & questionString & "</td>")
        _htmlString?.Append("</tr>")
    End Sub

    ''' <summary>
    ''' Renders the answer choices in the question's second column. Each answer's markup is chosen
    ''' in the same order as for prompts: HTML, then encoded plain text, then a placeholder. The
    ''' markup is then cleaned of empty elements and an outer paragraph before being written beside
    ''' its bullet from GetBullet.
    ''' </summary>
    Private Sub AddAnswerChoices(ByVal question As ITTMultiChoiceQuestion)
        Dim q As MultiChoiceQuestion = CType(question.Base, MultiChoiceQuestion)

        '''''''''''
        'Variables
        '''''''''''
        Dim answerBullet As String = Nothing
        Dim answerText As String = Nothing
        ' Answers normally take almost the whole column. Matching questions narrow this to 300
        ' pixels so the answer list floats beside the 300-pixel match list.
        Dim defaultAnswerWidth As String = "625px;"

        '''''''''''''''''''''''''''''
        'Begin the session question
        '''''''''''''''''''''''''''''
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td>&nbsp;</td>")
        _htmlString?.Append("<td style='padding-top: 16px;'>")

        '''''''''''''''''''''''''''''''''''''
        'Handle Matching Question Exception
        '''''''''''''''''''''''''''''''''''''
        If question.TPQuestionType = TTQuestionType.MatchingQuestion Then
            ' Matches are written first, so their floated list sits to the left of the answers.
            AddMatches(CType(question.Base, MatchingQuestion))
            defaultAnswerWidth = "300px;"
        End If

        _htmlString?.Append("<div style='float: left; width: " & defaultAnswerWidth & "'>")
        _htmlString?.Append("<table class='answersTable' style='float: left; page-break-inside: avoid;'>")

        For ai As Integer = 0 To question.AnswerCount - 1                             '' Get each answer
            '''''''''''''''''''''''''''''
            'Get answer text and bullet
            '''''''''''''''''''''''''''''
            If Not String.IsNullOrEmpty(question.Answers(ai).HTML) Then
                answerText = question.Answers(ai).HTMLWithFullImagePaths
            ElseIf Not String.IsNullOrEmpty(question.Answers(ai).Text) Then
                answerText = System.Web.HttpUtility.HtmlEncode(question.Answers(ai).Text)
            Else
                answerText = MultiChoiceQuestion.EmptyAnswerText
            End If

            'Remove any empty tags that can create odd looking formatting.
            answerText = Regex.Replace(answerText, "<(\w+)\b(?:\s+[\w\-.:]+(?:\s*=\s*(?:""[^""]*""|'[^']*'|[\w\-.:]+))?)*\s*/?>\s*</\1\s*>", String.Empty, RegexOptions.Multiline)
            ' The pattern removes an element whose start tag is followed only by whitespace and
            ' its own end tag. Running it twice also clears one level of nesting: for
            ' <span><b></b></span>, the first pass leaves <span></span> and the second pass
            ' removes it.
            answerText = Regex.Replace(answerText, "<(\w+)\b(?:\s+[\w\-.:]+(?:\s*=\s*(?:""[^""]*""|'[^']*'|[\w\-.:]+))?)*\s*/?>\s*</\1\s*>", String.Empty, RegexOptions.Multiline)
            answerText = answerText.Trim

            'Handle not showing paragraph tags at the front of answers.
            If answerText.StartsWith("<p>", StringComparison.CurrentCultureIgnoreCase) AndAlso _
                    answerText.EndsWith("</p>", StringComparison.CurrentCultureIgnoreCase) Then
                ' Drops 3 characters for <p> and 4 for </p>. For <p>Yes</p>, which has length 10,
                ' Substring(3, 3) gives Yes, and the result is <div>Yes</div>.
                answerText = "<div>" & answerText.Substring(3, answerText.Length - 7) & "</div>"
            End If

            ' The bullet comes from the base multiple-choice question by answer index, and the row
            ' prints it followed by a period.
            answerBullet = q.GetBullet(ai)

            '''''''''''''''''''''''''''
            'Write out the answer html
            '''''''''''''''''''''''''''
            _htmlString?.Append("<tr>")
            _htmlString?.Append("<td style='padding-bottom: 6px;'>" & answerBullet & ". </td>")
            _htmlString?.Append("<td style='padding-bottom: 6px; padding-left: 6px;'>" & answerText & "</td>")
            _htmlString?.Append("</tr>")
        Next

        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")
        ''''''''''''''''''''''
        'End the session list
        ''''''''''''''''''''''
        _htmlString?.Append("</td>")
        _htmlString?.Append("</tr>")

    End Sub

    ''' <summary>
    ''' Writes the matching question's match items as their own floated 300-pixel table. Each item
    ''' uses the same choice of HTML, encoded text or EmptyMatchText, and GetMatchBullet supplies
    ''' its label.
    ''' </summary>
    Private Sub AddMatches(ByVal question As MatchingQuestion)
        Dim matchString As String = Nothing
        _htmlString?.Append("<div style='float: left; width: 300px;'>")
        _htmlString?.Append("<table class='answersTable' style='float: left; position: relative; padding-right: 10px; page-break-inside: avoid;'>")
        For i As Integer = 0 To question.MatchCount - 1
            If Not String.IsNullOrEmpty(question.Match(i).HTML) Then
                matchString = question.Match(i).HTMLWithFullImagePaths
            ElseIf Not String.IsNullOrEmpty(question.Match(i).Text) Then
                matchString = System.Web.HttpUtility.HtmlEncode(question.Match(i).Text)
            Else
                matchString = question.EmptyMatchText
            End If

            _htmlString?.Append("<tr>")
            _htmlString?.Append("<td style='padding-bottom: 6px;'>" & question.GetMatchBullet(i) & ". </td>")
            _htmlString?.Append("<td style='padding-bottom: 6px; padding-left: 6px;'>" & matchString & "</td>")
            _htmlString?.Append("</tr>")
        Next
        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Returning Nothing leaves this report without export data, so the base run skips the common
    ''' export fields.
    ''' </summary>
    Protected Overrides Function InitializeExportData() As TTJavaLibrary.TTBaseReportExportData
        Return Nothing

    End Function

    ''' <summary>
    ''' Adds the Narrative Tab if the Tab has a narrative or has not been grabed with the last 
    ''' question.  
    ''' </summary>
    ''' <param name="question">The question we used to check for a narrative.</param>
    ''' <param name="i">The place in the questions in the LL where we are checking for a narrative.  
    ''' i = 0 means its the first question chosen to be exported or displayed.</param>
    Private Sub addNarrative(ByVal question As ITTQuestion, ByVal i As Integer)
        'There are null guids and empty guids.  The code here is not an error.  
        If question.NarrativeGUID <> Nothing Then
            Dim narrative As String = String.Empty
            ' Starts as a fresh GUID, so it cannot equal the current narrative GUID. If the
            ' question is first in its parent, it stays that way and the narrative is shown.
            Dim before As Guid = Guid.NewGuid
            Dim current As Guid = question.NarrativeGUID
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'I want to put a before and an after guid in here enough to see if current narrative 
            ' is equla to the before narrative and thus should not be shown.  
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            For Each oq In question.Parent.Questions
                ' Walks the parent's questions up to this one by GUID, so before ends as the
                ' narrative GUID of the question directly preceding it. For example, with
                ' questions A, B and C where B and C share narrative N, C finds before equal to N
                ' and skips it, while B finds A's narrative and shows N.
                If question.Base.GUID = oq.Base.GUID Then
                    Exit For
                End If
                before = oq.NarrativeGUID
            Next

            ' A narrative is written only when it differs from the previous question's. A
            ' narrative shared by a run of consecutive questions therefore appears once, above the
            ' first of them, and the same narrative is shown again if it returns after a different
            ' one.
            If Not (before = current) Then
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Gets the current question's narrative based by its Guid. 
                ' System.Guid.Empty - probably shouldn't happen but do you 
                ' want to do this every time through, doubtful.  This would 
                ' happen till we find the narrative that goes with this question
                ' and then we add it to the report page.
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                narrative = question.Parent.Narratives.Find(Function(s) s.GUID = current).GetHTML
                '''''''''''''''''''''''''''''''''''''
                ' add narrative to the report page
                '''''''''''''''''''''''''''''''''''''
                _htmlString?.Append("<br/>")
                ' The narrative row mirrors the question row layout: an empty 30-pixel cell where
                ' the number would be, and the narrative HTML in the 630-pixel column.
                _htmlString?.Append("<tr class='question' style='page-break-inside: avoid;'>")
                _htmlString?.Append("<td style='width: 30px;'> &nbsp;&nbsp;&nbsp; </td>")
                _htmlString?.Append(String.Format("<td style='width: 630px;'><br/> {0}</td>", narrative))
                _htmlString?.Append("</tr>")
            End If
        End If
    End Sub

#End Region

End Class
