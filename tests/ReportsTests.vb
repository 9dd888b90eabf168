' The reports of part 009 on a session made with the session library: each one's figures, and the
' workbook export of their export data.
Imports Lorvonia.TTReports
Imports Turning.TTSessionLibrary
Imports Xunit
Imports Lorvonia.Repository
Imports TurningAccountLib

''' <summary>
''' The Repository collection keeps these tests from running in parallel with other classes in that
''' collection. That matters because MakeSession repoints the shared Repository paths and replaces
''' the global report settings.
''' </summary>
<Collection("Repository")>
Public Class ReportsTests
    ''' <summary>
    ''' This is an in-memory report settings object handed to TTReports.SetSettings. The expected
    ''' texts below are written against these initial values, so changing one can change the output
    ''' of several reports.
    ''' </summary>
    Private Class Settings
        Implements ITTReportSettings
        Public Property AnswersExpanded As Boolean = True Implements ITTReportSettings.AnswersExpanded
        Public Property OpenReportExportChecked As Boolean = True Implements ITTReportSettings.OpenReportExportChecked
        Public Property OpenReportExportValue As Boolean Implements ITTReportSettings.OpenReportExportValue
        Public Property ShowMessaging As Boolean = True Implements ITTReportSettings.ShowMessaging
        Public Property ShowParticipantEvents As Boolean = True Implements ITTReportSettings.ShowParticipantEvents
        Public Property ShowSessionEvents As Boolean = True Implements ITTReportSettings.ShowSessionEvents
        Public Property ActiveParticipantsOnly As Boolean Implements ITTReportSettings.ActiveParticipantsOnly
        Public Property Demographic_ShowOverallStandards As Boolean Implements ITTReportSettings.Demographic_ShowOverallStandards
        Public Property Demographic_ShowQuestionStats As Boolean Implements ITTReportSettings.Demographic_ShowQuestionStats
        Public Property Demographic_ShowScreenshots As Boolean Implements ITTReportSettings.Demographic_ShowScreenshots
        Public Property DisplayCharts As Boolean Implements ITTReportSettings.DisplayCharts
        Public Property DisplayTotals As Boolean = True Implements ITTReportSettings.DisplayTotals
        Public Property FlipNameDisplay As Boolean Implements ITTReportSettings.FlipNameDisplay
        Public Property ResultsByParticipant_ShowOverallStandards As Boolean Implements ITTReportSettings.ResultsByParticipant_ShowOverallStandards
        Public Property ResultsByQuestion_ShowOverallStandards As Boolean Implements ITTReportSettings.ResultsByQuestion_ShowOverallStandards
        Public Property ShowActiveParticipantsOnly As Boolean Implements ITTReportSettings.ShowActiveParticipantsOnly
        Public Property ShowAnswerChoices As Boolean = True Implements ITTReportSettings.ShowAnswerChoices
        Public Property ShowCorrectAnswers As Boolean = True Implements ITTReportSettings.ShowCorrectAnswers
        Public Property ShowDifficultyIndex As Boolean Implements ITTReportSettings.ShowDifficultyIndex
        Public Property ShowEssayResponses As Boolean = True Implements ITTReportSettings.ShowEssayResponses
        Public Property ShowFirstQuestion As Boolean = True Implements ITTReportSettings.ShowFirstQuestion
        Public Property ShowQuestionStats As Boolean Implements ITTReportSettings.ShowQuestionStats
        Public Property ShowResponseHistory As Boolean Implements ITTReportSettings.ShowResponseHistory
        Public Property ShowResponseTimes As Boolean Implements ITTReportSettings.ShowResponseTimes
        Public Property ShowScore As Boolean = True Implements ITTReportSettings.ShowScore
        Public Property ShowScreenshots As Boolean Implements ITTReportSettings.ShowScreenshots
        Public Property ShowSecondQuestion As Boolean = True Implements ITTReportSettings.ShowSecondQuestion
        Public Property ShowTotalPoints As Boolean = True Implements ITTReportSettings.ShowTotalPoints
        Public Property ShowUnassignedDevices As Boolean = True Implements ITTReportSettings.ShowUnassignedDevices
        Public Property ShowWordClouds As Boolean Implements ITTReportSettings.ShowWordClouds
        Public Property TeamHighlightTop As Boolean Implements ITTReportSettings.TeamHighlightTop
        Public Property TeamShowNonResponders As Boolean Implements ITTReportSettings.TeamShowNonResponders
        Public Property AttendanceCalculationType As Integer Implements ITTReportSettings.AttendanceCalculationType
        Public Property AttendanceDisplayType As Integer = 1 Implements ITTReportSettings.AttendanceDisplayType
        Public Property AttendanceParticipantType As Integer Implements ITTReportSettings.AttendanceParticipantType
        Public Property Demographic_ShortAnswerNumericResponseAmount As Integer Implements ITTReportSettings.Demographic_ShortAnswerNumericResponseAmount
        Public Property QuestionResultType As Integer = 2 Implements ITTReportSettings.QuestionResultType
        Public Property ResponseDisplayType As Integer Implements ITTReportSettings.ResponseDisplayType
        Public Property ResultsByQuestion_ShortAnswerNumericResponseAmount As Integer = 1 Implements ITTReportSettings.ResultsByQuestion_ShortAnswerNumericResponseAmount
        Public Property TeamSortType As Integer = 1 Implements ITTReportSettings.TeamSortType
        Public Property TeamPointSummary As Integer = 1 Implements ITTReportSettings.TeamPointSummary
        ''' <summary>
        ''' These header names match the ones the results-detail tests add to the participant list.
        ''' </summary>
        Public Property ParticipantInfo As New List(Of String) From {"firstname", "lastname"} Implements ITTReportSettings.ParticipantInfo
        Public Property AttendanceParticipantInfo As New List(Of String) From {"firstname", "lastname"} Implements ITTReportSettings.AttendanceParticipantInfo
        Public Property UserState As String Implements ITTReportSettings.UserState
        ''' <summary>
        ''' The colour's red component is 40 * index. It stays within 0 to 255 only for index 0 to 6
        ''' (6 gives 240); index 7 gives 280, and Color.FromArgb throws ArgumentException for it.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As System.Drawing.Color Implements ITTReportSettings.Item
            Get
                Return System.Drawing.Color.FromArgb(40 * index, 90, 160)
            End Get
        End Property
    End Class

    ''' <summary>Ann answers both questions right, Bob both wrong, Cid only the first (right);
    ''' Ann and Bob are team Red, Cid is Blue.</summary>
    Private Shared Function MakeSession() As TTSession
        ' Each call gets its own temporary root directory, and the global Repository is pointed at
        ' it before anything else is created.
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "reports-" & Guid.NewGuid().ToString("N"))
        Repository.SetPaths(IO.Path.Combine(root, "Documents"), IO.Path.Combine(root, "Data"))
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        TTReports.SetSettings(New Settings())
        Dim s As New TTSession(TTSessionType.Session) With {.Name = "Quiz 1"}
        Dim pl As New TTParticipantList With {.Name = "Period 2"}
        ' The team header exists before any participant is added, so each participant can set
        ' Header("team") in the loop.
        pl.AddGroupHeader("team", True)
        Dim names = {"Ann", "Bob", "Cid"}
        For i As Integer = 0 To 2
            Dim p = pl.AddParticipant()
            p.FirstName = names(i) : p.LastName = "L" & i
            ' Responses below use the device ids "A0" to "A2", and the reports show those ids for
            ' Ann, Bob and Cid. The feedback test refers to Bob as "00A1".
            p.Register("00A" & i)
            p.Header("team") = If(i = 2, "Blue", "Red")
        Next
        s.ParticipantList = pl
        Dim mc = DirectCast(s.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
        mc.Text = "Capital of France?"
        ' Paris is the first answer, so a response of "1" is correct.
        mc.AddAnswer("Paris", TTValueType.Correct) : mc.AddAnswer("Rome", TTValueType.Incorrect) : mc.AddAnswer("Oslo", TTValueType.Incorrect)
        Dim tf = DirectCast(s.AddQuestion(TTQuestionType.TrueFalse), MultiChoiceQuestion)
        tf.Text = "The sky is blue"
        ' The true/false question already has its two answers, and only their correctness is set
        ' here.
        tf.Answers(0).IsCorrect = True : tf.Answers(1).IsCorrect = False
        ' Ann answers "1" to both questions and Bob "2" to both; Cid answers only the first, with
        ' "1". Scoring one point per correct answer gives Ann 2, Bob 0 and Cid 1, which the
        ' reports below expect.
        mc.AddResponse("A0", "1", Now) : mc.AddResponse("A1", "2", Now) : mc.AddResponse("A2", "1", Now)
        tf.AddResponse("A0", "1", Now) : tf.AddResponse("A1", "2", Now)
        Return s
    End Function

    ''' <summary>
    ''' Text turns report HTML into plain text. It drops style and head blocks, replaces every tag
    ''' and &amp;nbsp; with a space, and collapses whitespace runs into one space. For example,
    ''' "&lt;td&gt;Paris&lt;/td&gt;\n&lt;td&gt;66.67%&lt;/td&gt;" becomes " Paris 66.67% ". Other
    ''' entities stay as written, which is why expectations contain "&amp;#x2713;". Nothing is
    ''' treated as an empty string.
    ''' </summary>
    Private Shared Function Text(html As String) As String
        Dim body = System.Text.RegularExpressions.Regex.Replace(If(html, ""), "<style[\s\S]*?</style>|<head[\s\S]*?</head>", "")
        body = System.Text.RegularExpressions.Regex.Replace(body, "<[^>]*>|&nbsp;", " ")
        Return System.Text.RegularExpressions.Regex.Replace(body, "\s+", " ")
    End Function

    ''' <summary>
    ''' SetSession comes before InitiateReport, which writes the HTML into result by reference. The
    ''' Excel test passes True as the third argument instead, then reads ExportData.
    ''' </summary>
    Private Shared Function Html(r As TTBaseSessionReport, s As TTSession) As String
        Dim result As String = ""
        r.SetSession(s)
        r.InitiateReport(result, True, False)
        Return result
    End Function

    Private Shared Function Run(r As TTBaseSessionReport, s As TTSession) As String
        Return Text(Html(r, s))
    End Function

    ''' <summary>The report window's print preview (009's frmReportPrinter through 010) shows the
    ''' report as a PDF that holds its figures under the day's date.</summary>
    <Fact>
    Public Sub PrintPreviewShowsTheReportAsAPdf()
        Dim report = Html(New TTResultsByQuestionReport, MakeSession())
        Dim shown As Boolean
        ' ShowDialog blocks the test, so a timer ticking on the form's message loop after 100 ms
        ' records whether the PDF viewer is visible and closes the window, which lets ShowDialog
        ' return.
        Using preview As New frmReportPrinter(), timer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       shown = preview.Controls.Find("pdfViewer", True).Single().Controls.OfType(Of PdfViewer4WinNet.PdfViewer)().Single().Visible
                                       preview.Close()
                                   End Sub
            preview.LoadReport(report)
            timer.Start()
            preview.ShowDialog()
        End Using
        ' The preview is expected to have written Report.pdf into the printing temp directory. Its
        ' path is given to PdfText with forward slashes.
        Dim t = StandardsPdfTests.PdfText(IO.Path.Combine(Repository.PrintingTempDirectory, "Report.pdf").Replace("\"c, "/"c))
        Assert.Contains(Date.Today.ToShortDateString, t)
        ' The regex allows any whitespace between the cells, since the text extracted from the PDF
        ' need not keep the HTML's spacing.
        Assert.Matches("Paris\s+\*\s+66\.67%\s+2\s", t)
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub ResultsByQuestionCountsEachAnswer()
        Dim t = Run(New TTResultsByQuestionReport, MakeSession())
        ' Two of the three responses are Paris, so 2 / 3 = 66.67%; Rome has 1 / 3 = 33.33%, and
        ' Oslo has 0.
        Assert.Contains("1. Capital of France? (Multiple choice) Responses Percent Count Paris * 66.67% 2 Rome 33.33% 1 Oslo 0% 0 Totals 100% 3", t)
    End Sub

    <Fact>
    Public Sub TrueFalseQuestionIsReportedAsAChoiceQuestion()
        Dim s = MakeSession()
        ' Only Ann (True) and Bob (False) answered, so each answer is 1 / 2 = 50% of a total of 2.
        Assert.Contains("2. The sky is blue (True/False) Responses Percent Count True * 50% 1 False 50% 1 Totals 100% 2", Run(New TTResultsByQuestionReport, s))
        ' The session is saved to a unique temporary file before the answer-key report runs, as it
        ' also is in the question-list test.
        s.FileName = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tpqx")
        s.SaveFile(s.FileName)
        ' The first answer of both questions is the correct one, so the key reads A for each.
        Assert.Contains("1. A 2. A ", Run(New TTAnswerKeyQuestionListReport, s))
    End Sub

    <Fact>
    Public Sub ResultsByParticipantScoresEachParticipant()
        Dim t = Run(New TTResultsByParticipantReport, MakeSession())
        ' The score is points out of the 2 available: Ann 2 / 2 = 100% and Cid 1 / 2 = 50%,
        ' because the unanswered second question counts as no points. No user ID is set, so it
        ' shows as "-".
        Assert.Contains("Name: Ann L0 User ID: - Total points: 2.00 Responding device: A0 Score: 100.00%", t)
        Assert.Contains("Name: Bob L1 User ID: - Total points: 0.00 Responding device: A1 Score: 0.00%", t)
        Assert.Contains("Name: Cid L2 User ID: - Total points: 1.00 Responding device: A2 Score: 50.00%", t)
    End Sub

    <Fact>
    Public Sub TeamPointsAverageTheMembers()
        ' Red averages (2 + 0) / 2 = 1.00 and Blue 1 / 1 = 1.00.
        Dim t = Run(New TTTeamPointsReport, MakeSession())
        ' Red: Ann 2 and Bob 0 points; Blue: Cid 1 point.
        Assert.Contains("Team name points Blue 1.00 Red 1.00", t)
    End Sub

    <Fact>
    Public Sub SessionInfoShowsCountsAndAverage()
        Dim t = Run(New TTSessionInfoReport, MakeSession())
        Assert.Contains("Session name: Quiz 1", t)
        Assert.Contains("Active participants: 3 - 3", t)
        ' The average score is (100% + 0% + 50%) / 3 = 50.00%.
        Assert.Contains("Average score: 50.00%", t)
        Assert.Contains("Question count: 2", t)
    End Sub

    <Fact>
    Public Sub SessionLogListsMessagesAndEvents()
        Dim s = MakeSession()
        ' The feedback's ID is the one Bob was registered with, so the log names him as "Bob L1".
        s.UserFeedBack.Add(New TTUserFeedback With {.ID = "00A1", .Message = "Too fast", .Time = New Date(2026, 1, 2, 10, 0, 0)})
        s.TTSessionEvents.Add(New TTEvents.TTSessionEvent With {.EventType = TTEvents.TTSessionEvent.SessionEventType.PollOpened, .TimeStamp = New Date(2026, 1, 2, 9, 0, 0)})
        Dim t = Run(New TTSessionLogReport, s)
        ' The poll event is stamped earlier than the message and is expected to come first; the .*
        ' allows any log text in between.
        Assert.Matches("Poll Opened .*Bob L1: Too fast", t)
    End Sub

    <Fact>
    Public Sub ComparativeResultsSetQuestionsOfUnequalAnswerCountsSideBySide()
        Dim s = MakeSession()
        ' The first question has three answers and the second only two, so the rows run to the
        ' longer list.
        Dim r As New TTComparativeResultsReport With {.Question1 = s.Questions(0), .Question2 = s.Questions(1), .ShowQuestion1 = True, .ShowQuestion2 = True}
        ' The third row has no answer of the true/false question: its cells stay empty.
        Assert.Contains("True * 66.67% 2 50% 1 False 33.33% 1 50% 1 0% 0 - - Totals 100% 3 100% 2", Run(r, s))
    End Sub

    <Fact>
    Public Sub QuestionListReportsPrintTheQuestionsAndTheKey()
        Dim s = MakeSession()
        s.FileName = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tpqx")
        s.SaveFile(s.FileName)
        Dim key = Run(New TTAnswerKeyQuestionListReport, s)
        Assert.Contains("Question count: 2 Date modified:", key)
        Assert.Contains("1. A 2.", key)
        ' The student list is expected to end with the questions and their lettered answers and no
        ' mark.
        Assert.EndsWith("1. Capital of France? A. Paris B. Rome C. Oslo 2. The sky is blue A. True B. False ", Run(New TTStudentQuestionListReport, s))
        ' The teacher list adds the check-mark entity after each question's text. Text leaves that
        ' entity as written.
        Assert.EndsWith("1. Capital of France? &#x2713; A. Paris B. Rome C. Oslo 2. The sky is blue &#x2713; A. True B. False ", Run(New TTTeacherQuestionListReport, s))
    End Sub

    <Fact>
    Public Sub AttendanceMarksWhoResponded()
        Dim t = Run(New TTAttendanceReport, MakeSession())
        ' All three participants answered at least one question (Cid only the first), so three
        ' check marks are expected.
        Assert.Equal(3, System.Text.RegularExpressions.Regex.Matches(t, "&#x2713;").Count)
    End Sub

    <Fact>
    Public Sub ExcelExportWritesOneSheetAReport()
        Dim s = MakeSession()
        Dim sheets As New List(Of Turning.TTJavaLibrary.ExcelSheetExportData)
        For Each r As TTBaseSessionReport In {New TTResultsByParticipantReport, New TTTeamPointsReport}
            Dim html As String = ""
            r.SetSession(s)
            ' True as the third argument is used here, where ExportData is read afterwards, unlike
            ' the False that Html passes.
            r.InitiateReport(html, True, True)
            ' Each sheet takes the report's title as its name and carries the Base64-encoded
            ' export data together with the session.
            sheets.Add(New Turning.TTJavaLibrary.ExcelSheetExportData With {.sheetName = r.Title, .reportType = r.ExportData.Type, .report = Turning.TTJavaLibrary.JavaLibrary.Base64EncodeDataObject(r.ExportData), .Session = s})
        Next
        Dim response As Turning.TTJavaLibrary.ExportResponseData = Nothing
        ' ExportReport returns True on success and fills response by reference. Its fileData is
        ' Base64 text, which is decoded into a temporary .xlsx file.
        Assert.True(Turning.TTJavaLibrary.JavaLibrary.ExportReport(sheets, Turning.TTJavaLibrary.JavaLibrary.OutputFormat.Excel, response))
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        IO.File.WriteAllBytes(file, Convert.FromBase64String(response.fileData))
        Using doc = DocumentFormat.OpenXml.Packaging.SpreadsheetDocument.Open(file, False)
            Dim wb = doc.WorkbookPart
            Dim names = wb.Workbook.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Sheet)().Select(Function(x) x.Name.Value).ToList()
            Assert.Equal({"Results by participant", "Team points"}, names)
            ' InnerText joins the text of a sheet's cells with nothing in between, hence
            ' expectations such as "A0AnnL0".
            Dim byName = wb.Workbook.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Sheet)().ToDictionary(Function(x) x.Name.Value, Function(x) CType(wb.GetPartById(x.Id), DocumentFormat.OpenXml.Packaging.WorksheetPart).Worksheet.InnerText)
            Assert.Contains("A0AnnL0", byName("Results by participant"))
            Assert.Contains("teamsNamepointstopScore", byName("Team points"))
            Assert.Contains("Session nameQuiz 1", byName("Team points"))
        End Using
    End Sub
    <Fact>
    Public Sub BarcodeReportDrawsTheUserInfoAsBars()
        Dim s = MakeSession()
        s.Participants("A0").Userinfo = "S123"
        Dim html As String = ""
        Dim r As New TTResultsByParticipantBarcodeReport
        r.SetSession(s)
        r.InitiateReport(html, True, False)
        ' The regex captures the Base64 PNG of the image whose alt text is the user info set
        ' above.
        Dim m = System.Text.RegularExpressions.Regex.Match(html, "<img alt='S123' src=""data:image/png;base64,([^""]+)""")
        Assert.True(m.Success)
        Using bars As New System.Drawing.Bitmap(New IO.MemoryStream(Convert.FromBase64String(m.Groups(1).Value)))
            ' The reader is limited to CODE_39, so the decode tries only that barcode format.
            Dim reader As New ZXing.BarcodeReader With {.Options = New ZXing.Common.DecodingOptions With {.PossibleFormats = {ZXing.BarcodeFormat.CODE_39}}}
            Assert.Equal("S123", reader.Decode(bars).Text)
        End Using
    End Sub
    ''' <summary>
    ''' HtmlExport derives from a report so the test can call ExportHtmlFile through a public
    ''' method.
    ''' </summary>
    Private Class HtmlExport
        Inherits TTResultsByQuestionReport
        Public Function Save(file As String, html As String) As Boolean
            Return ExportHtmlFile(file, html)
        End Function
    End Class

    <Fact>
    Public Sub DemographicReportCountsTheChosenGroupOnly()
        Dim s = MakeSession()
        Dim demo = s.BuildDemographics()
        ' Only the team group's first option is selected, and the output shows it is Red: Ann
        ' (Paris) and Bob (Rome), 1 / 2 = 50% each.
        demo.First(Function(d) d.Name = "team").DemographicGroupOptions(0).IsSelected = True
        Dim r As New TTDemographicReport
        r.SetSession(s) : r.Demographics = demo
        Dim t = Run(r, s)
        ' Team Red is Ann (Paris) and Bob (Rome).
        Assert.Contains("Demographics: Red 1. Capital of France? (Multiple choice) Responses Percent Count Paris * 50% 1 Rome 50% 1 Oslo 0% 0 Totals 100% 2", t)
    End Sub

    <Fact>
    Public Sub DemographicComparisonSplitsAnswersByGroup()
        Dim s = MakeSession()
        Dim demo = s.BuildDemographics()
        Dim r As New TTDemographicComparisonReport
        ' Every demographic is selected, and the answers are sliced by the first one.
        r.SetSession(s) : r.Demographics = demo : r.SelectedDemographics = demo : r.SliceByDemographic = demo(0)
        Dim t = Run(r, s)
        Assert.Contains("A. Paris * 1 0 0 1 B. Rome 1 0 0 0 C. Oslo 0 0 0 0", t)
    End Sub

    <Fact>
    Public Sub HtmlExportWritesTheReportAndItsCharts()
        Dim s = MakeSession()
        Dim r As New HtmlExport
        Dim html = ReportsTests.Html(r, s)
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".html")
        Assert.True(r.Save(file, html))
        Dim written = IO.File.ReadAllText(file)
        Assert.Contains("Capital of France?", written)
        Dim charts = System.Text.RegularExpressions.Regex.Matches(written, "<img src=""(file:///[^""]+)"">")
        Assert.Equal(s.QuestionCount, charts.Count)
        For Each m As System.Text.RegularExpressions.Match In charts
            ' LocalPath turns the file URI back into a path before checking that the chart file
            ' was written.
            Assert.True(IO.File.Exists(New Uri(m.Groups(1).Value).LocalPath))
        Next
    End Sub

    <Fact>
    Public Sub ResultsDetailShowsEachParticipantsScores()
        ' Set up as ResultsDetailOptions does: question results from the settings (2, scores),
        ' totals and score, the ticked headers of the list (named as the list importer adds them)
        ' and the paging control's page.
        Dim s = MakeSession()
        ' The headers are named firstname and lastname so the filter on the next line finds them;
        ' ParticipantInfo is built from those header objects.
        s.ParticipantList.AddHeader("firstname") : s.ParticipantList.AddHeader("lastname")
        Dim r As New TTResultsDetailReport With {.DisplayQuestionResults = TTResultsDetailReport.QuestionResultType.SCORES, .DisplayTotalPoints = True, .DisplayScore = True}
        r.ParticipantInfo = s.ParticipantList.Headers.Where(Function(h) {"firstname", "lastname"}.Contains(h.Name)).ToList()
        ' All three participants are passed as the one page.
        r.PagedParticipants = s.Participants.ToList()
        Dim t = Run(r, s)
        ' The first row holds the maximum points (1 per question, 2 in all). Cid's unanswered Q2
        ' shows "-", and his 1 of 2 points gives 50.00%.
        Assert.Contains("First Name Last Name Q1 Q2 Total points Score Max points 1 1 2 100.00% Ann L0 1 1 2 100.00% Bob L1 0 0 0 0.00% Cid L2 1 - 1 50.00%", t)
    End Sub

    <Fact>
    Public Sub ResultsDetailKeyShowsShortAnswerKeywords()
        Dim s = MakeSession()
        ' This keyword contains a "<", which must come out escaped as &lt;. The raw HTML is
        ' checked, not Text, because the surrounding tag brackets are part of the expected match.
        DirectCast(s.AddQuestion(TTQuestionType.ShortAnswer), ShortAnswerQuestion).SetKeywords({"x<5"})
        Dim r As New TTResultsDetailReport With {.DisplayQuestionResults = TTResultsDetailReport.QuestionResultType.ANSWERS}
        Assert.Contains(">x&lt;5<", Html(r, s))
    End Sub

    ''' <summary>Printing divides the questions into tables of 12 with the stats in a table of
    ''' their own; the export data still holds every question, response and participant's stats.</summary>
    <Fact>
    Public Sub ResultsDetailDividedKeepsEveryQuestionInTheExport()
        Dim s = MakeSession()
        ' Eleven more true/false questions (Q3 to Q13) make 13 questions, one more than a table of
        ' 12 holds.
        For i As Integer = 3 To 13
            DirectCast(s.AddQuestion(TTQuestionType.TrueFalse), MultiChoiceQuestion).Text = "Q" & i
        Next
        s.ParticipantList.AddHeader("firstname")
        Dim r As New TTResultsDetailReport With {.DisplayQuestionResults = TTResultsDetailReport.QuestionResultType.SCORES, .DisplayTotalPoints = True, .DisplayScore = True, .DivideQuestions = True}
        r.ParticipantInfo = s.ParticipantList.Headers.Where(Function(h) h.Name = "firstname").ToList()
        Run(r, s)
        Dim data = DirectCast(r.ExportData, Turning.TTJavaLibrary.TTResultsDetailExportData)
        Assert.Equal(13, data.questionsOrder.Count)
        ' The added questions have no responses, so the point totals stay at 2, 0 and 1.
        Assert.Equal({2.0, 0.0, 1.0}, data.participants.Select(Function(p) p.totalPoints))
        ' Each participant has 13 response entries, one per question, including the unanswered
        ' ones.
        Assert.All(data.participants, Sub(p) Assert.Equal(13, p.responses.Count))
    End Sub

    <Fact>
    Public Sub ParticipantReportTotalsTheCourseSessions()
        Dim s = MakeSession()
        s.FileName = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tpqx")
        ' The course is created from the session's participant list, and the session is added to
        ' it.
        Dim course = Repository.CreateCourse(s.ParticipantList, True)
        course.Info.AddSession(s)
        Dim html As String = ""
        Dim r As New TTParticipantReport With {.Course = course, .ShowPerformancePoints = True, .SessionDetails = TTParticipantReport.SessionDetailsType.NAME_ONLY}
        r.InitiateReport(html, True, False)
        Dim t = Text(html)
        ' Cid is in 1 of the 1 sessions, with 1.00 of 2.00 points, which is 50.00%.
        Assert.Contains("Name: Cid L2 Devices: A2 User ID: - Demographics: Blue Session Count: 1 of 1 Total Points: 1.00 of 2.00 Percentage: 50.00%", t)
        Assert.Contains("Quiz 1 1.00 2.00 50.00% Totals 1.00 2.00 50.00%", t)
    End Sub

    ''' <summary>A participant added to the course after its session has no grade entry there:
    ''' the session's row shows dashes and the report goes on.</summary>
    <Fact>
    Public Sub ParticipantReportShowsAParticipantWithoutAGradeEntry()
        Dim s = MakeSession()
        s.FileName = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tpqx")
        Dim course = Repository.CreateCourse(s.ParticipantList, True)
        course.Info.AddSession(s)
        ' Dee joins the course's master list only after the session was added, so she has no grade
        ' entry for it. Her row shows dashes for points and percentage, but the 2.00 maximum still
        ' appears.
        Dim p = course.MasterList.AddParticipant()
        p.FirstName = "Dee" : p.LastName = "L3"
        Dim html As String = ""
        Dim r As New TTParticipantReport With {.Course = course, .ShowPerformancePoints = True, .SessionDetails = TTParticipantReport.SessionDetailsType.NAME_ONLY}
        r.InitiateReport(html, True, False)
        Assert.Matches("Name: Dee L3 .* Quiz 1 - 2\.00 - Totals", Text(html))
    End Sub

    ''' <summary>A session without questions fits the paging control's one page.</summary>
    <Fact>
    Public Sub PagingTakesASessionWithoutQuestions()
        ' The new session has no questions and borrows the participant list of a built session.
        ' Calling MakeSession also repoints the Repository.
        Dim s As New TTSession(TTSessionType.Session) With {.ParticipantList = MakeSession().ParticipantList}
        Using paging As New ReportPagingOptions
            paging.Populate(s, False)
            ' All three participants are expected on the single page.
            Assert.Equal(3, paging.CurrentParticipants.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CsvExportWritesTheReportTables()
        Dim s = MakeSession()
        ' The HTML file is written into a new directory of its own under the temp path.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "ResultsByQuestion.html")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, Html(New TTResultsByQuestionReport, s))
        ' The result of IntegrateCSV is used as the path of a CSV file that is read line by line.
        Dim csv = Turning.TTJavaLibrary.JavaLibrary.IntegrateCSV(Turning.TTJavaLibrary.JavaLibrary.IntegrateGraph(file))
        Dim lines = IO.File.ReadAllLines(csv)
        ' Whole lines are compared, so each row must hold exactly these three comma-separated
        ' cells.
        Assert.Contains("Paris *,66.67%,2", lines)
        Assert.Contains("Rome,33.33%,1", lines)
    End Sub

    ''' <summary>The attendance report's HTML export (written from the report's own HTML, not the
    ''' page's) writes the file chosen in its save dialog.</summary>
    <Fact>
    Public Sub AttendanceHtmlExportWritesTheChosenFile()
        Dim r As New TTAttendanceReport
        Dim html = ReportsTests.Html(r, MakeSession())
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".html")
        ' Drive runs ExportAsHtml while FileDialog answers its save dialog with the temporary
        ' path. The written file must then equal the report's HTML exactly.
        Assert.True(ParticipantEditorTests.Drive(Function() r.ExportAsHtml(html), ParticipantEditorTests.FileDialog(file)))
        Assert.Equal(html, IO.File.ReadAllText(file))
    End Sub
End Class
