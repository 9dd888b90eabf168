' Contract for views that load participants, toggle responses and clear.
Imports Turning.TTSessionLibrary
Public Interface ITTParticipantDisplay
    Sub Toggle(ByVal Key As String, ByVal Response As String)
    Sub Clear()
    Sub LoadParticipants(ByVal oList As TTParticipantList)
End Interface
