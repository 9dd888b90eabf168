Imports System.IO
Imports Ionic.Zip
Imports System.Text
Imports System.Threading

''' <summary>
''' Wraps .NET file functions to allow the system to be more easily tested.
''' </summary>
''' <remarks></remarks>
Friend Class FileUtilities
    Implements IFileUtilities

    Private Shared _instance As IFileUtilities

    Public Shared ReadOnly Property Instance As IFileUtilities
        Get
            If _instance Is Nothing Then
                _instance = New FileUtilities()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Sets up an override for this class.
    ''' 
    ''' NOTE: For unit-testing purposes only.
    ''' </summary>
    ''' <remarks>Do not make this option available via the "external interface"</remarks>
    Friend Shared Sub Override(overrideObject As IFileUtilities)
        ' This replaces what Instance returns. Code already holding the previous instance
        ' keeps using it.
        _instance = overrideObject
    End Sub

    ''' <summary>
    ''' The private constructor means the only way in is through Instance or Override.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Function FileExists(path As String) As Boolean Implements IFileUtilities.FileExists
        Return File.Exists(path)
    End Function

    Public Sub SecureFileWrite(filename As String, data() As Byte) Implements IFileUtilities.SecureFileWrite
        If File.Exists(filename + ".updated") Then File.Delete(filename + ".updated")
        If File.Exists(filename + ".backup") Then File.Delete(filename + ".backup")
        ' New data goes to .updated before the original is touched, so a failed write leaves
        ' the existing file intact. If the process stops between the two moves, the content
        ' survives in .backup and .updated.
        File.WriteAllBytes(filename + ".updated", data)
        ' File.Move throws when the target exists. That is why leftover .updated and .backup
        ' files are removed before any move.
        If File.Exists(filename) Then FileMove(filename, filename + ".backup")
        FileMove(filename + ".updated", filename)
        File.Delete(filename + ".backup")
    End Sub

    Public Sub FileDelete(filename As String) Implements IFileUtilities.FileDelete
        File.Delete(filename)
    End Sub

    Public Sub FileMove(filename As String, newName As String) Implements IFileUtilities.FileMove
        ' A retry is in place because SQL9 was trying to access files at the same time
        ' almost as quickly as the migration process.
        Dim count As Integer = 1
        Dim retExc As Exception = Nothing
        ' This makes up to five attempts, 10 ms apart. After the fifth failure count is 6 and
        ' the last exception is thrown.
        While count > 0 AndAlso count < 6
            Try
                File.Move(filename, newName)
                count = 0
            Catch ex As Exception
                retExc = ex
                count += 1
                Thread.Sleep(10)
            End Try
        End While
        If count > 0 Then
            Throw retExc
        End If
    End Sub

    Public Sub FileWriteAllText(path As String, data As String) Implements IFileUtilities.FileWriteAllText
        File.WriteAllText(path, data)
    End Sub

    Public Function FileReadAllText(path As String) As String Implements IFileUtilities.FileReadAllText
        Return File.ReadAllText(path)
    End Function

    Public Sub FileWriteAllBytes(path As String, data() As Byte) Implements IFileUtilities.FileWriteAllBytes
        File.WriteAllBytes(path, data)
    End Sub

    Public Function FileReadAllBytes(path As String) As Byte() Implements IFileUtilities.FileReadAllBytes
        Return File.ReadAllBytes(path)
    End Function

    Public Sub FileCopy(oldPath As String, newPath As String, Optional overwrite As Boolean = False) Implements IFileUtilities.FileCopy
        File.Copy(oldPath, newPath, overwrite)
    End Sub

    Public Function CreateFileStream(path As String, mode As FileMode, access As FileAccess) As Stream Implements IFileUtilities.CreateFileStream
        Return New FileStream(path, mode, access)
    End Function

    Public Function GetTurningPointEXEVersion(ByVal filename As String) As Version Implements IFileUtilities.GetTurningPointEXEVersion
        Dim fileDetails As FileVersionInfo = FileVersionInfo.GetVersionInfo(filename)
        Return New Version(fileDetails.FileVersion)
    End Function

    Public Function DirectoryGetFiles(path As String, pattern As String) As String() Implements IFileUtilities.DirectoryGetFiles
        Return Directory.GetFiles(path, pattern)
    End Function

    Public Function DirectoryExists(path As String) As Boolean Implements IFileUtilities.DirectoryExists
        Return Directory.Exists(path)
    End Function

    Public Function DirectoryInfo(path As String) As DirectoryInfo Implements IFileUtilities.DirectoryInfo
        Return New DirectoryInfo(path)
    End Function

    Public Function CreateDirectory(path As String) As DirectoryInfo Implements IFileUtilities.CreateDirectory
        ' log information
        TTLog.LogMessage(TTLog.LogEventType.ActionEvent, "Creating directory '" + path + "'.", Nothing)

        Try
            ' create the directory
            Return Directory.CreateDirectory(path)

        Catch ex As Exception
            ' The original is kept as InnerException, but the thrown type is plain Exception,
            ' so callers catching IOException will not match it.
            Throw New Exception(ex.Message + " Occurred while creating directory '" + path + "'.", ex)
        End Try
    End Function

    Public Sub CopyDirectory(oldPath As String, newPath As String, Optional overwrite As Boolean = False) Implements IFileUtilities.CopyDirectory
        My.Computer.FileSystem.CopyDirectory(oldPath, newPath, overwrite)
    End Sub

    ''' <summary>
    ''' Function to generate a zip file
    ''' </summary>
    ''' <param name="filename">Output filename for the zip file</param>
    ''' <param name="workingDirectory">Location of the data to be zipped</param>
    ''' <remarks></remarks>
    Public Sub GenerateZipFile(filename As String, workingDirectory As String) Implements IFileUtilities.GenerateZipFile

        Dim zipFile As ZipFile = Nothing
        Dim outputStream As New StringWriter

        ' log information
        TTLog.LogTrace(TTLog.LogEventType.ActionEvent, "Generating Zip file", Nothing)

        ' create the zip file
        Try
            ' If we get a failure, we want to report at the top, but put the full details in the log
            zipFile = New ZipFile
            zipFile.AlternateEncoding = System.Text.Encoding.UTF8
            ' UTF-8 is written only for names the default code page cannot hold; plain ASCII
            ' names stay unchanged.
            zipFile.AlternateEncodingUsage = ZipOption.AsNecessary
            ' With Throw, an unreadable source file aborts the save instead of being skipped.
            zipFile.ZipErrorAction = ZipErrorAction.Throw
            zipFile.StatusMessageTextWriter = outputStream

            zipFile.AddDirectory(workingDirectory)
            zipFile.Save(filename)

            zipFile.Dispose()

            ' catch exceptions
        Catch ex As Exception
            ' The Dispose inside Try is skipped when an earlier step fails, so it is repeated
            ' here.
            If zipFile IsNot Nothing Then zipFile.Dispose()

            ' log error and report exceptions
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            ' The stack trace is logged before rethrowing, because Throw ex replaces it with
            ' one starting here.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Function to extract the contents of a Zip file
    ''' </summary>
    ''' <param name="zipFile">Zipped file name</param>
    ''' <param name="output">Location to extract files to</param>
    ''' <remarks></remarks>
    Public Sub ExtractZipFile(zipFile As String, output As String) Implements IFileUtilities.ExtractZipFile

        Dim zip As ZipFile = Nothing

        ' log information
        TTLog.LogTrace(TTLog.LogEventType.ActionEvent, "Unzipping file", Nothing)

        ' unzip
        Try
            ' create the new zip file object
            zip = New ZipFile
            zip.AlternateEncoding = System.Text.Encoding.UTF8
            zip.AlternateEncodingUsage = ZipOption.Always

            ' read the zip file
            zip = Ionic.Zip.ZipFile.Read(zipFile)

            ' extract all files
            zip.ExtractAll(output)

            ' dispose of the zip object
            zip.Dispose()

            ' catch exceptions
        Catch ex As Exception
            If zip IsNot Nothing Then zip.Dispose()

            ' log error and report exceptions
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            Throw ex
        End Try

    End Sub

    Public Sub DeleteIfExists(filename As String) Implements IFileUtilities.DeleteIfExists
        If File.Exists(filename) Then
            ' File.Delete fails on read-only files, so attributes are reset first. The manual
            ' pass over the folder exists because Directory.Delete with recursive set also
            ' fails on read-only entries. A path that is neither a file nor a folder is
            ' ignored.
            File.SetAttributes(filename, FileAttributes.Normal)
            File.Delete(filename)
        ElseIf Directory.Exists(filename) Then
            For Each subDir As String In Directory.GetDirectories(filename)
                DeleteIfExists(subDir)
            Next
            For Each filePath As String In Directory.GetFiles(filename)
                File.SetAttributes(filePath, FileAttributes.Normal)
                File.Delete(filePath)
            Next
            Directory.Delete(filename, True)
        End If
    End Sub

End Class
