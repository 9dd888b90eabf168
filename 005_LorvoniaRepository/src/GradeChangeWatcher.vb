Imports Turning.TTSessionLibrary

''' <summary>
''' Watches the grade entries a results view shows. While Enabled, it compares each entry with the
''' state it had when added (or last reported) twice a second, and reports every changed entry, then
''' the count of changed entries per participant and per session.
''' </summary>
Public Class GradeChangeWatcher
    Public Event GradeEntryChanges(sessionId As Guid, participantId As String)
    Public Event ParticipantScoreChanges(participantId As String, changes As Integer)
    Public Event SessionScoreChanges(sessionId As Guid, changes As Integer)

    Private ReadOnly _entries As New Dictionary(Of TTGradeEntry, String())
    Private WithEvents _timer As New System.Windows.Forms.Timer With {.Interval = 500}

    Public Property Enabled As Boolean
        Get
            Return _timer.Enabled
        End Get
        Set(value As Boolean)
            _timer.Enabled = value
        End Set
    End Property

    ''' <summary>Watches the entry under the participant ID it has now (the key its row is found by).</summary>
    Public Sub AddGradeEntry(entry As TTGradeEntry)
        _entries(entry) = {entry.ParticipantID, State(entry)}
    End Sub

    Public Sub Clear()
        _entries.Clear()
    End Sub

    Private Shared Function State(e As TTGradeEntry) As String
        Return String.Join("|", e.Score, e.ParticipationPoints, e.AttendancePoints, e.IsOverriden, e.IsParticipationOverriden,
                           e.IsAttendanceOverriden, e.DoShowGrade, e.AssignedDevice)
    End Function

    Private Sub CheckForChanges() Handles _timer.Tick
        Dim byParticipant As New Dictionary(Of String, Integer), bySession As New Dictionary(Of Guid, Integer)
        For Each pair In _entries.ToList
            Dim now = State(pair.Key)
            If now = pair.Value(1) Then Continue For
            pair.Value(1) = now
            Dim sessionId = If(pair.Key.Parent Is Nothing, Guid.Empty, pair.Key.Parent.RepositoryGUID)
            byParticipant(pair.Value(0)) = If(byParticipant.ContainsKey(pair.Value(0)), byParticipant(pair.Value(0)), 0) + 1
            bySession(sessionId) = If(bySession.ContainsKey(sessionId), bySession(sessionId), 0) + 1
            RaiseEvent GradeEntryChanges(sessionId, pair.Value(0))
        Next
        For Each p In byParticipant
            RaiseEvent ParticipantScoreChanges(p.Key, p.Value)
        Next
        For Each s In bySession
            RaiseEvent SessionScoreChanges(s.Key, s.Value)
        Next
    End Sub
End Class
