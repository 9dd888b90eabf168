Imports Newtonsoft.Json
''' <summary>
''' Reads and writes TurningPoint user settings and reads product update notices through the shared
''' request handler.
''' </summary>
Public Class SettingsServer
    ''' <summary>
    ''' This class is a singleton, therefore a single instance for the entire application is necessary.  Use SettingsServer.Instance 
    ''' to access it.
    ''' </summary>
    ''' <remarks>The primary purpose for this class is to handle user-specific settings that must be read from 
    ''' and written to the cloud server.</remarks>

    Private _url As String
    Private requestHandler As IRequestHandler = Nothing
    Private Shared _instance As SettingsServer

    Private Const OLD_APPLICATION_KEY As String = "YOUR_OLD_APPLICATION_KEY"

    ' Application Settings
    Private Const TURNINGPOINT_USER_SETTINGS As String = "/userSettings/turningpoint"

    ' Updates
    Private Const GET_UPDATES As String = "/account-api/users/productUpdates"

    Public Shared ReadOnly Property Instance() As SettingsServer
        Get
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Rejects a null or empty url. requestHandler is stored as given.
    ''' </summary>
    Friend Shared Sub Initialize(url As String, requestHandler As IRequestHandler)
        If String.IsNullOrEmpty(url) Then
            Throw New ArgumentException("url is required to use the RosterServer")
        End If
        _instance = New SettingsServer(url, requestHandler)
    End Sub

    Private Sub New(url As String, serverHandler As IRequestHandler)
        _url = url
        Me.requestHandler = serverHandler
    End Sub

    ''' <summary>
    ''' Retrieves toast information for a particular product.
    ''' </summary>
    ''' <param name="productId">The product identifier.</param>
    ''' <returns>An object with the toast information</returns>
    Public Function GetUpdatesFor(productId As String) As GetUpdatesResponse.ProductUpdate

        ' Stays Nothing when the request fails or no product matches; the first match wins.
        Dim updateInfo As GetUpdatesResponse.ProductUpdate = Nothing

        Try
            ' Uses a 2000 ms timeout and the current application key, while the settings calls use
            ' 10000 ms and OLD_APPLICATION_KEY.
            Dim updates As GetUpdatesResponse = JsonConvert.DeserializeObject(Of GetUpdatesResponse)(requestHandler.Request(_url + GET_UPDATES, "GET", "11", Nothing, 2000, "YOUR_APPLICATION_KEY", True))
            For Each prodUpdate As GetUpdatesResponse.ProductUpdate In updates.products
                If (prodUpdate.product = productId) Then
                    updateInfo = prodUpdate
                    Exit For
                End If
            Next
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
        End Try

        Return updateInfo
    End Function


    ''' <summary>
    ''' Returns Nothing on any failure, after logging it.
    ''' </summary>
    Public Function ReadUserSettings() As String
        Dim settings As String = Nothing
        Try
            settings = requestHandler.Request(_url + TURNINGPOINT_USER_SETTINGS, "GET", "01", Nothing, 10000, OLD_APPLICATION_KEY, False)
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, "Failed to ReadSettings from server", ex.Message + vbNewLine + ex.StackTrace)
        End Try
        Return settings
    End Function

    ''' <summary>
    ''' True only if the request returned without throwing. The response body is not read.
    ''' </summary>
    Public Function WriteUserSettings(settings As String) As Boolean
        Dim success As Boolean = False
        Try
            requestHandler.Request(_url + TURNINGPOINT_USER_SETTINGS, "POST", "01", settings, 10000, OLD_APPLICATION_KEY, False)
            success = True
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, "Failed to WriteSettings from server", ex.Message + vbNewLine + ex.StackTrace)
        End Try
        Return success
    End Function

End Class
