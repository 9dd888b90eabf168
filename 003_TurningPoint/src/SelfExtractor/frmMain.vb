' Unpacks a zip archive embedded in this program into a folder, after waiting for or stopping
' running processes with set names. The zip library and its native runtime are written from
' embedded resources into a random temp folder and loaded by reflection, so the archive object is
' late-bound. Interactively, the extract button runs Extract on a BackgroundWorker, and the
' completion handler reports the result and opens an optional file. When /dir= is given, Load
' instead runs the move, extraction, message and file open on the UI thread and then closes the
' form. Extract never throws; it stores any error in oError for FinishMessage to read.
#Region "Imports"
Imports System.IO
#End Region

Namespace SelfExtractor
Public Class frmMain

#Region "Variables"
    ''' <summary>
    ''' Outcome of the last Extract or OpenFile: Nothing means success, and the exact message
    ''' "Cancelled" marks a refused overwrite rather than a failure.
    ''' </summary>
    Private oError As Exception

    ''' <summary>
    ''' Set by /s; skips the overwrite prompt and every message box in FinishMessage.
    ''' </summary>
    Private bSilent As Boolean = False
    Private bReplace As Boolean = False
    ''' <summary>
    ''' Set by /passive; only used in command-line mode, to show a progress dialog.
    ''' </summary>
    Private bPassive As Boolean = False

    ''' <summary>
    ''' These three come from /open=, /movefrom= and /moveto= and stay empty when not given.
    ''' </summary>
    Private sOpenFile As String = ""
    Private sMoveFrom As String = ""
    Private sMoveTo As String = ""

    ''' <summary>
    ''' Temp folder made by GetChilkatObject; Cleanup treats empty as "never created".
    ''' </summary>
    Private sLibFolder As String = ""

#End Region

#Region "Zipper"

#Region "Chilkat Stuff"
    ''' <summary>
    ''' Each call makes a new temp folder, writes the native runtime and the managed library into
    ''' it, loads the managed assembly from there and creates a Chilkat.Zip by type name, returning
    ''' Object so callers bind late.
    ''' </summary>
    Private Function GetChilkatObject() As Object
        sLibFolder = Path.Combine(Path.GetTempPath, Path.GetRandomFileName())
        Directory.CreateDirectory(sLibFolder)
        WriteFileFromResource("SelfExtractor.msvcr120.dll", "msvcr120.dll")
        WriteFileFromResource("SelfExtractor.ChilkatDotNet45.dll", "ChilkatDotNet45.dll")
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(Path.Combine(sLibFolder, "ChilkatDotNet45.dll"))
        Return asm.CreateInstance("Chilkat.Zip")
    End Function

    ''' <summary>
    ''' Copies an embedded resource, looked up by full resource name, into sLibFolder under the
    ''' given file name; sLibFolder must already exist.
    ''' </summary>
    Sub WriteFileFromResource(resourceName As String, filename As String)
        Dim stream As UnmanagedMemoryStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)

        ' Read in the unmanaged memory
        Dim fileData() As Byte = New Byte(stream.Length - 1) {}
        stream.Read(fileData, 0, stream.Length)
        File.WriteAllBytes(Path.Combine(sLibFolder, filename), fileData)
    End Sub
#End Region

    ''' <summary>
    ''' Does nothing when no such file exists; an empty path makes GetFullPath throw, which is
    ''' caught into oError.
    ''' </summary>
    Private Sub OpenFile(ByVal filePath As String)
        Try
            If File.Exists(Path.GetFullPath(filePath)) Then
                Process.Start(Path.GetFullPath(filePath))
            End If
        Catch ex As Exception
            oError = ex
        End Try
    End Sub

    Private Sub KillBlockingProcesses()
        Try
            ' Indexing an empty result throws, and the empty catch turns "not running" into a
            ' no-op.
            Dim p As Process = Process.GetProcessesByName("TurningPoint")(0)

            ' If for some reason we have one of our processes running, skip it
            If p.Id = Process.GetCurrentProcess.Id Then p = Process.GetProcessesByName("TurningPoint")(1)

            ' Gives the process up to 5 seconds to exit by itself before killing it.
            If Not p.WaitForExit(5000) Then p.Kill()
        Catch ex As Exception
            ' Ignore
        End Try

        Try
            ' Same pattern for the browser subprocess, with a 1 second wait and only the first
            ' match.
            Dim p As Process = Process.GetProcessesByName("CefSharp.BrowserSubprocess")(0)
            If Not p.WaitForExit(1000) Then p.Kill()
        Catch ex As Exception
            ' Ignore
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread in interactive mode and on the UI thread in command-line mode.
    ''' </summary>
    Private Sub Extract()
        KillBlockingProcesses()

        Try
            oError = Nothing

            ' Controls may only be read on the thread that created them, so from the worker the
            ' text is fetched through Invoke.
            Dim outputfolder As String = If(txtFolder.InvokeRequired, CStr(txtFolder.Invoke(New Func(Of String)(Function() txtFolder.Text))), txtFolder.Text)
            ' For example "D:\Apps\TurningPoint App" gives "D:\Apps\TurningPoint
            ' App\TurningPoint.exe".
            Dim outputfile = outputfolder & "\TurningPoint.exe"

            ' The overwrite prompt appears only when neither /s nor /replace was given and the
            ' executable already exists.
            If Directory.Exists(outputfolder) = True And bSilent = False And bReplace = False Then
                ' Run through testing
                If File.Exists(outputfile) = True Then
                    If MsgBox(Language.DisplayString("TurningPointExists", "TurningPoint"), MsgBoxStyle.YesNo, My.Application.Info.ProductName) = MsgBoxResult.No Then
                        ' FinishMessage matches this exact text to show the cancel message instead
                        ' of the failure one.
                        oError = New Exception("Cancelled")
                        Exit Sub
                    End If
                End If
            End If

            ' CreateDirectory also creates any missing parent folders.
            If Directory.Exists(outputfolder) = False Then
                Directory.CreateDirectory(outputfolder)
            End If

            Dim zip As Object = GetChilkatObject()

            zip.UnlockComponent("YOUR-CHILKAT-UNLOCK-CODE")

            ' The whole archive is read into a byte array so the zip object opens it from memory
            ' without writing it to disk.
            Dim stream As UnmanagedMemoryStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("SelfExtractor.TurningPoint.zip")

            ' Read in the unmanaged memory
            Dim fileData() As Byte = New Byte(stream.Length - 1) {}
            stream.Read(fileData, 0, stream.Length)

            ' Open the zip from memory
            ' Notice that the data is passed here as just a regular
            ' Visual Basic Byte array...
            zip.OpenFromMemory(fileData)

            ' Extract File(s)
            If zip.Extract(outputfolder) = False Then
                ' A false result is reported through oError, the same as a thrown exception.
                oError = New Exception("Extract Failed")
            End If

            zip = Nothing
        Catch ex As Exception
            oError = ex
        End Try

    End Sub

    ''' <summary>
    ''' Removes only the managed library, and does nothing if GetChilkatObject never ran.
    ''' </summary>
    Private Sub Cleanup()
        If sLibFolder <> "" Then
            File.Delete(Path.Combine(sLibFolder, "ChilkatDotNet45.dll"))
        End If
    End Sub

    Private Sub btnExtract_Click(sender As Object, e As EventArgs) Handles btnExtract.Click

        ' Controls are locked before the worker starts so the folder can't change and a second
        ' extraction can't be started.
        ToggleFormControls(False)
        ShowProgress()
        prgUnzip.MarqueeAnimationSpeed = 100
        ' Call Extract asynchronously
        Worker.RunWorkerAsync()

    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim sf As New FolderBrowserDialog
        sf.SelectedPath = txtFolder.Text
        If sf.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The app gets its own subfolder under the chosen folder.
            txtFolder.Text = Path.Combine(sf.SelectedPath, "TurningPoint App")
        End If
    End Sub

    Private Sub Worker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles Worker.DoWork
        ' Called when Worker.RunWorkerAsync is invoked
        ' This is an asynchronous call

        Extract()
    End Sub

    ''' <summary>
    ''' Raised back on the UI thread, so controls can be touched directly here.
    ''' </summary>
    Private Sub Worker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Worker.RunWorkerCompleted
        ' Called after DoWork has completed

        prgUnzip.MarqueeAnimationSpeed = 0

        HideProgress()
        ToggleFormControls(True)
        FinishMessage()
        OpenFile(sOpenFile)

    End Sub

    ''' <summary>
    ''' Nothing is shown in silent mode; only success closes the form, so after a cancel or failure
    ''' the user can try again.
    ''' </summary>
    Private Sub FinishMessage()

        If bSilent = False Then
            If oError Is Nothing Then
                MsgBox(Language.DisplayString("UnzipSuccess"), vbOKOnly, My.Application.Info.ProductName)
                Me.Close()
            Else
                If oError.Message = "Cancelled" Then
                    MsgBox(Language.DisplayString("UnzipCancel"), vbOKOnly, My.Application.Info.ProductName)
                Else
                    MsgBox(Language.DisplayString("UnzipFail"), vbOKOnly, My.Application.Info.ProductName)
                End If
            End If
        End If

    End Sub

#End Region

#Region "Form"

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        Language.LoadLanguage()

        ' Cleared so that only /dir= decides, below, between command-line and interactive mode.
        txtFolder.Text = ""

        ' Only the comparison is lowercased; values keep their case, e.g. "/DIR=D:\Apps" sets
        ' "D:\Apps".
        For Each arg As String In My.Application.CommandLineArgs

            If arg.ToLower.StartsWith("/open=") Then
                sOpenFile = arg.Remove(0, "/open=".Length)
            End If

            If arg.ToLower.StartsWith("/movefrom=") Then
                sMoveFrom = arg.Remove(0, "/movefrom=".Length)
            End If

            If arg.ToLower.StartsWith("/moveto=") Then
                sMoveTo = arg.Remove(0, "/moveto=".Length)
            End If

            If arg.ToLower.StartsWith("/dir=") Then
                txtFolder.Text = arg.Remove(0, "/dir=".Length)
            End If

            If arg.ToLower = "/s" Then
                bSilent = True
            End If

            If arg.ToLower = "/replace" Then
                bReplace = True
            End If


            If arg.ToLower = "/passive" Then
                bPassive = True
            End If


            If (arg.ToLower = "/?") Or (arg.ToLower = "/h") Or (arg.ToLower = "/help") Then
                MsgBox("/?" & vbCr & "/h" & vbCr & "/help" & vbTab & "This Help" & vbCr &
                       "/replace" & vbTab & "Replace" & vbCr &
                       "/passive" & vbTab & "display progress" & vbCr &
                       "/s" & vbTab & "Silent, assumes /replace" & vbCr &
                       "/dir=<Directory Path>" & vbTab & "Extract to location, the directory must exist",
                       vbOKOnly,
                       My.Application.Info.ProductName)
                Me.Close()
            End If

        Next

        ' Non-empty only when /dir= was passed.
        If txtFolder.Text <> "" Then
            ' Silent run

            If bPassive = True Then
                Dim oProgress As New dlgProgress
                ' The dialog runs its own message loop on a background thread, so it stays
                ' responsive while Extract blocks this thread and won't keep the process alive.
                Dim t As New Threading.Thread(AddressOf oProgress.ShowDialog) With {.IsBackground = True}
                t.Start()
            End If

            ' The move runs before extraction; with no /movefrom= it returns without doing
            ' anything.
            MovePath(sMoveFrom, sMoveTo)
            Extract()

            FinishMessage()
            OpenFile(sOpenFile)
            Me.Close()
        Else
            SetFormText()
            txtFolder.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\TurningPoint App"
            HideProgress()
        End If

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is refused while the worker runs, so the window can't close mid-extraction.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Worker.IsBusy Then
            e.Cancel = True
        End If
    End Sub

    Private Sub ShowProgress()

        ' The guard keeps the height change from being applied twice.
        If pnlProgress.Visible = True Then Return

        pnlProgress.Visible = True
        Me.Height = Me.Height + pnlProgress.Height

    End Sub

    Private Sub HideProgress()

        If pnlProgress.Visible = False Then Return

        pnlProgress.Visible = False
        Me.Height = Me.Height - pnlProgress.Height

    End Sub

    Private Sub ToggleFormControls(ByVal enabled As Boolean)
        txtFolder.ReadOnly = Not enabled
        btnBrowse.Enabled = enabled
        btnExtract.Enabled = enabled
        btnClose.Enabled = enabled
    End Sub

    Private Sub SetFormText()
        Me.Text = My.Application.Info.ProductName
        lblDescription.Text = Language.DisplayString("Description", My.Application.Info.ProductName)
        lblUnzipFolder.Text = Language.DisplayString("UnzipToFolder")
        btnExtract.Text = Language.DisplayString("Unzip")
        btnClose.Text = Language.DisplayString("Close")
    End Sub

    ''' <summary>
    ''' The Nothing checks pass for the default empty strings; GetFullPath("") then throws, is
    ''' caught, and File.Exists("") is false, so the method returns.
    ''' </summary>
    Private Sub MovePath(ByVal sFrom As String, ByVal sTo As String)
        If Not IsNothing(sFrom) And Not IsNothing(sTo) Then
            Dim sSource As String = sFrom
            Dim sDest As String = sTo

            Try
                If Not sSource = IO.Path.GetFullPath(sSource) Then
                    sSource = IO.Path.GetFullPath(sSource)
                End If
            Catch ex As Exception
                ' Already full path?  Ignore
            End Try

            ' Exit if no source path
            If Not (IO.File.Exists(sSource) Or IO.Directory.Exists(sSource)) Then Return

            ' Compute full paths
            Try
                If Not sDest = IO.Path.GetFullPath(sDest) Then
                    sDest = IO.Path.GetFullPath(sDest)
                End If
            Catch ex As Exception
                ' Already full path?  Ignore
            End Try

            ' Exit if we already have a dest path
            ' This means some other process has already successfully copied 
            ' or moved our file OR we've done this before (successfully)
            ' so just ignore and keep going
            If (IO.File.Exists(sDest) Or IO.Directory.Exists(sDest)) Then Return

            Try

                ' Create destination path, then move
                IO.Directory.GetParent(sDest).Create()
                ' Directory.Move moves a single file as well as a directory tree.
                IO.Directory.Move(sSource, sDest)

            Catch ex As Exception
                ' A failed move is only written to the console; extraction still goes ahead.
                Console.WriteLine("/MOVEFROM=<path> /MOVETO=<path>) FAILED! {0}", ex.Message)
            End Try
        End If
    End Sub

#End Region

End Class
End Namespace
