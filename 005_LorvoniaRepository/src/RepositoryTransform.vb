' Re-encrypts the repository's data files and its listed session archives from one encryption to
' another, and can back them up first and restore them later. The session list comes from
' decrypting discovered.dat with the incoming encryption, so it has to be read before that file is
' rewritten. BackupRepository copies the repository files into Backup\ and stores each session
' archive under a random name, writing the name-to-path map to sessionmap.json. RestoreRepository
' copies everything back through that map and then deletes the backup. The incoming and outgoing
' encryptions live in fields that must be set before any file is read or written.
Imports Ionic.Zip
Imports Turning.TTSessionLibrary
Imports Lorvonia.LorvoniaConstants
Imports Lorvonia.LorvoniaStorageConstants

Public Class RepositoryTransform
    ''' <summary>
    ''' Encryption used to decrypt what is currently on disk; GetAvailableSessionFileList and both
    ''' update methods rely on it being set first.
    ''' </summary>
    Private _incoming As ITurningEncryption
    ''' <summary>
    ''' Encryption applied when files are written back; a value of Nothing is treated the same as
    ''' EncryptionTypes.None for session archives.
    ''' </summary>
    Private _outgoing As ITurningEncryption
    ''' <summary>
    ''' Fixed when the instance is created, from whatever the data directory is at that moment;
    ''' RestoreRepository works it out again.
    ''' </summary>
    Private backupDirectory As String = _repositoryDataDirectory & "Backup\"
    ''' <summary>
    ''' Maps each backup file name (a GUID plus .sessionBackup) to the session path it was copied
    ''' from; only BackupRepository creates it.
    ''' </summary>
    Private sessionBackups As Dictionary(Of String, String)

    Friend Sub New()
    End Sub

    ''' <summary>
    ''' Shared so it can be checked without an instance. It builds the same Backup\ path as the
    ''' field and needs sessionmap.json, which BackupRepository writes last, so a backup that
    ''' stopped partway is not counted.
    ''' </summary>
    Friend Shared ReadOnly Property HasExistingBackup As Boolean
        Get
            Return FileUtilities.Instance.DirectoryExists(_repositoryDataDirectory & "Backup\") AndAlso FileUtilities.Instance.FileExists(_repositoryDataDirectory & "Backup\sessionmap.json")
        End Get
    End Property
    ''' <summary>
    ''' Only stores the two encryptions; nothing is read or written until a list or update method
    ''' runs.
    ''' </summary>
    Friend Sub SetEncryption(ByVal incoming As ITurningEncryption, ByVal outgoing As ITurningEncryption)
        _incoming = incoming
        _outgoing = outgoing
    End Sub

    ''' <summary>
    ''' Returns an empty list when discovered.dat is missing. Otherwise it decrypts the file with
    ''' the incoming encryption and reads each file element inside the files element.
    ''' </summary>
    Friend Function GetAvailableSessionFileList() As List(Of String)
        Dim returnList As List(Of String) = New List(Of String)
        If Not FileUtilities.Instance.FileExists(_repositoryDataDirectory & "discovered.dat") Then
            Return returnList
        End If

        PublicMethods.SetCultureInfo()
        Dim sessionListContent() As Byte = FileUtilities.Instance.FileReadAllBytes(_repositoryDataDirectory & "discovered.dat")
        sessionListContent = TurningFileIO.DecryptData(sessionListContent, _incoming)
        Dim memSession As New IO.MemoryStream(sessionListContent)
        Dim sessionList As Xml.XmlReader
        sessionList = Xml.XmlReader.Create(memSession)

        ' Moves forward to the files element. Any element before it is skipped whole by
        ' ReadOuterXml, so matching names nested in earlier elements are never seen.
        Do While sessionList.Name <> "files" AndAlso Not sessionList.EOF
            If sessionList.NodeType = Xml.XmlNodeType.Element Then
                sessionList.ReadOuterXml()
            Else
                sessionList.Read()
            End If
        Loop
        If Not sessionList.IsEmptyElement Then
            sessionList.Read()
            ' Stops at the first end element or at any node named files, whichever comes first.
            Do While Not sessionList.NodeType = Xml.XmlNodeType.EndElement AndAlso Not sessionList.Name = "files"
                Dim file As String = ""
                Select Case sessionList.Name
                    Case "file"
                        If sessionList.NodeType = Xml.XmlNodeType.Element Then
                            file = XMLMethods.ReadXMLString(sessionList)
                            ' A leading $ or # stands for a base directory. For example
                            ' "$abc.tpzx" becomes the settings-based sessions path followed by
                            ' abc.tpzx, and "#abc.tpzx" becomes DefaultMasterDirectory followed by
                            ' abc.tpzx. Other values are kept as they are.
                            If file.StartsWith("$") Then
                                file = _settingsBasedSessionsPath & file.Substring(1)
                            ElseIf file.StartsWith("#") Then
                                file = DefaultMasterDirectory & file.Substring(1)
                            End If
                            returnList.Add(file)
                        End If
                        sessionList.Read()
                    Case Else
                        ' Not our version
                        XMLMethods.DestroyUnknownNode(sessionList)
                End Select
                XMLMethods.EatWhiteSpace(sessionList)
            Loop
        End If
        memSession.Close()
        PublicMethods.RestoreCultureInfo()
        Return returnList
    End Function

    ''' <summary>
    ''' Lists discovered.dat and courses.dat even when they are missing, because the callers check
    ''' existence, plus every .dat file in the courses directory if that directory exists.
    ''' </summary>
    Friend Function GetEncryptedRepositoryFileList() As List(Of String)
        Dim returnList As List(Of String) = New List(Of String)
        returnList.Add(_repositoryDataDirectory & "discovered.dat")
        returnList.Add(_repositoryDataDirectory & "courses.dat")
        If FileUtilities.Instance.DirectoryExists(_repositoryCoursesPath) Then
            For Each CourseFile As String In FileUtilities.Instance.DirectoryGetFiles(_repositoryCoursesPath, "*.dat")
                returnList.Add(CourseFile)
            Next
        End If
        Return returnList
    End Function

    ''' <summary>
    ''' Adds the plain files that are backed up but never re-encrypted by UpdateRepository;
    ''' "usersettings." is kept exactly as written.
    ''' </summary>
    Friend Function GetAllRepositoryFilesList() As List(Of String)
        Dim returnList As List(Of String) = GetEncryptedRepositoryFileList()
        returnList.Add(_repositoryDataDirectory & "PreviousUploads.dat")
        returnList.Add(_repositoryDataDirectory & "repository.config")
        returnList.Add(_repositoryDataDirectory & "savedsessions.xml")
        returnList.Add(_repositoryDataDirectory & "usersettings.")
        Return returnList
    End Function

    ''' <summary>
    ''' The session list is read before any repository file is rewritten. Reading it afterwards
    ''' would mean decrypting the new discovered.dat with the old encryption. Repository files are
    ''' all handled before session archives.
    ''' </summary>
    Friend Sub UpdateRepository(ByVal incoming As ITurningEncryption, ByVal outgoing As ITurningEncryption)
        SetEncryption(incoming, outgoing)
        Dim AvailableSessions As List(Of String) = GetAvailableSessionFileList()
        Dim REFiles As List(Of String) = GetEncryptedRepositoryFileList()

        For Each File As String In REFiles
            UpdateRepositoryFile(File)
        Next

        For Each File As String In AvailableSessions
            UpdateSessionFile(File)
        Next
    End Sub

    ''' <summary>
    ''' Missing files are skipped. An existing file is read completely, decrypted with the incoming
    ''' encryption, encrypted with the outgoing one and written back to the same path.
    ''' </summary>
    Friend Sub UpdateRepositoryFile(ByVal path As String)
        If FileUtilities.Instance.FileExists(path) Then
            Dim data() As Byte = TurningFileIO.DecryptData(FileUtilities.Instance.FileReadAllBytes(path), _incoming)
            FileUtilities.Instance.SecureFileWrite(path, TurningFileIO.EncryptData(data, _outgoing))
        End If
    End Sub
    ''' <summary>
    ''' Only .tpzx archives are handled, with the extension matched case-insensitively.
    ''' An exception releases the archive and is passed on; until Save runs, the archive on disk
    ''' is unchanged.
    ''' </summary>
    Friend Sub UpdateSessionFile(ByVal path As String)
        If path.EndsWith(".tpzx", StringComparison.CurrentCultureIgnoreCase) AndAlso FileUtilities.Instance.FileExists(path) Then
            Dim output As ZipFile = Nothing
            Dim entry As ZipEntry = Nothing
            Dim filestream As IO.MemoryStream = Nothing
            Try
                output = New ZipFile
                output.AlternateEncoding = System.Text.Encoding.UTF8
                output.AlternateEncodingUsage = ZipOption.AsNecessary
                ' The archive read from disk replaces the object built just above, and its entries
                ' are changed in memory until Save.
                output = ZipFile.Read(path)

                Dim TTSession As Byte() = Nothing
                Dim Metadata As Byte() = Nothing
                Dim Info As Byte() = Nothing
                Dim foundInfo As Boolean = False

                ' Incoming plain archives keep their content as TTSession.xml and Metadata.xml;
                ' encrypted ones keep it as .dat entries next to Info.json.
                If _incoming Is Nothing OrElse _incoming.EncryptionType = EncryptionTypes.None Then
                    ' Entries are only collected during the loop; all adds and removals happen
                    ' after it.
                    For Each entry In output
                        If entry.FileName = "Info.json" Then
                            foundInfo = True
                        End If
                        If entry.FileName = "TTSession.xml" Then
                            filestream = New IO.MemoryStream
                            entry.Extract(filestream)
                            TTSession = filestream.ToArray
                            filestream.Close()
                        End If
                        If entry.FileName = "Metadata.xml" Then
                            filestream = New IO.MemoryStream
                            entry.Extract(filestream)
                            Metadata = filestream.ToArray
                            filestream.Close()
                        End If
                    Next

                    ' Plain to plain: Info.json is removed and the xml entries are written back
                    ' with the same bytes.
                    If _outgoing Is Nothing OrElse _outgoing.EncryptionType = EncryptionTypes.None Then
                        If foundInfo Then
                            output.RemoveEntry("Info.json")
                        End If
                        If TTSession IsNot Nothing Then
                            output.UpdateEntry("TTSession.xml", TTSession)
                        End If
                        If Metadata IsNot Nothing Then
                            output.UpdateEntry("Metadata.xml", Metadata)
                        End If
                    Else
                        ' Plain to encrypted: Info.json is generated from the outgoing encryption,
                        ' and each xml entry is swapped for an encrypted .dat entry of the same
                        ' base name.
                        If foundInfo Then
                            output.UpdateEntry("Info.json", System.Text.UTF8Encoding.UTF8.GetBytes(TurningFileIO.GenerateInfo(_outgoing)))
                        Else
                            output.AddEntry("Info.json", System.Text.UTF8Encoding.UTF8.GetBytes(TurningFileIO.GenerateInfo(_outgoing)))
                        End If
                        If TTSession IsNot Nothing Then
                            output.RemoveEntry("TTSession.xml")
                            output.AddEntry("TTSession.dat", TurningFileIO.EncryptData(TTSession, _outgoing))
                        End If
                        If Metadata IsNot Nothing Then
                            output.RemoveEntry("Metadata.xml")
                            output.AddEntry("Metadata.dat", TurningFileIO.EncryptData(Metadata, _outgoing))
                        End If
                    End If
                Else
                    ' Encrypted input: Info.json is captured as it is, while the .dat entries are
                    ' decrypted with the incoming encryption as they are extracted.
                    For Each entry In output

                        If entry.FileName = "Info.json" Then
                            foundInfo = True
                            filestream = New IO.MemoryStream
                            entry.Extract(filestream)
                            Info = filestream.ToArray
                            filestream.Close()
                        End If
                        If entry.FileName = "TTSession.dat" Then
                            filestream = New IO.MemoryStream
                            entry.Extract(filestream)
                            TTSession = filestream.ToArray
                            TTSession = TurningFileIO.DecryptData(TTSession, _incoming)
                            filestream.Close()
                        End If
                        If entry.FileName = "Metadata.dat" Then
                            filestream = New IO.MemoryStream
                            entry.Extract(filestream)
                            Metadata = filestream.ToArray
                            Metadata = TurningFileIO.DecryptData(Metadata, _incoming)
                            filestream.Close()
                        End If
                    Next

                    If _outgoing Is Nothing OrElse _outgoing.EncryptionType = EncryptionTypes.None Then

                        ' Encrypted to plain: Info.json is still written, generated from the
                        ' outgoing value, and each .dat entry is swapped back for its decrypted
                        ' xml entry.
                        If foundInfo Then
                            output.UpdateEntry("Info.json", System.Text.UTF8Encoding.UTF8.GetBytes(TurningFileIO.GenerateInfo(_outgoing)))
                        Else
                            output.AddEntry("Info.json", System.Text.UTF8Encoding.UTF8.GetBytes(TurningFileIO.GenerateInfo(_outgoing)))
                        End If
                        If TTSession IsNot Nothing Then
                            output.RemoveEntry("TTSession.dat")
                            output.UpdateEntry("TTSession.xml", TTSession)
                        End If
                        If Metadata IsNot Nothing Then
                            output.RemoveEntry("Metadata.dat")
                            output.UpdateEntry("Metadata.xml", Metadata)
                        End If
                    Else

                        ' Encrypted to encrypted: the .dat entries stay in place and only their
                        ' content is replaced with data encrypted under the outgoing encryption.
                        If foundInfo Then
                            output.UpdateEntry("Info.json", System.Text.UTF8Encoding.UTF8.GetBytes(TurningFileIO.GenerateInfo(_outgoing)))
                        Else
                            output.AddEntry("Info.json", System.Text.UTF8Encoding.UTF8.GetBytes(TurningFileIO.GenerateInfo(_outgoing)))
                        End If
                        If TTSession IsNot Nothing Then
                            output.UpdateEntry("TTSession.dat", TurningFileIO.EncryptData(TTSession, _outgoing))
                        End If
                        If Metadata IsNot Nothing Then
                            output.UpdateEntry("Metadata.dat", TurningFileIO.EncryptData(Metadata, _outgoing))
                        End If
                    End If
                End If

                output.Save()
                output.Dispose()
            Catch ex As Exception
                If output IsNot Nothing Then
                    output.Dispose()
                End If
                Throw
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replace changes only the first case-sensitive occurrence of the data directory, so the copy
    ''' lands at the same relative position under Backup\. Overwrite is off, so a file that is
    ''' already there raises an error.
    ''' </summary>
    Private Sub BackupRepositoryFile(ByVal path As String)
        If FileUtilities.Instance.FileExists(path) Then
            FileUtilities.Instance.FileCopy(path, Replace(path, _repositoryDataDirectory, backupDirectory, 1, , CompareMethod.Binary), False)
        End If
    End Sub
    ''' <summary>
    ''' A random name lets sessions from different folders with the same file name share one folder.
    ''' Adding to sessionBackups needs BackupRepository to have created the dictionary first.
    ''' </summary>
    Private Sub BackupSessionFile(ByVal path As String)
        If FileUtilities.Instance.FileExists(path) Then
            Dim bakfile As String = Guid.NewGuid.ToString & ".sessionBackup"
            FileUtilities.Instance.FileCopy(path, backupDirectory & "Sessions\" & bakfile, False)
            sessionBackups.Add(bakfile, path)
        End If
    End Sub

    ''' <summary>
    ''' Sets only the incoming encryption, which it needs to decrypt discovered.dat and list the
    ''' sessions.
    ''' </summary>
    Friend Sub BackupRepository(ByVal original As ITurningEncryption)
        _incoming = original
        sessionBackups = New Dictionary(Of String, String)
        ' Deleting the previous backup first stops the non-overwriting copies from hitting files
        ' left over from an earlier run.
        FileUtilities.Instance.DeleteIfExists(backupDirectory)
        If Not FileUtilities.Instance.DirectoryExists(backupDirectory) Then
            FileUtilities.Instance.CreateDirectory(backupDirectory)
        End If
        If Not FileUtilities.Instance.DirectoryExists(backupDirectory & "Courses\") Then
            FileUtilities.Instance.CreateDirectory(backupDirectory & "Courses\")
        End If
        If Not FileUtilities.Instance.DirectoryExists(backupDirectory & "Sessions\") Then
            FileUtilities.Instance.CreateDirectory(backupDirectory & "Sessions\")
        End If

        Dim AvailableSessions As List(Of String) = GetAvailableSessionFileList()
        Dim REFiles As List(Of String) = GetAllRepositoryFilesList()
        For Each File As String In REFiles
            BackupRepositoryFile(File)
        Next
        For Each File As String In AvailableSessions
            BackupSessionFile(File)
        Next
        ' Written after every copy, so HasExistingBackup only becomes true once all the copies
        ' have finished.
        FileUtilities.Instance.FileWriteAllText(backupDirectory & "sessionmap.json", Newtonsoft.Json.JsonConvert.SerializeObject(sessionBackups))
    End Sub

    ''' <summary>
    ''' Mirrors GetAllRepositoryFilesList under Backup\, with course files taken from
    ''' Backup\Courses\. Entries that were never backed up are filtered out by the caller's
    ''' existence check.
    ''' </summary>
    Private Function GetBackupRepositoryFilesList() As List(Of String)
        Dim returnList As List(Of String) = New List(Of String)
        returnList.Add(backupDirectory & "discovered.dat")
        returnList.Add(backupDirectory & "courses.dat")
        If FileUtilities.Instance.DirectoryExists(backupDirectory & "Courses\") Then
            For Each CourseFile As String In FileUtilities.Instance.DirectoryGetFiles(backupDirectory & "Courses\", "*.dat")
                returnList.Add(CourseFile)
            Next
        End If
        returnList.Add(backupDirectory & "PreviousUploads.dat")
        returnList.Add(backupDirectory & "repository.config")
        returnList.Add(backupDirectory & "savedsessions.xml")
        returnList.Add(backupDirectory & "usersettings.")
        Return returnList
    End Function

    ''' <summary>
    ''' Restores in two passes, repository files and then sessions, overwriting the current files.
    ''' When it finishes, the backup directory is deleted.
    ''' </summary>
    Friend Sub RestoreRepository()
        ' Worked out again from the current data directory, so it matches the location
        ' HasExistingBackup checks.
        backupDirectory = _repositoryDataDirectory & "Backup\"
        sessionBackups = New Dictionary(Of String, String)
        Dim sessionMap As Dictionary(Of String, String) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(FileUtilities.Instance.FileReadAllText(backupDirectory & "sessionmap.json"))
        Dim REFiles As List(Of String) = GetBackupRepositoryFilesList()
        For Each File As String In REFiles
            If FileUtilities.Instance.FileExists(File) Then
                FileUtilities.Instance.FileCopy(File, Replace(File, backupDirectory, _repositoryDataDirectory, 1, , CompareMethod.Binary), True)
            End If
        Next
        ' Each key is a backup file name and each value is the original session path, so every
        ' archive returns to where it was found.
        For Each key As String In sessionMap.Keys
            If FileUtilities.Instance.FileExists(backupDirectory & "Sessions\" & key) Then
                FileUtilities.Instance.FileCopy(backupDirectory & "Sessions\" & key, sessionMap(key), True)
            End If
        Next
        RemoveBackup()
    End Sub

    Friend Sub RemoveBackup()
        TTDirectory.DeleteIfExists(backupDirectory)
    End Sub


    ''' <summary>
    ''' Wraps another exception under the fixed message "Update Failed" and keeps the original as
    ''' its inner exception.
    ''' </summary>
    Public Class RepositoryTransformException
        Inherits Exception
        Public Sub New(ByVal internalException As Exception)
            MyBase.New("Update Failed", internalException)
        End Sub
    End Class
End Class
