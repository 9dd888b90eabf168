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
Imports TTMessaging
Imports Xunit
Public Class PipeServerTests

  ''' <summary>Runs what the pipe hands over at once, on the pipe's own thread.</summary>
  Public Class RunAtOnce
    Implements ISynchronizeInvoke
    Public ReadOnly Property InvokeRequired As Boolean Implements ISynchronizeInvoke.InvokeRequired
      Get
        Return False
      End Get
    End Property
    Public Function BeginInvoke(method As [Delegate], args() As Object) As IAsyncResult Implements ISynchronizeInvoke.BeginInvoke
      method.DynamicInvoke(args)
      Return Nothing
    End Function
    Public Function EndInvoke(result As IAsyncResult) As Object Implements ISynchronizeInvoke.EndInvoke
      Return Nothing
    End Function
    Public Function Invoke(method As [Delegate], args() As Object) As Object Implements ISynchronizeInvoke.Invoke
      Return method.DynamicInvoke(args)
    End Function
  End Class

  ''' <summary>The add-in's end, run in an application domain of its own (the pipe state is per domain).</summary>
  Public Class AddInEnd
    Inherits MarshalByRefObject
    Private WithEvents _client As TTPipeClient

    Public Function AskResults(pipeName As String, question As String) As String
      _client = New TTPipeClient(New RunAtOnce, pipeName)
      Dim until As Date = Now.AddSeconds(5)
      While Not _client.IsConnected AndAlso Now < until
        Thread.Sleep(10)
      End While
      Dim request As TTMessage = _client.CreateMessage(ClientMessages.GetResults)
      request(Messages.Question) = question
      Dim reply As TTMessage = _client.GetData(request, 5000)
      Return If(reply Is Nothing, "none", reply.Msg & ":" & reply(Messages.Results))
    End Function

    Public Sub Close()
      _client.Disconnect()
    End Sub

    Private Sub _client_ReceivedMessage(MsgID As ServerMessages, oMsg As TTMessage) Handles _client.ReceivedMessage
      If MsgID = ServerMessages.PollingQuestion Then
        Dim reply As TTMessage = _client.CreateMessage(ClientMessages.Done)
        reply.ID = oMsg.ID
        reply(Messages.Count) = "seen " & oMsg(Messages.QuestionID)
        _client.SendMessage(reply)
      End If
    End Sub
  End Class

  Private WithEvents _server As TTPipeServer
  Private _connected As Boolean

  Private _lost As Boolean

  Private Sub _server_ClientConnected() Handles _server.ClientConnected
    _connected = True
  End Sub

  Private Sub _server_LostClient() Handles _server.LostClient
    _lost = True
  End Sub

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
    Dim pipeName As String = "TPPipe_test" & Guid.NewGuid().ToString("N").Substring(0, 8)
    _server = New TTPipeServer(New RunAtOnce, pipeName)
    Assert.False(_server.IsDisabled)
    Dim domain As AppDomain = AppDomain.CreateDomain("AddIn", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory})
    Dim addIn As AddInEnd = Nothing
    Try
      addIn = CType(domain.CreateInstanceAndUnwrap(GetType(AddInEnd).Assembly.FullName, GetType(AddInEnd).FullName), AddInEnd)
      ' The add-in asks, the program answers under the same ID.
      Assert.Equal(CLng(ServerMessages.FetchedResults) & ":results of Q7", addIn.AskResults(pipeName, "Q7"))
      Assert.True(_connected)
      ' The program asks, the add-in answers.
      Dim question As TTMessage = _server.CreateMessage(ServerMessages.PollingQuestion)
      question(Messages.QuestionID) = "42"
      Dim answer As TTMessage = _server.WaitForResponse(question, 5000)
      Assert.Equal(CLng(ClientMessages.Done), answer.Msg)
      Assert.Equal("seen 42", answer(Messages.Count))
      ' The add-in leaves; the program hears of it and takes the next add-in that comes.
      addIn.Close()
      Dim until As Date = Now.AddSeconds(5)
      While Not _lost AndAlso Now < until
        Thread.Sleep(10)
      End While
      Assert.True(_lost)
      Assert.Equal(CLng(ServerMessages.FetchedResults) & ":results of Q8", addIn.AskResults(pipeName, "Q8"))
    Finally
      ' Both ends close before the add-in's domain goes, so no pipe thread is left in it.
      If addIn IsNot Nothing Then addIn.Close()
      _server.Disconnect()
      AppDomain.Unload(domain)
    End Try
  End Sub
End Class

Public Class PipeServerGradeTests

  Private Shared Function FreePort() As Integer
    Dim probe As New TcpListener(IPAddress.Loopback, 0)
    probe.Start()
    Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
    probe.Stop()
    Return port
  End Function

  ''' <summary>
  ''' Grades go up through 005's request handler and grade data, the server keeps the column and
  ''' reports the transaction: a grade for an enrolled account posts, any other fails; a second
  ''' upload to the column replaces its grades; an acknowledged transaction is gone.
  ''' </summary>
  <Fact>
  Public Sub GradeUploadRoundTripAgainstTheServerStandIn()
    Dim server As New Server.CloudServer(FreePort(), Nothing)
    server.Start()
    Try
      Dim jar = SignIn(server).ToDictionary(Function(c) c.Name)
      Dim gateway = server.BaseUrl & "/api"
      Dim api = LorvoniaApi.NewInstance(jar("auth"), jar("ident"), gateway)

      Dim course = JObject.Parse(api.Request(gateway & "/courses", "POST", "01", "{""name"":""Biology"",""enrolled"":[{""id"":""u1"",""lmsUserId"":""L1""},{""id"":""u2""}]}"))
      Dim grades As New GradeUploadData With {.participantListId = CStr(course("id")), .name = "Quiz 1", .maxScore = 10, .transactionDescription = "Quiz 1 grades"}
      grades.AddScore("u1", 8) : grades.AddScore("u2", 6) : grades.AddScore("stranger", 9)
      Dim posted = JsonConvert.DeserializeObject(Of PostGradeResponse)(api.Request(LorvoniaApi.ConstructUri(gateway, "/gradebook/courses/{0}/columns", grades.participantListId), "POST", "01", JsonConvert.SerializeObject(grades)))

      Dim list = JsonConvert.DeserializeObject(Of ListTransactionsResponse)(api.Request(gateway & "/gradebook/transactions", "GET", "01", Nothing))
      list.FetchRemainingData(api, gateway & "/gradebook/transactions", "GET", "01", Nothing)
      Dim t = list.transactions.Single(Function(x) x.id = posted.transactionId)
      Assert.Equal("ERROR", t.status)
      Assert.Equal({"u1", "u2"}, t.resultSuccess.Select(Function(r) r.accountUserId).ToArray())
      Assert.Equal("L1", t.resultSuccess(0).lmsUserId)
      Assert.Equal("stranger", t.resultFailure.Single().accountUserId)

      Dim again As New GradeUploadData With {.name = "Quiz 1", .maxScore = 10}
      again.AddScore("u2", 7)
      Dim reposted = JsonConvert.DeserializeObject(Of PostGradeResponse)(api.Request(LorvoniaApi.ConstructUri(gateway, "/gradebook/courses/{0}/columns/{1}", grades.participantListId, posted.columnId), "PUT", "01", JsonConvert.SerializeObject(again)))
      Assert.Equal(posted.columnId, reposted.columnId)
      Dim column = server.Data.columns.Single()
      Assert.Equal({"u1:8", "u2:7"}, column.scores.Select(Function(s) s.userId & ":" & s.grade).OrderBy(Function(s) s).ToArray())

      Dim ack As New AcknowledgeTransactionsRequest
      ack.transactionIds.Add(posted.transactionId)
      api.Request(gateway & "/gradebook/transactions", "DELETE", "01", JsonConvert.SerializeObject(ack))
      list = JsonConvert.DeserializeObject(Of ListTransactionsResponse)(api.Request(gateway & "/gradebook/transactions", "GET", "01", Nothing))
      Assert.Equal({reposted.transactionId}, list.transactions.Select(Function(x) x.id).ToArray())
      Assert.Equal("SUCCESS", list.transactions(0).status)
    Finally
      server.Stop()
    End Try
  End Sub
End Class
