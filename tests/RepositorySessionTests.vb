Imports System.IO
Imports System.Net
Imports System.Text
Imports Lorvonia.Repository
Imports Xunit

''' <summary>The repository's jobs on sessions and courses (need the session library).</summary>
<Collection("Repository")>
Public Class RepositorySessionTests

  Private Shared Function TempFolder() As String
    Dim folder = Path.Combine(Path.GetTempPath(), "repotest-" & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(folder)
    Return folder
  End Function

  ''' <summary>
  ''' Points the repository at new Documents and Data folders under a fresh temp root and opens it
  ''' as a guest, so each test starts with an empty repository.
  ''' </summary>
  Private Shared Sub OpenGuestRepository()
    Dim root = TempFolder()
    Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
    Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
  End Sub

  Private Shared Function NewList(name As String) As Turning.TTSessionLibrary.TTParticipantList
    Dim list As New Turning.TTSessionLibrary.TTParticipantList With {.Name = name}
    Dim p = list.AddParticipant()
    p.ID = Guid.NewGuid.ToString : p.FirstName = "Ada" : p.LastName = "Lovelace"
    ' Gives the single participant a new GUID ID so that lists built by separate calls never share
    ' participant IDs.
    p.Register("1A2B3C")
    Return list
  End Function

  ''' <summary>A course is created, a session saved into it, and both are found again after a restart.</summary>
  <Fact>
  Public Sub CourseAndItsSessionAreFoundAfterRestart()
    ' Terminate followed by Initialize, without calling SetPaths again, acts as a restart: the
    ' second Initialize reads only what the first run left in the same folders.
    OpenGuestRepository()
    Dim course = Repository.CreateCourse(NewList("Biology 101"), False)
    Dim session As New Turning.TTSessionLibrary.TTSession With {.Name = "Quiz 1", .ParticipantList = course.MasterList}
    session.FileName = Repository.SessionDirectory & "Quiz 1.tpzx"
    ' Registers the session with the course; the RepositoryID it returns is the only handle used
    ' to find the session after the restart.
    Dim info = course.Info.AddSession(session)
    Repository.Terminate()

    Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
    Dim found = Repository.FindCourse(course.CourseID)
    Assert.Equal("Biology 101", found.Name)
    Assert.Equal(1, found.OpenCourse.MasterList.Count)
    Dim sessionInfo = Repository.FindSessionInfoByRepositoryID(info.RepositoryID)
    Assert.Same(found, sessionInfo.Course)
    Assert.Equal("Quiz 1", sessionInfo.Session.Name)
    Assert.Equal(session.FileName, Repository.FindRepositoryFileByGUID(info.RepositoryID).Path)
    ' " (2)" is appended because the restored course already holds the name "Biology 101".
    Assert.Equal("Biology 101 (2)", Repository.GetUniqueCourseName("Biology 101", Nothing))
  End Sub

  ''' <summary>A session exported with a password opens only after the right password; cancelling the prompt fails the import.</summary>
  <Fact>
  Public Sub PasswordProtectedExportReimports()
    OpenGuestRepository()
    Dim session As New Turning.TTSessionLibrary.TTSession With {.Name = "Shared quiz", .ParticipantList = NewList("Chemistry")}
    Dim file = Path.Combine(TempFolder(), "Shared quiz.tpzx")
    Assert.True(TurningFileIO.ExportSessionFile(session, session.UpdateMetaData(), "s3cret", file, False))

    ' The prompt handler takes answers from this queue in order: "wrong", then "s3cret", then ""
    ' for every prompt after the queue runs out.
    Dim answers As New Queue(Of String)({"wrong", "s3cret"})
    Dim prompts As New List(Of Boolean)
    Dim handler As Repository.DisplayPasswordPromptEventHandler = Sub(ByRef password As String, firstPrompt As Boolean, filename As String)
                                                                    prompts.Add(firstPrompt)
                                                                    password = If(answers.Count > 0, answers.Dequeue(), "")
                                                                  End Sub
    AddHandler Repository.DisplayPasswordPrompt, handler
    Try
      Dim result = TurningFileIO.ImportSessionFile(file, Repository.WorkingSessionPath, Nothing)
      Assert.True(result.Success)
      Assert.Equal("Shared quiz", result.Session.Name)
      ' Exactly two prompts are expected: the first with firstPrompt True, then a retry with False
      ' after "wrong" fails to decrypt.
      Assert.Equal({True, False}, prompts.ToArray)
      ' The queue is now empty, so the handler answers "" and the import is expected to end in
      ' ErrorDecryptionFailed.
      Assert.Equal(TurningFileIO.LoadSessionFileResult.ResultCode.ErrorDecryptionFailed, TurningFileIO.ImportSessionFile(file, Repository.WorkingSessionPath, Nothing).Result)
    Finally
      ' DisplayPasswordPrompt is a shared event, so the handler is removed in Finally to keep it
      ' from answering prompts in later tests.
      RemoveHandler Repository.DisplayPasswordPrompt, handler
    End Try
  End Sub

  ''' <summary>
  ''' A repository re-encrypted twice (plain to one key, then to another) reads its session list
  ''' with the incoming key each time, and its session opens with the last key; a session it
  ''' cannot convert fails the update.
  ''' </summary>
  <Fact>
  Public Sub RepositoryTransformReEncryptsTheListedSessions()
    OpenGuestRepository()
    Dim oldKey = TurningFileIO.GenerateEncryptionFromPassword("old"), newKey = TurningFileIO.GenerateEncryptionFromPassword("new")
    Dim session As New Turning.TTSessionLibrary.TTSession With {.Name = "Quiz 2", .ParticipantList = NewList("Physics")}
    Dim file = Path.Combine(TempFolder(), "Quiz 2.tpzx")
    Assert.True(TurningFileIO.ExportSessionFile(session, session.UpdateMetaData(), "", file, False))
    ' Lists the exported file in discovered.dat so that UpdateRepository finds it among the
    ' sessions to convert.
    IO.File.WriteAllText(Repository.RepositoryDataDirectory & "discovered.dat", "<files>" & vbLf & "  <file>" & file & "</file>" & vbLf & "</files>")
    ' The file is converted in two steps: Nothing to oldKey (plain to encrypted), then oldKey to
    ' newKey; each step reads the file with its incoming key.
    Call New RepositoryTransform().UpdateRepository(Nothing, oldKey)
    Call New RepositoryTransform().UpdateRepository(oldKey, newKey)

    ' Answers "new" only on the first prompt and "" on any retry, so the import succeeds only if
    ' the file is now under the key from "new".
    Dim handler As Repository.DisplayPasswordPromptEventHandler = Sub(ByRef password As String, firstPrompt As Boolean, filename As String) password = If(firstPrompt, "new", "")
    AddHandler Repository.DisplayPasswordPrompt, handler
    Try
      Dim result = TurningFileIO.ImportSessionFile(file, Repository.WorkingSessionPath, Nothing)
      Assert.True(result.Success, result.Result.ToString)
      Assert.Equal("Quiz 2", result.Session.Name)
    Finally
      RemoveHandler Repository.DisplayPasswordPrompt, handler
    End Try
    Dim transform As New RepositoryTransform
    ' The file is already under newKey, so reading it with oldKey is expected to make
    ' UpdateSessionFile throw.
    transform.SetEncryption(oldKey, newKey)
    Assert.ThrowsAny(Of Exception)(Sub() transform.UpdateSessionFile(file))
    ' Converts the file from newKey back to plain; the following import has no prompt handler, and
    ' Session?.Name gives Nothing on failure, so the assert fails instead of throwing.
    Call New RepositoryTransform().UpdateRepository(newKey, Nothing)
    Assert.Equal("Quiz 2", TurningFileIO.ImportSessionFile(file, Repository.WorkingSessionPath, Nothing).Session?.Name)
  End Sub

  ''' <summary>The polling record counts a team question as a team poll and a group question as a demographic poll.</summary>
  <Fact>
  Public Sub PollingRecordCountsTeamAndDemographicQuestions()
    Dim session As New Turning.TTSessionLibrary.TTSession With {.Name = "Teams"}
    ' All three questions get GroupAssignment True; two are also marked Team, giving 2 team polls
    ' and 1 demographic poll.
    For Each team In {True, True, False}
      Dim q = DirectCast(session.AddQuestion(Turning.TTSessionLibrary.TTQuestionType.MultipleChoice), Turning.TTSessionLibrary.MultiChoiceQuestion)
      q.GroupAssignment = True : q.Team = team
    Next
    Dim data As New PollingData
    data.EndSession(session)
    Assert.Equal(2, data.team_poll_count)
    Assert.Equal(1, data.demographic_poll_count)
  End Sub
End Class
