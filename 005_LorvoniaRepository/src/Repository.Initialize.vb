Imports System.IO
Imports Newtonsoft.Json

Partial Public Module Repository

    ''' <summary>
    ''' Opens the repository of the account: its data folder, its encryption, its settings, its
    ''' file list, and the cloud clients of an account signed in online. licensedReceiver is the
    ''' receiver whose licence signed the user in (Nothing otherwise).
    ''' </summary>
    Public Sub Initialize(settings As iRepositorySettings, licensedReceiver As Object, account As IUserAccount)
        _settings = settings
        UserAccount.Current = If(account, New GuestUserAccount)
        If _dataRoot Is Nothing Then SetRelativePaths()
        _repositoryDataDirectory = _dataRoot & "Repository\" & UserAccount.RepositoryDirectoryName & "\"
        _repositoryCoursesPath = _repositoryDataDirectory & "Courses\"
        CreateFolders()

        _initializationText = "Reading repository data"
        TurningFileIO._turningEncryption = AccountEncryption(account)
        LoadFileList()
        LoadCourses()
        If settings IsNot Nothing Then RepositorySettingsHelper.Load(settings)

        If TypeOf account Is TurningUserAccount AndAlso Not UserAccount.IsOfflineLogin AndAlso Not String.IsNullOrEmpty(TTConfig.GatewayUrl) Then
            LorvoniaApi.Initialize(TurningAccountLib.TurningAccount.AuthCookie, TurningAccountLib.TurningAccount.IdentCookie, TTConfig.GatewayUrl)
            AccountServer.Initialize(TTConfig.AccountServerUrl, LorvoniaApi.Instance)
            SettingsServer.Initialize(TTConfig.GatewayUrl, LorvoniaApi.Instance)
            ContentServer.Initialize(TTConfig.GatewayUrl, LorvoniaApi.Instance)
            InitializeCloud()
        End If
        _initializationText = Nothing
    End Sub

    ''' <summary>
    ''' The account's key set: the one named in repository.config, else the account's default
    ''' (then recorded there). No key set: the data stays plain.
    ''' </summary>
    Private Function AccountEncryption(account As IUserAccount) As ITurningEncryption
        If Not TypeOf account Is TurningUserAccount Then Return New NoEncryption
        Dim configFile = _repositoryDataDirectory & "repository.config"
        Dim config As RepositoryConfig = Nothing
        If File.Exists(configFile) Then config = JsonConvert.DeserializeObject(Of RepositoryConfig)(File.ReadAllText(configFile))
        If config IsNot Nothing AndAlso Not String.IsNullOrEmpty(config.encryptionIdentifier) Then
            Dim keySet = TurningAccountLib.TurningAccount.DefaultEncryptionKeySet
            If keySet Is Nothing OrElse keySet.id.ToString <> config.encryptionIdentifier Then keySet = account.GetKeySet(config.encryptionIdentifier)
            Return TurningFileIO.EncryptionFromKeySet(keySet)
        End If
        Dim defaultSet = TurningAccountLib.TurningAccount.DefaultEncryptionKeySet
        If defaultSet Is Nothing Then Return New NoEncryption
        File.WriteAllText(configFile, JsonConvert.SerializeObject(New RepositoryConfig With {.encryptionIdentifier = defaultSet.id.ToString}))
        Return TurningFileIO.EncryptionFromKeySet(defaultSet)
    End Function

    ''' <summary>Saves what is open and empties the temporary folders.</summary>
    Public Sub Terminate()
        If _repositoryDataDirectory Is Nothing Then Exit Sub
        SaveFileList(_repositoryFiles)
        SaveCourses()
        For Each folder In {WorkingSessionPath, WorkingQuestionListPath, WorkingQuestionListImportPath, ReportsTempDirectory, PrintingTempDirectory}
            Try
                TTDirectory.ClearFolder(folder)
            Catch ex As IOException
                TTLog.LogMessage(TTLog.LogEventType.Warning, "Temporary folder in use", folder)
            End Try
        Next
    End Sub

    Partial Private Sub InitializeCloud()
    End Sub
    Partial Private Sub LoadCourses()
    End Sub
    Partial Private Sub SaveCourses()
    End Sub
End Module
