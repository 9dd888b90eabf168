Imports System.ComponentModel
Imports System.Threading
Imports Lorvonia.TTNamedPipe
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

  Private Sub _server_ClientConnected() Handles _server.ClientConnected
    _connected = True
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
    Try
      Dim addIn = CType(domain.CreateInstanceAndUnwrap(GetType(AddInEnd).Assembly.FullName, GetType(AddInEnd).FullName), AddInEnd)
      ' The add-in asks, the program answers under the same ID.
      Assert.Equal(CLng(ServerMessages.FetchedResults) & ":results of Q7", addIn.AskResults(pipeName, "Q7"))
      Assert.True(_connected)
      ' The program asks, the add-in answers.
      Dim question As TTMessage = _server.CreateMessage(ServerMessages.PollingQuestion)
      question(Messages.QuestionID) = "42"
      Dim answer As TTMessage = _server.WaitForResponse(question, 5000)
      Assert.Equal(CLng(ClientMessages.Done), answer.Msg)
      Assert.Equal("seen 42", answer(Messages.Count))
    Finally
      _server.Disconnect()
      AppDomain.Unload(domain)
    End Try
  End Sub
End Class
