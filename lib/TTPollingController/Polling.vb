' Interfaces and base of the polling controllers and of the windows that show a poll, and the
' controller that runs a poll on a response source.
Imports System.ComponentModel
Imports Turning.TTSessionLibrary
Imports Turning.TTResponseSources

Public Interface ITTPollingController
    Enum PollingState
        Inactive = 0
        Idle = 1
        Active = 2
    End Enum

    Enum PollingType
        None = 0
        ActivePolling = 1
    End Enum
End Interface

''' <summary>A window told of the poll's state and of each response as it comes and goes.</summary>
Public Interface ITTPollingViewer
    Sub OnPollingStateChanged(newType As ITTPollingController.PollingType, newState As ITTPollingController.PollingState)
    Sub OnResponseReceived(response As TTResponse)
    Sub OnResponseCleared(response As TTResponse)
    Sub OnFilterChanged()
End Interface

Public Interface ITTParticipantListViewer
    Sub OnParticipantInfoChanged(participant As TTParticipant)
    Sub OnParticipantInserted(newParticipant As TTParticipant)
    Sub OnParticipantListChanged()
    Sub OnParticipantMoved(participant As TTParticipant, oldPosition As Integer, newPosition As Integer)
    Sub OnParticipantRemoved(oldParticipant As TTParticipant)
    Sub OnDevicesChanged()
End Interface

''' <summary>Holds the current session and question and the viewers attached to them.</summary>
Public Class BaseController
    Private ReadOnly _listViewers As New List(Of ITTParticipantListViewer)
    Private ReadOnly _pollingViewers As New List(Of ITTPollingViewer)
    Public Property CurrentSession As TTSession
    Public Property CurrentQuestion As ITTQuestion

    Protected ReadOnly Property PollingViewers As ITTPollingViewer()
        Get
            Return _pollingViewers.ToArray()
        End Get
    End Property

    Protected ReadOnly Property ListViewers As ITTParticipantListViewer()
        Get
            Return _listViewers.ToArray()
        End Get
    End Property

    Public Sub AttachParticipantListViewer(viewer As ITTParticipantListViewer)
        If Not _listViewers.Contains(viewer) Then _listViewers.Add(viewer)
    End Sub

    Public Sub DetachParticipantListViewer(viewer As ITTParticipantListViewer)
        _listViewers.Remove(viewer)
    End Sub

    Public Sub AttachPollingViewer(viewer As ITTPollingViewer)
        If Not _pollingViewers.Contains(viewer) Then _pollingViewers.Add(viewer)
    End Sub

    Public Sub DetachPollingViewer(viewer As ITTPollingViewer)
        _pollingViewers.Remove(viewer)
    End Sub

    ''' <summary>A shown viewer is told that the list changed so it can refresh.</summary>
    Public Overridable Sub FormVisibilityChanged(viewer As Object, visible As Boolean)
        If visible AndAlso TypeOf viewer Is ITTParticipantListViewer Then DirectCast(viewer, ITTParticipantListViewer).OnParticipantListChanged()
    End Sub
End Class

''' <summary>
''' Runs a poll: holds the session (with the course's participant list) and the question polled,
''' opens and closes polling on the response source, records each keypad's response into the
''' question through the session library and tells the attached viewers. Responses arrive on the
''' receiver's thread and are handled on the thread of the sync object when one is given.
''' </summary>
Public Class PollingController
    Inherits BaseController
    Implements iTTPollingObject

    Private ReadOnly _source As TTResponseSource
    Private ReadOnly _sync As ISynchronizeInvoke
    Private _polling As Boolean

    ''' <summary>A response was recorded (after the viewers were told).</summary>
    Public Event ResponseReceived(response As TTResponse)

    ''' <summary>Simulated polling: each poll opened gets a response of its own from every device.</summary>
    Public Property Simulated As Boolean

    ''' <summary>The session polls with the participant list given (the course's), if any.</summary>
    Public Sub New(session As TTSession, participants As TTParticipantList, source As TTResponseSource, sync As ISynchronizeInvoke)
        CurrentSession = session
        _source = source
        _sync = sync
        ApplyParticipantList(participants)
    End Sub

    ''' <summary>A copy of the list becomes the session's (new devices join the copy, not the course's
    ''' roster); the responders stay.</summary>
    Public Sub ApplyParticipantList(participants As TTParticipantList)
        If participants Is Nothing Then Exit Sub
        Dim text As New Text.StringBuilder
        Using w = Xml.XmlWriter.Create(text)
            participants.Save(w, "ParticipantList")
        End Using
        Dim copy As New TTParticipantList
        Using r = Xml.XmlReader.Create(New IO.StringReader(text.ToString()))
            copy.Load(r, "ParticipantList")
        End Using
        CurrentSession.ApplyParticipantList(copy, Nothing, True)
        For Each v In ListViewers
            v.OnParticipantListChanged()
        Next
    End Sub

    Public ReadOnly Property IsPolling As Boolean
        Get
            Return _polling
        End Get
    End Property

    Public ReadOnly Property Question As TTQuestion
        Get
            Return If(CurrentQuestion Is Nothing, Nothing, CurrentQuestion.Base)
        End Get
    End Property

    ''' <summary>Opens polling on the question: the viewers are reset, then told polling is active.</summary>
    Public Sub StartPolling(question As TTQuestion)
        StopPolling()
        CurrentQuestion = question
        CurrentSession.CurrentQuestion = question
        question.StartTime = Now
        Tell(ITTPollingController.PollingType.None, ITTPollingController.PollingState.Idle)
        _polling = True
        If _source IsNot Nothing Then
            _source.SetPollingObject(Me)
            _source.StartTestPolling(False)
        End If
        Tell(ITTPollingController.PollingType.ActivePolling, ITTPollingController.PollingState.Active)
        If Simulated Then Simulate(question)
    End Sub

    ''' <summary>Closes polling; the viewers stay up (idle) until the controller ends.</summary>
    Public Sub StopPolling()
        If Not _polling Then Exit Sub
        _polling = False
        If _source IsNot Nothing Then
            _source.EndPolling()
            _source.SetPollingObject(Nothing)
        End If
        If Question IsNot Nothing Then Question.EndTime = Now
        Tell(ITTPollingController.PollingType.ActivePolling, ITTPollingController.PollingState.Idle)
    End Sub

    ''' <summary>Polling is over: the viewers are told it is inactive.</summary>
    Public Sub Finish()
        StopPolling()
        Tell(ITTPollingController.PollingType.ActivePolling, ITTPollingController.PollingState.Inactive)
    End Sub

    Private Sub Tell(type As ITTPollingController.PollingType, state As ITTPollingController.PollingState)
        For Each v In PollingViewers
            v.OnPollingStateChanged(type, state)
        Next
    End Sub

    ''' <summary>A key press of a keypad while polling: recorded in the question polled.</summary>
    Public Sub AddResponse(deviceID As String, response As String) Implements iTTPollingObject.AddResponse
        If _sync IsNot Nothing AndAlso _sync.InvokeRequired Then
            _sync.BeginInvoke(New Action(Of String, String)(AddressOf AddResponse), {deviceID, response})
            Exit Sub
        End If
        Dim q = Question
        If Not _polling OrElse q Is Nothing Then Exit Sub
        Dim isNew = CurrentSession.ParticipantList.FindByDevice(deviceID) Is Nothing
        Dim old = q.Responses(deviceID)
        Dim r = q.AddResponse(deviceID, response, Now)
        If r Is old Then Exit Sub
        If isNew Then
            Dim p = CurrentSession.ParticipantList.FindByDevice(deviceID)
            For Each v In ListViewers
                v.OnParticipantInserted(p)
            Next
        End If
        For Each v In PollingViewers
            If old IsNot Nothing Then v.OnResponseCleared(old)
            v.OnResponseReceived(r)
        Next
        RaiseEvent ResponseReceived(r)
    End Sub

    ''' <summary>A response from each device of the list (or ten devices of its own when the list has
    ''' none): a random answer of the question's choices.</summary>
    Private Sub Simulate(question As TTQuestion)
        Dim devices = CurrentSession.Participants.Where(Function(p) p.DeviceCount > 0).Select(Function(p) p.Devices(0)).ToList()
        If devices.Count = 0 Then devices = Enumerable.Range(1, 10).Select(Function(i) "SIM" & i.ToString("000")).ToList()
        Dim choices = Math.Max(1, Math.Min(10, If(TryCast(question, MultiChoiceQuestion)?.AnswerCount, 5)))
        Dim random As New Random()
        For Each d In devices
            AddResponse(d, CStr((random.Next(choices) + 1) Mod 10))
        Next
    End Sub
End Class
