Imports System.IO
Imports Newtonsoft.Json

''' <summary>
''' The repository: where the program keeps its data (portable beside the program or installed
''' in the user's folders), the signed-in account and its settings, the list of known files, and
''' the events through which the program shows progress, messages and prompts.
''' </summary>
Partial Public Module Repository

#Region "Events"
    ''' <summary>
    ''' Lock is passed ByRef, so a handler can hand back a lock number; the caller then passes that
    ''' same number to StopProgress through RaiseStopProgress.
    ''' </summary>
    Public Event StartProgress(Message As String, UseDelay As Boolean, UseKillTimer As Boolean, ByRef Lock As Integer)
    Public Event UpdateProgress(Message As String)
    Public Event UpdateProgressCompletion(value As Double)
    Public Event StopProgress(Lock As Integer)
    ''' <summary>
    ''' Result is ByRef, and ShowMessage returns whatever a handler writes into it.
    ''' </summary>
    Public Event DisplayMessage(Message As String, Style As MsgBoxStyle, Title As String, ByRef Result As MsgBoxResult)
    Public Event DisplayMessageDetails(details As TTMessageBoxDetails)
    ''' <summary>
    ''' The password is passed ByRef and AskPassword starts it empty, so a handler that writes
    ''' nothing leaves the empty answer that callers read as a cancel.
    ''' </summary>
    Public Event DisplayPasswordPrompt(ByRef password As String, firstPrompt As Boolean, filename As String)
    ''' <summary>
    ''' Each of the three save-failure events lets a handler replace filename and set result, and
    ''' AskSaveRetry chooses which of them to raise.
    ''' </summary>
    Public Event DisplayUnsuccessfulSessionSave(ByRef filename As String, ByRef result As DialogResult)
    Public Event DisplayUnsuccessfulAutoSessionSave(ByRef filename As String, ByRef result As DialogResult)
    Public Event DisplayUnsuccessfulPowerPointExitSave(ByRef filename As String, ByRef result As DialogResult)
    Public Event DefaultSaveLocationChanged(path As String)

    ''' <summary>
    ''' These Raise wrappers let code outside the module fire the events, since VB allows RaiseEvent
    ''' only inside the declaring type.
    ''' </summary>
    Public Sub RaiseStartProgress(message As String, useDelay As Boolean, useKillTimer As Boolean, ByRef lock As Integer)
        RaiseEvent StartProgress(message, useDelay, useKillTimer, lock)
    End Sub
    Public Sub RaiseUpdateProgress(message As String)
        RaiseEvent UpdateProgress(message)
    End Sub
    Public Sub RaiseUpdateProgressCompletion(value As Double)
        RaiseEvent UpdateProgressCompletion(value)
    End Sub
    Public Sub RaiseStopProgress(lock As Integer)
        RaiseEvent StopProgress(lock)
    End Sub
    Friend Function ShowMessage(message As String, Optional style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional title As String = "") As MsgBoxResult
        ' Result starts as Ok, so with no handler attached, or a handler that leaves it alone,
        ' every message counts as answered Ok.
        Dim result As MsgBoxResult = MsgBoxResult.Ok
        RaiseEvent DisplayMessage(message, style, title, result)
        Return result
    End Function
    Friend Sub ShowMessageDetails(details As TTMessageBoxDetails)
        RaiseEvent DisplayMessageDetails(details)
    End Sub
    ''' <summary>Asks for a file's password; an empty answer means the user cancelled.</summary>
    Friend Function AskPassword(filename As String, firstPrompt As Boolean) As String
        Dim password As String = ""
        RaiseEvent DisplayPasswordPrompt(password, firstPrompt, filename)
        Return password
    End Function
    ''' <summary>
    ''' The kind value chooses the event: 0 raises the session-save failure, 1 the auto-save
    ''' failure, and any other value (for example 2 or -1) the PowerPoint-exit failure.
    ''' </summary>
    Friend Function AskSaveRetry(kind As Integer, ByRef filename As String) As DialogResult
        ' Cancel is what comes back when no handler sets result.
        Dim result As DialogResult = DialogResult.Cancel
        Select Case kind
            Case 0 : RaiseEvent DisplayUnsuccessfulSessionSave(filename, result)
            Case 1 : RaiseEvent DisplayUnsuccessfulAutoSessionSave(filename, result)
            Case Else : RaiseEvent DisplayUnsuccessfulPowerPointExitSave(filename, result)
        End Select
        Return result
    End Function
#End Region

#Region "Paths"
    Public Const TurningPhoneNumber As String = "866.746.3015"
    Private Const DATA_FOLDER As String = "TurningPoint8"

    ''' <summary>
    ''' This is the documents root, set only through SetPaths and always ending in a separator, so
    ''' the folder properties below can append names directly.
    ''' </summary>
    Friend _masterDirectory As String
    ''' <summary>
    ''' This is the data root, also ending in a separator; the temp, recycle and question-tips paths
    ''' are built on it. It is Nothing until SetPaths runs, and Initialize calls SetRelativePaths if
    ''' it is still Nothing.
    ''' </summary>
    Friend _dataRoot As String
    ''' <summary>
    ''' SetPaths points this at the shared Repository folder, and Initialize then narrows it to a
    ''' sub-folder named for the account. Terminate and SaveFileList do nothing while it is Nothing.
    ''' </summary>
    Friend _repositoryDataDirectory As String
    Friend _repositoryCoursesPath As String
    ''' <summary>
    ''' When ChangeSavePath sets this, it overrides the Sessions folder under the documents root;
    ''' SetPaths resets it to Nothing.
    ''' </summary>
    Friend _settingsBasedSessionsPath As String
    ''' <summary>
    ''' Initialize sets this while it reads repository data and clears it to Nothing at the end, so
    ''' a non-null value means initialization is under way.
    ''' </summary>
    Friend _initializationText As String

    ''' <summary>Folder of the user's documents (question lists, sessions, schemes, standards).</summary>
    Public ReadOnly Property MasterDirectory As String
        Get
            Return _masterDirectory
        End Get
    End Property
    ''' <summary>
    ''' This returns the same field as MasterDirectory; nothing in the module gives it a separate
    ''' value.
    ''' </summary>
    Public ReadOnly Property DefaultMasterDirectory As String
        Get
            Return _masterDirectory
        End Get
    End Property
    Public ReadOnly Property QuestionListDirectory As String
        Get
            Return Slash(_masterDirectory & "Content")
        End Get
    End Property
    Public ReadOnly Property SessionDirectory As String
        Get
            ' Example: with documents root C:\Docs\ and no save path chosen, this gives
            ' C:\Docs\Sessions\; after ChangeSavePath("D:\Out") it gives D:\Out\.
            Return If(_settingsBasedSessionsPath, Slash(_masterDirectory & "Sessions"))
        End Get
    End Property
    Public ReadOnly Property SchemesDirectory As String
        Get
            Return Slash(_masterDirectory & "Schemes")
        End Get
    End Property
    Public ReadOnly Property CustomStandardsDirectory As String
        Get
            Return Slash(_masterDirectory & "Standards")
        End Get
    End Property
    Public ReadOnly Property QuestionTipsDirectory As String
        Get
            ' Data-root paths are joined directly without Slash because _dataRoot already ends in
            ' a separator.
            Return _dataRoot & "QuestionTips\"
        End Get
    End Property
    ''' <summary>Data of the signed-in account (course list, courses, settings, user store).</summary>
    Public ReadOnly Property RepositoryDataDirectory As String
        Get
            Return _repositoryDataDirectory
        End Get
    End Property
    Public ReadOnly Property RepositoryBackupDirectory As String
        Get
            Return _repositoryDataDirectory & "SessionBackup\"
        End Get
    End Property
    ''' <summary>
    ''' Terminate clears these temp folders, except ActiveSessionPath, which its list leaves out.
    ''' </summary>
    Public ReadOnly Property WorkingSessionPath As String
        Get
            Return _dataRoot & "Temp\Session\"
        End Get
    End Property
    Public ReadOnly Property ActiveSessionPath As String
        Get
            Return _dataRoot & "Temp\Active\"
        End Get
    End Property
    Public ReadOnly Property WorkingQuestionListPath As String
        Get
            Return _dataRoot & "Temp\QuestionList\"
        End Get
    End Property
    Public ReadOnly Property WorkingQuestionListImportPath As String
        Get
            Return _dataRoot & "Temp\Import\"
        End Get
    End Property
    Public ReadOnly Property ReportsTempDirectory As String
        Get
            Return _dataRoot & "Temp\Reports\"
        End Get
    End Property
    Public ReadOnly Property PrintingTempDirectory As String
        Get
            Return _dataRoot & "Temp\Printing\"
        End Get
    End Property
    Public ReadOnly Property InitializationText As String
        Get
            Return _initializationText
        End Get
    End Property

    ''' <summary>Installed use: documents in My Documents, data in the user's application data.</summary>
    Public Sub SetInstallPaths()
        ' Both roots get the same DATA_FOLDER sub-folder name, one under My Documents and one
        ' under the roaming application data folder.
        SetPaths(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), DATA_FOLDER),
                 Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), DATA_FOLDER))
    End Sub

    ''' <summary>Portable use: everything beside the program.</summary>
    Public Sub SetRelativePaths()
        ' In the portable layout the data root is the program folder's Data folder and the
        ' documents root is Data\Documents, so the documents sit inside the data root.
        Dim root = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        SetPaths(Path.Combine(root, "Documents"), root)
    End Sub

    ''' <summary>Sets the two roots (documents, data); the account's data folder follows Initialize.</summary>
    Public Sub SetPaths(documents As String, data As String)
        ' Both roots pass through Slash, so later joins such as _dataRoot & "Temp\Session\" form a
        ' proper path.
        _masterDirectory = Slash(documents)
        _dataRoot = Slash(data)
        ' These paths belong to no account yet; Initialize replaces them once it has set the
        ' account.
        _repositoryDataDirectory = _dataRoot & "Repository\"
        _repositoryCoursesPath = _repositoryDataDirectory & "Courses\"
        _settingsBasedSessionsPath = Nothing
    End Sub

    Friend Function Slash(folder As String) As String
        ' A path already ending in \ or / is kept as it is; otherwise the platform separator is
        ' added, so "C:\Docs" becomes "C:\Docs\". A null folder throws, because EndsWith is called
        ' on it.
        Return If(folder.EndsWith("\") OrElse folder.EndsWith("/"), folder, folder & Path.DirectorySeparatorChar)
    End Function

    Public Function IsSettingsPathValid(folder As String) As Boolean
        ' Blank text or invalid path characters fail at once, without touching the disk.
        If String.IsNullOrWhiteSpace(folder) OrElse folder.IndexOfAny(Path.GetInvalidPathChars) >= 0 Then Return False
        Try
            ' Validity is tested by actually creating the folder. Any exception, such as denied
            ' access or a bad drive, makes the path invalid, and a path that passes is left
            ' created.
            Directory.CreateDirectory(folder)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Sessions are saved in folder from now on.</summary>
    Public Sub ChangeSavePath(folder As String)
        ' The field is changed before the folder is created, so if creation throws, the new path
        ' is already in use. Handlers of the event only ever receive a folder that exists.
        _settingsBasedSessionsPath = Slash(folder)
        Directory.CreateDirectory(_settingsBasedSessionsPath)
        RaiseEvent DefaultSaveLocationChanged(_settingsBasedSessionsPath)
    End Sub

    Public Function FilenameHasInvalidChars(name As String) As Boolean
        ' Null or empty names count as invalid, as do names with any character Path forbids in
        ' file names.
        Return String.IsNullOrEmpty(name) OrElse name.IndexOfAny(Path.GetInvalidFileNameChars) >= 0
    End Function

    Friend Sub CreateFolders()
        ' The property getters are used here, so SessionDirectory follows any save path chosen
        ' through ChangeSavePath. CreateDirectory does nothing for folders that already exist, so
        ' calling this again changes nothing.
        For Each folder In {QuestionListDirectory, SessionDirectory, SchemesDirectory, CustomStandardsDirectory, _repositoryDataDirectory, _repositoryCoursesPath,
                            WorkingSessionPath, ActiveSessionPath, WorkingQuestionListPath, WorkingQuestionListImportPath, ReportsTempDirectory, PrintingTempDirectory}
            Directory.CreateDirectory(folder)
        Next
    End Sub

    ''' <summary>Deletes backups of sessions older than the date.</summary>
    Public Sub DeleteBackupData(olderThan As Date)
        If Not Directory.Exists(RepositoryBackupDirectory) Then Exit Sub
        ' The search covers every sub-folder, but only files are deleted; emptied sub-folders
        ' stay.
        For Each f In Directory.GetFiles(RepositoryBackupDirectory, "*", SearchOption.AllDirectories)
            ' A file last written exactly at olderThan is kept, because the test is strictly
            ' earlier.
            If File.GetLastWriteTime(f) < olderThan Then File.Delete(f)
        Next
    End Sub

    ''' <summary>Moves a file to the repository's recycle folder (under a free name).</summary>
    Public Sub RecycleFile(filePath As String)
        If Not File.Exists(filePath) Then Exit Sub
        Dim bin = _dataRoot & "Recycle\"
        Directory.CreateDirectory(bin)
        ' The file keeps its name under Recycle, and the path returned by FreeFileName is used as
        ' the destination; File.Move throws if that destination already exists.
        File.Move(filePath, TTDirectory.FreeFileName(bin & Path.GetFileName(filePath)))
    End Sub

    Public Sub RecycleDirectory(folder As String)
        If Not Directory.Exists(folder) Then Exit Sub
        Dim bin = _dataRoot & "Recycle\"
        Directory.CreateDirectory(bin)
        ' Trailing separators are trimmed first because Path.GetFileName("C:\x\Old\") returns an
        ' empty string, while the trimmed "C:\x\Old" gives "Old".
        Directory.Move(folder, TTDirectory.FreeFileName(bin & Path.GetFileName(folder.TrimEnd("\"c, "/"c))))
    End Sub

    Public Sub OpenHelpLink(url As String)
        ' Process.Start is handed the URL itself, so the shell opens it with the default handler
        ' for that kind of link.
        Process.Start(url)
    End Sub
#End Region

#Region "Account and settings"
    Friend _settings As iRepositorySettings

    ''' <summary>The signed-in account (a guest until Initialize is given one).</summary>
    Public NotInheritable Class UserAccount
        ''' <summary>
        ''' This starts as a guest, so the shared properties below work before Initialize runs;
        ''' Initialize replaces it with the given account, or a new guest when given Nothing.
        ''' </summary>
        Friend Shared Current As IUserAccount = New GuestUserAccount
        ''' <summary>Vector of the encryption of accounts created before key sets.</summary>
        Friend Const OLD_VECTOR As String = "AAAAAAAAAAAAAAAAAAAAAA=="
        Friend Const _turningDefaultIv As String = OLD_VECTOR

        ''' <summary>
        ''' The constructor is private because the class is only a set of shared members over
        ''' Current.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Every shared member forwards to Current, so each one reflects whichever account
        ''' Initialize set last.
        ''' </summary>
        Public Shared Function GetKeySet(encryptionId As String) As TurningAccountLib.EncryptionKeySet
            Return Current.GetKeySet(encryptionId)
        End Function
        Public Shared ReadOnly Property FirstName As String
            Get
                Return Current.FirstName
            End Get
        End Property
        Public Shared ReadOnly Property LastName As String
            Get
                Return Current.LastName
            End Get
        End Property
        Public Shared ReadOnly Property Country As String
            Get
                Return Current.Country
            End Get
        End Property
        Public Shared ReadOnly Property MarketType As String
            Get
                Return Current.MarketType
            End Get
        End Property
        Public Shared ReadOnly Property TurningId As String
            Get
                Return Current.TurningId
            End Get
        End Property
        Public Shared ReadOnly Property OrganizationId As String
            Get
                Return Current.OrganizationId
            End Get
        End Property
        Public Shared ReadOnly Property HasSSO As Boolean
            Get
                Return Current.HasSSO
            End Get
        End Property
        Public Shared ReadOnly Property HighestIntegrationVersion As TurningAccountLib.TurningAccount.IntegrationVersion
            Get
                Return Current.HighestIntegrationVersion
            End Get
        End Property
        Public Shared ReadOnly Property LMSInformation As IList(Of TurningAccountLib.LmsInfo)
            Get
                Return Current.LMSInformation
            End Get
        End Property
        Public Shared ReadOnly Property Email As String
            Get
                Return Current.Email
            End Get
        End Property
        Public Shared ReadOnly Property SeatCount As Integer
            Get
                Return Current.SeatCount
            End Get
        End Property
        Public Shared ReadOnly Property LicenseExpiration As Date
            Get
                Return Current.LicenseExpiration
            End Get
        End Property
        Public Shared ReadOnly Property LicenseCode As String
            Get
                Return Current.LicenseCode
            End Get
        End Property
        Public Shared ReadOnly Property HasValidLicense As Boolean
            Get
                Return Current.HasValidLicense
            End Get
        End Property
        Public Shared ReadOnly Property IsOfflineLogin As Boolean
            Get
                Return Current.IsOfflineLogin
            End Get
        End Property
        Public Shared ReadOnly Property AllowOfflineLogin As Boolean
            Get
                Return Current.AllowOfflineLogin
            End Get
        End Property
        Public Shared ReadOnly Property OfflinePassword As String
            Get
                Return Current.OfflinePassword
            End Get
        End Property
        Public Shared ReadOnly Property IsReceiverLicense As Boolean
            Get
                Return Current.IsReceiverLicense
            End Get
        End Property
        Public Shared ReadOnly Property IsRestrictiveLicense As Boolean
            Get
                Return Current.IsRestrictiveLicense
            End Get
        End Property
        Public Shared ReadOnly Property UsesEncryption As Boolean
            Get
                Return Current.UsesEncryption
            End Get
        End Property
        Public Shared ReadOnly Property RepositoryDirectoryName As String
            Get
                Return Current.RepositoryDirectoryName
            End Get
        End Property
        Public Shared ReadOnly Property AuthorOnly As Boolean
            Get
                Return Current.AuthorOnly
            End Get
        End Property
    End Class

    Public ReadOnly Property Settings As iRepositorySettings
        Get
            Return _settings
        End Get
    End Property
    ''' <summary>The same settings as the program's own settings class (members beyond iRepositorySettings are reached late-bound).</summary>
    Public ReadOnly Property g_oSettings As Object
        Get
            Return _settings
        End Get
    End Property
    Public ReadOnly Property isOfflineLogin As Boolean
        Get
            Return UserAccount.IsOfflineLogin
        End Get
    End Property
    Public ReadOnly Property FIPSEnabled As Boolean
        Get
            Try
                ' Any exception while reading the FIPS policy is treated as FIPS not being
                ' enforced.
                Return Security.Cryptography.CryptoConfig.AllowOnlyFipsAlgorithms
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
#End Region

#Region "Repository files"
    ''' <summary>
    ''' The list and the two lookups describe the same files and must change together, as AddFile
    ''' and LoadFileList do. Path keys are upper-cased, so lookups ignore letter case.
    ''' </summary>
    Friend _repositoryFiles As New List(Of TTRepositoryFile)
    Friend _pathLookup As New Dictionary(Of String, TTRepositoryFile)
    Friend _idLookup As New Dictionary(Of Guid, TTRepositoryFile)

    ''' <summary>
    ''' This is the shape of one entry as serialized in files.dat: path, id and last-modified time.
    ''' </summary>
    Private Class FileEntry
        Public path As String
        Public id As Guid
        Public modified As Date
    End Class

    ''' <summary>Registers a file under its repository id (a new id when Guid.Empty) and saves the list.</summary>
    Public Function AddFile(filePath As String, repositoryId As Guid) As TTRepositoryFile
        ' A path that is already registered returns its existing entry, and the repositoryId
        ' argument is ignored.
        Dim existing = FindRepositoryFileByPath(filePath)
        If existing IsNot Nothing Then Return existing
        ' An empty or already-used id is replaced by a fresh Guid, so ids stay unique; passing an
        ' id owned by another file gives a new id rather than replacing that file.
        If repositoryId = Guid.Empty OrElse _idLookup.ContainsKey(repositoryId) Then repositoryId = Guid.NewGuid
        ' The modified time comes from disk when the file exists, and is the current time
        ' otherwise.
        Dim f As New TTRepositoryFile(filePath, repositoryId, If(File.Exists(filePath), File.GetLastWriteTime(filePath), Now))
        _repositoryFiles.Add(f)
        _pathLookup(UCase(filePath)) = f
        _idLookup(repositoryId) = f
        ' Each add rewrites the whole list file.
        SaveFileList(_repositoryFiles)
        Return f
    End Function

    Public Function FindRepositoryFileByPath(filePath As String) As TTRepositoryFile
        Dim f As TTRepositoryFile = Nothing
        ' A null path skips the lookup and returns Nothing.
        If filePath IsNot Nothing Then _pathLookup.TryGetValue(UCase(filePath), f)
        Return f
    End Function

    Public Function FindRepositoryFileByGUID(id As Guid) As TTRepositoryFile
        Dim f As TTRepositoryFile = Nothing
        _idLookup.TryGetValue(id, f)
        Return f
    End Function

    ''' <summary>The file list (files.dat), encrypted with the account's encryption.</summary>
    Friend Sub SaveFileList(files As List(Of TTRepositoryFile))
        ' Nothing is written until the paths have been set.
        If _repositoryDataDirectory Is Nothing Then Exit Sub
        Dim entries = files.Select(Function(f) New FileEntry With {.path = f.Path, .id = f.RepositoryID, .modified = f._dateModified}).ToList
        Directory.CreateDirectory(_repositoryDataDirectory)
        ' Entries become JSON, then UTF-8 bytes, then are encrypted with the account's encryption
        ' chosen in Initialize, so LoadFileList must run under that same encryption.
        File.WriteAllBytes(_repositoryDataDirectory & "files.dat", TurningFileIO.EncryptData(Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(entries)), TurningFileIO._turningEncryption))
    End Sub

    Friend Sub LoadFileList()
        ' All three collections are cleared first, so a reload never mixes old and new entries;
        ' with no list file the repository starts empty.
        _repositoryFiles.Clear() : _pathLookup.Clear() : _idLookup.Clear()
        Dim listFile = _repositoryDataDirectory & "files.dat"
        If Not File.Exists(listFile) Then Exit Sub
        ' This reverses SaveFileList step by step: decrypt, decode as UTF-8, then parse the JSON.
        Dim json = Text.Encoding.UTF8.GetString(TurningFileIO.DecryptData(File.ReadAllBytes(listFile), TurningFileIO._turningEncryption))
        For Each e In JsonConvert.DeserializeObject(Of List(Of FileEntry))(json)
            ' When entries share an id or a path (ignoring case), the first one read wins and
            ' later duplicates are dropped.
            If _idLookup.ContainsKey(e.id) OrElse _pathLookup.ContainsKey(UCase(e.path)) Then Continue For
            Dim f As New TTRepositoryFile(e.path, e.id, e.modified)
            _repositoryFiles.Add(f)
            _pathLookup(UCase(e.path)) = f
            _idLookup(e.id) = f
        Next
    End Sub
#End Region

End Module
