Imports System.IO
Imports Microsoft.VisualBasic.ApplicationServices
Imports TTUI

Namespace My
    
    Partial Class MyApplication
    Public Property Terminating As Boolean = False


#Region " Event Log "

        Private Sub MyApplication_NetworkAvailabilityChanged(sender As Object, e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
        End Sub

        Private Sub MyApplication_Shutdown(sender As Object, e As System.EventArgs) Handles Me.Shutdown
       
            'Cleanup on shutdown
            Common.UpdateQuestionTipIndex()
            Common.Terminate()

        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
         
            'Make sure we don't default to an executable directory that is one level
            'above the main program files, if this happens, exit program cleanly
            Dim di As DirectoryInfo = Directory.GetParent(System.Windows.Forms.Application.ExecutablePath)

            ' The executable's folder has no parent only when it is a drive root, for example
            ' C:\tool.exe gives C:\, so the program is refused there.
            If (di Is Nothing) OrElse (di IsNot Nothing AndAlso di.Parent Is Nothing) Then
                'Probably installed as desktop shortcut, not just copied to a folder
                TTMsgBox.ShowForm("TurningPoint cannot create the files necessary to run the program. Please move all program files into a folder and try again.", MsgBoxStyle.OkOnly)

                ' Cancel the startup to whole application quits
                e.Cancel = True
                ' Returning here keeps PreInitialize from running once startup has been cancelled.
                Return
            End If

            'Call global pre/post-initialization function
            Common.PreInitialize()

            ' The licence is asked for only on relative installs, and only until it has been
            ' accepted once.
            If Common.g_oSettings.InstallType = TCSettings.eInstallType.Relative AndAlso Not Common.g_oSettings.AcceptedEULA Then
                Dim eula As New frmEULA()

                If eula.ShowDialog() = DialogResult.OK Then
                    Common.g_oSettings.AcceptedEULA = True
                Else
                    ' Cancel the startup to whole application quits
                    e.Cancel = True
                End If
            End If

        End Sub


#End Region

        ''' <summary>
        ''' Because the application is single-instance, this runs in the copy already open. Only a
        ''' single argument is taken as a file. None or several are ignored.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(sender As Object, e As StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            'Allow a file to be opened into existing app from explorer double-click
            If e.CommandLine.Count = 1 Then
                Common.OpenFileHandler(e.CommandLine(0), True)
            End If
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' Once terminating, errors end the application instead of showing the error form.
            If Terminating Then
                e.ExitApplication = True
            Else
                TTExceptionForm.Display(e.Exception)
            End If
        End Sub


    End Class


End Namespace
