Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Lorvonia.Repository
Imports Lorvonia.Repository.GradebookServerClasses
Imports Lorvonia.TTNamedPipe
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Receiver
Imports Turning.TTResponseSources
Imports Turning.TTSessionLibrary
Imports TTMessaging
Imports TTResponseGrids
Imports Xunit
Public Class PipeServerTests

  ''' <summary>Runs what the pipe hands over at once, on the pipe's own thread.</summary>
  Public Class RunAtOnce
    Implements ISynchronizeInvoke
    ''' <summary>
    ''' False tells callers no marshalling is needed, so the pipe's events run on whichever pipe
    ''' thread raised them, and the test handlers below run there too.
    ''' </summary>
    Public ReadOnly Property InvokeRequired As Boolean Implements ISynchronizeInvoke.InvokeRequired
      Get
        Return False
      End Get
    End Property
    ''' <summary>
    ''' Runs the delegate synchronously before returning and hands back no IAsyncResult, so
    ''' EndInvoke has nothing to end and returns Nothing.
    ''' </summary>
    Public Function BeginInvoke(method As [Delegate], args() As Object) As IAsyncResult Implements ISynchronizeInvoke.BeginInvoke
      method.DynamicInvoke(args)
      Return Nothing
    End Function
    Public Function EndInvoke(result As IAsyncResult) As Object Implements ISynchronizeInvoke.EndInvoke
      Return Nothing
    End Function
    ''' <summary>
    ''' Returns the delegate's own return value, run on the calling thread.
    ''' </summary>
    Public Function Invoke(method As [Delegate], args() As Object) As Object Implements ISynchronizeInvoke.Invoke
      Return method.DynamicInvoke(args)
    End Function
  End Class

  ''' <summary>The add-in's end, run in an application domain of its own (the pipe state is per domain).</summary>
  Public Class AddInEnd
    Inherits MarshalByRefObject
    ''' <summary>
    ''' Because the field is WithEvents, assigning a new client in Ask moves the ReceivedMessage
    ''' handler to that client.
    ''' </summary>
    Private WithEvents _client As TTPipeClient

    ''' <summary>The last live results the program sent.</summary>
    Public Property LastLive As String = ""

    ''' <summary>Sends a request (fields: key, value, ...) and returns the reply's number and the value under replyKey.</summary>
    Public Function Ask(pipeName As String, msg As Long, replyKey As String, ParamArray fields() As String) As String
      ' Connects on the first call and again after Close; it polls every 10 ms for up to five
      ' seconds and then goes on whether or not the client connected.
      If _client Is Nothing OrElse Not _client.IsConnected Then
        _client = New TTPipeClient(New RunAtOnce, pipeName)
        Dim until As Date = Now.AddSeconds(5)
        While Not _client.IsConnected AndAlso Now < until
          Thread.Sleep(10)
        End While
      End If
      ' The Long is cast back to ClientMessages; callers pass enum values, which widen to Long.
      Dim request As TTMessage = _client.CreateMessage(CType(msg, ClientMessages))
      ' Fields are taken in key/value pairs, e.g. {"Question", "Q7"} sets request("Question") =
      ' "Q7"; an odd last element is skipped because the loop stops at Length - 2, and an empty
      ' array sends no fields.
      For i As Integer = 0 To fields.Length - 2 Step 2
        request(fields(i)) = fields(i + 1)
      Next
      ' Blocks for up to 5000 ms for the reply that belongs to this request.
      Dim reply As TTMessage = _client.GetData(request, 5000)
      ' Only a string crosses back to the test's domain, shaped as "<message number>:<value>",
      ' e.g. the FetchedResults number followed by ":results of Q7"; "none" means no reply arrived
      ' in time.
      Return If(reply Is Nothing, "none", reply.Msg & ":" & reply(replyKey))
    End Function

    Public Sub Close()
      ' Needs a prior Ask, since _client is only created there.
      _client.Disconnect()
    End Sub

    ''' <summary>
    ''' Runs on a pipe thread; LastLive is read by the test through the cross-domain proxy.
    ''' </summary>
    Private Sub _client_ReceivedMessage(MsgID As ServerMessages, oMsg As TTMessage) Handles _client.ReceivedMessage
      If MsgID = ServerMessages.LiveResults Then LastLive = oMsg(Messages.Results)
      If MsgID = ServerMessages.PollingQuestion Then
        Dim reply As TTMessage = _client.CreateMessage(ClientMessages.Done)
        ' Copying the question's ID lets the server's WaitForResponse pair this Done with its
        ' PollingQuestion, e.g. QuestionID "42" comes back as Count "seen 42".
        reply.ID = oMsg.ID
        reply(Messages.Count) = "seen " & oMsg(Messages.QuestionID)
        _client.SendMessage(reply)
      End If
    End Sub
  End Class

  ''' <summary>
  ''' WithEvents ties the three handlers below to whichever server is assigned here.
  ''' </summary>
  Private WithEvents _server As TTPipeServer
  ''' <summary>
  ''' Set on a pipe thread by ClientConnected and read by the test afterwards.
  ''' </summary>
  Private _connected As Boolean

  ''' <summary>
  ''' Set on a pipe thread by LostClient; the test polls it after the add-in closes.
  ''' </summary>
  Private _lost As Boolean

  Private Sub _server_ClientConnected() Handles _server.ClientConnected
    _connected = True
  End Sub

  Private Sub _server_LostClient() Handles _server.LostClient
    _lost = True
  End Sub

  ''' <summary>
  ''' Both replies carry the request's ID; the 50 ms pause keeps the Temp reply apart from the final
  ''' FetchedResults one.
  ''' </summary>
  Private Sub _server_ReceivedMessage(MsgID As ClientMessages, oMsg As TTMessage) Handles _server.ReceivedMessage
    If MsgID = ClientMessages.GetResults Then
      ' A Temp reply first: the add-in keeps waiting for the final one.
      _server.SendMessage(_server.CreateMessage(ServerMessages.Temp, oMsg.ID))
      Thread.Sleep(50)
      Dim reply As TTMessage = _server.CreateMessage(ServerMessages.FetchedResults, oMsg.ID)
      reply(Messages.Results) = "results of " & oMsg(Messages.Question)
      _server.SendMessage(reply)
    End If
  End Sub

  <Fact>
  Public Sub MessagesTravelBothWaysBetweenServerAndAddIn()
    ' Eight hex characters of a new GUID give each run its own pipe name, so it cannot meet a pipe
    ' left by another run.
    Dim pipeName As String = "TPPipe_test" & Guid.NewGuid().ToString("N").Substring(0, 8)
    _server = New TTPipeServer(New RunAtOnce, pipeName)
    ' A server that failed to set up its pipe reports itself disabled.
    Assert.False(_server.IsDisabled)
    ' The new domain shares this base directory so it can load the assembly that defines AddInEnd.
    Dim domain As AppDomain = AppDomain.CreateDomain("AddIn", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory})
    Dim addIn As AddInEnd = Nothing
    Try
      ' AddInEnd inherits MarshalByRefObject, so this is a proxy and every call on addIn runs
      ' inside the other domain.
      addIn = CType(domain.CreateInstanceAndUnwrap(GetType(AddInEnd).Assembly.FullName, GetType(AddInEnd).FullName), AddInEnd)
      ' The add-in asks, the program answers under the same ID.
      Assert.Equal(CLng(ServerMessages.FetchedResults) & ":results of Q7", addIn.Ask(pipeName, ClientMessages.GetResults, Messages.Results, Messages.Question, "Q7"))
      ' ClientConnected has fired by the time the first reply came back.
      Assert.True(_connected)
      ' The program asks, the add-in answers.
      Dim question As TTMessage = _server.CreateMessage(ServerMessages.PollingQuestion)
      question(Messages.QuestionID) = "42"
      ' Blocks for up to 5000 ms for the add-in's Done carrying the question's ID.
      Dim answer As TTMessage = _server.WaitForResponse(question, 5000)
      Assert.Equal(CLng(ClientMessages.Done), answer.Msg)
      Assert.Equal("seen 42", answer(Messages.Count))
      ' The add-in leaves; the program hears of it and takes the next add-in that comes.
      addIn.Close()
      ' LostClient arrives on a pipe thread, so the flag is polled every 10 ms for up to five
      ' seconds.
      Dim until As Date = Now.AddSeconds(5)
      While Not _lost AndAlso Now < until
        Thread.Sleep(10)
      End While
      Assert.True(_lost)
      ' This Ask finds its client disconnected and makes a new one, which proves the server took a
      ' second add-in.
      Assert.Equal(CLng(ServerMessages.FetchedResults) & ":results of Q8", addIn.Ask(pipeName, ClientMessages.GetResults, Messages.Results, Messages.Question, "Q8"))
    Finally
      ' Both ends close before the add-in's domain goes, so no pipe thread is left in it.
      If addIn IsNot Nothing Then addIn.Close()
      _server.Disconnect()
      _server = Nothing ' the pipe's events reach every server made in this domain: this test's replies stop here
      ' Unloaded last, after both pipe ends are closed.
      AppDomain.Unload(domain)
    End Try
  End Sub
End Class

Public Class PipeServerGradeTests

  ''' <summary>
  ''' Grades go up through 005's request handler and grade data, the server keeps the column and
  ''' reports the transaction: a grade for an enrolled account posts, any other fails; a second
  ''' upload to the column replaces its grades; an acknowledged transaction is gone.
  ''' </summary>
  <Fact>
  Public Sub GradeUploadRoundTripAgainstTheServerStandIn()
    ' Listens on a free port taken from SelfPacedTests; Start must come before any request.
    Dim server As New Server.CloudServer(SelfPacedTests.FreePort(), Nothing)
    server.Start()
    Try
      ' The sign-in cookies are keyed by name; "auth" and "ident" are the two the api object is
      ' built from.
      Dim jar = SignIn(server).ToDictionary(Function(c) c.Name)
      Dim gateway = server.BaseUrl & "/api"
      Dim api = LorvoniaApi.NewInstance(jar("auth"), jar("ident"), gateway)

      ' Two enrolled users, only u1 with an lmsUserId; the returned course id becomes the upload's
      ' participantListId.
      Dim course = JObject.Parse(api.Request(gateway & "/courses", "POST", "01", "{""name"":""Biology"",""enrolled"":[{""id"":""u1"",""lmsUserId"":""L1""},{""id"":""u2""}]}"))
      Dim grades As New GradeUploadData With {.participantListId = CStr(course("id")), .name = "Quiz 1", .maxScore = 10, .transactionDescription = "Quiz 1 grades"}
      ' u1 and u2 are enrolled and "stranger" is not, so one of the three scores must fail.
      grades.AddScore("u1", 8) : grades.AddScore("u2", 6) : grades.AddScore("stranger", 9)
      ' ConstructUri fills {0} with the course id; the response gives both the new column and the
      ' transaction.
      Dim posted = JsonConvert.DeserializeObject(Of PostGradeResponse)(api.Request(LorvoniaApi.ConstructUri(gateway, "/gradebook/courses/{0}/columns", grades.participantListId), "POST", "01", JsonConvert.SerializeObject(grades)))

      Dim list = JsonConvert.DeserializeObject(Of ListTransactionsResponse)(api.Request(gateway & "/gradebook/transactions", "GET", "01", Nothing))
      ' Pulls any further pages of transactions into the same list before the search.
      list.FetchRemainingData(api, gateway & "/gradebook/transactions", "GET", "01", Nothing)
      Dim t = list.transactions.Single(Function(x) x.id = posted.transactionId)
      ' One failed score is enough to make the whole transaction ERROR, even though two scores
      ' posted.
      Assert.Equal("ERROR", t.status)
      Assert.Equal({"u1", "u2"}, t.resultSuccess.Select(Function(r) r.accountUserId).ToArray())
      Assert.Equal("L1", t.resultSuccess(0).lmsUserId)
      Assert.Equal("stranger", t.resultFailure.Single().accountUserId)

      ' No participantListId is set here; the PUT URL carries both the course and the column.
      Dim again As New GradeUploadData With {.name = "Quiz 1", .maxScore = 10}
      again.AddScore("u2", 7)
      Dim reposted = JsonConvert.DeserializeObject(Of PostGradeResponse)(api.Request(LorvoniaApi.ConstructUri(gateway, "/gradebook/courses/{0}/columns/{1}", grades.participantListId, posted.columnId), "PUT", "01", JsonConvert.SerializeObject(again)))
      Assert.Equal(posted.columnId, reposted.columnId)
      ' Single also checks that the PUT made no second column; sorting makes the check independent
      ' of score order.
      Dim column = server.Data.columns.Single()
      ' u1 keeps its 8 from the first upload and u2 goes from 6 to 7.
      Assert.Equal({"u1:8", "u2:7"}, column.scores.Select(Function(s) s.userId & ":" & s.grade).OrderBy(Function(s) s).ToArray())

      Dim ack As New AcknowledgeTransactionsRequest
      ack.transactionIds.Add(posted.transactionId)
      ' The acknowledgement goes as the DELETE's body.
      api.Request(gateway & "/gradebook/transactions", "DELETE", "01", JsonConvert.SerializeObject(ack))
      list = JsonConvert.DeserializeObject(Of ListTransactionsResponse)(api.Request(gateway & "/gradebook/transactions", "GET", "01", Nothing))
      ' Only the PUT's transaction is left, and it succeeded because its one score was for an
      ' enrolled user.
      Assert.Equal({reposted.transactionId}, list.transactions.Select(Function(x) x.id).ToArray())
      Assert.Equal("SUCCESS", list.transactions(0).status)
    Finally
      ' Stopped in Finally so a failed assertion still frees the port.
      server.Stop()
    End Try
  End Sub
End Class

''' <summary>Polling with the receiver stand-in's keypads: the PowerPoint showbar answering an add-in, and the Anywhere bar.</summary>
<Collection("Repository")>
Public Class ShowbarTests
  ''' <summary>
  ''' Filled by Plug and used by Press to feed keypad reports.
  ''' </summary>
  Private _receiver As ReceiverStandIn
  Private _source As TTResponseSource
  Private _course As TTCourse

  ''' <summary>A repository with a course of two named keypads, and the receiver plugged in.</summary>
  Private Sub Plug()
    ' A fresh folder per call, so each test starts with an empty repository.
    Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "showbar-" & Guid.NewGuid().ToString("N"))
    Repository.SetPaths(IO.Path.Combine(root, "Documents"), IO.Path.Combine(root, "Data"))
    Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
    Dim list As New TTParticipantList With {.Name = "Period 1"}
    ' Each entry is "first name:device id", e.g. "Ann:100001" registers device 100001 to Ann.
    For Each n In {"Ann:100001", "Bob:100002"}
      Dim p = list.AddParticipant() : p.FirstName = n.Split(":"c)(0) : p.Register(n.Split(":"c)(1))
    Next
    _course = Repository.CreateCourse(list, False)
    _source = ReceiverTests.Plug(_receiver)
  End Sub

  ''' <summary>
  ''' Tears down in the reverse order of Plug, and the repository last.
  ''' </summary>
  Private Sub Unplug()
    _source.Dispose()
    _receiver.Dispose()
    Repository.Terminate()
  End Sub

  Private Sub Press(device As String, key As String)
    ' Sends a 'k' report whose payload is the device id followed by the key, e.g. Press("100001",
    ' "1") sends the ASCII bytes of "1000011".
    _receiver.Report(AscW("k"c), Encoding.ASCII.GetBytes(device & key))
  End Sub

  ''' <summary>
  ''' Polls every 50 ms for up to five seconds and returns the last value seen, so the caller's
  ''' assertion reports what actually arrived.
  ''' </summary>
  Private Shared Function WaitFor(ask As Func(Of String), expected As String) As String
    Dim until As Date = Now.AddSeconds(5), got As String = ask()
    While got <> expected AndAlso Now < until
      Thread.Sleep(50)
      got = ask()
    End While
    Return got
  End Function

  ''' <summary>
  ''' The add-in connects to the pipe server that frmMain's start opens; Common's connection handler
  ''' opens the showbar (modal), which answers the add-in while it is up and closes when the add-in
  ''' leaves. frmMain's Load is not run: its Polling tab hosts WPF.
  ''' </summary>
  <Fact>
  Public Sub AnAddInPollsTwoQuestionsThroughTheShowbarAndTheSessionIsFiledUnderTheCourse()
    Plug()
    ' Kept so the Finally block can put the global settings back.
    Dim settings = TurningPoint.Common.g_oSettings
    TurningPoint.Common.g_oSettings = New TurningPoint.TCSettings With {.ParticipantInfo_ParticipantScores = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo.Name, .ParticipantCount_ParticipantScores = 5}
    TurningPoint.ResponseDevices.m_oResponseSource = _source
    Dim main As New TurningPoint.frmMain()
    ' A delegate is built by reflection over the private frmMain_Load and removed from Load, so
    ' Show opens the form without running it.
    GetType(Form).GetEvent("Load").RemoveEventHandler(main, [Delegate].CreateDelegate(GetType(EventHandler), main, GetType(TurningPoint.frmMain).GetMethod("frmMain_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)))
    main.Show()
    PPTAddInShowbar.TPShowBar.SetInformation(Nothing, _course.Info) ' as LaunchPPT gives them
    Dim domain As AppDomain = AppDomain.CreateDomain("AddIn", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory})
    Dim addIn = CType(domain.CreateInstanceAndUnwrap(GetType(PipeServerTests.AddInEnd).Assembly.FullName, GetType(PipeServerTests.AddInEnd).FullName), PipeServerTests.AddInEnd)
    ' "TPPipe_" is the pipe name the add-in connects to; ask is a pipe round trip that returns the
    ' "number:value" string.
    Dim ask = Function(msg As ClientMessages, key As String, fields() As String) addIn.Ask("TPPipe_", msg, key, fields)
    Dim results = Function(id As String) ask(ClientMessages.GetResults, Messages.Results, {Messages.QuestionID, id})
    ' The script runs on a pool thread because the test thread must keep pumping messages for the
    ' forms and the modal bar.
    Dim script = Tasks.Task.Run(
      Sub()
        Try
          Assert.Equal(CLng(ServerMessages.Ping) & ":", ask(ClientMessages.Ping, Messages.Value, {}))
          ' Before any session or question: the empty reply, at once.
          Assert.Equal(CLng(ServerMessages.FetchedResults) & ":", results(""))
          ' The course's two participants come back as the count.
          Assert.Equal(CLng(ServerMessages.Done) & ":2", ask(ClientMessages.LivePolling, Messages.participantcount, {}))
          ' Turns on the LiveResults pushes that AddInEnd stores in LastLive.
          ask(ClientMessages.TurnOnLiveResults, Messages.Value, {Messages.Value, "True"})
          ' Data holds the choices one per line; Key "1" marks Paris, the first, as correct.
          Assert.Equal(CLng(ServerMessages.PollingQuestion) & ":S1", ask(ClientMessages.PollQuestion, Messages.QuestionID, {Messages.QuestionID, "S1", Messages.Question, "Capital?", Messages.Data, "Paris" & vbLf & "Rome" & vbLf & "Oslo", Messages.Key, "1"}))
          ' Ann picks Paris and Bob picks Rome.
          Press("100001", "1") : Press("100002", "2")
          Assert.Equal(CLng(ServerMessages.FetchedResults) & ":Paris=1" & vbLf & "Rome=1" & vbLf & "Oslo=0", WaitFor(Function() results("S1"), CLng(ServerMessages.FetchedResults) & ":Paris=1" & vbLf & "Rome=1" & vbLf & "Oslo=0"))
          ' Bob's new choice replaces his old one: Rome drops to 0 and Oslo rises to 1.
          Press("100002", "3")
          ' The return value is not asserted; the LastLive check below depends on this wait.
          WaitFor(Function() results("S1"), CLng(ServerMessages.FetchedResults) & ":Paris=1" & vbLf & "Rome=0" & vbLf & "Oslo=1")
          Assert.Equal("Paris=1" & vbLf & "Rome=0" & vbLf & "Oslo=1", addIn.LastLive)
          ' The reply counts responses (2), not keypresses (3).
          Assert.Equal(CLng(ServerMessages.PollingClosed) & ":2", ask(ClientMessages.ClosePolling, Messages.responsecount, {}))
          ask(ClientMessages.PollQuestion, Messages.QuestionID, {Messages.QuestionID, "S2", Messages.Data, "Yes" & vbLf & "No"})
          Press("100001", "2")
          ' An empty question id now gives the current question's results, whereas before any
          ' question it gave an empty value.
          Assert.Equal(CLng(ServerMessages.FetchedResults) & ":Yes=0" & vbLf & "No=1", WaitFor(Function() results(""), CLng(ServerMessages.FetchedResults) & ":Yes=0" & vbLf & "No=1"))
          ask(ClientMessages.ClosePolling, Messages.responsecount, {})
          ' The first question's results again, and its leaders (Ann chose the correct answer).
          Assert.Equal(CLng(ServerMessages.FetchedResults) & ":Paris=1" & vbLf & "Rome=0" & vbLf & "Oslo=1", results("S1"))
          ' Ann scores 1 for Paris; Bob's final choice, Oslo, scores 0.
          Assert.Equal(CLng(ServerMessages.FetchedParticipantLeaders) & ":Ann=1" & vbLf & "Bob=0", ask(ClientMessages.GetParticipantLeaders, Messages.Results, {}))
          Assert.EndsWith(".tpzx", ask(ClientMessages.SaveSession, Messages.Files, {}))
        Finally
          ' The add-in leaving is what closes the bar, per the summary.
          addIn.Close()
          ' Should the bar stay up, it is closed, so that the test ends.
          main.BeginInvoke(New MethodInvoker(Sub() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "PowerPoint")?.Close()))
        End Try
      End Sub)
    Try
      ' The test thread pumps messages until the script ends, which lets the modal bar run.
      While Not script.IsCompleted
        Application.DoEvents()
        Thread.Sleep(10)
      End While
      ' Rethrows, wrapped in an AggregateException, any assertion that failed inside the script.
      script.Wait()
      Assert.True(main.Visible) ' shown again once the bar closed
      ' Filed under the course, with the names of the participants who answered.
      Dim saved = _course.Info.Sessions.Single().Session
      ' Looks each device up in the saved session's list and expects the course's first names.
      Assert.Equal({"Ann", "Bob"}, {"100001", "100002"}.Select(Function(d) saved.ParticipantList.FindByDevice(d).FirstName).ToArray())
      ' S1 had two responders and S2 one.
      Assert.Equal({2, 1}, saved.Questions.Select(Function(q) q.ResponseCount).ToArray())
    Finally
      ' The program's pipe server is closed before the add-in's domain is unloaded.
      TurningPoint.Common.g_oPipeServer.Disconnect()
      main.Dispose()
      AppDomain.Unload(domain)
      TurningPoint.ResponseDevices.m_oResponseSource = Nothing
      TurningPoint.Common.g_oSettings = settings
      StartTests.UnhookProgram()
      Unplug()
    End Try
  End Sub

  <Fact>
  Public Sub TheListChoicesOnThePowerPointSettingsPageAreShownAndStored()
    Dim settings = TurningPoint.Common.g_oSettings
    TurningPoint.Common.g_oSettings = New TurningPoint.TCSettings With {.TPChartLabelFormat = TTChart.ITTChartSettings.LabelFormat.Bullets, .TPResponseGridType = TTQuestion.TTResponseGrid.ParticipantGrid}
    Try
      ' The page is hosted in a shown form so its combo boxes fill from the settings.
      Using f As New Form, page As New TurningPoint.TTTPSettings
        f.Controls.Add(page) : f.Show()
        Assert.Equal("Bullets", page.cboChartLabels.SelectedItem)
        ' ParticipantGrid is the third entry of the grid-type list.
        Assert.Equal(2, page.cboResponseGridType.SelectedIndex)
        ' A selection is written back to the global settings at once, as the next assertion
        ' checks.
        page.cboChartLabels.SelectedItem = "Answer text"
        Assert.Equal(TTChart.ITTChartSettings.LabelFormat.AnswerText, TurningPoint.Common.g_oSettings.TPChartLabelFormat)
        page.cboPrompt.SelectedItem = "None"
        Assert.Equal(PPTAddInShowbar.iTTTPSettings.PromptTypes.None, TurningPoint.Common.g_oSettings.PromptType)
        page.cboPrompt.SelectedItem = "Bevel"
        Assert.Equal(PPTAddInShowbar.iTTTPSettings.PromptTypes.Bevel, TurningPoint.Common.g_oSettings.PromptType)
      End Using
    Finally
      TurningPoint.Common.g_oSettings = settings
    End Try
  End Sub

  <Fact>
  Public Sub TheAnywhereGridShowsTheKeypadsThatAnsweredAndTheSessionKeepsTheCourseNames()
    Plug()
    Dim list As New TTSession(TTSessionType.AnswerKey)
    Dim q = DirectCast(list.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
    q.Text = "Capital?" : q.AddAnswer("Paris") : q.AddAnswer("Rome")
    ' The question list is saved one folder above the session directory, inside this test's temp
    ' root.
    Dim listFile = IO.Path.Combine(Repository.SessionDirectory, "..", "Quiz.tpqx")
    Assert.True(Repository.SaveQuestionListFile(list, listFile))
    Dim settings As New TurningPoint.TCSettings With {.AWResponseGrid = True, .AWShowResults = False}
    Dim answered As String() = Nothing
    ' Show below blocks until the bar closes, so the script runs from a UI-thread timer 200 ms in.
    Dim script As New Windows.Forms.Timer With {.Interval = 200}
    AddHandler script.Tick,
      Sub()
        ' Stopped at once so the script runs only once.
        script.Stop()
        Dim bar = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.GetType().Name = "AnywhereBar")
        Try
          ' Clicks the bar's private _poll button through reflection to start polling.
          CType(bar.GetType().GetField("_poll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(bar), Button).PerformClick()
          ' Ann answers Rome; Bob never answers.
          Press("100001", "2")
          Dim grid As frmResponseGrid = Nothing
          Dim until As Date = Now.AddSeconds(5)
          ' Pumps messages every 20 ms for up to five seconds until a visible grid shows at least
          ' one answered cell.
          Do
            Application.DoEvents()
            Thread.Sleep(20)
            grid = Application.OpenForms.OfType(Of frmResponseGrid)().FirstOrDefault()
            If grid IsNot Nothing AndAlso grid.Visible Then answered = Cells(grid)
          Loop Until (answered IsNot Nothing AndAlso answered.Length > 0) OrElse Now > until
        Finally
          ' Closing the bar in Finally lets Show return even if the script fails.
          bar.Close()
        End Try
      End Sub
    script.Start()
    Try
      ' Returns once the timer's script has closed the bar.
      TurningPoint_Anywhere.TPAWShowBar.Show(listFile, _course.Info, settings, _source)
      Assert.Equal({"Ann"}, answered)
      Dim saved = _course.Info.Sessions.Single().Session
      Assert.Equal("Ann", saved.ParticipantList.FindByDevice("100001").FirstName)
    Finally
      script.Dispose()
      Unplug()
    End Try
  End Sub

  ''' <summary>The first names of the grid's cells coloured as answered.</summary>
  Private Shared Function Cells(grid As frmResponseGrid) As String()
    ' Reads the grid's private oLookup map; an entry whose State field is above zero counts as
    ' answered, and its Participant field gives the first name.
    Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Dim lookup = CType(GetType(frmResponseGrid).GetField("oLookup", flags).GetValue(grid), IDictionary)
    Return lookup.Values.Cast(Of Object)().Where(Function(d) CInt(d.GetType().GetField("State").GetValue(d)) > 0).
      Select(Function(d) CType(d.GetType().GetField("Participant").GetValue(d), TTParticipant).FirstName).ToArray()
  End Function
End Class
