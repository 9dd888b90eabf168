Imports System.IO
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports Xunit
Imports frmLMS = TTLms.frmLMS

' The LMS library: a grade upload sends the grades of licensed participants only; the LMS dialog
' against the server stand-in (signed in, an LMS linked), driven by a timer that acts as the user.
' Part 006's Context client, through its example program, against the Context stand-in.
<Collection("ui")>
Public Class LmsTests
    Implements IDisposable

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "lms-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _tag As String = Guid.NewGuid.ToString("N").Substring(0, 6)

    Public Sub Dispose() Implements IDisposable.Dispose
        Repository.Terminate()
    End Sub

    <Fact>
    Public Sub GradeUploadLeavesOutUnlicensedParticipants()
        Dim list As New TTParticipantList With {.Name = "Period 1"}
        For Each name In {"Ann", "Bob", "Cid"}
            list.AddParticipant().FirstName = name
        Next
        list.Participants(1).IsLicensed = False
        Dim sent = TTLms.TurningGradeUpload.EnforceLicensing(list, False)
        Assert.Equal({"Ann", "Cid"}, sent.Select(Function(p) p.FirstName).ToArray())
    End Sub

    ''' <summary>Signed in with an LMS whose courses (Ann s1 and Bo s2 pending in each) wait to be linked.</summary>
    Private Function Linked(ParamArray courses As String()) As Global.Server.Lms
        Directory.CreateDirectory(_dir)
        Repository.SetPaths(Path.Combine(_dir, "Documents"), Path.Combine(_dir, "Data"))
        Return ParticipantEditorTests.SignInWithLms(_dir, True, True, courses.Select(Function(c) c & " " & _tag).ToArray)
    End Function

    ''' <summary>The dialog's Create as the user does it: the LMS course of that name, then Create List.</summary>
    Private Function CreateFromLms(name As String) As TTCourseInfo
        Dim clicked = False
        Using frm As New frmLMS(frmLMS.LMSActionType.CreateNew2LMSParticipantList, Nothing)
            StandardsPdfTests.Drive(Sub(f)
                                        Dim list = f.Controls.OfType(Of CheckedListBox).Single
                                        If clicked Then f.Close() : Return
                                        If list.Items.Count = 0 Then Return
                                        list.SelectedItem = list.Items.Cast(Of RosterServer.UnmanagedCourse).Single(Function(c) c.name = name & " " & _tag)
                                        clicked = True
                                        f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Create List").PerformClick()
                                    End Sub, Sub() frm.ShowDialog())
            Return Repository.FindCourse(frm.LastParticipantListId)
        End Using
    End Function

    ''' <summary>The stand-in's course made from the LMS course: the students of lmsIds make accounts (licensed as given).</summary>
    Private Shared Function Enroll(lms As Global.Server.Lms, licensed As Boolean(), ParamArray lmsIds As String()) As Global.Server.Course
        Dim stub = StandIn.Server
        SyncLock stub.Data
            Dim c = stub.Data.courses.Single(Function(x) x.source = lms.id & "/" & lms.courses(0).id)
            For i = 0 To lmsIds.Length - 1
                Dim p = c.pending.Single(Function(x) x.lmsUserId = lmsIds(i))
                c.pending.Remove(p)
                c.enrolled.Add(New Global.Server.Account With {.id = Guid.NewGuid.ToString, .firstName = p.firstName, .lastName = p.lastName, .lmsUserId = p.lmsUserId, .isLicensed = licensed(i)})
            Next
            Return c
        End SyncLock
    End Function

    Private Shared Function Names(list As TTParticipantList) As String()
        Return list.Participants.Cast(Of TTParticipant).Select(Function(p) p.FirstName).OrderBy(Function(n) n).ToArray
    End Function

    ''' <summary>
    ''' Roster download: the same sync also brings down another course of the LMS that the server
    ''' already holds; the dialog hands back the list made from the chosen course.
    ''' </summary>
    <Fact>
    Public Sub RosterDownloadReturnsTheChosenCoursesList()
        Linked("Bio", "Chem")
        RosterServer.Instance.TriggerCourseSyncs(RosterServer.Instance.GetUnmanagedCourses().FindAll(Function(c) c.name = "Chem " & _tag))
        Dim course = CreateFromLms("Bio")
        Assert.StartsWith("Bio " & _tag, course.Name)
        Assert.Contains(Repository.Courses, Function(c) c.Name.StartsWith("Chem " & _tag))
        Assert.Equal({"Lee Bio " & _tag, "Ng Bio " & _tag}, course.OpenCourse.MasterList.Participants.Cast(Of TTParticipant).Select(Function(p) p.LastName).OrderBy(Function(n) n).ToArray)
    End Sub

    ''' <summary>
    ''' Roster update: Ann makes an account, Bo stays pending; two updates keep each once. Then the
    ''' LMS drops Bo: he moves to the removed list.
    ''' </summary>
    <Fact>
    Public Sub RosterUpdatesKeepEachStudentOnceAndRemoveTheDropped()
        Dim lms = Linked("Bio")
        Dim course = CreateFromLms("Bio")
        Dim server = Enroll(lms, {False}, "s1")
        Assert.True(course.Update())
        Assert.True(course.Update())
        Assert.Equal({"Ann", "Bo"}, Names(course.OpenCourse.MasterList))
        SyncLock StandIn.Server.Data
            server.pending.Clear()
        End SyncLock
        Assert.True(course.Update())
        Assert.Equal({"Ann"}, Names(course.OpenCourse.MasterList))
        Assert.Equal({"Bo"}, Names(course.OpenCourse.RemovedList))
    End Sub

    ''' <summary>
    ''' Grade upload from the dialog: it lists the course's sessions and totals; the one column
    ''' chosen goes to the stand-in's gradebook with the licensed participant's grade only.
    ''' </summary>
    <Fact>
    Public Sub GradeUploadDialogSendsTheChosenColumnOfLicensedParticipants()
        Dim lms = Linked("Bio")
        Dim course = CreateFromLms("Bio")
        Dim server = Enroll(lms, {True, False}, "s1", "s2")
        Assert.True(course.Update())
        For Each name In {"Quiz 1", "Quiz 2"}
            Dim meta As New TTSessionMetaData With {.Name = name}
            For Each p As TTParticipant In course.OpenCourse.MasterList.Participants
                meta.AddGradeEntry(p).SetPointOverride(If(p.FirstName = "Ann", 7, 5))
            Next
            course.AddSession(New TTSession With {.Name = name, .ParticipantList = course.OpenCourse.MasterList, .MetaData = meta, .FileName = Repository.SessionDirectory & name & ".tpzx"})
        Next
        Dim listed As String() = Nothing
        Using frm As New frmLMS(frmLMS.LMSActionType.GradeUpload, course.OpenCourse, Nothing)
            StandardsPdfTests.Drive(Sub(f)
                                        Dim list = f.Controls.OfType(Of CheckedListBox).Single
                                        If listed IsNot Nothing Then f.Close() : Return
                                        listed = list.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray
                                        For i = 0 To list.Items.Count - 1
                                            list.SetItemChecked(i, CStr(list.Items(i)) = "Quiz 2")
                                        Next
                                        f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Upload Grades").PerformClick()
                                    End Sub, Sub() frm.ShowDialog())
        End Using
        Assert.Equal({"Quiz 1", "Quiz 2", "Total Performance", "Total Participation", "Total Points"}, listed)
        Dim column = StandIn.Server.Data.columns.Single(Function(c) c.courseId = server.info.id)
        Assert.Equal("Quiz 2", column.name)
        Assert.Equal({server.enrolled(0).id}, column.scores.Select(Function(s) s.userId).ToArray)
        Assert.Equal(7, column.scores(0).grade)
    End Sub

    <Fact>
    Public Sub ContextExampleListsTheUsersLearningContextsAndAWrongPasswordIsRefused()
        Dim server As New Context.ContextServer(SelfPacedTests.FreePort(), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "contexts.xml"))
        server.Start()
        Try
            Dim output As New StringWriter()
            Assert.Equal(0, ContextExample.Program.Run(server.Url, "instructor", "classroom", output))
            Assert.Equal({"100  Department of Biology  instructors: 5001", "101  Biology 101 Section 1  instructors: 5002", "102  Biology 101 Section 2  instructors: 5001, 5002"},
                         output.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
            output = New StringWriter()
            Assert.Equal(1, ContextExample.Program.Run(server.Url, "instructor", "wrong", output))
            Assert.Equal("Login refused: Invalid user name or password.", output.ToString().Trim())
        Finally
            server.Stop()
        End Try
    End Sub
End Class
