Imports System.IO
Imports System.Net
Imports System.Text
Imports Lorvonia.Repository
Imports Newtonsoft.Json
Imports TurningAccountLib
Imports Xunit

<Collection("Repository")>
Public Class RepositoryTests

  Private Shared Function TempFolder() As String
    Dim folder = Path.Combine(Path.GetTempPath(), "repotest-" & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(folder)
    Return folder
  End Function

  ''' <summary>
  ''' TTConfig's own code fetches the stand-in's region and writes the config file that ships
  ''' beside the program (003_TurningPoint/src/TurningPointCloud.config).
  ''' </summary>
  <Fact>
  Public Sub ConfigFromTheServerStandInPointsEveryUrlAtIt()
    Dim server = StandIn.Server
      Dim file = Path.Combine(TempFolder(), "TurningPointCloud.config")
      Dim bootstrap As New TTConfig.ConfigData With {.regionIdentifier = "127.0.0.1", .gatewayUrl = server.BaseUrl & "/api"}
      IO.File.WriteAllBytes(file, TTConfig.configEncryption.Encrypt(Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(bootstrap))))
      TTConfig.LoadConfig(file)
      TTConfig.UpdateConfig()
      TTConfig.LoadConfig(file)

      Assert.Equal("http://127.0.0.1:8765/account", TTConfig.AccountServerUrl)
      Assert.Equal("http://127.0.0.1:8765/responseware", TTConfig.ResponsewareUrl)
      Assert.Equal("http://127.0.0.1:8765/api", TTConfig.GatewayUrl)
      Assert.Equal("http://127.0.0.1:8765/upload", TTConfig.SessionUploadUrl)
      Assert.Equal("http://127.0.0.1:8765/cdn", TTConfig.CdnContentUrl)
      Assert.Equal("http://127.0.0.1:8765/polling", TTConfig.PollingUrl)
      Assert.Equal("http://127.0.0.1:8765/", TTConfig.ExamviewConverterUrl)

      Dim shipped = FindShippedConfig()
      If shipped IsNot Nothing Then IO.File.Copy(file, shipped, True)
  End Sub

  Private Shared Function FindShippedConfig() As String
    Dim folder = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
    While folder IsNot Nothing
      Dim target = Path.Combine(folder.FullName, "003_TurningPoint", "src")
      If Directory.Exists(target) Then Return Path.Combine(target, "TurningPointCloud.config")
      folder = folder.Parent
    End While
    Return Nothing
  End Function

  ''' <summary>The repository keeps its file list on disk and finds a file again after a restart.</summary>
  <Fact>
  Public Sub RepositoryFindsItsFilesAfterRestart()
    Dim root = TempFolder()
    Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
    Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
    Dim sessionFile = Path.Combine(Repository.SessionDirectory, "Monday.tpzx")
    IO.File.WriteAllText(sessionFile, "x")
    Dim id = Repository.AddFile(sessionFile, Guid.Empty).RepositoryID
    Repository.Terminate()

    Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
    Assert.Equal(id, Repository.FindRepositoryFileByPath(sessionFile.ToUpper).RepositoryID)
    Assert.Equal(sessionFile, Repository.FindRepositoryFileByGUID(id).Path)

    Repository.FindRepositoryFileByGUID(id).RecycleFile()
    Assert.False(IO.File.Exists(sessionFile))
    Assert.Null(Repository.FindRepositoryFileByPath(sessionFile))
  End Sub

  ''' <summary>An offline licence file past its date gives no seats, whatever its capacity.</summary>
  <Fact>
  Public Sub ExpiredLicenceFileGivesNoSeats()
    Dim expired = JsonConvert.SerializeObject(New With {.organizationId = Guid.NewGuid, .expirationDaysFrom2016Jan1 = 10, .capacity = 40})
    Dim account = IRFileAccount.LoadLicense(TurningFileIO.EncryptData(Encoding.UTF8.GetBytes(expired), TTConfig.configEncryption))
    Assert.False(account.HasValidLicense)
    Assert.Equal(0, account.SeatCount)
    Assert.Equal(New Date(2016, 1, 11), account.LicenseExpiration)
  End Sub

  ''' <summary>Data encrypted with one password does not open with another.</summary>
  <Fact>
  Public Sub PasswordEncryptionOpensOnlyWithTheSamePassword()
    Dim data = Encoding.UTF8.GetBytes("<TTSession/>")
    Dim sealed = TurningFileIO.EncryptData(data, TurningFileIO.GenerateEncryptionFromPassword("s3cret"))
    Assert.Equal(data, TurningFileIO.DecryptData(sealed, TurningFileIO.GenerateEncryptionFromPassword("s3cret")))
    Assert.ThrowsAny(Of System.Security.Cryptography.CryptographicException)(Sub() TurningFileIO.DecryptData(sealed, TurningFileIO.GenerateEncryptionFromPassword("other")))
  End Sub

  ''' <summary>Below the trace level LogTrace is dropped; LogMessage reaches the viewer and the file.</summary>
  <Fact>
  Public Sub LogWritesMessagesAndDropsTracesBelowTraceLevel()
    TTLog.LogDirectory = TempFolder()
    TTLog.Initialize("1.0")
    TTLog.SetLevel(TTLog.LogEventDetail.Minimal)
    Dim seen As New List(Of String)
    Dim handler As TTLog.NewLogMessageEventHandler = Sub(m) seen.Add(m.name)
    AddHandler TTLog.NewLogMessage, handler
    TTLog.LogMessage(TTLog.LogEventType.Warning, "kept", "detail")
    TTLog.LogTrace(TTLog.LogEventType.Verbose, "dropped")
    RemoveHandler TTLog.NewLogMessage, handler
    Dim logFile = TTLog.LogFile
    TTLog.Terminate("DONE")
    Assert.Equal({"kept"}, seen.ToArray)
    Assert.Contains("""name"":""kept""", IO.File.ReadAllText(logFile))
    Assert.DoesNotContain("dropped", IO.File.ReadAllText(logFile))
  End Sub

  ''' <summary>The log viewer (the software settings' log button, Ctrl+Alt+L at sign-in) opens with
  ''' the log's lines.</summary>
  <Fact>
  Public Sub LogViewerOpensWithTheLogsLines()
    Dim line = "line " & Guid.NewGuid().ToString("N")
    TTLog.LogMessage(TTLog.LogEventType.Warning, line, "detail")
    frmLogViewer.ShowLogViewer()
    Dim viewer = Application.OpenForms.OfType(Of frmLogViewer)().Single()
    Try
      Dim names = Function() viewer.lstEvents.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(4).Text).ToList()
      Dim waited = Stopwatch.StartNew()
      While Not names().Contains(line) AndAlso waited.Elapsed.TotalSeconds < 10
        Application.DoEvents()
      End While
      Assert.Contains(line, names())
    Finally
      viewer.Close()
    End Try
  End Sub

  ''' <summary>Sign-in at the stand-in, then the user store lets the same user in offline with the password only.</summary>
  <Fact>
  Public Sub OfflineLoginWithTheStoredPassword()
    Dim stub = StandIn.Server
      Dim store = Path.Combine(TempFolder(), "userstore.json")
      TurningAccount.Initialize(stub.BaseUrl & "/api/account-api", stub.BaseUrl & "/account", "client", store)
      Assert.Equal(TurningAccount.AuthenticationResult.NoStoreFound, TurningAccount.LoginOffline(Global.Server.CloudServer.UserName, "pw"))
      Assert.Equal(TurningAccount.AuthenticationResult.Succeeded, TurningAccount.LoginWithCookie(SignIn(stub)))
      Assert.False(TurningAccount.HasValidLicense("TURNING_ACCOUNT", "INSTRUCTOR"))
      TurningAccount.WriteUserDataToStore("pw")

      TurningAccount.Initialize(stub.BaseUrl & "/api/account-api", stub.BaseUrl & "/account", "client", store)
      Assert.Equal(TurningAccount.AuthenticationResult.LocalLoginFailed, TurningAccount.LoginOffline(Global.Server.CloudServer.UserName, "wrong"))
      Assert.Equal(TurningAccount.AuthenticationResult.LocalSucceeded, TurningAccount.LoginOffline(Global.Server.CloudServer.UserName, "pw"))
      Assert.True(TurningAccount.IsOfflineLogin)
      Assert.Equal(Global.Server.CloudServer.UserName, TurningAccount.Email)
  End Sub

  ''' <summary>A cloud client for a server on a two-label host sends the sign-in cookies (the request
  ''' goes to that host through a proxy on 127.0.0.1, which records its head).</summary>
  <Fact>
  Public Sub ClientOnATwoLabelHostSendsItsCookies()
    Dim proxy As New Sockets.TcpListener(IPAddress.Loopback, 0)
    proxy.Start()
    Dim received = Threading.Tasks.Task.Run(Function()
                                              Using client = proxy.AcceptTcpClient(), stream = client.GetStream()
                                                Dim head As New StringBuilder
                                                Do Until head.ToString.EndsWith(vbCrLf & vbCrLf)
                                                  Dim b = stream.ReadByte()
                                                  If b < 0 Then Exit Do
                                                  head.Append(ChrW(b))
                                                Loop
                                                Return head.ToString
                                              End Using
                                            End Function)
    Dim server = "http://s" & Guid.NewGuid.ToString("N") & ".test"
    WebRequest.RegisterPrefix(server & "/", New ThroughProxy With {.Port = CType(proxy.LocalEndpoint, IPEndPoint).Port})
    Dim api = LorvoniaApi.NewInstance(New Cookie("auth", "a1"), New Cookie("ident", "i1"), server & "/api")
    Try
      api.Request(server & "/api/courses", "GET", "01", Nothing, 5000)
    Catch ex As WebException
    End Try
    proxy.Stop()
    Assert.Contains("auth=a1", received.Result)
  End Sub

  Private Class ThroughProxy
    Implements IWebRequestCreate
    Public Port As Integer
    Public Function Create(uri As Uri) As WebRequest Implements IWebRequestCreate.Create
      Dim request = WebRequest.CreateHttp(uri)
      request.Proxy = New WebProxy("http://127.0.0.1:" & Port)
      Return request
    End Function
  End Class
End Class

''' <summary>The server stand-in on 127.0.0.1:8765, started once for all tests (the shipped config names that port).</summary>
Public Module StandIn
  Private ReadOnly _server As New Lazy(Of Server.CloudServer)(Function()
                                                                 Dim s As New Server.CloudServer(8765, Nothing)
                                                                 s.Start()
                                                                 Return s
                                                               End Function)
  Public ReadOnly Property Server As Server.CloudServer
    Get
      Return _server.Value
    End Get
  End Property

  ''' <summary>Signs in at a server stand-in as its one account; the cookies it sets.</summary>
  Public Function SignIn(stub As Server.CloudServer) As List(Of Cookie)
    Dim cookies As New CookieContainer
    Dim request = DirectCast(WebRequest.Create(stub.BaseUrl & "/account/signin"), HttpWebRequest)
    request.Method = "POST" : request.CookieContainer = cookies : request.ContentType = "application/json"
    Dim body = Encoding.UTF8.GetBytes("{""username"":""" & Global.Server.CloudServer.UserName & """,""password"":""classroom""}")
    request.GetRequestStream.Write(body, 0, body.Length)
    request.GetResponse.Close()
    Return cookies.GetCookies(New Uri(stub.BaseUrl)).Cast(Of Cookie).ToList
  End Function

  ''' <summary>
  ''' Runs start with no synchronization context, as on the program's UI thread: the gradebook's
  ''' status worker (a BackgroundWorker that runs while the gradebook is on) would otherwise count
  ''' as an open operation of xunit's test context, which a test waits for.
  ''' </summary>
  Public Sub StartOutsideTestContext(start As Action)
    Dim context = Threading.SynchronizationContext.Current
    Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
    Try
      start()
    Finally
      Threading.SynchronizationContext.SetSynchronizationContext(context)
    End Try
  End Sub
End Module
