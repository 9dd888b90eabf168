Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Xunit

''' <summary>
''' The start as My/MyApplication.vb joins it, through the program's own (Friend) members:
''' Common.PreInitialize, then the guest login that frmLogin's btnGuestMode_Click leaves
''' (frmLogin's constructor calls user32's SetWindowText, which Mono lacks, so the form is not
''' built), Common's initialization worker, then frmMain with the Content and Manager tabs' views.
''' frmMain's Load is not run: it opens the Polling tab, whose form hosts WPF.
''' </summary>
<Collection("Repository")>
Public Class StartTests
  Private Shared ReadOnly App As Assembly = GetType(TurningPoint.frmMain).Assembly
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
  Private Shared Sub UnhookProgram()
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

  <Fact>
  Public Sub GuestStartReachesTheMainWindowWithItsLists()
    Dim newUI = TTUI.TTStyle.IsNewUI, branding = TurningControls.Branding.UseNewUI
    Dim openForms = Application.OpenForms.Cast(Of Form)().ToList()
    Try
      StartAsGuest()
    Finally
      UnhookProgram()
      TTUI.TTStyle.IsNewUI = newUI : TurningControls.Branding.UseNewUI = branding
      For Each f In Application.OpenForms.Cast(Of Form)().Except(openForms).ToList()
        f.Dispose()
      Next
    End Try
  End Sub

  Private Sub StartAsGuest()
    Dim server = StandIn.Server
    Dim common = App.GetType("TurningPoint.Common")
    common.GetField("ExecutionCommandLine", Flags).SetValue(Nothing, New ReadOnlyCollection(Of String)(New String() {}))
    Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
    Assert.True(CBool(Member(Nothing, common, "PreInitialize")))
    Assert.StartsWith(server.BaseUrl, TTConfig.GatewayUrl)

    ' The new look, as the software settings choose it (the old look's question list view hosts WPF).
    Dim settings = Member(Nothing, common, "g_oSettings")
    settings.GetType().GetProperty("UseNewUI").SetValue(settings, True)
    App.GetType("TurningPoint.frmLogin").GetProperty("UserAccount", Flags).SetValue(Nothing, New GuestUserAccount())
    Member(Nothing, common, "InitializationWorker_DoWork", Nothing, Nothing)
    Assert.Equal("Success", Member(Nothing, common, "initializationResult").ToString())
    Assert.True(Repository.UserAccount.AuthorOnly)

    Using main As New TurningPoint.frmMain()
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
      Repository.CreateCourse(New Turning.TTSessionLibrary.TTParticipantList With {.Name = name}, False)
      Dim courseList = CType(Member(courses, courses.GetType(), "lstCourses"), ListBox)
      Assert.Contains(name, courseList.Items.Cast(Of TTCourseInfo)().Select(Function(c) c.Name))
    End Using
  End Sub
End Class
