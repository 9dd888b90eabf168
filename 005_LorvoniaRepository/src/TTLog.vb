Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports Newtonsoft.Json

''' <summary>
''' The program's log: messages go to the log viewer (NewLogMessage) and, from level Minimal on,
''' one JSON line each into a dated file in LogDirectory. LogTrace is kept only at level MsgBox.
''' </summary>
Public Module TTLog

    ''' <summary>
    ''' Names that share a number are the same member at run time, so eventType.ToString in Write
    ''' yields one name for each group (for example, one of the seven names valued 4), not
    ''' necessarily the alias the caller wrote.
    ''' </summary>
    Public Enum LogEventType
        Normal = 0
        Info = 0
        Information = 0
        Action = 1
        ActionEvent = 1
        UI = 1
        View = 1
        NAVIGATE = 1
        BusinessEvent = 2
        Warning = 3
        [Error] = 4
        ErrorEvent = 4
        Errors = 4
        internalError = 4
        Exception = 5
        ExceptionThrown = 5
        Debug = 6
        Diagnostic = 6
        Trace = 7
        Verbose = 7
        Method = 7
    End Enum

    ''' <summary>
    ''' Write and LogTrace compare this with &gt;=, so the order None &lt; Minimal &lt; MsgBox is
    ''' what gates file writes and trace messages.
    ''' </summary>
    Public Enum LogEventDetail
        None = 0
        Minimal = 1
        MsgBox = 2
    End Enum

    ''' <summary>
    ''' Newtonsoft serializes these public fields under their own spelling, so each field name is
    ''' also a key in the log file's JSON lines.
    ''' </summary>
    Public Class TTLogMessage
        Public timestamp As String
        Public eventtype As String
        Public level As String
        Public threadId As Integer
        Public name As String
        Public location As String
        Public Data As String
    End Class

    ''' <summary>
    ''' Raised synchronously on the thread that logged, outside the lock; a handler that touches UI
    ''' has to marshal the call itself.
    ''' </summary>
    Public Event NewLogMessage(message As TTLogMessage)

    ''' <summary>
    ''' Guards _recent and _file, which any thread may use through Write.
    ''' </summary>
    Private ReadOnly _lock As New Object
    ''' <summary>
    ''' Keeps the newest RECENT_COUNT messages so TriggerNewLogMessage can replay them to a viewer
    ''' opened later; the 501st message drops the oldest.
    ''' </summary>
    Private ReadOnly _recent As New Queue(Of TTLogMessage)
    Private Const RECENT_COUNT As Integer = 500
    ''' <summary>
    ''' Starts at None: until SetLevel raises it, nothing reaches the file, but messages are still
    ''' queued and raised.
    ''' </summary>
    Private _level As LogEventDetail = LogEventDetail.None
    ''' <summary>
    ''' Nothing before Initialize and after Terminate; Write then skips the file.
    ''' </summary>
    Private _file As String

    ''' <summary>Folder of the log files; set before Initialize to log elsewhere.</summary>
    Public Property LogDirectory As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TurningPoint8", "Logs")

    Public ReadOnly Property LogFile As String
        Get
            Return _file
        End Get
    End Property

    Public Sub Initialize(Optional version As String = Nothing)
        SyncLock _lock
            Directory.CreateDirectory(LogDirectory)
            ' Named by the start time to the second, so two starts within the same second append
            ' to one file.
            _file = Path.Combine(LogDirectory, Format(Now, "yyyy-MM-dd HHmmss") & ".log")
        End SyncLock
        ' Called after the lock is released; Write takes the lock itself.
        LogMessage(LogEventType.Normal, "Log started", version)
    End Sub

    ''' <summary>Closes the current file with the reason and starts a new one.</summary>
    Public Sub Restart(version As String)
        ' Terminate runs first so "Log ended" lands in the old file before _file is cleared;
        ' clearing _recent afterwards means a replay shows only the new log.
        Terminate("RESTART")
        _recent.Clear()
        Initialize(version)
    End Sub

    Public Sub Terminate(reason As String)
        ' Logged before _file is set to Nothing so the closing line is still written to the file
        ' being closed.
        LogMessage(LogEventType.Normal, "Log ended", reason)
        SyncLock _lock
            _file = Nothing
        End SyncLock
    End Sub

    Public Sub SetLevel(level As LogEventDetail)
        _level = level
    End Sub

    Public Sub OpenLogFolder()
        Directory.CreateDirectory(LogDirectory)
        Process.Start(LogDirectory)
    End Sub

    ''' <summary>Sends the messages kept in memory to the handlers again (for a viewer just opened).</summary>
    Public Sub TriggerNewLogMessage()
        Dim items() As TTLogMessage
        SyncLock _lock
            ' The snapshot is enumerated instead of the queue, because a handler that logs would
            ' otherwise change _recent during the loop; it also keeps the lock short.
            items = _recent.ToArray
        End SyncLock
        For Each m In items
            RaiseEvent NewLogMessage(m)
        Next
    End Sub

    Public Sub LogMessage(eventType As LogEventType, Optional name As String = Nothing, Optional data As String = Nothing, <CallerMemberName> Optional location As String = Nothing)
        Write(eventType, name, data, location, LogEventDetail.Minimal)
    End Sub

    Public Sub LogMessage(name As String, Optional data As String = Nothing, <CallerMemberName> Optional location As String = Nothing)
        Write(LogEventType.Normal, name, data, location, LogEventDetail.Minimal)
    End Sub

    Public Sub LogTrace(Optional eventType As LogEventType = LogEventType.Normal, Optional name As String = Nothing, Optional data As String = Nothing, <CallerMemberName> Optional location As String = Nothing)
        ' Only at level MsgBox, and the message is tagged with that level rather than Minimal.
        If _level >= LogEventDetail.MsgBox Then Write(eventType, name, data, location, LogEventDetail.MsgBox)
    End Sub

    Private Sub Write(eventType As LogEventType, name As String, data As String, location As String, level As LogEventDetail)
        Dim m As New TTLogMessage With {.timestamp = Now.ToString("yyyy-MM-dd HH:mm:ss.fff"), .eventtype = eventType.ToString,
            .level = level.ToString, .threadId = Thread.CurrentThread.ManagedThreadId, .name = name, .location = location, .Data = data}
        SyncLock _lock
            _recent.Enqueue(m)
            If _recent.Count > RECENT_COUNT Then _recent.Dequeue()
            ' The file line is written only while a file is open and the level is at least
            ' Minimal, but the message was already queued above.
            If _file IsNot Nothing AndAlso _level >= LogEventDetail.Minimal Then
                Try
                    ' One JSON object per line; the file is opened and closed for each message,
                    ' and an IOException only skips this line.
                    File.AppendAllText(_file, JsonConvert.SerializeObject(m) & Environment.NewLine)
                Catch ex As IOException
                End Try
            End If
        End SyncLock
        RaiseEvent NewLogMessage(m)
    End Sub
End Module
