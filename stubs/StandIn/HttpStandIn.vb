' The listener loop the server stand-ins share (linked into each of stubs/Server, Acuity, Brirera,
' Standards and Context): one HttpListener on 127.0.0.1 only, started on a background thread, that
' hands each request to the stand-in's Serve until Stop closes it; SendXml answers with an XML text.
Imports System.Net
Imports System.Text
Imports System.Threading

Public MustInherit Class HttpStandIn
  ''' <summary>http://127.0.0.1:port, the address the stand-in listens at.</summary>
  Protected ReadOnly Root As String
  Private ReadOnly _listener As New HttpListener

  ''' <summary>Listens at the root's path (the whole root unless a path is given).</summary>
  Protected Sub New(port As Integer, Optional path As String = "/")
    Root = "http://127.0.0.1:" & port
    _listener.Prefixes.Add(Root & path)
  End Sub

  Public Sub Start()
    _listener.Start()
    Dim t As New Thread(AddressOf Listen) With {.IsBackground = True}
    t.Start()
  End Sub

  ''' <summary>Starts, says where it listens and keeps the program running.</summary>
  Public Sub Run(name As String, url As String)
    Start()
    Console.WriteLine(name & " stand-in listening on " & url)
    Thread.Sleep(Timeout.Infinite)
  End Sub

  Public Sub [Stop]()
    _listener.Close()
  End Sub

  Private Sub Listen()
    While _listener.IsListening
      Dim ctx As HttpListenerContext
      Try
        ctx = _listener.GetContext()
      Catch ex As Exception
        Return
      End Try
      Serve(ctx)
    End While
  End Sub

  ''' <summary>Answers one request.</summary>
  Protected MustOverride Sub Serve(ctx As HttpListenerContext)

  ''' <summary>Sends the XML text (UTF-8) with the status and closes the response.</summary>
  Protected Shared Sub SendXml(ctx As HttpListenerContext, status As Integer, xml As String)
    Dim bytes = Encoding.UTF8.GetBytes(xml)
    ctx.Response.StatusCode = status
    ctx.Response.ContentType = "text/xml; charset=utf-8"
    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
    ctx.Response.Close()
  End Sub
End Class
