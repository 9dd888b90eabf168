Imports System.Drawing.Imaging
Imports System.IO
Imports System.Web.HttpUtility
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports Lorvonia.TTReports.Common
Imports Lorvonia.TTReports.My.Resources.Localization
Imports ChartFonts = System.Drawing.Font

''' <summary>
''' Comparative Results Report used to compare two questions in a session.
''' </summary>
Public Class TTComparativeResultsReport
    Inherits TTBaseSessionReport

    Private _question1 As ITTQuestion = Nothing
    Private _question2 As ITTQuestion = Nothing
    ''' <summary>
    ''' These defaults number the questions 1 and 2 until the caller sets other values.
    ''' </summary>
    Private _question1Number As Integer = 1
    Private _question2Number As Integer = 2
    Private _showQuestion1 As Boolean = False
    Private _showQuestion2 As Boolean = False

    Protected _exportData As TTJavaLibrary.TTComparativeResultsExportData = Nothing

    ' fields used to track data for Export
    Private _currentQuestionData As TTJavaLibrary.QuestionData = Nothing
    Private _currentResultsData As TTJavaLibrary.ResultsData
    Private _currentResponseCountsData As TTJavaLibrary.ResponseCountsData = Nothing

    ''' <summary>
    ''' Gets or sets the ITTQuestion object for the first question of the report.
    ''' </summary>
    ''' <value>An ITTQuestion object for the first question.</value>
    ''' <returns>An ITTQuestion object for the first question.</returns>
    Public Property Question1 As ITTQuestion
        Get
            Return _question1
        End Get
        Set(value As ITTQuestion)
            _question1 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the ITTQuestion object for the second question of the report.
    ''' </summary>
    ''' <value>An ITTQuestion object for the second question.</value>
    ''' <returns>An ITTQuestion object for the second question.</returns>
    Public Property Question2 As ITTQuestion
        Get
            Return _question2
        End Get
        Set(value As ITTQuestion)
            _question2 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether the first question should be displayed in the report.
    ''' </summary>
    ''' <returns>True if question 1 should be displayed; otherwise, False.</returns>
    Public Property ShowQuestion1 As Boolean
        Get
            Return _showQuestion1
        End Get
        Set(value As Boolean)
            _showQuestion1 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether the second question should be displayed in the report.
    ''' </summary>
    ''' <returns>True if question 2 should be displayed; otherwise, False.</returns>
    Public Property ShowQuestion2 As Boolean
        Get
            Return _showQuestion2
        End Get
        Set(value As Boolean)
            _showQuestion2 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the number to display before question 1 text.
    ''' </summary>
    ''' <returns>An integer number to display before Question 1 text.</returns>
    ''' <remarks>0 would be a valid value for Question1Number.
    ''' It would result in reported lines like "0. What is your favorite color?" with no spaces,
    ''' or it could denote "Q. 0. What is your favorite color?" when used with a "Q." format.</remarks>
    Public Property Question1Number As Integer
        Get
            Return _question1Number
        End Get
        Set(value As Integer)
            _question1Number = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the number to display before question 2 text.
    ''' </summary>
    ''' <returns>An integer number to display before Question 2 text.</returns>
    ''' <remarks>0 would be a valid value for Question2Number.
    ''' It would result in reported lines like "0. What is your favorite color?" with no spaces,
    ''' or it could denote "Q. 0. What is your favorite color?" when used with a "Q." format.</remarks>
    Public Property Question2Number As Integer
        Get
            Return _question2Number
        End Get
        Set(value As Integer)
            _question2Number = value
        End Set
    End Property

    ''' <summary>
    ''' Create a TTComparativeResultsReport object.
    ''' </summary>
    Public Sub New()
        _reportTitle = My.Resources.Localization.comparativeResults
        _reportType = ReportTypes.COMPARATIVE_RESULTS
    End Sub

    ''' <summary>
    ''' Add CSS text to the report stylesheet
    ''' </summary>    
    Protected Overrides Sub AddCSS()
        MyBase.AddCSS()
        _htmlString?.AppendLine("table.Legend {")
        _htmlString?.AppendLine("vertical-align: middle;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("table.Legend td.LegendText {")
        _htmlString?.AppendLine("padding-left: 12px;")
        _htmlString?.AppendLine("height: 22px;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("div.LegendBox {")
        _htmlString?.AppendLine("border: 1px solid black;")
        _htmlString?.AppendLine("width: 22px;")
        _htmlString?.AppendLine("height: 22px;")
        _htmlString?.AppendLine("}")
        _htmlString?.AppendLine("div.Question {")
        _htmlString?.AppendLine("font-weight: bold;")
        _htmlString?.AppendLine("line-height: 22px;")
        _htmlString?.AppendLine("}")
    End Sub

    ''' <summary>
    ''' Given all the information necessary for this Report Type,
    ''' generate html to display the report.
    ''' </summary>
    Protected Overrides Sub DisplayReport()
        ' Both questions are required. On failure, the export data gets only the message, with no
        ' labels or options.
        If (IsNothing(_question1) OrElse IsNothing(_question2)) Then
            _htmlString?.Append(My.Resources.Localization.SelectTwoQuestions)
            _exportData.emptyDataMessage = My.Resources.Localization.SelectTwoQuestions
            Return
        End If

        SetExportDataLabels()
        SetExportDataReportOptions()

        ' When _htmlString is Nothing, every HTML append is skipped, but the export data is still
        ' filled.
        _htmlString?.AppendLine("<div style='width: 736px;'>")


        _exportData.firstQuestion = New TTJavaLibrary.QuestionData
        _exportData.firstQuestion.questionType = TTJavaLibrary.TTBaseReportExportData.getQuestionType(_question1)
        ' AddQuestion and AddAnswerChoices write into _currentQuestionData, so it must point at
        ' this question first. The question type is recorded even when the question is hidden.
        _currentQuestionData = _exportData.firstQuestion
        If (_showQuestion1) Then
            AddQuestion(_question1, _question1Number)
        End If

        _exportData.secondQuestion = New TTJavaLibrary.QuestionData
        _exportData.secondQuestion.questionType = TTJavaLibrary.TTBaseReportExportData.getQuestionType(_question2)
        _currentQuestionData = _exportData.secondQuestion
        If (_showQuestion2) Then
            AddQuestion(_question2, _question2Number)
        End If

        AddResultsChart()
        AddComparativeChart()

        _htmlString?.AppendLine("</div>")
    End Sub

    ''' <summary>
    ''' Set data labels to be displayed in the report
    ''' </summary>
    Private Sub SetExportDataLabels()
        _exportData.labels.Add("firstQuestion", My.Resources.Localization.firstQuestion)
        _exportData.labels.Add("secondQuestion", My.Resources.Localization.secondQuestion)
        _exportData.labels.Add("responses", My.Resources.Localization.responses)
        _exportData.labels.Add("percent", My.Resources.Localization.percent)
        _exportData.labels.Add("count", My.Resources.Localization.count)
        _exportData.labels.Add("weightedCount", My.Resources.Localization.weightedCount)
        _exportData.labels.Add("totals", My.Resources.Localization.totals)
        _exportData.labels.Add("correctAnswerIndicator", My.Resources.Localization.correctAnswerIndicator)
    End Sub

    ''' <summary>
    ''' Set the reportOptions data to be displayed in the report
    ''' </summary>
    Private Sub SetExportDataReportOptions()
        _exportData.options = New TTJavaLibrary.ComparativeResultsOptionsData
        CType(_exportData.options, TTJavaLibrary.ComparativeResultsOptionsData).charts = True
        CType(_exportData.options, TTJavaLibrary.ComparativeResultsOptionsData).displayFirstQuestion = _showQuestion1
        CType(_exportData.options, TTJavaLibrary.ComparativeResultsOptionsData).displaySecondQuestion = _showQuestion2

        ' This report always exports to the XLSM file type.
        _excelExportFileType = TTBaseSessionReport.ExcelExportFileTypes.XLSM
    End Sub

    ''' <summary>
    ''' Add the given question to the html string.
    ''' </summary>
    ''' <param name="question">ITTQuestion to display.</param>
    ''' <param name="questionNumber">Report number for the question.</param>
    Private Sub AddQuestion(question As ITTQuestion, questionNumber As Integer)
        _currentQuestionData.questionText = New TTJavaLibrary.BulletedLabel
        ' Concatenation gives, for example, 3 plus the localized punctuation. The HTML line below
        ' always uses ". " instead.
        _currentQuestionData.questionText.bullet = questionNumber & My.Resources.Localization.bulletPunctuation
        _currentQuestionData.questionText.text = question.Text

        _htmlString?.AppendLine("<div style='padding-left: 6px; padding-bottom: 24px;'>")
        _htmlString?.AppendLine("<div class='Question' style='padding-bottom: 10px;'>" & questionNumber & ". " & HTMLEncode(question.Text) & "</div>")
        AddAnswerChoices(question)
        _htmlString?.AppendLine("</div>")
    End Sub

    ''' <summary>
    ''' Add the answer choices for the given question to the html string.
    ''' </summary>
    ''' <param name="question">ITTQuestion to display answer choice for.</param>
    Private Sub AddAnswerChoices(question As ITTQuestion)
        ' Only these three types list answer choices. For other types only the question line is
        ' shown and answerChoices stays unset.
        Select Case question.TPQuestionType
            Case TTQuestionType.handScoring, TTQuestionType.multipleChoice, TTQuestionType.trueFalse
                AddAnswerChoices(CType(question, ITTMultiChoiceQuestion))
        End Select
    End Sub

    ''' <summary>
    ''' Add the answer choices for the given question to the html string.
    ''' </summary>
    ''' <param name="question">ITTMultiChoiceQuestion to display answer choices for.</param>
    Private Sub AddAnswerChoices(question As ITTMultiChoiceQuestion)
        _currentQuestionData.answerChoices = New List(Of TTJavaLibrary.AnswerChoiceData)
        Dim answerText As String
        Dim baseQuestion As MultiChoiceQuestion
        Dim cssClass As String

        _htmlString?.AppendLine("<div style='padding-left: 46px;'>")
        For i As Integer = 0 To question.AnswerCount - 1
            baseQuestion = DirectCast(question.Base, MultiChoiceQuestion)
            answerText = "<b>" & baseQuestion.GetBullet(i) & ".</b> " & HTMLEncode(question.Answers(i).Text)

            Dim answerData As New TTJavaLibrary.AnswerChoiceData
            answerData.bullet = baseQuestion.GetBullet(i) & My.Resources.Localization.bulletPunctuation
            answerData.text = question.Answers(i).Text
            answerData.correctValue = TTJavaLibrary.TTBaseReportExportData.getCorrectValue(question.Answers(i).ValueType)
            _currentQuestionData.answerChoices.Add(answerData)

            If (question.Answers(i).IsCorrect) Then
                cssClass = " class='correctAnswer'"
            Else
                cssClass = ""
            End If

            _htmlString?.AppendLine("<div style='padding-bottom: 10px;'" & cssClass & ">")
            _htmlString?.AppendLine(answerText)
            _htmlString?.AppendLine("</div>")
        Next
        _htmlString?.AppendLine("</div>")
    End Sub

    ''' <summary>
    ''' Add the results chart showing both questions' results in compared tabluar format.
    ''' </summary>
    Private Sub AddResultsChart()

        ' Both questions must implement ITTMultiChoiceQuestion, or CType throws here.
        Dim mcQuestion1 = CType(_question1, ITTMultiChoiceQuestion)
        Dim mcQuestion2 = CType(_question2, ITTMultiChoiceQuestion)
        Dim q1Results As TTSessionLibrary.TTResults = mcQuestion1.GetResults()
        Dim q2Results As TTSessionLibrary.TTResults = mcQuestion2.GetResults()

        Dim responseCounts1 As Double() = q1Results.GetCounts()
        Dim responseCounts2 As Double() = q2Results.GetCounts()

        ' The table has as many rows as the longer answer list. For example, with 4 answers
        ' against 2, rows 2 and 3 show "-" cells for the shorter question once its counts run out.
        Dim maxRowCount As Integer = CInt(IIf(mcQuestion1.AnswerCount > mcQuestion2.AnswerCount,
                                              mcQuestion1.AnswerCount,
                                              mcQuestion2.AnswerCount))

        _htmlString?.Append("<div style='padding-bottom: 38px;'>")
        _htmlString?.Append("<table class='reportTable'>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td class='responseColumn'>&nbsp;</td>")
        _htmlString?.Append("<th colspan='2' style='background-color: #2B5B7F;'>" & firstQuestion & "</th>")
        _htmlString?.Append("<th colspan='2' style='background-color: #F1AB3B;'>" & secondQuestion & "</th>")
        _htmlString?.Append("</tr>")
        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td class='responseColumn' style='width: 140px;'>&nbsp;</td>")
        _htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" & percent & "</td>")
        ' Hand-scoring questions label this column as a weighted count.
        _htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" &
                            IIf(mcQuestion1.TPQuestionType <> TTQuestionType.handScoring, count, weightedCount) & "</td>")
        _htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" & percent & "</td>")
        _htmlString?.Append("<td style='width: 100px; text-align: center; font-weight: bold;'>" &
                            IIf(mcQuestion2.TPQuestionType <> TTQuestionType.handScoring, count, weightedCount) & "</td>")
        _htmlString?.Append("</tr>")
        Dim answer1 As TTAnswer = Nothing
        Dim answer2 As TTAnswer = Nothing
        Dim cssClass As String

        _exportData.firstQuestion.results = New TTJavaLibrary.ResultsData
        _exportData.firstQuestion.results.responses = New List(Of TTJavaLibrary.ResponseCountsData)
        _exportData.secondQuestion.results = New TTJavaLibrary.ResultsData
        _exportData.secondQuestion.results.responses = New List(Of TTJavaLibrary.ResponseCountsData)

        For index As Integer = 0 To maxRowCount - 1
            answer1 = mcQuestion1.Answers(index)
            answer2 = mcQuestion2.Answers(index)

            cssClass = ""
            If (Not IsNothing(answer2)) Then
                If (answer2.IsCorrect) Then
                    cssClass = " class='correctAnswer'"
                End If
            End If

            _htmlString?.Append("<tr" & cssClass & ">")
            _htmlString?.Append("<td class='responseColumn' style='width: 140px;'>")
            ' The row label and the correctAnswer highlight come only from the second question's
            ' answer at this index. Rows where answer2 is Nothing get an empty label cell.
            If (Not IsNothing(answer2)) Then
                _htmlString?.Append(HTMLEncode(answer2.Text))
                If (answer2.IsCorrect) Then
                    _htmlString?.Append(" " & _correctAnswerIndicator)
                End If
            End If
            _htmlString?.Append("</td>")
            ' AddResultsData appends to _currentResultsData and leaves _currentResponseCountsData
            ' pointing at the new record, so both cursors must be set before each call and read
            ' right after it.
            _currentResultsData = _exportData.firstQuestion.results
            AddResultsData(responseCounts1, index, q1Results.Responses)
            ' For the first question only correctValue is filled in, and only when this index
            ' produced a record and has an answer.
            If (Not IsNothing(_currentResponseCountsData) AndAlso Not IsNothing(answer1)) Then
                _currentResponseCountsData.correctValue =
                        TTJavaLibrary.TTBaseReportExportData.getCorrectValue(answer1.ValueType)
            End If

            _currentResultsData = _exportData.secondQuestion.results
            AddResultsData(responseCounts2, index, q2Results.Responses)
            If (Not IsNothing(_currentResponseCountsData) AndAlso Not IsNothing(answer2)) Then
                _currentResponseCountsData.text = answer2.Text
                _currentResponseCountsData.correctValue =
                        TTJavaLibrary.TTBaseReportExportData.getCorrectValue(answer2.ValueType)
            End If

            _htmlString?.Append("</tr>")
        Next

        _htmlString?.Append("<tr>")
        _htmlString?.Append("<td class='responseColumn' style='font-weight: bold;'>" & totals & "</td>")
        ' The totals row always shows a literal 100% instead of summing the percentages.
        _htmlString?.Append("<td class='totals'>" & "100%" & "</td>")
        _htmlString?.Append("<td class='totals'>" & q1Results.Responses & "</td>")
        _htmlString?.Append("<td class='totals'>" & "100%" & "</td>")
        _htmlString?.Append("<td class='totals'>" & q2Results.Responses & "</td>")
        _htmlString?.Append("</tr>")

        _htmlString?.Append("</table>")
        _htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Adds the results data to the report.
    ''' </summary>
    ''' <param name="resultCounts">The double array for the result counts.</param>
    ''' <param name="index">Index number in the result counts for the answer being added.</param>
    ''' <param name="responseTotal">Total responses to use in the percentage calculation.</param>
    Private Sub AddResultsData(resultCounts() As Double, index As Integer, responseTotal As Double)
        Dim percentText As String = 0
        Dim countText As String = 0
        Dim cssClass As String = ""
        Dim percent As Double = 0.0
        Dim count As Double = 0.0

        ' Even indexes (0, 2, 4, and so on) get the highlight class, which stripes alternate rows.
        If (index Mod 2 = 0) Then cssClass = " class='highlightedColumn'"

        If (index < resultCounts.Length) Then
            ' This is floating-point division, so a zero response total gives NaN or infinity
            ' instead of an exception. For example, 3 of 12 responses gives 0.25.
            percent = resultCounts(index) / responseTotal
            ' Rounding to two places turns a share of 1/3 into 33.33 for display. The export keeps
            ' the unrounded fraction.
            percentText = DisplayString(XPercent, System.Math.Round(percent * 100, 2))
            count = resultCounts(index)
            countText = count

            _currentResponseCountsData = New TTJavaLibrary.ResponseCountsData
            _currentResponseCountsData.percentage = percent
            ' CInt uses banker's rounding, so a weighted count of 2.5 is exported as 2. The HTML
            ' cell shows the full Double value.
            _currentResponseCountsData.count = CInt(count)
            _currentResultsData.responses.Add(_currentResponseCountsData)
        Else
            percentText = "-"
            countText = "-"
            ' Clearing the cursor here tells the caller that this row has no result for this
            ' question. Without it, the checks after each AddResultsData call would write text and
            ' correctValue into the previous row's record.
            _currentResponseCountsData = Nothing
        End If

        _htmlString?.Append("<td" & cssClass & ">" & percentText & "</td>")
        _htmlString?.Append("<td" & cssClass & ">" & countText & "</td>")
    End Sub

    ''' <summary>
    ''' Add chart image that visually compares the results.
    ''' </summary>
    Private Sub AddComparativeChart()
        Dim chart As New TTUI.TTChart()
        ' ReportsTempDirectory is joined without a separator, so it must end with one. The name
        ' depends only on the first question's GUID, so later runs with the same first question
        ' write to the same file.
        Dim imagePath As String = Repository.Repository.ReportsTempDirectory & TTSessionLibrary.PublicMethods.ShowGUID(_question1.Base.GUID) & "_Comparative.png"
        Dim imageUri As New Uri(imagePath)
        chart.DisplayFont = New ChartFonts("Segoe UI", 10)
        chart.LabelOffset = -6
        chart.ChartType = TTUI.TTChart.TPAWChartType.TP_VERTICAL_BAR
        chart.ShowAxisLabels = True
        ' These colors match the #2B5B7F and #F1AB3B used in the table headers and the legend, so
        ' keep all three in sync.
        chart.DualChartColors(0) = Color.FromArgb(43, 91, 127)
        chart.DualChartColors(1) = Color.FromArgb(241, 171, 59)
        chart.UseAntiAliasing = True
        chart.UseFullHeight = True
        chart.Denominator = TTUI.TTChart.DenominatorInfo.TOTAL_RESPONSES

        ' If drawing or saving fails, the error is dropped and the img tag below still points at
        ' imagePath.
        Try
            ' GetChartBitmap receives the second question first and the first question second.
            Dim chartBitmap As Bitmap = chart.GetChartBitmap(_question2, _question1, 690, 200)
            ' Bitmap.Save throws if the directory does not exist, so the directory is created
            ' first.
            If (Not System.IO.Directory.Exists(Repository.Repository.ReportsTempDirectory)) Then
                System.IO.Directory.CreateDirectory(Repository.Repository.ReportsTempDirectory)
            End If
            Dim pngStream As New IO.MemoryStream : chartBitmap.Save(pngStream, ImageFormat.Png) : IO.File.WriteAllBytes(imagePath, pngStream.ToArray())
        Catch ex As Exception
        End Try

        _htmlString?.Append("<div>")
        AddLegend()
        _htmlString?.AppendLine("<img src='" & imageUri.AbsoluteUri & "'>")
        _htmlString?.Append("</div>")
    End Sub

    ''' <summary>
    ''' Adds an HTML table to display a legend of the questions and their respective colors.
    ''' </summary>
    Private Sub AddLegend()
        _htmlString?.AppendLine("<div style='width: 100%; padding-bottom: 10px;'>")
        _htmlString?.AppendLine("<center><table class='Legend'><tr>")
        _htmlString?.AppendLine(
            "<td><div class='LegendBox' style='background-color: #2B5B7F;'></div></td><td class='LegendText'>" & firstQuestion & "</td>")
        _htmlString?.AppendLine(
            "<td style='padding-left: 70px;'><div class='LegendBox' style='background-color: #F1AB3B;'></div></td><td class='LegendText'>" & secondQuestion & "</td>")
        _htmlString?.AppendLine("</tr></table></center>")
        _htmlString?.AppendLine("</div>")
    End Sub

    ''' <summary>
    ''' Return a new BaseReportOptions object
    ''' </summary>
    ''' <param name="browser">WebBrowser object the report will be displayed on</param>
    Public Overrides Function GetOptions(browser As WebBrowser) As BaseReportOptions
        Dim comparativeOptions As ComparativeResultsOptions
        ' The options panel starts from the report's current questions and display flags.
        comparativeOptions = New ComparativeResultsOptions(Me, browser, _session)
        comparativeOptions.Name = "pnlReportOptions"
        comparativeOptions.chkFirstQuestion.Checked = _showQuestion1
        comparativeOptions.chkSecondQuestion.Checked = _showQuestion2
        comparativeOptions.SetFirstQuestion(_question1)
        comparativeOptions.SetSecondQuestion(_question2)

        Return comparativeOptions
    End Function

    ''' <summary>
    ''' Export the report as HTML and its associated image files
    ''' </summary>
    ''' <param name="html">String containing the HTML code to be exported</param>
    Public Overrides Function ExportAsHtml(html As String) As Boolean
        Dim exportPath = HtmlExportSaveDialog(_session.BaseSession.Name)
        ' A cancelled dialog yields an empty path, so nothing is written and the export reports
        ' failure.
        If String.IsNullOrEmpty(exportPath) Then Return False

        Try
            Dim di As DirectoryInfo = New DirectoryInfo(Repository.Repository.ReportsTempDirectory)
            ' Every file in the temp directory is copied, not only this report's chart, and
            ' existing copies are overwritten. When the directory is empty or missing, the HTML is
            ' written unchanged.
            If (di.Exists AndAlso di.GetFiles().Length > 0) Then
                Dim imagePath = "./" & Path.GetFileNameWithoutExtension(exportPath) & "_files/"
                Dim reportTempDirUri As New Uri(Repository.Repository.ReportsTempDirectory)
                ' The temp-directory prefix of every image URI becomes a path relative to the
                ' exported file. For example, exporting Report.html turns each image URI under the
                ' temp directory into ./Report_files/<name>.
                html = html.Replace(reportTempDirUri.AbsoluteUri, imagePath)

                ' This folder name must match the relative imagePath built above.
                Dim exportDirInfo As DirectoryInfo = Directory.CreateDirectory(
                    Path.GetDirectoryName(exportPath) & "\" & Path.GetFileNameWithoutExtension(exportPath) & "_files\")
                For Each fi As FileInfo In di.GetFiles
                    fi.CopyTo(Path.Combine(exportDirInfo.FullName, fi.Name), True)
                Next
            End If

            Return ExportHtmlFile(exportPath, html)
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ExportError, MsgBoxStyle.OkOnly)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' DisplayReport writes into _exportData without checking for Nothing, so this object must
    ''' exist before the report is displayed.
    ''' </summary>
    Protected Overrides Function InitializeExportData() As TTJavaLibrary.TTBaseReportExportData
        _exportData = New TTJavaLibrary.TTComparativeResultsExportData()
        Return _exportData
    End Function
End Class
