' Handles the application lifecycle. Startup checks the executable's location, sets TLS and the
' working directory, then runs pre-initialization and login, and exits if either fails. Later
' launches pass a single file to the running instance. Shutdown releases CefSharp before the
' common layer terminates.
Imports System.IO
Imports CefSharp
Imports Common = TurningPoint.Common
Imports TurningPoint.Common
Imports Lorvonia.Repository
Imports TTUI


Namespace My
Partial Class MyApplication

    ''' <summary>
    ''' When True, any unhandled exception closes the application without being logged or shown.
    ''' </summary>
    Public Property Terminating As Boolean = False

    Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
        Cef.Shutdown()
        Common.Terminate()
    End Sub

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        Common.ExecutionCommandLine = e.CommandLine
        Dim root As DirectoryInfo = Directory.GetParent(System.Windows.Forms.Application.ExecutablePath)
        ' Startup needs both the executable's folder and a parent folder above it; otherwise an
        ' error is shown and startup is cancelled.
        If root Is Nothing OrElse (root IsNot Nothing AndAlso root.Parent Is Nothing) Then
            TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.LaunchErrorCannotCreate, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
            e.Cancel = True
            Return
        End If

        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12

        ' Relative paths then resolve against the executable's folder; a failure to change it is
        ' ignored and startup continues.
        Try
            Directory.SetCurrentDirectory(root.FullName)
        Catch ex As Exception
        End Try

        If Common.PreInitialize = True Then
            'Prompt for password if required to gain access to this application
            If Not Common.Login() Then
                ' Uses the same order as the Shutdown handler, so CefSharp is released before the
                ' common layer terminates.
                Cef.Shutdown()
                Common.Terminate()
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If

        ' Any cancellation ends the process at once with exit code 0.
        If e.Cancel = True Then
            Environment.Exit(0)
        End If
    End Sub

    Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
        ' Only a relaunch with exactly one argument is forwarded, as a file to open; other
        ' argument counts are ignored.
        If e.CommandLine.Count = 1 Then
            Common.OpenFileHandler(e.CommandLine.Item(0), True)
        End If
    End Sub

    Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
        If Terminating = True Then
            e.ExitApplication = True
        ElseIf e.Exception.Message.Contains("ScreenReaderApi.dll") Then
            TTLog.LogMessage(TTLog.LogEventType.Warning, e.Exception.Message, e.Exception.StackTrace)
            e.ExitApplication = False
        Else
            TTLog.LogMessage(TTLog.LogEventType.Warning, e.Exception.Message, e.Exception.StackTrace)
            TTExceptionForm.Display(e.Exception, My.Resources.Localization.UnknownError)
        End If
    End Sub

End Class
End Namespace
