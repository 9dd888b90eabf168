Imports System.Drawing
Imports Turning.TTSessionLibrary
Imports TTPollingController
Imports TTResponseGrids
Imports Xunit

' Charts and word clouds (002) and the response grid and response display (004).
Public Class ChartsGridsTests
    ''' <summary>Grid settings as the program's settings hold them.</summary>
    Private Class GridSettings
        Implements iTTGridSettings
        ''' <summary>
        ''' Every grid in these tests is built with TTSettingsType.TPAW, so the TPAW values are the
        ''' ones the pixel checks compare against. The TP values keep their defaults.
        ''' </summary>
        Public Property AWResponseGrid As Boolean = True Implements iTTGridSettings.AWResponseGrid
        Public Property TPAWResponseGridType As TTQuestion.TTResponseGrid = TTQuestion.TTResponseGrid.ResponseGrid Implements iTTGridSettings.TPAWResponseGridType
        Public Property TPAWRotationTime As Integer = 5 Implements iTTGridSettings.TPAWRotationTime
        Public Property TPAWFontSize As Integer = 12 Implements iTTGridSettings.TPAWFontSize
        ''' <summary>
        ''' Colour 1 is what a cell shows with no response:
        ''' ClearedResponseReturnsTheCellToItsBaseColour counts LightBlue after a response is
        ''' cleared.
        ''' </summary>
        Public Property TPAWCellColor1 As Color = Color.LightBlue Implements iTTGridSettings.TPAWCellColor1
        ''' <summary>
        ''' Colour 2 is what ResponseGridColoursTheCellsOfThoseWhoAnswered counts once a participant
        ''' has answered "2". The check reads the property, so changing this value does not break
        ''' it.
        ''' </summary>
        Public Property TPAWCellColor2 As Color = Color.Lime Implements iTTGridSettings.TPAWCellColor2
        Public Property TPAWCellColor3 As Color = Color.Orange Implements iTTGridSettings.TPAWCellColor3
        Public Property TPAWCellColor4 As Color = Color.Red Implements iTTGridSettings.TPAWCellColor4
        Public Property TPAWCellText As iTTGridSettings.eCellText = iTTGridSettings.eCellText.NAME Implements iTTGridSettings.TPAWCellText
        Public Property TPResponseGrid As Boolean Implements iTTGridSettings.TPResponseGrid
        Public Property TPResponseGridType As TTQuestion.TTResponseGrid Implements iTTGridSettings.TPResponseGridType
        Public Property TPRotationTime As Integer = 5 Implements iTTGridSettings.TPRotationTime
        Public Property TPFontSize As Integer = 12 Implements iTTGridSettings.TPFontSize
        Public Property TPCellColor1 As Color Implements iTTGridSettings.TPCellColor1
        Public Property TPCellColor2 As Color Implements iTTGridSettings.TPCellColor2
        Public Property TPCellColor3 As Color Implements iTTGridSettings.TPCellColor3
        Public Property TPCellColor4 As Color Implements iTTGridSettings.TPCellColor4
        Public Property TPCellText As iTTGridSettings.eCellText Implements iTTGridSettings.TPCellText
        Public Property ResponseDisplayFontSize As Integer = 10 Implements iTTGridSettings.ResponseDisplayFontSize
        Public Property ResponseDisplaySortType As frmResponseDisplay.SortType Implements iTTGridSettings.ResponseDisplaySortType
        Public Property ResponseDisplayResponseDisplayType As frmResponseDisplay.ResponseDisplayType = frmResponseDisplay.ResponseDisplayType.TEXT Implements iTTGridSettings.ResponseDisplayResponseDisplayType
        ''' <summary>
        ''' Saving and loading the window placement do nothing here, so no test writes or reads
        ''' stored form positions.
        ''' </summary>
        Public Sub SaveFormLocation(oForm As Form) Implements iTTGridSettings.SaveFormLocation
        End Sub
        Public Sub LoadFormLocation(oForm As Form) Implements iTTGridSettings.LoadFormLocation
        End Sub
    End Class

    ''' <summary>
    ''' Three responses give bar heights of 1, 0 and 2 for Paris, Rome and Oslo. Counting exact red
    ''' pixels in three equal column bands checks that each bar stands in its own third, in answer
    ''' order.
    ''' </summary>
    <Fact>
    Public Sub ChartImageDrawsABarPerAnswer()
        Dim q As MultiChoiceQuestion = Nothing
        MakeSession(q)
        ' The keys "0" plus a name match the registrations in MakeSession. Answers are numbered
        ' from 1, so "3" is Oslo and "1" is Paris.
        q.AddResponse("0Ann", "3", Now) : q.AddResponse("0Bob", "3", Now) : q.AddResponse("0Cid", "1", Now)
        ' DataSet is a list of series, and each series is a list of results. Here q.GetResults()
        ' is wrapped once, giving a single series.
        Dim data As New TTChart.TTChartData With {.DesiredSize = New Size(640, 480), .Colors = {Color.Red, Color.Blue, Color.Lime},
            .DataSet = New List(Of List(Of TTResults)) From {New List(Of TTResults) From {q.GetResults()}}}
        Using img = DirectCast(New TTChart.TTChartGenerator().GenerateImage(data), Bitmap)
            ' One series, so every bar takes its first colour; the bars stand left to right.
            Dim third = img.Width \ 3
            ' For a 640 wide image, third is 213, so the bands are columns 0–212, 213–425 and
            ' 426–639. The last band leaves toX at its default, so any leftover columns up to the
            ' width fall into it.
            Dim paris = CountPixels(img, Color.Red, 0, third), rome = CountPixels(img, Color.Red, third, 2 * third), oslo = CountPixels(img, Color.Red, 2 * third)
            Assert.Equal(0, rome)
            Assert.True(paris > 0)
            ' Pixel count grows with bar height, so two votes against one gives a ratio near 2.
            ' The range accepts it without needing it to be exact.
            Assert.InRange(oslo / paris, 1.6, 2.4)
        End Using
    End Sub

    ''' <summary>
    ''' Word counts come from the response texts. Stop words are dropped, different casings are
    ''' merged and punctuation is stripped. A cloud drawn from the counts keeps its requested size
    ''' and uses the given colour.
    ''' </summary>
    <Fact>
    Public Sub WordCloudCountsTheWordsOfTextResponses()
        ' Stop words are held in shared state and apply to every later GenerateWordCounts call,
        ' which is why WordCloudTruncatesVeryLongWords sets an empty list first. Both "The" and
        ' "a" are expected to be dropped, so " A " must match after trimming and without regard to
        ' case.
        TTChart.TTWordCloud.SetStopWords({"the", " A "})
        Dim s As New TTSession()
        Dim q = s.AddQuestion(TTQuestionType.ShortAnswer)
        q.AddResponse("1", "The blue sky", Now) : q.AddResponse("2", "a BLUE sea", Now) : q.AddResponse("3", "sky, blue!", Now)
        ' ReportResponse is the text each response reports, and it is taken in the order the
        ' responses were added.
        Dim texts = q.Responses.Cast(Of TTResponse).Select(Function(r) r.ReportResponse).ToList()
        Dim counts = TTChart.TTWordCloud.GenerateWordCounts(texts)
        ' Three casings of blue give one entry of 3, "sky," and "sky" give 2, and the entries are
        ' expected in alphabetical order. Text is lower-cased before the comparison, so the casing
        ' kept in a word's Text is not checked.
        Assert.Equal({"blue 3", "sea 1", "sky 2"}, counts.Select(Function(w) w.Text.ToLower() & " " & w.Count).ToArray())
        ' A 400 by 300 cloud with a single colour: more than 100 pixels in exactly that colour
        ' shows the words were drawn, not just an empty image.
        Using img = DirectCast(New TTChart.TTWordCloud(400, 300, New List(Of Color) From {Color.Red}).GenerateWordCloud(counts), Bitmap)
            Assert.Equal(New Size(400, 300), img.Size)
            Assert.True(CountPixels(img, Color.Red) > 100)
        End Using
    End Sub

    <Fact>
    Public Sub ResponseGridColoursTheCellsOfThoseWhoAnswered()
        Dim q As MultiChoiceQuestion = Nothing
        Dim s = MakeSession(q)
        Dim settings As New GridSettings
        ' ControllerObject gives the grid the session and the current question. Participants are
        ' loaded before any response arrives, so the answering participant already has a cell to
        ' colour.
        Using grid As New frmResponseGrid(settings, frmResponseGrid.TTSettingsType.TPAW) With {.ControllerObject = New BaseController With {.CurrentSession = s, .CurrentQuestion = q}}
            grid.LoadParticipants(s.ParticipantList)
            ' AddResponse returns the response it records, and that response is passed straight to
            ' the grid.
            grid.OnResponseReceived(q.AddResponse("0Bob", "2", Now))
            Using bmp As New Bitmap(grid.ClientSize.Width, grid.ClientSize.Height)
                Using g = Graphics.FromImage(bmp)
                    ' OnPaint is protected, so it is called through reflection with a Graphics
                    ' over the bitmap. This draws the grid off screen without showing the form.
                    grid.GetType().GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New PaintEventArgs(g, grid.ClientRectangle)})
                End Using
                ' A filled cell gives many pixels of colour 2. The threshold of 100 tells a filled
                ' cell apart from a few stray pixels.
                Assert.True(CountPixels(bmp, settings.TPAWCellColor2) > 100)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ResponseDisplayShowsTheAnswerEachParticipantChose()
        Dim q As MultiChoiceQuestion = Nothing
        Dim s = MakeSession(q)
        ' The display is built from the participant list, settings and question directly, with no
        ' controller attached.
        Using display As New frmResponseDisplay(s.ParticipantList, New GridSettings, q)
            display.OnResponseReceived(q.AddResponse("0Cid", "2", Now))
            ' FindParticipantDataByKey is shared, not tied to this display instance. Index 2 is
            ' the third participant added in MakeSession, whose answer "2" is Rome.
            Dim cid = frmResponseDisplay.ParticipantData.FindParticipantDataByKey(s.ParticipantList.Participants(2).Key)
            Assert.Equal("Rome", cid.Response)
            ' The first participant sent nothing, so their entry holds the literal "No Answer".
            Assert.Equal("No Answer", frmResponseDisplay.ParticipantData.FindParticipantDataByKey(s.ParticipantList.Participants(0).Key).Response)
        End Using
    End Sub

    ''' <summary>A session with three registered participants and a three-answer question, current.</summary>
    Private Shared Function MakeSession(ByRef q As MultiChoiceQuestion) As TTSession
        Dim s As New TTSession()
        Dim pl As New TTParticipantList With {.Name = "Period 1"}
        ' Each participant is registered under "0" plus the name. The tests pass those same
        ' strings to AddResponse, so a change on one side must be matched on the other.
        For Each n In {"Ann", "Bob", "Cid"}
            Dim p = pl.AddParticipant() : p.FirstName = n : p.LastName = "L" : p.Register("0" & n)
        Next
        s.ParticipantList = pl
        ' The cast relies on AddQuestion returning a MultiChoiceQuestion for the MultipleChoice
        ' type. Answers added here are numbered from 1 in responses: "1" Paris, "2" Rome, "3"
        ' Oslo.
        q = DirectCast(s.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
        q.AddAnswer("Paris") : q.AddAnswer("Rome") : q.AddAnswer("Oslo")
        s.CurrentQuestion = q
        Return s
    End Function

    ''' <summary>
    ''' Counts pixels whose ARGB value equals the colour exactly, so blended or anti-aliased pixels
    ''' do not count. The columns run from fromX up to, but not including, toX. The default toX
    ''' means the right edge.
    ''' </summary>
    Private Shared Function CountPixels(bmp As Bitmap, c As Color, Optional fromX As Integer = 0, Optional toX As Integer = Integer.MaxValue) As Integer
        Dim n = 0
        ' Math.Min clips toX to the width. A fromX at or past the width gives an empty loop and a
        ' count of 0.
        For x = fromX To Math.Min(toX, bmp.Width) - 1
            For y = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).ToArgb() = c.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' Two votes for answer 1 and one for answer 2 should give bars in the first two chart colours
    ''' in a ratio near 2. Answer 3 gets only a thin base line in its colour.
    ''' </summary>
    <Fact>
    Public Sub BarChartDrawsEachAnswersCountInItsColour()
        Dim q As MultiChoiceQuestion = Nothing
        MakeSession(q)
        q.AddResponse("0Ann", "1", Now) : q.AddResponse("0Bob", "1", Now) : q.AddResponse("0Cid", "2", Now)
        Dim settings As New TTChart.BaseChartSettings With {.AWChartType = TTChart.ITTChartSettings.TTChartType.CHART_2D}
        ' Initialize stores the settings in shared state that TTChart reads, so it comes before
        ' the chart is built. Each chart test calls it again with its own settings.
        TTChart.Common.Initialize(settings)
        Using chart As New TTChart.TTChart(q) With {.Size = New Size(400, 300)}, bmp As New Bitmap(400, 300)
            Using g = Graphics.FromImage(bmp)
                ' DrawRect paints straight onto the bitmap through the PaintEventArgs, using the
                ' full 400 by 300 area.
                chart.DrawRect(New PaintEventArgs(g, New Rectangle(0, 0, 400, 300)))
            End Using
            Dim first = CountPixels(bmp, settings.AWChartColors(0)), second = CountPixels(bmp, settings.AWChartColors(1))
            Assert.True(second > 0)
            Assert.InRange(first / second, 1.6, 2.4)      ' two votes against one
            ' The upper bound is a tenth of the one-vote bar's count. For example, 5000 pixels for
            ' answer 2 allows at most 500 for answer 3, and at least 1 must be there.
            Assert.InRange(CountPixels(bmp, settings.AWChartColors(2)), 1, second \ 10)   ' no votes: the base line only
        End Using
    End Sub

    ''' <summary>
    ''' DrawDualCharts must draw one set when the other has no responses, and the other way round.
    ''' The private second set is filled by reflection instead of from a second question.
    ''' </summary>
    <Fact>
    Public Sub DualPercentChartDrawsBesideASetWithNoResponses()
        Dim q As MultiChoiceQuestion = Nothing
        MakeSession(q)
        q.AddResponse("0Ann", "1", Now) : q.AddResponse("0Bob", "2", Now)
        ' PERCENT_0 shows each value as a whole-number percentage of its set's divisor.
        TTChart.Common.Initialize(New TTChart.BaseChartSettings With {.AWChartType = TTChart.ITTChartSettings.TTChartType.CHART_2D, .AWChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.PERCENT_0})
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Using chart As New TTChart.TTChart(q) With {.Size = New Size(400, 300)}, bmp As New Bitmap(400, 300)
            ' The first set holds q's two responses, one each for answers 1 and 2. The second set
            ' is all zeros.
            GetType(TTChart.TTChart).GetField("m_oElements2", flags).SetValue(chart, New Double() {0, 0, 0})   ' the second set: nobody answered
            ' With a divisor of 1, the second set's values divide by 1, giving 0 for each answer
            ' here.
            GetType(TTChart.TTChart).GetField("m_oDivisor2", flags).SetValue(chart, 1)
            Using g = Graphics.FromImage(bmp)
                chart.DrawDualCharts(New PaintEventArgs(g, New Rectangle(0, 0, 400, 300)))
            End Using
            Assert.True(CountPixels(bmp, Color.Red) > 100)      ' the answered set's bars
            GetType(TTChart.TTChart).GetField("m_oElements2", flags).SetValue(chart, New Double() {1, 1, 0})   ' and the other way round
            ' Now the first set is all zeros, and the second has one vote each for the first two
            ' answers over the divisor of 1. The second set's bars are expected in blue.
            GetType(TTChart.TTChart).GetField("m_oElements", flags).SetValue(chart, New Double() {0, 0, 0})
            ' The same bitmap is drawn over without clearing, so red from the first draw may
            ' remain. That is why only blue is checked afterwards.
            Using g = Graphics.FromImage(bmp)
                chart.DrawDualCharts(New PaintEventArgs(g, New Rectangle(0, 0, 400, 300)))
            End Using
            Assert.True(CountPixels(bmp, Color.Blue) > 100)
        End Using
    End Sub

    <Fact>
    Public Sub RightToLeft3DBarsAreHitWhereTheyAreDrawn()
        Dim q As MultiChoiceQuestion = Nothing
        MakeSession(q)
        q.AddResponse("0Ann", "1", Now) : q.AddResponse("0Bob", "2", Now)
        Dim settings As New TTChart.BaseChartSettings With {.AWChartType = TTChart.ITTChartSettings.TTChartType.CHART_3D}
        TTChart.Common.Initialize(settings)
        ' m_bRightToLeft is shared. The Finally resets it so later chart tests draw left to right
        ' even if an assertion fails.
        TTChart.Common.m_bRightToLeft = True
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Try
            ' The chart is editable, and the test expects a click to set iAnswerCorrect to the
            ' answer under the pointer.
            Using chart As New TTChart.TTChart(q) With {.Size = New Size(400, 300), .CanEdit = True}, bmp As New Bitmap(400, 300)
                chart.CanGraphData(q)
                Using g = Graphics.FromImage(bmp)
                    chart.DrawRect(New PaintEventArgs(g, New Rectangle(0, 0, 400, 300)))
                End Using
                For answer = 1 To 2
                    ' A click on the pixel nearest the bar's own colour (its shaded top) selects that bar's answer.
                    Dim c = settings.AWChartColors(answer - 1), hit As Point, best = Integer.MaxValue
                    ' The search keeps the pixel with the smallest sum of R, G and B differences
                    ' from the bar colour. For example, (250,0,0) against pure red is 5. The
                    ' strict < keeps the first minimum found, scanning columns from the left.
                    For x = 0 To bmp.Width - 1
                        For y = 0 To bmp.Height - 1
                            ' CInt widens one side before subtracting, so the difference is
                            ' computed as Integer. A Byte result would overflow when the pixel
                            ' channel is lower than the colour's.
                            Dim p = bmp.GetPixel(x, y), d = Math.Abs(p.R - CInt(c.R)) + Math.Abs(p.G - CInt(c.G)) + Math.Abs(p.B - CInt(c.B))
                            If d < best Then best = d : hit = New Point(x, y)
                        Next
                    Next
                    ' The private mouse-down handler is invoked with a left click at the found
                    ' pixel. Chart and bitmap are both 400 by 300 from the origin, so bitmap
                    ' coordinates are chart coordinates.
                    GetType(TTChart.TTChart).GetMethod("pnlChartDisplay_MouseDown", flags).Invoke(chart, {chart, New MouseEventArgs(MouseButtons.Left, 1, hit.X, hit.Y, 0)})
                    ' iAnswerCorrect holds the answer number from 1. Answers 1 and 2 each have a
                    ' vote, so both bars are drawn and can be hit.
                    Assert.Equal(answer, GetType(TTChart.TTChart).GetField("iAnswerCorrect", flags).GetValue(chart))
                Next
            End Using
        Finally
            TTChart.Common.m_bRightToLeft = False
        End Try
    End Sub

    ''' <summary>The moment-to-moment line chart draws the newest span of a longer set; a pixel
    ''' column reads the period and value drawn there.</summary>
    <Fact>
    Public Sub LineChartReadsThePeriodDrawnAtAColumn()
        Using chart As New TTChart.TTSimpleLineChart With {.Size = New Size(600, 205)}
            ' The values 0 to 99 equal their own period numbers, so the period and the value read
            ' at one column can both be checked against 40.
            chart.AddDataSet("Red", Enumerable.Range(0, 100).Select(Function(i) CDbl(i)).ToList(), Color.Red)
            ' A span of 60 periods ending at the last of 100 points: the left edge is period 40.
            Assert.Equal(40, chart.GetData("Time Slice", 0))
            ' Reading the "Red" set at column 0 gives the value drawn there, which equals the
            ' period because each value is its index.
            Assert.Equal(40, chart.GetData("Red", 0))
        End Using
    End Sub

    <Fact>
    Public Sub PercentLabelsRoundToTheSettingsPlacesAndPad()
        ' OneP formats percentages with one decimal place.
        Dim settings As New TTChart.BaseChartSettings With {.AWChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.OneP}
        TTChart.Common.Initialize(settings)
        Using chart As New TTChart.TTChart()
            ' The three labels are filled in place by DetermineDataLabels.
            Dim labels(2) As String
            ' With a total of 3: 1/3 is 33.33%, shown as " 33.3%", and 2/3 is 66.67%, shown as "
            ' 66.7%". Zero shows as "0%" with no decimals. Every label is padded on the left to
            ' six characters.
            chart.DetermineDataLabels(labels, {1, 2, 0}, 2, 3)
            Assert.Equal({" 33.3%", " 66.7%", "    0%"}, labels)
            ' A total of 0 gives "0%" for every label, not a division result.
            chart.DetermineDataLabels(labels, {1, 2, 0}, 2, 0)       ' nobody answered
            Assert.Equal({"    0%", "    0%", "    0%"}, labels)
        End Using
    End Sub

    <Fact>
    Public Sub WordCloudTruncatesVeryLongWords()
        ' Clears the shared stop words left by WordCloudCountsTheWordsOfTextResponses, so nothing
        ' is dropped here.
        TTChart.TTWordCloud.SetStopWords({})
        Dim counts = TTChart.TTWordCloud.GenerateWordCounts(New List(Of String) From {New String("x"c, 45) & " don't"})
        ' The apostrophe splits "don't" into "don" and "t". The 45-character word is cut to 38
        ' characters plus "...", 41 in all. The entries come out in alphabetical order.
        Assert.Equal({"don", "t", New String("x"c, 38) & "..."}, counts.Select(Function(w) w.Text).ToArray())
    End Sub

    <Fact>
    Public Sub ClearedResponseReturnsTheCellToItsBaseColour()
        Dim q As MultiChoiceQuestion = Nothing
        Dim s = MakeSession(q)
        Dim settings As New GridSettings
        ' No controller is attached here; receiving and clearing a response works from the loaded
        ' participants alone.
        Using grid As New frmResponseGrid(settings, frmResponseGrid.TTSettingsType.TPAW)
            grid.LoadParticipants(s.ParticipantList)
            Dim r = q.AddResponse("0Ann", "1", Now)
            grid.OnResponseReceived(r)
            ' Clearing the same response that was received returns its participant's cell to the
            ' no-response state.
            grid.OnResponseCleared(r)
            Using bmp As New Bitmap(grid.ClientSize.Width, grid.ClientSize.Height)
                Using g = Graphics.FromImage(bmp)
                    grid.GetType().GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New PaintEventArgs(g, grid.ClientRectangle)})
                End Using
                ' No pixel of colour 2 is left, and the cell shows colour 1 (LightBlue) again.
                Assert.Equal(0, CountPixels(bmp, settings.TPAWCellColor2))
                Assert.True(CountPixels(bmp, Color.LightBlue) > 100)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GridOpensWhenPollingStartsButNotForAnAnonymousQuestion()
        Dim q As MultiChoiceQuestion = Nothing
        Dim s = MakeSession(q)
        Using grid As New frmResponseGrid(New GridSettings, frmResponseGrid.TTSettingsType.TPAW) With {.ControllerObject = New BaseController With {.CurrentSession = s, .CurrentQuestion = q}}
            ' Anonymous is read from the controller's current question when polling turns active,
            ' so setting it between the calls changes what the grid does.
            q.Anonymous = True
            grid.OnPollingStateChanged(ITTPollingController.PollingType.ActivePolling, ITTPollingController.PollingState.Active)
            Assert.False(grid.Visible)
            q.Anonymous = False
            grid.OnPollingStateChanged(ITTPollingController.PollingType.ActivePolling, ITTPollingController.PollingState.Active)
            Assert.True(grid.Visible)
            ' Inactive polling hides the grid again even though the question is not anonymous.
            grid.OnPollingStateChanged(ITTPollingController.PollingType.ActivePolling, ITTPollingController.PollingState.Inactive)
            Assert.False(grid.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ResponseDisplayForgetsResponsesWhenPollingGoesIdle()
        Dim q As MultiChoiceQuestion = Nothing
        Dim s = MakeSession(q)
        Using display As New frmResponseDisplay(s.ParticipantList, New GridSettings, q)
            display.OnResponseReceived(q.AddResponse("0Ann", "1", Now))
            ' Idle polling with no type drops the responses the display holds, so the first
            ' participant reads "No Answer" again.
            display.OnPollingStateChanged(ITTPollingController.PollingType.None, ITTPollingController.PollingState.Idle)
            Assert.Equal("No Answer", frmResponseDisplay.ParticipantData.FindParticipantDataByKey(s.ParticipantList.Participants(0).Key).Response)
        End Using
    End Sub

    <Fact>
    Public Sub ResponseGridHidesOnTheUsersCloseButLetsTheProgramExit()
        Using grid As New frmResponseGrid(New GridSettings, frmResponseGrid.TTSettingsType.TPAW)
            grid.Show()
            ' OnFormClosing is protected on Form. Invoking the base method through reflection
            ' dispatches to the grid's override.
            Dim onClosing = GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim byUser As New FormClosingEventArgs(CloseReason.UserClosing, False), byExit As New FormClosingEventArgs(CloseReason.ApplicationExitCall, False)
            onClosing.Invoke(grid, {byUser})
            ' A user close is cancelled and the form is hidden, so the same grid instance stays
            ' alive and can be shown again.
            Assert.True(byUser.Cancel)
            Assert.False(grid.Visible)
            onClosing.Invoke(grid, {byExit})
            ' An application exit is not cancelled, so the grid does not stop the program from
            ' closing.
            Assert.False(byExit.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub ResponseDisplayEmptiesWhenAnEmptyListIsLoaded()
        Dim q As MultiChoiceQuestion = Nothing
        Dim s = MakeSession(q)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Using display As New frmResponseDisplay(s.ParticipantList, New GridSettings, q) With {.ControllerObject = New BaseController With {.CurrentSession = s}}
            ' dgvParticipantGrid is non-public. The Rows collection is kept and read again after
            ' the tick, so it shows the same grid's later state.
            Dim rows = CType(GetType(frmResponseDisplay).GetProperty("dgvParticipantGrid", flags).GetValue(display), DataGridView).Rows
            Assert.NotEqual(0, rows.Count)
            ' The display was built from the old list, so the empty list can reach it only through
            ' the controller's session on a timer tick.
            s.ParticipantList = New TTParticipantList
            display.Show()
            ' The tick handler is called directly, so the test does not wait for the update timer.
            GetType(frmResponseDisplay).GetMethod("HandleUpdateTimerTick", flags).Invoke(display, {display, EventArgs.Empty})
            Assert.Equal(0, rows.Count)
        End Using
    End Sub
End Class
