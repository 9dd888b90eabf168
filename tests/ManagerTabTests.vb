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

    ''' <summary>A session of the course's roster in the session folder: a question for each character of the answers (one where none is given), answered by each device in turn.</summary>
    Private Shared Function AddSession(course As TTCourse, name As String, ParamArray answers As String()) As TTSessionInfo
        Dim s As New TTSession(TTSessionType.Session) With {.Name = name, .ParticipantList = course.MasterList}
        For j = 0 To If(answers.Length = 0, 0, answers(0).Length - 1)
            Dim q = DirectCast(s.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
            q.Text = name
            q.AddAnswer("Paris", TTValueType.Correct) : q.AddAnswer("Rome", TTValueType.Incorrect)
            For i = 0 To answers.Length - 1
                q.AddResponse(course.MasterList.Participants(i).AssignedDeviceID, answers(i)(j), Now)
            Next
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

    ''' <summary>Merge by participant of the course's sessions, saved as Weeks.tpzx; a shared list's course prompt is answered with the course.</summary>
    Private Shared Function MergeByParticipant() As TTSession
        Using f As New frmMergeSessions With {.ShowInTaskbar = False}
            f.Show()
            For Each item As ListViewItem In f.lstvSessions.Items
                item.Checked = True
            Next
            f.optParticipant.Checked = True
            PT.Drive(Sub() f.btnMerge.PerformClick(), PT.FileDialog(Path.Combine(Repository.SessionDirectory, "Weeks.tpzx")), Sub(p) PT.Click(p, "btnAddPList"))
            Return f.GetGenerated().Session
        End Using
    End Function

    ''' <summary>Merge by participant of a session whose first question is anonymous: that question is left out, and each answer lands on its own question.</summary>
    <Fact>
    Public Sub MergeByParticipantLeavesOutAnAnonymousQuestion()
        Dim course = NewCourse("Physics D")
        Dim s As New TTSession(TTSessionType.Session) With {.Name = "Week 1", .ParticipantList = course.MasterList, .FileName = Path.Combine(Repository.SessionDirectory, "Week 1.tpzx")}
        For Each answer In {"1", "2"}
            Dim q = DirectCast(s.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
            q.AddAnswer("Paris", TTValueType.Correct) : q.AddAnswer("Rome", TTValueType.Incorrect)
            q.Anonymous = (answer = "1")
            For Each p In course.MasterList.Participants
                q.AddResponse(p.AssignedDeviceID, answer, Now)
            Next
        Next
        course.Info.AddSession(s)
        AddSession(course, "Week 2", "1", "1", "1")
        Dim merged = MergeByParticipant()
        Assert.All(merged.ParticipantList.Participants, Sub(p) Assert.Equal({"2", "1"}, merged.Questions.Select(Function(q) q.ResponseOf(p).Response).ToArray))
    End Sub

    ''' <summary>Merge by participant where a student without a device in week 1 has, in week 2, the device another student had in week 1: the two keep apart devices and answers.</summary>
    <Fact>
    Public Sub MergeByParticipantKeepsADeviceToOneStudent()
        Dim course = NewCourse("Physics E")
        For Each week In {1, 2}
            Dim list As New TTParticipantList With {.Name = "Week " & week}
            Dim ann = list.AddParticipant(), bob = list.AddParticipant()
            ann.ID = "ann" : bob.ID = "bob"
            If week = 2 Then ann.Register("1B")
            bob.Register(If(week = 1, "1B", "2C"))
            Dim s As New TTSession(TTSessionType.Session) With {.Name = list.Name, .ParticipantList = list, .FileName = Path.Combine(Repository.SessionDirectory, list.Name & ".tpzx")}
            Dim q = DirectCast(s.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
            q.AddAnswer("Paris", TTValueType.Correct) : q.AddAnswer("Rome", TTValueType.Incorrect)
            For Each p In list.Participants.Where(Function(x) x.AssignedDeviceID <> "")
                q.AddResponse(p.AssignedDeviceID, If(p Is ann, "2", "1"), Now)
            Next
            course.Info.AddSession(s)
        Next
        Dim merged = MergeByParticipant()
        Assert.Equal({"ann:2", "bob:1"}, merged.ParticipantList.Participants.Select(Function(p) p.ID & ":" & merged.Questions(1).ResponseOf(p).Response).OrderBy(Function(x) x).ToArray)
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

    ''' <summary>
    ''' Extract from a session tile's menu, of a session saved with a presentation at the top of its
    ''' folder and a screenshot for each of its two questions: the presentation keeps its name, and
    ''' the pictures are named after their questions, in the chosen folder.
    ''' </summary>
    <Fact>
    Public Sub ExtractWritesThePresentationAndTheScreenshotsUnderTheirNames()
        Dim course = NewCourse("Art E")
        Dim work = Path.Combine(_dir, "work")
        Directory.CreateDirectory(Path.Combine(work, "Screenshots"))
        File.WriteAllText(Path.Combine(work, "deck.pptx"), "slides")
        Dim s As New TTSession(TTSessionType.Session) With {.Name = "Week 1", .ParticipantList = course.MasterList, .WorkingDirectory = work & Path.DirectorySeparatorChar}
        For Each word In {"One", "Two"}
            Dim q = s.AddQuestion(TTQuestionType.MultipleChoice)
            q.Text = word
            File.WriteAllText(Path.Combine(work, "Screenshots", PublicMethods.ShowGUID(q.GUID) & ".jpg"), word)
        Next
        s.FileName = Path.Combine(Repository.SessionDirectory, "Week 1.tpzx")
        Dim info = course.Info.AddSession(s)
        _view.lstCourses.SelectedItem = course.Info
        info.IsSelected = True
        SessionBlade.menuBlade = Blades.Single
        Dim output = Path.Combine(_dir, "out")
        Directory.CreateDirectory(output)
        PT.Drive(Sub() SessionBlade.mnuExtract.PerformClick(), Sub(f)
                                                                   PT.Find(Of TextBox)(f, "txtOutputDirectory").Text = output
                                                                   PT.Find(Of CheckBox)(f, "chkPPT").Checked = True
                                                                   PT.Find(Of CheckBox)(f, "chkScreenshots").Checked = True
                                                                   PT.Click(f, "btnOK")
                                                               End Sub)
        Dim shots = Path.Combine(output, "Week 1_Screenshots")
        Assert.Equal({"deck.pptx"}, Directory.GetFiles(output).Select(AddressOf Path.GetFileName).ToArray)
        Assert.Equal({"One", "Two"}, {"Question 1.jpg", "Question 2.jpg"}.Select(Function(n) File.ReadAllText(Path.Combine(shots, n))).ToArray)
    End Sub

    ''' <summary>
    ''' Import Sessions on the Manager tab, of a session of a course from a folder outside, moved
    ''' in: it keeps its name, and the summary names the file and the course it was added to.
    ''' </summary>
    <Fact>
    Public Sub ASessionMovedInUnderItsNameIsSummarizedAsAddedToItsCourse()
        Dim course = NewCourse("Paths Course")
        Dim session As New TTSession(TTSessionType.Session) With {.Name = "Quiz 1", .ParticipantList = course.MasterList}
        Dim outside = Path.Combine(_dir, "Quiz 1.tpzx")
        Assert.True(TurningFileIO.ExportSessionFile(session, session.UpdateMetaData(), Nothing, outside, False))
        Dim rows As New List(Of String)
        PT.Drive(Sub() _view.ImportSessionHandler(), PT.FileDialog(outside), Sub(f)
                                                                                 PT.Find(Of RadioButton)(f, "optMoveTo").Checked = True
                                                                                 PT.Click(f, "btnOk")
                                                                             End Sub, Sub(summary)
                                                                                          rows.AddRange(PT.Find(Of ListView)(summary, "lstvSummary").Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ": " & i.SubItems(1).Text))
                                                                                          PT.Click(summary, "btnOk")
                                                                                      End Sub)
        Assert.Equal({"Quiz 1.tpzx: " & TurningPoint.Common.DisplayString(Global.My.Resources.Localization.AddedToY, "Paths Course")}, rows)
        Assert.Equal(Path.Combine(Repository.SessionDirectory, "Quiz 1.tpzx"), course.Info.Sessions.Single.FilePath)
    End Sub

    ''' <summary>
    ''' A session save that fails (a folder stands where its file goes), then Retry: the save
    ''' dialog offers the session's folder and name, and Save there, once the place is free, saves it.
    ''' </summary>
    <Fact>
    Public Sub RetryAfterAFailedSaveOffersTheSessionsFolderAndName()
        Dim session As New TTSession(TTSessionType.Session) With {.Name = "Quiz 2"}
        Dim target = Path.Combine(Repository.SessionDirectory, "Quiz 2.tpzx")
        Directory.CreateDirectory(target)
        Dim offered As String = Nothing
        ResponseDevices.SetRepositoryHandlers()
        Try
            Assert.True(PT.Drive(Function() TurningFileIO.SaveSessionFile(session, session.UpdateMetaData(), target), Sub(f) PT.Click(f, "btn1"), Sub(f)
                                                                                                                                                   offered = f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text
                                                                                                                                                   Directory.Delete(target)
                                                                                                                                                   PT.FileDialog(offered)(f)
                                                                                                                                               End Sub))
        Finally
            StartTests.UnhookProgram()
        End Try
        Assert.Equal("Quiz 2.tpzx", offered)
        Assert.Equal(target, session.FileName)
        Assert.True(File.Exists(target))
    End Sub

    ''' <summary>Quiz 1 of two questions (Ann 2 points, Bob 1, Cid 1) and Quiz 2 of one (Ann 0, Bob 1,
    ''' Cid 1): each 2 of 3, both averages 66.67%.</summary>
    Private Shared Function QuizCourse() As TTCourse
        Dim course = NewCourse("Mgr Course")
        AddSession(course, "Quiz 1", "11", "12", "21")
        AddSession(course, "Quiz 2", "2", "1", "1")
        Return course
    End Function

    ''' <summary>
    ''' Participant report to CSV with the date column: Dee, who joined after both quizzes, has no
    ''' grade entry in them; her block is still written, and its totals row has the header's fields.
    ''' </summary>
    <Fact>
    Public Sub ParticipantCsvCoversAStudentWithoutGradesAndItsTotalsLineUp()
        Dim course = QuizCourse()
        Dim dee = course.MasterList.AddParticipant()
        dee.ID = Guid.NewGuid.ToString : dee.FirstName = "Dee" : dee.Register("0D4")
        Dim lines As String()
        Using frm As New frmExportToCSV(New DataGridView, course, "Mgr Course", "", "", "", "", "", 0, 0, TurningPoint.Common.g_oSettings),
              buffer As New MemoryStream, writer As New StreamWriter(buffer)
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(frmExportToCSV).GetField("_SessionDetails", flags).SetValue(frm, Lorvonia.TTReports.TTParticipantReport.SessionDetailsType.DateOnly)
            GetType(frmExportToCSV).GetField("_ShowPerformancePoints", flags).SetValue(frm, True)
            GetType(frmExportToCSV).GetMethod("AddParticipantToExport", flags).Invoke(frm, {dee, writer})
            writer.Flush()
            lines = Text.Encoding.UTF8.GetString(buffer.ToArray).TrimEnd().Split({vbCrLf, vbLf}, StringSplitOptions.None)
        End Using
        Assert.Equal(5, lines.Length)
        Assert.Equal(lines(1).Split(","c).Length, lines(4).Split(","c).Length)
    End Sub

    ''' <summary>The old look's course list, with the response source whose events its constructor takes.</summary>
    Private Shared Sub OldLook(act As Action(Of frmCourseListView))
        ResponseDevices.m_oResponseSource = Turning.TTResponseSources.TTResponseSource.Create("", Nothing, Nothing, Nothing)
        Dim view As New frmCourseListView With {.ShowInTaskbar = False, .Width = 992, .Height = 599}
        Try
            view.Show()
            act(view)
        Finally
            view.Terminate()
            view.Dispose()
            ResponseDevices.m_oResponseSource.Dispose()
            ResponseDevices.m_oResponseSource = Nothing
        End Try
    End Sub

    ''' <summary>Old look: the course's expand arrow shows its sessions.</summary>
    <Fact>
    Public Sub OldLookCourseShowsItsSessionsWhenExpanded()
        Dim course = QuizCourse()
        OldLook(Sub(view)
                    Dim item = view.clvCourses.Controls.OfType(Of ucCourseItem).Single(Function(c) c.Course Is course.Info)
                    Assert.False(item.pnlSessions.Visible)
                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item.pbExpand, {EventArgs.Empty})
                    Assert.True(item.pnlSessions.Visible)
                    Assert.Equal({"Quiz 1", "Quiz 2"}, item.pnlSessions.Controls.OfType(Of ucSessionItem).Select(Function(s) s.Session.Name).OrderBy(Function(n) n).ToArray)
                End Sub)
    End Sub

    ''' <summary>Old look: when the selected course leaves the repository, another course of the list
    ''' takes the selection.</summary>
    <Fact>
    Public Sub OldLookSelectionMovesOnWhenTheSelectedCourseIsRemoved()
        Dim first = NewCourse("Art A")
        NewCourse("Art B")
        OldLook(Sub(view)
                    first.Info.IsSelected = True
                    Repository.RemoveCourse(first.Info, False, False)
                    Assert.Contains(view.clvCourses.Controls.OfType(Of ucCourseItem), Function(c) c.Course.IsSelected)
                End Sub)
    End Sub

    ''' <summary>Old look: Quiz 1's average reads 66.67% in its session overview and in the old results
    ''' manager's header.</summary>
    <Fact>
    Public Sub OldLookShowsTheSessionAverageAsAPercentage()
        Dim course = QuizCourse()
        OldLook(Sub(view)
                    course.Info.Sessions(0).IsSelected = True
                    Assert.Equal("66.67%", view.lblAvgScore.Text)
                End Sub)
        ' The old results manager on the course, without its grid: ShowCourse recurses here (Mono
        ' raises CellValueChanged for a value set again).
        Using results As New frmResultsManager With {._Course = course}
            results.SessionSelected(course.Session(0))
            Assert.Equal(TurningPoint.Common.DisplayString(Global.My.Resources.Localization.AverageScoreX, "66.67"), results.lblAvgScore.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A participant who answered in both sessions: the old look's participant pane shows the
    ''' sessions and points it counts (2 of 2 sessions, 2 of 3 points), as does the new look's
    ''' participant information.
    ''' </summary>
    <Fact>
    Public Sub ParticipantPaneAndInformationShowTheirCounts()
        Dim course = QuizCourse()
        Dim ann = course.MasterList.Participants(0)
        Dim xOfY = Function(x As String, y As String) TurningPoint.Common.DisplayString(Global.My.Resources.Localization.XofX, x, y)
        Using results As New frmResultsManager With {._Course = course}
            results.oRMPane.ShowParticipant(ann)
            Assert.Equal({xOfY("2", "2"), xOfY("2", "3")}, {results.oRMPane.lblSessionCount.Text, results.oRMPane.lblTotalPoints.Text})
        End Using
        Using results As New frmResultsManager2, info As New frmParticipantInfo
            results.ShowCourse(course)
            info.ShowParticipant(ann, course, results)
            Assert.Equal({xOfY("2", "2"), xOfY("2", "3")}, {info.lblSessionCount.Text, info.lblTotalPoints.Text})
        End Using
    End Sub

    ''' <summary>A benchmark typed in the results manager's dialog and confirmed with Enter becomes the course's.</summary>
    <Fact>
    Public Sub BenchmarkConfirmedWithEnterIsKept()
        Dim course = QuizCourse()
        Dim enter As New Timer With {.Interval = 100}
        AddHandler enter.Tick, Sub()
                                   For Each f In Application.OpenForms.OfType(Of frmBenchmark)().ToList()
                                       enter.Stop()
                                       f.txtBenchmark.Focus()
                                       f.txtBenchmark.SelectAll()
                                       f.txtBenchmark.SelectedText = "85"
                                       GetType(Form).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Keys.Enter})
                                   Next
                               End Sub
        Using results As New frmResultsManager2 With {._Course = course, .ShowInTaskbar = False}
            results.Show()
            enter.Start()
            results.btnBenchmark.PerformClick()
        End Using
        Assert.Equal(85.0, course.Benchmark)
    End Sub

    ''' <summary>A scored quiz counts as a session attended in the new look's participant information:
    ''' Ann answered the lecture and the quiz (2 of 2), Bob only the lecture (1 of 2), Cid neither (0 of 2).</summary>
    <Fact>
    Public Sub ParticipantInformationCountsAScoredQuizAsAttended()
        Dim course = NewCourse("Mixed Course")
        AddSession(course, "Lecture", "1", "1")
        AddSession(course, "Test", "1").Metadata.SessionType = TTSessionType.Quiz
        Dim xOfY = Function(x As String, y As String) TurningPoint.Common.DisplayString(Global.My.Resources.Localization.XofX, x, y)
        Using results As New frmResultsManager2, info As New frmParticipantInfo
            results.ShowCourse(course)
            Dim counts As New List(Of String)
            For Each p In course.MasterList.Participants
                info.ShowParticipant(p, course, results)
                counts.Add(info.lblSessionCount.Text)
            Next
            Assert.Equal({xOfY("2", "2"), xOfY("1", "2"), xOfY("0", "2")}, counts)
        End Using
    End Sub

    ''' <summary>Old look: the course's participation threshold box, cleared and left, keeps the
    ''' course's threshold (the box allows a blank entry).</summary>
    <Fact>
    Public Sub ClearedThresholdBoxKeepsTheCourseThreshold()
        Dim course = QuizCourse()
        course.DefParticipationThreshold = 0.5
        Using results As New frmResultsManager With {._Course = course}
            results.oRMPane.ShowCourse(course)
            results.oRMPane.txtThreshold.Text = ""
            GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(results.oRMPane.txtThreshold, {EventArgs.Empty})
            Assert.Equal(0.5, course.DefParticipationThreshold)
        End Using
    End Sub

    ''' <summary>
    ''' The new look's session information on Quiz 1, opened on its column, reads its average in
    ''' whole percent (67); Next shows Quiz 2 and Previous Quiz 1 again.
    ''' </summary>
    <Fact>
    Public Sub SessionInformationStepsThroughTheSessions()
        Dim course = QuizCourse()
        Using results As New frmResultsManager2, info As New frmSessionInfo With {.ShowInTaskbar = False}
            results.ShowCourse(course)
            results.SelectSession(course.Session(0).RepositoryGUID, False)
            ' Mono leaves the grid's first displayed cell empty, which Windows sets, and raises
            ' CellValueChanged for a value set again, on which the grid's handler recurses without
            ' end (the session's boxes, when filled, update the grid): the cell is set, the handler
            ' unhooked.
            results.oRMGrid.FirstDisplayedCell = results.oRMGrid(0, 0)
            Dim handler = GetType(frmResultsManager2).GetMethod("oRMGrid_CellValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            RemoveHandler results.oRMGrid.CellValueChanged, DirectCast([Delegate].CreateDelegate(GetType(DataGridViewCellEventHandler), results, handler), DataGridViewCellEventHandler)
            info.ShowSession(course.Session(0), course, results)
            info.Show()
            Assert.Equal(TurningPoint.Common.DisplayString(Global.My.Resources.Localization.AverageScoreX, "67"), info.lblAverageScore.Text)
            info.btnNext.PerformClick()
            Assert.Equal("Quiz 2", info.lblName.Text)
            info.btnPrevious.PerformClick()
            Assert.Equal("Quiz 1", info.lblName.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A course of one student with two sessions: the new look's session information still steps
    ''' from Quiz 1 to Quiz 2.
    ''' </summary>
    <Fact>
    Public Sub SessionInformationStepsThroughTheSessionsOfALoneStudent()
        Dim list As New TTParticipantList With {.Name = "Solo Course"}
        list.AddHeader("deviceid") : list.AddHeader("firstname")
        Dim p = list.AddParticipant()
        p.Register("0A1") : p.FirstName = "Ann"
        Dim course = Repository.CreateCourse(list, False)
        AddSession(course, "Quiz 1", "1")
        AddSession(course, "Quiz 2", "2")
        Using results As New frmResultsManager2, info As New frmSessionInfo With {.ShowInTaskbar = False}
            results.ShowCourse(course)
            ' As above, for Mono: the first displayed cell is set, the grid's handler unhooked.
            results.oRMGrid.FirstDisplayedCell = results.oRMGrid(0, 0)
            Dim handler = GetType(frmResultsManager2).GetMethod("oRMGrid_CellValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            RemoveHandler results.oRMGrid.CellValueChanged, DirectCast([Delegate].CreateDelegate(GetType(DataGridViewCellEventHandler), results, handler), DataGridViewCellEventHandler)
            info.ShowSession(course.Session(0), course, results)
            info.Show()
            info.btnNext.PerformClick()
            Assert.Equal("Quiz 2", info.lblName.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The new look's results manager: Ann's overridden Quiz 1 score, cleared in its cell (the grid
    ''' stores a database null), goes back to the score she earned.
    ''' </summary>
    <Fact>
    Public Sub ClearedScoreCellRemovesTheOverride()
        Dim course = QuizCourse()
        Dim ann = course.MasterList.Participants(0)
        Dim grade = course.Session(0).GradeEntry(ann.ID)
        grade.SetPointOverride(5)
        Using results As New frmResultsManager2 With {.ShowInTaskbar = False}
            results.ShowCourse(course)
            Dim cell = results.oRMGrid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Tag Is ann).Cells("s1")
            ' As above, for Mono: the grid's handler is unhooked and called once for the change.
            Dim handler = GetType(frmResultsManager2).GetMethod("oRMGrid_CellValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            RemoveHandler results.oRMGrid.CellValueChanged, DirectCast([Delegate].CreateDelegate(GetType(DataGridViewCellEventHandler), results, handler), DataGridViewCellEventHandler)
            results.Show()
            cell.Value = DBNull.Value
            handler.Invoke(results, {results.oRMGrid, New DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex)})
            Assert.False(grade.IsOverriden)
            Assert.Equal(2.0, cell.Value)
            ' Closed, the window stops watching the grades it changed.
            results.Close()
        End Using
    End Sub
End Class
