' Fills a settings object from a JSON file in the repository data directory, or from a default
' settings file beside the executing assembly, and passes settings strings to and from the
' settings server when one exists. Load populates the object it is given rather than creating one,
' so properties the JSON lacks keep their current values.
Imports Newtonsoft.Json

Public Module RepositorySettingsHelper

    Private Const REPOSITORY_SETTINGS_FILE As String = "usersettings."
    Private Const DEFAULT_REPOSITORY_SETTINGS_FILE As String = "default.user.settings"
    Private _jsonSettings As JsonSerializerSettings = New Newtonsoft.Json.JsonSerializerSettings

    Friend Sub Load(settings As iRepositorySettings)
        ' JSON nulls are skipped during population, so they never overwrite values already on the
        ' settings object.
        _jsonSettings.NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore
        _jsonSettings.DefaultValueHandling = DefaultValueHandling.Ignore
        _jsonSettings.Converters.Add(New Converters.IsoDateTimeConverter())
        ' The user file wins, and the default file is read only when the user file is absent, not
        ' when it fails to parse.
        If IO.File.Exists(Repository.RepositoryDataDirectory & REPOSITORY_SETTINGS_FILE) Then
            Try
                JsonConvert.PopulateObject(IO.File.ReadAllText(Repository.RepositoryDataDirectory & REPOSITORY_SETTINGS_FILE), settings, _jsonSettings)
            Catch ex As Exception
                ' A read or parse error is logged, and settings keeps whatever values it already
                ' held or was given before the error.
                TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            End Try
        ElseIf IO.File.Exists(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\" & DEFAULT_REPOSITORY_SETTINGS_FILE) Then
            Try
                JsonConvert.PopulateObject(IO.File.ReadAllText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\" & DEFAULT_REPOSITORY_SETTINGS_FILE), settings, _jsonSettings)
            Catch ex As Exception
                TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Save the passed settings string to the server, if possible
    ''' </summary>
    Public Sub SaveCloudSettings(settings As String)
        ' With no server instance, nothing is sent and no error is raised.
        If Not SettingsServer.Instance Is Nothing Then
            SettingsServer.Instance.WriteUserSettings(settings)
        End If
    End Sub

    ''' <summary>
    ''' Returns the settings data (as JSON string) stored on the server for the current user
    ''' </summary>
    Public Function LoadCloudSettings() As String
        Dim userSettings As String = Nothing
        ' With no server instance, Nothing is returned, and callers must handle that as well as an
        ' empty string.
        If Not SettingsServer.Instance Is Nothing Then
            userSettings = SettingsServer.Instance.ReadUserSettings()
        End If
        Return userSettings
    End Function

End Module
