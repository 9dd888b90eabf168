' Interfaces and base of the polling controllers and of the windows that show a poll.
Imports Turning.TTSessionLibrary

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
