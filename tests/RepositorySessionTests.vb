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

  Private Shared Sub OpenGuestRepository()
    Dim root = TempFolder()
    Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
    Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
  End Sub

  Private Shared Function NewList(name As String) As Turning.TTSessionLibrary.TTParticipantList
    Dim list As New Turning.TTSessionLibrary.TTParticipantList With {.Name = name}
    Dim p = list.AddParticipant()
    p.ID = Guid.NewGuid.ToString : p.FirstName = "Ada" : p.LastName = "Lovelace"
    p.Register("1A2B3C")
    Return list
  End Function

  ''' <summary>A course is created, a session saved into it, and both are found again after a restart.</summary>
  <Fact>
  Public Sub CourseAndItsSessionAreFoundAfterRestart()
    OpenGuestRepository()
    Dim course = Repository.CreateCourse(NewList("Biology 101"), False)
    Dim session As New Turning.TTSessionLibrary.TTSession With {.Name = "Quiz 1", .ParticipantList = course.MasterList}
    session.FileName = Repository.SessionDirectory & "Quiz 1.tpzx"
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
    Assert.Equal("Biology 101 (2)", Repository.GetUniqueCourseName("Biology 101", Nothing))
  End Sub

  ''' <summary>A session exported with a password opens only after the right password; cancelling the prompt fails the import.</summary>
  <Fact>
  Public Sub PasswordProtectedExportReimports()
    OpenGuestRepository()
    Dim session As New Turning.TTSessionLibrary.TTSession With {.Name = "Shared quiz", .ParticipantList = NewList("Chemistry")}
    Dim file = Path.Combine(TempFolder(), "Shared quiz.tpzx")
    Assert.True(TurningFileIO.ExportSessionFile(session, session.UpdateMetaData(), "s3cret", file, False))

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
      Assert.Equal({True, False}, prompts.ToArray)
      Assert.Equal(TurningFileIO.LoadSessionFileResult.ResultCode.ErrorDecryptionFailed, TurningFileIO.ImportSessionFile(file, Repository.WorkingSessionPath, Nothing).Result)
    Finally
      RemoveHandler Repository.DisplayPasswordPrompt, handler
    End Try
  End Sub

  ''' <summary>A session's grades go to the stand-in's gradebook, which keeps them for the course's enrolled account.</summary>
  <Fact>
  Public Sub GradeUploadReachesTheGradebook()
    Dim stub As New Server.CloudServer(8767, Nothing)
    stub.Start()
    Try
      Dim cookies = SignIn(stub)
      Dim client As New WebClient
      client.Headers(HttpRequestHeader.ContentType) = "application/json"
      client.Headers(HttpRequestHeader.Cookie) = cookies(0).Name & "=" & cookies(0).Value
      Dim accountId = Guid.NewGuid.ToString
      Dim cloudCourse = Newtonsoft.Json.Linq.JObject.Parse(client.UploadString(stub.BaseUrl & "/api/courses", "POST", "{""name"":""Physics"",""enrolled"":[{""id"":""" & accountId & """,""firstName"":""Ada"",""lastName"":""Lovelace""}]}"))
      LorvoniaApi.Initialize(cookies(0), cookies(1), stub.BaseUrl & "/api")
      GradebookServer.Initialize(stub.BaseUrl & "/api", LorvoniaApi.Instance)

      OpenGuestRepository()
      Dim list = NewList("Physics")
      list.LMSSource = CStr(cloudCourse("id"))
      list.Participants(0).TurningId = accountId
      Dim course = Repository.CreateCourse(list, False)
      Dim meta As New Turning.TTSessionLibrary.TTSessionMetaData With {.Name = "Lab 1", .RepositoryGUID = Guid.NewGuid.ToString}
      Dim grade = meta.AddGradeEntry(list.Participants(0))
      grade.ResponseCount = 4 : grade.CalculatedScore = 8

      Dim columnId = GradebookServer.Instance.UploadGradeColumn(course, meta, "Lab 1 grades", list.Participants.ToList, Nothing)
      Dim column = stub.Data.columns.Single(Function(c) c.id = columnId)
      Assert.Equal("Lab 1", column.name)
      Assert.Equal(8, column.scores.Single(Function(s) s.userId = accountId).grade)
      Assert.Equal(8, grade.UploadedScore)
    Finally
      stub.Stop()
    End Try
  End Sub

  Private Shared Function SignIn(stub As Server.CloudServer) As List(Of Cookie)
    Dim cookies As New CookieContainer
    Dim request = DirectCast(WebRequest.Create(stub.BaseUrl & "/account/signin"), HttpWebRequest)
    request.Method = "POST" : request.CookieContainer = cookies : request.ContentType = "application/json"
    Dim body = Encoding.UTF8.GetBytes("{""username"":""" & Global.Server.CloudServer.UserName & """,""password"":""classroom""}")
    request.GetRequestStream.Write(body, 0, body.Length)
    request.GetResponse.Close()
    Return cookies.GetCookies(New Uri(stub.BaseUrl)).Cast(Of Cookie).ToList
  End Function
End Class
