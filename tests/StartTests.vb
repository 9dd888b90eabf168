Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Newtonsoft.Json
Imports Turning.TTResponseSources
Imports Xunit

''' <summary>
''' The start as My/MyApplication.vb joins it, through the program's own (Friend) members:
''' Common.PreInitialize, then the login window as Common.LoginPrompt opens it (its user32 calls
''' reach stubs/user32) and the way the user takes there (guest, offline login), Common's
''' initialization worker, then frmMain with the Content and Manager tabs' views. frmMain's Load is
''' not run: it opens the Polling tab, whose form hosts WPF.
''' </summary>
<Collection("Repository")>
Public Class StartTests
  Private Shared ReadOnly App As Assembly = GetType(TurningPoint.frmMain).Assembly
  Private Shared ReadOnly Common As Type = App.GetType("TurningPoint.Common")
  Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance

  Private Shared Function Member(target As Object, type As Type, name As String, ParamArray args As Object()) As Object
    Dim f = type.GetField(name, Flags)
    If f IsNot Nothing Then Return f.GetValue(target)
    Dim p = type.GetProperty(name, Flags)
    If p IsNot Nothing Then Return p.GetValue(target)
    Return type.GetMethod(name, Flags).Invoke(target, args)
  End Function

  ''' <summary>Unhooks what the program hooked into the libraries' shared events (its message and
  ''' password prompts, its views), so later tests meet no modal dialog of the program.</summary>
  Friend Shared Sub UnhookProgram()
    Dim types = GetType(Repository).Assembly.GetTypes().Concat({GetType(Turning.TTCore.TTImport.TTImportTPZ)})
    For Each f In types.SelectMany(Function(t) t.GetFields(BindingFlags.NonPublic Or BindingFlags.Static))
      If Not GetType([Delegate]).IsAssignableFrom(f.FieldType) OrElse f.FieldType.ContainsGenericParameters Then Continue For
      Dim d = CType(f.GetValue(Nothing), [Delegate])
      If d Is Nothing Then Continue For
      For Each h In d.GetInvocationList().Where(Function(x) x.Method.DeclaringType.Assembly Is App)
        d = [Delegate].Remove(d, h)
      Next
      f.SetValue(Nothing, d)
    Next
  End Sub

  ''' <summary>Runs start, then puts back what the start leaves in this process. My.Application's
  ''' UnhandledException handler hooks Application.ThreadException: a later fault on the UI thread
  ''' would show the program's error box and end every form (Application.Exit), leaving a later
  ''' dialog test in a modal loop for good. The device scan, its error timer and the pipe server
  ''' run until the program ends; so do the look settings and the receiver-only switch.</summary>
  Private Shared Sub RunStart(start As Action)
    Dim style = TTUI.TTStyle.GetInstance(), looks = {"FormBackColor", "ButtonBackColor", "FlatStyle", "ControlForeColor", "DefaultFontFamily"}
    Dim saved = looks.Select(Function(n) style.GetType().GetProperty(n).GetValue(style)).ToArray()
    Dim newUI = TTUI.TTStyle.IsNewUI, branding = TurningControls.Branding.UseNewUI, culture = Threading.Thread.CurrentThread.CurrentUICulture
    Dim openForms = Application.OpenForms.Cast(Of Form)().ToList()
    Common.GetField("ExecutionCommandLine", Flags).SetValue(Nothing, New ReadOnlyCollection(Of String)(New String() {}))
    Try
      start()
    Finally
      Dim myApp = Member(Nothing, App.GetType("My.MyProject"), "Application")
      Dim unhandled = myApp.GetType().GetEvent("UnhandledException")
      unhandled.RemoveEventHandler(myApp, [Delegate].CreateDelegate(unhandled.EventHandlerType, myApp, myApp.GetType().GetMethod("MyApplication_UnhandledException", Flags)))
      Dim devices = App.GetType("TurningPoint.ResponseDevices")
      CType(Member(Nothing, devices, "ResponseSourceTimer"), Timers.Timer).Stop()
      Member(Nothing, devices, "Terminate")
      Member(Nothing, Common, "g_oPipeServer")?.Disconnect()
      Repository.Terminate()
      UnhookProgram()
      For i = 0 To looks.Length - 1
        style.GetType().GetProperty(looks(i)).SetValue(style, saved(i))
      Next
      TTUI.TTStyle.IsNewUI = newUI : TurningControls.Branding.UseNewUI = branding : TTChannelManager.IROnly = False
      Login.GetProperty("UserAccount", Flags).SetValue(Nothing, Nothing)
      Threading.Thread.CurrentThread.CurrentUICulture = culture
      For Each f In Application.OpenForms.Cast(Of Form)().Except(openForms).ToList()
        f.Dispose()
      Next
    End Try
  End Sub

  Private Shared ReadOnly Login As Type = App.GetType("TurningPoint.frmLogin")

  ''' <summary>The login window as Common.LoginPrompt opens it, activated as a window manager does
  ''' once it is up (Mono raises no Activated under Xvfb without one): its sign-in starts.</summary>
  Private Shared Function OpenLogin() As Form
    Dim form = CType(Activator.CreateInstance(Login, True), Form)
    form.Show()
    Login.GetMethod("OnActivated", Flags).Invoke(form, {EventArgs.Empty})
    Return form
  End Function

  ''' <summary>Answers the program's message boxes with their first button; seen gets their messages.</summary>
  Private Shared Function Answer(seen As List(Of String)) As Action(Of Form)
    Return Sub(box As Form)
             seen.Add(box.Controls.Find("lblMessage", True)(0).Text)
             CType(box.Controls.Find("btn1", True)(0), Button).PerformClick()
           End Sub
  End Function

  Private Shared Function LoginControl(Of T As Control)(form As Form, name As String) As T
    Return CType(Member(form, Login, name), T)
  End Function

  <Fact>
  Public Sub GuestStartReachesTheMainWindowWithItsLists()
    RunStart(AddressOf StartAsGuest)
  End Sub

  Private Sub StartAsGuest()
    Dim server = StandIn.Server
    Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
    Assert.True(CBool(Member(Nothing, Common, "PreInitialize")))
    Assert.StartsWith(server.BaseUrl, TTConfig.GatewayUrl)

    ' The new look, as the software settings choose it (the old look's question list view hosts WPF).
    Dim settings = Member(Nothing, Common, "g_oSettings")
    settings.GetType().GetProperty("UseNewUI").SetValue(settings, True)
    Dim form = OpenLogin()
    Assert.Equal("TurningPoint", form.Text)
    Assert.True(LoginControl(Of Panel)(form, "pnlLanding").Visible)
    ' The mouse's click (PerformClick passes by a button that takes no focus).
    GetType(Control).GetMethod("OnClick", Flags).Invoke(LoginControl(Of Button)(form, "btnGuestMode"), {EventArgs.Empty})
    Assert.Equal(TurningAccountLib.TurningAccount.AuthenticationResult.OfflineLogin, Member(form, Login, "loginResult"))
    Member(Nothing, Common, "InitializationWorker_DoWork", Nothing, Nothing)
    Assert.Equal("Success", Member(Nothing, Common, "initializationResult").ToString())
    Assert.True(Repository.UserAccount.AuthorOnly)

    Using main As New TurningPoint.frmMain()
      ' The header with a task in each state and an account's items shown: the task summary
      ' counts each state on one line, between the Manager tab and the account's items. Tasks
      ' that earlier tests left are cleared first; the Inprogress task wakes their gradebook
      ' pollers, which may list the server's finished uploads again (Succeeded).
      TurningTasks.GetAllTasks.ToList().ForEach(AddressOf TurningTasks.ClearTask)
      Dim tasks = {ITurningTask.TaskState.Failed, ITurningTask.TaskState.PartialSuccess, ITurningTask.TaskState.Inprogress, ITurningTask.TaskState.Succeeded}.Select(
        Function(s)
          TurningTasks.CreateFakeTask(s.ToString(), s, 1)
          Return TurningTasks.GetAllTasks.Last
        End Function).ToList()
      While tasks.Any(Function(t) Not t.HasCompleted) : Threading.Thread.Sleep(10) : End While
      For Each item In {"pnlManagerTab", "pnlOffline", "pnlUserInfo", "pnlSeats"}
        CType(Member(main, main.GetType(), item), Control).Visible = True
      Next
      Dim summary = CType(Member(main, main.GetType(), "taskStatusDisplay"), TurningPoint.TaskStatus)
      summary.UpdateStatus()
      Dim line = summary.Controls(0), text = line.Text
      Dim width = line.Width ' the line is sized to its text, which the cleared tasks change
      tasks.ForEach(AddressOf TurningTasks.ClearTask)
      Assert.Matches("^Failed 1  Partial success 1  In progress 1  Succeeded [1-9][0-9]*$", text)
      Assert.InRange(summary.Left, CType(Member(main, main.GetType(), "pnlManagerTab"), Control).Right, CType(Member(main, main.GetType(), "pnlOffline"), Control).Left - summary.Width)
      Assert.InRange(TextRenderer.MeasureText(text, line.Font).Width, 1, width)
      Member(main, main.GetType(), "ShowCourseView")
      ' ShowQuestionListView's new-look branch, step by step: Mono cannot compile the method
      ' itself, as its other branch names the WPF-hosting frmQuestionListView.
      Dim lists As New TurningPoint.frmQuestionListView2() With {.Name = "frmQuestionListView2"}
      main.GetType().GetField("_questionListView", Flags).SetValue(main, lists)
      Dim folder = "Unit " & Guid.NewGuid().ToString("N").Substring(0, 6)
      Directory.CreateDirectory(Path.Combine(Repository.QuestionListDirectory, folder))
      lists.UpdateQuestionList(Nothing)
      Assert.True(main.ShowFormOnTab(lists, CType(Member(main, main.GetType(), "tpContentManager"), TabPage), True))
      Dim courses = CType(Member(main, main.GetType(), "_courseViewer"), Form)
      Assert.Equal("frmCourseListView2", courses.Name)
      Dim tree = CType(Member(lists, lists.GetType(), "tvContent"), TreeView)
      Assert.Contains(folder, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
      main.ShowDataManagerTab()
      ' A course made now reaches the Manager tab's list through the repository's ActiveSetChanged.
      Dim name = "Period " & Guid.NewGuid().ToString("N").Substring(0, 6)
      Dim roster As New Turning.TTSessionLibrary.TTParticipantList With {.Name = name}
      roster.AddHeader("deviceid")
      Repository.CreateCourse(roster, False)
      Dim courseList = CType(Member(courses, courses.GetType(), "lstCourses"), ListBox)
      Assert.Contains(name, courseList.Items.Cast(Of TTCourseInfo)().Select(Function(c) c.Name))
      ' Edit Roster puts the participant editor on the tab, filling it; Save & close brings the course list back.
      courseList.SelectedItem = courseList.Items.Cast(Of TTCourseInfo)().Single(Function(c) c.Name = name)
      CType(Member(courses, courses.GetType(), "mnuEditRoster"), ToolStripMenuItem).PerformClick()
      Dim tab = CType(Member(main, main.GetType(), "tpDataManager"), TabPage)
      Dim editor = tab.Controls.OfType(Of TTParticipantEditor.frmParticipantEditor)().Single()
      Assert.Equal(tab.ClientSize, editor.Size)
      ' Its footer's Save & close lies within the tab page.
      AssertWithin(tab, editor.oTTParticipantEditor.btnSaveClose2)
      GetType(Control).GetMethod("OnClick", Flags).Invoke(editor.oTTParticipantEditor.btnSaveClose2, {EventArgs.Empty})
      Assert.Same(courses, tab.Controls.Cast(Of Control)().Single())
      ' The course's results manager fills the tab as well: its options and its footer's Back lie within the tab page.
      CType(Member(courses, courses.GetType(), "mnuResultsManager"), ToolStripMenuItem).PerformClick()
      Dim results = tab.Controls.OfType(Of TurningPoint.frmResultsManager2)().Single()
      Assert.Equal(tab.ClientSize, results.Size)
      AssertWithin(tab, results.pnlRight)
      AssertWithin(tab, results.btnBack)
    End Using
  End Sub

  ''' <summary>Asserts that control c, placed inside tab, lies within the tab page.</summary>
  Private Shared Sub AssertWithin(tab As TabPage, c As Control)
    Dim bounds = c.Bounds, parent = c.Parent
    While parent IsNot tab
      bounds.Offset(parent.Location) : parent = parent.Parent
    End While
    Assert.True(tab.ClientRectangle.Contains(bounds), bounds.ToString())
  End Sub

  ''' <summary>An offline login (the view that the sign-in page's Ctrl+Alt+O opens) with the user
  ''' store that an earlier sign-in at the server stand-in left: a wrong password is refused with its
  ''' message; the right one opens that user's own repository, not the guest's.</summary>
  <Fact>
  Public Sub OfflineLoginOpensTheUsersOwnRepository()
    Dim server = StandIn.Server, store As String = Nothing, opened As String = Nothing
    Dim seen As New List(Of String)
    Try
      StandardsPdfTests.Drive(Answer(seen), Sub() RunStart(Sub()
                 Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
                 Assert.True(CBool(Member(Nothing, Common, "PreInitialize")))
                 ' The store where the login window's sign-in keeps it, written after a sign-in.
                 store = Repository.RepositoryDataDirectory & "userstore.json"
                 TurningAccountLib.TurningAccount.Initialize(server.BaseUrl & "/api/account-api", server.BaseUrl & "/account", "client", store)
                 TurningAccountLib.TurningAccount.LoginWithCookie(SignIn(server))
                 Dim id = TurningAccountLib.TurningAccount.TurningId
                 TurningAccountLib.TurningAccount.WriteUserDataToStore("pw")

                 Dim form = OpenLogin()
                 Member(form, Login, "OfflineShortCutPressed_Handler")
                 Assert.True(LoginControl(Of Panel)(form, "pnlOfflineLogin").Visible)
                 LoginControl(Of TextBox)(form, "txtEmail").Text = Global.Server.CloudServer.UserName
                 LoginControl(Of TextBox)(form, "txtPassword").Text = "wrong"
                 LoginControl(Of Button)(form, "btnLogin").PerformClick()
                 Dim refused = CStr(Member(Nothing, App.GetType("My.Resources.Localization"), "LocalAuthenticationFailed"))
                 Assert.Equal({refused}, seen.ToArray())
                 Assert.Equal(TurningAccountLib.TurningAccount.AuthenticationResult.None, Member(form, Login, "loginResult"))

                 LoginControl(Of TextBox)(form, "txtPassword").Text = "pw"
                 LoginControl(Of Button)(form, "btnLogin").PerformClick()
                 Assert.Equal(TurningAccountLib.TurningAccount.AuthenticationResult.OfflineLogin, Member(form, Login, "loginResult"))
                 Member(Nothing, Common, "InitializationWorker_DoWork", Nothing, Nothing)
                 opened = Repository.RepositoryDataDirectory
                 Assert.Equal("Success", Member(Nothing, Common, "initializationResult").ToString())
                 Assert.False(Repository.UserAccount.AuthorOnly)
                 Assert.True(Repository.UserAccount.IsOfflineLogin)
                 Assert.Equal(id, Repository.UserAccount.TurningId)
                 Assert.EndsWith("\" & id.Replace("-", "").ToUpper() & "\", Repository.RepositoryDataDirectory)
               End Sub))
    Finally
      If store IsNot Nothing Then File.Delete(store)
      ' The stand-in makes the account's key set anew in each run; the repository names it.
      If opened IsNot Nothing Then Directory.Delete(opened, True)
    End Try
  End Sub

  ''' <summary>A receiver licence past its date in license.dat beside the program (the folder that
  ''' My.Application.Info names): the start says that it has expired and signs in with it receiver
  ''' only, and the licence rules give nobody a seat from it.</summary>
  <Fact>
  Public Sub AnExpiredReceiverLicenceIsReportedAndGivesNoSeats()
    Dim licence = WriteExpiredLicence()
    Dim seen As New List(Of String)
    Try
      StandardsPdfTests.Drive(Answer(seen), Sub() RunStart(Sub()
                 Assert.True(CBool(Member(Nothing, Common, "PreInitialize")))
                 Dim text = CStr(Member(Nothing, App.GetType("My.Resources.Localization"), "OfflineLicenseExpired"))
                 Assert.Equal({text.Replace("{1}", Repository.TurningPhoneNumber)}, seen.ToArray())
                 Assert.True(TTChannelManager.IROnly)
                 Member(Nothing, Common, "InitializationWorker_DoWork", Nothing, Nothing)
                 Assert.True(Repository.UserAccount.IsReceiverLicense)
                 Assert.False(Repository.UserAccount.HasValidLicense)
                 Dim list As New Turning.TTSessionLibrary.TTParticipantList
                 Dim p = list.AddParticipant()
                 p.IsLicensed = False ' holds no licence of its own: a seat of the account's licence is needed
                 Assert.False(Licensing.MakeLicensedList(list, Nothing)(p.ID))
               End Sub))
    Finally
      File.Delete(licence)
    End Try
  End Sub

  ''' <summary>Writes an expired receiver licence into license.dat beside the program, with
  ''' no warning of its expiry recorded yet in the data folder's system settings.</summary>
  Private Shared Function WriteExpiredLicence() As String
    Dim settings = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "system.settings")
    If File.Exists(settings) Then File.WriteAllText(settings, File.ReadAllText(settings).Replace("""gaveReceiverExpiredWarning"": true", """gaveReceiverExpiredWarning"": false"))
    Dim licence = Path.Combine(Path.GetDirectoryName(App.Location), "license.dat")
    Dim expired = JsonConvert.SerializeObject(New With {.organizationId = Guid.NewGuid, .expirationDaysFrom2016Jan1 = 10, .capacity = 40})
    File.WriteAllBytes(licence, TurningFileIO.EncryptData(Encoding.UTF8.GetBytes(expired), TTConfig.configEncryption))
    Return licence
  End Function

  ''' <summary>The expiry of the receiver licence is told once: a second start with the same
  ''' expired license.dat shows no second warning.</summary>
  <Fact>
  Public Sub AnExpiredReceiverLicenceIsWarnedOfOnce()
    Dim licence = WriteExpiredLicence()
    Dim warnings = 0
    Try
      For start = 1 To 2
        StandardsPdfTests.Drive(Sub(box)
                                  warnings += 1
                                  CType(box.Controls.Find("btn1", True)(0), Button).PerformClick()
                                End Sub, Sub() RunStart(Sub() Assert.True(CBool(Member(Nothing, Common, "PreInitialize")))))
      Next
      Assert.Equal(1, warnings)
    Finally
      File.Delete(licence)
    End Try
  End Sub

  ''' <summary>A standards list and a scheme given to the running program (Common.OpenFileHandler)
  ''' from a folder of their own, after a start with a receiver licence (the guest may import no
  ''' standards): each is moved into the Standards or Schemes folder under its own name.</summary>
  <Fact>
  Public Sub OpenedStandardsAndSchemeFilesAreMovedUnderTheirOwnNames()
    Dim licence = WriteExpiredLicence(), folder = Path.Combine(Path.GetTempPath(), "open-" & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(folder)
    File.WriteAllText(Path.Combine(folder, "Grade5 math.tps"), "<standardslist />")
    File.WriteAllText(Path.Combine(folder, "Grades.tpex"), "<Schemes><ExportScheme Id=""g"" Name=""Grades"" Extension=""txt"" /></Schemes>")
    Dim moved = {"", ""}
    Try
      StandardsPdfTests.Drive(Answer(New List(Of String)), Sub() RunStart(Sub()
                 Assert.True(CBool(Member(Nothing, Common, "PreInitialize")))
                 Member(Nothing, Common, "InitializationWorker_DoWork", Nothing, Nothing)
                 moved = {Repository.CustomStandardsDirectory & "Grade5 math.tps", Repository.SchemesDirectory & "Grades.tpex"}
                 Using main As New TurningPoint.frmMain() With {.ShowInTaskbar = False}
                   Member(main, main.GetType(), "ShowCourseView")
                   ' Shown without its Load, which opens the Polling tab (WPF).
                   RemoveHandler main.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), main, main.GetType().GetMethod("frmMain_Load", Flags)), EventHandler)
                   main.Show()
                   For Each name In {"Grade5 math.tps", "Grades.tpex"}
                     Member(Nothing, Common, "OpenFileHandler", Path.Combine(folder, name), True)
                   Next
                 End Using
               End Sub))
      Assert.True(File.Exists(moved(0)), moved(0))
      Assert.True(File.Exists(moved(1)), moved(1))
    Finally
      File.Delete(licence)
      Directory.Delete(folder, True)
      For Each f In moved
        If f <> "" Then File.Delete(f)
      Next
    End Try
  End Sub

  ''' <summary>With the server stand-in offering this product one major version up: About's check
  ''' for updates opens the update dialog on it, and the dialog's button buttonName is clicked.
  ''' Returns the offered version, which the dialog's "New version" line names.</summary>
  Private Shared Function OfferAnUpdate(buttonName As String, command As String) As String
    Dim major = App.GetName().Version.Major + 1, offered = major & ".0.0"
    StandIn.Server.Data.products.Add(New Newtonsoft.Json.Linq.JObject From {{"product", App.GetCustomAttribute(Of AssemblyProductAttribute)().Product}, {"name", "Update " & offered},
      {"version", New Newtonsoft.Json.Linq.JObject From {{"major", major}, {"minor", 0}, {"patch", 0}}},
      {"updateFileUrl", StandIn.Server.BaseUrl & "/updates/update.txt"}, {"updateCommand", command}})
    Dim shown As String = Nothing
    StandardsPdfTests.Drive(Sub(f)
                              If shown Is Nothing AndAlso f.Controls.Find("pnlHasUpdate", True)(0).Visible Then
                                shown = f.Controls.Find("lblNewVersion", True)(0).Text
                                CType(f.Controls.Find(buttonName, True)(0), Button).PerformClick()
                              End If
                            End Sub, Sub() RunStart(Sub()
                                                      Assert.True(CBool(Member(Nothing, Common, "PreInitialize")))
                                                      TurningPoint.frmUpdates.CheckForUpdates() ' what About's button runs
                                                    End Sub))
    Assert.Contains(offered, shown)
    Return offered
  End Function

  ''' <summary>"Skip" stores the offered version: the silent check at the main window's load finds it
  ''' on offer again but offers it no more (its form only hides).</summary>
  <Fact>
  Public Sub ASkippedUpdateIsNotOfferedAgain()
    Try
      Dim offered = OfferAnUpdate("btnSkip", "true")
      Dim settings = Member(Nothing, Common, "g_oSettings")
      Assert.Equal(offered, CStr(settings.GetType().GetProperty("SkipVersion").GetValue(settings)))
      ' The silent check, with the same settings and the offer still on the list.
      TurningPoint.frmUpdates.ShowSilentUpdate()
      Dim silent = CType(GetType(TurningPoint.frmUpdates).GetField("oForm", Flags).GetValue(Nothing), TurningPoint.frmUpdates)
      Dim waited = Stopwatch.StartNew()
      While silent.Visible AndAlso waited.Elapsed.TotalSeconds < 20
        Application.DoEvents()
      End While
      Assert.False(silent.Visible)
      Assert.Equal(offered, CType(Member(silent, silent.GetType(), "AutomaticUpdater1"), wyDay.Controls.AutomaticUpdater).Version)
      Assert.Same(silent, GetType(TurningPoint.frmUpdates).GetField("oForm", Flags).GetValue(Nothing))
    Finally
      StandIn.Server.Data.products.Clear()
      TurningPoint.frmUpdates.CloseAll()
    End Try
  End Sub

  ''' <summary>"Update now" downloads the offered update file and starts its command (here it copies
  ''' the file out), and the program is asked to close for the installer.</summary>
  <Fact>
  Public Sub UpdateNowFetchesTheOfferedFileAndRunsItsCommand()
    Dim copy = Path.Combine(Path.GetTempPath(), "update-" & Guid.NewGuid().ToString("N") & ".txt")
    Try
      OfferAnUpdate("btnUpdate", "cp update.txt " & copy)
    Finally
      StandIn.Server.Data.products.Clear()
    End Try
    Dim waited = Stopwatch.StartNew()
    While Not File.Exists(copy) AndAlso waited.Elapsed.TotalSeconds < 20
      Threading.Thread.Sleep(100)
    End While
    Assert.StartsWith("Update file update.txt", File.ReadAllText(copy))
    File.Delete(copy)
  End Sub

  Private Declare Function XOpenDisplay Lib "libX11" (name As IntPtr) As IntPtr
  Private Declare Function XCloseDisplay Lib "libX11" (display As IntPtr) As Integer
  Private Declare Function XDefaultRootWindow Lib "libX11" (display As IntPtr) As IntPtr
  Private Declare Function XQueryTree Lib "libX11" (display As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
  Private Declare Function XFetchName Lib "libX11" (display As IntPtr, w As IntPtr, ByRef name As IntPtr) As Integer
  Private Declare Function XInternAtom Lib "libX11" (display As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
  Private Declare Function XSendEvent Lib "libX11" (display As IntPtr, w As IntPtr, propagate As Boolean, mask As IntPtr, ev As Byte()) As Integer
  Private Declare Function XFlush Lib "libX11" (display As IntPtr) As Integer

  ''' <summary>The first window named name in w or inside it, on the X display (this test's Xvfb);
  ''' Mono names a form's window with its title and a control's window with its text.</summary>
  Private Shared Function FindWindow(display As IntPtr, w As IntPtr, name As String) As IntPtr
    Dim root, parent, children, text As IntPtr, count As Integer
    If XFetchName(display, w, text) <> 0 AndAlso Marshal.PtrToStringAnsi(text) = name Then Return w
    XQueryTree(display, w, root, parent, children, count)
    For i = 0 To count - 1
      Dim found = FindWindow(display, Marshal.ReadIntPtr(children, i * IntPtr.Size), name)
      If found <> IntPtr.Zero Then Return found
    Next
    Return IntPtr.Zero
  End Function

  ''' <summary>An expired beta ends the start (Environment.Exit, so in a child process: the
  ''' program's exe copied into a folder of its own with TurningPointCloud.config beside it). Its
  ''' message box comes up; closed as a window manager closes a window, the program exits with 0.</summary>
  <Fact>
  Public Sub AnExpiredBetaEndsTheStart()
    Dim folder = Path.Combine(Path.GetTempPath(), "beta-" & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(folder)
    Dim exe = Path.Combine(folder, Path.GetFileName(App.Location))
    File.Copy(App.Location, exe)
    Dim config = JsonConvert.SerializeObject(New With {.betaExpiration = Date.UtcNow.AddDays(-1)})
    File.WriteAllBytes(Path.Combine(folder, "TurningPointCloud.config"), TTConfig.configEncryption.Encrypt(Encoding.UTF8.GetBytes(config)))
    Dim start As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName, """" & exe & """") With {.UseShellExecute = False}
    start.EnvironmentVariables("MONO_PATH") = AppDomain.CurrentDomain.BaseDirectory
    Dim title = App.GetCustomAttribute(Of AssemblyProductAttribute)().Product
    Dim display = XOpenDisplay(IntPtr.Zero)
    Using program = Process.Start(start)
      Try
        Dim text = CStr(Member(Nothing, App.GetType("My.Resources.Localization"), "BetaExpiredMessage"))
        Dim message = IntPtr.Zero, waited = Stopwatch.StartNew()
        While message = IntPtr.Zero AndAlso Not program.HasExited AndAlso waited.Elapsed.TotalSeconds < 60
          Threading.Thread.Sleep(200)
          message = FindWindow(display, XDefaultRootWindow(display), text)
        End While
        Assert.NotEqual(IntPtr.Zero, message)
        Dim box = FindWindow(display, XDefaultRootWindow(display), title)
        Assert.NotEqual(IntPtr.Zero, box)
        Assert.NotEqual(IntPtr.Zero, FindWindow(display, box, text))
        Dim ev(191) As Byte, protocols = XInternAtom(display, "WM_PROTOCOLS", False)
        BitConverter.GetBytes(33).CopyTo(ev, 0) ' ClientMessage
        BitConverter.GetBytes(box.ToInt64()).CopyTo(ev, 32)
        BitConverter.GetBytes(protocols.ToInt64()).CopyTo(ev, 40)
        BitConverter.GetBytes(32).CopyTo(ev, 48)
        BitConverter.GetBytes(XInternAtom(display, "WM_DELETE_WINDOW", False).ToInt64()).CopyTo(ev, 56)
        XSendEvent(display, box, False, IntPtr.Zero, ev)
        XFlush(display)
        Assert.True(program.WaitForExit(30000))
        Assert.Equal(0, program.ExitCode)
      Finally
        If Not program.HasExited Then program.Kill()
        XCloseDisplay(display)
        Directory.Delete(folder, True)
      End Try
    End Using
  End Sub

  ''' <summary>The self-paced settings page: the hours box left empty keeps the stored duration (the box
  ''' saves on LostFocus, which a click on the page raises).</summary>
  <Fact>
  Public Sub SelfPacedSettingsKeepTheHoursWhenTheBoxIsLeftEmpty()
    Dim settings = TurningPoint.Common.g_oSettings
    TurningPoint.Common.g_oSettings = New TurningPoint.TCSettings With {.TKHours = 2}
    Try
      Using page As New TurningPoint.TTTKSettings
        page.txtHours.Text = ""
        GetType(Control).GetMethod("OnLostFocus", Flags).Invoke(page.txtHours, {EventArgs.Empty})
        Assert.Equal(2, TurningPoint.Common.g_oSettings.TKHours)
      End Using
    Finally
      TurningPoint.Common.g_oSettings = settings
    End Try
  End Sub
End Class

''' <summary>
''' The program's start makes frmMain through My.Forms (MyApplication's OnCreateMainForm), so My.Forms
''' is laid out before anything loads the forms that host WPF; the start tests make frmMain
''' themselves. Under Mono, once such a form has failed to load, My.Forms, which names every form,
''' can no longer be laid out, nor the forms that read it made (session and participant information):
''' the collection of those tests lays it out first, as the start does.
''' </summary>
<CollectionDefinition("Repository")>
Public Class RepositoryCollection
  Implements ICollectionFixture(Of RepositoryCollection.ProgramForms)

  Public Class ProgramForms
    Public Sub New()
      GetType(TurningPoint.frmMain).Assembly.GetType("My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
    End Sub
  End Class
End Class
