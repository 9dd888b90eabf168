' Builds a text report of each PowerPoint launch in memory and appends it to a shared log file.
' PrepNewLaunch starts the buffer with a header, RecordExistingProcess and Add append lines, and
' WriteLog flushes the buffer to disk and clears it, so calls must follow that order. GetUsername
' asks the Terminal Services API for a session's domain and user name, and IsCurrentUser compares
' that with the running account.
Imports System.Runtime.InteropServices
Imports CefSharp
Imports CefSharp.WinForms
Imports ephtmltopdf
Imports GemBox.Document
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json
Imports Lorvonia.Repository
Imports TurningAccountLib
Imports TurningPoint.Data
Imports TurningPoint.PointsPower
Imports TurningPoint.PowerPointIntegrator.Properties
Imports TurningPoint.PowerPointIntegrator.Slide
Imports Turning
Imports TurningPoint.TTPowerPoint
Imports TurningPoint.PowerPointIntegrator
Imports Turning.TTSessionLibrary
Imports TurningPoint.SessionComponents
Imports TurningPoint.WordAddIn

Namespace TurningPoint
Public Module PowerPointLaunchLog
    ''' <summary>
    ''' Nothing between launches. Add and WriteLog then do nothing, but RecordExistingProcess adds
    ''' without a check, so PrepNewLaunch must run first.
    ''' </summary>
    Public processData As List(Of String)

    Public Sub PrepNewLaunch()
        processData = New List(Of String)
        processData.Add("============ LAUNCH =======================")
        processData.Add("TimeStamp: " & Now().ToString)
        processData.Add("Current User: " & Environment.UserName)
        processData.Add("TurningPoint Version: " & Application.ProductVersion)
        processData.Add("TurningPoint Location: " & Application.ExecutablePath)
    End Sub

    Public Sub RecordExistingProcess(process As Process)
        If process IsNot Nothing Then
            processData.Add("============ EXISTING PROCESS =============")
            ' Reading details of another process, such as StartTime or MainModule, can throw, for
            ' example when access is denied. The exception text is logged in their place, and the
            ' remaining lines for that process are skipped.
            Try
                processData.Add("User: " & GetUsername(process.SessionId))
                processData.Add("Title: " & process.MainWindowTitle)
                processData.Add("Start Time: " & process.StartTime)
                processData.Add("Arguments: " & process.StartInfo.Arguments)
                processData.Add("Verb: " & process.StartInfo.Verb)
                processData.Add("Location: " & process.MainModule.FileName)
            Catch ex As Exception
                processData.Add("* Exception accessing Process data")
                processData.Add(TTUI.TTExceptionForm.RecursiveExceptionText(ex, 2))
            End Try
        End If

        processData.Add("============================================")
    End Sub

    Public Sub Add(message As String)
        If processData IsNot Nothing Then
            processData.Add(message)
        End If
    End Sub

    Public Sub WriteLog()
        If processData IsNot Nothing Then
            processData.Add("")
            Try
                Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\AlvaTra\TurningPoint\"
                If Not IO.Directory.Exists(folder) Then
                    IO.Directory.CreateDirectory(folder)
                End If

                Dim filename As String = folder & "PowerPointLaunch.log"
                If IO.File.Exists(filename) Then
                    ' A log created more than one month ago is renamed to .archived, replacing any
                    ' earlier archive, and a fresh file is started. For example, a file created 40
                    ' days ago is older than the cutoff and is moved.
                    Dim cutoff As Date = Now().AddMonths(-1)
                    Dim created As Date = IO.File.GetCreationTime(filename)

                    If cutoff > created Then
                        If IO.File.Exists(filename & ".archived") Then
                            IO.File.Delete(filename & ".archived")
                        End If
                        IO.File.Move(filename, filename & ".archived")
                    End If
                End If

                ' AppendAllLines creates the file if it is missing. Any failure is reported to the
                ' application log rather than thrown to the caller.
                IO.File.AppendAllLines(filename, processData.ToArray)
            Catch ex As Exception
                Lorvonia.Repository.TTLog.LogMessage(TTLog.LogEventType.Error, "Failed to write PowerPointLaunch log file", TTUI.TTExceptionForm.RecursiveExceptionText(ex, 2))
            End Try
        End If

        ' Cleared even when writing fails, so later lines are dropped until the next
        ' PrepNewLaunch.
        processData = Nothing
    End Sub

    Public Function IsCurrentUser(process As Process) As Boolean
        'Validate that the found Session belongs to the current User
        Try
            Dim processUser As String = GetUsername(process.SessionId)
            Dim myUser As String = Environment.UserDomainName & "\" & Environment.UserName
            Return processUser = myUser
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Gets a username associated with a given session.  The format is "domain\username".
    ''' </summary>
    ''' <param name="sessionId">The Terminal Service session ID.</param>
    ''' <returns>Returns the "domain\username" string or "SYSTEM" if failed to get username.</returns>
    Private Function GetUsername(sessionId As Integer, Optional prependDomain As Boolean = True) As String
        Dim buffer As IntPtr
        Dim strLen As Integer
        Dim username As String = "SYSTEM"

        ' IntPtr.Zero means the local server. strLen counts bytes including the terminator, so 1
        ' or less means an empty name and SYSTEM is returned.
        If WTSQuerySessionInformation(IntPtr.Zero, sessionId, WtsInfoClass.WTSUserName, buffer, strLen) Then
            If strLen <= 1 Then
                WTSFreeMemory(buffer)
                Return username
            End If
            username = Marshal.PtrToStringAnsi(buffer)
            WTSFreeMemory(buffer)

            ' The domain is prepended only when its query succeeds with a non-empty value;
            ' otherwise the bare user name is returned. Each buffer is freed after it is copied.
            If prependDomain AndAlso WTSQuerySessionInformation(IntPtr.Zero, sessionId, WtsInfoClass.WTSDomainName, buffer, strLen) Then
                If strLen > 1 Then
                    username = Marshal.PtrToStringAnsi(buffer) & "\" & username
                End If
                WTSFreeMemory(buffer)
            End If
        End If
        Return username
    End Function

    <DllImport("Wtsapi32.dll")>
    Private Function WTSQuerySessionInformation(hServer As IntPtr, sessionId As Integer, infoClass As WtsInfoClass, ByRef ppBuffer As IntPtr, ByRef pBytesReturned As Integer) As Boolean
    End Function

    <DllImport("Wtsapi32.dll")>
    Private Sub WTSFreeMemory(pointer As IntPtr)
    End Sub

    ''' <summary>
    ''' These are the native WTS_INFO_CLASS numbers for user and domain name, so they must not be
    ''' renumbered.
    ''' </summary>
    Private Enum WtsInfoClass
        WTSUserName = 5
        WTSDomainName = 7
    End Enum

End Module
End Namespace
