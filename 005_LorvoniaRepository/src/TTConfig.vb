' Holds the active host configuration, meaning one region's service URLs and flags, and exposes
' its fields through read-only properties that return Nothing or False until one is set. The
' configuration is stored as encrypted JSON. LoadConfig decrypts and reads it and records the
' path. SetConfig, UpdateConfig and ForceConfig replace the active entry and write it back to that
' path through SaveConfig. Candidate regions live in a module-level list filled from RegionData,
' with two built-in entries when BuildDefaultConfigs gets none. LoadConfig should run first so
' that later saves have a path.
Imports System.IO
Imports Newtonsoft.Json

''' <summary>
''' Access current session host configuration settings -- various service URLs for account, upload, etc
''' </summary>
Public Module TTConfig

    ''' <summary>
    ''' Path recorded by LoadConfig, which every later save writes to. Before LoadConfig runs it is
    ''' Nothing, and SaveConfig's catch swallows the resulting error, so nothing is written.
    ''' </summary>
    Dim myConfigFile As String
    ''' <summary>
    ''' Active configuration, which is Nothing until LoadConfig, SetConfig or ForceConfig assigns
    ''' one. Every property below checks for that.
    ''' </summary>
    Private myConfig As ConfigData = Nothing
    Private _debugMode As Boolean = False
    ''' <summary>
    ''' One key shared by LoadConfig and SaveConfig, so a file can only be read back by code using
    ''' the same password.
    ''' </summary>
    Friend configEncryption As AESEncryption = TurningFileIO.GenerateEncryptionFromPassword("CONFIG_ENCRYPTION_PASSWORD_PLACEHOLDER")
    ''' <summary>
    ''' Used for both serializing and deserializing, so betaExpiration keeps the same date format
    ''' through the encrypted file.
    ''' </summary>
    Private ReadOnly _jsonDateConverter As Newtonsoft.Json.Converters.IsoDateTimeConverter = New Newtonsoft.Json.Converters.IsoDateTimeConverter

#Region "Class Starts Here"

    ''' <summary>
    ''' Public fields are what Json.NET reads and writes. Fields missing from a file keep the
    ''' initial values shown here.
    ''' </summary>
    Friend Class ConfigData
        Public regionIdentifier As String
        Public displayName As String
        Public accountServerUrl As String = "https://account.lorvoniatechnologies.com/account"
        Public responsewareUrl As String = "https://responseware.lorvoniatechnologies.com/responseware"
        Public oldResponsewareUrl As String = "https://responseware.lorvoniatechnologies.com/responseware"
        Public sessionUploadUrl As String
        Public gatewayUrl As String
        Public cdnContentUrl As String
        Public pollingUrl As String
        Public examviewConverterUrl As String
        Public testingFeatures As Boolean = False
        Public betaExpiration As DateTime?


        ''' <summary>
        ''' Only the four given values are set. oldResponsewareUrl keeps its initial value, while
        ''' the upload, gateway, CDN, polling and converter URLs stay Nothing.
        ''' </summary>
        Friend Shared Function Create(id As String, name As String, account As String, responseware As String, analytics As String) As ConfigData
            Dim newData As New ConfigData With {
                    .regionIdentifier = id,
                    .displayName = name,
                    .accountServerUrl = account,
                    .responsewareUrl = responseware
                    }
            Return newData
        End Function
    End Class
#End Region

    ''' <summary>
    ''' Region list searched by SetConfig. BuildDefaultConfigs and UpdateConfig replace it
    ''' wholesale, and ForceConfig appends to it.
    ''' </summary>
    Private _configs As List(Of ConfigData) = New List(Of ConfigData)

    Public ReadOnly Property RegionUrl As String
        Get
            ' Derived from the gateway when one is configured, so gateway G gives G/region.
            ' Otherwise a fixed endpoint is used, so region lookup works before any config exists.
            If myConfig IsNot Nothing AndAlso Not String.IsNullOrEmpty(myConfig.gatewayUrl) Then
                Return myConfig.gatewayUrl + "/region"
            Else
                Return "https://api.lorvoniatechnologies.com/api/region"
            End If
        End Get
    End Property

    Public ReadOnly Property RegionIdentifier As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.regionIdentifier
        End Get
    End Property

    Public ReadOnly Property DisplayName As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.displayName
        End Get
    End Property

    ''' <summary>
    ''' Returns TRUE if host config has been specified.
    ''' </summary>
    Public ReadOnly Property HasConfig As Boolean
        Get
            ' A config counts only when its region identifier is non-empty, so a file lacking that
            ' field reports False.
            If myConfig Is Nothing OrElse String.IsNullOrEmpty(myConfig.regionIdentifier) Then Return False
            Return myConfig IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns FALSE if config is out of date and must be updated
    ''' </summary>
    Public ReadOnly Property IsConfigUptodate As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property AccountServerUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.accountServerUrl
        End Get
    End Property

    Public ReadOnly Property ResponsewareUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.responsewareUrl
        End Get
    End Property

    Public ReadOnly Property OldResponsewareUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.oldResponsewareUrl
        End Get
    End Property

    ''' <summary>
    ''' YAVP file for scoring session responses will be uploaded to this address.
    ''' </summary>
    Public ReadOnly Property SessionUploadUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.sessionUploadUrl
        End Get
    End Property

    Public ReadOnly Property CdnContentUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.cdnContentUrl
        End Get
    End Property
    Public ReadOnly Property PollingUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.pollingUrl
        End Get
    End Property


    Public ReadOnly Property GatewayUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            Return myConfig.gatewayUrl
        End Get
    End Property

    Public ReadOnly Property ExamviewConverterUrl As String
        Get
            If myConfig Is Nothing Then Return Nothing
            ' An explicit converter URL wins. Otherwise the test and UAT identifiers each map to
            ' their own host, and any other identifier, including Nothing, gets the shared default
            ' host.
            If Not String.IsNullOrEmpty(myConfig.examviewConverterUrl) Then Return myConfig.examviewConverterUrl
            Select Case myConfig.regionIdentifier
                Case "test.lorvoniatechnologies.com"
                    Return "https://ttcu.test.lorvoniatechnologies.com/"
                Case "uat.lorvoniatechnologies.com"
                    Return "https://ttcu.uat.lorvoniatechnologies.com/"
                Case Else
                    Return "https://ttcu.lorvoniatechnologies.com/"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Set TRUE to enable testing features.  These should be used to update test data such as the URL
    ''' to which YAVP scores should be uploaded.
    ''' </summary>
    Public Property DebugMode As Boolean
        Get
            ' The setter can only force the flag on. Setting False falls back to the config's
            ' testingFeatures, so DebugMode may still read True afterwards.
            If _debugMode Then Return True
            If myConfig Is Nothing Then Return False
            Return myConfig.testingFeatures
        End Get
        Set(value As Boolean)
            _debugMode = value
        End Set
    End Property

    Public ReadOnly Property isBeta As Boolean
        Get
            If myConfig Is Nothing Then Return False
            ' Any stored expiration marks the build as beta; the date is not compared with the
            ' current time here.
            Return myConfig.betaExpiration IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property BetaExpiration As DateTime?
        Get
            If myConfig Is Nothing OrElse myConfig.betaExpiration Is Nothing Then Return Nothing
            Return myConfig.betaExpiration
        End Get
    End Property

    Public Sub LoadConfig(configFile As String)
        myConfigFile = configFile
        If File.Exists(configFile) Then
            Try
                Dim configBytes As Byte()
                configBytes = File.ReadAllBytes(configFile)
                ' A wrong key, a corrupt file or bad JSON throws into the empty catch, which
                ' leaves myConfig as it was.
                configBytes = configEncryption.Decrypt(configBytes)
                Dim tempConfig = JsonConvert.DeserializeObject(Of ConfigData)(Text.Encoding.UTF8.GetString(configBytes), _jsonDateConverter)
                ' A file carrying a beta expiration is not used as stored. The active config
                ' becomes a freshly generated UAT region, and only the expiration is copied over,
                ' so every other stored field is dropped.
                If tempConfig.betaExpiration IsNot Nothing Then
                    myConfig = Region.CreateRegion("uat.lorvoniatechnologies.com", "UAT", "uat.lorvoniatechnologies.com").GenerateConfigData()
                    myConfig.betaExpiration = tempConfig.betaExpiration
                Else
                    myConfig = tempConfig
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub BuildDefaultConfigs()
        _configs = RegionData.GetRegions
        ' If RegionData returns Nothing or an empty list, the two built-in regions are used, so
        ' the list always ends up with at least one entry.
        If _configs Is Nothing Then _configs = New List(Of ConfigData)
        If _configs.Count = 0 Then
            _configs.Add(ConfigData.Create("lorvoniatechnologies.com", "North/South America", "https://account.lorvoniatechnologies.com/account", "https://responseware.lorvoniatechnologies.com/responseware", "https://www.lorvoniatechnologiesanalytics.com/analytics/webService/lorvoniaPoint"))
            _configs.Add(ConfigData.Create("lorvoniatechnologies.eu", "Europe/Africa/Middle East/Russia", "https://account.lorvoniatechnologies.eu/account", "https://responseware.lorvoniatechnologies.eu/responseware", "https://www.lorvoniatechnologiesanalytics.com/analytics/webService/lorvoniaPoint"))
        End If
    End Sub

    ''' <summary>
    ''' Maps a short code to a region, appends its generated config and makes it active and saved
    ''' through SetConfig. An unknown code changes nothing.
    ''' </summary>
    Public Sub ForceConfig(regionId As String)
        Dim choice As Region = Nothing
        Select Case regionId
            Case "na"
                choice = Region.CreateRegion("lorvoniatechnologies.com", "North America", "lorvoniatechnologies.com")
            Case "sg"
                choice = Region.CreateRegion("lorvoniatechnologiessg.net", "East Asia", "lorvoniatechnologiessg.net")
            Case "eu"
                choice = Region.CreateRegion("lorvoniatechnologies.eu", "European Union", "lorvoniatechnologies.eu")
            Case "uat"
                choice = Region.CreateRegion("uat.lorvoniatechnologies.com", "UAT", "uat.lorvoniatechnologies.com")
            Case "test"
                choice = Region.CreateRegion("test.lorvoniatechnologies.com", "Test", "test.lorvoniatechnologies.com")
        End Select
        If choice IsNot Nothing Then
            Dim newData As ConfigData = choice.GenerateConfigData()
            _configs.Add(newData)
            SetConfig(choice.id)
        End If
    End Sub

    Public Function LoadConfigList() As List(Of DictionaryEntry)
        ' The list is rebuilt on every call, so it reflects RegionData at that moment and discards
        ' regions appended earlier by ForceConfig.
        Call BuildDefaultConfigs()
        Dim configList As List(Of DictionaryEntry) = New List(Of DictionaryEntry)
        For Each region As ConfigData In _configs
            ' The key is the identifier SetConfig matches on, and the value is the text to
            ' display.
            configList.Add(New DictionaryEntry(region.regionIdentifier, region.displayName))
        Next
        Return configList
    End Function

    Public Sub UpdateConfig()
        _configs = RegionData.GetRegions
        If _configs Is Nothing Then Exit Sub
        For Each config In _configs
            ' The active config must already be set. A region with the same identifier replaces it
            ' but keeps the local testingFeatures flag, and the result is saved at once.
            If config.regionIdentifier = myConfig.regionIdentifier Then
                Dim oldSettings As ConfigData = myConfig
                myConfig = config
                myConfig.testingFeatures = oldSettings.testingFeatures
                Call SaveConfig(myConfigFile)
            End If
        Next
    End Sub

    Public Sub SetConfig(regionIdentifier As String)
        ' Cleared first, so an identifier matching no region leaves no active config, and that
        ' empty state is still saved.
        myConfig = Nothing
        For Each region As ConfigData In _configs
            If region.regionIdentifier = regionIdentifier Then
                myConfig = region
                Exit For
            End If
        Next

        Call SaveConfig(myConfigFile)
    End Sub

    Private Sub SaveConfig(configFile As String)
        Try
            ' Serialized with the same date converter LoadConfig uses and encrypted with the
            ' shared key. Errors are swallowed, so callers can't tell whether the file was
            ' written.
            Dim configData As String = JsonConvert.SerializeObject(myConfig, _jsonDateConverter)
            File.WriteAllBytes(configFile, configEncryption.Encrypt(System.Text.Encoding.UTF8.GetBytes(configData)))
        Catch ex As Exception

        End Try
    End Sub

End Module
