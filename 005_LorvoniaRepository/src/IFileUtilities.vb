' Declares the file, directory and zip operations that callers use through one interface rather
' than calling the file system directly. The System.IO import supplies the FileMode, FileAccess,
' Stream and DirectoryInfo types that appear in the signatures.
Imports System.IO

Friend Interface IFileUtilities
    Function FileExists(path As String) As Boolean
    Sub FileDelete(filename As String)
    Sub FileMove(filename As String, newName As String)
    Sub FileWriteAllText(path As String, data As String)
    Function FileReadAllText(path As String) As String
    Sub FileWriteAllBytes(path As String, baBuffer() As Byte)
    Function FileReadAllBytes(path As String) As Byte()
    ''' <summary>
    ''' If the caller leaves out overwrite, False is passed, so the implementation receives an
    ''' explicit no-overwrite request.
    ''' </summary>
    Sub FileCopy(oldPath As String, newPath As String, Optional overwrite As Boolean = False)

    Function CreateFileStream(path As String, mode As FileMode, access As FileAccess) As Stream

    Function DirectoryExists(path As String) As Boolean
    Function DirectoryInfo(path As String) As DirectoryInfo
    Function CreateDirectory(path As String) As DirectoryInfo

    Function DirectoryGetFiles(path As String, pattern As String) As String()
    ''' <summary>
    ''' This optional overwrite flag also defaults to False when the caller omits it.
    ''' </summary>
    Sub CopyDirectory(oldPath As String, newPath As String, Optional overwrite As Boolean = False)

    Sub GenerateZipFile(filename As String, workingDirectory As String)

    Sub ExtractZipFile(zipFile As String, output As String)

    Sub DeleteIfExists(filename As String)
    Sub SecureFileWrite(filename As String, baBuffer() As Byte)

    Function GetTurningPointEXEVersion(path As String) As Version
End Interface
