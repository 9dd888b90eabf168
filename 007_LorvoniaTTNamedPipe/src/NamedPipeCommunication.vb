Imports System.IO
Imports System.IO.Pipes
Imports System.Threading

''' <summary>
''' The one pipe of this process: the server end (the main program) or the client end (the add-in).
''' Byte mode, no access rules; each message travels as its length (4 bytes) and its body. A reply
''' to this end's own request (server IDs 30001 to 60000, client IDs 1 to 30000) goes to the result
''' table that HasResult and GrabResult read; every other message is queued and raised by a timer,
''' on the sync object's thread when there is one.
''' </summary>
Public Module NamedPipeCommunication
  Public Event ReceivedClientMessage(ByVal lMsg As ClientMessages, ByVal oMsg As TTMessage)
  Public Event ReceivedServerMessage(ByVal lMsg As ServerMessages, ByVal oMsg As TTMessage)
  Public Event ReceivedFocusMessage()

  Private _pipe As PipeStream
  Private _pipeName As String
  Private _isServer As Boolean
  ' A new object on each startup; a reading thread stops once its own one is no longer current.
  Private _run As Object
  Private _thread As Thread
  Private ReadOnly _writeLock As New Object
  Private ReadOnly _results As New Dictionary(Of Integer, TTMessage)
  Private ReadOnly _queue As New Queue(Of TTMessage)
  Private ReadOnly _delivering As New Object
  Private WithEvents _timer As New System.Timers.Timer(10) With {.AutoReset = False}

  ''' <summary>Opens the server end. Returns True when the pipe could not be made (disabled).</summary>
  Public Function StartupServer(ByVal iSyncObject As System.ComponentModel.ISynchronizeInvoke, ByVal pipeName As String) As Boolean
    UpdateTimerSyncObject(iSyncObject)
    If _run IsNot Nothing AndAlso _isServer AndAlso _pipeName = pipeName Then Return False
    Shutdown()
    Dim server As NamedPipeServerStream
    Try
      server = NewServer(pipeName)
    Catch ex As Exception
      Return True
    End Try
    Start(True, pipeName, Sub(run) ServerLoop(run, server))
    Return False
  End Function

  ''' <summary>Opens the client end; it connects, and connects again after a loss, in the background.</summary>
  Public Sub StartupClient(ByVal iSyncObject As System.ComponentModel.ISynchronizeInvoke, ByVal pipeName As String)
    UpdateTimerSyncObject(iSyncObject)
    Shutdown()
    Start(False, pipeName, AddressOf ClientLoop)
  End Sub

  Public Sub UpdateTimerSyncObject(ByVal iSyncObject As System.ComponentModel.ISynchronizeInvoke)
    _timer.SynchronizingObject = iSyncObject
  End Sub

  Public Sub Shutdown()
    _run = Nothing
    _timer.Stop()
    Dim pipe As PipeStream = _pipe
    _pipe = Nothing
    If pipe IsNot Nothing Then pipe.Dispose()
    ' The pipe thread ends within a connection attempt; waiting for it leaves nothing running.
    If _thread IsNot Nothing AndAlso _thread IsNot Thread.CurrentThread Then _thread.Join(1000)
    _thread = Nothing
    SyncLock _results
      _results.Clear()
    End SyncLock
    SyncLock _queue
      _queue.Clear()
    End SyncLock
  End Sub

  Public ReadOnly Property IsConnected As Boolean
    Get
      Dim pipe As PipeStream = _pipe
      Return pipe IsNot Nothing AndAlso pipe.IsConnected
    End Get
  End Property

  ''' <summary>True when the server end of the pipe name is there (Mono keeps it as a socket file in the temp folder).</summary>
  Public ReadOnly Property PipeExists As Boolean
    Get
      If IsConnected Then Return True
      If String.IsNullOrEmpty(_pipeName) Then Return False
      If Environment.OSVersion.Platform = PlatformID.Unix Then Return File.Exists(Path.Combine(Path.GetTempPath(), "CoreFxPipe_" & _pipeName))
      Return Directory.GetFiles("\\.\pipe\").Contains("\\.\pipe\" & _pipeName, StringComparer.OrdinalIgnoreCase)
    End Get
  End Property

  Public Sub SendServerMessage(ByVal oMsg As TTMessage)
    Send(oMsg)
  End Sub

  Public Sub SendClientMessage(ByVal oMsg As TTMessage)
    Send(oMsg)
  End Sub

  Public Function HasResult(ByVal MsgID As Integer) As Boolean
    SyncLock _results
      Return _results.ContainsKey(MsgID)
    End SyncLock
  End Function

  ''' <summary>Takes the reply to a request out of the table; Nothing when none has come.</summary>
  Public Function GrabResult(ByVal MsgID As Integer) As TTMessage
    SyncLock _results
      Dim oMsg As TTMessage = Nothing
      If _results.TryGetValue(MsgID, oMsg) Then _results.Remove(MsgID)
      Return oMsg
    End SyncLock
  End Function

  Private Sub Start(ByVal isServer As Boolean, ByVal pipeName As String, ByVal body As Action(Of Object))
    Dim run As New Object
    _isServer = isServer
    _pipeName = pipeName
    _run = run
    _thread = New Thread(Sub() body(run)) With {.IsBackground = True, .Name = "TTNamedPipe"}
    _thread.Start()
    _timer.Start()
  End Sub

  Private Function NewServer(ByVal pipeName As String) As NamedPipeServerStream
    Return New NamedPipeServerStream(pipeName, PipeDirection.InOut, 1, PipeTransmissionMode.Byte, PipeOptions.Asynchronous)
  End Function

  Private Sub ServerLoop(ByVal run As Object, ByVal server As NamedPipeServerStream)
    While run Is _run
      Try
        Dim waiting As Task = server.WaitForConnectionAsync()
        While Not waiting.Wait(100)
          If run IsNot _run Then server.Dispose() : Return
        End While
        _pipe = server
        Enqueue(New TTMessage(ClientMessages.FoundClient, 0))
        ReadMessages(run, server)
      Catch ex As Exception
      End Try
      server.Dispose()
      If run IsNot _run Then Return
      _pipe = Nothing
      Enqueue(New TTMessage(ClientMessages.LostClient, 0))
      Try
        server = NewServer(_pipeName)
      Catch ex As Exception
        Return
      End Try
    End While
  End Sub

  Private Sub ClientLoop(ByVal run As Object)
    While run Is _run
      Dim client As New NamedPipeClientStream(".", _pipeName, PipeDirection.InOut, PipeOptions.Asynchronous)
      Try
        client.Connect(200)
      Catch ex As Exception
        client.Dispose()
        Thread.Sleep(100)
        Continue While
      End Try
      If run IsNot _run Then client.Dispose() : Return
      _pipe = client
      Enqueue(New TTMessage(ServerMessages.FoundServer, 0))
      Try
        ReadMessages(run, client)
      Catch ex As Exception
      End Try
      client.Dispose()
      If run IsNot _run Then Return
      _pipe = Nothing
      Enqueue(New TTMessage(ServerMessages.LostServer, 0))
    End While
  End Sub

  ''' <summary>Reads messages until the other end closes. Replies go to the result table, the rest to the queue.</summary>
  Private Sub ReadMessages(ByVal run As Object, ByVal pipe As PipeStream)
    Dim reader As New BinaryReader(pipe)
    While run Is _run
      Dim length As Integer = reader.ReadInt32()
      Dim body As Byte() = reader.ReadBytes(length)
      If body.Length < length Then Return
      Dim oMsg As TTMessage = TTMessage.Read(New BinaryReader(New MemoryStream(body)))
      If If(_isServer, oMsg.ID > 30000 AndAlso oMsg.ID <= 60000, oMsg.ID >= 1 AndAlso oMsg.ID <= 30000) Then
        SyncLock _results
          _results(oMsg.ID) = oMsg
        End SyncLock
      Else
        Enqueue(oMsg)
      End If
    End While
  End Sub

  Private Sub Send(ByVal oMsg As TTMessage)
    Dim pipe As PipeStream = _pipe
    If pipe Is Nothing OrElse Not pipe.IsConnected Then Return
    Dim body As New MemoryStream
    oMsg.Write(New BinaryWriter(body))
    Dim frame As New MemoryStream
    Dim writer As New BinaryWriter(frame)
    writer.Write(CInt(body.Length))
    writer.Write(body.ToArray())
    Try
      SyncLock _writeLock
        pipe.Write(frame.GetBuffer(), 0, CInt(frame.Length))
        pipe.Flush()
      End SyncLock
    Catch ex As IOException
      ' A broken pipe: the reading thread reports the loss.
    Catch ex As ObjectDisposedException
    End Try
  End Sub

  Private Sub Enqueue(ByVal oMsg As TTMessage)
    SyncLock _queue
      _queue.Enqueue(oMsg)
    End SyncLock
  End Sub

  ''' <summary>
  ''' Raises the queued messages in order; each handler on its own, so a failing one does not stop
  ''' the others. The timer is started again before each message is raised: a handler that shows a
  ''' modal window (the showbar on FoundClient) keeps the sync object's thread in that window's
  ''' loop, where the next ticks raise the messages that follow. A tick on another thread while a
  ''' delivery runs leaves the queue to it.
  ''' </summary>
  Private Sub _timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _timer.Elapsed
    Dim run As Object = _run
    If Not Monitor.TryEnter(_delivering) Then Return
    Do
      Dim oMsg As TTMessage
      SyncLock _queue
        If _queue.Count = 0 Then Exit Do
        oMsg = _queue.Dequeue()
      End SyncLock
      If run IsNot Nothing AndAlso run Is _run Then _timer.Start()
      If Not _isServer Then
        Raise(ReceivedServerMessageEvent, CType(oMsg.Msg, ServerMessages), oMsg)
      ElseIf oMsg.Msg = ClientMessages.Focus Then
        Raise(ReceivedFocusMessageEvent)
      Else
        Raise(ReceivedClientMessageEvent, CType(oMsg.Msg, ClientMessages), oMsg)
      End If
    Loop
    Monitor.Exit(_delivering) ' Raise lets no handler's exception out of the loop
    If run IsNot Nothing AndAlso run Is _run Then _timer.Start()
  End Sub

  Private Sub Raise(ByVal handlers As [Delegate], ParamArray args As Object())
    If handlers Is Nothing Then Return
    For Each handler As [Delegate] In handlers.GetInvocationList()
      Try
        handler.DynamicInvoke(args)
      Catch ex As Exception
        Trace.WriteLine("TTNamedPipe: " & ex.ToString())
      End Try
    Next
  End Sub
End Module
