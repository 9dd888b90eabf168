Imports Turning.TTSessionLibrary
Imports Turning.TTResponseSources
Imports Lorvonia.Repository
Imports TTPollingController
Imports TTResponseGrids

''' <summary>
''' Anywhere polling: a bar over the other windows to poll the questions of a question list one
''' after another, see each question's chart, and keep the session in the course when it closes.
''' </summary>
Public Module TPAWShowBar
    ''' <summary>Returns when the bar closes; a session with responses is then saved into the course.</summary>
    Public Sub Show(questionListFile As String, course As TTCourseInfo, settings As iTTTPAWSettings, responseSource As TTResponseSource)
        Dim session As TTSession = Nothing
        If Not String.IsNullOrEmpty(questionListFile) Then session = Repository.LoadQuestionListFile(questionListFile, Repository.WorkingSessionPath, True)
        ' The bar needs at least one question, because its constructor selects index 0 and Current
        ' reads by that index; an empty or unloaded list returns here without showing anything.
        If session Is Nothing OrElse session.Questions.Count = 0 Then Exit Sub
        Using bar As New AnywhereBar(session, CourseList(course), settings, responseSource)
            ' ShowDialog blocks until the bar closes, and by then OnFormClosing has stopped any
            ' poll and finished the controller.
            bar.ShowDialog()
            ' Exit Sub inside Using still disposes the bar. Only a session that got at least one
            ' response while the bar was open reaches SaveSession.
            If Not bar.HasResponses Then Exit Sub
        End Using
        SaveSession(session, course)
    End Sub

    ''' <summary>The course's participant list, names on the keypads (none for the automatic and anonymous courses).</summary>
    Public Function CourseList(course As TTCourseInfo) As TTParticipantList
        ' Auto and Anonymous are compared by reference, so only those repository instances give
        ' Nothing, and the bar passes that Nothing on to the controller.
        If course Is Nothing OrElse course Is Repository.Auto OrElse course Is Repository.Anonymous Then Return Nothing
        Return course.OpenCourse.MasterList
    End Function

    ''' <summary>Saves the session into the repository's sessions and files it under the course.</summary>
    Public Function SaveSession(session As TTSession, course As TTCourseInfo) As TTSessionInfo
        If session.MetaData Is Nothing Then session.MetaData = session.UpdateMetaData()
        ' A session with no name, or one not ending in .tpzx in any letter case, gets a name in
        ' the session directory. The name is stamped with the current date and time to the minute
        ' and passed through TTDirectory.FreeFileName.
        If String.IsNullOrEmpty(session.FileName) OrElse Not session.FileName.EndsWith(".tpzx", StringComparison.OrdinalIgnoreCase) Then
            session.FileName = TTDirectory.FreeFileName(Repository.SessionDirectory & "Session " & Format(Now, "yyyy-MM-dd HHmm") & ".tpzx")
        End If
        ' The course gets the session only when the file write reports success; otherwise the
        ' caller receives Nothing.
        If Repository.SaveSessionFile(session, session.MetaData, session.FileName, True) Then Return Repository.UpdateSession(session, course)
        Return Nothing
    End Function

    ''' <summary>
    ''' A top-most tool window at the screen's top-left corner holds the question list, a Start/Stop
    ''' button, a Chart button and the responder count. The grid, the response display and the
    ''' results window hang off it.
    ''' </summary>
    Private Class AnywhereBar
        Inherits Form

        Private ReadOnly _session As TTSession
        Private ReadOnly _settings As iTTTPAWSettings
        Private WithEvents _controller As PollingController
        Private ReadOnly _grid As frmResponseGrid
        Private _display As frmResponseDisplay
        Private ReadOnly _questions As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 300}
        Private ReadOnly _poll As New Button With {.Text = "Start", .AutoSize = True}
        Private ReadOnly _chart As New Button With {.Text = "Chart", .AutoSize = True}
        Private ReadOnly _count As New Label With {.AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}
        Private _results As frmResults
        ''' <summary>
        ''' Set by OnResponse and never cleared, so it tells Show whether any question got a
        ''' response during the bar's life.
        ''' </summary>
        Public Property HasResponses As Boolean

        ''' <summary>The bar polls on a controller with the list; the response grid watches it and shows
        ''' itself when the settings or the question ask for it.</summary>
        Public Sub New(session As TTSession, participants As TTParticipantList, settings As iTTTPAWSettings, source As TTResponseSource)
            _session = session
            _settings = settings
            _controller = New PollingController(session, participants, source, Me)
            ' The grid exists only when the settings object also implements iTTGridSettings;
            ' otherwise _grid stays Nothing and OnFormClosing skips it.
            Dim grids = TryCast(settings, iTTGridSettings)
            If grids IsNot Nothing Then
                _grid = New frmResponseGrid(grids, frmResponseGrid.TTSettingsType.TPAW) With {.ControllerObject = _controller}
                _controller.AttachPollingViewer(_grid)
                _controller.AttachParticipantListViewer(_grid)
            End If
            Text = session.PlainFileName
            TopMost = True
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            StartPosition = FormStartPosition.Manual
            Location = New Point(0, 0)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            For Each q In session.Questions
                ' Items are numbered from 1 in session order, with plain question text, so combo
                ' index i matches session.Questions(i), which Current relies on.
                _questions.Items.Add((_questions.Items.Count + 1) & ". " & HTMLUtilities.PlainText(q.QuestionText))
            Next
            _questions.SelectedIndex = 0
            Dim row As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
            row.Controls.AddRange({_questions, _poll, _chart, _count})
            Controls.Add(row)
            AddHandler _poll.Click, Sub() If _controller.IsPolling Then StopPoll() Else StartPoll()
            AddHandler _chart.Click, Sub() ShowChart()
            ' Picking another question stops the running poll before the count is shown for the
            ' newly selected one.
            AddHandler _questions.SelectedIndexChanged, Sub()
                                                             StopPoll()
                                                             ShowCount()
                                                         End Sub
            ShowCount()
        End Sub

        Private ReadOnly Property Current As TTQuestion
            Get
                Return _session.Questions(_questions.SelectedIndex)
            End Get
        End Property

        Private Sub StartPoll()
            _controller.StartPolling(Current)
            _poll.Text = "Stop"
            ' The response display (each participant's response) opens beside the grid the settings show.
            Dim grids = TryCast(_settings, iTTGridSettings)
            ' The display is built on the first poll for which the grid settings ask for it. It is
            ' rebuilt only after its window has been closed and disposed; otherwise later polls
            ' reuse it.
            If grids IsNot Nothing AndAlso grids.AWResponseGrid AndAlso (_display Is Nothing OrElse _display.IsDisposed) Then
                _display = New frmResponseDisplay(_session.ParticipantList, grids, Current) With {.ControllerObject = _controller}
                _controller.AttachPollingViewer(_display)
                _controller.AttachParticipantListViewer(_display)
                _display.Show(Me)
            End If
        End Sub

        Private Sub StopPoll()
            ' Returns at once when no poll runs, so the question-change and closing paths can call
            ' it whether or not polling is active.
            If Not _controller.IsPolling Then Exit Sub
            _controller.StopPolling()
            _poll.Text = "Start"
            ' With no settings the chart always opens after a poll; with settings it opens only
            ' when AWShowResults is set.
            If _settings Is Nothing OrElse _settings.AWShowResults Then ShowChart()
        End Sub

        Private Sub ShowCount()
            ' Shows the Responders count of the selected question's results, refreshed on question
            ' change and on each response.
            _count.Text = Current.GetResults().Responders.ToString()
        End Sub

        Private Sub ShowChart()
            If _results Is Nothing OrElse _results.IsDisposed Then _results = New frmResults(_settings, Current)
            _results.UpdateData(Current, Nothing, True)
            ' Shown with the bar as owner, so it stays in front of the top-most bar instead of
            ' behind it.
            If Not _results.Visible Then _results.Show(Me)
        End Sub

        ''' <summary>A response was recorded in the current question.</summary>
        Private Sub OnResponse(response As TTResponse) Handles _controller.ResponseReceived
            HasResponses = True
            ShowCount()
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            ' The poll is stopped before Finish is called. The grid and display are disposed here
            ' because the bar created them.
            StopPoll()
            _controller.Finish()
            If _grid IsNot Nothing Then _grid.Dispose()
            If _display IsNot Nothing Then _display.Dispose()
            MyBase.OnFormClosing(e)
        End Sub
    End Class
End Module
