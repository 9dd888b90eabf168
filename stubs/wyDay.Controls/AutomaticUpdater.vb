' Stand-in for the wyDay AutomaticUpdater control (wyDay.Controls), which is not served: a plain
' hidden control with no update server. A check ends, once the form's message loop runs, in
' CheckingFailed (no server to ask); installing with no downloaded update ends in UpdateFailed.
Imports System.ComponentModel

Namespace wyDay.Controls
    Public Enum UpdateType
        Automatic = 0 : CheckAndDownload = 1 : OnlyCheck = 2 : DoNothing = 3
    End Enum
    Public Enum UpdateStepOn
        [Nothing] = 0 : Checking = 1 : UpdateAvailable = 2 : DownloadingUpdate = 3 : ExtractingUpdate = 4 : UpdateDownloaded = 5 : UpdateReadyToInstall = 6
    End Enum

    Public Class FailArgs
        Inherits EventArgs
        Public Property ErrorTitle As String
        Public Property ErrorMessage As String
    End Class
    Public Class SuccessArgs
        Inherits EventArgs
        Public Property Version As String
    End Class

    Public Delegate Sub FailHandler(sender As Object, e As FailArgs)
    Public Delegate Sub SuccessHandler(sender As Object, e As SuccessArgs)
    Public Delegate Sub UpdateProgressChanged(sender As Object, progress As Integer)

    Public Class AutomaticUpdater
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents _check As New Timer

        Public Property Arguments As String
        Public Property ContainerForm As Form
        Public Property DaysBetweenChecks As Integer = 12
        Public Property GUID As String
        Public Property KeepHidden As Boolean
        Public Property UpdateType As UpdateType
        Public Property WaitBeforeCheckSecs As Integer = 10
        Public Property wyUpdateCommandline As String
        ''' <summary>What a check found: none here, as there is no update server.</summary>
        Public ReadOnly Property Version As String
        Public ReadOnly Property Changes As String
        Public ReadOnly Property UpdateStepOn As UpdateStepOn

        Public Event Cancelled As EventHandler
        Public Event CheckingFailed As FailHandler
        Public Event CloseAppNow As EventHandler
        Public Event DownloadingOrExtractingFailed As FailHandler
        Public Event ProgressChanged As UpdateProgressChanged
        Public Event ReadyToBeInstalled As EventHandler
        Public Event UpdateAvailable As EventHandler
        Public Event UpdateFailed As FailHandler
        Public Event UpdateSuccessful As SuccessHandler
        Public Event UpToDate As SuccessHandler

        Public Sub New()
            Visible = False
        End Sub

        ''' <summary>Starts a check; its outcome is raised from the message loop.</summary>
        Public Function ForceCheckForUpdate(Optional recheck As Boolean = False) As Boolean
            _UpdateStepOn = UpdateStepOn.Checking
            _check.Interval = Math.Max(1, WaitBeforeCheckSecs * 1000)
            _check.Start()
            Return True
        End Function

        Private Sub _check_Tick(sender As Object, e As EventArgs) Handles _check.Tick
            _check.Stop()
            _UpdateStepOn = UpdateStepOn.[Nothing]
            RaiseEvent CheckingFailed(Me, New FailArgs With {.ErrorTitle = "Checking for updates failed", .ErrorMessage = "No update server is set up."})
        End Sub

        Public Sub Cancel()
            _check.Stop()
            _UpdateStepOn = UpdateStepOn.[Nothing]
            RaiseEvent Cancelled(Me, EventArgs.Empty)
        End Sub

        Public Function InstallNow() As Boolean
            If UpdateStepOn <> UpdateStepOn.UpdateReadyToInstall Then
                RaiseEvent UpdateFailed(Me, New FailArgs With {.ErrorTitle = "Update failed", .ErrorMessage = "No update has been downloaded."})
                Return False
            End If
            Return True
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If KeepHidden Then Visible = False
        End Sub
    End Class
End Namespace
