' Stand-in for the wyDay AutomaticUpdater control (wyDay.Controls), which is not served: a hidden
' control that does the update work against the server stand-in's product update list. The list's
' address is the one line of client.wyc beside the program (the maker's client.wyc is a file of its
' own update service; here it is this line of text); the product is the container form's.
' A check (ForceCheckForUpdate, or on its own once the container form is loaded, unless UpdateType
' is DoNothing) runs WaitBeforeCheckSecs later from the message loop: UpdateAvailable when the list
' offers this product in a newer version than the form's ProductVersion (Version, Changes), else
' UpToDate; CheckingFailed when the list can't be read. InstallNow then downloads the offered
' update file into a folder of its own under the temp folder (ProgressChanged, then
' ReadyToBeInstalled, or DownloadingOrExtractingFailed); InstallNow once more starts the update's
' command (a program and its arguments, run in that folder) and raises CloseAppNow, as the
' installer needs the program closed. DaysBetweenChecks and Arguments are kept, not used: each
' load checks, and the command restarts nothing.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json.Linq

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
        Private WithEvents _download As New Timer With {.Interval = 1}
        Private _offer As JObject
        Private _folder As String

        Public Property Arguments As String
        Public Property ContainerForm As Form
        Public Property DaysBetweenChecks As Integer = 12
        Public Property GUID As String
        Public Property KeepHidden As Boolean
        Public Property UpdateType As UpdateType
        Public Property WaitBeforeCheckSecs As Integer = 10
        Public Property wyUpdateCommandline As String
        ''' <summary>The version the last check found on offer ("major.minor.patch"), else Nothing.</summary>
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
            If _download.Enabled Then Return False
            _UpdateStepOn = UpdateStepOn.Checking
            _check.Interval = Math.Max(1, WaitBeforeCheckSecs * 1000)
            _check.Start()
            Return True
        End Function

        Private Sub ContainerForm_Load(sender As Object, e As EventArgs)
            If UpdateType <> UpdateType.DoNothing AndAlso UpdateStepOn = UpdateStepOn.[Nothing] Then ForceCheckForUpdate()
        End Sub

        Private Sub _check_Tick(sender As Object, e As EventArgs) Handles _check.Tick
            _check.Stop()
            _UpdateStepOn = UpdateStepOn.[Nothing]
            _Version = Nothing : _Changes = Nothing : _offer = Nothing
            Dim offer As JObject, program = If(ContainerForm, CType(Me, Control))
            Try
                Dim list = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "client.wyc"))(0).Trim()
                Using web As New WebClient
                    offer = JObject.Parse(web.DownloadString(list))("products").OfType(Of JObject).FirstOrDefault(Function(p) p.Value(Of String)("product") = program.ProductName)
                End Using
            Catch ex As Exception
                RaiseEvent CheckingFailed(Me, New FailArgs With {.ErrorTitle = "Checking for updates failed", .ErrorMessage = ex.Message})
                Return
            End Try
            Dim offered = If(offer Is Nothing OrElse offer("version").Type <> JTokenType.Object, Nothing, New Version(offer("version").Value(Of Integer)("major"), offer("version").Value(Of Integer)("minor"), offer("version").Value(Of Integer)("patch")))
            Dim running = New Version(program.ProductVersion.Split("+"c, "-"c, " "c)(0))
            If offered Is Nothing OrElse offered <= running Then
                RaiseEvent UpToDate(Me, New SuccessArgs With {.Version = program.ProductVersion})
                Return
            End If
            _offer = offer
            _Version = offered.ToString()
            _Changes = "<p>" & WebUtility.HtmlEncode(offer.Value(Of String)("name")) & "</p>" &
                If(String.IsNullOrEmpty(offer.Value(Of String)("userGuideUrl")), "", "<p><a href=""" & WebUtility.HtmlEncode(offer.Value(Of String)("userGuideUrl")) & """>" & WebUtility.HtmlEncode(offer.Value(Of String)("userGuideUrl")) & "</a></p>")
            _UpdateStepOn = UpdateStepOn.UpdateAvailable
            RaiseEvent UpdateAvailable(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The offered update file, read in blocks (one progress report each) into its folder.</summary>
        Private Sub _download_Tick(sender As Object, e As EventArgs) Handles _download.Tick
            _download.Stop()
            Try
                Dim url As New Uri(_offer.Value(Of String)("updateFileUrl"))
                _folder = Path.Combine(Path.GetTempPath(), "AutomaticUpdater", GUID & "", _Version)
                Directory.CreateDirectory(_folder)
                Using response = WebRequest.Create(url).GetResponse(), source = response.GetResponseStream(),
                      target = File.Create(Path.Combine(_folder, Path.GetFileName(url.LocalPath)))
                    Dim buffer(8191) As Byte, done As Long, n As Integer
                    Do
                        n = source.Read(buffer, 0, buffer.Length)
                        target.Write(buffer, 0, n)
                        done += n
                        RaiseEvent ProgressChanged(Me, If(response.ContentLength > 0, CInt(done * 100 \ response.ContentLength), 100))
                    Loop While n > 0
                End Using
            Catch ex As Exception
                _UpdateStepOn = UpdateStepOn.UpdateAvailable
                RaiseEvent DownloadingOrExtractingFailed(Me, New FailArgs With {.ErrorTitle = "Downloading the update failed", .ErrorMessage = ex.Message})
                Return
            End Try
            _UpdateStepOn = UpdateStepOn.UpdateReadyToInstall
            RaiseEvent ReadyToBeInstalled(Me, EventArgs.Empty)
        End Sub

        Public Sub Cancel()
            _check.Stop()
            _download.Stop()
            _UpdateStepOn = UpdateStepOn.[Nothing]
            RaiseEvent Cancelled(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Downloads the offered update, or, once it is downloaded, starts its command.</summary>
        Public Function InstallNow() As Boolean
            Select Case UpdateStepOn
                Case UpdateStepOn.UpdateAvailable
                    _UpdateStepOn = UpdateStepOn.DownloadingUpdate
                    _download.Start()
                    Return True
                Case UpdateStepOn.UpdateReadyToInstall
                    Dim command = _offer.Value(Of String)("updateCommand").Trim()
                    Dim split = If(command.StartsWith(""""), command.IndexOf(""""c, 1) + 1, command.IndexOf(" "c))
                    If split <= 0 Then split = command.Length
                    Try
                        Process.Start(New ProcessStartInfo(command.Substring(0, split).Trim(""""c), command.Substring(split).Trim()) With {.WorkingDirectory = _folder, .UseShellExecute = False})
                    Catch ex As Exception
                        RaiseEvent UpdateFailed(Me, New FailArgs With {.ErrorTitle = "Update failed", .ErrorMessage = ex.Message})
                        Return False
                    End Try
                    _UpdateStepOn = UpdateStepOn.[Nothing]
                    RaiseEvent CloseAppNow(Me, EventArgs.Empty)
                    Return True
            End Select
            RaiseEvent UpdateFailed(Me, New FailArgs With {.ErrorTitle = "Update failed", .ErrorMessage = "No update has been found."})
            Return False
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If KeepHidden Then Visible = False
            If ContainerForm IsNot Nothing Then AddHandler ContainerForm.Load, AddressOf ContainerForm_Load
        End Sub
    End Class
End Namespace
