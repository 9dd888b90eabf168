Imports System.IO
Imports System.Net
Imports System.Text
Imports Lorvonia.Repository
Imports Xunit

''' <summary>A grade upload round trip through 005's gradebook client and the server stand-in.</summary>
<Collection("Repository")>
Public Class RepositoryGradebookTests

  ''' <summary>
  ''' Each call creates a new folder under the temp path, named with a fresh GUID, so tests in the
  ''' shared "Repository" collection never touch each other's files.
  ''' </summary>
  Private Shared Function TempFolder() As String
    Dim folder = Path.Combine(Path.GetTempPath(), "repotest-" & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(folder)
    Return folder
  End Function

  ''' <summary>
  ''' Builds a list with one participant whose ID is a new GUID; the test below replaces that
  ''' participant's TurningId with the enrolled account id.
  ''' </summary>
  Private Shared Function NewList(name As String) As Turning.TTSessionLibrary.TTParticipantList
    Dim list As New Turning.TTSessionLibrary.TTParticipantList With {.Name = name}
    Dim p = list.AddParticipant()
    p.ID = Guid.NewGuid.ToString : p.FirstName = "Ada" : p.LastName = "Lovelace"
    p.Register("1A2B3C")
    Return list
  End Function

  ''' <summary>A session's grades go to the stand-in's gradebook, which keeps them for the course's enrolled account.</summary>
  <Fact>
  Public Sub GradeUploadReachesTheGradebook()
    ' The server is started lazily on first use and then reused by every test in the run.
    Dim stub = StandIn.Server
      ' The sign-in cookies are used as follows: cookies(0) becomes the raw Cookie header here,
      ' and cookies(0) and cookies(1) initialise LorvoniaApi, so fewer than two cookies makes this
      ' test throw.
      Dim cookies = SignIn(stub)
      Dim client As New WebClient
      client.Headers(HttpRequestHeader.ContentType) = "application/json"
      client.Headers(HttpRequestHeader.Cookie) = cookies(0).Name & "=" & cookies(0).Value
      Dim accountId = Guid.NewGuid.ToString
      ' Creates a cloud course with one enrolled account whose id is accountId; the returned "id"
      ' later links the local course to it through LMSSource.
      Dim cloudCourse = Newtonsoft.Json.Linq.JObject.Parse(client.UploadString(stub.BaseUrl & "/api/courses", "POST", "{""name"":""Physics"",""enrolled"":[{""id"":""" & accountId & """,""firstName"":""Ada"",""lastName"":""Lovelace""}]}"))
      LorvoniaApi.Initialize(cookies(0), cookies(1), stub.BaseUrl & "/api")
      ' Runs with no synchronization context, so the gradebook's background worker is not counted
      ' as work that xunit waits for.
      StartOutsideTestContext(Sub() GradebookServer.Initialize(stub.BaseUrl & "/api", LorvoniaApi.Instance))

      Dim root = TempFolder()
      Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
      Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
      Dim list = NewList("Physics")
      list.LMSSource = CStr(cloudCourse("id"))
      ' The server finds the score under userId = accountId only because TurningId is set to that
      ' account here.
      list.Participants(0).TurningId = accountId
      Dim course = Repository.CreateCourse(list, False)
      Dim meta As New Turning.TTSessionLibrary.TTSessionMetaData With {.Name = "Lab 1", .RepositoryGUID = Guid.NewGuid}
      Dim grade = meta.AddGradeEntry(list.Participants(0))
      grade.ResponseCount = 4 : grade.CalculatedScore = 8

      ' Returns the id of the column created on the server; Single below fails if no column, or
      ' more than one, has that id.
      Dim columnId = GradebookServer.Instance.UploadGradeColumn(course, meta, "Lab 1 grades", list.Participants.ToList, Nothing)
      Dim column = stub.Data.columns.Single(Function(c) c.id = columnId)
      ' The column takes its name from the session metadata ("Lab 1"), not from the "Lab 1 grades"
      ' argument.
      Assert.Equal("Lab 1", column.name)
      Assert.Equal(8, column.scores.Single(Function(s) s.userId = accountId).grade)
      ' The upload writes the score it sent (8) back into the grade entry's UploadedScore.
      Assert.Equal(8, grade.UploadedScore)
  End Sub
End Class
