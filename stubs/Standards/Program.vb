' Stand-in for the standards download service (StandardsDownload.asmx) that part 008's WSStandards
' proxy calls. One HttpListener on 127.0.0.1 only (default port 8766; argument: [port]). It answers
' the two SOAP calls, AvailableStandards and DownloadPath, and serves GET /standards/<code>.zip: a
' zip that it builds from the standards it holds, one XML file per subject, in the layout that
' 008 reads (title, subject, year, standard with grade, nested topics; linkable topics carry an id).
Imports System.IO
Imports System.Net
Imports System.Linq
Imports System.Text
Imports System.Xml
Imports Ionic.Zip

Public Module Program
    Public Sub Main(args As String())
        Dim server As New StandardsService(If(args.Length > 0, CInt(args(0)), 8766))
        server.Run("Standards", server.BaseUrl)
    End Sub
End Module

Public Class StandardsService
    Inherits HttpStandIn

    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const ServiceNs As String = "http://tempuri.org/"
    Public ReadOnly BaseUrl As String

    ''' <summary>What it holds: each state's update date, and per subject one standard under one topic.</summary>
    Public Shared ReadOnly Updated As New Dictionary(Of String, Date) From {{"CC", New Date(2024, 3, 1)}, {"TX", New Date(2024, 6, 1)}}
    Private Shared ReadOnly Subjects As String()() = {
        New String() {"CC", "CCmath.xml", "Common Core Standards", "MA", "Mathematics", "2010", "5", "Grade 5", "Operations and Algebraic Thinking", "5.OA.1", "Use parentheses, brackets, or braces in numerical expressions."},
        New String() {"TX", "TXmath.xml", "Texas Standards", "MA", "Mathematics", "2012", "5", "Grade 5", "Number and Operations", "5.3A", "Estimate to determine solutions to mathematical problems."},
        New String() {"TX", "TXscience.xml", "Texas Standards", "SC", "Science", "2017", "5", "Grade 5", "Matter and Energy", "5.6A", "Explore the uses of energy, including mechanical, light, thermal, electrical, and sound."}}

    Public Sub New(port As Integer)
        MyBase.New(port)
        BaseUrl = Root
    End Sub

    Protected Overrides Sub Serve(context As HttpListenerContext)
        Try
            Answer(context)
        Catch ex As Exception
            ' A failing call, such as DownloadPath for a state code it does not hold, gets status
            ' 500 with an empty body here, where an ASMX service would answer with a SOAP fault
            ' envelope.
            context.Response.StatusCode = 500
        End Try
        context.Response.Close()
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim path As String = context.Request.Url.AbsolutePath
        If context.Request.HttpMethod = "GET" AndAlso path.StartsWith("/standards/") AndAlso path.EndsWith(".zip") Then
            Dim code As String = path.Substring(11, path.Length - 15).ToUpper
            If Not Updated.ContainsKey(code) Then
                context.Response.StatusCode = 404
                Return
            End If
            Send(context, "application/zip", BuildZip(code))
            Return
        End If
        Dim request As New XmlDocument With {.XmlResolver = Nothing}
        request.Load(context.Request.InputStream)
        Dim ns As New XmlNamespaceManager(request.NameTable)
        ns.AddNamespace("s", SoapNs)
        Dim soapCall As XmlElement = CType(request.SelectSingleNode("/s:Envelope/s:Body/*", ns), XmlElement)
        Dim result As New StringBuilder()
        Select Case soapCall.LocalName
            Case "AvailableStandards"
                For Each entry In Updated
                    result.AppendFormat("<TTStandardInfo><StateCode>{0}</StateCode><UpdateDate>{1:s}</UpdateDate><Length>{2}</Length></TTStandardInfo>",
                                        entry.Key, entry.Value, BuildZip(entry.Key).Length)
                Next
            Case "DownloadPath"
                Dim code As String = soapCall.InnerText.Trim.ToUpper
                If Not Updated.ContainsKey(code) Then Throw New ArgumentException(code)
                result.Append(BaseUrl & "/standards/" & code & ".zip")
            Case Else
                Throw New NotSupportedException(soapCall.LocalName)
        End Select
        Dim envelope As String = String.Format("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""{0}""><soap:Body><{1}Response xmlns=""{2}""><{1}Result>{3}</{1}Result></{1}Response></soap:Body></soap:Envelope>",
                                               SoapNs, soapCall.LocalName, ServiceNs, result)
        Send(context, "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(envelope))
    End Sub

    Private Shared Sub Send(context As HttpListenerContext, contentType As String, body As Byte())
        context.Response.ContentType = contentType
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>The state's subjects, each as one XML file, zipped.</summary>
    Public Shared Function BuildZip(code As String) As Byte()
        Using zip As New ZipFile(), buffer As New MemoryStream(), md5 = System.Security.Cryptography.MD5.Create()
            For Each s In Subjects.Where(Function(x) x(0) = code)
                ' The id comes from the standard's code, so it is the same in every download.
                Dim id As New Guid(md5.ComputeHash(Encoding.UTF8.GetBytes(code & s(9))))
                Dim doc As New XElement("standards", New XElement("title", s(2)),
                    New XElement("subject", New XAttribute("code", s(3)), s(4)), New XElement("year", s(5)),
                    New XElement("standard", New XElement("grade", New XAttribute("code", s(6)), s(7)),
                        New XElement("topic", New XCData(s(8)),
                            New XElement("topic", New XAttribute("state_num", s(9)), New XAttribute("linkable", "Y"), New XAttribute("id", id.ToString), New XCData(s(10))))))
                zip.AddEntry(s(1), Encoding.UTF8.GetBytes(doc.ToString()))
            Next
            zip.Save(buffer)
            Return buffer.ToArray()
        End Using
    End Function
End Class
