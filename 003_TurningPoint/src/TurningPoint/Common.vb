' Shared state and routines for the desktop application's lifetime: start-up, sign-in, opening and
' importing content files, launching PowerPoint for polling, and shutdown. ExecutionCommandLine
' must be assigned before PreInitialize, which creates and loads g_oSettings and sets paths,
' language and style. Login then shows frmLogin, runs the repository start-up on
' InitializationWorker while pumping messages, and handles the follow-up prompts; Initialize
' expects g_frmMain to exist and binds a new TTPipeServer to it. LaunchPPT disables other add-ins,
' starts PowerPoint and arms PPTTimeout. The pipe's ClientConnected hands off to the showbar,
' while g_oPPTProcess_Exited and PPTTimeout_Tick undo the launch state when PowerPoint quits or
' never connects.
Imports Turning.TTSessionLibrary
Imports System.Threading
Imports System.Windows.Forms
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.ComponentModel
Imports Lorvonia.Repository
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports Lorvonia.TTNamedPipe
Imports Repository = Lorvonia.Repository
Imports OpenFileDialog = System.Windows.Forms.OpenFileDialog

Namespace TurningPoint
Module Common
    Friend Const APPLICATION_ID As String = "00000000-0000-0000-0000-000000000000"
    ''' <summary>
    ''' Main window once it exists. OpenFileHandler, LaunchPPTShowbar, AfterPollingApplication and
    ''' RequestReauthentication use it without a Nothing check, so it must be assigned before they
    ''' run; ActiveTurningPointForm falls back to the login form until then.
    ''' </summary>
    Friend g_frmMain As frmMain
    Friend g_oSession As TTSession
    ''' <summary>
    ''' Process object for the PowerPoint that LaunchPPT started. WithEvents routes its Exited event
    ''' to g_oPPTProcess_Exited, and PPTTimeout_Tick sets it to Nothing when the add-in never
    ''' connects.
    ''' </summary>
    Friend WithEvents g_oPPTProcess As Process
    ''' <summary>
    ''' Named pipe server for the PowerPoint add-in, created with the prefix TPPipe_. LoginPrompt
    ''' creates it first, and Initialize creates it again, replacing the reference. Its
    ''' ClientConnected event starts the showbar hand-off.
    ''' </summary>
    Friend WithEvents g_oPipeServer As TTPipeServer
    ''' <summary>
    ''' One-shot watchdog created by each LaunchPPT call. Its Tick checks whether the add-in
    ''' connected within the interval, and the PowerPoint Exited handler stops it and sets it to
    ''' Nothing.
    ''' </summary>
    Friend WithEvents PPTTimeout As System.Windows.Forms.Timer
    Friend g_oKeyStrokes As TTKeystrokes
    ''' <summary>
    ''' Custom numeric format strings. 0.#### shows up to four decimals with no trailing zeros (2.5
    ''' gives 2.5, 1.23456 gives 1.2346), while PERCENTAGE_DISPLAY's 0.00 always shows two (12.5
    ''' gives 12.50).
    ''' </summary>
    Friend RM_POINT_DISPLAY As String = "0.####"
    Friend PERCENTAGE_DISPLAY As String = "0.00"
    ''' <summary>
    ''' Holds the add-ins that LaunchPPT switched off. The list is restored and cleared when
    ''' PowerPoint is found already open by the current user, or when the launched process exits.
    ''' </summary>
    Friend oldAddinList As New List(Of String)
    Friend g_oAppPath As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Not assigned in this module. PreInitialize and InitLanguage test it with Contains, which
    ''' matches whole arguments only, so -french matches but --french or -french2 do not.
    ''' </summary>
    Friend ExecutionCommandLine As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    Friend g_bServerMode As Boolean = False
    Friend g_NewQuestionList As TTSession = Nothing
    Private loginForm As frmLogin
    ''' <summary>
    ''' Runs the repository start-up off the UI thread. Login starts it and busy-waits on IsBusy,
    ''' and its DoWork handler reports the outcome through initializationResult and
    ''' initializationException.
    ''' </summary>
    Private WithEvents InitializationWorker As New BackgroundWorker
    ''' <summary>
    ''' Set by PreInitialize when pubmode or -pubmode is among the command-line arguments.
    ''' </summary>
    Public pubMode As Boolean = False ' Public Auto-open and close
    Friend m_ofrmPresenterCardPair As PresenterCardPair = Nothing
    ''' <summary>
    ''' Set by g_oPipeServer_ClientConnected when the add-in connects while g_frmMain is Nothing or
    ''' hidden, instead of opening the showbar at once.
    ''' </summary>
    Public _LaunchPowerPointShowbar As Boolean = False
    ''' <summary>
    ''' Win32 ShowWindow command that restores a minimized or maximized window to its normal size
    ''' and position.
    ''' </summary>
    Friend Const SW_RESTORE As Int32 = 9
    ''' <summary>
    ''' Outcome of InitializationWorker_DoWork. Success is 10 and the failures run from 1 to 4.
    ''' Login picks its error text by failure value: IOException and UnauthorizedAccessException
    ''' share one text, while UpdateError and Exception each have their own.
    ''' </summary>
    Private Enum InitializationResultEnum
        IOException = 1
        UnauthorizedAccessException
        Exception
        UpdateError
        Success = 10
    End Enum
    ''' <summary>
    ''' Written on the worker thread and read by Login only after IsBusy turns False.
    ''' initializationException is assigned only in the Catch blocks, so it stays Nothing after a
    ''' successful run.
    ''' </summary>
    Private initializationResult As InitializationResultEnum
    Private initializationException As Exception

    Friend ReadOnly Property ActiveTurningPointForm As Form
        Get
            ' IIf evaluates both branches and returns Object, which is converted to Form here. The
            ' login form is returned until g_frmMain has been assigned.
            Return IIf(g_frmMain Is Nothing, loginForm, g_frmMain)
        End Get
    End Property

    ''' <summary>
    ''' Win32 ShowWindow from user32. OpenFileHandler calls it with SW_RESTORE to bring back a
    ''' minimized main window before activating it.
    ''' </summary>
    Friend Declare Function ShowWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal nCmdShow As Int32) As Int64

    ''' <summary>
    ''' Starts PowerPoint for polling. Returns False when no executable is chosen, when the
    ''' current user already runs PowerPoint or when the start fails. Otherwise it returns True, with
    ''' a 30 second timer (30000 ms) left to watch for the add-in connecting through the pipe.
    ''' </summary>
    Public Function LaunchPPT(Optional ByVal sQuestionList As String = Nothing, Optional ByVal oCourseInfo As TTCourseInfo = Nothing) As Boolean
        Dim FORCE_LOG As Boolean = True
        Dim sPPTPath As String
        Dim ppt_Processes() As Process
        Dim bLog As Boolean
        Dim bIsLoggedOnUser As Boolean

        ' GetPPTPath receives the last path used, which is updated further down when PowerPoint is
        ' found already running. Whatever it returns is checked for existence next.
        sPPTPath = TTRegisterAddIn.RegisterAddIn.GetPPTPath(g_oSettings.LastPowerPointLaunchPath)

        ' The question list and course are handed to the showbar before any check, so they are in
        ' place when the add-in later connects. An early return leaves them set.
        PPTAddInShowbar.TPShowBar.SetInformation(sQuestionList, oCourseInfo)

        ' A missing file, or a path containing windowsapps in any letter case, sends the user to
        ' pick POWERPNT.EXE by hand. ToLower makes that test case-insensitive.
        If Not File.Exists(sPPTPath) OrElse (Not String.IsNullOrEmpty(sPPTPath) AndAlso sPPTPath.ToLower().Contains("windowsapps")) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.CannotFindPowerPointPrompt, MsgBoxStyle.Exclamation, My.Application.Info.ProductName)

            Dim ofd As OpenFileDialog
            ofd = New OpenFileDialog
            ofd.Filter = "Microsoft PowerPoint (POWERPNT.EXE)|POWERPNT.EXE"
            ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            ' Both early returns here come before any add-in or registry change, so nothing has to
            ' be undone.
            If ofd.ShowDialog() = DialogResult.Cancel Then
                Return False
            Else
                sPPTPath = ofd.FileName
                If Not File.Exists(sPPTPath) Then
                    Return False
                End If
            End If
        End If

        ' From here on, every way out must give the disabled add-ins back. The already-open branch
        ' restores them itself, and a failed start does so through g_oPPTProcess_Exited.
        oldAddinList = TTRegisterAddIn.RegisterAddIn.DisablePreviousAddins()

        ' A Process object left from an earlier launch is disposed before a new one is created.
        ' Disposing releases the object only and does not end that PowerPoint.
        If g_oPPTProcess IsNot Nothing Then
            g_oPPTProcess.Dispose()
            g_oPPTProcess = Nothing
        End If

        ' GetProcessesByName lists POWERPNT processes from every session on the machine, so
        ' ownership is checked below before the launch is refused.
        ppt_Processes = Process.GetProcessesByName("POWERPNT")

        ' FORCE_LOG is True, so the launch log is written whatever the Logging setting says. Only
        ' the first running process is recorded.
        bLog = g_oSettings.Logging Or FORCE_LOG
        If bLog Then
            PowerPointLaunchLog.PrepNewLaunch()
            If ppt_Processes.Length > 0 Then
                PowerPointLaunchLog.RecordExistingProcess(ppt_Processes(0))
            Else
                PowerPointLaunchLog.Add("**** PowerPoint not running ****")
            End If
        End If

        bIsLoggedOnUser = False
        ' OrElse stops calling IsCurrentUser once one process belongs to the current user.
        ' PowerPoint processes run only by other users do not block the launch.
        For Each p As Process In ppt_Processes
            bIsLoggedOnUser = bIsLoggedOnUser OrElse PowerPointLaunchLog.IsCurrentUser(p)
        Next

        If ppt_Processes IsNot Nothing AndAlso ppt_Processes.Length > 0 AndAlso bIsLoggedOnUser <> False Then
            TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.PowerPointAlreadyOpenPrompt, My.Application.Info.ProductName))
            ' The add-ins disabled above are restored at once, since there is no launched process
            ' whose exit would restore them.
            If oldAddinList.Count > 0 Then
                Call TTRegisterAddIn.RegisterAddIn.RestorePreviousAddins(oldAddinList)
                oldAddinList.Clear()
            End If
            ' Remembers the running PowerPoint's path for the next GetPPTPath call. Reading
            ' MainModule of a process can throw, and in that case the stored path stays as it was.
            Try
                g_oSettings.LastPowerPointLaunchPath = ppt_Processes(0).MainModule.FileName
            Catch ex As Exception

            End Try
            If bLog Then
                PowerPointLaunchLog.WriteLog()
            End If
            Return False
        End If

        If bLog Then
            PowerPointLaunchLog.WriteLog()
        End If

        If ppt_Processes Is Nothing Then Return False

        ' Registry preparation for the add-in. g_oPPTProcess_Exited later calls
        ' DisableLoadBehavior. RestoreTurningPointWeb is called by the start-failure path, by
        ' PPTTimeout_Tick, and by LaunchPPTShowbar outside server mode.
        Call TTRegisterAddIn.RegisterAddIn.EnableLoadBehavior()
        Call TTRegisterAddIn.RegisterAddIn.BlockTurningPointWeb()

        ' ClearDisabledState runs only when the ClearAddinDisabledOnLaunch setting is on.
        If (g_oSettings.ClearAddinDisabledOnLaunch) Then
            Call TTRegisterAddIn.RegisterAddIn.ClearDisabledState()
        End If

        g_oPPTProcess = New Process

        g_oPPTProcess.StartInfo.FileName = sPPTPath

        ' With a non-empty question list, PowerPoint gets the /c argument and its start screen is
        ' disabled. g_oPPTProcess_Exited calls RestoreStartScreen when PowerPoint quits.
        If Not sQuestionList Is Nothing AndAlso sQuestionList.Length > 0 Then
            g_oPPTProcess.StartInfo.Arguments = "/c"
            TTRegisterAddIn.RegisterAddIn.DisableStartScreen()
        End If

        ' Without EnableRaisingEvents the Process class never raises Exited, and
        ' g_oPPTProcess_Exited would not run when PowerPoint closes.
        g_oPPTProcess.EnableRaisingEvents = True

        'run as administrator for UAC
        Dim trustedInstaller As Security.Principal.WindowsPrincipal = New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent())
        ' Members of the Administrators role on Windows with a major version of 6 or later launch
        ' PowerPoint through the runas verb, which requests an elevated start.
        If trustedInstaller.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator) AndAlso Environment.OSVersion.Version.Major >= 6 Then
            g_oPPTProcess.StartInfo.Verb = "runas"
        End If

        Try
            ' On a failed start, the Exited handler is called directly to undo the add-in,
            ' start-screen and load-behavior changes. Then the web block is lifted and the process
            ' object is released. The watchdog timer is never created on this path.
            g_oPPTProcess.Start()
        Catch ex As Exception
            g_oPPTProcess_Exited(g_oPPTProcess, EventArgs.Empty)
            TTRegisterAddIn.RegisterAddIn.RestoreTurningPointWeb()
            g_oPPTProcess.Dispose()
            g_oPPTProcess = Nothing
            Return False
        End Try

        PPTAddInShowbar.TPShowBar.DisplayProgressForm(My.Resources.Localization.OpeningPowerPointPolling)
        ' A new timer is created for each launch. PPTTimeout_Tick stops it on its first tick, so
        ' the connection check runs only once.
        PPTTimeout = New System.Windows.Forms.Timer

        PPTTimeout.Interval = 30000
        PPTTimeout.Start()

        Return True
    End Function

    ''' <summary>
    ''' Registers five extensions for the current user under HKCU\Software\Classes, which needs no
    ''' machine-wide write access. Each extension key's default value names a ProgID, and that
    ''' ProgID's shell\open\command runs this executable with the opened file as its one argument.
    ''' The command is the quoted executable path, a space, a quoted %1 and a trailing space.
    ''' </summary>
    Public Sub AssociateFileExtensions()
        Dim myKey As RegistryKey

        'tpzx
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\.tpzx")
        ' CreateSubKey opens the key when it exists and creates it otherwise, so running this
        ' again only overwrites the same values.
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.Session")
            myKey.Close()
        End If
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.Session")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.Session", RegistryValueKind.String)
            ' Using closes the command key, and the ProgID key is closed by hand right after.
            Using cmdKey As RegistryKey = myKey.CreateSubKey("shell\open\command")
                cmdKey.SetValue("", """" & Application.ExecutablePath & """ ""%1"" ", RegistryValueKind.ExpandString)
            End Using
            myKey.Close()
        End If

        'tpqx
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\.tpqx")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.QuestionList")
            myKey.Close()
        End If
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.QuestionList")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.QuestionList", RegistryValueKind.String)
            Using cmdKey As RegistryKey = myKey.CreateSubKey("shell\open\command")
                cmdKey.SetValue("", """" & Application.ExecutablePath & """ ""%1"" ", RegistryValueKind.ExpandString)
            End Using
            myKey.Close()
        End If

        'tplx
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\.tplx")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.ParticipantList")
            myKey.Close()
        End If
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.ParticipantList")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.ParticipantList", RegistryValueKind.String)
            Using cmdKey As RegistryKey = myKey.CreateSubKey("shell\open\command")
                cmdKey.SetValue("", """" & Application.ExecutablePath & """ ""%1"" ", RegistryValueKind.ExpandString)
            End Using
            myKey.Close()
        End If

        'tptx
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\.tptx")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.ParticipantListTemplate")
            myKey.Close()
        End If
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.ParticipantListTemplate")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.ParticipantListTemplate", RegistryValueKind.String)
            Using cmdKey As RegistryKey = myKey.CreateSubKey("shell\open\command")
                cmdKey.SetValue("", """" & Application.ExecutablePath & """ ""%1"" ", RegistryValueKind.ExpandString)
            End Using
            myKey.Close()
        End If

        'tpex
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\.tpex")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.Schemes")
            myKey.Close()
        End If
        myKey = Registry.CurrentUser.CreateSubKey("Software\Classes\TurningPoint.Schemes")
        If myKey IsNot Nothing Then
            myKey.SetValue("", "TurningPoint.Schemes", RegistryValueKind.String)
            Using cmdKey As RegistryKey = myKey.CreateSubKey("shell\open\command")
                cmdKey.SetValue("", """" & Application.ExecutablePath & """ ""%1"" ", RegistryValueKind.ExpandString)
            End Using
            myKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens one content file chosen by its extension, compared without regard to case through
    ''' ToUpper. Each branch asks for confirmation, imports or loads the file, then switches
    ''' g_frmMain to the matching tab. Files whose extension is not listed in any branch are
    ''' ignored.
    ''' </summary>
    Public Sub OpenFileHandler(ByVal sFile As String, ByVal bAppRunning As Boolean)
        Dim oSessionInfo As TTSessionInfo
        Dim oFileResult As FileIO.FileImportResult
        Dim oRepositoryFile As TTRepositoryFile

        ' A hidden main window means polling is under way in PowerPoint, because LaunchPPTShowbar
        ' hides it, so opening is refused with a message.
        If Not g_frmMain.Visible Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.CannotOpenWhilePolling, MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
            Exit Sub
        End If

        ' Restores and activates the main window. DoEvents lets it repaint before the modal
        ' prompts below appear.
        ShowWindow(g_frmMain.Handle, SW_RESTORE)
        g_frmMain.Activate()
        Application.DoEvents()

        If sFile.ToUpper.EndsWith(".TPZX") Then 'ZIP format SESSION FILE
            ' Author-only accounts get a not-supported notice for sessions, participant lists,
            ' templates and standards. Question lists and schemes have no such check.
            If Repository.Repository.UserAccount.AuthorOnly Then
                Repository.Repository.DisplayNotSupportedInAuthorOnlyMode()
            Else
                ' Each branch goes on only when IsTabContentOpen returns False. The question-list
                ' and standards branches pass (True, False), and the others pass (False, True).
                If Not g_frmMain.IsTabContentOpen(False, True) Then
                    If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.TurningPointImportSessionMessage, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Application.Info.ProductName) = DialogResult.OK Then
                        oFileResult = FileIO.ImportSession(sFile)

                        ' An Ignore result ends the import with a message chosen by its condition.
                        ' A missing file ends it silently, and conditions not listed show nothing.
                        If oFileResult.ImportAction = frmSessionImport.ImportOptions.Ignore Then
                            Select Case oFileResult.ImportCondition
                                Case frmSessionImport.ImportConditions.FileDoesNotExist
                                    'pass, intentional no user prompting
                                Case frmSessionImport.ImportConditions.InvalidSession
                                    Repository.Repository.DisplayCorruptedSessionMessage(Nothing)
                                Case frmSessionImport.ImportConditions.DecryptFailed
                                    Repository.Repository.DisplayDecryptionFailedMessage()
                                Case frmSessionImport.ImportConditions.UserNotAllowed
                                    Repository.Repository.DisplayUserNotAllowedMessage()
                            End Select
                        Else
                            ' When no NewFile is reported, the repository entry is looked up by
                            ' the opened path; otherwise it is looked up by the new path. A failed
                            ' lookup leaves the view unchanged.
                            If oFileResult.NewFile Is Nothing OrElse oFileResult.NewFile = "" Then
                                oRepositoryFile = Repository.Repository.FindRepositoryFileByPath(sFile)
                            Else
                                oRepositoryFile = Repository.Repository.FindRepositoryFileByPath(oFileResult.NewFile)
                            End If

                            If Not oRepositoryFile Is Nothing Then
                                oSessionInfo = Repository.Repository.FindSessionInfoByRepositoryID(oRepositoryFile.RepositoryID)

                                g_frmMain.ShowDataManagerTab(oSessionInfo)
                                g_frmMain.RefreshCourseView()
                            End If
                        End If
                    End If
                End If
            End If

        ElseIf sFile.ToUpper.EndsWith(".TPQX") Then 'ZIP format
            If Not g_frmMain.IsTabContentOpen(True, False) Then
                If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.TurningPointImportQListMessage, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Application.Info.ProductName) = DialogResult.OK Then
                    Dim oQuestionListFile As TTSession
                    Dim oSelection As SelectionInfo
                    ' dtStart times the load for analytics. For example, 1.2 seconds is sent as
                    ' 1200 milliseconds.
                    Dim dtStart = Now
                    Dim bFileExists = File.Exists(Repository.Repository.QuestionListDirectory & Path.GetFileName(sFile))
                    ' A file already under QuestionListDirectory (a case-sensitive prefix test) is
                    ' loaded from there. Any other file is imported into that directory, and the
                    ' user is told the name it was stored under.
                    If sFile.StartsWith(Repository.Repository.QuestionListDirectory) Then
                        oQuestionListFile = Repository.Repository.LoadQuestionListFile(Repository.Repository.QuestionListDirectory & Path.GetFileName(sFile), Repository.Repository.WorkingQuestionListImportPath, True)
                        If oQuestionListFile Is Nothing Then
                            Repository.Repository.DisplayCorruptedFileMessage(sFile)
                        End If
                    Else
                        oQuestionListFile = FileIO.ImportQuestionList(sFile, Repository.Repository.QuestionListDirectory, True)
                        If Not oQuestionListFile Is Nothing Then
                            TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.RenamedXAddedToFolderY, oQuestionListFile.PlainFileName, "Content"))
                        End If
                    End If
                    If Not oQuestionListFile Is Nothing Then
                        Repository.Analytics.AddQuestionListImport("TPQX", CInt((Now - dtStart).TotalMilliseconds), oQuestionListFile.QuestionCount)
                        oSelection = New SelectionInfo
                        oSelection.Name = oQuestionListFile.PlainFileName
                        oSelection.ParentDirectory = oQuestionListFile.Path
                        g_frmMain.ShowContentManagerTab(False)
                        g_frmMain._questionListView.UpdateQuestionList(oSelection)
                    Else
                        g_frmMain.ShowContentManagerTab(False)
                    End If
                End If
            End If
        ElseIf sFile.ToUpper.EndsWith(".TPLX") Then 'ZIP format
            If Repository.Repository.UserAccount.AuthorOnly Then
                Repository.Repository.DisplayNotSupportedInAuthorOnlyMode()
            Else
                Dim oNewPList As New TTParticipantList
                Dim oCourseInfo As TTCourse = Nothing
                Dim bCanceled As Boolean

                If Not g_frmMain.IsTabContentOpen(False, True) Then
                    If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.TurningPointImportPListMessage, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Application.Info.ProductName) = DialogResult.OK Then

                        bCanceled = False

                        oNewPList = TurningFileIO.LoadParticipantListFile(sFile, bCanceled)

                        Try
                            ' Duplicate device registrations are removed before the course is
                            ' built. If the loader returned Nothing, this call throws. Any
                            ' exception here or in CreateCourse sets oNewPList to Nothing, which
                            ' leads to the corrupted-file message unless bCanceled is True.
                            Dim oDuplicates = oNewPList.RemoveDuplicateDeviceRegistrations()
                            If oDuplicates.Count > 0 Then
                                ResponseDevices.HandleRemovedDuplicates(oDuplicates)
                            End If
                            oCourseInfo = Repository.Repository.CreateCourse(oNewPList, False)

                        Catch ex As Exception
                            oNewPList = Nothing
                        End Try

                        ' There are three outcomes. A created course is shown. A lost list shows
                        ' the data manager. A list that loaded but produced no course shows
                        ' nothing further.
                        If oCourseInfo IsNot Nothing Then
                            g_frmMain.ShowDataManagerTab(oCourseInfo.Info)
                        Else
                            If oNewPList Is Nothing Then
                                If Not bCanceled Then
                                    Repository.Repository.DisplayCorruptedFileMessage(sFile)
                                End If

                                g_frmMain.ShowDataManagerTab()
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf sFile.ToUpper.EndsWith(".TPTX") Then 'ZIP format
            If Repository.Repository.UserAccount.AuthorOnly Then
                Repository.Repository.DisplayNotSupportedInAuthorOnlyMode()
            Else
                If Not g_frmMain.IsTabContentOpen(False, True) Then
                    Dim sName As String

                    ' The suggested name is the current short date and time, with slashes and
                    ' colons turned into hyphens because those characters are not allowed in file
                    ' names. An empty answer cancels.
                    sName = TTUI.TTInputBox.ShowForm(My.Application.Info.ProductName, DisplayString(My.Resources.Localization.TurningPointOpenTemplate, My.Application.Info.ProductName), DisplayString(My.Resources.Localization.DefaultPListName, Now.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "-")), False,, , My.Resources.Localization.CreateList)
                    If sName <> "" Then
                        g_frmMain.ShowDataManagerTab()

                        g_frmMain.ShowParticipantEditor(sFile, sName)
                    End If
                End If
            End If
        ElseIf sFile.ToUpper.EndsWith(".TPS") Then 'ZIP format
            If Repository.Repository.UserAccount.AuthorOnly Then
                Repository.Repository.DisplayNotSupportedInAuthorOnlyMode()
            Else
                If Not g_frmMain.IsTabContentOpen(True, False) Then
                    If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.TurningPointImportStandardsMessage, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Application.Info.ProductName) = DialogResult.OK Then

                        Dim bFileCorrupted = False

                        Try
                            ' A standards file is valid when it parses as XML with a standardslist
                            ' root. It is moved, not copied, into CustomStandardsDirectory.
                            ' File.Move throws when a file of that name is already there, and that
                            ' case is also reported as a corrupted file.
                            If IsValidStandardsFile(sFile) Then
                                File.Move(sFile, Repository.Repository.CustomStandardsDirectory & Path.GetFileName(sFile))
                                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.StandardsImportSuccess, MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
                                g_frmMain.ShowContentManagerTab(False)
                            Else
                                bFileCorrupted = True
                            End If
                        Catch ex As Exception
                            bFileCorrupted = True
                        End Try

                        If bFileCorrupted Then
                            Repository.Repository.DisplayCorruptedFileMessage(sFile)
                        End If
                    End If
                End If
            End If
        ElseIf sFile.ToUpper.EndsWith(".TPEX") Then 'XML format
            If Not g_frmMain.IsTabContentOpen(False, True) Then
                If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.TurningPointImportSchemeMessage, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Application.Info.ProductName) = DialogResult.OK Then
                    Dim bOldFileError = False
                    Dim bIsLoaded = False
                    Dim bCorruptedFile = False

                    Try
                        Dim oImportDoc = New XmlDocument()
                        ' Setting XmlResolver to Nothing keeps Load from fetching external DTDs or
                        ' entities that the file references.
                        oImportDoc.XmlResolver = Nothing
                        oImportDoc.Load(sFile)

                        Dim oImportScheme = New Turning.TTCore.TTImport.TTImportScheme()
                        ' The same document is tried as an import scheme and then as an export
                        ' scheme. A scheme that loads with an empty Id counts as an old-format
                        ' file, and Exit Try skips the move; a document where neither loads gets
                        ' the same treatment. That case and any exception both end in
                        ' DisplayCorruptedFileMessage.
                        If oImportScheme.LoadFromXml(oImportDoc) Then

                            If String.IsNullOrEmpty(oImportScheme.Id) Then
                                bOldFileError = True
                                Exit Try
                            End If
                            bIsLoaded = True
                        End If

                        Dim oExportScheme = New Turning.TTCore.TTImport.TTExportScheme()
                        If oExportScheme.LoadFromXml(oImportDoc) Then

                            If String.IsNullOrEmpty(oExportScheme.Id) Then
                                bOldFileError = True
                                Exit Try
                            End If
                            bIsLoaded = True
                        End If


                        If Not bIsLoaded Then
                            bOldFileError = True
                            Exit Try
                        End If

                        ' The file is moved into SchemesDirectory only after a scheme has loaded
                        ' with an Id. A name clash makes File.Move throw, which lands in the
                        ' Catch.
                        File.Move(sFile, Repository.Repository.SchemesDirectory & Path.GetFileName(sFile))
                        TTUI.TTMsgBox.ShowForm(My.Resources.Localization.SchemeImportSuccess, MsgBoxStyle.OkOnly, My.Application.Info.ProductName)
                        g_frmMain.ShowDataManagerTab()

                    Catch ex As Exception
                        bCorruptedFile = True
                    End Try

                    If bOldFileError Then
                        Repository.Repository.DisplayCorruptedFileMessage(sFile)
                    End If

                    If bCorruptedFile Then
                        Repository.Repository.DisplayCorruptedFileMessage(sFile)
                    End If
                End If
            End If
        ElseIf sFile.ToUpper.EndsWith(".TPRX") Then
            If Not g_frmMain.IsTabContentOpen(False, True) Then
            End If

        End If
    End Sub

    ''' <summary>
    ''' Imports dropped files into the question-list tree under CurrentDirectory, then lists the
    ''' outcome for each file in a summary dialog. The list is ByRef and each item's
    ''' DestinationFolder is rewritten in place, so the caller sees the relative folders afterwards.
    ''' </summary>
    Public Sub ImportContent(ByRef FileDragDropList As List(Of ImportFileInfo), ByVal CurrentDirectory As String)
        Dim ImportSummaryList As New List(Of ImportSummary)
        Dim MultiImport As Boolean

        Dim ProgressToken As Integer
        Dim oProgressForm As TTUI.frmProgress = Nothing

        ' MultiImport is True for zero or one file and False for more. Only the False case shows a
        ' progress form, and the value is passed on to ImportFile as DisplayPrompts.
        MultiImport = True
        If FileDragDropList.Count > 1 Then
            MultiImport = False
            oProgressForm = TTUI.frmProgress.GetForm
            ProgressToken = oProgressForm.StartProgress(My.Resources.Localization.ImportingContent)
        End If

        For index = 0 To FileDragDropList.Count - 1
            ' DoEvents between files keeps the progress form painted during a long import.
            Application.DoEvents()
            With FileDragDropList(index)
                ' Replace cuts QuestionListDirectory out of CurrentDirectory with a case-sensitive
                ' match, leaving a relative path that starts with a backslash. For example, a root
                ' of ...\Lists\ and a current folder of ...\Lists\Math\ give \Math\, and a
                ' DestinationFolder of Unit1 then gives \Math\Unit1.
                If .DestinationFolder <> "" Then
                    .DestinationFolder = Replace(CurrentDirectory, Repository.Repository.QuestionListDirectory, "\") & .DestinationFolder
                Else
                    .DestinationFolder = Replace(CurrentDirectory, Repository.Repository.QuestionListDirectory, "\")
                End If

                ' A Nothing result is turned into an empty string, because ImportFile later calls
                ' StartsWith on this folder after a successful question-list import.
                If .DestinationFolder Is Nothing Then .DestinationFolder = String.Empty
                ImportFile(FileDragDropList(index), ImportSummaryList, MultiImport)

            End With
        Next

        If MultiImport = False AndAlso oProgressForm IsNot Nothing Then
            oProgressForm.StopProgress(ProgressToken)
        End If

        ' The summary appears only if at least one dropped file existed, since ImportFile adds no
        ' entry for a missing source.
        If ImportSummaryList.Count > 0 Then
            Dim ImportSummaryForm As New frmSessionImportSummary()

            ImportSummaryForm.Clear(My.Resources.Localization.ImportSummary, My.Resources.Localization.Filename, My.Resources.Localization.Status)
            For i = 0 To ImportSummaryList.Count - 1
                ImportSummaryForm.AddItem(ImportSummaryList(i).FileName, ImportSummaryList(i).Status)
            Next
            ImportSummaryForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Imports one file and appends a summary row. PowerPoint decks go through
    ''' ImportPowerPointFile, question-list formats go through ImportQuestionList, and any other
    ''' existing file is recorded as unsupported. Successful imports also send their type and
    ''' duration to analytics.
    ''' </summary>
    Private Sub ImportFile(ByRef ImportFileInfo As ImportFileInfo, ByRef ImportSummaryList As List(Of ImportSummary), ByRef DisplayPrompts As Boolean)
        Dim oImportSummary As New ImportSummary
        Dim oSelection As SelectionInfo = Nothing
        Dim oQuestionListFile As TTSession
        Dim sPPTFile As String = Nothing
        Dim sDestFolder As String
        Dim bImport As Boolean = True
        Dim bShowImported As Boolean = False

        ' A source file that no longer exists is skipped without a summary row.
        If File.Exists(ImportFileInfo.SourcePath) Then
            oImportSummary = New ImportSummary()
            oImportSummary.FileName = Path.GetFileName(ImportFileInfo.SourcePath)

            ' The extension is upper-cased without its dot for analytics. For example, deck.pptx
            ' gives PPTX, and a name without an extension gives an empty string.
            Dim extension = Path.GetExtension(oImportSummary.FileName)
            If extension.Length > 1 Then
                extension = UCase(extension.Substring(1))
            Else
                extension = ""
            End If

            ' The target starts as QuestionListDirectory with a trailing backslash, so a relative
            ' folder can be appended to it.
            Dim sPPTFolder As String = Repository.Repository.QuestionListDirectory
            If Not sPPTFolder.EndsWith("\") Then
                sPPTFolder = sPPTFolder & "\"
            End If

            If ImportFileInfo.SourcePath.EndsWith(".ppt", StringComparison.CurrentCultureIgnoreCase) OrElse ImportFileInfo.SourcePath.EndsWith(".pptx", StringComparison.CurrentCultureIgnoreCase) Then
                ' The leading backslash of a relative destination is dropped before appending. For
                ' example, \Math\ becomes QuestionListDirectory plus Math\.
                If ImportFileInfo.DestinationFolder IsNot Nothing AndAlso ImportFileInfo.DestinationFolder <> "" Then
                    If ImportFileInfo.DestinationFolder.ToString.StartsWith("\") Then
                        sPPTFolder = sPPTFolder & ImportFileInfo.DestinationFolder.ToString.Substring(1, ImportFileInfo.DestinationFolder.ToString.Length - 1)
                    Else
                        sPPTFolder = sPPTFolder & ImportFileInfo.DestinationFolder
                    End If
                End If

                Dim importStart = Now
                ' ImportPowerPointFile returns the stored path, or Nothing when the import fails.
                sPPTFile = FileIO.ImportPowerPointFile(ImportFileInfo.SourcePath, sPPTFolder, True)
                If Not sPPTFile Is Nothing Then
                    sPPTFile = Path.GetFileName(sPPTFile)
                    Dim sQuestionListInfo As New SelectionInfo
                    sQuestionListInfo.IsPPTFile = True
                    sQuestionListInfo.Name = sPPTFile.Substring(0, sPPTFile.LastIndexOf("."))
                    sQuestionListInfo.ParentDirectory = sPPTFolder
                    sDestFolder = sQuestionListInfo.ParentDirectory
                    sDestFolder = ImportFileInfo.DestinationFolder
                    ' The summary names the destination folder without its leading backslash, or
                    ' shows Content when the file went to the root.
                    If String.IsNullOrEmpty(sDestFolder) Then
                        sDestFolder = "Content"
                    Else
                        If sDestFolder.StartsWith("\") Then
                            sDestFolder = ImportFileInfo.DestinationFolder.ToString.Substring(1, ImportFileInfo.DestinationFolder.ToString.Length - 1)
                        End If
                    End If
                    ' A stored name that differs from the source name is reported as renamed.
                    If Path.GetFileName(ImportFileInfo.SourcePath) <> sPPTFile Then
                        oImportSummary.Status = DisplayString(My.Resources.Localization.RenamedXAddedToFolderY, sPPTFile, sDestFolder)
                    Else
                        oImportSummary.Status = DisplayString(My.Resources.Localization.AddedToFolderX, sDestFolder)
                    End If

                    Repository.Analytics.AddQuestionListImport(extension, CInt((Now - importStart).TotalMilliseconds))
                Else
                    oImportSummary.Status = My.Resources.Localization.UnableToImport
                End If

            ElseIf ImportFileInfo.SourcePath.EndsWith(".tpq", StringComparison.CurrentCultureIgnoreCase) _
               OrElse ImportFileInfo.SourcePath.EndsWith(".tpqx", StringComparison.CurrentCultureIgnoreCase) _
               OrElse ImportFileInfo.SourcePath.EndsWith(".tky", StringComparison.CurrentCultureIgnoreCase) _
               OrElse ImportFileInfo.SourcePath.EndsWith(".tqz", StringComparison.CurrentCultureIgnoreCase) _
               OrElse ImportFileInfo.SourcePath.EndsWith(".xml", StringComparison.CurrentCultureIgnoreCase) Then

                Dim importStart = Now

                ' Every accepted format except .tpqx gets the converted message in its summary row
                ' instead of added or renamed.
                If ImportFileInfo.SourcePath.ToUpper().EndsWith(".TPQX") = False Then
                    bShowImported = True
                End If
                If bImport Then
                    ' A destination with a leading backslash is appended to the root. A
                    ' destination without one is used as the folder by itself.
                    If ImportFileInfo.DestinationFolder IsNot Nothing AndAlso ImportFileInfo.DestinationFolder <> "" Then
                        If ImportFileInfo.DestinationFolder.ToString.StartsWith("\") Then
                            sPPTFolder = sPPTFolder & ImportFileInfo.DestinationFolder.ToString.Substring(1, ImportFileInfo.DestinationFolder.ToString.Length - 1)
                        Else
                            sPPTFolder = ImportFileInfo.DestinationFolder
                        End If
                    End If

                    oQuestionListFile = FileIO.ImportQuestionList(ImportFileInfo.SourcePath, sPPTFolder, True, , False)

                    If Not oQuestionListFile Is Nothing Then
                        oSelection = New SelectionInfo
                        oSelection.Name = oQuestionListFile.PlainFileName
                        oSelection.ParentDirectory = oQuestionListFile.Path
                        sDestFolder = ImportFileInfo.DestinationFolder
                        ' sDestFolder is not Nothing here, because ImportContent, the only caller,
                        ' replaces a Nothing folder with an empty string.
                        If sDestFolder.StartsWith("\") Then
                            sDestFolder = ImportFileInfo.DestinationFolder.ToString.Substring(1, ImportFileInfo.DestinationFolder.ToString.Length - 1)
                        ElseIf sDestFolder = "" Then
                            sDestFolder = "Content"
                        End If
                        ' A trailing backslash is trimmed first, because Path.GetFileName returns
                        ' an empty string for a path that ends in a separator. For example,
                        ' lists\Quiz\ gives Quiz.
                        sPPTFile = oQuestionListFile.FileName
                        If sPPTFile.EndsWith("\") Then
                            sPPTFile = sPPTFile.Substring(0, sPPTFile.Length - 1)
                            sPPTFile = Path.GetFileName(sPPTFile)
                        Else
                            sPPTFile = Path.GetFileName(sPPTFile)
                        End If

                        If bShowImported Then
                            oImportSummary.Status = DisplayString(My.Resources.Localization.ConvertedToXAddedToFolderY, sPPTFile, sDestFolder)
                        Else
                            If oImportSummary.FileName <> sPPTFile Then
                                oImportSummary.Status = DisplayString(My.Resources.Localization.RenamedXAddedToFolderY, sPPTFile, sDestFolder)
                            Else
                                oImportSummary.Status = DisplayString(My.Resources.Localization.AddedToFolderX, sDestFolder)
                            End If
                        End If

                        ' Unlike the PowerPoint branch, this branch also sends the question count
                        ' to analytics.
                        Repository.Analytics.AddQuestionListImport(extension, CInt((Now - importStart).TotalMilliseconds), oQuestionListFile.QuestionCount)
                    Else
                        ' On failure, the target folder is still created if it is missing, and the
                        ' row records the failure.
                        If Not Directory.Exists(sPPTFolder) Then
                            Directory.CreateDirectory(sPPTFolder)
                        End If
                        oImportSummary.Status = My.Resources.Localization.UnableToImport
                    End If
                End If
            Else
                ' Any other extension, .tps included, is listed as unsupported rather than
                ' imported.
                oImportSummary.Status = My.Resources.Localization.UnsupportedFileType
            End If
            ImportSummaryList.Add(oImportSummary)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the file parses as XML and its root element is standardslist.
    ''' SelectSingleNode on the document matches only the root element, and any load or parse error
    ''' gives False. External entities are not resolved.
    ''' </summary>
    Private Function IsValidStandardsFile(ByVal [file] As String)
        Try
            Dim oXMLDoc As XmlDocument
            Dim oStandardsListNode As XmlNode

            oXMLDoc = New XmlDocument
            oXMLDoc.XmlResolver = Nothing
            oXMLDoc.Load([file])
            oStandardsListNode = oXMLDoc.SelectSingleNode("standardslist")
            If IsNothing(oStandardsListNode) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Scans every argument for -e, including the executable path at index 0. The argument after -e
    ''' is passed to ForceConfig and skipped. A trailing -e with nothing after it is ignored, and
    ''' several pairs are applied in order.
    ''' </summary>
    Private Sub InitRegion()
        Dim listcmd() As String
        Dim n As Integer

        listcmd = System.Environment.GetCommandLineArgs()

        For n = 0 To listcmd.Length - 1
            If listcmd(n) = "-e" Then
                If listcmd.Length > n + 1 Then
                    Repository.TTConfig.ForceConfig(listcmd(n + 1))
                    n = n + 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The first flag in this list that is present wins, so -french beats -english when both are
    ''' given. With no flag, the loaded Language setting stays as it was.
    ''' </summary>
    Private Sub InitLanguage()
        If ExecutionCommandLine.Contains("-french") Then
            g_oSettings.Language = "fr"
        ElseIf ExecutionCommandLine.Contains("-spanish") Then
            g_oSettings.Language = "es"
        ElseIf ExecutionCommandLine.Contains("-italian") Then
            g_oSettings.Language = "it"
        ElseIf ExecutionCommandLine.Contains("-german") Then
            g_oSettings.Language = "de"
        ElseIf ExecutionCommandLine.Contains("-polish") Then
            g_oSettings.Language = "pl"
        ElseIf ExecutionCommandLine.Contains("-danish") Then
            g_oSettings.Language = "da"
        ElseIf ExecutionCommandLine.Contains("-dutch") Then
            g_oSettings.Language = "nl"
        ElseIf ExecutionCommandLine.Contains("-swedish") Then
            g_oSettings.Language = "sv"
        ElseIf ExecutionCommandLine.Contains("-russian") Then
            g_oSettings.Language = "ru"
        ElseIf ExecutionCommandLine.Contains("-czech") Then
            g_oSettings.Language = "cs"
        ElseIf ExecutionCommandLine.Contains("-ukrainian") Then
            g_oSettings.Language = "uk"
        ElseIf ExecutionCommandLine.Contains("-arabic") Then
            g_oSettings.Language = "ar"
        ElseIf ExecutionCommandLine.Contains("-chinese") Then
            g_oSettings.Language = "zh"
        ElseIf ExecutionCommandLine.Contains("-vietnamese") Then
            g_oSettings.Language = "vi"
        ElseIf ExecutionCommandLine.Contains("-japanese") Then
            g_oSettings.Language = "ja"
        ElseIf ExecutionCommandLine.Contains("-longest") Then
            g_oSettings.Language = "fi"
        ElseIf ExecutionCommandLine.Contains("-english") Then
            g_oSettings.Language = "en"
        End If
        ' Unless Language is DEFAULT in any letter case, the UI culture of the calling thread is
        ' set from it. Culture is per thread, which is why InitializationWorker_DoWork sets it
        ' again on its own thread.
        If Not UCase(g_oSettings.Language).Equals("DEFAULT") Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(g_oSettings.Language)
        End If
        ' SetCurrentLanguage runs whatever the language is, DEFAULT included.
        g_oSettings.SetCurrentLanguage()
    End Sub

    ''' <summary>
    ''' Prepares everything needed before sign-in, and returns True whenever it returns. An expired
    ''' beta or a failed font check ends the process instead of returning.
    ''' </summary>
    Public Function PreInitialize() As Boolean
        Dim oBetaExp As DateTime?

        TTLog.Initialize(Application.ProductVersion)

        ' The config file is read from the executable's folder: the path is cut after its last
        ' backslash and the file name is appended.
        TTConfig.LoadConfig(Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\") + 1) & "TurningPointCloud.config")

        If TTConfig.isBeta Then
            oBetaExp = TTConfig.BetaExpiration
            ' Expiry is compared against UTC. A beta past its date shows a message and exits with
            ' code 0 before any settings are created.
            If oBetaExp.HasValue AndAlso oBetaExp < Date.UtcNow() Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.BetaExpiredMessage)
                Environment.Exit(0)
            End If
        End If
        If Common.ExecutionCommandLine.Contains("-debug") Then
            Repository.TTConfig.DebugMode = True
        End If

        ResponseDevices.SetRepositoryHandlers()

        pubMode = IIf(Common.ExecutionCommandLine.Contains("pubmode") OrElse Common.ExecutionCommandLine.Contains("-pubmode"), True, False)

        ' CheckFont runs before the settings and the style are set up, so a failed font check ends
        ' the process early.
        Common.CheckFont()

        g_oSettings = New TCSettings

        ' A file named install. beside the executable selects the installed paths; without it, the
        ' paths are set relative to the application. In both cases the paths are set before
        ' g_oSettings.Load runs.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\install.") Then
            g_oSettings.InstallType = TCSettings.eInstallType.Install
            Repository.Repository.SetInstallPaths()
            g_oSettings.Load()

            ' When QuestionListDirectory is missing or empty, the "Question
            ' Lists" folder under MasterDirectory is moved into its place. The existing target is
            ' deleted first because Directory.Move fails when the destination exists.
            If (Not System.IO.Directory.Exists(Repository.Repository.QuestionListDirectory)) OrElse (System.IO.Directory.GetFileSystemEntries(Repository.Repository.QuestionListDirectory).Length = 0) Then
                If System.IO.Directory.Exists(Repository.Repository.MasterDirectory & "Question Lists") Then
                    If System.IO.Directory.Exists(Repository.Repository.QuestionListDirectory) Then
                        System.IO.Directory.Delete(Repository.Repository.QuestionListDirectory)
                    End If

                    System.IO.Directory.Move(Repository.Repository.MasterDirectory & "Question Lists", Repository.Repository.QuestionListDirectory)
                End If
            End If
        Else
            g_oSettings.InstallType = TCSettings.eInstallType.Relative
            Repository.Repository.SetRelativePaths()
            g_oSettings.Load()
        End If

        ' A license.dat beside the executable becomes the login account and sets
        ' TTChannelManager.IROnly. An expired license date only produces a warning, once per expiry
        ' (the settings loaded above record it).
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\license.dat") Then
            Dim licenseAccount = IRFileAccount.LoadLicense(System.IO.File.ReadAllBytes(My.Application.Info.DirectoryPath & "\license.dat"))
            If licenseAccount IsNot Nothing Then
                If Common.g_oSettings.GiveReceiverWarning(licenseAccount.LicenseExpiration.Date) Then
                    TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.OfflineLicenseExpired, Repository.Repository.TurningPhoneNumber))
                End If

                frmLogin.UserAccount = licenseAccount
                Turning.TTResponseSources.TTChannelManager.IROnly = True
            End If
        End If

        ' The saved DefaultSaveLocation is applied only when IsSettingsPathValid accepts it.
        ' Otherwise the save path stays as the path setup left it.
        If Repository.Repository.IsSettingsPathValid(g_oSettings.DefaultSaveLocation) Then
            Call Repository.Repository.ChangeSavePath(g_oSettings.DefaultSaveLocation)
        End If

        ' These run after g_oSettings.Load, so a language flag on the command line overrides the
        ' Language that was loaded.
        InitRegion()
        InitLanguage()

        ' Sets the colors, flat look and Segoe UI font family on the style returned by
        ' TTStyle.GetInstance before sign-in begins.
        Dim Style = TTUI.TTStyle.GetInstance()
        Style.FormBackColor = Color.LightGray
        Style.ButtonBackColor = Color.WhiteSmoke
        Style.FlatStyle = True
        Style.ControlForeColor = Color.Black
        Style.DefaultFontFamily = "Segoe UI"

        ResponseDevices.Initialize()

        Return True

    End Function

    ''' <summary>
    ''' Signs in, initializes the repository in the background while showing its progress, then runs
    ''' the offline-password and remember-me prompts. False means sign-in was abandoned or
    ''' initialization failed; in the failure case the login form is closed and services are shut
    ''' down here.
    ''' </summary>
    Public Function Login() As Boolean
        Dim ProgressToken As Integer
        If Not LoginPrompt() Then
            If loginForm IsNot Nothing AndAlso loginForm.Visible Then
                loginForm.Close()
                loginForm.Dispose()
            End If
            Return False
        End If

        ' Initialization runs on the worker while this thread keeps the still-visible login form
        ' responsive.
        InitializationWorker.RunWorkerAsync()

        Dim InitializationText As String = Nothing

        ' Every 10 ms the loop pumps messages and checks InitializationText. The first non-Nothing
        ' text starts a progress display, each later change updates it, and unchanged text is not
        ' sent again.
        While InitializationWorker.IsBusy
            If Repository.Repository.InitializationText IsNot Nothing Then
                If Repository.Repository.InitializationText <> InitializationText Then
                    If (InitializationText Is Nothing) Then
                        'spam the progress one in

                        Repository.Repository.RaiseStartProgress(Repository.Repository.InitializationText, True, True, ProgressToken)
                    Else
                        Repository.Repository.RaiseUpdateProgress(Repository.Repository.InitializationText)
                    End If
                    InitializationText = Repository.Repository.InitializationText
                End If
            End If
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Repository.Repository.RaiseStopProgress(ProgressToken)

        ' Each failure shows an exit error with the exception's message and stack trace. Then
        ' analytics, the repository and the response devices are terminated, the pipe server is
        ' dropped, and the login form is closed.
        If initializationResult <> InitializationResultEnum.Success Then
            Select Case initializationResult
                Case InitializationResultEnum.IOException
                    TTUI.TTExceptionForm.DisplayExitError(DisplayString(My.Resources.Localization.CannotInitializeWarning, My.Application.Info.ProductName), initializationException.Message & vbNewLine & My.Resources.Localization.OccuredAt & vbNewLine & initializationException.StackTrace)
                Case InitializationResultEnum.UnauthorizedAccessException
                    TTUI.TTExceptionForm.DisplayExitError(DisplayString(My.Resources.Localization.CannotInitializeWarning, My.Application.Info.ProductName), initializationException.Message & vbNewLine & My.Resources.Localization.OccuredAt & vbNewLine & initializationException.StackTrace)
                Case InitializationResultEnum.UpdateError
                    TTUI.TTExceptionForm.DisplayExitError(DisplayString(My.Resources.Localization.UpdatingIssue, My.Application.Info.ProductName), initializationException.Message & vbNewLine & My.Resources.Localization.OccuredAt & vbNewLine & initializationException.StackTrace)
                Case InitializationResultEnum.Exception
                    TTUI.TTExceptionForm.DisplayExitError(DisplayString(My.Resources.Localization.CannotReadRepositoryData, My.Application.Info.ProductName), initializationException.Message & vbNewLine & My.Resources.Localization.OccuredAt & vbNewLine & initializationException.StackTrace)
            End Select

            Analytics.Terminate()
            Repository.Repository.Terminate()
            ResponseDevices.Terminate()

            If g_oPipeServer IsNot Nothing Then
                g_oPipeServer.Disconnect()
                g_oPipeServer = Nothing
            End If

            loginForm.Close()
            loginForm.Dispose()

            Return False
        End If


        ' Result restrictions are ignored for every session unless the account's license is
        ' restrictive.
        TTSession.AlwaysIgnoreResultRestrictions = Not Repository.Repository.UserAccount.IsRestrictiveLicense()

        If loginForm IsNot Nothing AndAlso loginForm.Visible Then
            loginForm.Close()
            loginForm.Dispose()
        End If

        ' Organization and user IDs are saved only for online sign-ins, so an offline sign-in
        ' keeps the IDs from the last online one.
        If Not Repository.Repository.UserAccount.IsOfflineLogin Then
            g_oSettings.loginOrganization = Repository.Repository.UserAccount.OrganizationId
            g_oSettings.lastUserId = Repository.Repository.UserAccount.TurningId
            g_oSettings.Save()
        End If

        ' When OfflinePasswordHelper calls for the prompt, OK stores the user data under the
        ' entered password and turns suppression off. Any other answer saves the dialog's
        ' suppression choice instead.
        If OfflinePasswordHelper.DoShowPasswordPrompt(Repository.Repository.UserAccount.AllowOfflineLogin, Repository.Repository.UserAccount.IsOfflineLogin, Repository.Repository.Settings.SuppressOfflinePasswordNotification, Repository.Repository.UserAccount.OfflinePassword) Then
            Dim Prompt As New frmOfflinePassword(True)
            If Prompt.ShowDialog() = DialogResult.OK Then
                TurningAccountLib.TurningAccount.WriteUserDataToStore(Prompt.Password)
                Repository.Repository.Settings.SuppressOfflinePasswordNotification = False
                Repository.Repository.Settings.Save()
            Else
                Repository.Repository.Settings.SuppressOfflinePasswordNotification = Prompt.SuppressionBox
                Repository.Repository.Settings.Save()
            End If
        End If

        ' The remember-me question is asked only after an online, manual sign-in that the user has
        ' not suppressed. Yes stores both authentication cookies. Any other answer clears stored
        ' ones and keeps the suppression box choice.
        If (Not Repository.Repository.UserAccount.IsOfflineLogin AndAlso Not frmLogin.AutoSignIn AndAlso Not Repository.Repository.Settings.SuppressRememberMe) Then
            Dim suppress As Boolean = False
            If TTUI.TTMsgBox.ShowFormWithSuppression(suppress, DisplayString(My.Resources.Localization.RememberMeText, Application.ProductName), MsgBoxStyle.YesNo) = DialogResult.Yes Then
                Utilities.StoreAuthentication(TurningAccountLib.TurningAccount.AuthCookie, TurningAccountLib.TurningAccount.IdentCookie)
                Repository.Repository.Settings.SuppressRememberMe = False
                Repository.Repository.Settings.Save()
            Else
                Utilities.ClearAuthentication()
                Repository.Repository.Settings.SuppressRememberMe = suppress
                Repository.Repository.Settings.Save()
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows frmLogin and pumps messages until it reports a final result. Authenticated and
    ''' OfflineLogin succeed. Canceled, LocalLoginFailed and NoStoreFound keep the loop waiting. Any other
    ''' value except None fails, and then the response devices and pipe server are shut down.
    ''' </summary>
    Private Function LoginPrompt() As Boolean
        Dim bLoginFinished As Boolean = False
        Dim bLoginSuccessful As Boolean = False

        g_oPipeServer = New TTPipeServer(loginForm, "TPPipe_")
        loginForm = New frmLogin()
        loginForm.Show()
        Application.DoEvents()
        While bLoginFinished = False
            If loginForm.loginResult = TurningAccountLib.TurningAccount.AuthenticationResult.Authenticated OrElse loginForm.loginResult = TurningAccountLib.TurningAccount.AuthenticationResult.OfflineLogin Then
                bLoginFinished = True
                bLoginSuccessful = True
            ElseIf loginForm.loginResult = TurningAccountLib.TurningAccount.AuthenticationResult.Canceled OrElse loginForm.loginResult = TurningAccountLib.TurningAccount.AuthenticationResult.LocalLoginFailed OrElse loginForm.loginResult = TurningAccountLib.TurningAccount.AuthenticationResult.NoStoreFound Then
                bLoginFinished = False
            ElseIf loginForm.loginResult <> TurningAccountLib.TurningAccount.AuthenticationResult.None Then
                bLoginFinished = True
                bLoginSuccessful = False
            End If
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        If bLoginSuccessful = False Then
            ResponseDevices.Terminate()
            If g_oPipeServer IsNot Nothing Then
                g_oPipeServer.Disconnect()
            End If
        End If
        Return bLoginSuccessful
    End Function

    ''' <summary>
    ''' Builds a regular and a bold 8-point Segoe UI font as a test. The attribute keeps the JIT
    ''' from inlining or optimizing this method, so both constructions still run even though the
    ''' fonts are not kept. Any exception shows a warning, and End stops the process at once.
    ''' </summary>
    <MethodImplAttribute(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
    Private Sub CheckFont()
        Try
            Dim regularFont As New System.Drawing.Font("Segoe UI", 8)
            Dim boldFont As New System.Drawing.Font("Segoe UI", 8, FontStyle.Bold)
        Catch ex As Exception
            MsgBox(My.Resources.Localization.FontWarning, MsgBoxStyle.Critical, "Error")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Finishes start-up once g_frmMain exists. The pipe server is recreated with the main form,
    ''' replacing the one LoginPrompt made. The response source is synced to the form, and the
    ''' charts get the settings.
    ''' </summary>
    Public Sub Initialize()
        Repository.TTLog.LogMessage(Repository.TTLog.LogEventType.Normal, Nothing, Nothing)

        g_oPipeServer = New TTPipeServer(g_frmMain, "TPPipe_")
        ResponseDevices.m_oResponseSource.ChangeSyncSource(g_frmMain)

        TTChart.Common.Initialize(g_oSettings)
        ' Stop words for word clouds come from Resources\stopwords.txt beside the executable. A
        ' missing or unreadable file leaves them unset without an error.
        Try
            If System.IO.File.Exists(Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\") + 1) & "Resources\stopwords.txt") Then
                TTChart.TTWordCloud.SetStopWords(System.IO.File.ReadAllLines(Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\") + 1) & "Resources\stopwords.txt"))
            End If
        Catch ex As Exception
        End Try

        ' Reauthentication requests from RosterServer now reach RequestReauthentication, which
        ' prompts only while the main window is visible.
        AddHandler Repository.RosterServer.RequestReauthentication, AddressOf RequestReauthentication

        'a bit heavy handed for now...
        If g_oSettings.AutoGradeUpload AndAlso Not TurningAccountLib.TurningAccount.IsOfflineLogin Then
            UploadAllGrades()
        End If
    End Sub

    Public Sub DeleteIfExists(ByVal sFile As String)
        TTDirectory.DeleteIfExists(sFile)
    End Sub

    ''' <summary>
    ''' Shuts the application down once. bDone blocks every later call, and bInProgress blocks a
    ''' nested call made while shutdown is still running. Settings are saved before the repository
    ''' and response devices stop.
    ''' </summary>
    Public Sub Terminate()
        Static bDone As Boolean = False
        Static bInProgress As Boolean = False

        If Not bDone AndAlso Not bInProgress Then
            Dim DefaultImportAction As TCSettings.ImportAction
            bInProgress = True

            Call Repository.TTLog.LogMessage(Repository.TTLog.LogEventType.Normal)

            UpdateQuestionTipIndex()

            ' With ResetSettingsUponClose on, the settings file is cleared but a fixed set of
            ' values survives. Those values are copied out, ClearSettings runs, and they are
            ' written back together with the reset flag itself, so the next close resets again.
            If g_oSettings.ResetSettingsUponClose Then
                Repository.TTLog.LogMessage(Repository.TTLog.LogEventType.Normal, "Resetting Settings")
                Dim AddInAlwaysLoaded = g_oSettings.AddInAlwaysLoaded
                Dim AllowMessaging = g_oSettings.AllowMessaging
                Dim AutoSaveSessions = g_oSettings.AutoSaveSessions
                Dim BackupSessions = g_oSettings.BackupSessions
                Dim BackupSessionPurge = g_oSettings.BackupSessionPurge
                Dim DefaultSaveLocation = g_oSettings.DefaultSaveLocation
                DefaultImportAction = g_oSettings.DefaultImportAction
                Dim Language = g_oSettings.Language
                Dim AutoUpdate = g_oSettings.AutoUpdate
                ' ReceiverChannels(9) declares ten slots, indices 0 to 9, so the first ten
                ' receiver channels are kept.
                Dim ReceiverChannels(9) As Integer

                For n = 0 To ReceiverChannels.Length - 1
                    ReceiverChannels(n) = g_oSettings.ReceiverChannels(n)
                Next
                ClearSettings()
                g_oSettings.ResetSettingsUponClose = True
                g_oSettings.AddInAlwaysLoaded = AddInAlwaysLoaded
                g_oSettings.AllowMessaging = AllowMessaging
                g_oSettings.AutoSaveSessions = AutoSaveSessions
                g_oSettings.BackupSessions = BackupSessions
                g_oSettings.BackupSessionPurge = BackupSessionPurge
                g_oSettings.DefaultSaveLocation = DefaultSaveLocation
                g_oSettings.DefaultImportAction = DefaultImportAction
                g_oSettings.Language = Language
                g_oSettings.AutoUpdate = AutoUpdate

                For n = 0 To ReceiverChannels.Length - 1
                    g_oSettings.ReceiverChannels(n) = ReceiverChannels(n)
                Next
            End If

            ' Disposes the launch watchdog if LaunchPPT created one and PowerPoint's exit has not
            ' already cleared it.
            If PPTTimeout IsNot Nothing Then
                PPTTimeout.Stop()
                PPTTimeout.Dispose()
            End If

            g_oSettings.Save()
            Repository.Analytics.Terminate()

            CefSharp.Cef.Shutdown()

            Repository.Repository.Terminate()
            ResponseDevices.Terminate()

            CefSharp.Cef.Shutdown()
            Repository.TTLog.Terminate("CLOSED")

            bDone = True
            bInProgress = False
        End If
    End Sub

    ''' <summary>
    ''' Advances the tip number by one and wraps back to 1 once it passes the number of files in
    ''' QuestionTipsDirectory. For example, with 5 files a tip number of 4 becomes 5, then 1 on the
    ''' next call. An empty or missing directory gives 1.
    ''' </summary>
    Public Sub UpdateQuestionTipIndex()
        If Not Directory.Exists(Repository.Repository.QuestionTipsDirectory) Then
            g_oSettings.QuestionTipNumber = 1
        Else
            Dim lTipNumbers As Integer
            lTipNumbers = Directory.GetFiles(Repository.Repository.QuestionTipsDirectory).Length
            g_oSettings.QuestionTipNumber += 1
            If g_oSettings.QuestionTipNumber > lTipNumbers Then
                g_oSettings.QuestionTipNumber = 1
            End If
        End If
    End Sub

    Public Sub ClearSettings()
        g_oSettings.ClearSettingsFile()
    End Sub

    ''' <summary>
    ''' Fills the numbered placeholders {1}, {2} and {3} by plain text replacement rather than
    ''' String.Format, so every occurrence is replaced and other braces are left alone. For example,
    ''' Open {1} in {2} with X and Y gives Open X in Y. A Nothing parameter removes its placeholder.
    ''' </summary>
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String) As String
        Return Message.Replace("{1}", Param1)
    End Function

    ''' <summary>
    ''' Replacement runs in order starting with {1}, so a {1} value that itself contains {2} has
    ''' that {2} replaced too.
    ''' </summary>
    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String) As String
        Return Message.Replace("{1}", Param1).Replace("{2}", Param2)
    End Function

    Public Function DisplayString(ByVal Message As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String) As String
        Return Message.Replace("{1}", Param1).Replace("{2}", Param2).Replace("{3}", Param3)
    End Function

    Public Function DisplayText(ByVal sKey As String) As String
        Return sKey
    End Function

    ''' <summary>
    ''' Replaces each control character with one space, keeping the length. For example, a CR LF
    ''' pair becomes two spaces. Other characters pass through unchanged.
    ''' </summary>
    Public Function ReplaceSpecialChars(ByVal SpecialCharString As String) As String
        Dim i As Integer
        Dim OutString As New StringBuilder

        For i = 0 To SpecialCharString.Length - 1
            If Not Char.IsControl(SpecialCharString(i)) Then
                OutString.Append(SpecialCharString(i).ToString())
            Else
                OutString.Append(" ")
            End If
        Next

        Return OutString.ToString

    End Function

    ''' <summary>
    ''' Raised when the add-in connects to the pipe. With the main window showing, the showbar
    ''' starts now; otherwise the request is recorded in _LaunchPowerPointShowbar.
    ''' </summary>
    Private Sub g_oPipeServer_ClientConnected() Handles g_oPipeServer.ClientConnected
        Call TTLog.LogMessage(TTLog.LogEventType.Normal, "PipeServer Connected")

        If g_frmMain IsNot Nothing AndAlso g_frmMain.Visible Then
            LaunchPPTShowbar()
        Else
            _LaunchPowerPointShowbar = True
        End If

    End Sub

    ''' <summary>
    ''' Hides the main window and hands the pipe, settings and response source to the showbar.
    ''' Outside server mode, the web block is lifted and AfterPollingApplication runs once
    ''' TPShowBar.Show has returned, which shows the main window again.
    ''' </summary>
    Public Sub LaunchPPTShowbar()
        g_frmMain.Hide()
        PPTAddInShowbar.TPShowBar.Show(g_oPipeServer, g_oSettings, ResponseDevices.m_oResponseSource)
        TTLog.LogMessage(TTLog.LogEventType.Normal, "Launching PowerPoint Showbar")

        If Not g_bServerMode Then

            TTRegisterAddIn.RegisterAddIn.RestoreTurningPointWeb()
            AfterPollingApplication()

        End If
    End Sub

    Private Sub g_oPipeServer_LostClient() Handles g_oPipeServer.LostClient
    End Sub

    ''' <summary>
    ''' Brings the main window back after polling. Pending updates are processed and the active
    ''' session file is deleted. The data manager then opens on the session that ProcessUpdates
    ''' returned, or the polling manager opens when it returned Nothing.
    ''' </summary>
    Public Sub AfterPollingApplication()
        Call TTLog.LogMessage(TTLog.LogEventType.Normal)

        g_frmMain.Show()

        Dim sessionInfo = Repository.Repository.ProcessUpdates()

        DeleteIfExists(Repository.Repository.ActiveSessionPath)

        If sessionInfo Is Nothing Then
            g_frmMain.ShowPollingManager()
        Else
            g_frmMain.ShowDataManagerTab(sessionInfo)
        End If

    End Sub

    ''' <summary>
    ''' Undoes LaunchPPT's setup when PowerPoint quits, and is also called directly when the start
    ''' fails. The watchdog stops, the start screen and earlier add-ins come back, and load behavior
    ''' is turned off. RestoreTurningPointWeb is not part of this; the start-failure path calls it
    ''' separately.
    ''' </summary>
    Private Sub g_oPPTProcess_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles g_oPPTProcess.Exited
        Call TTLog.LogMessage(TTLog.LogEventType.Normal)

        If PPTTimeout IsNot Nothing Then
            ' The timer is stopped and released so PPTTimeout_Tick cannot report a failure for a
            ' PowerPoint that has already closed.
            Try
                PPTTimeout.Stop()
                PPTTimeout = Nothing
            Catch ex As Exception
            End Try
        End If

        Call TTRegisterAddIn.RegisterAddIn.RestoreStartScreen()

        ' Restoring and then clearing the list means a second call finds it empty and does not
        ' restore the same add-ins twice.
        If oldAddinList.Count > 0 Then
            Call TTRegisterAddIn.RegisterAddIn.RestorePreviousAddins(oldAddinList)
            oldAddinList.Clear()
        End If

        Call TTRegisterAddIn.RegisterAddIn.DisableLoadBehavior()

    End Sub

    ''' <summary>
    ''' Encodes markup characters through HttpUtility. For example, &lt;b&gt; &amp; gives
    ''' &amp;lt;b&amp;gt; &amp;amp;.
    ''' </summary>
    Public Function HTMLEncode(ByVal text As String) As String
        Return System.Web.HttpUtility.HtmlEncode(text)
    End Function

    ''' <summary>
    ''' Returns True when any character from Path.GetInvalidFileNameChars appears, path separators
    ''' included.
    ''' </summary>
    Public Function FilenameHasInvalidChars(ByVal CurString As String) As Boolean
        If CurString.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) = -1 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Removes every invalid file-name character. Each pass deletes all copies of the first one
    ''' found and searches again, so a/b:c/d gives abcd. A name without invalid characters is
    ''' returned as it is.
    ''' </summary>
    Public Function MakeFileNameSafe(ByVal currentFilename As String) As String
        Dim invalidCharPos As Integer

        invalidCharPos = currentFilename.IndexOfAny(System.IO.Path.GetInvalidFileNameChars())
        Do While invalidCharPos <> -1
            currentFilename = Replace(currentFilename, currentFilename(invalidCharPos), "")
            invalidCharPos = currentFilename.IndexOfAny(System.IO.Path.GetInvalidFileNameChars())
        Loop
        Return currentFilename
    End Function

    ''' <summary>
    ''' Lists each character of InvalidChars found in CurString once, in order of first appearance,
    ''' because all copies are deleted after the first is recorded. For example, a?b*c? with ? and *
    ''' gives ?*.
    ''' </summary>
    Public Function GetInvalidCharacters(ByVal CurString As String, ByVal InvalidChars() As Char) As String
        Dim OutString As String = ""
        Do While CurString.IndexOfAny(InvalidChars) <> -1
            OutString = OutString & CurString.Substring(CurString.IndexOfAny(InvalidChars), 1)
            CurString = CurString.Replace(CurString.Substring(CurString.IndexOfAny(InvalidChars), 1), "")
        Loop
        Return OutString
    End Function

    ''' <summary>
    ''' On OK, Process.Start opens the address from AccountServer.RequestUrl through the shell's
    ''' default handler.
    ''' </summary>
    Friend Sub ReauthenticationPrompt()
        If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.LMSReauthenticationPrompt, MsgBoxStyle.OkCancel, "") = DialogResult.OK Then
            Process.Start(AccountServer.RequestUrl(TTConfig.PollingUrl))
        End If
    End Sub

    ''' <summary>
    ''' Queues the prompt onto g_frmMain's thread with BeginInvoke and returns at once. Requests
    ''' that arrive while the main window is hidden are dropped.
    ''' </summary>
    Private Sub RequestReauthentication(url As String, ByVal entries As Queue(Of String))
        If g_frmMain.Visible Then
            g_frmMain.BeginInvoke(New ReauthenticationPromptDelegate(AddressOf ReauthenticationPrompt))
        End If
    End Sub
    ''' <summary>
    ''' Parameterless delegate type matching ReauthenticationPrompt, since BeginInvoke needs a
    ''' delegate instance.
    ''' </summary>
    Private Delegate Sub ReauthenticationPromptDelegate()

    ''' <summary>
    ''' Runs once after a launch, because it stops the timer first. If the add-in has not connected
    ''' and a process object exists, that object is dropped, the web block is lifted and the main
    ''' window is shown. The PPTFail dialog appears only when PowerPoint is still running; an exited
    ''' PowerPoint was already handled by g_oPPTProcess_Exited.
    ''' </summary>
    Private Sub PPTTimeout_Tick(sender As Object, e As EventArgs) Handles PPTTimeout.Tick
        Dim RaiseNotify = False
        If PPTTimeout IsNot Nothing Then
            PPTTimeout.Stop()
        End If

        If g_oPipeServer IsNot Nothing Then
            If Not g_oPipeServer.IsConnected Then
                If g_oPPTProcess IsNot Nothing Then
                    If Not g_oPPTProcess.HasExited Then
                        RaiseNotify = True
                    End If

                    g_oPPTProcess = Nothing
                    TTRegisterAddIn.RegisterAddIn.RestoreTurningPointWeb()

                    If g_frmMain IsNot Nothing AndAlso Not g_frmMain.IsDisposed Then
                        g_frmMain.Show()
                    End If

                    If RaiseNotify Then
                        Dim failForm As New TTUI.PPTFail
                        failForm.ShowDialog(g_frmMain)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Silently uploads pending grades for every course-type workspace flagged
    ''' UploadsRequireUpdate. This covers sessions with updateable scores and any of the Total,
    ''' Percentage and ParticipationPercentage columns that need uploading. Courses without
    ''' PostGradesApi upload nothing, but they are still saved, their tasks and scores recalculated
    ''' and their update count fixed.
    ''' </summary>
    Private Sub UploadAllGrades()
        For Each Workspace In Repository.Repository.Courses
            If Workspace.CourseType = TTCourseInfo.TTCourseType.Course AndAlso Workspace.UploadsRequireUpdate Then
                Dim Course = Workspace.OpenCourse
                If Course.IsActionSupported(TTCourse.Actions.PostGradesApi) Then
                    For Each Session As TTSessionMetaData In Course.Sessions
                        If Session.UpdateableScores > 0 Then
                            TTLMS.TurningGradeUpload.SilentGradeUpload(Course, Session)
                        End If
                    Next
                    If Workspace.TotalColumnRequiresUpload(GradebookServer.TotalColumnEnum.Total) Then
                        TTLMS.TurningGradeUpload.SilentTotalUpload(Course, GradebookServer.TotalColumnEnum.Total)
                    End If
                    If Workspace.TotalColumnRequiresUpload(GradebookServer.TotalColumnEnum.Percentage) Then
                        TTLMS.TurningGradeUpload.SilentTotalUpload(Course, GradebookServer.TotalColumnEnum.Percentage)
                    End If
                    If Workspace.TotalColumnRequiresUpload(GradebookServer.TotalColumnEnum.ParticipationPercentage) Then
                        TTLMS.TurningGradeUpload.SilentTotalUpload(Course, GradebookServer.TotalColumnEnum.ParticipationPercentage)
                    End If
                End If
                Course.SaveFile()
                GradebookServer.Instance.UpdateTasks()
                Course.CalculateAllUpdatableScores()
                TTCourseInfo.FixUpdateCount(Course.CourseID)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so the UI culture set in InitLanguage does not apply here and is
    ''' set again from Language; a culture error at this step is ignored. Exceptions from
    ''' Repository.Initialize are sorted into result values, with IO and access errors caught before
    ''' the general case.
    ''' </summary>
    Private Sub InitializationWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles InitializationWorker.DoWork

        Try 'we moved the preinitialize here so that we can do repository update inline. If crash, we will get the error message


            If Not UCase(g_oSettings.Language).Equals("DEFAULT") Then
                Try
                    Thread.CurrentThread.CurrentUICulture = New CultureInfo(g_oSettings.Language)
                Catch ex As Exception

                End Try
            End If

            Repository.Repository.Initialize(g_oSettings, ResponseDevices.m_oChannelManager.LicensedReceiver, frmLogin.UserAccount) 'takes care of the update to all data too, for that product.
            TurningControls.Branding.UseNewUI = g_oSettings.UseNewUI
            TurningControls.Branding.DefaultToOldUI = True
            TTUI.TTStyle.IsNewUI = g_oSettings.UseNewUI

            initializationResult = InitializationResultEnum.Success
        Catch ioEx As IOException
            initializationException = ioEx
            initializationResult = InitializationResultEnum.IOException
        Catch uEx As UnauthorizedAccessException
            initializationException = uEx
            initializationResult = InitializationResultEnum.UnauthorizedAccessException
        Catch udrx As RepositoryTransform.RepositoryTransformException
            initializationException = udrx
            initializationResult = InitializationResultEnum.UpdateError
        Catch ex As Exception
            initializationException = ex
            initializationResult = InitializationResultEnum.Exception
        End Try

        ' The steps below run whether or not initialization succeeded. -trace selects MsgBox
        ' detail and takes precedence over -log or the Logging setting, which select Minimal.
        ' These flags are read from My.Application.CommandLineArgs.
        If My.Application.CommandLineArgs().Contains("-trace") Then
            TTLog.SetLevel(TTLog.LogEventDetail.MsgBox)
        ElseIf My.Application.CommandLineArgs().Contains("-log") OrElse g_oSettings.Logging Then
            TTLog.SetLevel(TTLog.LogEventDetail.Minimal)
        End If
        TTLog.LogTrace(TTLog.LogEventType.Normal, "Settings Loaded")

        Analytics.IsEnabled = g_oSettings.AnalyticsEnabled
        Analytics.Initialize()
        TTLog.LogTrace(TTLog.LogEventType.Normal, "Analytics Initialized")

        TTLog.LogMessage(TTLog.LogEventType.Normal, "PreInitialize Done")

        TTSession.SetQuestionSchemes(Repository.Repository.GetSchemes())

        ' Backups older than BackupSessionPurge days are deleted. For example, a value of 30
        ' removes those dated before now minus 30 days.
        Repository.Repository.DeleteBackupData(Now.AddDays(-g_oSettings.BackupSessionPurge))
    End Sub

    ''' <summary>
    ''' Source path and destination folder of one dropped file. Both properties are typed Object but
    ''' stored as String, so an assigned value is converted to String when it is set.
    ''' </summary>
    Public Class ImportFileInfo

        Private _SourcePath As String
        Public Property SourcePath() As Object
            Get
                Return _SourcePath
            End Get
            Set(ByVal value As Object)
                _SourcePath = value
            End Set
        End Property
        Private _DestinationFolder As String
        Public Property DestinationFolder() As Object
            Get
                Return _DestinationFolder
            End Get
            Set(ByVal value As Object)
                _DestinationFolder = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One row of the import summary dialog: the file name and the status text that ImportFile
    ''' chose.
    ''' </summary>
    Private Class ImportSummary
        Private _FileName As String
        Public Property FileName() As String
            Get
                Return _FileName
            End Get
            Set(ByVal value As String)
                _FileName = value
            End Set
        End Property
        Private _Status As String
        Public Property Status() As String
            Get
                Return _Status
            End Get
            Set(ByVal value As String)
                _Status = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The analytics upload starts when the worker finishes, whatever initializationResult is.
    ''' </summary>
    Private Sub InitializationWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles InitializationWorker.RunWorkerCompleted
        Repository.Analytics.StartUpload()
    End Sub
End Module
End Namespace
