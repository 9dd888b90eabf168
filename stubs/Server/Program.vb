' Stand-in for the company's cloud servers that part 005 and TurningAccountLib call: region list,
' sign-in, courses and rosters, gradebook columns and transactions, results, user settings,
' product updates, content (CDN) and session upload. One HttpListener on 127.0.0.1 only
' (default port 8765; arguments: [port] [data folder]). URL roots: /account, /responseware, /api,
' /upload, /cdn, /polling; the path after the root (and an optional /roster) is matched whatever
' the root. It keeps what it is given (courses, grades, settings, files, sessions) and answers
' later requests from it. The licence answers always refuse: no valid licence, no seats.
' One account signs in (POST /account/signin): instructor@example.edu / classroom.
' The LMSes of the data (Store.lmses) stand in for the learning management systems: the account's
' LMS address (lms/<id>/launch) links the LMS to the account as an LMS sign-in and launch would;
' the courses of a linked LMS are then offered as unmanaged courses and synced into courses.
' It also stands for the ExamView/CPS converter (api/UploadApi, StatusApi, DownloadApi; open to
' all, as the program sends no sign-in). ExamView's and CPS's files are the maker's binary formats,
' which no package reads: a converted file gives a question list named after it, with no questions.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Module Program
  Public Sub Main(args As String())
    Dim server As New CloudServer(If(args.Length > 0, CInt(args(0)), 8765), If(args.Length > 1, args(1), Nothing))
    server.Run("Server", server.BaseUrl)
  End Sub
End Module

Public Class CloudServer
  Inherits HttpStandIn

  Public Const UserName As String = "instructor@example.edu"
  Private Const Password As String = "classroom"
  Private Const PageSize As Integer = 100
  Private Shared ReadOnly Roots As String() = {"account", "responseware", "api", "upload", "cdn", "polling"}

  Public ReadOnly BaseUrl As String
  Public ReadOnly Data As Store
  Private ReadOnly _tokens As New HashSet(Of String)
  Private ReadOnly _userId As String = "9f1c2d3e-0000-4000-8000-000000000001"

  Public Sub New(port As Integer, dataFolder As String)
    MyBase.New(port)
    BaseUrl = Root
    Data = Store.Load(dataFolder)
  End Sub

  Protected Overrides Sub Serve(ctx As HttpListenerContext)
    Try
      SyncLock Data
        Handle(ctx)
      End SyncLock
    Catch ex As Exception
      Try
        Respond(ctx, 500, New JObject From {{"error", ex.Message}})
      Catch gone As Exception
        ' The caller has gone; the next request is served all the same.
      End Try
    End Try
  End Sub

  Private Sub Handle(ctx As HttpListenerContext)
    Dim req = ctx.Request
    Dim parts As New List(Of String)(req.Url.AbsolutePath.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries))
    Dim root As String = ""
    If parts.Count > 0 AndAlso Roots.Contains(parts(0).ToLowerInvariant()) Then root = parts(0).ToLowerInvariant() : parts.RemoveAt(0)
    ' The roster service may also be addressed as <gateway>/roster (the LMS address of a cloud course).
    If parts.Count > 1 AndAlso parts(0).ToLowerInvariant() = "roster" Then parts.RemoveAt(0)
    Dim p As String = "/" & String.Join("/", parts)
    Dim method As String = req.HttpMethod.ToUpperInvariant()
    Dim body As Byte() = ReadBody(req)
    Dim offset As Integer = 0
    Integer.TryParse(req.QueryString("offset"), offset)
    Dim m As Match = Nothing
    Dim route = Function(verb As String, pattern As String) As Boolean
                  m = Regex.Match(p, "^" & pattern & "$", RegexOptions.IgnoreCase)
                  Return method = verb AndAlso m.Success
                End Function

    ' Open to everyone: region list, sign-in, product updates and their files, the CDN.
    If route("GET", "/region") Then
      Respond(ctx, 200, New JObject From {{"regions", New JArray(Region())}})
    ElseIf route("POST", "/signin") Then
      SignIn(ctx, ParseJson(body))
    ElseIf route("GET", "/account-api/users/productUpdates") Then
      Respond(ctx, 200, New JObject From {{"products", Data.products}})
    ElseIf route("GET", "/updates/([^/]+)") Then
      ' The update file a product update offers (updateFileUrl): harmless text, no program.
      Respond(ctx, 200, Encoding.UTF8.GetBytes("Update file " & m.Groups(1).Value & " of the server stand-in: it holds no program and installs nothing." & vbLf), "text/plain")
    ElseIf root = "cdn" AndAlso route("PUT", "/files/([^/]+)") Then
      PutFile(ctx, m.Groups(1).Value, body)
    ElseIf root = "cdn" AndAlso route("GET", "/files/([^/]+)") Then
      Dim f As StoredFile = Nothing
      If Data.files.TryGetValue(m.Groups(1).Value, f) AndAlso f.data IsNot Nothing Then
        ctx.Response.ContentType = f.contentType
        Respond(ctx, 200, f.data)
      Else
        Respond(ctx, 404, Nothing)
      End If
    ElseIf route("GET", "/lms/([^/]+)/launch") Then
      LinkLms(ctx, m.Groups(1).Value, req.QueryString("account"), Nothing)
    ElseIf route("GET", "/lms/([^/]+)/authenticate") Then
      LinkLms(ctx, m.Groups(1).Value, If(_tokens.Contains(req.QueryString("token")), _userId, Nothing), req.QueryString("callback"))
    ElseIf route("GET", "/lms/[^/]+") OrElse route("GET", "/authenticate/success") Then
      Respond(ctx, 200, Encoding.UTF8.GetBytes("<html><body>" & WebUtility.HtmlEncode(p) & "</body></html>"), "text/html")
    ElseIf route("POST", "/UploadApi") Then
      ConvertUpload(ctx, ParseJson(body))
    ElseIf route("POST", "/(Status|Download)Api") Then
      ConversionAnswer(ctx, CStr(ParseJson(body)("id")), m.Groups(1).Value.ToLowerInvariant() = "download")
    ElseIf Not SignedIn(req) Then
      Respond(ctx, 401, New JObject From {{"error", "AUTHENTICATION_EXCEPTION"}})
    ElseIf route("GET", "/account-api/user") Then
      Respond(ctx, 200, User())
    ElseIf route("GET", "/account-api/keysets/([^/]+)") Then
      Dim k = Data.keySets.Find(Function(x) String.Equals(x.id, m.Groups(1).Value, StringComparison.OrdinalIgnoreCase))
      If k Is Nothing Then Respond(ctx, 404, Nothing) Else Respond(ctx, 200, JObject.FromObject(k))
    ElseIf route("POST", "/authenticateApi/request") Then
      Dim callback As String = CStr(ParseJson(body)("callback"))
      Respond(ctx, 200, New JObject From {{"callback", callback & If(callback.Contains("?"), "&", "?") & "token=" & Token(req)}})
    ElseIf route("GET", "/userSettings/turningpoint") Then
      If Data.userSettings Is Nothing Then Respond(ctx, 404, Nothing) Else Respond(ctx, 200, Encoding.UTF8.GetBytes(Data.userSettings))
    ElseIf route("POST", "/userSettings/turningpoint") Then
      Data.userSettings = Encoding.UTF8.GetString(body)
      Save(ctx, New JObject)
    ElseIf route("POST", "/content/files/upload") Then
      Dim ask = ParseJson(body)
      Dim id As String = Guid.NewGuid().ToString()
      Data.files(id) = New StoredFile With {.name = CStr(ask("filename")), .contentType = CStr(ask("contentType")), .hash = CStr(ask("hash")), .contentLength = CInt(ask("contentLength"))}
      Dim url As String = BaseUrl & "/cdn/files/" & id
      Save(ctx, New JObject From {{"fileId", id}, {"uploadUrl", url}, {"downloadUrl", url}})
    ElseIf route("POST", "/") AndAlso root = "upload" Then
      Dim s As New UploadedSession With {.id = Guid.NewGuid().ToString(), .received = Now, .content = Encoding.UTF8.GetString(body)}
      Data.sessions.Add(s)
      Save(ctx, New JObject From {{"id", s.id}})
    ElseIf route("GET", "/courses/unmanaged") Then
      ' The courses of the linked, signed-in LMSes that are no course here yet.
      Dim found As New List(Of JObject)
      For Each l In Linked().FindAll(Function(x) x.authorized)
        found.AddRange(l.courses.FindAll(Function(lc) Not Data.courses.Exists(Function(c) c.source = l.id & "/" & lc.id)).ConvertAll(Function(lc) New JObject From {
          {"name", lc.name}, {"sectionCode", lc.sectionCode}, {"lmsName", l.name}, {"lmsCourseId", lc.id}, {"lmsId", l.id}}))
      Next
      Respond(ctx, 200, Paged("unmanagedCourses", found, offset))
    ElseIf route("GET", "/courses/unmanaged/sync") Then
      ' A linked LMS whose sign-in has lapsed fails with the address that signs in again.
      Respond(ctx, 200, New JArray(Linked().ConvertAll(Function(l) New JObject From {{"status", If(l.authorized, "SUCCESS", "ERROR")}, {"lmsId", l.id},
        {"lmsName", l.name}, {"lmsType", l.type}, {"error", If(l.authorized, Nothing, "AUTHENTICATION_EXCEPTION")},
        {"lmsAuthenticationUrl", BaseUrl & "/account/lms/" & l.id & "/authenticate?lms=" & l.id}})))
    ElseIf route("POST", "/courses/unmanaged/sync") Then
      If Linked().Count = 0 Then Respond(ctx, 404, New JObject From {{"error", "no LMS"}}) Else Respond(ctx, 200, New JObject)
    ElseIf route("POST", "/courses/unmanaged/([^/]+)/([^/]+)/sync") Then
      SyncLmsCourse(ctx, m.Groups(1).Value, m.Groups(2).Value)
    ElseIf route("GET", "/courses") Then
      Respond(ctx, 200, Paged("courses", Data.courses.ConvertAll(Function(c) c.info), offset))
    ElseIf route("POST", "/courses") Then
      Save(ctx, JObject.FromObject(AddCourse(ParseJson(body))))
    ElseIf route("GET", "/courses/([^/]+)") Then
      Dim c = Data.FindCourse(m.Groups(1).Value)
      If c Is Nothing Then Respond(ctx, 404, Nothing) Else Respond(ctx, 200, JObject.FromObject(c.info))
    ElseIf route("DELETE", "/courses/([^/]+)") Then
      Dim c = Data.FindCourse(m.Groups(1).Value)
      If c Is Nothing Then Respond(ctx, 404, Nothing) Else Data.courses.Remove(c) : Save(ctx, New JObject From {{"id", c.info.id}})
    ElseIf route("GET", "/courses/(manual|managed)/([^/]+)/participants/(enrolled|pending)") Then
      Dim c = Data.FindCourse(m.Groups(2).Value)
      If c Is Nothing OrElse (m.Groups(1).Value.ToLower() = "manual") <> String.IsNullOrEmpty(c.info.lmsType) Then
        Respond(ctx, 404, Nothing)
      ElseIf m.Groups(3).Value.ToLower() = "enrolled" Then
        Respond(ctx, 200, Paged("participants", c.enrolled, offset))
      Else
        Respond(ctx, 200, Paged("participants", c.pending, offset))
      End If
    ElseIf route("POST", "/courses/([^/]+)/email") Then
      EmailReminders(ctx, Data.FindCourse(m.Groups(1).Value), ParseJson(body))
    ElseIf route("GET", "/results/courses/([^/]+)/sessions") Then
      Dim sessions = Data.columns.FindAll(Function(col) col.courseId = m.Groups(1).Value).ConvertAll(Function(col) New JObject From {
        {"id", col.id}, {"name", col.name}, {"type", "GRADEBOOK"}, {"dateCreated", col.created}, {"dateCompleted", col.updated},
        {"possibleScore", col.maxScore}, {"postGradeTransactionId", col.lastTransactionId}, {"postGradeStatus", col.lastStatus},
        {"lastSuccessfulUpload", col.updated}})
      Respond(ctx, 200, Paged("sessions", sessions, offset))
    ElseIf route("POST", "/gradebook/courses/([^/]+)/columns") Then
      PostGrades(ctx, m.Groups(1).Value, Nothing, ParseJson(body))
    ElseIf route("PUT", "/gradebook/courses/([^/]+)/columns/([^/]+)") Then
      PostGrades(ctx, m.Groups(1).Value, m.Groups(2).Value, ParseJson(body))
    ElseIf route("GET", "/gradebook/transactions") Then
      Respond(ctx, 200, Paged("transactions", Data.transactions, offset))
    ElseIf route("DELETE", "/gradebook/transactions") Then
      Dim ids = ParseJson(body)("transactionIds").Values(Of String)().ToList()
      Dim removed As Integer = Data.transactions.RemoveAll(Function(t) ids.Contains(t.id))
      Save(ctx, New JObject From {{"removed", removed}})
    Else
      Respond(ctx, 404, New JObject From {{"error", "no such endpoint: " & method & " " & req.Url.AbsolutePath}})
    End If
  End Sub

#Region "Accounts and licences"
  ''' <summary>Body {username, password}. The one account gets a token, sent back as the cookies "auth" and "ident" and in the body.</summary>
  Private Sub SignIn(ctx As HttpListenerContext, body As JObject)
    If Not String.Equals(CStr(body("username")), UserName, StringComparison.OrdinalIgnoreCase) OrElse CStr(body("password")) <> Password Then
      Respond(ctx, 401, New JObject From {{"error", "INVALID_CREDENTIALS"}})
      Return
    End If
    Dim tokenValue As String = Guid.NewGuid().ToString("N")
    _tokens.Add(tokenValue)
    ctx.Response.AppendHeader("Set-Cookie", "auth=" & tokenValue & "; Path=/")
    ctx.Response.AppendHeader("Set-Cookie", "ident=" & _userId & "; Path=/")
    Dim account = User()
    account("token") = tokenValue
    Respond(ctx, 200, account)
  End Sub

  ''' <summary>
  ''' The signed-in account, as TurningAccountLib reads it: no LMS, grades through the gradebook API
  ''' (integration version 2), its encryption key set (made once and kept), and the licence answer,
  ''' which always refuses: no valid licence, no seats, no expiry date.
  ''' </summary>
  Private Function User() As JObject
    If Data.keySets.Count = 0 Then
      Dim bytes(47) As Byte
      Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider
        rng.GetBytes(bytes)
      End Using
      Data.keySets.Add(New KeySet With {.id = Guid.NewGuid().ToString(), .key = Convert.ToBase64String(bytes, 0, 32), .vector = Convert.ToBase64String(bytes, 32, 16)})
      Data.Save()
    End If
    Dim keys = Data.keySets(0)
    Return New JObject From {{"id", _userId}, {"firstName", "Test"}, {"lastName", "Instructor"}, {"email", UserName},
      {"integrationVersion", 2}, {"allowOfflineLogin", True}, {"defaultKeySet", JObject.FromObject(keys)},
      {"lms", New JArray(Data.lmses.ConvertAll(Function(l) New JObject From {{"name", l.name}, {"url", BaseUrl & "/account/lms/" & l.id & "/launch?account=" & _userId}, {"userId", l.linkedUserId}}))},
      {"originalKey", keys.key}, {"originalIV", keys.vector},
      {"licenseValid", False}, {"seatCount", 0}, {"expirationDate", Nothing}, {"licenseCode", Nothing}}
  End Function

  Private Function Token(req As HttpListenerRequest) As String
    For Each c As Cookie In req.Cookies
      If _tokens.Contains(c.Value) Then Return c.Value
    Next
    Dim header As String = req.Headers("Authorization")
    If header IsNot Nothing AndAlso header.StartsWith("Bearer ") AndAlso _tokens.Contains(header.Substring(7)) Then Return header.Substring(7)
    Return Nothing
  End Function

  Private Function SignedIn(req As HttpListenerRequest) As Boolean
    Return Token(req) IsNot Nothing
  End Function

  Private Function Region() As JObject
    Dim urls As New JArray
    For Each pair In {"LORVONIA_ACCOUNT|account", "RESPONSEWARE|responseware", "POLLING_SERVER|responseware", "ROSTER|account", "GRADEBOOK|api",
                      "SESSION_ANALYTICS|upload", "GLOBAL_LORVONIA_API|api", "CDN_CONTENT|cdn", "POLLING|polling",
                      "EXAMVIEW_CONVERTER|"}
      urls.Add(New JObject From {{"type", pair.Split("|"c)(0)}, {"url", BaseUrl & "/" & pair.Split("|"c)(1)}})
    Next
    Return New JObject From {{"id", "127.0.0.1"}, {"displayName", "Local server"}, {"urls", urls}}
  End Function
#End Region

#Region "Courses and grades"
  ''' <summary>Body: a course's name, sectionCode, lmsType and its enrolled and pending participants.</summary>
  Private Function AddCourse(body As JObject) As CourseInfo
    Dim c As New Course
    c.info = body.ToObject(Of CourseInfo)()
    c.enrolled = If(body("enrolled")?.ToObject(Of List(Of Account))(), New List(Of Account))
    c.pending = If(body("pending")?.ToObject(Of List(Of Person))(), New List(Of Person))
    For Each a In c.enrolled
      If String.IsNullOrEmpty(a.id) Then a.id = Guid.NewGuid().ToString()
      a.isLicensed = False
      a.expirationDate = Nothing
      a.hasDevice = a.responseCards IsNot Nothing AndAlso a.responseCards.Count > 0
    Next
    c.info.id = Guid.NewGuid().ToString()
    c.info.syncKey = Guid.NewGuid().ToString()
    c.info.participantCount = c.enrolled.Count + c.pending.Count
    c.info.lastUpdated = Now
    c.info.instructorJoinDate = Now
    Data.courses.Add(c)
    Return c.info
  End Function

  Private Function Linked() As List(Of Lms)
    Return Data.lmses.FindAll(Function(l) l.linkedUserId = _userId)
  End Function

  ''' <summary>
  ''' The LMS sign-in: links the LMS to the account (named by the launch address, or by the token
  ''' of the sign-in-again address), sets the account's identity cookie I_T and goes on to the
  ''' callback, else to the LMS's page.
  ''' </summary>
  Private Sub LinkLms(ctx As HttpListenerContext, id As String, account As String, callback As String)
    Dim l = Data.lmses.Find(Function(x) x.id = id)
    If l Is Nothing OrElse account <> _userId Then Respond(ctx, 404, New JObject From {{"error", "no such LMS or account"}}) : Return
    l.linkedUserId = account
    l.authorized = True
    Data.Save()
    ctx.Response.AppendHeader("Set-Cookie", "I_T=" & account & "; Path=/")
    ctx.Response.AppendHeader("Location", If(callback, BaseUrl & "/account/lms/" & id))
    Respond(ctx, 302, Nothing)
  End Sub

  ''' <summary>Makes a course of a linked LMS's course (once), its students pending; answers its id.</summary>
  Private Sub SyncLmsCourse(ctx As HttpListenerContext, lmsId As String, courseId As String)
    Dim l = Linked().Find(Function(x) x.id = lmsId AndAlso x.authorized)
    Dim lc = l?.courses.Find(Function(x) x.id = courseId)
    If lc Is Nothing Then Respond(ctx, 404, New JObject From {{"error", "no such LMS course"}}) : Return
    Dim c = Data.courses.Find(Function(x) x.source = lmsId & "/" & courseId)
    If c Is Nothing Then
      c = Data.FindCourse(AddCourse(New JObject From {{"name", lc.name}, {"sectionCode", lc.sectionCode}, {"lmsType", l.type}, {"pending", JArray.FromObject(lc.students)}}).id)
      c.source = lmsId & "/" & courseId
    End If
    Save(ctx, New JObject From {{"id", c.info.id}})
  End Sub

  ''' <summary>Counts who a reminder reaches: pending people (account), enrolled ones without a device (device) or licence (license).</summary>
  Private Sub EmailReminders(ctx As HttpListenerContext, c As Course, body As JObject)
    If c Is Nothing Then Respond(ctx, 404, Nothing) : Return
    Dim reached As Integer = 0
    If body.Value(Of Boolean)("account") Then reached += c.pending.Count
    reached += c.enrolled.FindAll(Function(a) (body.Value(Of Boolean)("device") AndAlso Not a.hasDevice) OrElse (body.Value(Of Boolean)("license") AndAlso Not a.isLicensed)).Count
    Respond(ctx, 200, New JObject From {{"id", c.info.id}, {"recipients", reached}})
  End Sub

  ''' <summary>
  ''' Stores a grade column (new, or the given one updated) and records a transaction: a grade for an
  ''' enrolled account succeeds, any other fails; ERROR when any failed.
  ''' </summary>
  Private Sub PostGrades(ctx As HttpListenerContext, courseId As String, columnId As String, body As JObject)
    Dim c = Data.FindCourse(courseId)
    Dim col As GradeColumn = If(columnId Is Nothing, Nothing, Data.columns.Find(Function(x) x.id = columnId AndAlso x.courseId = courseId))
    If c Is Nothing OrElse (columnId IsNot Nothing AndAlso col Is Nothing) Then Respond(ctx, 404, New JObject From {{"error", "no such course or column"}}) : Return
    If col Is Nothing Then
      col = New GradeColumn With {.id = Guid.NewGuid().ToString(), .courseId = c.info.id, .created = Now}
      Data.columns.Add(col)
    End If
    col.name = CStr(body("name"))
    col.maxScore = If(body("maxScore") Is Nothing, 0, CDbl(body("maxScore")))
    col.updated = Now
    Dim t As New Transaction With {.id = Guid.NewGuid().ToString(), .description = CStr(body("transactionDescription")), .metaData = CStr(body("transactionMetaData")), .startTime = Now}
    For Each s In If(body("scores")?.ToObject(Of List(Of Score))(), New List(Of Score))
      Dim a = c.enrolled.Find(Function(x) x.id = s.userId)
      If a Is Nothing Then
        t.resultFailure.Add(New ResultInfo With {.accountUserId = s.userId, .failureReason = "not enrolled in this course"})
      Else
        col.scores.RemoveAll(Function(x) x.userId = s.userId)
        col.scores.Add(s)
        t.resultSuccess.Add(New ResultInfo With {.accountUserId = s.userId, .lmsUserId = a.lmsUserId})
      End If
    Next
    t.status = If(t.resultFailure.Count = 0, "SUCCESS", "ERROR")
    If t.resultFailure.Count > 0 Then t.error = t.resultFailure.Count & " grade(s) not posted"
    col.lastTransactionId = t.id
    col.lastStatus = t.status
    Data.transactions.Add(t)
    Save(ctx, New JObject From {{"transactionId", t.id}, {"columnId", col.id}})
  End Sub

  ''' <summary>A content file announced by /content/files/upload: its bytes must have the announced length and SHA-256.</summary>
  Private Sub PutFile(ctx As HttpListenerContext, id As String, bytes As Byte())
    Dim f As StoredFile = Nothing
    If Not Data.files.TryGetValue(id, f) Then Respond(ctx, 404, Nothing) : Return
    Dim hash As String = BitConverter.ToString(System.Security.Cryptography.SHA256.Create().ComputeHash(bytes)).Replace("-", "")
    If bytes.Length <> f.contentLength OrElse Not String.Equals(hash, f.hash, StringComparison.OrdinalIgnoreCase) Then
      Respond(ctx, 400, New JObject From {{"error", "length or hash differs from the announced file"}})
      Return
    End If
    f.data = bytes
    Save(ctx, New JObject From {{"fileId", id}})
  End Sub

  Private Function Paged(Of T)(name As String, items As List(Of T), offset As Integer) As JObject
    Dim page = items.Skip(offset).Take(PageSize).ToList()
    Return New JObject From {{name, JArray.FromObject(page)}, {"paginginfo", New JObject From {{"maxResults", items.Count}}}}
  End Function
#End Region

#Region "ExamView conversion"
  ''' <summary>Body {data (Base64), filename}: an ExamView test or bank or a CPS file (.tst, .bnk, .cxm) is taken and gets an id; any other is UNSUPPORTED_FILE.</summary>
  Private Sub ConvertUpload(ctx As HttpListenerContext, body As JObject)
    Dim name As String = CStr(body("filename"))
    If Not {".tst", ".bnk", ".cxm"}.Contains(Path.GetExtension(If(name, "")).ToLowerInvariant()) Then Respond(ctx, 400, New JObject From {{"errorcode", "UNSUPPORTED_FILE"}}) : Return
    Dim c As New Conversion With {.id = Guid.NewGuid().ToString(), .filename = name, .empty = String.IsNullOrEmpty(CStr(body("data")))}
    Data.conversions.Add(c)
    Save(ctx, New JObject From {{"id", c.id}})
  End Sub

  ''' <summary>
  ''' A conversion's status (CONVERTING when first asked, then COMPLETED; an empty file has
  ''' NO_SUPPORTED_QUESTIONS) or its download: a .tpqx of a question list named after the file.
  ''' </summary>
  Private Sub ConversionAnswer(ctx As HttpListenerContext, id As String, download As Boolean)
    Dim c = Data.conversions.Find(Function(x) x.id = id)
    If c Is Nothing OrElse c.empty Then
      Respond(ctx, 400, New JObject From {{"errorcode", If(c Is Nothing, "UNKNOWN_IDENTIFIER", "NO_SUPPORTED_QUESTIONS")}})
    ElseIf Not download Then
      c.polls += 1
      Save(ctx, New JObject From {{"status", If(c.polls = 1, "CONVERTING", "COMPLETED")}, {"percent", If(c.polls = 1, "50", "100")}})
    Else
      ' A .tpqx: a zip holding QuestionList.xml, written by the session library.
      Dim list As New Turning.TTSessionLibrary.TTSession(Turning.TTSessionLibrary.TTSessionType.QuestionList) With {.Name = Path.GetFileNameWithoutExtension(c.filename)}
      Dim xml As New MemoryStream, file As New MemoryStream
      list.SaveQuestionList(xml)
      Using zip As New Ionic.Zip.ZipFile
        zip.AddEntry("QuestionList.xml", xml.ToArray())
        zip.Save(file)
      End Using
      Respond(ctx, 200, New JObject From {{"data", Convert.ToBase64String(file.ToArray())}, {"filename", c.filename & ".tpqx"}})
    End If
  End Sub
#End Region

#Region "HTTP"
  Private Function ReadBody(req As HttpListenerRequest) As Byte()
    Dim input As Stream = req.InputStream
    If String.Equals(req.Headers("Content-Encoding"), "gzip", StringComparison.OrdinalIgnoreCase) Then input = New GZipStream(input, CompressionMode.Decompress)
    Dim buffer As New MemoryStream
    input.CopyTo(buffer)
    Return buffer.ToArray()
  End Function

  Private Function ParseJson(body As Byte()) As JObject
    Return If(body.Length = 0, New JObject, JObject.Parse(Encoding.UTF8.GetString(body)))
  End Function

  Private Sub Save(ctx As HttpListenerContext, answer As JToken)
    Data.Save()
    Respond(ctx, 200, answer)
  End Sub

  Private Sub Respond(ctx As HttpListenerContext, status As Integer, answer As JToken)
    Respond(ctx, status, If(answer Is Nothing, New Byte() {}, Encoding.UTF8.GetBytes(answer.ToString(Formatting.None))), "application/json")
  End Sub

  Private Sub Respond(ctx As HttpListenerContext, status As Integer, bytes As Byte(), Optional contentType As String = Nothing)
    ctx.Response.StatusCode = status
    If bytes Is Nothing Then bytes = New Byte() {} ' Respond(ctx, status, Nothing) lands here: no body
    If contentType IsNot Nothing Then ctx.Response.ContentType = contentType
    ctx.Response.ContentLength64 = bytes.Length
    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
    ctx.Response.Close()
  End Sub
#End Region
End Class
