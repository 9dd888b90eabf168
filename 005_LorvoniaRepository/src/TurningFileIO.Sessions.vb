Imports System.IO
Imports System.Xml
Imports Ionic.Zip
Imports Turning.TTSessionLibrary

''' <summary>
''' Session (.tpzx), question list (.tpqx) and participant list (.tplx, .tptx) files: zip
''' archives holding the XML of the session library and the working folder's media. Plain
''' archives hold name.xml; encrypted ones hold name.dat and Info.json naming the encryption
''' (the account's key set, or a password for exported files).
''' </summary>
Partial Public Module TurningFileIO

    ''' <summary>
    ''' Returned by ImportSessionFile; Session is set only when Success is true, and it is left
    ''' Nothing for every error code.
    ''' </summary>
    Public Class LoadSessionFileResult
        Public Enum ResultCode
            Success
            WarningRepositoryFileMissing
            ErrorDecryptionFailed
            ErrorUnauthorizedUser
            ErrorFileNotFound
            ErrorInvalidSession
        End Enum
        Public Property Result As ResultCode
        Public Property Session As TTSession
        Public ReadOnly Property Success As Boolean
            Get
                ' An older-layout file counts as loaded, so LoadSessionFile shows no message for
                ' it.
                Return Result = ResultCode.Success OrElse Result = ResultCode.WarningRepositoryFileMissing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Thrown by ReadArchive for a cancelled password or failed decryption; ImportSessionFile maps
    ''' it to ErrorDecryptionFailed, and LoadParticipantListFile treats it as a silent failure.
    ''' </summary>
    Friend Class DecryptionFailedException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown by ReadArchive when the account cannot supply the key set named in Info.json.
    ''' </summary>
    Friend Class UnauthorizedUserException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' Entry names stored as name.xml (plain) or name.dat (encrypted); ReadArchive returns them
    ''' without the extension, so these are also the dictionary keys.
    ''' </summary>
    Private Const SESSION_ENTRY As String = "TTSession"
    Private Const METADATA_ENTRY As String = "Metadata"
    Private Const QUESTIONLIST_ENTRY As String = "QuestionList"
    Private Const PARTICIPANTLIST_ENTRY As String = "ParticipantList"

#Region "Archive"
    ''' <summary>Writes the entries (name without extension -> bytes) and the folder's files into a new archive at path.</summary>
    Private Sub WriteArchive(path As String, entries As Dictionary(Of String, Byte()), encryption As ITurningEncryption, Optional mediaFolder As String = Nothing)
        ' A Nothing encryption and one of type NONE both give a plain archive with .xml entries
        ' and no Info.json.
        Dim encrypted = encryption IsNot Nothing AndAlso encryption.EncryptionType <> TTEncryptionType.NONE
        Dim folder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
        Directory.CreateDirectory(folder)
        ' The archive is built in a temp file in the target folder and only then moved over path,
        ' so a failed save leaves any existing file untouched.
        Dim temp = IO.Path.Combine(folder, "~" & Guid.NewGuid.ToString("N") & ".tmp")
        Using zip As New ZipFile
            ' Entry names that need non-ASCII characters are stored as UTF-8.
            zip.AlternateEncoding = Text.Encoding.UTF8
            zip.AlternateEncodingUsage = ZipOption.AsNecessary
            ' Only encrypted archives get Info.json; ReadArchive reads its absence as NONE.
            If encrypted Then zip.AddEntry("Info.json", Text.Encoding.UTF8.GetBytes(GenerateInfo(encryption)))
            For Each e In entries
                If encrypted Then
                    zip.AddEntry(e.Key & ".dat", EncryptData(e.Value, encryption))
                Else
                    zip.AddEntry(e.Key & ".xml", e.Value)
                End If
            Next
            If mediaFolder IsNot Nothing AndAlso Directory.Exists(mediaFolder) Then
                ' Subfolders keep their name inside the archive, and ReadArchive later extracts
                ' them back by their "/" path.
                For Each d In Directory.GetDirectories(mediaFolder)
                    zip.AddDirectory(d, IO.Path.GetFileName(d))
                Next
                For Each f In Directory.GetFiles(mediaFolder)
                    ' Root files that look like archive entries are skipped, because ReadArchive
                    ' would take a root .xml, .dat or Info.json as an entry instead of media.
                    If Not IsEntryName(IO.Path.GetFileName(f)) Then zip.AddFile(f, "")
                Next
            End If
            zip.Save(temp)
        End Using
        If File.Exists(path) Then File.Delete(path)
        File.Move(temp, path)
    End Sub

    ''' <summary>
    ''' Reads the archive's entries (name without extension -> plain bytes), extracting its
    ''' folders and other files into mediaFolder. A password archive asks for the password
    ''' (through the repository's prompt) until it fits or the user cancels.
    ''' </summary>
    Private Function ReadArchive(path As String, Optional mediaFolder As String = Nothing) As Dictionary(Of String, Byte())
        ' ImportSessionFile maps this to ErrorFileNotFound.
        If Not File.Exists(path) Then Throw New FileNotFoundException(path)
        Dim raw As New Dictionary(Of String, Byte())(StringComparer.OrdinalIgnoreCase)
        Using zip = ZipFile.Read(path)
            For Each entry In zip
                If entry.IsDirectory Then Continue For
                ' Anything in a subfolder, or a root file that is not an entry name, is media;
                ' without a mediaFolder (participant lists) it is dropped.
                If entry.FileName.Contains("/") OrElse Not IsEntryName(entry.FileName) Then
                    If mediaFolder IsNot Nothing Then entry.Extract(mediaFolder, ExtractExistingFileAction.OverwriteSilently)
                    Continue For
                End If
                Using ms As New MemoryStream
                    entry.Extract(ms)
                    raw(entry.FileName) = ms.ToArray
                End Using
            Next
        End Using
        Dim result As New Dictionary(Of String, Byte())(StringComparer.OrdinalIgnoreCase)
        ' A plain archive has no Info.json, or (made plain by RepositoryTransform) one naming no encryption.
        Dim type As TTEncryptionType = TTEncryptionType.NONE
        Dim id As String = Nothing
        ' type stays NONE unless ReadInfo changes it; the returned identifier is what candidate
        ' encryptions must match.
        If raw.ContainsKey("Info.json") Then id = ReadInfo(Text.Encoding.UTF8.GetString(raw("Info.json")), type)
        Dim encryption As ITurningEncryption = Nothing
        Select Case type
            Case TTEncryptionType.NONE
                encryption = New NoEncryption
            Case TTEncryptionType.PASSWORD
                Dim first = True
                Do
                    ' The identifier check rejects a wrong password without trying to decrypt; the
                    ' prompt repeats with first False until it matches, and an empty answer throws
                    ' DecryptionFailedException.
                    Dim password = Repository.AskPassword(path, first)
                    If String.IsNullOrEmpty(password) Then Throw New DecryptionFailedException("No password given for " & path)
                    Dim candidate = GenerateEncryptionFromPassword(password)
                    If candidate.EncryptionIdentifier = id Then encryption = candidate
                    first = False
                Loop While encryption Is Nothing
            Case Else
                ' The account's current encryption is reused when its identifier matches;
                ' otherwise the key set is fetched by id, and any failure there becomes
                ' UnauthorizedUserException.
                If _turningEncryption IsNot Nothing AndAlso _turningEncryption.EncryptionIdentifier = id Then
                    encryption = _turningEncryption
                Else
                    Try
                        encryption = EncryptionFromKeySet(Repository.UserAccount.GetKeySet(id))
                    Catch ex As Exception
                        Throw New UnauthorizedUserException(ex.Message)
                    End Try
                    If encryption.EncryptionType = TTEncryptionType.NONE Then Throw New UnauthorizedUserException("No key set " & id)
                End If
        End Select
        For Each e In raw
            ' For example, "TTSession.dat" becomes the key "TTSession" after decryption; a
            ' CryptographicException from DecryptData becomes DecryptionFailedException.
            If e.Key.EndsWith(".dat", StringComparison.OrdinalIgnoreCase) Then
                Try
                    result(IO.Path.GetFileNameWithoutExtension(e.Key)) = DecryptData(e.Value, encryption)
                Catch ex As Security.Cryptography.CryptographicException
                    Throw New DecryptionFailedException(ex.Message)
                End Try
            ElseIf type = TTEncryptionType.NONE AndAlso e.Key.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then
                result(IO.Path.GetFileNameWithoutExtension(e.Key)) = e.Value
            End If
        Next
        Return result
    End Function

    ''' <summary>An archive's own entry (Info.json, name.xml, name.dat), not a file of the working folder.</summary>
    Private Function IsEntryName(name As String) As Boolean
        ' "Info.json" must match exactly, while .xml and .dat match in any case.
        Return name = "Info.json" OrElse name.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) OrElse name.EndsWith(".dat", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Runs a save callback against a memory stream and returns what it wrote.
    ''' </summary>
    Private Function Bytes(save As Action(Of Stream)) As Byte()
        Using ms As New MemoryStream
            save(ms)
            Return ms.ToArray
        End Using
    End Function
#End Region

#Region "Sessions"
    Private Function SessionEntries(session As TTSession, metadata As TTSessionMetaData) As Dictionary(Of String, Byte())
        Dim entries As New Dictionary(Of String, Byte())
        entries(SESSION_ENTRY) = Bytes(Sub(s) session.Save(s))
        ' The metadata argument wins over the session's own; when both are Nothing the file gets
        ' no Metadata entry and later loads as WarningRepositoryFileMissing.
        Dim meta = If(metadata, session.MetaData)
        If meta IsNot Nothing Then entries(METADATA_ENTRY) = Bytes(Sub(s) meta.Save(s))
        Return entries
    End Function

    ''' <summary>Saves the session with the account's encryption; on failure the user may retry (also under another name).</summary>
    Public Function SaveSessionFile(session As TTSession, metadata As TTSessionMetaData, fileName As String, Optional askOnFailure As Boolean = True) As Boolean
        Do
            Try
                SaveSessionCore(session, metadata, fileName)
                Return True
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                TTLog.LogMessage(TTLog.LogEventType.Error, "Saving session failed", ex.Message)
                ' With askOnFailure False the first failure returns False; otherwise the loop
                ' repeats only while the user answers Retry.
                If Not askOnFailure OrElse Repository.AskSaveRetry(0, fileName) <> DialogResult.Retry Then Return False
            End Try
        Loop
    End Function

    Public Function SilentSaveSessionFile(session As TTSession, metadata As TTSessionMetaData, fileName As String, Optional register As Boolean = True) As Boolean
        Try
            SaveSessionCore(session, metadata, fileName)
            Return True
        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.Error, "Saving session failed", ex.Message)
            Return False
        End Try
    End Function

    Private Sub SaveSessionCore(session As TTSession, metadata As TTSessionMetaData, fileName As String)
        WriteArchive(fileName, SessionEntries(session, metadata), _turningEncryption, session.WorkingDirectory)
        ' Registration happens only after the archive was written, so a failed write registers
        ' nothing; the id the repository returns is stored back so later saves reuse it.
        Dim known = Repository.AddFile(fileName, ParseId(session.RepositoryID))
        session.RepositoryID = known.RepositoryID.ToString
        session.FileName = fileName
        session.WasSaved = True
        session.MakeClean()
    End Sub

    ''' <summary>A copy for another person: encrypted with the password, or plain when it is empty. Not added to the repository.</summary>
    Public Function ExportSessionFile(session As TTSession, metadata As TTSessionMetaData, password As String, fileName As String, Optional askOnFailure As Boolean = True) As Boolean
        ' Unlike SaveSessionCore, this neither registers the file nor changes the session's
        ' FileName or clean state.
        Try
            Dim encryption As ITurningEncryption = If(String.IsNullOrEmpty(password), CType(New NoEncryption, ITurningEncryption), GenerateEncryptionFromPassword(password))
            WriteArchive(fileName, SessionEntries(session, metadata), encryption, session.WorkingDirectory)
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            TTLog.LogMessage(TTLog.LogEventType.Error, "Exporting session failed", ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Loads a .tpzx into workingPath; metadata, when given, replaces the file's own.</summary>
    Public Function LoadSessionFile(fileName As String, workingPath As String, metadata As TTSessionMetaData) As TTSession
        Dim result = ImportSessionFile(fileName, workingPath, metadata)
        If Not result.Success Then
            Select Case result.Result
                Case LoadSessionFileResult.ResultCode.ErrorDecryptionFailed : Repository.DisplayDecryptionFailedMessage()
                Case LoadSessionFileResult.ResultCode.ErrorUnauthorizedUser : Repository.DisplayUserNotAllowedMessage()
                ' Both a missing file and an invalid session show the corrupted-session message;
                ' in every failure case the returned session is Nothing.
                Case Else : Repository.DisplayCorruptedSessionMessage(fileName)
            End Select
        End If
        Return result.Session
    End Function

    Public Function ImportSessionFile(fileName As String, workingPath As String, metadata As TTSessionMetaData) As LoadSessionFileResult
        Dim result As New LoadSessionFileResult
        Try
            ' The working folder is wiped first so media of a previously loaded session cannot mix
            ' with this one's.
            TTDirectory.DeleteIfExists(workingPath)
            Directory.CreateDirectory(workingPath)
            Dim entries = ReadArchive(fileName, workingPath)
            If Not entries.ContainsKey(SESSION_ENTRY) Then
                result.Result = LoadSessionFileResult.ResultCode.ErrorInvalidSession
                Return result
            End If
            Dim session As New TTSession
            Using ms As New MemoryStream(entries(SESSION_ENTRY))
                session.Load(ms)
            End Using
            ' Given metadata overrides the Metadata entry in the file, which is then not read at
            ' all.
            If metadata IsNot Nothing Then
                session.MetaData = metadata
            ElseIf entries.ContainsKey(METADATA_ENTRY) Then
                Dim meta As New TTSessionMetaData
                Using ms As New MemoryStream(entries(METADATA_ENTRY))
                    meta.Load(ms)
                End Using
                session.MetaData = meta
            End If
            session.FileName = fileName
            session.WorkingDirectory = Repository.Slash(workingPath)
            result.Session = session
            ' A file without the repository's metadata entry is of an older layout (converted on import).
            result.Result = If(session.MetaData Is Nothing, LoadSessionFileResult.ResultCode.WarningRepositoryFileMissing, LoadSessionFileResult.ResultCode.Success)
        Catch ex As FileNotFoundException
            result.Result = LoadSessionFileResult.ResultCode.ErrorFileNotFound
        Catch ex As DecryptionFailedException
            result.Result = LoadSessionFileResult.ResultCode.ErrorDecryptionFailed
        Catch ex As UnauthorizedUserException
            result.Result = LoadSessionFileResult.ResultCode.ErrorUnauthorizedUser
        Catch ex As Exception When TypeOf ex Is ZipException OrElse TypeOf ex Is XmlException OrElse TypeOf ex Is InvalidDataException OrElse TypeOf ex Is IOException
            TTLog.LogMessage(TTLog.LogEventType.Error, "Invalid session file " & fileName, ex.Message)
            result.Result = LoadSessionFileResult.ResultCode.ErrorInvalidSession
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Accepts a Guid or its text; Nothing or unparsable text such as "abc" gives Guid.Empty.
    ''' </summary>
    Friend Function ParseId(id As Object) As Guid
        If TypeOf id Is Guid Then Return DirectCast(id, Guid)
        Dim g As Guid
        If id IsNot Nothing AndAlso Guid.TryParse(CStr(id), g) Then Return g
        Return Guid.Empty
    End Function
#End Region

#Region "Question lists"
    ''' <summary>
    ''' Saved with the account's encryption and the working folder's media, but not registered with
    ''' the repository.
    ''' </summary>
    Friend Sub SaveQuestionList(session As TTSession, fileName As String)
        Dim entries As New Dictionary(Of String, Byte()) From {{QUESTIONLIST_ENTRY, Bytes(Sub(s) session.SaveQuestionList(s))}}
        WriteArchive(fileName, entries, _turningEncryption, session.WorkingDirectory)
        session.FileName = fileName
    End Sub

    ''' <summary>
    ''' No exceptions are caught here; an archive without a QuestionList entry throws
    ''' KeyNotFoundException at the lookup below.
    ''' </summary>
    Friend Function LoadQuestionList(fileName As String, workingPath As String) As TTSession
        TTDirectory.DeleteIfExists(workingPath)
        Directory.CreateDirectory(workingPath)
        Dim entries = ReadArchive(fileName, workingPath)
        Dim session As New TTSession
        Using ms As New MemoryStream(entries(QUESTIONLIST_ENTRY))
            session.LoadQuestionList(ms, Nothing, True)
        End Using
        session.FileName = fileName
        session.WorkingDirectory = Repository.Slash(workingPath)
        Return session
    End Function
#End Region

#Region "Participant lists"
    Private Function ParticipantListBytes(list As TTParticipantList) As Byte()
        Using ms As New MemoryStream
            ' UTF-8 without a byte order mark, and the root element name "participantlist" must
            ' match what ReadParticipantList passes to Load.
            Using writer = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
                writer.WriteStartDocument()
                list.Save(writer, "participantlist")
                writer.WriteEndDocument()
            End Using
            Return ms.ToArray
        End Using
    End Function

    Friend Function ReadParticipantList(data As Byte()) As TTParticipantList
        Dim list As New TTParticipantList
        Using ms As New MemoryStream(data), reader = XmlReader.Create(ms)
            ' Skips the XML declaration so Load starts on the root element.
            reader.MoveToContent()
            list.Load(reader, "participantlist")
        End Using
        Return list
    End Function

    Friend Function ParticipantListToBytes(list As TTParticipantList) As Byte()
        Return ParticipantListBytes(list)
    End Function

    ''' <summary>Saves a participant list (or template, .tptx) encrypted with the password, or plain when it is empty.</summary>
    Public Function SaveParticipantListFileWithPassword(list As TTParticipantList, fileName As String, password As String, saveAsTemplate As Boolean) As Boolean
        Try
            Dim encryption As ITurningEncryption = If(String.IsNullOrEmpty(password), CType(New NoEncryption, ITurningEncryption), GenerateEncryptionFromPassword(password))
            Dim toSave = list
            If saveAsTemplate Then
                ' The byte round trip yields a separate list, so clearing its participants leaves
                ' the caller's list intact.
                toSave = ReadParticipantList(ParticipantListBytes(list))
                toSave.Participants.Clear()
            End If
            ' No media folder is passed, so participant archives hold only the one entry (plus
            ' Info.json when encrypted).
            WriteArchive(fileName, New Dictionary(Of String, Byte()) From {{PARTICIPANTLIST_ENTRY, ParticipantListBytes(toSave)}}, encryption)
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            TTLog.LogMessage(TTLog.LogEventType.Error, "Saving participant list failed", ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Loads a .tplx/.tptx; corrupted is set when the file cannot be read: a damaged file is reported here, a password prompt left unanswered is not.</summary>
    Public Function LoadParticipantListFile(fileName As String, ByRef corrupted As Boolean) As TTParticipantList
        corrupted = False
        Try
            Return ReadParticipantList(ReadArchive(fileName)(PARTICIPANTLIST_ENTRY))
        Catch ex As Exception When TypeOf ex Is DecryptionFailedException OrElse TypeOf ex Is ZipException OrElse TypeOf ex Is XmlException OrElse TypeOf ex Is KeyNotFoundException OrElse TypeOf ex Is IOException
            corrupted = True
            If Not TypeOf ex Is DecryptionFailedException Then Repository.DisplayCorruptedFileMessage(fileName)
            Return Nothing
        End Try
    End Function
#End Region
End Module
