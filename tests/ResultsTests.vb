Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports Xunit

''' <summary>The results manager's grade change watcher (005).</summary>
Public Class ResultsTests
  ''' <summary>An override reaches the watcher's events on its timer; an entry that did not change is not reported.</summary>
  <Fact>
  Public Sub WatcherReportsTheChangedEntryOnly()
    ' Both participants get a grade entry in the session metadata and the watcher tracks both, but
    ' only bob's entry is changed below, so ada's serves as the unchanged entry that must stay
    ' unreported.
    Dim list As New TTParticipantList With {.Name = "Roster"}
    Dim ada = list.AddParticipant() : ada.ID = "ada"
    Dim bob = list.AddParticipant() : bob.ID = "bob"
    Dim meta As New TTSessionMetaData With {.RepositoryGUID = Guid.NewGuid}
    Dim watcher As New GradeChangeWatcher
    watcher.AddGradeEntry(meta.AddGradeEntry(ada))
    watcher.AddGradeEntry(meta.AddGradeEntry(bob))
    Dim entries As New List(Of String), participants As New List(Of String), sessions As New List(Of String)
    ' The handlers are attached before Enabled is set, so every event raised after the watcher
    ' starts is recorded.
    AddHandler watcher.GradeEntryChanges, Sub(s, p) entries.Add(s.ToString & " " & p)
    AddHandler watcher.ParticipantScoreChanges, Sub(p, n) participants.Add(p & " " & n)
    AddHandler watcher.SessionScoreChanges, Sub(s, n) sessions.Add(s.ToString & " " & n)
    watcher.Enabled = True
    meta.GradeEntry("bob").SetPointOverride(7)
    Dim until = Now.AddSeconds(5)
    ' DoEvents runs the message loop so the watcher's timer can tick; the wait ends on the first
    ' session event or after 5 seconds.
    While sessions.Count = 0 AndAlso Now < until
      Windows.Forms.Application.DoEvents() : Threading.Thread.Sleep(20)
    End While
    watcher.Enabled = False
    ' One changed entry gives one report per event: the entry keyed by the session's repository
    ' GUID, a count of 1 for bob, and a count of 1 for the session.
    Assert.Equal({meta.RepositoryGUID.ToString & " bob"}, entries)
    Assert.Equal({"bob 1"}, participants)
    Assert.Equal({meta.RepositoryGUID.ToString & " 1"}, sessions)
  End Sub
End Class
