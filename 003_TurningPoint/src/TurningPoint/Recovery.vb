Imports System.IO
Imports Lorvonia.Repository

Namespace TurningPoint
''' <summary>
''' A polling run that ended without handing its results back (PowerPoint or the program closed
''' abnormally) leaves its session in the active-session folder, where Repository.ProcessUpdates
''' saves it into the repository. CheckForRecoveryData runs first and keeps a dated copy of that
''' session in the session backup folder, so the responses survive a save that fails.
''' </summary>
Public Module Recovery
    Public Function CheckForRecoveryData() As Boolean
        Dim sessionFile As String = Repository.ActiveSessionPath & "TTSession.xml"
        If Not File.Exists(sessionFile) Then Return False
        Try
            Directory.CreateDirectory(Repository.RepositoryBackupDirectory)
            Dim backupFile As String = Repository.RepositoryBackupDirectory & Format(Now, "yyyyMMddHHmmss") & " TTSession.xml"
            File.Copy(sessionFile, backupFile, True)
            TTLog.LogMessage(TTLog.LogEventType.Information, "Recovered session data of an interrupted polling run", backupFile)
            Return True
        Catch ex As IOException
            TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function
End Module
End Namespace
