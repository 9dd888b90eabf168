' Stand-in for the BRIRERA data warehouse SOAP service (DataWarehouseSoap, namespace
' http://Renvivik.com/) that part 011's DataWarehouse client calls. It listens on 127.0.0.1 only
' (default port 8742, the client's default URL; argument: [port]) and answers from the data it
' holds: one user (teacher / brirera) of district D01, its schools, teachers, class sections (TCS),
' assessment terms and assessments, the students of a section and the key of an assessment, each
' as the XML text the client parses. It keeps the response documents it is sent.
Imports System.Net
Imports System.Threading
Imports System.Xml.Linq

Public Module Program
  Public Sub Main(args As String())
    Dim server As New BrireraServer(If(args.Length > 0, CInt(args(0)), 8742))
    server.Run("BRIRERA", server.Url)
  End Sub
End Module

Public Class BrireraServer
  Inherits HttpStandIn

  Public Const NS As String = "http://Renvivik.com/"
  Public Const UserName As String = "teacher", Password As String = "brirera", District As String = "D01"
  Public ReadOnly Url As String
  ''' <summary>The response documents received by InsertResponses, as sent.</summary>
  Public ReadOnly Responses As New List(Of XDocument)
  Private _batch As Integer = 0

  Private ReadOnly Schools As New Dictionary(Of String, (String, String)()) From {{District, {("SC1", "Lincoln Middle School")}}}
  Private ReadOnly Teachers As New Dictionary(Of String, (String, String)()) From {{"SC1", {("T42", "Morgan Reyes")}}}
  Private ReadOnly Sections As New Dictionary(Of String, (String, String)()) From {{"SC1/T42", {("TCS7", "Period 3 Algebra")}}}
  Private ReadOnly Terms As (String, String)() = {("1", "Fall"), ("2", "Spring")}
  Private ReadOnly Assessments As New Dictionary(Of String, (String, String)()) From {{"T42/Fall/TCS7", {("AS9", "Linear Equations Quiz")}}}
  Private ReadOnly Students As New Dictionary(Of String, (Id As String, First As String, Last As String)()) From {{"TCS7", {("ST1", "Chris", "Nolan"), ("ST2", "Dana", "Ito")}}}
  ''' <summary>The key of each assessment: correct choice (from 1) and choice count a question.</summary>
  Private ReadOnly Keys As New Dictionary(Of String, (Correct As Integer, Choices As Integer)()) From {{"AS9", {(2, 4), (4, 4), (1, 2)}}}

  Public Sub New(port As Integer)
    MyBase.New(port)
    Url = Root & "/DataWarehouse.asmx"
  End Sub

  Protected Overrides Sub Serve(ctx As HttpListenerContext)
    Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Dim content As XElement, status As Integer = 200
    Try
      Dim op As XElement = XDocument.Load(ctx.Request.InputStream).Root.Element(soap + "Body").Elements().First()
      Dim x As XNamespace = NS
      content = New XElement(x + (op.Name.LocalName & "Response"), New XElement(x + (op.Name.LocalName & "Result"), Answer(op.Name.LocalName, Function(n) CStr(op.Elements().FirstOrDefault(Function(e) e.Name.LocalName = n)))))
    Catch ex As Exception
      status = 500
      content = New XElement(soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
    End Try
    SendXml(ctx, status, New XDocument(New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", soap), New XElement(soap + "Body", content))).ToString())
  End Sub

  ''' <summary>The operation's answer: a word, or an XML text of the elements the client selects.</summary>
  Private Function Answer(op As String, arg As Func(Of String, String)) As String
    Select Case op
      Case "ValidateServerURL" : Return "true"
      Case "AuthenticateUser" : Return If(arg("UserName") = UserName AndAlso arg("Password") = Password, "true", "false")
      Case "GetUserDistrict" : Return If(arg("UserName") = UserName, District, "")
      Case "GetSchoolList" : Return List("Schools", "School", Schools, arg("DistrictCode"))
      Case "GetTeacherList" : Return List("Teachers", "Teacher", Teachers, arg("SchoolCode"))
      Case "GetTCSList" : Return List("TCSList", "TCS", Sections, arg("SchoolCode") & "/" & arg("TeacherID"))
      Case "GetAssessmentTerms" : Return New XElement("AssessmentTerms", Terms.Select(Function(t) New XElement("AssessmentTerm", New XAttribute("id", t.Item1), t.Item2))).ToString()
      Case "GetAssessmentList" : Return List("Assessments", "Assessment", Assessments, arg("TeacherID") & "/" & arg("AssessmentTerm") & "/" & arg("TcsId"))
      Case "GetBatchID"
        Return "B" & Interlocked.Increment(_batch)
      Case "GetStudents"
        Dim found As (Id As String, First As String, Last As String)() = Nothing
        Students.TryGetValue(arg("TCSID"), found)
        Return New XElement("Students", If(found, {}).Select(Function(s) New XElement("Student", New XAttribute("id", s.Id), New XElement("FirstName", s.First), New XElement("LastName", s.Last)))).ToString()
      Case "GetKey"
        Dim key As (Correct As Integer, Choices As Integer)() = Nothing
        If Not Keys.TryGetValue(arg("AssessmentID"), key) Then Return "<Key />"
        Return New XElement("Key", New XElement("AssessmentID", arg("AssessmentID")), key.Select(Function(q, i) New XElement("Question", New XAttribute("number", i + 1), New XElement("CorrectAnswer", q.Correct), New XElement("NumberOfChoice", q.Choices)))).ToString()
      Case "InsertResponses"
        Dim doc As XDocument = XDocument.Parse(arg("SessionData"))
        SyncLock Responses
          Responses.Add(doc)
        End SyncLock
        Return "OK"
    End Select
    Throw New InvalidOperationException("Unknown operation " & op)
  End Function

  Private Shared Function List(root As String, element As String, source As Dictionary(Of String, (String, String)()), parent As String) As String
    Dim found As (String, String)() = Nothing
    source.TryGetValue(If(parent, ""), found)
    Return New XElement(root, If(found, {}).Select(Function(p) New XElement(element, New XAttribute("id", p.Item1), p.Item2))).ToString()
  End Function
End Class
