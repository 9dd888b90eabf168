Imports Lorvonia.TTNamedPipe
Imports Lorvonia.Repository
Imports TTMessaging
Imports TTPollingController
Imports TTResponseGrids
Imports Turning.TTSessionLibrary
Imports ParticipantInfo = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo
Imports ScoreCalculation = TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation

''' <summary>
''' The bar shown while PowerPoint polls through the add-in: it names the question list and course,
''' answers the add-in's requests over the pipe (polling, results, session, settings, connection
''' information, the response grids), passes ApplyAll requests to the add-in and closes when the
''' add-in leaves the pipe or says it is done.
''' </summary>
Public Module TPShowBar
    ''' <summary>
    ''' These are set by SetInformation before Show and outlive each bar. _course can also be
    ''' replaced when the add-in changes the participant list.
    ''' </summary>
    Private _questionList As String
    Private _course As TTCourseInfo
    ''' <summary>
    ''' This is the progress window currently shown. CloseProgress clears it, and each timeout
    ''' compares against it so that it closes only the window it was started for.
    ''' </summary>
    Private _progress As Form
    ''' <summary>
    ''' These are WithEvents fields. Assigning to them hooks the new object's handlers and unhooks
    ''' the old one's, so setting them to Nothing at close stops their events.
    ''' </summary>
    Private WithEvents _pipe As TTPipeServer
    Private WithEvents _settings As iTTTPSettings
    ''' <summary>
    ''' This controls the current session. It stays Nothing until the first polling request and is
    ''' replaced each time StartSession runs.
    ''' </summary>
    Private WithEvents _controller As PollingController
    Private _source As Turning.TTResponseSources.TTResponseSource
    Private _bar As Form
    ''' <summary>
    ''' Decides whether each response pushes a LiveResults message. It is set by TurnOnLiveResults
    ''' and reset when the bar closes.
    ''' </summary>
    Private _liveResults As Boolean
    ''' <summary>
    ''' The grid and the table are created on demand and disposed whenever the controller they are
    ''' attached to ends.
    ''' </summary>
    Private _grid As frmResponseGrid
    Private _display As frmResponseDisplay

    ''' <summary>The question list and course the add-in is to poll with.</summary>
    Public Sub SetInformation(questionList As String, course As TTCourseInfo)
        _questionList = questionList
        _course = course
    End Sub

    ''' <summary>A small window with Text that stays up until Show opens the bar, or 30 seconds if PowerPoint never connects.</summary>
    Public Sub DisplayProgressForm(text As String)
        CloseProgress()
        ' The window has no control box, so only CloseProgress or the timeout removes it.
        _progress = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(360, 90), .TopMost = True, .ShowInTaskbar = False, .ControlBox = False}
        _progress.Controls.Add(New Label With {.Text = text, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        ' The window shown here is captured for the timeout. A tick after a newer
        ' DisplayProgressForm, or after Show has cleared _progress, then leaves things alone.
        Dim shown = _progress
        ' The timer fires once after 30000 ms. Its handler disposes it on the first tick, so it
        ' never fires again.
        Dim timeout As New Timer With {.Interval = 30000}
        AddHandler timeout.Tick, Sub()
                                     timeout.Dispose()
                                     If _progress Is shown Then CloseProgress()
                                 End Sub
        timeout.Start()
        _progress.Show()
    End Sub

    Private Sub CloseProgress()
        ' Repeated calls do nothing once the field is Nothing or the window has already been
        ' disposed.
        If _progress IsNot Nothing AndAlso Not _progress.IsDisposed Then _progress.Close()
        _progress = Nothing
    End Sub

    ''' <summary>Shows the bar and returns once the add-in has gone or the user closed the bar.</summary>
    Public Sub Show(pipe As TTPipeServer, settings As iTTTPSettings, responseSource As Turning.TTResponseSources.TTResponseSource)
        CloseProgress()
        _settings = settings
        _source = responseSource
        ' The bar is pinned to the top-left corner above other windows. The collapse setting makes
        ' it 60 pixels high instead of 110.
        _bar = New Form With {.Text = "PowerPoint", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .TopMost = True, .Size = New Size(420, If(settings IsNot Nothing AndAlso settings.CollapseShowbar, 60, 110))}
        Dim info As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft,
            .Text = If(_questionList Is Nothing, "", IO.Path.GetFileNameWithoutExtension(_questionList)) & If(_course Is Nothing, "", " - " & _course.Name)}
        _bar.Controls.Add(info)
        ' Reading Handle creates the window handle before ShowDialog. InvokeRequired and
        ' BeginInvoke then work for requests that arrive before the dialog appears.
        Dim handle = _bar.Handle ' requests are handed to the bar's thread from here on
        ' Assigning the WithEvents field hooks OnReceivedMessage and OnLostClient, so requests are
        ' handled only from this point on.
        _pipe = pipe
        Try
            ' Blocks until the bar closes, whether by the user, by a Done request or by the client
            ' leaving the pipe.
            _bar.ShowDialog()
        Finally
            ' The cleanup runs even if the dialog throws. It finishes the session, disposes the
            ' grids and resets the per-bar state, so the next Show starts with no controller.
            If _controller IsNot Nothing Then _controller.Finish()
            CloseGrids()
            _controller = Nothing : _liveResults = False
            _bar.Dispose()
            _bar = Nothing
            _settings = Nothing
            _pipe = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Settings changed in this process are forwarded to the add-in as ApplySetting messages. They
    ''' are dropped when no pipe is set or the client has disconnected.
    ''' </summary>
    Private Sub OnApplyAll(Message As String, Data As String) Handles _settings.ApplyAll
        If _pipe Is Nothing OrElse Not _pipe.IsConnected Then Exit Sub
        Dim msg = _pipe.CreateMessage(ServerMessages.ApplySetting)
        msg("Setting") = Message
        msg("Value") = Data
        _pipe.SendMessage(msg)
    End Sub

    Private Sub OnLostClient() Handles _pipe.LostClient
        ' Closing is posted to the bar's thread and not waited for. Show's Finally then does the
        ' cleanup.
        If _bar IsNot Nothing Then _bar.BeginInvoke(New MethodInvoker(AddressOf _bar.Close))
    End Sub

    Private Sub OnReceivedMessage(id As ClientMessages, request As TTMessage) Handles _pipe.ReceivedMessage
        ' The field is read once, so the check and the use see the same form even if Show clears
        ' it meanwhile.
        Dim bar = _bar
        If bar Is Nothing Then Exit Sub
        If bar.InvokeRequired Then
            ' A request arriving off the bar's thread is re-posted to that thread and handled
            ' there. Answer therefore always runs on the bar's thread.
            bar.BeginInvoke(New Action(Of ClientMessages, TTMessage)(AddressOf OnReceivedMessage), id, request)
            Exit Sub
        End If
        Dim reply = Answer(id, request)
        ' Only requests Answer handles get a reply. _pipe is checked again because the bar may
        ' have closed while the request waited.
        If reply IsNot Nothing AndAlso _pipe IsNot Nothing Then _pipe.SendMessage(reply)
    End Sub

    ''' <summary>The reply to one request of the add-in; Nothing for those that get none.</summary>
    Private Function Answer(id As ClientMessages, request As TTMessage) As TTMessage
        ' The default reply is Done, carrying the request's ID. Cases that need another message
        ' replace it, and cases returning Nothing send no reply.
        Dim reply = _pipe.CreateMessage(ServerMessages.Done, request.ID)
        Select Case id
            Case ClientMessages.LivePolling, ClientMessages.SimulatedPolling
                ' Both polling modes start a fresh session and finish any previous one. The reply
                ' reports the simulated flag and the list's name and count.
                StartSession(id = ClientMessages.SimulatedPolling)
                reply(Messages.usingsimulated) = CStr(_controller.Simulated)
                ListInformation(reply)
            Case ClientMessages.PollQuestion
                reply = _pipe.CreateMessage(ServerMessages.PollingQuestion, request.ID)
                ' A question the session doesn't know is added from the request. If no session has
                ' started yet, a live one is started first.
                Dim q = FindOrAddQuestion(request)
                _controller.StartPolling(q)
                reply(Messages.QuestionID) = request(Messages.QuestionID)
                reply(Messages.ispolling) = "True"
            Case ClientMessages.ClosePolling
                reply = _pipe.CreateMessage(ServerMessages.PollingClosed, request.ID)
                If _controller IsNot Nothing Then _controller.StopPolling()
                ' The count comes from the question polled last. With no controller or no
                ' question, it is 0.
                reply(Messages.responsecount) = CStr(If(Polled()?.ResponseCount, 0))
            Case ClientMessages.TurnOnLiveResults
                ' Any value other than "False" turns live results on.
                _liveResults = request(Messages.Value) <> "False"
            Case ClientMessages.GetResults, ClientMessages.GetFastest, ClientMessages.GetParticipantLeaders, ClientMessages.GetTeamLeaderboard, ClientMessages.GetTeamMVP
                ' The reply's kind is the ClientMessages value cast to ServerMessages. These
                ' members must therefore keep matching numbers in both enums.
                reply = _pipe.CreateMessage(CType(id, ServerMessages), request.ID)
                ' An empty or missing QuestionID falls back to the question polled last.
                Dim q = Polled(request(Messages.QuestionID))
                reply(Messages.QuestionID) = If(q Is Nothing, "", QuestionID(q))
                reply(Messages.Results) = Results(id, q)
                reply(Messages.responsecount) = CStr(If(q?.ResponseCount, 0))
            Case ClientMessages.GetPolledQuestions
                ' A question counts as polled once it has at least one response. The IDs go in
                ' session order, one per line.
                Dim polled = If(_controller Is Nothing, New List(Of TTQuestion), _controller.CurrentSession.Questions.Where(Function(x) x.ResponseCount > 0).ToList())
                reply(Messages.Data) = Join(polled.Select(Function(x) QuestionID(x)).ToArray(), vbLf)
                reply(Messages.Count) = CStr(polled.Count)
            Case ClientMessages.GetDemographicGroups
                reply = _pipe.CreateMessage(ServerMessages.FetchedDemographicGroups, request.ID)
                Dim groups = If(_controller Is Nothing, New List(Of TTDemographic), _controller.CurrentSession.BuildDemographics())
                ' One line is sent per demographic, for example "Grade=9, 10, 11".
                reply(Messages.DemographicGroups) = Join(groups.Select(Function(d) d.Name & "=" & Join(Enumerable.Range(0, d.GroupCount).Select(Function(i) d.GroupName(i)).ToArray(), ", ")).ToArray(), vbLf)
            Case ClientMessages.ResetSession
                ' Only the responses are cleared. The session and its questions stay.
                If _controller IsNot Nothing Then _controller.CurrentSession.ClearResponses()
            Case ClientMessages.SaveSession
                Dim saved = If(_controller Is Nothing, Nothing, TurningPoint_Anywhere.TPAWShowBar.SaveSession(_controller.CurrentSession, _course))
                ' The file name is sent only when saving returned something. Otherwise the Files
                ' field is empty.
                reply(Messages.Files) = If(saved Is Nothing, "", _controller.CurrentSession.FileName)
            Case ClientMessages.ParticipantListChange
                ' The course is looked up by the list name sent. An unknown name changes nothing,
                ' but the reply still carries the current list information.
                Dim course = Repository.FindCourse(request(Messages.participantlist))
                If course IsNot Nothing Then _course = course
                If course IsNot Nothing AndAlso _controller IsNot Nothing Then _controller.ApplyParticipantList(course.OpenCourse.MasterList)
                ListInformation(reply)
            Case ClientMessages.RequestSettings
                reply = _pipe.CreateMessage(ServerMessages.Settings, request.ID)
                ' Each public property of the settings interface is sent as text under its own
                ' name. A property added to iTTTPSettings thus appears in the reply.
                For Each p In GetType(iTTTPSettings).GetProperties()
                    reply(p.Name) = CStr(p.GetValue(_settings))
                Next
            Case ClientMessages.GetConnectionInformation
                ' Sends the RF receivers' serial numbers, comma-separated. The ir field is True
                ' when at least one IR receiver is present.
                reply(Messages.Data) = Join(_source.ChannelManager.RFReceivers.Select(Function(r) r.SerialNumber).ToArray(), ", ")
                reply(Messages.channels) = _source.SelfPacedConnectionInfo
                reply(Messages.ir) = CStr(_source.ChannelManager.IRReceivers.Count > 0)
                reply(Messages.responseware) = _source.SessionID
                ListInformation(reply)
            Case ClientMessages.ShowResponseGrid, ClientMessages.ShowNonResponseGrid
                ' Both grid requests share one grid window and differ only in its type.
                ShowGrid(If(id = ClientMessages.ShowResponseGrid, TTQuestion.TTResponseGrid.ResponseGrid, TTQuestion.TTResponseGrid.NonResponders))
            Case ClientMessages.ShowResponseTable
                ShowResponseTable()
            Case ClientMessages.Ping
                reply = _pipe.CreateMessage(ServerMessages.Ping, request.ID)
            Case ClientMessages.Done
                ' Closing the bar ends ShowDialog in Show, whose Finally finishes the session. No
                ' reply is sent.
                _bar.Close()
                Return Nothing
            Case Else
                ' Unlisted requests get no reply.
                Return Nothing
        End Select
        Return reply
    End Function

    ''' <summary>A new session for the course (with the question list, when one was given), polled live or simulated.</summary>
    Private Sub StartSession(simulated As Boolean)
        ' The old controller is finished before it is replaced. Its grids are closed at the end
        ' because they are attached to it.
        If _controller IsNot Nothing Then _controller.Finish()
        Dim session As TTSession = Nothing
        ' Only a list whose name ends in .tpqx (any case) is loaded. Any other name, no name, or a
        ' load returning Nothing gives an empty session.
        If Not String.IsNullOrEmpty(_questionList) AndAlso _questionList.EndsWith(".tpqx", StringComparison.OrdinalIgnoreCase) Then session = Repository.LoadQuestionListFile(_questionList, Repository.WorkingSessionPath, True)
        If session Is Nothing Then session = New TTSession()
        session.Simulated = simulated
        ' Only the Anonymous course makes the session anonymous.
        If _course IsNot Nothing AndAlso _course Is Repository.Anonymous Then session.MakeAnonymous()
        ' The bar is handed to the controller, and the simulated flag is set on both the session
        ' and the controller.
        _controller = New PollingController(session, TurningPoint_Anywhere.TPAWShowBar.CourseList(_course), _source, _bar) With {.Simulated = simulated}
        CloseGrids()
    End Sub

    ''' <summary>The response grid and table of the controller that ends go with it.</summary>
    Private Sub CloseGrids()
        ' The array holds the fields' current values, so either may be Nothing.
        For Each f As Form In {_grid, _display}
            If f IsNot Nothing Then f.Dispose()
        Next
        _grid = Nothing : _display = Nothing
    End Sub

    Private Sub ListInformation(reply As TTMessage)
        If _controller Is Nothing Then Exit Sub
        ' With no session yet, nothing is added and the reply lacks these fields.
        reply(Messages.participantlistname) = _controller.CurrentSession.ParticipantList.Name
        reply(Messages.participantcount) = CStr(_controller.CurrentSession.ParticipantCount)
    End Sub

    Private Function QuestionID(q As TTQuestion) As String
        ' Returns SourceID when it is set, otherwise the GUID text. Every reply sends this ID and
        ' every lookup compares against it.
        Return If(String.IsNullOrEmpty(q.SourceID), q.GUID.ToString(), q.SourceID)
    End Function

    ''' <summary>
    ''' The question of the slide: one of the session with that ID, else a new multiple-choice
    ''' question (Question: its text, Data: its answers one a line, Key: the numbers of the correct ones).
    ''' </summary>
    Private Function FindOrAddQuestion(request As TTMessage) As TTQuestion
        If _controller Is Nothing Then StartSession(False)
        Dim key = If(request(Messages.QuestionID), "")
        ' A loaded question is found by its SourceID or, when it has none, by its GUID text.
        Dim q = _controller.CurrentSession.Questions.FirstOrDefault(Function(x) QuestionID(x) = key)
        If q IsNot Nothing Then Return q
        Dim mc = DirectCast(_controller.CurrentSession.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
        mc.Text = If(request(Messages.Question), "")
        mc.SourceID = key
        mc.FirstResponseOnly = _settings.AcceptFirstResponseOnly
        ' Empty lines are dropped before numbering, so Key positions count only the non-empty
        ' answers.
        Dim answers = If(request(Messages.Data), "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To answers.Length - 1
            ' Key holds 1-based positions compared as text. With Key "1,3" and answers A, B, C,
            ' answers A and C are correct. "1, 3" would split into "1" and " 3", and " 3" matches
            ' no position.
            Dim correct = If(request(Messages.Key), "").Split(","c).Contains(CStr(i + 1))
            mc.AddAnswer(answers(i), If(correct, TTValueType.Correct, TTValueType.Incorrect))
        Next
        Return mc
    End Function

    ''' <summary>The question with the ID, or the one polled last.</summary>
    Private Function Polled(Optional key As String = Nothing) As TTQuestion
        If _controller Is Nothing Then Return Nothing
        ' With no key, the controller's current question is used.
        If String.IsNullOrEmpty(key) Then Return _controller.Question
        Return _controller.CurrentSession.Questions.FirstOrDefault(Function(x) QuestionID(x) = key)
    End Function

    ''' <summary>The entries (label, value) of a fetch, computed with the settings' label format, counts and score calculation.</summary>
    Private Function Fetch(id As ClientMessages, q As TTQuestion) As IEnumerable(Of KeyValuePair(Of String, String))
        ' A missing question gives no entries, so Results is an empty string.
        If q Is Nothing Then Return {}
        Dim s = _settings
        Dim session = _controller.CurrentSession
        ' Unless non-responders are included, only participants with at least one response are
        ' ranked or summed.
        Dim members = Function(list As IEnumerable(Of TTParticipant)) list.Where(Function(p) s.IncludeNonResponders OrElse p.ResponseCount > 0)
        Select Case id
            Case ClientMessages.GetResults
                ' Gives one entry per answer, with its response count.
                Return q.GetResults().Results.Select(Function(r) Entry(r.Name, r.Count))
            Case ClientMessages.GetFastest
                ' Takes the first N responses by time, correct ones only if so set. Each value is
                ' seconds since the question started, rounded to two places, so 3.456 s gives
                ' 3.46.
                Return q.Responses.Where(Function(r) Not s.DisplayCorrectRespondersOnly OrElse r.State = TTValueType.Correct).
                    OrderBy(Function(r) r.Time).Take(s.ParticipantCount_FastestResponders).
                    Select(Function(r) Entry(Label(r.Responder.Participant, r.Responder.DeviceID, s.ParticipantInfo_FastestResponders), Math.Round((r.Time - q.StartTime).TotalSeconds, 2)))
            Case ClientMessages.GetParticipantLeaders
                ' Participants are ranked by score, highest first. The score is computed again for
                ' the value, with the same calculation.
                Return members(session.Participants).OrderByDescending(Function(p) Score(p, q, s.ScoreCalculation_ParticipantScores)).Take(s.ParticipantCount_ParticipantScores).
                    Select(Function(p) Entry(Label(p, p.AssignedDeviceID, s.ParticipantInfo_ParticipantScores), Score(p, q, s.ScoreCalculation_ParticipantScores)))
            Case ClientMessages.GetTeamLeaderboard
                ' A team's value is the sum of its counted members' scores. Teams are then ranked
                ' by that sum, highest first.
                Return session.BuildTeams().Values.Select(Function(t) Entry(t.TeamName, members(t.Participants).Sum(Function(p) Score(p, q, s.ScoreCalculation_TeamScores)))).
                    OrderByDescending(Function(e) CDbl(e.Value)).Take(s.TeamDisplayCount)
            Case Else ' GetTeamMVP: the best of each team
                ' Takes each team's best counted member and drops teams with none, then ranks
                ' those best members across teams.
                Return session.BuildTeams().Values.Select(Function(t) members(t.Participants).OrderByDescending(Function(p) Score(p, q, s.ScoreCalculation_TeamScores)).FirstOrDefault()).
                    Where(Function(p) p IsNot Nothing).OrderByDescending(Function(p) Score(p, q, s.ScoreCalculation_TeamScores)).Take(s.TeamDisplayCount).
                    Select(Function(p) Entry(Label(p, p.AssignedDeviceID, s.ParticipantInfo_ParticipantScores), Score(p, q, s.ScoreCalculation_TeamScores)))
        End Select
    End Function

    ''' <summary>A fetch's entries as the Results field gives them: label=value lines.</summary>
    Private Function Results(id As ClientMessages, q As TTQuestion) As String
        ' Each entry becomes a label=value line, joined with line feeds. For example, A with 3 and
        ' B with 5 give "A=3" and "B=5" on two lines.
        Return Join(Fetch(id, q).Select(Function(e) e.Key & "=" & e.Value).ToArray(), vbLf)
    End Function

    Private Function Entry(label As String, value As Double) As KeyValuePair(Of String, String)
        ' The invariant culture keeps the decimal point a period on any machine, so 2.5 is sent as
        ' "2.5".
        Return New KeyValuePair(Of String, String)(label, value.ToString(Globalization.CultureInfo.InvariantCulture))
    End Function

    ''' <summary>A single score counts the question's points, else the session's points so far.</summary>
    Private Function Score(p As TTParticipant, q As TTQuestion, calculation As ScoreCalculation) As Double
        ' With no response to this question, the single score is 0.
        If calculation = ScoreCalculation.SingleScore Then Return If(q.ResponseOf(p)?.Points, 0)
        Return p.TotalPoints
    End Function

    Private Function Label(p As TTParticipant, device As String, format As ParticipantInfo) As String
        ' Without a participant, the device ID is the label.
        If p Is Nothing Then Return device
        Select Case format
            Case ParticipantInfo.Name : Return p.DisplayName
            ' Trim drops the leading space when the device ID is empty.
            Case ParticipantInfo.IDAndName : Return (device & " " & p.DisplayName).Trim()
            Case ParticipantInfo.SchoolID : Return p.Userinfo
            Case Else : Return device
        End Select
    End Function

    ''' <summary>Live results: each response sends the question's tally.</summary>
    Private Sub OnResponse(response As TTResponse) Handles _controller.ResponseReceived
        ' Sent only while live results are on and a pipe is set. Each response resends the
        ' question's whole tally.
        If Not _liveResults OrElse _pipe Is Nothing Then Exit Sub
        Dim msg = _pipe.CreateMessage(ServerMessages.LiveResults)
        msg(Messages.QuestionID) = QuestionID(response.Question)
        msg(Messages.Results) = Results(ClientMessages.GetResults, response.Question)
        msg(Messages.responsecount) = CStr(response.Question.ResponseCount)
        _pipe.SendMessage(msg)
    End Sub

    ''' <summary>The response grid (or the non-response grid) on the controller; asked again for the same grid, it hides.</summary>
    Private Sub ShowGrid(type As TTQuestion.TTResponseGrid)
        If _controller Is Nothing Then Exit Sub
        If _grid Is Nothing Then
            ' The grid is built once per controller and attached as a polling and participant-list
            ' viewer. CloseGrids disposes it when the controller ends.
            _grid = New frmResponseGrid(TryCast(_settings, iTTGridSettings), frmResponseGrid.TTSettingsType.TP) With {.ControllerObject = _controller}
            _controller.AttachPollingViewer(_grid)
            _controller.AttachParticipantListViewer(_grid)
        ElseIf _grid.Visible AndAlso _grid.ResponseGridType = type Then
            _grid.Hide()
            Exit Sub
        End If
        _grid.ResponseGridType = type
        _grid.Show()
    End Sub

    ''' <summary>The response table (each participant's response) on the controller; asked again, it closes.</summary>
    Private Sub ShowResponseTable()
        If _controller Is Nothing Then Exit Sub
        ' The table toggles: an open one closes and is dropped. Otherwise a new one is built on
        ' the current question.
        If _display IsNot Nothing AndAlso Not _display.IsDisposed Then
            _display.Close()
            _display = Nothing
            Exit Sub
        End If
        _display = New frmResponseDisplay(_controller.CurrentSession.ParticipantList, TryCast(_settings, iTTGridSettings), _controller.CurrentQuestion) With {.ControllerObject = _controller}
        _controller.AttachPollingViewer(_display)
        _controller.AttachParticipantListViewer(_display)
        _display.Show()
    End Sub
End Module
