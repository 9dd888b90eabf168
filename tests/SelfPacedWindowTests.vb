Imports System.IO
Imports DalveRix
Imports Lorvonia.Repository
Imports Receiver
Imports TorleVia
Imports TorleVia.LMS.Services.Accuity
Imports Turning.TTResponseSources
Imports Turning.TTSessionLibrary
Imports Xunit

''' <summary>The self-paced window (011) with the receiver and keypads of stubs/Receiver.</summary>
<Collection("Repository")>
Public Class SelfPacedWindowTests

    ''' <summary>Runs the window's message loop until the condition holds (10 s at most).</summary>
    Private Shared Sub Pump(cond As Func(Of Boolean), Optional ms As Integer = 10000)
        Dim until As DateTime = Now.AddMilliseconds(ms)
        While Not cond() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>A keypad's step runs beside the window, which keeps handling its messages.</summary>
    Private Shared Function Run(Of T)(f As Func(Of T)) As T
        Dim task = Threading.Tasks.Task.Run(f)
        Pump(Function() task.IsCompleted)
        Return task.Result
    End Function

    Private Shared Sub Click(c As Control)
        Pump(Function() False, 600) ' the poll button ignores a second click within 500 ms
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers an open file dialog (Mono's dialog form) with the file name.</summary>
    Private Shared Sub AnswerFileDialog(fileName As String)
        For Each f As Form In Application.OpenForms
            If f.GetType().Name <> "DialogForm" Then Continue For
            Dim owner = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = fileName
            GetType(FileDialog).GetMethod("OnClickOpenSaveButton", flags).Invoke(owner, {Nothing, EventArgs.Empty})
            Return
        Next
    End Sub

    ''' <summary>A cell of the progress monitor's row of the device ("" while there is none).</summary>
    Private Shared Function Mark(ByVal deviceID As String, ByVal column As Integer) As String
        If ControlModule.m_ofrmProgress Is Nothing Then Return ""
        Dim table = CType(GetType(frmProgressMonitor).GetField("IndividualData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ControlModule.m_ofrmProgress), DataTable)
        Dim row = table.Rows.Cast(Of DataRow)().FirstOrDefault(Function(r) r(2).ToString() = deviceID)
        Return If(row Is Nothing, "", row(column).ToString())
    End Function

    ''' <summary>
    ''' Opens the self-paced window as the program does (TKShowBar.Show) on the saved list "Quiz"
    ''' (multiple choice, answer n of question n correct) and the course "Period 1", with the
    ''' receiver stand-in plugged in. The script runs in the window once it sees the receiver (with
    ''' the receiver and the temporary folder); then the window closes. The course lists a
    ''' participant of each user ID given.
    ''' </summary>
    Private Shared Sub InWindow(questions As Integer, settings As ITTTKSettings, script As Action(Of frmMain, ReceiverStandIn, String), ParamArray userIDs As String())
        Dim root = Path.Combine(Path.GetTempPath(), "selfpaced-" & Guid.NewGuid().ToString("N"))
        Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        Dim list As New TTSession(TTSessionType.AnswerKey)
        For correct As Integer = 0 To questions - 1
            Dim q = DirectCast(list.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
            q.Text = "Question " & correct
            For i As Integer = 0 To 2
                q.AddAnswer("Answer " & i, If(i = correct, TTValueType.Correct, TTValueType.Incorrect))
            Next
        Next
        Dim listFile = Path.Combine(root, "Quiz.tpqx")
        Assert.True(Repository.SaveQuestionListFile(list, listFile))
        Dim roster As New TTParticipantList With {.Name = "Period 1"}
        For Each id In userIDs
            roster.AddParticipant().Userinfo = id
        Next
        Dim course = Repository.CreateCourse(roster, False)

        Dim port As Integer = SelfPacedTests.FreePort()
        Dim receiver As New ReceiverStandIn("123456", port)
        HIDDevice.Port = port
        Dim source As TTResponseSource = TTResponseSource.Create("", Nothing, Nothing, Nothing)
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                timer.Stop()
                Dim frm = ControlModule.m_ofrmMain
                Try
                    Pump(Function() source.ChannelManager.RFReceivers.Count > 0 AndAlso ResponseDevices.Channels <> "")
                    script(frm, receiver, root)
                    frm.Close()
                Catch ex As Exception
                    failure = ex
                    frm.Dispose()
                End Try
            End Sub
        timer.Start()
        TKShowBar.Show(listFile, course.Info, settings, source)
        timer.Dispose()
        ControlModule.bTimerSet = False
        source.Dispose()
        receiver.Dispose()
        Repository.Terminate()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    <Fact>
    Public Sub TwoKeypadsTakeTheTimedTestAndTheSavedSessionIsContinued()
        Dim settings As New SelfPacedTests.Settings With {.ShowLoginWindow = False, .TKTimeLimit = 1, .TKMinutes = 30, .TestComplete = 1, .AutoSaveSessions = True}
        InWindow(2, settings,
            Sub(frm, receiver, root)
                Dim savedFile = Path.Combine(root, "Saved", "Quiz Period 1.tpzx")
                Directory.CreateDirectory(Path.GetDirectoryName(savedFile))
                Click(frm.btnPoll)
                Assert.Equal(TTPollingState.AcceptingLogins, ResponseDevices.PollingState)

                ' Logins from two keypads: new devices are welcome and join the grid.
                Dim k1 As New Keypad(receiver, "100001"), k2 As New Keypad(receiver, "100002")
                For Each k In {k1, k2}
                    Dim reply = Run(Function() k.DoCheckIn())
                    Assert.Equal(CInt(HIDDevice.TestStartMode.UserVerify), reply.StartMode)
                    Assert.Equal(1, reply.Value)
                Next
                Pump(Function() frm.dgvParticipants.Rows.Count = 2)
                Assert.Equal(2, frm.dgvParticipants.Rows.Count)
                ' The window fits a 1024x768 screen with the grid inside it.
                Dim grid = frm.RectangleToClient(frm.dgvParticipants.RectangleToScreen(frm.dgvParticipants.ClientRectangle))
                Assert.True(frm.Width <= 1024 AndAlso frm.Height <= 768 AndAlso frm.ClientRectangle.Contains(grid), grid.ToString())
                Assert.Equal(TTSubmitStatus.LoggedIn, ControlModule.m_oSession.ParticipantList.Participants("100002").TestSubmitStatus)

                ' The test starts, timed by the poll menu's 30 minutes.
                Click(frm.btnPoll)
                Assert.Equal(TTPollingState.PollingOpen, ResponseDevices.PollingState)
                Pump(Function() ControlModule.oTestDuration < New TimeSpan(0, 30, 0), 3000)
                Assert.InRange(ControlModule.oTestDuration, New TimeSpan(0, 29, 50), New TimeSpan(0, 29, 59))
                frm.mnuProgressMonitor.PerformClick()

                ' Answers one by one from the first keypad, the whole test from the second.
                For Each k In {k1, k2}
                    k.Start()
                Next
                Pump(Function() ControlModule.m_oSession.Responder("100002") IsNot Nothing AndAlso ControlModule.m_oSession.Responder("100001") IsNot Nothing)
                k1.Answer(1, "1")
                k1.Answer(2, "2")
                Assert.True(Run(Function() k2.SendTest({"2", "2"})))
                Pump(Function() Mark("100001", 11) = ChrW(&H2713) AndAlso Mark("100002", 11) = ChrW(&H2713))
                Assert.Equal({ChrW(&H2713).ToString(), ChrW(&H2713).ToString()}, {Mark("100001", 10), Mark("100001", 11)})
                Assert.Equal({ChrW(&H2717).ToString(), ChrW(&H2713).ToString()}, {Mark("100002", 10), Mark("100002", 11)})
                Assert.Equal(2, ControlModule.m_oSession.ParticipantList.Participants("100001").TotalCorrect)
                Assert.Equal(1, ControlModule.m_oSession.ParticipantList.Participants("100002").TotalCorrect)

                ' Polling stops; the next click saves (a copy goes to the repository's sessions).
                Click(frm.btnPoll)
                Assert.Equal(TTPollingState.PollingClosed, ResponseDevices.PollingState)
                Assert.False(ControlModule.g_oResponseSource.IsPolling)
                ControlModule.m_oSession.FileName = savedFile
                Click(frm.btnPoll)
                Assert.True(File.Exists(savedFile))
                Assert.True(File.Exists(Path.Combine(Repository.SessionDirectory, "Quiz Period 1.tpzx")))

                ' Continued later: the saved session comes back with its answers and logins reopen.
                Dim before = ControlModule.m_oSession
                Using dialogs As New Timer With {.Interval = 100}
                    AddHandler dialogs.Tick, Sub() AnswerFileDialog(savedFile)
                    dialogs.Start()
                    frm.mnuContinuePriorSession.PerformClick()
                End Using
                Dim continued = ControlModule.m_oSession
                Assert.NotSame(before, continued)
                Assert.Equal(2, continued.ResponderCount)
                Assert.Equal(2, continued.ParticipantList.Participants("100001").TotalCorrect)
                Assert.Equal(1, continued.ParticipantList.Participants("100002").TotalCorrect)
                Assert.Equal(TTPollingState.AcceptingLogins, ResponseDevices.PollingState)
            End Sub)
    End Sub

    ''' <summary>
    ''' The course's keypads log in by user ID and take the test in a keypad's order (start, the whole
    ''' test, TestComplete, the final message): each sees its share of the points possible and the
    ''' window counts the three logins and the three tests that came in, and its progress monitor's
    ''' overall figures read them (3 of 3 answered, 66.67 on average); a keypad refused at login
    ''' sends its test all the same and is counted in none.
    ''' </summary>
    <Fact>
    Public Sub KeypadsSeeTheirShareOfThePointsPossibleAndTheWindowCountsTheirTests()
        Dim settings As New SelfPacedTests.Settings With {.ShowLoginWindow = False, .UserIDLogin = ITTTKSettings.NXTUserIDLogin.RequiredPrevious, .TKEnforceParticipantList = True,
            .TestComplete = ITTTKSettings.NXTTestComplete.Percentage, .AutoSaveSessions = True}
        InWindow(3, settings,
            Sub(frm, receiver, root)
                Click(frm.btnPoll)
                Dim stranger As New Keypad(receiver, "100009")
                Dim keypads = {(stranger, "9999", {"1", "2", "3"}), (New Keypad(receiver, "100001"), "1001", {"1", "1", "1"}),
                    (New Keypad(receiver, "100002"), "1002", {"1", "2", "3"}), (New Keypad(receiver, "100003"), "1003", {"1", "2", "1"})}
                For Each k In keypads
                    Run(Function() k.Item1.DoCheckIn())
                    Assert.Equal(k.Item1 IsNot stranger, Run(Function() k.Item1.SendStudentID(k.Item2)).Verified)
                Next
                Pump(Function() frm.lblLoginsData.Text = "3")
                Assert.Equal("3", frm.lblLoginsData.Text)
                Click(frm.btnPoll)
                Dim shown As New List(Of String)
                For Each k In keypads
                    k.Item1.Start()
                    Assert.True(Run(Function() k.Item1.SendTest(k.Item3)))
                    k.Item1.Complete()
                    If k.Item1 IsNot stranger Then shown.Add(Run(Function() k.Item1.AskFinalMessage()))
                Next
                Assert.Equal({"Percent:33.33%", "Percent:100.00%", "Percent:66.67%"}, shown)
                Pump(Function() frm.lblTestsReceivedData.Text.EndsWith(" 3"))
                Assert.Equal(TorleVia.My.Resources.Localization.CompletedTests & " 3", frm.lblTestsReceivedData.Text)
                Click(frm.lblTestsReceivedData)
                Assert.Equal({"Average Number of Answered Questions: 3 / 3", "Average Score: 66.67"}, {ControlModule.m_ofrmProgress.lblAvgAnswered.Text, ControlModule.m_ofrmProgress.lblAvgScore.Text})
            End Sub, "1001", "1002", "1003")
    End Sub

    ''' <summary>Session &gt; Save writes the session with its answers; the window then closes without asking to save it.</summary>
    <Fact>
    Public Sub ASavedSessionClosesWithoutTheUnsavedPrompt()
        Dim asked As Boolean
        Dim prompts As New Timer With {.Interval = 100}
        AddHandler prompts.Tick, Sub()
                                     For Each f In Application.OpenForms.OfType(Of TTUserControls.frmUnsavedSession)().ToList()
                                         asked = True : f.DialogResult = DialogResult.No
                                     Next
                                 End Sub
        InWindow(1, New SelfPacedTests.Settings With {.ShowLoginWindow = False},
            Sub(frm, receiver, root)
                Dim session = ControlModule.m_oSession
                session.Question(0).AddResponse("100001", "1", Now)
                session.FileName = Path.Combine(root, "Quiz Period 1.tpzx")
                frm.mnuSaveAnsKeySession.PerformClick()
                Assert.True(File.Exists(session.FileName))
                prompts.Start()
            End Sub)
        prompts.Dispose()
        Assert.False(asked)
    End Sub

    ''' <summary>
    ''' An Acuity class and its key, imported as the window's Integrations import them: each
    ''' student logging in by user ID gets the keypad and its score, and the export back names the
    ''' student's Acuity ID. With the program's fresh settings (no LMS remembered), Integrations
    ''' opens and offers its LMSes.
    ''' </summary>
    <Fact>
    Public Sub ListedStudentsLoggingInByUserIDGetTheirKeypadsAndTheExportNamesThem()
        Dim server As New Acuity.AcuityServer(SelfPacedTests.FreePort())
        server.Start()
        Dim adapter As New AccuityServiceAdapter With {.URL = server.Url, .Username = Acuity.AcuityServer.UserName, .Password = Acuity.AcuityServer.Password}
        Try
            InWindow(1, New TurningPoint.TCSettings With {.ShowLoginWindow = False, .AutoSaveSessions = True},
                Sub(frm, receiver, root)
                    Dim offered As String() = Nothing
                    StandardsPdfTests.Drive(Sub(lms)
                                                offered = CType(lms, frmNewLMS).cboLMS.Items.Cast(Of String)().ToArray()
                                                lms.Close()
                                            End Sub, Sub() frm.mnuIntegrations.PerformClick())
                    Assert.Equal({"Acuity", "BRIRERA"}, offered)
                    adapter.authenticate()
                    Using import As New ucAcuityImport()
                        import.CreateControl()
                        import.Setup(adapter)
                        import.cboClass.SelectedIndex = 1
                        import.dgvAssignments.Rows(0).Cells(0).Value = True
                        Assert.True(import.CreateTest())
                        GetType(frmMain).GetMethod("LoadTest", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {import.Test, import.PartList})
                    End Using
                    Click(frm.btnPoll)
                    Dim keypads = {New Keypad(receiver, "100001"), New Keypad(receiver, "100002")}
                    For Each login In {(keypads(0), "S1001"), (keypads(1), "S1002")}
                        Run(Function() login.Item1.DoCheckIn())
                        Assert.True(Run(Function() login.Item1.SendStudentID(login.Item2)).Verified)
                    Next
                    Click(frm.btnPoll)
                    For Each test In {(keypads(0), {"B", "D", "A"}), (keypads(1), {"B", "A", "B"})}
                        test.Item1.Start()
                        Assert.True(Run(Function() test.Item1.SendTest(test.Item2)))
                    Next
                    Dim session = ControlModule.m_oSession
                    Pump(Function() session.Participants.All(Function(p) p.TestSubmitStatus = TTSubmitStatus.Submitted))
                    Assert.Equal({"Ana 3", "Ben 1"}, session.Participants.Select(Function(p) p.FirstName & " " & p.TotalCorrect))
                    Assert.Equal({"100001", "100002"}, session.Participants.Select(Function(p) p.AssignedDeviceID))
                    adapter.Session = session
                    adapter.addResponses()
                    Assert.True(adapter.Success, adapter.ErrorMessage)
                End Sub)
        Finally
            server.Stop()
        End Try
        Assert.Equal({501L, 502L}, server.Responses.Select(Function(r) r.QueueKey).OrderBy(Function(k) k))
    End Sub

    <Fact>
    Public Sub AnEnforcedListLetsInOnlyTheUserIDsOfItsParticipants()
        Dim port As Integer = SelfPacedTests.FreePort()
        Dim receiver As New ReceiverStandIn("123456", port)
        HIDDevice.Port = port
        Dim test As New TTSession(TTSessionType.SelfPacedSession)
        test.AddQuestion(TTQuestionType.MultipleChoice)
        Dim ada = test.ParticipantList.AddParticipant()
        ada.Userinfo = "S1"
        Dim bob = test.ParticipantList.AddParticipant()
        bob.Userinfo = "S2" : bob.AssignDeviceID("100009")
        Dim ann = test.ParticipantList.AddParticipant()
        ann.Userinfo = "1001" : ann.AssignDeviceID("00100001") ' registered with leading zeros
        test.ParticipantList.EnforceParticipantList = True
        Using source As TTResponseSource = TTResponseSource.Create("", Nothing, Nothing, Nothing)
            ResponseDevices.Initialize(source)
            ResponseDevices.StartTestPolling(New Queue(Of TTParticipant), test, HIDDevice.UserIDInput.Text, HIDDevice.StudentIDMode.Optional, 0, False, "", New List(Of String), False)
            Dim k As New Keypad(receiver, "100002")
            Assert.NotNull(k.DoCheckIn())
            Assert.False(k.SendStudentID("S9").Verified) ' not on the list
            Assert.False(k.SendStudentID("S2").Verified) ' on the list with another keypad
            Assert.True(k.SendStudentID("s1").Verified)
            Assert.Equal(TTSubmitStatus.LoggedIn, ada.TestSubmitStatus)
            Dim annsKeypad As New Keypad(receiver, "100001")
            Assert.NotNull(annsKeypad.DoCheckIn())
            Assert.True(annsKeypad.SendStudentID("1001").Verified)

            ' A keypad on no list is refused, and so is the test it sends all the same.
            ControlModule.m_oSession = test
            Dim stranger As New Keypad(receiver, "100003")
            Assert.NotNull(stranger.DoCheckIn())
            Assert.False(stranger.SendStudentID("9999").Verified)
            stranger.Start()
            Assert.True(stranger.SendTest({"1"}))
            Assert.NotNull(stranger.AskQuestionCount()) ' answered after the test was handled
            Assert.Equal(3, test.ParticipantCount)
            Assert.Null(test.Question(0).Responses("100003"))
            ControlModule.m_oSession = Nothing
            ResponseDevices.ClearTestInfo()
        End Using
        receiver.Dispose()
    End Sub

    ''' <summary>A test in two versions: a keypad asking its question count before its version gets the test's, and "007" is version 7.</summary>
    <Fact>
    Public Sub AKeypadOfAVersionedTestGetsTheQuestionCountAndItsVersionWithLeadingZeros()
        Dim port As Integer = SelfPacedTests.FreePort()
        Dim receiver As New ReceiverStandIn("123456", port)
        HIDDevice.Port = port
        Dim test As New TTSession(TTSessionType.SelfPacedSession)
        test.AddQuestion(TTQuestionType.MultipleChoice)
        test.AddQuestion(TTQuestionType.MultipleChoice)
        test.AddVersion("7").AddQuestion(test.Question(0))
        test.AddVersion("8").AddQuestion(test.Question(1))
        Using source As TTResponseSource = TTResponseSource.Create("", Nothing, Nothing, Nothing)
            ResponseDevices.Initialize(source)
            ResponseDevices.StartTestPolling(New Queue(Of TTParticipant), test, HIDDevice.UserIDInput.Text, HIDDevice.StudentIDMode.Optional, 0, False, "", New List(Of String), False)
            Dim k As New Keypad(receiver, "100001")
            Assert.True(k.DoCheckIn().RequestVersion)
            Dim count = k.AskQuestionCount()
            Assert.NotNull(count)
            Assert.Equal(2, count.Value)
            Dim reply = k.SendVersion("007")
            Assert.True(reply.Verified)
            Assert.Equal(1, reply.Value)
            ResponseDevices.ClearTestInfo()
        End Using
        receiver.Dispose()
    End Sub

    ''' <summary>
    ''' A listed student's invalid test (answers "2", none, "1") opens from the status cell of the
    ''' student's row in the validation dialog, with the student's answers; accepted in version 2
    ''' (the first two questions swapped, the third's answers reversed), two answers count as right.
    ''' </summary>
    <Fact>
    Public Sub AnInvalidTestOpensFromItsStatusCellAndIsScoredInTheVersionChosen()
        InWindow(3, New SelfPacedTests.Settings With {.ShowLoginWindow = False, .AutoSaveSessions = True},
            Sub(frm, receiver, root)
                Dim session = ControlModule.m_oSession
                Dim v2 = session.AddVersion("2")
                v2.AddQuestion(session.Question(1)) : v2.AddQuestion(session.Question(0))
                CType(v2.AddQuestion(session.Question(2)), TTVersionedMultiChoiceQuestion).MapAnswers(New List(Of Integer) From {2, 1, 0})
                Dim part = session.ParticipantList.Participants(0)
                part.AssignDeviceID("100001")
                session.Question(0).AddResponse("100001", "2", Now)
                session.Question(2).AddResponse("100001", "1", Now)
                part.TestSubmitStatus = TTSubmitStatus.Invalid
                GetType(frmMain).GetMethod("UpdatePartGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
                Dim answers As String() = Nothing, preview As String = Nothing
                StandardsPdfTests.Drive(Sub(f)
                                            Dim dialog = CType(f, frmValidateVersion)
                                            answers = dialog.dgvResponses.Rows.Cast(Of DataGridViewRow)().Take(3).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
                                            dialog.cboVersions.SelectedIndex = 0
                                            preview = dialog.lblPointsData.Text
                                            dialog.btnOK.PerformClick()
                                        End Sub,
                                        Sub() GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.dgvParticipants,
                                            {New DataGridViewCellMouseEventArgs(5, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))}))
                Assert.Equal({"2", "", "1"}, answers)
                Assert.Equal("2", preview)
                Assert.Equal(1, session.ParticipantList.Count)
                Assert.Equal(TTSubmitStatus.Submitted, part.TestSubmitStatus)
                Assert.Equal(2.0, part.TotalPoints)
            End Sub, "1001")
    End Sub

    ''' <summary>An autosave on close that fails asks to save the session, instead of closing as if it were saved.</summary>
    <Fact>
    Public Sub AFailedAutosaveOnCloseAsksToSave()
        Dim asked As Boolean
        Dim prompts As New Timer With {.Interval = 100}
        AddHandler prompts.Tick, Sub()
                                     For Each f In Application.OpenForms.OfType(Of TTUserControls.frmUnsavedSession)().ToList()
                                         asked = True : f.DialogResult = DialogResult.No
                                     Next
                                 End Sub
        InWindow(1, New SelfPacedTests.Settings With {.ShowLoginWindow = False, .AutoSaveSessions = True},
            Sub(frm, receiver, root)
                ControlModule.m_oSession.Question(0).AddResponse("100001", "1", Now)
                ControlModule.m_oSession.FileName = root ' a folder: the file cannot be written
                prompts.Start()
            End Sub)
        prompts.Dispose()
        Assert.True(asked)
    End Sub

    ''' <summary>An end time set where times are written in 24 hours (no AM/PM) shows on the timer.</summary>
    <Fact>
    Public Sub AnEndTimeInA24HourCultureShowsOnTheTimer()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            InWindow(1, New SelfPacedTests.Settings With {.ShowLoginWindow = False},
                Sub(frm, receiver, root)
                    Click(frm.btnPoll)
                    Dim later = Now.AddHours(1), endTime As New Date(later.Year, later.Month, later.Day, later.Hour, later.Minute, 0)
                    Using dialogs As New Timer With {.Interval = 100}
                        AddHandler dialogs.Tick, Sub()
                                                     For Each f In Application.OpenForms.OfType(Of frmTimer)().ToList()
                                                         f.rdoEndTime.Checked = True : f.dtTime.Value = endTime : f.btnSet.PerformClick()
                                                     Next
                                                 End Sub
                        dialogs.Start()
                        frm.mnuSetTimer.PerformClick()
                    End Using
                    Assert.Contains(endTime.ToLongTimeString(), frm.lblTime.Text)
                End Sub)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
