' Builds an RTF test-bank file from a TTSession's questions by gathering HTML for every question
' in one module-level StringBuilder and converting it once with GemBox.Document. StartRTFExport
' runs ExportToRTF on a BackgroundWorker and waits for it. ExportToRTF writes a title and then one
' group per question type: short answer, true/false and multiple choice, essay, matching, numeric
' response. Each question's HTML gets a number inserted after its first div tag, followed by ANS,
' rationale, narrative and standards lines, and FinishRTFFile saves the buffer as RTF. The buffer
' and the narrative cache are module-wide, so each export must be started from a fresh
' StartRTFFile call.
Imports Lorvonia.Repository
Imports Lorvonia.Repository.TTLog
Imports GemBox.Document
Imports System.ComponentModel
Imports Turning.TTSessionLibrary
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions

Namespace TurningPoint
    Public Module GemBoxRTFConverter
    ''' <summary>
    ''' Tail of the last converted chunk that AppendToRTF holds back, so text matched by
    ''' CleanRTFString can span two chunks; ExportToRTF resets it to Nothing before each export.
    ''' </summary>
    Private remainder As String
    ''' <summary>
    ''' Keys are RTF unicode-escape names without their backslash, and values are the text written
    ''' inside a Symbol-font group by symbolProcessor. Because VB strings do not escape backslashes,
    ''' values such as "\'a1" reach the RTF exactly as written.
    ''' </summary>
    Public symbolDictionary As New Generic.Dictionary(Of String, String) From {
    {"u8707", "#"},
    {"u8717", "$"},
  {"u913", "A"},
 {"u914", "B"},
 {"u935", "C"},
 {"u916", "D"},
 {"u917", "E"},
 {"u934", "F"},
 {"u915", "G"},
 {"u919", "H"},
 {"u921", "I"},
  {"u977", "J"},
  {"u922", "K"},
  {"u923", "L"},
 {"u924", "M"},
 {"u925", "N"},
  {"u927", "O"},
 {"u928", "P"},
 {"u920", "Q"},
 {"u929", "R"},
 {"u931", "S"},
 {"u932", "T"},
 {"u933", "U"},
 {"u962", "V"},
 {"u937", "W"},
 {"u8727", "*"},
 {"u8722", "-"},
 {"u8773", "@"},
  {"u926", "X"},
 {"u936", "Y"},
 {"u918", "Z"},
 {"u8756", "\\"},
   {"u8869", "^"},
    {"u945", "a"},
 {"u946", "b"},
 {"u967", "c"},
 {"u948", "d"},
 {"u949", "e"},
 {"u981", "f"},
 {"u947", "g"},
  {"u951", "h"},
 {"u953", "i"},
 {"u966", "j"},
 {"u954", "k"},
 {"u955", "l"},
 {"u956", "m"},
 {"u957", "n"},
 {"u959", "o"},
 {"u960", "p"},
 {"u952", "q"},
 {"u961", "r"},
 {"u963", "s"},
 {"u964", "t"},
 {"u965", "u"},
 {"u982", "v"},
 {"u969", "w"},
    {"u958", "x"},
 {"u968", "y"},
 {"u950", "z"},
 {"|", "|"},
     {"u8764", "~"},
 {"u978", "\'a1"},
 {"u8242", "\'a2"},
 {"u8804", "\'a3"},
 {"u8260", "\'a4"},
 {"u8734", "\'a5"},
 {"u402", "\'a6"},
 {"u9827", "\'a7"},
 {"u9830", "\'a8"},
 {"u9829", "\'a9"},
  {"u9824", "\'aa"},
 {"u8596", "\'ab"},
 {"u8592", "\'ac"},
 {"u8593", "\'ad"},
 {"u8594", "\'ae"},
 {"u8595", "\'af"},
 {"u176", "\'b0"},
 {"u177", "\'b1"},
 {"u8243", "\'b2"},
 {"u8805", "\'b3"},
  {"u215", "\'b4"},
 {"u8733", "\'b5"},
 {"u8706", "\'b6"},
 {"u8226", "\'b7"},
 {"u247", "\'b8"},
 {"u8800", "\'b9"},
 {"u8801", "\'ba"},
 {"u8776", "\'bb"},
   {"u8230", "\'bc"},
 {"u10072", "\'bd"},
 {"u8213", "\'be"},
 {"u8629", "\'bf"},
 {"u8501", "\'c0"},
 {"u8465", "\'c1"},
 {"u8476", "\'c2"},
 {"u8472", "\'c3"},
 {"u8855", "\'c4"},
 {"u8853", "\'c5"},
 {"u8709", "\'c6"},
 {"u8745", "\'c7"},
 {"u8746", "\'c8"},
 {"u8835", "\'c9"},
 {"u8839", "\'ca"},
 {"u8836", "\'cb"},
 {"u8834", "\'cc"},
 {"u8838", "\'cd"},
 {"u8712", "\'ce"},
 {"u8713", "\'cf"},
 {"u8736", "\'d0"},
 {"u8711", "\'d1"},
 {"u174", "\'d2"},
 {"u8482", "\'d4"},
 {"u8719", "\'d5"},
 {"u8730", "\'d6"},
 {"u8901", "\'d7"},
 {"u172", "\'d8"},
 {"u8743", "\'d9"},
 {"u8744", "\'da"},
 {"u8660", "\'db"},
 {"u8656", "\'dc"},
 {"u8657", "\'dd"},
 {"u8658", "\'de"},
 {"u8659", "\'df"},
 {"u9674", "\'e0"},
 {"u12296", "\'e1"},
 {"u160", "\'e4"},
 {"u8721", "\'e5"},
 {"u230", "\'e6"},
 {"u231", "\'e7"},
 {"u232", "\'e8"},
 {"u-22766", "\'e9"},
 {"u234", "\'ea"},
 {"u-22762", "\'eb"},
 {"u236", "\'ec"},
 {"u237", "\'ed"},
 {"u238", "\'ee"},
 {"u239", "\'ef"},
 {"u12297", "\'f1"},
 {"u8747", "\'f2"},
 {"u8992", "\'f3"},
 {"u8993", "\'f5"},
 {"u248", "\'f8"},
 {"u249", "\'f9"},
 {"u250", "\'fa"},
 {"u251", "\'fb"},
 {"u253", "\'fd"},
 {"u254", "\'fe"}
}


    ''' <summary>
    ''' Receives every HTML snippet of an export in order. Nothing reaches disk until FinishRTFFile
    ''' converts this buffer and saves it.
    ''' </summary>
    Private rtfHTML As New StringBuilder()
    ''' <summary>
    ''' Cache of narratives already written in the current section, keyed by narrative GUID, holding
    ''' the " NAR: name &lt;br/&gt;" metadata that questions sharing that narrative append to their
    ''' own lines.
    ''' </summary>
    Private existingNarratives As New SortedList(Of Guid, String)

    ''' <summary>
    ''' A new worker is created for every export; its DoWork handler runs ExportToRTF with the
    ''' fields set by StartRTFExport.
    ''' </summary>
    Private WithEvents exportWorker As BackgroundWorker
    Private _questionList As TTSession
    Private _destination As String

    ''' <summary>
    ''' Hands the session and destination to the worker through module fields and then blocks the
    ''' caller until the export ends, so only one export runs at a time through this module.
    ''' </summary>
    Public Sub StartRTFExport(questionlist As TTSession, destination As String)
      _questionList = questionlist
      _destination = destination
      exportWorker = New BackgroundWorker

      ' The worker starts before the progress display is raised, so the export may already be
      ' running while progress is shown.
      exportWorker.RunWorkerAsync()
      '#37954: Exporting to RTF caused temporary high memory usage (log spike in ram)
      Dim progressKey As Integer
      RaiseStartProgress(My.Resources.Localization.ExportingToRTF, True, False, progressKey)
      ' Polls every 100 ms, and Application.DoEvents keeps the calling thread's window messages
      ' processed, so the UI stays responsive while this method does not return until the worker
      ' finishes.
      While exportWorker.IsBusy
        Threading.Thread.Sleep(100)
        Application.DoEvents()
      End While
      RaiseStopProgress(progressKey)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Any exception that escapes the per-question handlers ends the
    ''' whole export with a single failure message, and FinishRTFFile is then never reached, so no
    ''' output file is written.
    ''' </summary>
    Private Sub ExportToRTF(questionList As TTSession)
      Dim title As String = IO.Path.GetFileNameWithoutExtension(questionList.FileName)
      Dim fileName As String = _destination

      ' This path is passed down as the url argument of every writer. In the buffered path the
      ' content stays in rtfHTML, and only OLD_writteHTMLOnRTFFile writes a file here.
      Dim tempFile As String = questionList.WorkingDirectory & Guid.NewGuid.ToString & ".html" 'temp fife used to shredd the html and later add it to the rtf file


      Try
        ' If start new file exists already delete it so we can get the same amount of rationales for every export.
        If IO.File.Exists(fileName) Then
          IO.File.Delete(fileName)
        End If

        ' Resets the HTML buffer and the chunk remainder, so content from an earlier export cannot
        ' leak into this one.
        StartRTFFile()
        remainder = Nothing
        writteHTMLOnRTFFile(HTMLHeader("title", title), tempFile, fileName)

        'EXPORT SHORT ANSWER 
        NewSection()

        ' Each group is preceded by NewSection, which clears the narrative cache, so a narrative
        ' shared across groups is written again in each group where it appears.
        ShortAnswerToRTF(questionList.Questions.Where(Function(s) s.TPQuestionType = TTQuestionType.ShortAnswer), tempFile, fileName)

        'EXPORT TRUE/FALSE & MULTIPLE CHOICE
        NewSection()

        ' True/false and multiple-choice questions go to one method, which splits them into two
        ' headed groups.
        MultiChoiceToRTF(questionList.Questions.Where(Function(s) s.TPQuestionType = TTQuestionType.TrueFalse Or s.TPQuestionType = TTQuestionType.MultipleChoice), tempFile, fileName)



        'ESSAY
        NewSection()

        EssayToRTF(questionList.Questions.Where(Function(s) s.TPQuestionType = TTQuestionType.Essay), tempFile, fileName)


        'MATCHING
        NewSection()

        MatchingToRTF(questionList.Questions.Where(Function(s) s.TPQuestionType = TTQuestionType.Matching), tempFile, fileName)


        'NUMERIC RESPONSE
        NewSection()

        NumericResponseToRTF(questionList.Questions.Where(Function(s) s.TPQuestionType = TTQuestionType.NumericResponse), tempFile, fileName)


        ' Converts the whole buffer at once. An exception here is rethrown and reported by the
        ' Catch below as a failed export.
        FinishRTFFile(fileName)

        RaiseDisplayMessage(Common.DisplayString(My.Resources.Localization.ExportOKRTF, title), MsgBoxStyle.OkOnly, My.Resources.Localization.Export)
      Catch ex As Exception
        ' Something failed this all or nothing
        RaiseDisplayMessage(Common.DisplayString(My.Resources.Localization.ExportNoOKRTF, title), MsgBoxStyle.OkOnly, My.Resources.Localization.Export)
      End Try


    End Sub
    'MATCHING
    Private Sub MatchingToRTF(questions As Generic.IEnumerable(Of TTQuestion), url As String, pathFile As String)
      ' questions is a deferred LINQ filter, so Count and the later For Each both re-run the type
      ' test over the session's questions. A group with no questions writes nothing, not even its
      ' header.
      If questions.Count = 0 Then Exit Sub

      writteHTMLOnRTFFile(HTMLHeader("matching"), url, pathFile)
      Dim count As Integer = 1
      For Each q As TTQuestion In questions
        ' This implicit cast sits outside the Try, so if it throws, the per-question handler does
        ' not catch it and ExportToRTF's handler ends the whole export.
        Dim questionrtfwithimagepaths As MatchingQuestion = q
        Try

          Dim narrativeMetadata As String = ""
          If q.NarrativeGUID <> Guid.Empty Then
            ' Writes the narrative block before the question the first time its GUID is seen in
            ' this section. Later questions only receive the metadata string.
            narrativeMetadata = addNarrative(q.QuestionListParent, questionrtfwithimagepaths, url, pathFile)
          End If
          Dim questionHtml As String = questionrtfwithimagepaths.HTMLWithFullImagePaths
          ' The question number is inserted just inside the opening div. For example, the third
          ' matching question whose HTML starts with "<div>" becomes "<div>3. ...".
          HtmlShredder(questionHtml.Insert(PositionInsertCardinal(questionHtml), CStr(count) & ". "), url, pathFile)

          Dim labelIndex As Integer
          ' Matches are always labelled with lowercase letters a to j, whatever bullet style the
          ' question has. An eleventh match throws on letters(10), and the Catch below turns that
          ' into a failure line.
          Dim letters As List(Of String) = bullletInput(TTBulletStyle.LowercaseAlpha)

          'Gets the StimulusMatchblank at first and then the TextAreablank for MultipleChoice 
          labelIndex = 0
          ' Lists the match stems first, labelled a., b., and so on.
          For Each matchblank As MatchingQuestion.MatchAnswer In questionrtfwithimagepaths.Matches

            HtmlShredder(matchblank.HTMLWithFullImagePaths.Insert(PositionInsertCardinal(matchblank.HTMLWithFullImagePaths), letters(labelIndex) & ". "), url, pathFile) 'Space for labels and symbols
            labelIndex += 1
          Next
          'Gets answers for the multiple choice part
          labelIndex = 1
          ' Lists the answer choices next, numbered from 1 through the MultiChoiceQuestion view of
          ' the same question.
          For Each answer As TTAnswer In CType(questionrtfwithimagepaths, MultiChoiceQuestion).Answers
            HtmlShredder(answer.HTMLWithFullImagePaths.Insert(PositionInsertCardinal(answer.HTMLWithFullImagePaths), CStr(labelIndex) & ". "), url, pathFile) 'Space for labels and symbols
            labelIndex += 1
          Next
          'Converting Index for answer
          labelIndex = 1
          ' The letter is the match's label. The number is the position, counting from 1, of the
          ' answer whose HTML equals the match's answer. For example, if match 2's answer equals
          ' Answers(0), the line is "b. ANS: 1". With no equal answer the number stays empty, and
          ' with several equal answers the last one wins.
          For Each answer As MatchingQuestion.MatchAnswer In questionrtfwithimagepaths.Matches
            Dim responseMessage As String = "ANS: "
            Dim matchAnswer As String = ""
            For letter As Integer = 0 To CType(questionrtfwithimagepaths, MultiChoiceQuestion).Answers.Count - 1
              If answer.Answer.HTML = CType(questionrtfwithimagepaths, MultiChoiceQuestion).Answers(letter).HTML Then
                matchAnswer = CStr(letter + 1)
              End If
            Next
            writteHTMLOnRTFFile("<div>" & letters(labelIndex - 1) & ". " & responseMessage & matchAnswer & "</div>", url, pathFile)
            labelIndex += 1
          Next
          ' Nothing is passed as the answer, so WriteMetadata adds no ANS line here; the per-match
          ' ANS lines above take its place.
          WriteMetadata(q, Nothing, narrativeMetadata, url, pathFile)

        Catch ex As Exception
          ' Skip this question
          RaiseDisplayMessage(Common.DisplayString(My.Resources.Localization.QuestionRTFExportFailure, q.Text), MsgBoxStyle.OkOnly, Application.ProductName)
          ' The user is told which question failed, and the error is logged before the loop moves
          ' on.
          TTLog.LogMessage(LogEventType.Error, ex.Message, TTUI.TTExceptionForm.RecursiveExceptionText(ex, 3))

          ' The failed question still gets a numbered placeholder line, so the numbers of the
          ' questions after it stay aligned with their position.
          writteHTMLOnRTFFile(String.Format("<span>{0}. <strong>{1}</strong></span>", count, My.Resources.Localization.QuestionRTFExportFailed), url, pathFile)
        End Try
        count += 1
      Next
    End Sub
    'ESSAY

    Private Sub EssayToRTF(questions As Generic.IEnumerable(Of TTQuestion), url As String, pathFile As String)
      ' Each essay gets its number and then a fixed ANS text from resources, since essays have no
      ' stored answer.
      If questions.Count = 0 Then Exit Sub

      writteHTMLOnRTFFile(HTMLHeader("essay"), url, pathFile)

      Dim count As Integer = 1
      For Each q As TTQuestion In questions
        Try
          Dim essay As EssayQuestion = q
          Dim narrativeMetadata As String = ""
          If q.NarrativeGUID <> Guid.Empty Then
            narrativeMetadata = addNarrative(q.QuestionListParent, essay, url, pathFile)

          End If

          Dim questionHtml As String = essay.HTMLWithFullImagePaths
          Dim insertPosition As Int32
          insertPosition = PositionInsertCardinal(questionHtml)
          'It will insert between the end of $CardinalNumber/$Label and the start or beginings of the Html 
          HtmlShredder(questionHtml.Insert(insertPosition, CStr(count) & ". "), url, pathFile)
          ' AnswersWillVary is not empty, so every essay gets an ANS line.
          WriteMetadata(q, My.Resources.Localization.AnswersWillVary, narrativeMetadata, url, pathFile)

        Catch ex As Exception
          ' Skip this question
          RaiseDisplayMessage(Common.DisplayString(My.Resources.Localization.QuestionRTFExportFailure, q.Text), MsgBoxStyle.OkOnly, Application.ProductName)
          TTLog.LogMessage(LogEventType.Error, ex.Message, TTUI.TTExceptionForm.RecursiveExceptionText(ex, 3))

          writteHTMLOnRTFFile(String.Format("<span>{0}. <strong>{1}</strong></span>", count, My.Resources.Localization.QuestionRTFExportFailed), url, pathFile)
        End Try
        count += 1
      Next
    End Sub

    ''' <summary>
    ''' Appends, in this order, the ANS line, the rationale, the narrative metadata and the
    ''' standards. When answer is Nothing or empty, no ANS line is written.
    ''' </summary>
    Public Sub WriteMetadata(q As TTQuestion, answer As String, narrMetadata As String, url As String, pathFile As String)
      Dim ansString As String = String.Empty

      ' With a rationale present, ANS is written at once so it comes before the rationale. Without
      ' one, ANS waits in ansString and goes out in the same write as the standards. In both cases
      ' ANS is the first line after the question.
      If Not String.IsNullOrEmpty(answer) Then
        If Not String.IsNullOrEmpty(q.HTMLRationale) Then
          writteHTMLOnRTFFile(String.Format("<br/>ANS: {0}", answer), url, pathFile)
        Else
          ansString += String.Format("<br/>ANS: {0}", answer)
        End If
      End If

      Try
        ' A failing rationale is replaced by a localized note, and the standards lines are still
        ' written.
        addRationaleToRTF(q, url, pathFile)

      Catch ex As Exception
        writteHTMLOnRTFFile(String.Format("<br/><span><strong>{0}</strong></span>", My.Resources.Localization.RTFExport_RationaleFailed), url, pathFile)
      End Try

      ' add standards
      ansString += "<br/>" & IIf(narrMetadata <> "", narrMetadata, "") & AddStandardsToRTF(q) & "<br/>"
      ' Always writes at least two line breaks, even when there is no answer, narrative or
      ' standards.
      writteHTMLOnRTFFile(ansString, url, pathFile)

    End Sub

#Region "Question Writing RTF"
    'MULTI CHOICE

    Private Sub MultiChoiceToRTF(questions As Generic.IEnumerable(Of TTQuestion), url As String, pathFile As String)
      ' Makes two passes over the same filtered list: the first writes only true/false questions,
      ' and the second writes only the others. Each pass has its own numbering starting at 1.
      If questions.Count = 0 Then Exit Sub

      ' Each flag makes its group header appear once, just before the first question of that kind.
      ' A pass with no matching questions writes no header.
      Dim multiplechoice As Boolean = True
      Dim truefalse As Boolean = True

      Dim count As Integer = 1

      For Each q As TTQuestion In questions
        ' The casts in both passes sit outside the Try, so a question that is not a
        ' MultiChoiceQuestion ends the whole export instead of being skipped.
        Dim question As MultiChoiceQuestion = q

        Dim answerCount As Integer = question.AnswerCount

        Dim narrativeMetadata As String = ""

        ' -- Render True / False questions
        If question.TrueFalse Then
          Try
            If truefalse Then  'Put a Header always when there are TF Questions on the RTF file
              truefalse = False 'So header is only created once in the document
              writteHTMLOnRTFFile(HTMLHeader("truefalse"), url, pathFile)
            End If
            If q.NarrativeGUID <> Guid.Empty Then
              narrativeMetadata = addNarrative(q.QuestionListParent, question, url, pathFile)
            End If

            Dim insertPosition As Int32
            insertPosition = PositionInsertCardinal(question.HTMLWithFullImagePaths)
            'It will insert between the end of $CardinalNumber/$Label and the start or beginings of the Html 
            HtmlShredder(question.HTMLWithFullImagePaths.Insert(insertPosition, CStr(count) & ". "), url, pathFile)

            'RenderAnswerS
            Dim answerTF As String = Nothing 'False on True False Question
            ' The correct answer's text decides the letter: exactly "True" gives "T", and anything
            ' else gives "F". If no answer is marked correct, answerTF stays Nothing and no ANS
            ' line is written. If several are marked correct, the last one wins.
            For Each answer As TTAnswer In question.Answers
              If answer.IsCorrect Then
                answerTF = If(answer.Text = "True", "T", "F")
              End If
            Next
            WriteMetadata(q, answerTF, narrativeMetadata, url, pathFile)

          Catch ex As Exception
            ' This pass reports failures through the exception dialog instead of a message and a
            ' log entry, but it still writes the numbered failure line.
            TTUI.TTExceptionForm.DisplayError(ex, Common.DisplayString(My.Resources.Localization.QuestionRTFExportFailure, q.Text), Nothing)

            writteHTMLOnRTFFile(String.Format("<span>{0}. <strong>{1}</strong></span>", count, My.Resources.Localization.QuestionRTFExportFailed), url, pathFile)
          End Try

          count += 1
        End If


      Next
      ' The multiple-choice group starts its own numbering at 1 and its own narrative section, so
      ' a narrative already written for a true/false question is written again here.
      count = 1
      NewSection()
      For Each q As TTQuestion In questions

        Dim question As MultiChoiceQuestion = q

        If question.TrueFalse = False Then 'this are the multiple choice
          Try
            Dim responseMessage As String = ""
            Dim narrativeMetadata As String = ""
            If multiplechoice Then
              multiplechoice = False
              writteHTMLOnRTFFile(HTMLHeader("multichoice"), url, pathFile)
            End If

            If q.NarrativeGUID <> Guid.Empty Then
              narrativeMetadata = addNarrative(q.QuestionListParent, question, url, pathFile)
            End If

            Console.WriteLine(q.HTML)
            Dim insertPosition As Int32
            insertPosition = PositionInsertCardinal(question.HTMLWithFullImagePaths)
            'It will insert between the end of $CardinalNumber/$Label and the start or beginings of the Html
            HtmlShredder(question.HTMLWithFullImagePaths.Insert(insertPosition, CStr(count) & ". "), url, pathFile)

            ' The labels follow the question's bullet style, and each list holds ten entries, so
            ' an eleventh answer throws and is handled by the Catch as a failed question.
            Dim letters As List(Of String) = bullletInput(question.BulletStyle)
            Dim labelIndex As Integer = 0

            ' Every correct label is collected in order. For example, with lowercase style and
            ' answers 1 and 3 correct, responseMessage becomes "a, c".
            For Each answer As TTAnswer In question.Answers
              insertPosition = PositionInsertCardinal(answer.HTMLWithFullImagePaths)
              HtmlShredder(answer.HTMLWithFullImagePaths.Insert(insertPosition, letters(labelIndex) & ". "), url, pathFile) 'Space for labels and symbols
              If answer.IsCorrect Then
                If responseMessage = String.Empty Then
                  responseMessage = letters(labelIndex)
                Else
                  responseMessage = String.Join(", ", responseMessage, letters(labelIndex))
                End If
              End If
              labelIndex += 1
            Next

            WriteMetadata(q, responseMessage, narrativeMetadata, url, pathFile)

          Catch ex As Exception
            ' Skip this question
            RaiseDisplayMessage(Common.DisplayString(My.Resources.Localization.QuestionRTFExportFailure, q.Text), MsgBoxStyle.OkOnly, Application.ProductName)
            TTLog.LogMessage(LogEventType.Error, ex.Message, TTUI.TTExceptionForm.RecursiveExceptionText(ex, 3))

            writteHTMLOnRTFFile(String.Format("<span>{0}. <strong>{1}</strong></span>", count, My.Resources.Localization.QuestionRTFExportFailed), url, pathFile)
          End Try

          count += 1
        End If

      Next

    End Sub

#Region "QuestionTypes"
    ''' <summary>
    ''' The ANS line lists the stored keywords. When there are none, it falls back to the resource
    ''' text used for essays.
    ''' </summary>
    Private Sub ShortAnswerToRTF(questions As Generic.IEnumerable(Of TTQuestion), url As String, pathFile As String)
      If questions.Count = 0 Then Exit Sub

      writteHTMLOnRTFFile(HTMLHeader("shortanswer"), url, pathFile)

      Dim count As Integer = 1
      For Each q As TTQuestion In questions
        Try
          Dim question As ShortAnswerQuestion = q
          Dim narrativeMetadata As String = ""
          If q.NarrativeGUID <> Guid.Empty Then
            narrativeMetadata = addNarrative(q.QuestionListParent, question, url, pathFile)
          End If
          Dim insertPosition As Int32
          insertPosition = PositionInsertCardinal(question.HTMLWithFullImagePaths)
          'It will insert between the end of $CardinalNumber/$Label and the start or beginings of the Html 
          HtmlShredder(question.HTMLWithFullImagePaths.Insert(insertPosition, CStr(count) & ". "), url, pathFile)
          'Write metadata and show all possible answers if they exist
          Dim answer As String = ""
          ' The keywords are joined in their stored order with ", ", so "cell" and "nucleus"
          ' become "cell, nucleus".
          For Each key As String In question.Keywords
            If answer = "" Then
              answer = key
            Else
              answer &= ", " & key
            End If
          Next
          'TP-2263: display the text "Answers will vary." by default when no answer is present for Short Answer questions 
          If (String.IsNullOrEmpty(answer)) Then answer = My.Resources.Localization.AnswersWillVary
          WriteMetadata(q, answer, narrativeMetadata, url, pathFile)

        Catch ex As Exception
          ' Skip this question
          RaiseDisplayMessage(Common.DisplayString(My.Resources.Localization.QuestionRTFExportFailure, q.Text), MsgBoxStyle.OkOnly, Application.ProductName)
          TTLog.LogMessage(LogEventType.Error, ex.Message, TTUI.TTExceptionForm.RecursiveExceptionText(ex, 3))

          writteHTMLOnRTFFile(String.Format("<span>{0}. <strong>{1}</strong></span>", count, My.Resources.Localization.QuestionRTFExportFailed), url, pathFile)
        End Try
        count += 1
      Next
    End Sub
    ''' <summary>
    ''' The ANS line shows the question's AcceptableValue. An empty value gets no ANS line, because
    ''' WriteMetadata skips empty answers.
    ''' </summary>
    Private Sub NumericResponseToRTF(questions As Generic.IEnumerable(Of TTQuestion), url As String, pathFile As String)
      If questions.Count = 0 Then Exit Sub

      writteHTMLOnRTFFile(HTMLHeader("numericresponse"), url, pathFile)

      Dim count As Integer = 1
      For Each q As Ttquestion In questions
        Try
          Dim question As NumericResponseQuestion = q
          Dim narrativeMetadata As String = ""
          If q.NarrativeGUID <> Guid.Empty Then
            narrativeMetadata = addNarrative(q.QuestionListParent, question, url, pathFile)
          End If
          Dim insertPosition As Int32
          insertPosition = PositionInsertCardinal(question.HTMLWithFullImagePaths)

          'It will insert between the end of $CardinalNumber/$Label and the start or beginings of the Html 
          HtmlShredder(question.HTMLWithFullImagePaths.Insert(insertPosition, CStr(count) & ". "), url, pathFile)
          ' AcceptableValue is used as a String here.
          Dim answer As String = question.AcceptableValue
          WriteMetadata(q, answer, narrativeMetadata, url, pathFile)

        Catch ex As Exception
          ' Skip this question
          RaiseDisplayMessage(Common.DisplayString(My.Resources.Localization.QuestionRTFExportFailure, q.Text), MsgBoxStyle.OkOnly, Application.ProductName)
          TTLog.LogMessage(LogEventType.Error, ex.Message, TTUI.TTExceptionForm.RecursiveExceptionText(ex, 3))

          writteHTMLOnRTFFile(String.Format("<span>{0}. <strong>{1}</strong></span>", count, My.Resources.Localization.QuestionRTFExportFailed), url, pathFile)

        End Try
        count += 1
      Next
    End Sub

#End Region

#End Region


#Region "RTF String Manipulation"

    ''' <summary>
    ''' Maps a group key to its bold heading. Only "title" uses the title argument, and an unknown
    ''' key gives an empty string, so nothing visible is added.
    ''' </summary>
    Private Function HTMLHeader(ByVal header As String, Optional title As String = "") As String
      Dim html As String

      Select Case header
        Case "title"
          html = String.Format("<div><strong>{0}</strong></div>", title)
        Case "shortanswer"
          html = "<div><strong>SHORT ANSWER</strong></div>"
        Case "truefalse"
          html = "<div><strong>TRUE/FALSE</strong></div>"
        Case "multichoice"
          html = "<div><strong>MULTIPLE CHOICE</strong></div>"
        Case "essay"
          html = "<div><strong>ESSAY</strong></div>"
        Case "matching"
          html = "<div><strong>MATCHING</strong></div>"
        Case "numericresponse"
          html = "<div><strong>NUMERIC RESPONSE</strong></div>"
        Case Else
          html = ""
      End Select


      Return html

    End Function
    ''' <summary>
    ''' Cleans the held-back tail together with the new chunk. It then writes everything except the
    ''' last 1000 characters, which are kept in remainder for the next call.
    ''' </summary>
    Private Sub AppendToRTF(ByRef output As String, ByVal pathFile As String)

      output = CleanRTFString(remainder & output)
      ' For example, a 2500-character cleaned chunk writes 1500 characters and keeps 1000. A chunk
      ' of 1000 characters or fewer writes nothing and is held back entirely.
      remainder = output.Substring(Math.Max(0, output.Length - 1000))
      IO.File.AppendAllText(pathFile, output.Substring(0, Math.Max(0, output.Length - 1000)), Encoding.ASCII)
    End Sub

    ''' <summary>
    ''' Cleans and writes the held-back tail. It has to come after the last AppendToRTF call, or the
    ''' final 1000 characters never reach the file.
    ''' </summary>
    Private Sub AppendRemainderToRTF(pathFile As String)
      remainder = CleanRTFString(remainder)
      IO.File.AppendAllText(pathFile, remainder, Encoding.ASCII)
    End Sub
#End Region

#Region "Versions of transformations"
    ''' <summary>
    ''' Only appends to the in-memory buffer. The order of the calls is the order of the content in
    ''' the final document.
    ''' </summary>
    Private Sub writteHTMLOnRTFFile(ByVal HTMLSnippet As String, url As String, pathFile As String)

      rtfHTML.Append(HTMLSnippet)


    End Sub
    ''' <summary>
    ''' Opens the HTML document that FinishRTFFile later closes and converts.
    ''' </summary>
    Private Sub StartRTFFile()
      rtfHTML = New StringBuilder

      rtfHTML.Append("<html><body>")

    End Sub
    ''' <summary>
    ''' Closes the HTML, loads it into GemBox as UTF-8 HTML, applies margins and an indentation
    ''' adjustment, and saves the result as RTF to pathFile.
    ''' </summary>
    Private Sub FinishRTFFile(pathFile As String)
      Dim FileStream As IO.FileStream = Nothing
      Dim MemoryStream As IO.MemoryStream = Nothing

      Try

        'close the html file
        rtfHTML.Append("</body></html>")


        ' GemBox page margins are in points, so 36 gives half an inch on every side.
        Dim marginLayout As PageMargins = New PageMargins()
        marginLayout.Top = 36
        marginLayout.Bottom = 36
        marginLayout.Left = 36
        marginLayout.Right = 36
        GemBox.Document.ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        AddHandler GemBox.Document.ComponentInfo.FreeLimitReached, Sub(sender, e) e.FreeLimitReachedAction = FreeLimitReachedAction.ContinueAsTrial

        ' The StringBuilder is encoded as UTF-8 and read back through a MemoryStream, so the whole
        ' export is parsed as a single HTML document.
        Dim document As DocumentModel = DocumentModel.Load(New System.IO.MemoryStream(Encoding.UTF8.GetBytes(rtfHTML.ToString())))

        Dim outputOptions As RtfSaveOptions = SaveOptions.RtfDefault

        ' The same PageMargins instance is assigned to every section.
        For Each section In document.Sections
          section.PageSetup.PageMargins = marginLayout
          For Each block In section.Blocks
            If TypeOf block Is Paragraph Then
              Dim par As Paragraph = CType(block, Paragraph)
              ' This applies only to paragraphs whose negative left indent is exactly cancelled by
              ' the special indent. For example, Left -18 with Special 18 sums to 0, so Left
              ' becomes 0. Left -18 with Special 10 is left unchanged.
              If par.ParagraphFormat.LeftIndentation < 0 AndAlso par.ParagraphFormat.LeftIndentation + par.ParagraphFormat.SpecialIndentation = 0 Then
                par.ParagraphFormat.LeftIndentation = 0
              End If
            End If
          Next
        Next

        outputOptions.ExportPictureWithMetafile = True


        ' The RtfDefault options set the format, whatever extension pathFile has.
        document.Save(pathFile, outputOptions)

      Catch ex As Exception
        ' Rethrows to ExportToRTF, which shows the failure message.
        Throw ex
      Finally
        If MemoryStream IsNot Nothing Then MemoryStream.Close()
        If FileStream IsNot Nothing Then FileStream.Close()
      End Try

    End Sub
    ''' <summary>
    ''' Converts a single snippet to RTF on its own instead of buffering it. It writes the snippet
    ''' to the url file, loads that file with GemBox, saves RTF into memory and passes the text to
    ''' AppendToRTF for cleaning and chunked appending.
    ''' </summary>
    Private Sub OLD_writteHTMLOnRTFFile(ByVal HTMLSnippet As String, url As String, pathFile As String)
      Dim FileStream As IO.FileStream = Nothing
      Dim MemoryStream As IO.MemoryStream = Nothing

      Try
        'create a file if it does not exist and save html on that file , if it exists then it will erase previous html and replace it.
        If IO.File.Exists(url) Then
          Using sw As IO.StreamWriter = New IO.StreamWriter(url)
            sw.Flush()
            sw.WriteLine(HTMLSnippet)
            sw.Close()
          End Using
        Else
          Using sw As IO.StreamWriter = New IO.StreamWriter(url)
            sw.WriteLine(HTMLSnippet)
            sw.Close()
          End Using
        End If

        MemoryStream = New IO.MemoryStream()

        GemBox.Document.ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        AddHandler GemBox.Document.ComponentInfo.FreeLimitReached, Sub(sender, e) e.FreeLimitReachedAction = FreeLimitReachedAction.ContinueAsTrial

        ' GemBox picks the input format from the file, here the HTML written just above.
        Dim document As DocumentModel = DocumentModel.Load(url)
        Dim outputOptions As RtfSaveOptions = SaveOptions.RtfDefault

        For Each section In document.Sections

          For Each block In section.Blocks
            If TypeOf block Is Paragraph Then
              Dim par As Paragraph = CType(block, Paragraph)
              If par.ParagraphFormat.LeftIndentation < 0 AndAlso par.ParagraphFormat.LeftIndentation + par.ParagraphFormat.SpecialIndentation = 0 Then
                par.ParagraphFormat.LeftIndentation = 0
              End If
            End If
          Next
        Next

        outputOptions.ExportPictureWithMetafile = True
        document.Save(MemoryStream, outputOptions)

        ' The RTF bytes are decoded as ASCII, so any non-ASCII byte becomes "?". CleanRTFString
        ' then works on RTF escapes in the text.
        Dim ouput As String = Encoding.ASCII.GetString(MemoryStream.ToArray())
        AppendToRTF(ouput, pathFile)

      Catch ex As Exception
        Throw ex
      Finally
        If MemoryStream IsNot Nothing Then MemoryStream.Close()
        If FileStream IsNot Nothing Then FileStream.Close()
      End Try

    End Sub


#End Region

#Region "Handle Narratives"
    ''' <summary>
    ''' Called at the start of each question group and between the true/false and multiple-choice
    ''' passes.
    ''' </summary>
    Private Sub NewSection()
      'when called it will empty the dictionary to dispose from any narratives and start fresh
      existingNarratives.Clear()
    End Sub
    ''' <summary>
    ''' Writes the narrative to the RTF document if it hasn't been written previously
    ''' </summary>
    ''' <param name="quest"></param>
    ''' <param name="url"></param>
    ''' <param name="pathFile"></param>
    ''' <returns>metadata to the RTF with the name of the narrative and ID if desired</returns>
    ''' <remarks>Within HTML Template indicated as $Narrative</remarks>
    Private Function addNarrative(ByVal questionListParent As ITTQuestionList, ByVal quest As TTQuestion, ByVal url As String, ByVal pathFile As String) As String
      Dim narrMetadata As String

      If existingNarratives.ContainsKey(quest.NarrativeGUID) Then
        narrMetadata = existingNarratives(quest.NarrativeGUID)
      Else
        ' When no narrative in the parent list has the GUID, narr is Nothing and reading its title
        ' throws before anything is written. The caller's per-question Catch handles it.
        Dim narr As TTNarrative = (From k As TTNarrative In questionListParent.Narratives Where k.GUID = quest.NarrativeGUID).FirstOrDefault
        Dim narrativename As String = narr.title
        Dim html As String = narr.HTMLNarrativeWithFullImagePaths(Repository.WorkingQuestionListPath)
        Dim complete As String = String.Format("<div> {0} </div>", html)
        writteHTMLOnRTFFile(String.Format("<div>NARRBEGIN:{0}</div>", narrativename), url, pathFile)
        HtmlShredder(complete, url, pathFile)
        writteHTMLOnRTFFile(" <div>NARREND</div>", url, pathFile)
        ' An empty narrative name gives empty metadata, so the question lines get no NAR entry,
        ' although the NARRBEGIN block is still written.
        existingNarratives.Add(narr.GUID, If(narrativename <> "", " NAR: " & narrativename & " <br/>", ""))
        narrMetadata = existingNarratives(narr.GUID)
      End If

      Return narrMetadata
    End Function

    ''' <summary>
    ''' Returns the length of the first opening div tag, matched case-insensitively, or 0 when there
    ''' is none. This is the position just after that tag only when the HTML starts with it.
    ''' </summary>
    Private Function PositionInsertCardinal(hTMLWithFullImagePaths As String) As Int32
      Dim tagInput As String = "<div\ ?[^>]*>"
      Dim customRegex As New Regex(tagInput, RegexOptions.IgnoreCase)
      Dim headerMatch As MatchCollection = customRegex.Matches(hTMLWithFullImagePaths)
      If headerMatch.Count > 0 Then
        ' For '<div class="q">What...', the match is 15 characters, so "1. " is inserted to give
        ' '<div class="q">1. What...'. HTML with no div gets the number at position 0.
        Return headerMatch(0).Length
      Else
        Return 0
      End If
    End Function

#End Region

#Region "RTF Bullet Styles"
    ''' <summary>
    ''' Turns one of the four bullet styles into a list of ten label strings, using the enums below.
    ''' </summary>
    Private Function bullletInput(bulletStyle As TTBulletStyle) As List(Of String)
      Dim array As String()
      Select Case bulletStyle
        Case TTBulletStyle.NumericBaseOne
          ' The numeric styles turn enum values into digits: "1" to "10" for base one and "0" to
          ' "9" for base zero.
          array = [Enum].GetValues(GetType(NumericBaseOne)).Cast(Of NumericBaseOne)().Select(Function(n) CInt(n).ToString()).ToArray()
        Case TTBulletStyle.NumericBaseZero
          array = [Enum].GetValues(GetType(NumericBaseZero)).Cast(Of NumericBaseZero)().Select(Function(n) CInt(n).ToString()).ToArray()
        Case TTBulletStyle.UppercaseAlpha
          ' Enum.GetNames returns names sorted by value, so the alphabetic labels come out in
          ' order, from A to J or from a to j.
          array = [Enum].GetNames(GetType(UppercaseAlpha))
        Case TTBulletStyle.LowercaseAlpha
          array = [Enum].GetNames(GetType(LowercaseAlpha))
      End Select

      Return New List(Of String)(array)
    End Function
#Region "Numbering Enums"
    ''' <summary>
    ''' Only the member names or values are used, as bullet labels, and each enum has ten members,
    ''' which caps every answer list at ten labels.
    ''' </summary>
    Public Enum NumericBaseZero
      zero
      one
      two
      three
      four
      five
      six
      seven
      eight
      nine
    End Enum
    Public Enum NumericBaseOne
      one = 1
      two
      three
      four
      five
      six
      seven
      eight
      nine
      ten
    End Enum
    Public Enum UppercaseAlpha
      A
      B
      C
      D
      E
      F
      G
      H
      I
      J
    End Enum
    Public Enum LowercaseAlpha
      a
      b
      c
      d
      e
      f
      g
      h
      i
      j
    End Enum

#End Region
#End Region

#Region "Symbol Processing"
    ''' <summary>
    ''' Runs a fixed series of regex removals and string replacements over RTF text, then passes the
    ''' result to symbolProcessor. On any exception it shows an error and returns Nothing.
    ''' </summary>
    Private Function CleanRTFString(value As String) As String

      Dim output As String = Nothing
      Try

        'Replace_First:  line; line 2+ "{\rtf1\ansi\ ? =>  "{\rtf1\ansi "
        Dim replaceFirst As String = "}{\\rtf1\\ansi\\deff0\\deflang0\\deflangfe0{\\fonttbl{\\f0\\fcharset0 [^;]*;}}?({\\f1\\fcharset0[^;]*;}})?"
        'Replace_Color: line 9 => ""
        Dim replaceColor As String = "{\\colortbl;\\red\d\\green\d\\blue\d;}"
        'dSpaceNeeded: "{\f" & number & "\fcharset" & number & " \fprg" & number & "}"
        'Replace FONT Typeface:  line 7 => ""
        Dim dSpaceNeeded As String = "\{\\f\d\\fcharset\d [^\}]*}\{\\f\d\\fcharset\d [^\}]*\}\}"
        'Replace FONT Color:  4 lines => ""
        Dim findRed As String = "{\\colortbl;(\\red\d+\\green\d+\\blue\d+;)+}"
        'Replace FONT Identifier: line 3 => ""
        Dim singleFont As String = "\}\ ?\{\\rtf1\\ansi\\deff0\\deflang0\\deflangfe0\{\\fonttbl\}"
        'Replace Margins; line 4 =>  "\margl120\margr120\margt120\margb120" to  "\margl720\margr720\margt720\margb720"
        Dim replaceStringMargin1 As String = "\margl120\margr120\margt120\margb120"
        ' 720 twips is half an inch, the same as the 36-point margins set in FinishRTFFile.
        Dim replaceStringMargin2 As String = "\margl720\margr720\margt720\margb720"


        ' Each Regex.Replace creates a full new copy of the text, so strings over 5,000,000
        ' characters trigger a collection before the next pass.
        If value.Length > 5000000 Then GC.Collect()

        ' This pattern begins with a closing brace followed by a new rtf1 header. That join only
        ' occurs where two converted chunks meet, and it is why AppendToRTF carries a tail across
        ' calls.
        output = Regex.Replace(value, replaceFirst, "")
        If output.Length > 5000000 Then GC.Collect()
        output = Regex.Replace(output, replaceColor, "")
        If output.Length > 5000000 Then GC.Collect()
        output = Regex.Replace(output, dSpaceNeeded, "")
        If output.Length > 5000000 Then GC.Collect()
        output = Regex.Replace(output, findRed, "")
        If output.Length > 5000000 Then GC.Collect()
        output = Regex.Replace(output, singleFont, "")
        If output.Length > 5000000 Then GC.Collect()
        ' A plain string replacement, so only this exact margin sequence is changed.
        output = output.Replace(replaceStringMargin1, replaceStringMargin2)
        ' These unicode escapes, with their "?" fallback, are replaced by code-page hex escapes.
        output = output.Replace("\u8220?", "\'93")
        output = output.Replace("\u8221?", "\'94")
        output = output.Replace("\u160?", "\'a0")

        'HTML-symbolic tags to RTF
        output = symbolProcessor(output)

      Catch ex As Exception
        TTUI.TTExceptionForm.DisplayError(ex,
                  My.Resources.Localization.CleaningRTFError,
                  My.Resources.Localization.ExportFailed)
        ' The caller receives Nothing instead of partially cleaned text.
        output = Nothing
      End Try

      Return output

    End Function

    ''' <summary>
    ''' Processes incoming HTML/RTF string, finds tags with symbols and turns tags 
    ''' into RTF symbols. This is due to a problem GemBox had listed in Github
    ''' </summary>
    ''' <param name="output"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' The function occurs for every question added and has been optimized through examining the
    ''' symbolDictionary (removing unused symbols).
    ''' All these replacements rely on symbolDictionary which uses a HTML tag then it's RTF symbol
    ''' encoding
    ''' </remarks>
    Private Function symbolProcessor(output As String) As String
      Dim htmlGemSearch As String = "{\rtf1\ansi\deff0\deflang0\deflangfe0{\fonttbl{\f0\fcharset0 Times New Roman;}}"
      ' Adding f2 with fcharset2 is what lets the later "\f2" runs refer to the Symbol font.
      Dim htmlGemReplace As String = "{\rtf1\ansi \deff0{\fonttbl{\f0\froman\fcharset0\fprq2 Times New Roman;}{\f1\froman\fcharset0\fprq2 Times New Roman;}{\f2\froman\fcharset2\fprq2 Symbol;}}"
      output = output.Replace(htmlGemSearch, htmlGemReplace)

      Dim rtfTag As String = ""
      Dim rtfSymbol As String = ""
      For Each tag As KeyValuePair(Of String, String) In symbolDictionary
        rtfTag = String.Format("plain\ltrch\f0\fs24\ltrch\f1\fs22\cf1\ulnone\ulc1 \{0}?", tag.Key)
        rtfSymbol = "f2\fs22\cf1{" & tag.Value & "}"
        output = output.Replace(rtfTag, rtfSymbol)
      Next

      Return output
    End Function
#End Region

    ''' <summary>
    ''' A question with no standards gets no points line at all. Otherwise it gets a PTS line
    ''' followed by standards grouped by source in the fixed order listed below.
    ''' </summary>
    Private Function AddStandardsToRTF(question As TTQuestion) As String

      If question.Standards.Count = 0 Then
        Return ""
      Else

        Dim standards As New List(Of String) From {"difficulty", "reference", "learningobjective", "nationalstandard", "statestandard", "localstandard", "topic", "keywords", "miscellaneous", "notes", "otherstandards"}
        Dim standardsString As String = String.Empty
        ' Zero points is shown as 1, so MaxPoints 0 gives "PTS: 1<br/>".
        If question.MaxPoints <> 0 Then
          standardsString &= String.Format("PTS: {0}<br/>", question.MaxPoints)
        Else
          standardsString &= String.Format("PTS: {0}<br/>", 1)
        End If

        For Each s In standards
          standardsString &= addStandardBySource(s, question)
        Next

        Return standardsString
      End If

    End Function

    ''' <summary>
    ''' Builds one line for a single standards source, or an empty string when the question has
    ''' none, or none left after the state filter.
    ''' </summary>
    Public Function addStandardBySource(source As String, q As TTQuestion) As String
      Dim ret As String = String.Empty
      If q.Standards.Where(Function(s) s.Source = source).Count = 0 Then
        Return ret
      End If

      For Each k As TTStandard In q.Standards.Where(Function(s) s.Source = source)
        ' State standards appear only when their state equals the user's configured state. Every
        ' other source always passes.
        If k.Source <> "statestandard" OrElse k.State = Common.g_oSettings.UserState Then
          Dim tag As String = ""
          Dim reponse As String
          Select Case source
            Case "learningobjective"
              tag = "OBJ"
            Case "miscellaneous"
              tag = "MSC"
            Case Else
              ' Other sources use their first three letters, uppercased, as the tag, for example
              ' "difficulty" gives "DIF" and "topic" gives "TOP".
              tag = k.Source.Substring(0, 3).ToUpper
          End Select
          ' State standards are prefixed with their state, as in "XX: text".
          reponse = IIf(source = "statestandard", String.Concat(k.State, ": ", k.Text), k.Text)

          ' The first entry adds its tag, and later ones are appended with a bar. For example,
          ' topics "Cells" and "DNA" give " TOP: Cells  | DNA".
          If Not ret.Contains(tag) Then
            ret += String.Format(" {0}: {1} ", tag, reponse)
          Else
            ret += String.Format(" | {0}", reponse)
          End If
        End If
      Next

      ' The line break is added only when something was written.
      Return IIf(ret = String.Empty, ret, ret & "<br/>")

    End Function
    ''' <summary>
    ''' Appends the rationale HTML, with image paths resolved, followed by a line break. A Nothing
    ''' or empty rationale adds nothing.
    ''' </summary>
    Public Sub addRationaleToRTF(question As TTQuestion, url As String, pathFile As String)
      If question.HTMLRationale IsNot Nothing And question.HTMLRationale <> "" Then
        HtmlShredder(question.HTMLRationaleWithFullImagePaths & "<br/>", url, pathFile)
      End If

    End Sub
    ''' <summary>
    ''' Returns the rationale HTML with resolved image paths, or an empty string when there is no
    ''' rationale.
    ''' </summary>
    Public Function rationaleAsAnswer(question As TTQuestion, url As String, pathFile As String) As String
      If question.HTMLRationale IsNot Nothing And question.HTMLRationale <> "" Then
        Return question.HTMLRationaleWithFullImagePaths
      End If

      Return ""
    End Function

    ''' <summary>
    ''' Forwards the HTML unchanged, so question, answer, narrative and rationale text all go into
    ''' the same buffer in call order.
    ''' </summary>
    Public Sub HtmlShredder(html As String, url As String, pathFile As String)

      writteHTMLOnRTFFile(html, url, pathFile)

    End Sub

    ''' <summary>
    ''' Loads the report string as UTF-8 HTML and saves it with the RTF save options to filename.
    ''' Despite the method's name, the output is RTF.
    ''' </summary>
    Public Sub ExportToPDF(ByVal report As String, ByVal filename As String)
      Try
        If IO.File.Exists(filename) Then
          IO.File.Delete(filename)
        End If

        Dim memoryStream As New IO.MemoryStream

        GemBox.Document.ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

        ' In this method the free-limit event raises an exception instead of continuing, so the
        ' message in the Catch is shown.
        AddHandler GemBox.Document.ComponentInfo.FreeLimitReached, Sub(sender, e) e.FreeLimitReachedAction = FreeLimitReachedAction.ThrowException
        Dim document As DocumentModel = DocumentModel.Load(New System.IO.MemoryStream(Encoding.UTF8.GetBytes(report)))
        ' The same RTF options as FinishRTFFile are used, including metafile export of pictures.
        Dim outputOptions As RtfSaveOptions = SaveOptions.RtfDefault
        outputOptions.ExportPictureWithMetafile = True
        document.Save(memoryStream, outputOptions)

        Dim FileStream As IO.FileStream

        ' The file was deleted at the start, so the Create branch is the usual one, and Append
        ' applies only if the file exists again by this point.
        If IO.File.Exists(filename) Then

          FileStream = New IO.FileStream(filename, IO.FileMode.Append)

          memoryStream.WriteTo(FileStream)
        Else
          FileStream = New IO.FileStream(filename, IO.FileMode.Create, IO.FileAccess.Write)
          memoryStream.WriteTo(FileStream)
        End If
        FileStream.Close()

      Catch ex As Exception
        ' All failures end here with one message that uses "Unknown" as the title argument, and no
        ' file may have been written.
        MessageBox.Show(Common.DisplayString(My.Resources.Localization.ExportNoOKRTF, "Unknown"), My.Resources.Localization.Export)
      End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker's thread. ExportToRTF catches its own exceptions, so the worker always
    ''' completes and StartRTFExport's wait loop ends.
    ''' </summary>
    Private Sub exportWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles exportWorker.DoWork
      ExportToRTF(_questionList)
    End Sub
  End Module
End Namespace
