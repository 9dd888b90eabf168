' Holds the application's shared state and start-up, shutdown and file-handling routines.
' PreInitialize loads settings and prepares the repository, style and log; Initialize then starts
' response devices and charts; Terminate saves settings and shuts both down. LaunchPPT swaps the
' add-in registry entries and starts the POWERPNT process, and the Exited handler restores the
' remembered entry when that process ends. When the pipe server reports a client, the main form is
' hidden while the show bar runs and is brought back by AfterPollingApplication. OpenFileHandler
' imports files opened through the per-user associations that AssociateFileExtensions writes.
Imports System.Security.Principal
Imports System.Text
Imports TurningPointShowbar
Imports System.Threading
Imports System.Globalization
Imports System.Web
Imports Turning.TTCore.TTImport
Imports System.Xml
Imports Lorvonia.Repository

Namespace ValraRo
''' <summary>
''' Module members are shared process-wide, so the globals below are seen by every form and handler
''' that reads them.
''' </summary>
Module Common
    ''' <summary>
    ''' Main window used by the file handler and the pipe and polling routines; it must be assigned
    ''' before any of them run.
    ''' </summary>
    Friend g_frmMainNew As frmMainNew
    Friend g_oSession As Turning.TTSessionLibrary.TTSession
    ''' <summary>
    ''' g_NewQuestionList must be set every time prior to opening the add questions dialog
    ''' when cancel is pressed rename the existing questionlist back else set the name correctly
    ''' </summary>
    Friend g_NewQuestionList As Turning.TTSessionLibrary.TTSession = Nothing

    ''' <summary>
    ''' Declared WithEvents so that g_oPPTProcess_Exited runs when the process started by LaunchPPT
    ''' ends; replacing the reference moves the handler to the new process.
    ''' </summary>
    Friend WithEvents g_oPPTProcess As System.Diagnostics.Process
    ''' <summary>
    ''' Declared WithEvents so that g_oPipeServer_ClientConnected is wired to this server's
    ''' ClientConnected event.
    ''' </summary>
    Friend WithEvents g_oPipeServer As Lorvonia.TTNamedPipe.TTPipeServer
    ''' <summary>
    ''' Registry path of the add-in key that LaunchPPT deleted while it had LoadBehavior 3; an empty
    ''' string means nothing is to be restored on exit.
    ''' </summary>
    Friend g_sTPReg As String
    ''' <summary>
    ''' Set by LaunchPPT and checked together with g_sTPReg by the Exited handler before it
    ''' re-creates the key.
    ''' </summary>
    Friend g_bRestoreTPReg As Boolean = False
    Friend g_oAppPath As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' When True, the main form is closed after a polling client finishes instead of being shown
    ''' again.
    ''' </summary>
    Friend g_bServerMode As Boolean = False
    Friend m_ofrmPresenterCardPair As PresenterCardPair = Nothing
    Friend Const EXPERT_PDF_LICENSE As [String] = "YOUR_EXPERTPDF_LICENSE_KEY"

    ''' <summary>
    ''' Win32 ShowWindow, used with SW_RESTORE to bring a minimized main window back before a file
    ''' is handled.
    ''' </summary>
    Declare Function ShowWindow Lib "user32" Alias "ShowWindow" (ByVal hWnd As IntPtr, ByVal nCmdShow As Int64) As Int64
    Const SW_RESTORE As Integer = 9
    ''' <summary>
    ''' Returns True only when the process was started. Any failure before the start returns False:
    ''' PowerPoint not found and the user cancels or picks a missing file, an instance already
    ''' running, or Start throwing. Question list and course info go to the show bar first, even on
    ''' a failed launch.
    ''' </summary>
    Public Function LaunchPPT(Optional ByVal sQuestionList As String = Nothing, Optional ByVal oCourseInfo As Lorvonia.Repository.TTCourseInfo = Nothing) As Boolean
        Dim reg As New TTRegisterAddIn.RegisterAddIn
        Dim sPath As String = reg.PPTPath
        TurningPointShowbar.TPShowBar.SetInformation(sQuestionList, oCourseInfo)
        ' The registered path may be stale, so the user is asked to locate the executable; a
        ' chosen file that does not exist also aborts.
        If Not System.IO.File.Exists(sPath) Then
            TTUI.TTMsgBox.ShowForm("Could not find POWERPNT.EXE.  Please specify where Microsoft PowerPoint is installed.", MsgBoxStyle.Exclamation)
            Dim OpenFileDialog As New OpenFileDialog
            OpenFileDialog.Filter = "Microsoft PowerPoint (POWERPNT.EXE)|POWERPNT.EXE"
            OpenFileDialog.InitialDirectory = "C:\Program Files\"
            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return False
            Else
                sPath = OpenFileDialog.FileName
                If Not System.IO.File.Exists(sPath) Then
                    Return False
                End If
            End If
        End If
        Dim PPTProcessArray() As System.Diagnostics.Process
        ' Any running instance aborts the launch before the registry or the restore flags are
        ' changed.
        PPTProcessArray = System.Diagnostics.Process.GetProcessesByName("POWERPNT")
        If PPTProcessArray.Length > 0 Then
            TTUI.TTMsgBox.ShowForm("TurningPoint has detected an open version of PowerPoint. You must close out of PowerPoint before proceeding into 'PowerPoint Polling'")
            Return False
        End If
        ' Both restore fields are cleared so that a previous launch's entry cannot be restored by
        ' this launch's Exited event.
        g_bRestoreTPReg = False
        g_sTPReg = ""
        ' Each registry step has its own Try so that a failure on one key does not stop the
        ' others. The two older add-in keys are deleted whatever their LoadBehavior. If both had
        ' LoadBehavior "3", g_sTPReg keeps the second path, the one with the leading underscore.
        Try
            Dim RegKey As Microsoft.Win32.RegistryKey
            RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\PowerPoint\Addins\TurningPoint.Connect", False)
            If Not RegKey Is Nothing Then
                If RegKey.GetValue("LoadBehavior") = "3" Then
                    g_bRestoreTPReg = True
                    g_sTPReg = "Software\Microsoft\Office\PowerPoint\Addins\TurningPoint.Connect"
                End If
                RegKey.Close()
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\PowerPoint\Addins\TurningPoint.Connect")
            End If
        Catch Ex As Exception

        End Try
        Try
            Dim RegKey As Microsoft.Win32.RegistryKey
            RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\PowerPoint\Addins\_TurningPoint.Connect", False)
            If Not RegKey Is Nothing Then
                If RegKey.GetValue("LoadBehavior") = "3" Then
                    g_bRestoreTPReg = True
                    g_sTPReg = "Software\Microsoft\Office\PowerPoint\Addins\_TurningPoint.Connect"
                End If
                RegKey.Close()
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\Microsoft\Office\PowerPoint\Addins\_TurningPoint.Connect")
            End If
        Catch Ex As Exception

        End Try
        ' Registers the add-in key this launch needs with LoadBehavior 3; it is written after the
        ' old keys are removed and before the process starts, so it is in place when the process
        ' starts.
        Try
            Dim RegKey As Microsoft.Win32.RegistryKey
            RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\PowerPoint\Addins\_TurningPoint5.Connect")
            RegKey.SetValue("Description", "TurningPoint")
            RegKey.SetValue("FriendlyName", "TurningPoint")
            RegKey.SetValue("LoadBehavior", 3)
            RegKey.Close()
        Catch Ex As Exception

        End Try

        ' Disposes the previous process object so that only the current launch raises Exited.
        If Not g_oPPTProcess Is Nothing Then
            g_oPPTProcess.Dispose()
            g_oPPTProcess = Nothing
        End If
        g_oPPTProcess = New System.Diagnostics.Process
        g_oPPTProcess.StartInfo.FileName = sPath
        ' "/c" is passed only when a non-empty question list was given; Nothing or "" starts the
        ' process with no arguments.
        If Not sQuestionList Is Nothing AndAlso sQuestionList.Length > 0 Then
            g_oPPTProcess.StartInfo.Arguments = "/c"
        End If
        ' Without this the Exited event is not raised and the deleted add-in key would not be
        ' restored.
        g_oPPTProcess.EnableRaisingEvents = True
        Dim bAmElevated As Boolean
        Dim tpPrincipal As WindowsPrincipal = New WindowsPrincipal(WindowsIdentity.GetCurrent())
        bAmElevated = tpPrincipal.IsInRole(WindowsBuiltInRole.Administrator)
        ' An administrator token on an OS with major version 6 or later starts the process with
        ' the "runas" verb.
        If bAmElevated = True AndAlso System.Environment.OSVersion.Version.Major >= 6 Then
            g_oPPTProcess.StartInfo.Verb = "runas"
        End If
        ' A failed start returns False without showing the progress form.
        Try
            g_oPPTProcess.Start()
        Catch ex As Exception
            Return False
        End Try
        TurningPointShowbar.TPShowBar.DisplayProgressForm("Opening PowerPoint Polling...")
        Return True
    End Function
    ''' <summary>
    ''' Writes per-user (HKCU\Software\Classes) associations for six extensions. Each extension's
    ''' default value names a ProgID, and that ProgID's shell\open\command runs this executable with
    ''' the file in quotes, for example "C:\App\app.exe" "%1". Keys that already exist are opened
    ''' and overwritten, so calling this again is harmless. A null key from CreateSubKey skips that
    ''' step.
    ''' </summary>
    Public Sub AssociateFileExtensions()
        '// Associate the .TPZX extension with TurningPoint
        Dim RegKey As Microsoft.Win32.RegistryKey
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\.tpzx")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.Session")
            RegKey.Close()
        End If
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.Session")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.Session", Microsoft.Win32.RegistryValueKind.String)
            RegKey.CreateSubKey("shell\open\command").SetValue("", """" + Windows.Forms.Application.ExecutablePath + """ ""%1"" ", Microsoft.Win32.RegistryValueKind.ExpandString)
            RegKey.Close()
        End If

        '// Associate the .TPQX extension with TurningPoint
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\.tpqx")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.QuestionList")
            RegKey.Close()
        End If
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.QuestionList")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.QuestionList", Microsoft.Win32.RegistryValueKind.String)
            RegKey.CreateSubKey("shell\open\command").SetValue("", """" + Windows.Forms.Application.ExecutablePath + """ ""%1"" ", Microsoft.Win32.RegistryValueKind.ExpandString)
            RegKey.Close()
        End If

        '// Associate the .TPLX extension with TurningPoint
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\.tplx")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.ParticipantList")
            RegKey.Close()
        End If
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.ParticipantList")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.ParticipantList", Microsoft.Win32.RegistryValueKind.String)
            RegKey.CreateSubKey("shell\open\command").SetValue("", """" + Windows.Forms.Application.ExecutablePath + """ ""%1"" ", Microsoft.Win32.RegistryValueKind.ExpandString)
            RegKey.Close()
        End If

        '// Associate the .TPTX extension with TurningPoint
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\.tptx")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.ParticipantListTemplate")
            RegKey.Close()
        End If
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.ParticipantListTemplate")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.ParticipantListTemplate", Microsoft.Win32.RegistryValueKind.String)
            RegKey.CreateSubKey("shell\open\command").SetValue("", """" + Windows.Forms.Application.ExecutablePath + """ ""%1"" ", Microsoft.Win32.RegistryValueKind.ExpandString)
            RegKey.Close()
        End If

        '// Associate the .TPS extension with TurningPoint
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\.tps")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.Standards")
            RegKey.Close()
        End If
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.Standards")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.Standards", Microsoft.Win32.RegistryValueKind.String)
            RegKey.CreateSubKey("shell\open\command").SetValue("", """" + Windows.Forms.Application.ExecutablePath + """ ""%1"" ", Microsoft.Win32.RegistryValueKind.ExpandString)
            RegKey.Close()
        End If

        '// Associate the .TPEX extension with TurningPoint
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\.tpex")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.Schemes")
            RegKey.Close()
        End If
        RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.Schemes")
        If Not RegKey Is Nothing Then
            RegKey.SetValue("", "TurningPoint.Schemes", Microsoft.Win32.RegistryValueKind.String)
            RegKey.CreateSubKey("shell\open\command").SetValue("", """" + Windows.Forms.Application.ExecutablePath + """ ""%1"" ", Microsoft.Win32.RegistryValueKind.ExpandString)
            RegKey.Close()
        End If
    End Sub
    ''' <summary>
    ''' Handles a file passed in by the shell association, picking the branch by its upper-cased
    ''' extension. Each branch returns early if IsTabContentOpen reports open content, and most ask
    ''' for OK first. A name not ending in any listed extension does nothing after the window is
    ''' restored.
    ''' </summary>
    Public Sub OpenFileHandler(ByVal sFile As String, ByVal bAppRunning As Boolean)
        Dim oTempFile As TTRepositoryFile

        ' The main form is hidden while a polling client is connected, so a hidden form means
        ' polling is running and the file is refused.
        If Not g_frmMainNew.Visible Then
            TTUI.TTMsgBox.ShowForm("This file can not be opened while in the polling application. Please close the polling application and try again.")
            Exit Sub
        End If

        ShowWindow(g_frmMainNew.Handle, SW_RESTORE)
        g_frmMainNew.Activate()
        ' Lets the restore and activation paint before any message box appears over the window.
        Application.DoEvents()

        If sFile.ToUpper().EndsWith(".TPZX") Then
            If g_frmMainNew.IsTabContentOpen(False, True) Then Return
            If TTUI.TTMsgBox.ShowForm("TurningPoint will attempt to import the selected Session.", MsgBoxStyle.OkCancel) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim result As FileIO.FileImportResult = FileIO.ImportSession(sFile)
            If (result.ImportCondition = frmSessionImport.ImportConditions.InvalidSession) Then
                Lorvonia.Repository.Repository.DisplayCorruptedSessionMessage()
            Else
                ' The import reports a new path when it copied the session; when it did not, the
                ' repository entry is looked up by the original path.
                If (result.NewFile Is Nothing OrElse result.NewFile = "") Then
                    oTempFile = Lorvonia.Repository.Repository.FindRepositoryFileByPath(sFile)
                Else
                    oTempFile = Lorvonia.Repository.Repository.FindRepositoryFileByPath(result.NewFile)
                End If
                If Not oTempFile Is Nothing Then
                    Dim oSessionInfo As Lorvonia.Repository.TTSessionInfo = Lorvonia.Repository.Repository.FindSessionInfoByRepositoryID(oTempFile.RepositoryID)
                    g_frmMainNew.ShowDataManagerTab(False, oSessionInfo)
                    g_frmMainNew.RefreshCourseView()
                End If
            End If
        ElseIf sFile.ToUpper().EndsWith(".TPQX") Then
            Dim nNewQuestionList As Turning.TTSessionLibrary.TTSession

            If g_frmMainNew.IsTabContentOpen(True, False) Then Return
            If TTUI.TTMsgBox.ShowForm("TurningPoint will attempt to move this Question List file to the TurningPoint Content folder.", MsgBoxStyle.OkCancel) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' The target name is the part after the last backslash, for example C:\a\b.tpqx gives
            ' b.tpqx; with no backslash, LastIndexOf gives -1 and the whole string is used. A file
            ' with that name already in the question list folder is loaded from there instead of
            ' being imported again.
            If IO.File.Exists(Lorvonia.Repository.Repository.QuestionListDirectory + sFile.Substring(sFile.LastIndexOf("\") + 1)) Then
                nNewQuestionList = Lorvonia.Repository.Repository.LoadQuestionListFile(Lorvonia.Repository.Repository.QuestionListDirectory + sFile.Substring(sFile.LastIndexOf("\") + 1), Lorvonia.Repository.Repository.WorkingQuestionListImportPath)
                If nNewQuestionList Is Nothing Then
                    Lorvonia.Repository.Repository.DisplayCorruptedFileMessage(sFile)
                End If
            Else
                nNewQuestionList = FileIO.ImportQuestionList(sFile, Lorvonia.Repository.Repository.QuestionListDirectory)
            End If
            ' On success the new list is selected in the refreshed listing; on failure the content
            ' tab is still shown without a selection.
            If Not nNewQuestionList Is Nothing Then
                Dim oSelectionInfo As New SelectionInfo
                oSelectionInfo.Name = nNewQuestionList.PlainFileName
                oSelectionInfo.ParentDirectory = nNewQuestionList.Path
                g_frmMainNew.ShowContentManagerTab(False)
                g_frmMainNew.QuestionListView.oTTDirectoryListing_Refresh()
                g_frmMainNew.QuestionListView.oTTDirectoryListing.SetSelectedItem(oSelectionInfo)
            Else
                g_frmMainNew.ShowContentManagerTab(False)
            End If
        ElseIf sFile.ToUpper().EndsWith(".TPLX") Then
            Dim oPL As New Turning.TTSessionLibrary.TTParticipantList, oReader As XmlReader
            Dim strContents As [String] = ""
            Dim myFile As System.IO.StreamReader = Nothing
            Dim newCourse As Lorvonia.Repository.TTCourse
            If g_frmMainNew.IsTabContentOpen(False, True) Then Return
            If TTUI.TTMsgBox.ShowForm("TurningPoint will attempt to import the selected Participant List.", MsgBoxStyle.OkCancel) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' A read failure shows its own error and leaves strContents empty, so the XML load
            ' below also fails and the corrupted-file message appears as well.
            Try
                myFile = New System.IO.StreamReader(sFile)
                strContents += myFile.ReadToEnd()
            Catch ex As System.Exception
                MsgBox("Failed to load file: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Finally
                If Not IsNothing(myFile) Then
                    myFile.Close()
                End If
            End Try
            ' Any parse or course-creation error is swallowed here; newCourse then stays Nothing
            ' and the else branch reports the file as corrupted.
            Try
                oReader = XmlReader.Create(New System.IO.StringReader(strContents))
                oPL.Load(oReader)
                newCourse = Lorvonia.Repository.Repository.CreateCourse(oPL, False)
            Catch ex As Exception
            End Try
            If Not newCourse Is Nothing Then
                g_frmMainNew.ShowDataManagerTab(False, newCourse.Info)
            Else
                Lorvonia.Repository.Repository.DisplayCorruptedFileMessage(sFile)
                g_frmMainNew.ShowDataManagerTab(False, Nothing)
            End If
        ElseIf sFile.ToUpper().EndsWith(".TPTX") Then
            Dim sListName As String
            If g_frmMainNew.IsTabContentOpen(False, True) Then Return
            ' The default name replaces "/" and ":" from the short date and time with "-", so it
            ' contains no path separators. An empty result ends the handler.
            sListName = TTUI.TTInputBox.ShowForm("TurningPoint", "TurningPoint will create a new Participant List using this template.  Please name the new Participant List to continue.", "New List " + Now.ToShortDateString().Replace("/", "-") + " " + Now.ToShortTimeString().Replace(":", "-"))
            If sListName = "" Then
                Exit Sub
            End If
            g_frmMainNew.ShowDataManagerTab(False, Nothing)
            g_frmMainNew.ShowParticipantEditor(sFile, sListName)
        ElseIf sFile.ToUpper().EndsWith(".TPS") Then
            If g_frmMainNew.IsTabContentOpen(True, False) Then Return
            If TTUI.TTMsgBox.ShowForm("TurningPoint will attempt to move this Standards file to the TurningPoint Standards folder.", MsgBoxStyle.OkCancel) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Dim bIsCorrupted As Boolean = False
            ' Only files that pass IsValidStandardsFile are moved; the move takes the file out of
            ' its original folder, and a move error, such as an existing file of the same name, is
            ' reported as a corrupted file.
            Try
                If IsValidStandardsFile(sFile) Then
                    System.IO.File.Move(sFile, Repository.CustomStandardsDirectory + sFile.Substring(sFile.LastIndexOf("\") + 1))
                    TTUI.TTMsgBox.ShowForm("The Standards file import was successful.")
                    g_frmMainNew.ShowContentManagerTab(False)
                Else
                    bIsCorrupted = True
                End If
            Catch ex As Exception
                bIsCorrupted = True
            End Try
            If bIsCorrupted Then
                Repository.DisplayCorruptedFileMessage(sFile)
            End If
        ElseIf sFile.ToUpper().EndsWith(".TPEX") Then
            If g_frmMainNew.IsTabContentOpen(False, True) Then Return
            If TTUI.TTMsgBox.ShowForm("TurningPoint will attempt to move this Scheme file to the TurningPoint Scheme folder.", MsgBoxStyle.OkCancel) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim hasError As Boolean = False
            Dim validSchemeFile As Boolean = False
            ' The file is valid if it loads as an import scheme, an export scheme or both, and
            ' every scheme it loads as has a non-empty Id. A loaded scheme with an empty Id, or a
            ' file that loads as neither, sets hasError, and Exit Try skips the move.
            Try
                Dim xmlDoc As New XmlDocument
                ' With no resolver, external references in the XML are not fetched while loading.
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(sFile)

                'load import scheme file
                Dim importScheme As New TTImportScheme
                If importScheme.LoadFromXml(xmlDoc) Then
                    If String.IsNullOrEmpty(importScheme.Id) Then
                        hasError = True
                        Exit Try
                    Else
                        validSchemeFile = True
                    End If
                End If

                'load export scheme file
                Dim exportScheme As New TTExportScheme
                If exportScheme.LoadFromXml(xmlDoc) Then
                    If String.IsNullOrEmpty(exportScheme.Id) Then
                        hasError = True
                        Exit Try
                    Else
                        validSchemeFile = True
                    End If
                End If

                If Not validSchemeFile Then
                    hasError = True
                    Exit Try
                End If

                System.IO.File.Move(sFile, Repository.SchemesDirectory & sFile.Substring(sFile.LastIndexOf("\") + 1))
                TTUI.TTMsgBox.ShowForm("The Schemes file import was successful.")
                g_frmMainNew.ShowDataManagerTab(False, Nothing)

            Catch ex As Exception
                hasError = True
            End Try

            If hasError Then
                Repository.DisplayCorruptedFileMessage(sFile)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the file parses as XML and its root element is named standardslist; a
    ''' parse or read error returns False rather than throwing.
    ''' </summary>
    Private Function IsValidStandardsFile(ByVal file As String)
        Try
            Dim doc As New XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(file)
            If IsNothing(doc.SelectSingleNode("standardslist")) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Must run before Initialize and before any repository use. A file named install. beside the
    ''' executable marks an installed copy. Settings then come from the per-user folder, else from
    ''' the shared folder (loaded with the extra True flag), else only the per-user path is
    ''' recorded. Without the marker, settings sit next to the executable and relative paths are
    ''' used.
    ''' </summary>
    Public Sub PreInitialize()
        ' Checked first, since a failure there ends the process before any settings or repository
        ' work.
        CheckFont()

        g_oSettings = New TCSettings()

        If System.IO.File.Exists(My.Application.Info.DirectoryPath + "\install.") Then
            If System.IO.File.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\TTRepository\.settings") Then
                g_oSettings.Load(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\TTRepository\.settings")
            ElseIf System.IO.File.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\TTRepository\.settings") Then
                g_oSettings.Load(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\TTRepository\.settings", True)
            Else
                g_oSettings.SetPath(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\TTRepository\.settings")
            End If
            g_oSettings.InstallType = TCSettings.eInstallType.Install
            Repository.SetInstallPaths()
        Else
            g_oSettings.Load(System.Windows.Forms.Application.ExecutablePath + ".settings")
            g_oSettings.InstallType = TCSettings.eInstallType.Relative
            Repository.SetRelativePaths()
        End If

        ' The saved location replaces the default save path only when the repository accepts it as
        ' valid.
        If Repository.IsSettingsPathValid(g_oSettings.DefaultSaveLocation) = True Then
            Repository.ChangeSavePath(g_oSettings.DefaultSaveLocation)
        End If

        Thread.CurrentThread.CurrentUICulture = CultureInfo.CreateSpecificCulture("en")

        Dim oStyle As TTUI.TTStyle = TTUI.TTStyle.GetInstance()
        oStyle.FormBackColor = System.Drawing.Color.LightGray
        oStyle.ButtonBackColor = System.Drawing.Color.WhiteSmoke
        oStyle.FlatStyle = True
        oStyle.ControlForeColor = System.Drawing.Color.Black
        oStyle.DefaultFontFamily = "Tahoma"

        ' The repository is initialized before the log, so the log's first message comes after
        ' repository start-up.
        Repository.Initialize()

        TTLog.Initialize()
        TTLog.LogMessage("TurningPoint.Common.PreInitialize")

        ' The cutoff is BackupSessionPurge days before now; with 30 it is 30 days before the
        ' current time.
        Repository.DeleteBackupData(Now.AddDays(-g_oSettings.BackupSessionPurge))
    End Sub

    ''' <summary>
    ''' Creating the regular and bold 8-point Tahoma fonts probes the font; if either throws, a
    ''' message is shown and End stops the whole application.
    ''' </summary>
    Private Sub CheckFont()
        Try
            Dim fntone As New Font("Tahoma", 8.0F)
            Dim fnttwo As New Font("Tahoma", 8.0F, FontStyle.Bold)
        Catch ex As Exception
            MsgBox("The application font, Tahoma, may be corrupt or missing from this system. Please try reinstalling it.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Expects PreInitialize to have run, since it logs and passes g_oSettings on.
    ''' </summary>
    Public Sub Initialize()
        TTLog.LogMessage("TurningPoint.Common.Initialize")
        ResponseDevices.Initialize()
        TTChart.Common.Initialize(g_oSettings)
    End Sub
    ''' <summary>
    ''' Removes a path that is either a file or a directory, the latter with all its contents; a
    ''' path that is neither is ignored.
    ''' </summary>
    Public Sub DeleteIfExists(ByVal sFile As String)
        If IO.File.Exists(sFile) Then
            System.IO.File.Delete(sFile)
        ElseIf IO.Directory.Exists(sFile) Then
            System.IO.Directory.Delete(sFile, True)
        End If
    End Sub
    ''' <summary>
    ''' With ResetSettingsUponClose set, most settings return to their defaults, but the values
    ''' copied here, including the ten receiver channels (indices 0 to 9), survive. The reset flag
    ''' is set back to True so the next close resets again. Settings are saved before the repository
    ''' and devices shut down.
    ''' </summary>
    Public Sub Terminate()
        TTLog.LogMessage("TurningPoint.Common.Terminate")
        If (g_oSettings.ResetSettingsUponClose) Then
            TTLog.LogMessage("TurningPoint.Common.Terminate", "Resetting Settings")
            Dim AddInAlwaysLoaded As Boolean = g_oSettings.AddInAlwaysLoaded
            Dim AllowMessaging As Boolean = g_oSettings.AllowMessaging
            Dim AutoSaveSessions As Boolean = g_oSettings.AutoSaveSessions
            Dim BackupSessions As Boolean = g_oSettings.BackupSessions
            Dim BackupSessionPurge As Integer = g_oSettings.BackupSessionPurge
            Dim DefaultSaveLocation As String = g_oSettings.DefaultSaveLocation
            Dim DefaultAction As TCSettings.ImportAction = g_oSettings.DefaultImportAction
            Dim ReceiverChannels(9) As Integer
            For i As Integer = 0 To ReceiverChannels.Length - 1
                ReceiverChannels(i) = g_oSettings.ReceiverChannels(i)
            Next
            ResetSettings()
            g_oSettings.ResetSettingsUponClose = True
            g_oSettings.AddInAlwaysLoaded = AddInAlwaysLoaded
            g_oSettings.AllowMessaging = AllowMessaging
            g_oSettings.AutoSaveSessions = AutoSaveSessions
            g_oSettings.BackupSessions = BackupSessions
            g_oSettings.BackupSessionPurge = BackupSessionPurge
            g_oSettings.DefaultSaveLocation = DefaultSaveLocation
            g_oSettings.DefaultImportAction = DefaultAction
            For i As Integer = 0 To ReceiverChannels.Length - 1
                g_oSettings.ReceiverChannels(i) = ReceiverChannels(i)
            Next
        End If
        g_oSettings.Save()
        Repository.Terminate()
        ResponseDevices.Terminate()
    End Sub
    ''' <summary>
    ''' Advances to the next tip and wraps to 1 past the file count. With 5 files, tip 5 becomes 6
    ''' and then 1. A missing folder, or an empty one where the count is 0, also yields 1.
    ''' </summary>
    Public Sub UpdateQuestionTipIndex()
        If Not IO.Directory.Exists(Repository.QuestionTipsDirectory) Then
            g_oSettings.QuestionTipNumber = 1
            Return
        End If
        Dim FileCount As Integer = IO.Directory.GetFiles(Repository.QuestionTipsDirectory).Length
        'if the number of files increases or decreases 
        g_oSettings.QuestionTipNumber += 1
        If g_oSettings.QuestionTipNumber > FileCount Then
            g_oSettings.QuestionTipNumber = 1
        End If
    End Sub
    ''' <summary>
    ''' The settings file is cleared, a fresh object is loaded from the same path, and the polling
    ''' option and EULA acceptance are carried over. The path is copied before the object is
    ''' replaced, since the new object starts without it.
    ''' </summary>
    Public Sub ResetSettings()
        Dim PollingOption As TCSettings.PollingOptions = g_oSettings.SelectedPollingOption
        Dim AcceptedEULA As Boolean = g_oSettings.AcceptedEULA
        g_oSettings.ClearSettingsFile()
        Dim SettingsPath As String = g_oSettings._SettingsPath
        g_oSettings = New TCSettings()
        g_oSettings._SettingsPath = SettingsPath
        g_oSettings.Load(SettingsPath)

        g_oSettings.SelectedPollingOption = PollingOption
        g_oSettings.AcceptedEULA = AcceptedEULA
    End Sub

    ''' <summary>
    ''' Placeholders are numbered from 1 and every occurrence is replaced; DisplayString("Saved {1}
    ''' of {2}", "3", "5") gives "Saved 3 of 5".
    ''' </summary>
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String) As String
        Return Message.Replace("{1}", Param1)
    End Function
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String) As String
        Return Message.Replace("{1}", Param1).Replace("{2}", Param2)
    End Function
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String) As String
        Return Message.Replace("{1}", Param1).Replace("{2}", Param2).Replace("{3}", Param3)
    End Function
    ''' <summary>
    ''' Returns the key unchanged; no lookup is done.
    ''' </summary>
    Public Function DisplayText(ByVal sKey As String) As String
        Return sKey
    End Function

    ''' <summary>
    ''' Each control character becomes one space, so the length is kept; "a", CR, LF, "b" becomes "a
    ''' b".
    ''' </summary>
    Public Function ReplaceSpecialChars(ByVal SpecialCharString As String) As String
        Dim sInBuf As New StringBuilder
        For i As Integer = 0 To SpecialCharString.Length - 1
            If Char.IsControl(SpecialCharString.Chars(i)) = False Then
                sInBuf.Append(SpecialCharString.Chars(i).ToString)
            Else
                sInBuf.Append(" ")
            End If
        Next i
        Return sInBuf.ToString
    End Function

    ''' <summary>
    ''' The show bar takes over while the main form is hidden; the disconnect log after Show treats
    ''' its return as the client leaving. In server mode the main form is closed instead of being
    ''' shown again.
    ''' </summary>
    Private Sub g_oPipeServer_ClientConnected() Handles g_oPipeServer.ClientConnected
        TTLog.LogMessage("TurningPoint.PipeServer.ClientConnected")
        g_frmMainNew.Hide()
        TurningPointShowbar.TPShowBar.Show(g_oPipeServer, g_oSettings, ResponseDevices.m_oResponseSource)
        TTLog.LogMessage("TurningPoint.PipeServer.ClientDisconnected")

        If (g_bServerMode) Then
            g_frmMainNew.Close()
            Return
        End If

        AfterPollingApplication()
    End Sub
    Private Sub g_oPipeServer_LostClient() Handles g_oPipeServer.LostClient
    End Sub
    ''' <summary>
    ''' Brings the main form back after polling, applies the repository's pending updates and
    ''' deletes the active session path. The returned session, if any, is opened in the data
    ''' manager; otherwise the polling manager is shown.
    ''' </summary>
    Public Sub AfterPollingApplication()
        TTLog.LogMessage("TurningPoint.Common.AfterPollingApplication")
        g_frmMainNew.Show()
        Dim oSI As Lorvonia.Repository.TTSessionInfo = Repository.ProcessUpdates()
        DeleteIfExists(Repository.ActiveSessionPath)
        If Not oSI Is Nothing Then
            g_frmMainNew.ShowDataManagerTab(False, oSI)
        Else
            g_frmMainNew.ShowPollingManager()
        End If
    End Sub
    ''' <summary>
    ''' Re-creates the add-in key that LaunchPPT deleted, only when it had LoadBehavior 3 and a path
    ''' was recorded; errors are ignored. The key registered during the launch is left in place.
    ''' </summary>
    Private Sub g_oPPTProcess_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles g_oPPTProcess.Exited
        TTLog.LogMessage("TurningPoint.Common.g_oPPTProcess.Exited")
        If Common.g_bRestoreTPReg = True AndAlso Common.g_sTPReg Is Nothing = False AndAlso Common.g_sTPReg <> "" Then
            Try
                Dim RegKey As Microsoft.Win32.RegistryKey
                RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Common.g_sTPReg)
                RegKey.SetValue("Description", "TurningPoint")
                RegKey.SetValue("FriendlyName", "TurningPoint")
                RegKey.SetValue("LoadBehavior", 3)
                RegKey.Close()
            Catch Ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Encodes HTML-special characters; "&lt;b&gt;" becomes "&amp;lt;b&amp;gt;".
    ''' </summary>
    Public Function HTMLEncode(ByVal text As String) As String
        Return Web.HttpUtility.HtmlEncode(text)
    End Function

    ''' <summary>
    ''' True when any character of the string is in the platform's invalid file-name set, so "a/b"
    ''' or "a:b" returns True and "report.txt" returns False.
    ''' </summary>
    Public Function FilenameHasInvalidChars(ByVal CurString As String) As Boolean
        Dim InvalidChars() As Char = IO.Path.GetInvalidFileNameChars()

        If CurString.IndexOfAny(InvalidChars) = -1 Then
            Return False
        Else
            Return True
        End If
    End Function


End Module
End Namespace
