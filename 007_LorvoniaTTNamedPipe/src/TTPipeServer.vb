' Wraps the shared NamedPipeCommunication module for the server side of the named-pipe link. The
' constructor starts the server pipe and keeps its returned flag as IsDisabled. It then subscribes
' to client and focus messages. Focus requests are posted to the owner's thread through
' ISynchronizeInvoke, while connection notices and other client messages are raised on the thread
' that delivers them. WaitForResponse stamps a message with an ID from 30001 to 60000, sends it,
' and polls for the reply carrying that ID.
Imports System.IO.Pipes
Imports System.Threading

''' <summary>
''' Manages the create of the server named pipes and communication to client
''' </summary>
''' <remarks>Should only have one Instance of this class per Thread and process</remarks>
Public Class TTPipeServer

#Region "Class Variables"
  ''' <summary>
  ''' Server request IDs start at 30001, above the client's range of 1 to 30000.
  ''' </summary>
  Private MsgID As Integer = 30001
  ''' <summary>
  ''' Serializes WaitForResponse calls, and is the only guard on MsgID.
  ''' </summary>
  Private oLock As New Semaphore(1, 1)
#End Region

#Region "Events"
  Public Event ReceivedMessage(ByVal MsgID As ClientMessages, ByVal oMsg As TTMessage)
  Public Event Focus()
  Public Event ClientConnected()
  Public Event LostClient()

  Private Delegate Sub RaiseFocusDelegate()

  Private oRaiseFocus As New RaiseFocusDelegate(AddressOf RaiseFocus)

  Private _SyncObject As System.ComponentModel.ISynchronizeInvoke
  Private _Disabled As Boolean
#End Region

Public Sub New(ByVal iSyncObject As System.ComponentModel.ISynchronizeInvoke, Optional ByVal pipeName As String = "TPPipe_")
  _SyncObject = iSyncObject
  _Disabled = NamedPipeCommunication.StartupServer(iSyncObject, pipeName)
  AddHandler NamedPipeCommunication.ReceivedClientMessage, AddressOf ReceivedClientMessage
  AddHandler NamedPipeCommunication.ReceivedFocusMessage, AddressOf ReceivedFocusMessage
End Sub

  Public Sub UpdateSyncObject(ByVal iSyncObject As System.ComponentModel.ISynchronizeInvoke)
      _SyncObject = iSyncObject
      ' Both this class and the module's timer receive the new target.
      NamedPipeCommunication.UpdateTimerSyncObject(iSyncObject)
  End Sub

Public ReadOnly Property IsConnected() As Boolean
  Get
    Return NamedPipeCommunication.IsConnected
  End Get
End Property
Public ReadOnly Property IsDisabled() As Boolean
  Get
    Return _Disabled
  End Get
End Property
Public Sub Disconnect()
  NamedPipeCommunication.Shutdown()
End Sub


#Region "Public methods"

Private Sub ReceivedFocusMessage()
  _SyncObject.BeginInvoke(oRaiseFocus, Nothing)
End Sub

#End Region

#Region "Private Methods"

Private Sub RaiseFocus()
  RaiseEvent Focus()
End Sub

Private Sub ReceivedClientMessage(ByVal lMsg As ClientMessages, ByVal oMsg As TTMessage)
  If lMsg = ClientMessages.LostClient Then
    RaiseEvent LostClient()
  ElseIf lMsg = ClientMessages.FoundClient Then
    RaiseEvent ClientConnected()
  Else
    ' Unlike Focus, this event is raised on the delivering thread without marshalling.
    RaiseEvent ReceivedMessage(lMsg, oMsg)
  End If
End Sub

Public Function CreateMessage(ByVal lMsg As ServerMessages, Optional ByVal ID As Integer = 0) As TTMessage
  Return New TTMessage(CLng(lMsg), ID)
End Function

Public Sub SendMessage(ByVal oMsg As TTMessage)
  NamedPipeCommunication.SendServerMessage(oMsg)
End Sub

Public Function HasResult(ByVal MsgID As Integer) As Boolean
  Return NamedPipeCommunication.HasResult(MsgID)
End Function

Public Function GetResponse(ByVal MsgID As Integer) As TTMessage
  Return NamedPipeCommunication.GrabResult(MsgID)
End Function

Public Function WaitForResponse(ByVal oMsg As TTMessage, Optional ByVal msTimeOut As Integer = 2000) As TTMessage
  oLock.WaitOne()
  Try
    Dim oTime As Date = Now
    Dim ID As Integer = MsgID
    MsgID += 1
    ' For example, ID 60000 is used and the next call gets 30001.
    If MsgID > 60000 Then MsgID = 30001
    oMsg.ID = ID
    NamedPipeCommunication.SendServerMessage(oMsg)
    ' Accepts the first reply with this ID, checking every 5 ms. Unlike the client's GetData, it
    ' does not skip Temp replies.
    While Not HasResult(ID) AndAlso DateAndTime.Now.Subtract(oTime).TotalMilliseconds < msTimeOut
      Thread.Sleep(5)
    End While
    If NamedPipeCommunication.HasResult(ID) Then
      Return NamedPipeCommunication.GrabResult(ID)
    End If
    ' A timeout or any exception returns Nothing.
    Return Nothing
  Catch ex As Exception
    Return Nothing
  Finally
    oLock.Release()
  End Try
End Function

#End Region

End Class
