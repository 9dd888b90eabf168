' Wraps JSON calls over HTTP to a remote server behind a shared instance that holds a cookie set.
' Initialize or NewInstance builds the object, and the constructor registers an auth cookie and an
' ident cookie under a domain taken from a URL. Request then adds the headers, including a daily
' SHA-256 secret, the matching cookies and an optionally gzipped body, and sends the call. Cookies
' the server sends back on a successful call are kept for later calls. PagingModel uses any
' IRequestHandler to keep requesting offset pages until the reported maximum count is loaded.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Ionic.Zlib
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters

Friend Class LorvoniaApi
	Implements IRequestHandler
	Private Const APPLICATION_KEY As String = "YOUR-APPLICATION-KEY"
	''' <summary>
	''' Used as HttpWebRequest.Timeout, which counts milliseconds, so the default is ten seconds.
	''' </summary>
	Friend Const DEFAULT_TIMEOUT As Long = 10000
	''' <summary>
	''' Cookies sent with each request, kept as copies whose domain comes from the registration URL
	''' or as cookies returned by the server.
	''' </summary>
	Private _cookies As New List(Of Cookie)
	''' <summary>
	''' Registered cookies keyed by name, holding the cookie objects as passed in; AddLocalCookie
	''' checks it so server replies never add a copy of a registered name.
	''' </summary>
	Private _domaincookies As New SortedList(Of String, Cookie)

	Public Shared ReadOnly jsonDateConverter As New IsoDateTimeConverter


    Public Shared ReadOnly Property Instance As LorvoniaApi
        Get
            ' Stays Nothing until Initialize has been called.
            Return _instance
        End Get
    End Property
    Private Shared _instance As LorvoniaApi = Nothing

	Friend Shared Sub Initialize(authCookie As Cookie, identCookie As Cookie, url As String)
        ' Replaces any earlier shared instance, so later callers of Instance use the new cookies.
        _instance = New LorvoniaApi(authCookie, identCookie, url)
    End Sub

    Friend Shared Function NewInstance(authCookie As Cookie, identCookie As Cookie, url As String) As LorvoniaApi
        ' Gives a separate object that is not stored in Instance.
        Return New LorvoniaApi(authCookie, identCookie, url)
    End Function


	''' <summary>
	''' Replaces each "{i}" placeholder with the i-th argument, in order: path
	''' "/items/{0}/parts/{1}" with "7" and "3" becomes "/items/7/parts/3".
	''' </summary>
	Friend Shared Function ConstructUri(primaryUri As String, path As String, ParamArray args As String()) As String
		Dim uri As String = primaryUri & path
		Dim i As Integer = 0
		For Each arg As String In args
			uri = Replace(uri, "{" & i & "}", arg)
			i += 1
		Next
		Return uri
	End Function

	Friend Sub RegisterCookies(authCookie As Cookie, identCookie As Cookie, url As String)
		' Each call drops any earlier cookie with the same name, so registering again replaces
		' values instead of adding to them.
		AddDomainCookie(authCookie, url)
		AddDomainCookie(identCookie, url)
	End Sub

	Private Sub IRequestHandler_RegisterCookies(authCookie As Cookie, identCookie As Cookie, url As String) Implements IRequestHandler.RegisterCookies
		Me.RegisterCookies(authCookie, identCookie, url)
	End Sub

	Private Sub New(authCookie As Cookie, identCookie As Cookie, url As String)
		_cookies.Clear()
		RegisterCookies(authCookie, identCookie, url)

		' Null and default-valued members are left out when serialising, and dates go through the
		' shared ISO converter.
		jsonSettings = New JsonSerializerSettings()
		jsonSettings.NullValueHandling = NullValueHandling.Ignore
		jsonSettings.DefaultValueHandling = DefaultValueHandling.Ignore
		jsonSettings.Converters.Add(jsonDateConverter)
	End Sub

	Public Function Request(uri As String, method As String, version As String, body As String, Optional timeout As Integer = DEFAULT_TIMEOUT, Optional appKey As String = APPLICATION_KEY, Optional useGzip As Boolean = True) As String Implements IRequestHandler.Request
		Dim httpRequest As HttpWebRequest = Nothing
		Dim webResponse As HttpWebResponse = Nothing

		' Create and setup the call.
		httpRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)

		httpRequest.Timeout = timeout
		httpRequest.Method = method
		httpRequest.UseDefaultCredentials = True

		httpRequest.ContentType = "application/json"
		httpRequest.Accept = "application/json"

		' Asks the server to compress its reply; ReadResponseStream checks the reply header to
		' decide whether to decompress.
		If useGzip Then
			httpRequest.Headers.Add("Accept-Encoding", "gzip")
		End If

		httpRequest.Headers.Add("Api-Version", version)
		httpRequest.Headers.Add("Application-Id", appKey)
		' The secret depends on the current date, so it changes from one day to the next.
		httpRequest.Headers.Add("Application-Secret", GetSecret(appKey))

		' Must be set before WriteRequestStream, which reads this header to choose compression. An
		' empty body gets no header and is written as zero uncompressed bytes.
		If useGzip AndAlso Not String.IsNullOrEmpty(body) Then
			httpRequest.Headers.Add("Content-Encoding", "gzip")
		End If

		If _cookies IsNot Nothing Then
			If httpRequest.CookieContainer Is Nothing Then
				httpRequest.CookieContainer = New CookieContainer
			End If
			For Each aCook As Cookie In _cookies
				' A plain substring test: a cookie stored for ".host.com" goes to any uri
				' containing that text. Each cookie is sent with path "/", and a cookie that can't
				' be added is logged and skipped.
				If uri.Contains(aCook.Domain) Then
					Try
						httpRequest.CookieContainer.Add(httpRequest.RequestUri, New Cookie(aCook.Name, aCook.Value, "/", aCook.Domain))
					Catch ex As Exception
						TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, aCook.Name, ex.Message & vbCrLf & ex.StackTrace)
					End Try
				End If
			Next
		End If

		' Write the request body.
		If body IsNot Nothing Then
			WriteRequestStream(httpRequest, body)
		Else
			' Got here because a Nothing body was passed in to us.  We MUST set the ContentLength to 0 or we will hang on .GetResponse, below.
			httpRequest.ContentLength = 0
		End If

		' Read the response.
		Try
			' Server cookies are only stored on success; a failed call logs the status code and
			' reply body, or the message if there was no reply, and then throws the WebException
			' again.
			webResponse = DirectCast(httpRequest.GetResponse(), HttpWebResponse)
            ' If the app server gives us any cookies store them in the local cache for the app to use later....
            If webResponse.Cookies.Count > 0 Then
                For Each co As Cookie In webResponse.Cookies
                    AddLocalCookie(co)
                Next
            End If
        Catch webX As WebException
            webResponse = DirectCast(webX.Response, HttpWebResponse)
            httpRequest.Abort()
            If webResponse IsNot Nothing Then
                TTLog.LogTrace(TTLog.LogEventType.ErrorEvent, "Common Server Request error: '" & CInt(webResponse.StatusCode) & "' on call to: '" & uri & "'", New StreamReader(webResponse.GetResponseStream()).ReadToEnd())
            Else
                TTLog.LogTrace(TTLog.LogEventType.ErrorEvent, "Error communicating with '" & uri & "': " & webX.Message, webX.StackTrace)
            End If
            Throw webX
        End Try

		' Return the string value of the response body.
		Return ReadResponseStream(webResponse)
	End Function

	Private Function GetSecret(Optional appKey As String = APPLICATION_KEY) As String
		' The key is joined to today's local date as month, day and four-digit year, separated by
		' hyphens, then hashed with SHA-256. The 32-byte hash becomes 64 lowercase hex characters
		' once the dashes are removed.
		Dim s As String = appKey & DateAndTime.Now.ToString("MM\-dd\-yyyy")
		Dim hash() As Byte
		Using sha As New SHA256Cng()
			hash = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(s))
		End Using
		Return LCase(Replace(BitConverter.ToString(hash), "-", ""))
	End Function

	Private Function ReadResponseStream(webResponse As WebResponse) As String
		Dim responseBody As String
		' A case-insensitive comparison, so "GZIP" also counts; a missing header doesn't match and
		' the body is read as plain text.
		If [String].Compare(webResponse.Headers("Content-Encoding"), "gzip", True) = 0 Then
			Dim bodyStream As New GZipStream(webResponse.GetResponseStream(), CompressionMode.Decompress)
			responseBody = New StreamReader(bodyStream).ReadToEnd()
			bodyStream.Close()
			webResponse.GetResponseStream().Close()
		Else
			responseBody = New StreamReader(webResponse.GetResponseStream()).ReadToEnd()
			webResponse.GetResponseStream().Close()
		End If
		Return responseBody
	End Function

	Private Function GetHexString(ByVal data As Byte()) As String
		Dim result As New StringBuilder()
		For Each dataByte As Byte In data
			' Hex leaves out the leading zero, so a byte of 0x0A would become "A" without padding;
			' the caller lowercases the uppercase result.
			If dataByte < &H10 Then
				result.Append("0" & Hex(dataByte))
			Else
				result.Append(Hex(dataByte) & "")
			End If
		Next
		Return result.ToString()
	End Function

    Private Sub WriteRequestStream(ByVal webRequest As WebRequest, ByVal body As String)
        If webRequest.Headers("Content-Encoding") = "gzip" Then
            ' The body is compressed into memory first, because the "hash" header (SHA-256 of the
            ' compressed bytes) has to be added before the request stream is opened.
            Dim compressedMessage As New MemoryStream()
            Dim messageBuffer As Byte() = System.Text.Encoding.UTF8.GetBytes(body)
            Dim compressionStream As New GZipStream(compressedMessage, CompressionMode.Compress)
            compressionStream.Write(messageBuffer, 0, messageBuffer.Length)
            compressionStream.Close()
            Dim compressedMessageBuffer As Byte() = compressedMessage.ToArray()
            Dim hash As Byte()
            Using sha = System.Security.Cryptography.SHA256.Create
                hash = sha.ComputeHash(compressedMessageBuffer)
            End Using
            webRequest.Headers.Add("hash", GetHexString(hash).ToLower())
            webRequest.GetRequestStream().Write(compressedMessageBuffer, 0, compressedMessageBuffer.Length)
            webRequest.GetRequestStream().Close()
        Else
            Dim requestStream = webRequest.GetRequestStream()
            Dim messageBuffer As Byte() = System.Text.Encoding.UTF8.GetBytes(body)
            requestStream.Write(messageBuffer, 0, messageBuffer.Length)
            requestStream.Close()
        End If
    End Sub

    Private Sub AddDomainCookie(cookie As Cookie, url As String)
		RemoveCookie(cookie.Name)
		' The stored copy gets no path and a domain from the URL; "api.host.com" gives
		' ".host.com", so Request matches it against any uri containing that text.
		_cookies.Add(New Cookie(cookie.Name, cookie.Value, Nothing, ExtractDomainFromURL(New Uri(url))))
		If Not _domaincookies.ContainsKey(cookie.Name) Then
			_domaincookies.Add(cookie.Name, cookie)
		Else
			_domaincookies.Item(cookie.Name) = cookie
		End If
	End Sub

	Private Sub RemoveCookie(name As String)
        Dim idx = 0
        ' The index only moves on when nothing is removed, so every cookie with the name goes,
        ' including ones that sit next to each other.
        Do Until idx >= _cookies.Count
            If String.Equals(_cookies(idx).Name, name) = True Then
                _cookies.RemoveAt(idx)
            Else
                idx += 1
            End If
        Loop
    End Sub
    Private Sub AddLocalCookie(cookie As Cookie)
        ' The point of this routine is to store cookies that the app server sends back as a result of a repository call that we don't have a record of.
        ' If we already have an stored cookie that has the same name and domain then we don't want to store a duplicate cookie.
        If Not _domaincookies.ContainsKey(cookie.Name) Then
            ' For a name that was never registered, a cookie with the same name and domain only
            ' gets its value updated; otherwise the new cookie is appended.
            For Each ck In _cookies
                If ck.Name = cookie.Name AndAlso ck.Domain = cookie.Domain Then
                    ck.Value = cookie.Value
                    Return
                End If
            Next
            _cookies.Add(cookie)
        End If
    End Sub
    Private Function ExtractDomainFromURL(myUri As Uri) As String
		Dim ipAddress As IPAddress = Nothing
		If IPAddress.TryParse(myUri.Host, ipAddress) Then
			Return myUri.Host
		Else
			If myUri.Host.IndexOf(".") = myUri.Host.LastIndexOf(".") Then Return myUri.Host

			' For example, "api.host.com" becomes ".host.com". IP addresses, single-label hosts and
			' two-label hosts such as "host.com" are returned unchanged.
			Return myUri.Host.Substring(myUri.Host.IndexOf("."))
		End If
	End Function

	''' <summary>
	''' Built in the constructor for callers that serialise request bodies or parse replies.
	''' </summary>
	Public jsonSettings As JsonSerializerSettings

    Public MustInherit Class PagingModel
		Public paginginfo As PagingInfoModel

		Public MustOverride Sub Load(additionalData As String)

		Public ReadOnly Property AdditionalRecordCount As Integer
			Get
				' Records still to fetch; with maxResults 250 and 100 loaded this gives 150.
				Return paginginfo.maxResults - CurrentCount
			End Get
		End Property
        Public MustOverride ReadOnly Property CurrentCount As Integer

        Friend Sub FetchRemainingData(requestHandler As IRequestHandler, uri As String, method As String, version As String, body As String)
            ' Each Load must raise CurrentCount or the loop doesn't end. The offset is joined with
            ' "?", so the uri must not already have a query string, e.g. a uri with 100 loaded
            ' becomes uri?offset=100.
            Do While AdditionalRecordCount > 0
                Dim newData As String = requestHandler.Request(uri & "?offset=" & CurrentCount, method, version, body, DEFAULT_TIMEOUT, APPLICATION_KEY, True)
                Load(newData)
            Loop
        End Sub


        Public Class PagingInfoModel
            Public maxResults As Integer
        End Class

    End Class
End Class
