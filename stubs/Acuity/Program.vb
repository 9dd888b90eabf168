' Stand-in for the Acuity assessment service's clicker SOAP endpoint (document/literal, namespace
' http://assessments.example/Clicker) that part 011's ClickerService calls. It listens on
' 127.0.0.1 only (default port 8741; argument: [port]) and answers from the data it holds: one
' teacher (teacher / acuity), its districts, schools, classes, subjects, assessments with their
' assignments, the class roster and the assessment key. It keeps the student responses it is sent.
Imports System.IO
Imports System.Net
Imports System.Xml.Linq

''' <summary>
''' Each POSTed SOAP request is answered by taking the first child of its Body and dispatching on
''' that element's local name. The answer is wrapped in a name+"Response" element holding a
''' name+"Result" element in the clicker namespace, except for submitStudentResponses, which answers
''' with an empty Response. Any exception, including an unknown operation or a missing argument
''' element, becomes a SOAP Fault sent with status 500. An unknown parent id gives an empty list
''' rather than a fault. The roster holds the same three key questions and two students for any
''' matching assignment. Responses is filled under a lock.
''' </summary>
Public Module Program
  Public Sub Main(args As String())
    Dim server As New AcuityServer(If(args.Length > 0, CInt(args(0)), 8741))
    server.Run("Acuity", server.Url)
  End Sub
End Module

Public Class AcuityServer
  Inherits HttpStandIn

  Public Const NS As String = "http://assessments.example/Clicker"
  Public Const UserName As String = "teacher", Password As String = "acuity", UserId As Long = 7
  Public ReadOnly Url As String
  ''' <summary>Responses received: student id, test id, queue key, answers.</summary>
  Public ReadOnly Responses As New List(Of (StudentId As String, TestId As String, QueueKey As Long, Answers As String()))
  Private ReadOnly ClickerNamespace As XNamespace = NS

  ' Held data: (id, name) lists by parent id.
  Private ReadOnly Districts As New Dictionary(Of Long, (Long, String)()) From {{UserId, {(10L, "North District")}}}
  Private ReadOnly Schools As New Dictionary(Of Long, (Long, String)()) From {{10L, {(100L, "Lincoln Middle School")}}}
  Private ReadOnly Classes As New Dictionary(Of Long, (Long, String)()) From {{100L, {(1000L, "Grade 7 Math"), (1001L, "Grade 7 Science")}}}
  Private ReadOnly Subjects As New Dictionary(Of Long, (Long, String)()) From {{1000L, {(5L, "Mathematics")}}, {1001L, {(6L, "Science")}}}
  Private ReadOnly Assessments As New Dictionary(Of String, (String, String)()) From {{"1000/5", {("T-MATH-1", "Fractions Check")}}}
  Private ReadOnly Assignments As New Dictionary(Of String, (String, String)()) From {{"T-MATH-1", {("A-1", "Fractions Check - Period 1")}}}
  Private ReadOnly Students As (Id As String, First As String, Last As String, Key As Long)() = {("S1001", "Ana", "Lopez", 501), ("S1002", "Ben", "Carter", 502)}
  ''' <summary>The key of the assessment: correct letter and choice count a question.</summary>
  Private ReadOnly Key As (Correct As String, Choices As Integer)() = {("B", 4), ("D", 4), ("A", 3)}

  Public Sub New(port As Integer)
    MyBase.New(port, "/clicker/")
    Url = Root & "/clicker/"
  End Sub

  Protected Overrides Sub Serve(ctx As HttpListenerContext)
    Dim body As String, status As Integer = 200
    Try
      body = Answer(XDocument.Load(ctx.Request.InputStream))
    Catch ex As Exception
      status = 500
      body = Envelope(New XElement(XNamespace.Get("http://schemas.xmlsoap.org/soap/envelope/") + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message)))
    End Try
    SendXml(ctx, status, body)
  End Sub

  Private Shared Function Envelope(content As XElement) As String
    Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Return New XDocument(New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", soap), New XElement(soap + "Body", content))).ToString()
  End Function

  Private Function Answer(request As XDocument) As String
    Dim op As XElement = request.Root.Elements().First(Function(e) e.Name.LocalName = "Body").Elements().First()
    Dim arg = Function(n As String) op.Elements().First(Function(e) e.Name.LocalName = n).Value
    Dim name As String = op.Name.LocalName
    Dim result As Object
    Select Case name
      Case "authenticate"
        result = If(arg("userName") = UserName AndAlso arg("password") = Password, UserId, 0L)
      Case "getDistrictListByUser" : result = List("districtList", Districts, CLng(arg("userId")))
      Case "getSchoolListByUserAndDistrict" : result = List("schoolList", Schools, CLng(arg("districtId")))
      Case "getClassListByUserAndSchool" : result = List("classList", Classes, CLng(arg("schoolId")))
      Case "getSubjectsByUserAndClass" : result = List("subjectList", Subjects, CLng(arg("classId")))
      Case "getAssessmentList"
        Dim found As (String, String)() = Nothing
        Assessments.TryGetValue(arg("classId") & "/" & arg("subjectId"), found)
        result = If(found, {}).Select(Function(a) New XElement("assessmentList", New XElement("availForClicker", "Y"), New XElement("testId", a.Item1), New XElement("testName", a.Item2))).ToArray()
      Case "getAssignmentList"
        Dim found As (String, String)() = Nothing
        Assignments.TryGetValue(arg("testId"), found)
        result = If(found, {}).Select(Function(a) New XElement("assignmentList", New XElement("assignmentId", a.Item1), New XElement("availForClicker", "Y"), New XElement("endDate", ""), New XElement("name", a.Item2), New XElement("startDate", ""))).ToArray()
      Case "generateClassRosterForAssignments"
        Dim assigned = op.Elements().Where(Function(e) e.Name.LocalName = "assignmentIds").Elements().Select(Function(e) e.Value).ToList()
        Dim testId = Assignments.Where(Function(p) p.Value.Any(Function(a) assigned.Contains(a.Item1))).Select(Function(p) p.Key).FirstOrDefault()
        If testId Is Nothing Then
          result = {}
        Else
          Dim items As New List(Of XElement)
          For i As Integer = 0 To Key.Length - 1
            items.Add(New XElement("questionList", New XElement("correctAnswer", Key(i).Correct), New XElement("noOfChoices", Key(i).Choices), New XElement("probdKey", 900 + i), New XElement("questionNo", i + 1)))
          Next
          For Each s In Students
            items.Add(New XElement("studentList", New XElement("firstName", s.First), New XElement("lastName", s.Last), New XElement("queueKey", s.Key), New XElement("studentId", s.Id)))
          Next
          items.Add(New XElement("testId", testId))
          result = items.ToArray()
        End If
      Case "submitStudentResponses"
        SyncLock Responses
          For Each r In op.Elements().Where(Function(e) e.Name.LocalName = "responses").Elements()
            Dim v = Function(n As String) r.Elements().Where(Function(e) e.Name.LocalName = n)
            Dim one = Function(n As String) If(v(n).FirstOrDefault()?.Value, "")
            Responses.Add((one("studentId"), one("testId"), CLng(Val(one("queueKey"))), v("answers").Select(Function(e) e.Value).ToArray()))
          Next
        End SyncLock
        Return Envelope(New XElement(ClickerNamespace + (name & "Response")))
      Case Else
        Throw New InvalidOperationException("Unknown operation " & name)
    End Select
    Dim resultElement As New XElement(ClickerNamespace + (name & "Result"), result)
    Return Envelope(New XElement(ClickerNamespace + (name & "Response"), resultElement))
  End Function

  Private Shared Function List(element As String, source As Dictionary(Of Long, (Long, String)()), parent As Long) As XElement()
    Dim found As (Long, String)() = Nothing
    source.TryGetValue(parent, found)
    Return If(found, {}).Select(Function(p) New XElement(element, New XElement("id", p.Item1), New XElement("name", p.Item2))).ToArray()
  End Function
End Class
