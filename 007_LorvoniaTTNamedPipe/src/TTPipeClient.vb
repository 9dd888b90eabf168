' Wraps the shared NamedPipeCommunication module for the client side of a named-pipe link. It
' forwards server messages as events and offers request/response calls. The constructor subscribes
' to incoming server messages, then starts the client pipe. Connection and loss notices are raised
' directly, while every other message is posted to the owner's thread through the
' ISynchronizeInvoke passed in. GetData and CreateMessageID draw IDs from one counter guarded by
' oIdLock, and replies are matched to requests by that ID.
Imports System.IO.Pipes
Imports System.Threading

''' <summary>
''' Manages the create of the client named pipes and communication to server
''' </summary>
Public Class TTPipeClient
  ''' <summary>
  ''' Next request ID. Client IDs stay within 1 to 30000, below the server's range of 30001 to
  ''' 60000.
  ''' </summary>
  Private MsgID As Integer = 1

#Region "Class Variables"
  ''' <summary>
  ''' Lets only one GetData call run at a time, so each instance has at most one request waiting on
  ''' a reply.
  ''' </summary>
  Private oLock As New Semaphore(1, 1)
  Private ReadOnly oIdLock As New Object
#End Region

#Region "Events"
  Public Event ReceivedMessage(ByVal MsgID As ServerMessages, ByVal oMsg As TTMessage)
  Public Event ServerConnected()
  Public Event LostServer()


  Private Delegate Sub RaiseReceivedMessageDelegate(ByVal MsgID As ServerMessages, ByVal oMsg As TTMessage)

  ''' <summary>
  ''' Thread target for ordinary server messages. BeginInvoke queues the event without waiting for
  ''' the handler to run.
  ''' </summary>
  Private oSyncObject As System.ComponentModel.ISynchronizeInvoke
  Private oRaiseReceivedMessage As New RaiseReceivedMessageDelegate(AddressOf RaiseReceivedMessage)
#End Region

Public Sub New(ByVal iSyncObject As System.ComponentModel.ISynchronizeInvoke, Optional ByVal pipeName As String = "TPPipe_")
  oSyncObject = iSyncObject
  AddHandler NamedPipeCommunication.ReceivedServerMessage, AddressOf ReceivedServerMessage
  NamedPipeCommunication.StartupClient(Nothing, pipeName)
End Sub

#Region "Private methods"

Private Sub RaiseReceivedMessage(ByVal MsgID As ServerMessages, ByVal oMsg As TTMessage)
  RaiseEvent ReceivedMessage(MsgID, oMsg)
End Sub

Private Sub CallReceivedMessage(ByVal MsgID As ServerMessages, ByVal oMsg As TTMessage)
  ' BeginInvoke takes the handler's arguments as an object array, in the delegate's parameter
  ' order.
  Dim args(1) As Object
  args(0) = MsgID
  args(1) = oMsg
  oSyncObject.BeginInvoke(oRaiseReceivedMessage, args)
End Sub

Private Sub ReceivedServerMessage(ByVal lMsg As ServerMessages, ByVal oMsg As TTMessage)
  Select Case lMsg
    Case ServerMessages.LostServer
      RaiseEvent LostServer()
    Case ServerMessages.FoundServer
      RaiseEvent ServerConnected()
    Case Else
      CallReceivedMessage(lMsg, oMsg)
  End Select
End Sub

Public Function CreateMessage(ByVal lMsg As ClientMessages) As TTMessage
  Return New TTMessage(CLng(lMsg), Nothing)
End Function

Public Sub SendMessage(ByVal oMsg As TTMessage)
  NamedPipeCommunication.SendClientMessage(oMsg)
End Sub

Public ReadOnly Property IsConnected() As Boolean
  Get
    Return NamedPipeCommunication.IsConnected
  End Get
End Property

Public Sub Disconnect()
  NamedPipeCommunication.Shutdown()
End Sub

Public ReadOnly Property PipeExists() As Boolean
  Get
    Return NamedPipeCommunication.PipeExists
  End Get
End Property

''' <summary>
''' This shares MsgID with GetData under oIdLock. It returns 1 to 30000: at 30000, MsgID
''' becomes 30001, wraps to 2, and 1 is returned.
''' </summary>
Public Function CreateMessageID() As Integer
  SyncLock oIdLock
    MsgID += 1
    If MsgID > 30000 Then MsgID = 2
    Return MsgID - 1
  End SyncLock
End Function

Public Function HasResult(ByVal MsgID As Integer) As Boolean
  Return NamedPipeCommunication.HasResult(MsgID)
End Function

Public Function GetResponse(ByVal MsgID As Integer) As TTMessage
  Return NamedPipeCommunication.GrabResult(MsgID)
End Function

Public Function GetData(ByVal oMsg As TTMessage, Optional ByVal msTimeOut As Integer = 2000) As TTMessage
  oLock.WaitOne()
  Try
    Dim oTime As Date = Now
    Dim ID As Integer
    SyncLock oIdLock
      ID = MsgID
      MsgID += 1
      ' Wraps to 1 after 30000. For example, ID 30000 is used and the counter restarts at 1.
      If MsgID > 30000 Then MsgID = 1
    End SyncLock
    oMsg.ID = ID
    NamedPipeCommunication.SendClientMessage(oMsg)
    Dim oResult As TTMessage = Nothing
    ' Keeps polling every 5 ms while no reply has arrived or the reply is a Temp placeholder, up
    ' to msTimeOut. On timeout the result is Nothing, or the last Temp reply if one arrived.
    While (oResult Is Nothing OrElse oResult.Msg = ServerMessages.Temp) AndAlso DateAndTime.Now.Subtract(oTime).TotalMilliseconds < msTimeOut
      If HasResult(ID) Then
        oResult = NamedPipeCommunication.GrabResult(ID)
      End If
      Thread.Sleep(5)
    End While
    Return oResult
  Catch ex As Exception
    ' Any failure while sending or polling yields Nothing, the same as a timeout.
    Return Nothing
  Finally
    oLock.Release()
  End Try
End Function
#End Region

End Class
