Imports System.IO
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TurningPoint
Imports Xunit
Imports PT = Tests.ParticipantEditorTests

' The new-look Manager tab (frmCourseListViewV2) on a guest repository, with the program's
' settings; its dialogs are driven as in the participant editor's tests.
<Collection("ui")>
Public Class ManagerTabTests
    Implements IDisposable

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "mgr-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _settings As TCSettings = TurningPoint.Common.g_oSettings
    Private ReadOnly _view As frmCourseListViewV2
    Private ReadOnly _faults As New List(Of Exception)

    Public Sub New()
        AddHandler Application.ThreadException, AddressOf OnFault
        Repository.SetPaths(Path.Combine(_dir, "Documents"), Path.Combine(_dir, "Data"))
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        TurningPoint.Common.g_oSettings = New TCSettings With {.ShowRosterView = False, .DefaultImportAction = TCSettings.ImportAction.PROMPT}
        _view = New frmCourseListViewV2 With {.Width = 900, .Height = 600, .ShowInTaskbar = False}
        _view.Show()
    End Sub

    Private Sub OnFault(sender As Object, e As Threading.ThreadExceptionEventArgs)
        _faults.Add(e.Exception)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.ThreadException, AddressOf OnFault
        TTSessionInfo.ClearSelected()
        _view.Terminate()
        _view.Dispose()
        Repository.Terminate()
        TurningPoint.Common.g_oSettings = _settings
        Assert.Empty(_faults)
    End Sub

    ''' <summary>A course of three students (devices 0A1, 0B2, 0C3).</summary>
    Private Shared Function NewCourse(name As String) As TTCourse
        Dim list As New TTParticipantList With {.Name = name}
        list.AddHeader("deviceid") : list.AddHeader("firstname")
        For Each s In {"0A1,Ann", "0B2,Bob", "0C3,Cid"}
            Dim p = list.AddParticipant()
            p.Register(s.Split(","c)(0)) : p.FirstName = s.Split(","c)(1)
        Next
        Return Repository.CreateCourse(list, False)
    End Function

    ''' <summary>A session of the course's roster in the session folder: one question, answered by each device in turn.</summary>
    Private Shared Function AddSession(course As TTCourse, name As String, ParamArray answers As String()) As TTSessionInfo
        Dim s As New TTSession(TTSessionType.Session) With {.Name = name, .ParticipantList = course.MasterList}
        Dim q = DirectCast(s.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
        q.Text = name
        q.AddAnswer("Paris", TTValueType.Correct) : q.AddAnswer("Rome", TTValueType.Incorrect)
        For i = 0 To answers.Length - 1
            q.AddResponse(course.MasterList.Participants(i).AssignedDeviceID, answers(i), Now)
        Next
        s.FileName = Path.Combine(Repository.SessionDirectory, name & ".tpzx")
        Return course.Info.AddSession(s)
    End Function

    Private Function Blades() As List(Of SessionBlade)
        Return _view.pnlSessionList.Controls.OfType(Of SessionBlade).ToList
    End Function

    ''' <summary>Rename from a session tile's menu: the tile shows the new name, and the session can be selected again.</summary>
    <Fact>
    Public Sub RenamedSessionCanBeSelectedAgain()
        Dim course = NewCourse("Biology A")
        Dim info = AddSession(course, "Week 1")
        _view.lstCourses.SelectedItem = course.Info
        info.IsSelected = True
        SessionBlade.menuBlade = Blades.Single
        PT.Drive(Sub() SessionBlade.mnuRename.PerformClick(), Sub(f)
                                                                  PT.Find(Of TextBox)(f, "txtName").Text = "Week 1 quiz"
                                                                  PT.Click(f, "btnSave")
                                                              End Sub)
        TTSessionInfo.ClearSelected()
        info.IsSelected = True
        Assert.Equal("Week 1 quiz", Blades.Single(Function(b) b.Session Is info).Text)
        Assert.Equal("Week 1 quiz", Repository.FindSessionInfoByRepositoryID(info.RepositoryID).Session.Name)
    End Sub

    ''' <summary>
    ''' A session file from outside the session folder that the repository does not know: the
    ''' new-external-session prompt asks, and it is imported under its own name where it lies. The
    ''' same file again is known by its path: asked again, it is copied in and added once more.
    ''' </summary>
    <Fact>
    Public Sub OutsideSessionFileIsAskedForAndImportedUnderItsName()
        Dim session As New TTSession(TTSessionType.Session) With {.Name = "Quiz 1", .ParticipantList = New TTParticipantList With {.Name = "Chemistry B"}}
        Dim outside = Path.Combine(_dir, "Quiz 1.tpzx")
        Assert.True(TurningFileIO.ExportSessionFile(session, session.UpdateMetaData(), Nothing, outside, False))
        Dim asked As New List(Of String)
        Dim answer = Function(options As String()) As Action(Of Form)
                         Return Sub(f)
                                    asked.Add(PT.Find(Of Label)(f, "lblConditionDescription").Text)
                                    Assert.Equal(options, {"optMoveTo", "optLeaveAt", "optUpdateLocation"}.Where(Function(o) PT.Find(Of RadioButton)(f, o).Visible).ToArray)
                                    If options.Length > 0 Then PT.Find(Of RadioButton)(f, options(1)).Checked = True
                                    PT.Click(f, "btnOk")
                                    Assert.Equal("Quiz 1.tpzx", PT.Find(Of Label)(f, "lblFileName").Text)
                                End Sub
                     End Function
        Dim first = PT.Drive(Function() FileIO.ImportSession(outside), answer({"optMoveTo", "optLeaveAt"}))
        Assert.Equal(frmSessionImport.ImportOptions.LeaveAtLocation, first.ImportAction)
        Dim course = Repository.Courses.Single(Function(c) c.Name = "Chemistry B")
        Assert.Equal({"Quiz 1"}, course.Sessions.Select(Function(s) s.Name).ToArray)
        Assert.Equal(outside, course.Sessions(0).FilePath)

        Dim again = PT.Drive(Function() FileIO.ImportSession(outside), answer({}))
        Assert.Equal(frmSessionImport.ImportOptions.CopyAndAdd, again.ImportAction)
        Assert.Equal({Global.My.Resources.Localization.SessionExistsOutside, Global.My.Resources.Localization.CopyandImportPrompt}, asked.ToArray)
        Assert.Equal(2, course.SessionCount)
        Assert.StartsWith(Repository.SessionDirectory, course.Sessions(1).FilePath)
        Assert.Equal({"Quiz 1", "Quiz 1 (1)"}, course.Sessions.Select(Function(s) s.Name).ToArray)
    End Sub

    ''' <summary>
    ''' Edit Roster, a name changed, Save &amp; close: the course keeps its list (the editor builds a
    ''' new one), so a session of the course imported afterwards goes to that course.
    ''' </summary>
    <Fact>
    Public Sub SavedRosterKeepsItsListForLaterSessions()
        Dim course = NewCourse("Geo")
        Dim id = course.MasterList.GUID
        _view.lstCourses.SelectedItem = course.Info
        Using editor As New TTParticipantEditor.frmParticipantEditor With {.ShowInTaskbar = False}
            editor.ShowParticipantList(course.MasterList, course, AddressOf _view.HandleCourse)
            editor.Show()
            Dim grid = editor.oTTParticipantEditor.TtDataGridView1
            grid(grid.Columns("firstname").Index, 0).Value = "Anne"
            editor.oTTParticipantEditor.btnSaveClose.PerformClick()
        End Using
        Assert.Equal("Anne", course.MasterList.Participants(0).FirstName)
        Assert.Equal(id, course.MasterList.GUID)

        Dim session As New TTSession(TTSessionType.Session) With {.Name = "Week 1", .ParticipantList = course.MasterList}
        Dim outside = Path.Combine(_dir, "Week 1.tpzx")
        Assert.True(TurningFileIO.ExportSessionFile(session, session.UpdateMetaData(), Nothing, outside, False))
        TurningPoint.Common.g_oSettings.DefaultImportAction = TCSettings.ImportAction.LEAVE
        Assert.Equal("Geo", FileIO.ImportSession(outside).Course)
        Assert.Equal({"Geo"}, Repository.Courses.Select(Function(c) c.Name).Where(Function(n) n.StartsWith("Geo")).ToArray)
        Assert.Equal({"Week 1"}, course.Info.Sessions.Select(Function(s) s.Name).ToArray)
    End Sub

    ''' <summary>Grade upload lists the course's sessions by name, " *" after one uploaded whose grades changed since.</summary>
    <Fact>
    Public Sub GradeUploadListsTheSessionsByName()
        Dim course = NewCourse("History D")
        AddSession(course, "Week 1", "1")
        AddSession(course, "Week 2", "2").Metadata.LastUpload = Now
        Using upload As New frmGradeUpload
            upload.ShowCourse(course.Info, course.MasterList.Participants.ToList, Nothing, GradebookServer.TotalColumnEnum.Points)
            Dim list = upload.chklstGradeUploads
            Assert.Equal({"Week 1", "Week 2 *"}, list.Items.Cast(Of Object).Take(2).Select(AddressOf list.GetItemText).ToArray)
        End Using
    End Sub

    ''' <summary>Two sessions of one roster merged by participant: each student once, with the answers of both sessions.</summary>
    <Fact>
    Public Sub MergeByParticipantKeepsEachStudentOnce()
        Dim course = NewCourse("Physics C")
        AddSession(course, "Week 1", "1", "2", "1")
        AddSession(course, "Week 2", "2", "1", "1")
        Dim target = Path.Combine(Repository.SessionDirectory, "Weeks.tpzx")
        Dim merged = PT.Drive(Function() MergeSessions.ShowMergeSessions(Nothing), Sub(f)
                                                                                    For Each item As ListViewItem In PT.Find(Of ListView)(f, "lstvSessions").Items
                                                                                        item.Checked = True
                                                                                    Next
                                                                                    PT.Find(Of RadioButton)(f, "optParticipant").Checked = True
                                                                                    PT.Click(f, "btnMerge")
                                                                                End Sub, PT.FileDialog(target), Sub(f) PT.Click(f, "btnAddPList"))
        Assert.Same(course.Info, merged.Course)
        Dim s = merged.Session
        Assert.Equal(course.MasterList.Participants.Select(Function(p) p.ID & p.AssignedDeviceID).OrderBy(Function(i) i).ToArray,
                     s.ParticipantList.Participants.Select(Function(p) p.ID & p.AssignedDeviceID).OrderBy(Function(i) i).ToArray)
        Assert.All(s.ParticipantList.Participants, Sub(p) Assert.Equal(2, s.Questions.Where(Function(q) q.ResponseOf(p) IsNot Nothing).Count()))
    End Sub

    ''' <summary>Add Course by scheme with a device ID on two rows: the course is made and the duplicates notice names the device and both students.</summary>
    <Fact>
    Public Sub SchemeImportWithARepeatedDeviceShowsTheDuplicatesNotice()
        PT.WriteScheme()
        Dim file = Path.Combine(_dir, "roster.txt")
        IO.File.WriteAllText(file, "id;name;period" & vbLf & "00AB12;Smith, Ann;3" & vbLf & "AB12;Jones, Bo;3" & vbLf)
        Dim notice As String = Nothing
        PT.Drive(Sub() _view.CreateCourseClicked(), Sub(f)
                                                         PT.Find(Of RadioButton)(f, "rdoScheme").Checked = True
                                                         PT.Click(f, "btnOK")
                                                     End Sub, PT.FileDialog(file), Sub(f)
                                                                                       notice = PT.Find(Of TextBox)(f, "txtData").Text
                                                                                       PT.Click(f, "btnClose")
                                                                                   End Sub)
        Assert.Matches("^AB12\s+1\. Ann Smith\s+2\. Bo Jones\s*$", notice)
        Dim course = Repository.Courses.Single(Function(c) c.Name = "roster").OpenCourse
        Assert.Equal({"AB12", ""}, course.MasterList.Participants.Select(Function(p) p.AssignedDeviceID).ToArray)
    End Sub
End Class
