' Rewrites a URL through a remote account service once one is configured, and otherwise returns
' the URL unchanged. Initialize must run first to create the single shared instance; until then
' IsEnabled is false and RequestUrl returns its input. When the service is enabled, the URL is
' wrapped in a JSON object with one callback field and POSTed to the service's request endpoint.
' The callback field of the JSON reply becomes the result.
Imports Newtonsoft.Json

Public Class AccountServer
	Private Class CallbackObject
		Public callback As String
	End Class

	Private _url As String
	Private requestHandler As IRequestHandler = Nothing
	Private Sub New(url As String, serverHandler As IRequestHandler)
		_url = url
		requestHandler = serverHandler
	End Sub

	Private Shared _instance As AccountServer = Nothing
	Public Shared ReadOnly Property Instance As AccountServer
		Get
			Return _instance
		End Get
	End Property

	Public Shared ReadOnly Property IsEnabled As Boolean
		Get
			Return _instance IsNot Nothing
		End Get
	End Property

	Friend Shared Sub Initialize(url As String, requestHandler As IRequestHandler)
		If String.IsNullOrEmpty(url) Then Throw New ArgumentException("url is required to use the AccountServer")
		_instance = New AccountServer(url, requestHandler)
	End Sub

	Public Shared Function RequestUrl(requestedUrl As String) As String
		If _instance IsNot Nothing Then
			requestedUrl = _instance.InternalRequestUrl(requestedUrl)
		End If

		Return requestedUrl
	End Function

	Protected Function InternalRequestUrl(requestedUrl As String) As String
		Dim callback As New CallbackObject
		callback.callback = requestedUrl
		Dim result As String = Nothing
		Try
			result = JsonConvert.SerializeObject(callback)
			' If the request fails or the reply can't be parsed, the error is logged and the
			' caller gets its original URL back, so RequestUrl does not throw from here.
			result = requestHandler.Request(_url & UrlRequestApi, "POST", "01", result, 2000, "REQUEST_KEY_PLACEHOLDER", True)
			Return JsonConvert.DeserializeObject(Of CallbackObject)(result).callback
		Catch ex As Exception
			TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
		End Try

		Return requestedUrl
	End Function

	Private Const UrlRequestApi As String = "/authenticateApi/request"
End Class
