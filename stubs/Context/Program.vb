' Stand-in for an LMS's Context SOAP service (RPC/encoded, namespaces
' http://www.webct.com/vista/sdk/contextv1p0 and contextv2m0p0) that part 006's ContextWebService
' client calls. It listens on 127.0.0.1 only (default port 8743; arguments: [port] [data file,
' default contexts.xml beside the program]) and answers login (a wrong password is a SOAP fault),
' getLearningContextIDs, getLearningContext, getInstructorPersonIDs and logout from the users and
' learning contexts of its data file. It keeps the sessions it hands out until their logout.
Imports System.IO
Imports System.Net
Imports System.Xml.Linq

''' <summary>
''' Each request's Body operation goes to Answer, and its element is wrapped in a Response element
''' in the operation's own namespace. Any failure, such as a wrong password or a dead session,
''' becomes a Fault with status 500. An argument given by href is read from the multi-reference
''' element with that id. Login stores a new random session id for the user, and logout removes it.
''' Every other operation needs a live session and sees only the contexts that list the user's
''' personID as instructor, either directly or on an ancestor reached through parent.
''' </summary>
Public Module Program
  Public Sub Main(args As String())
    Dim server As New ContextServer(If(args.Length > 0, CInt(args(0)), 8743), If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "contexts.xml")))
    server.Run("Context", server.Url)
  End Sub
End Module

Public Class ContextServer
  Inherits HttpStandIn

  Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
  Private Shared ReadOnly Enc As XNamespace = "http://schemas.xmlsoap.org/soap/encoding/"
  Private Shared ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
  Public ReadOnly Url As String
  Private ReadOnly _data As XElement
  ''' <summary>The open sessions: session id (the SessionVO's uniqueID) to user.</summary>
  Private ReadOnly _sessions As New Dictionary(Of String, XElement)

  Public Sub New(port As Integer, dataFile As String)
    MyBase.New(port)
    _data = XElement.Load(dataFile)
    Url = Root & "/services/Context"
  End Sub

  Protected Overrides Sub Serve(ctx As HttpListenerContext)
    Dim content As XElement, status As Integer = 200
    Try
      Dim body As XElement = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body")
      Dim op As XElement = body.Elements().First()
      ' An argument is the element of its name, or the multi-reference element its href names.
      Dim arg = Function(n As String)
                  Dim e As XElement = op.Elements().First(Function(a) a.Name.LocalName = n)
                  Dim href As String = e.@href
                  Return If(href Is Nothing, e, body.Elements().First(Function(m) "#" & m.@id = href))
                End Function
      content = New XElement(op.Name.Namespace + (op.Name.LocalName & "Response"), Answer(op.Name.LocalName, arg))
    Catch ex As Exception
      status = 500
      content = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
    End Try
    Dim envelope As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XAttribute(XNamespace.Xmlns + "soapenc", Enc),
      New XAttribute(XNamespace.Xmlns + "xsi", Xsi), New XAttribute(XNamespace.Xmlns + "xsd", "http://www.w3.org/2001/XMLSchema"),
      New XAttribute(XNamespace.Xmlns + "vo", "http://www.webct.com/vista/sdk/contextv1p0"),
      New XElement(Soap + "Body", New XAttribute(Soap + "encodingStyle", Enc.NamespaceName), content))
    SendXml(ctx, status, New XDocument(envelope).ToString())
  End Sub

  ''' <summary>The operation's return element (none for logout).</summary>
  Private Function Answer(op As String, arg As Func(Of String, XElement)) As XElement
    If op = "login" Then
      Dim found As XElement = _data.Elements("user").FirstOrDefault(Function(u) u.@name = arg("user").Value AndAlso u.@password = arg("password").Value)
      If found Is Nothing Then Throw New UnauthorizedAccessException("Invalid user name or password.")
      Dim id As String = Guid.NewGuid().ToString("N")
      _sessions(id) = found
      Return Struct("loginReturn", "SessionVO", Value("uniqueID", "string", id), Value("user", "string", found.@name), Value("currentLCID", "long", CLng(Val(arg("learningContextID").Value))),
        Struct("subject", "SubjectVO", Value("personID", "long", found.@personID), Value("firstName", "string", found.@firstName), Value("lastName", "string", found.@lastName), Value("webctID", "string", found.@name)))
    End If
    Dim session As String = arg("session").Elements().First(Function(e) e.Name.LocalName = "uniqueID").Value
    Dim user As XElement = Nothing
    If Not _sessions.TryGetValue(session, user) Then Throw New UnauthorizedAccessException("The session is not valid.")
    Dim visible = _data.Elements("context").Where(Function(c) Sees(user.@personID, c)).ToList()
    Select Case op
      Case "logout"
        _sessions.Remove(session)
        Return Nothing
      Case "getLearningContextIDs"
        Return LongArray("getLearningContextIDsReturn", visible.Select(Function(c) c.@id))
    End Select
    Dim lcid As String = arg(If(op = "getLearningContext", "learningContextID", "lcid")).Value
    Dim context As XElement = visible.FirstOrDefault(Function(c) c.@id = lcid)
    If context Is Nothing Then Throw New ArgumentException("No learning context " & lcid & " for this user.")
    Select Case op
      Case "getLearningContext" : Return Struct("getLearningContextReturn", "LearningCtxtVO", Value("name", "string", context.@name))
      Case "getInstructorPersonIDs" : Return LongArray("getInstructorPersonIDsReturn", context.@instructors.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
    End Select
    Throw New InvalidOperationException("Unknown operation " & op)
  End Function

  ''' <summary>Whether the person instructs the context or a context above it.</summary>
  Private Function Sees(personID As String, context As XElement) As Boolean
    If context.@instructors.Split(" "c).Contains(personID) Then Return True
    Dim parent As XElement = _data.Elements("context").FirstOrDefault(Function(c) c.@id = context.@parent)
    Return parent IsNot Nothing AndAlso Sees(personID, parent)
  End Function

  Private Shared Function Value(name As String, type As String, content As Object) As XElement
    Return New XElement(name, New XAttribute(Xsi + "type", "xsd:" & type), content)
  End Function

  Private Shared Function Struct(name As String, type As String, ParamArray fields As XElement()) As XElement
    Return New XElement(name, New XAttribute(Xsi + "type", "vo:" & type), fields)
  End Function

  Private Shared Function LongArray(name As String, items As IEnumerable(Of String)) As XElement
    Return New XElement(name, New XAttribute(Xsi + "type", "soapenc:Array"), New XAttribute(Enc + "arrayType", "xsd:long[" & items.Count() & "]"), items.Select(Function(i) Value("item", "long", i)))
  End Function
End Class
