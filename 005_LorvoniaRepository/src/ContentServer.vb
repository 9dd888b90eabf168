Imports TTSEncryptionTool
Imports System.Net
Imports System.Security.Cryptography
Imports Newtonsoft.Json

''' <summary>
''' Uploads JPEG images in two steps. First the file is described to the content server, then
''' its bytes are sent with PUT to the upload URL the server returns.
''' </summary>
Public Class ContentServer
       Private Const UPLOAD_IMAGE_URI = "/content/files/upload"

       Private _url As String
       Private requestHandler As IRequestHandler = Nothing
       Public Const AUTHENTICATION_EXCEPTION = "AUTHENTICATION_EXCEPTION"

       Private Shared _instance As ContentServer
       Public Shared ReadOnly Property Instance As ContentServer
           Get
               Return _instance
           End Get
       End Property

       Friend Shared Sub Initialize(url As String, requestHandler As IRequestHandler)
           If String.IsNullOrEmpty(url) Then Throw New ArgumentException("url is required to use the RosterServer")
           _instance = New ContentServer(url, requestHandler)
       End Sub

       Private Sub New(url As String, serverHandler As IRequestHandler)
           _url = url
           requestHandler = serverHandler
       End Sub

       ' Set getUrl to return the download URL rather than the file ID; the downloadUrl is good for about 15 minutes.
       ' The fileId never expires; theoretically, the downloadUrl could always be calculated from the fileId, but the
       ' server does not yet support that, so when we need that direct look-up, request the URL.
       Public Function UploadImage(name As String, fileData() As Byte, Optional getUrl As Boolean = False) As String
           Dim sha As SHA256 = SHA256.Create()
           Dim req As UploadFileRequest = UploadFileRequest.PrepJPG
           ' The server receives the SHA-256 of the exact bytes that are later sent with PUT, so
           ' any change to fileData must come before this line.
           Using sha
               req.hash = Common.HexString(sha.ComputeHash(fileData))   ' or, get it from the img after it loads
           End Using
           req.contentLength = fileData.Length
           Dim response As UploadFileResponse = Nothing
           Try
               Dim data As String = JsonConvert.SerializeObject(req)
               Dim resultString = requestHandler.Request(LorvoniaApi.ConstructUri(_url, UPLOAD_IMAGE_URI), "POST", "01", data, 10000, "REQUEST_KEY_PLACEHOLDER", True)
               response = JsonConvert.DeserializeObject(Of UploadFileResponse)(resultString)
           Catch ex As Exception
               TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, "Error uploading image description", ex.Message)
               ' Request and parse errors are logged and rethrown, so callers must handle them.
               Throw ex
           End Try

           ' If the response lacks a fileId or an upload URL, no bytes are sent. The method still
           ' returns whatever the response holds, which may be Nothing.
           If response Is Nothing Then Return Nothing
           If response.fileId IsNot Nothing AndAlso Not String.IsNullOrEmpty(response.uploadUrl) Then
               Try
                   Using client As WebClient = New WebClient
                       ' The content type is fixed to match the PrepJPG request, so only JPEG data
                       ' agrees with what was declared.
                       client.Headers.Add(HttpRequestHeader.ContentType, "image/jpeg")
                       client.UploadData(response.uploadUrl, "PUT", fileData)
                   End Using
               Catch ex As Exception
                   TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, "Error uploading image", ex.Message)
                   Throw ex
               End Try
           End If
           If getUrl Then
               Return response.downloadUrl
           Else
               Return response.fileId
           End If

       End Function
   End Class
