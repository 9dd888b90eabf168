Imports System.Net
Imports System.Net.Sockets
Imports Turning.TTSessionLibrary
Imports TorleVia
Imports TorleVia.LMS.API
Imports TorleVia.LMS.Services.Accuity
Imports TorleVia.LMS.Services.Brirera
Imports Xunit

''' <summary>Self-paced polling (011): poll menu and timer, LMS imports and exports through the stand-ins.</summary>
<Collection("Repository")>
Public Class SelfPacedTests

    ''' <summary>Settings of the program that opens the self-paced window, kept in memory.</summary>
    Friend Class Settings
        Implements ITTTKSettings
        ''' <summary>
        ''' Settings kept in memory. Every property is a plain auto-property, the three form and
        ''' display methods do nothing, and the event is never raised, so each test sets only the
        ''' values that the code it runs reads.
        ''' </summary>
        Public Property UserIDLogin As Integer Implements ITTTKSettings.UserIDLogin
        Public Property TKTimeLimit As Integer Implements ITTTKSettings.TKTimeLimit
        Public Property TKHours As Integer Implements ITTTKSettings.TKHours
        Public Property TKMinutes As Integer Implements ITTTKSettings.TKMinutes
        Public Property TKEndTime As Date Implements ITTTKSettings.TKEndTime
        Public Property TestComplete As Integer Implements ITTTKSettings.TestComplete
        Public Property CustomTestCompleteMessage As String = "" Implements ITTTKSettings.CustomTestCompleteMessage
        Public Property PromptDisplayMessage As Boolean Implements ITTTKSettings.PromptDisplayMessage
        Public Property TKEnforceParticipantList As Boolean Implements ITTTKSettings.TKEnforceParticipantList
        Public Property AllowParticipantMessaging As Boolean Implements ITTTKSettings.AllowParticipantMessaging
        Public Property ShowLoginWindow As Boolean Implements ITTTKSettings.ShowLoginWindow
        Public Property AutoSaveSessions As Boolean Implements ITTTKSettings.AutoSaveSessions
        Public Property ShortcutKey_PlayPauseCountdownTimer As String Implements ITTTKSettings.ShortcutKey_PlayPauseCountdownTimer
        Public Property RememberLMS As String = "" Implements ITTTKSettings.RememberLMS
        Public Property RememberUsername As String = "" Implements ITTTKSettings.RememberUsername
        Public Property RememberServer As String = "" Implements ITTTKSettings.RememberServer
        Public Property EnableiPadPresenter As Boolean Implements ITTTKSettings.EnableiPadPresenter
        Public Property IpadPresenterPort As Integer Implements ITTTKSettings.IpadPresenterPort
        Public Property BonjourName As String Implements ITTTKSettings.BonjourName
        Public Event ShortcutKeyChanged() Implements ITTTKSettings.ShortcutKeyChanged
        Public Sub SaveFormLocation(oForm As Form) Implements ITTTKSettings.SaveFormLocation
        End Sub
        Public Sub LoadFormLocation(oForm As Form) Implements ITTTKSettings.LoadFormLocation
        End Sub
        Public Sub DisplaySettings() Implements ITTTKSettings.DisplaySettings
        End Sub
    End Class

    ''' <summary>
    ''' Binding to port 0 makes the OS choose a free loopback port. The listener is then stopped so
    ''' that a server can bind that port number.
    ''' </summary>
    Friend Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>
    ''' An answer-key session with one multiple-choice question, used as the minimal session that
    ''' the tests put into ControlModule.
    ''' </summary>
    Private Shared Function NewSession() As TTSession
        Dim s As New TTSession(TTSessionType.AnswerKey)
        s.AddQuestion(eQuestionType.MultipleChoice)
        Return s
    End Function

    <Fact>
    Public Sub PollMenuWithoutLoginWindowTakesTheDefaultDuration()
        ' With no login window, ShowPollMenu applies the settings directly. Time limit 1 with 1 h
        ' and 15 min gives a duration of 1:15:00, TestComplete 2 is copied into the local
        ' settings, and the timer flag is set.
        ControlModule.g_oSettings = New Settings With {.ShowLoginWindow = False, .TKTimeLimit = 1, .TKHours = 1, .TKMinutes = 15, .TestComplete = 2}
        ControlModule.m_oSession = NewSession()
        ControlModule.HasLoggedIn = False
        ControlModule.ShowPollMenu()
        Assert.True(ControlModule.HasLoggedIn)
        Assert.Equal(New TimeSpan(1, 15, 0), ControlModule.oTestDuration)
        Assert.Equal(2, ControlModule.m_LocalSettings.CompletedTestMessage)
        Assert.True(ControlModule.bTimerSet)
    End Sub

    <Fact>
    Public Sub PollMenuOpensWithAPastEndTimeAndRemembersTheLmsLoginChoice()
        ' The end time lies a day in the past, and the menu must still open with it.
        ControlModule.g_oSettings = New Settings With {.TKTimeLimit = ITTTKSettings.TimeLimit.SetEndTime, .TKEndTime = Now.AddDays(-1)}
        ControlModule.m_oSession = NewSession()
        ' The session names its LMS. With that in place, checking "remember selections" stores
        ' RequiredClear as the user-ID login setting, as the last assert checks.
        ControlModule.m_oSession.QuestionListSource("lmsname") = "Acuity"
        ControlModule.bTimerSet = False
        ' The menu is only created and disposed, never shown, so the setting comes from the
        ' checkbox alone.
        Using menu As New frmPollMenu()
            menu.chkRememberSelections.Checked = True
        End Using
        Assert.Equal(CInt(ITTTKSettings.NXTUserIDLogin.RequiredClear), ControlModule.g_oSettings.UserIDLogin)
    End Sub

    <Fact>
    Public Sub TimerDialogSetsAnEndTimeAndClearsTheDuration()
        ControlModule.g_oSettings = New Settings()
        ControlModule.oTestDuration = New TimeSpan(0, 30, 0)
        ' Today at 23:59 stays ahead of the clock for nearly the whole day, so the chosen end time
        ' is in the future.
        Dim endTime As Date = Today.AddHours(23).AddMinutes(59)
        ControlModule.oTestEndTime = endTime
        Using f As New frmTimer()
            f.Show()
            f.rdoEndTime.Checked = True
            f.dtTime.Value = endTime
            ' Committing an end time keeps that time, resets the earlier 30-minute duration to
            ' zero and sets the local time-limit mode to SetEndTime, so only one kind of limit
            ' stays active.
            f.btnSet.PerformClick()
            Assert.True(f.UserCommitted)
            Assert.Equal(endTime, ControlModule.oTestEndTime)
        End Using
        Assert.Equal(TimeSpan.Zero, ControlModule.oTestDuration)
        Assert.Equal(CInt(ITTTKSettings.TimeLimit.SetEndTime), ControlModule.m_LocalSettings.TimeLimit)
    End Sub

    <Fact>
    Public Sub RestrictedTextBoxDropsCharactersOutsideItsSet()
        ' Only "A", "B" and space are allowed characters.
        Using box As New TTRestrictedTextBox With {.ValidCharacters = "AB "}
            Dim e As New KeyPressEventArgs("c"c)
            ' OnKeyPress is protected, so it is invoked by reflection as declared on TextBox.
            ' Handled = True means "c" is dropped; for "A", Handled stays False and the key
            ' passes.
            GetType(TextBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
            Assert.True(e.Handled)
            Dim ok As New KeyPressEventArgs("A"c)
            GetType(TextBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {ok})
            Assert.False(ok.Handled)
        End Using
    End Sub

    <Fact>
    Public Sub BrireraRosterAndKeyImportAndResultsExportBack()
        ' The server listens on a free port, and the Finally block stops it even when an assert
        ' fails.
        Dim server As New Brirera.BrireraServer(FreePort())
        server.Start()
        Try
            ControlModule.g_oSettings = New Settings()
            Dim adapter As New BrireraServiceAdapter With {.URL = server.Url, .Username = Brirera.BrireraServer.UserName, .Password = Brirera.BrireraServer.Password}
            ' A successful authenticate leaves the adapter at SelectLMSTask, and
            ' StartTask(ImportTests) then moves it to test selection.
            adapter.authenticate()
            Assert.True(adapter.Success, adapter.ErrorMessage)
            Assert.Equal(LMSStep.SelectLMSTask, adapter.CurrentStep)
            adapter.StartTask(LMSTask.ImportTests)
            Assert.Equal(LMSStep.Brirera_SelectTest, adapter.CurrentStep)

            Using import As New ucBrireraImport()
                import.Setup(adapter)
                ' Choosing the term at index 1 lets CreateTest build a 3-question session and a
                ' 2-participant list. The assessment ID is kept under "assessmentid" for the
                ' export.
                import.cboTerm.SelectedIndex = 1
                Assert.True(import.CreateTest())
                Dim test As TTSession = import.Test
                Assert.Equal(3, test.QuestionCount)
                Assert.Equal(2, import.PartList.Count)
                Assert.Equal("AS9", test.QuestionListSource("assessmentid"))

                ' Applying the list and assigning a device to the first participant makes
                ' responses recorded under "1A2B3C" count as that participant's.
                test.ApplyParticipantList(import.PartList, Nothing, False)
                Dim part As TTParticipant = test.ParticipantList.Participants(0)
                part.AssignDeviceID("1A2B3C")
                ' Question 2 is left unanswered, so the export keeps the positions and sends "2",
                ' "" and "1".
                test.Question(0).AddResponse("1A2B3C", "2", Now)
                test.Question(2).AddResponse("1A2B3C", "1", Now)
                ' The export needs the task switched and the session attached; on success, the
                ' adapter ends at TestExported.
                adapter.StartTask(LMSTask.ExportTests)
                adapter.Session = test
                adapter.addResponses()
                Assert.True(adapter.Success, adapter.ErrorMessage)
                Assert.Equal(LMSStep.TestExported, adapter.CurrentStep)
            End Using
            ' Exactly one submission arrives, and its root carries the imported assessment ID and
            ' a single Student element.
            Dim sent = Assert.Single(server.Responses).Root
            Assert.Equal("AS9", sent.Attribute("assessmentid").Value)
            Dim student = Assert.Single(sent.Elements("Student"))
            Assert.Equal({"2", "", "1"}, student.Elements("Answer").Select(Function(a) a.Value).ToArray())
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AcuityRosterAndKeyImportAndResultsExportBack()
        Dim server As New Acuity.AcuityServer(FreePort())
        server.Start()
        Try
            ControlModule.g_oSettings = New Settings()
            Dim adapter As New AccuityServiceAdapter With {.URL = server.Url, .Username = Acuity.AcuityServer.UserName, .Password = Acuity.AcuityServer.Password}
            adapter.authenticate()
            Assert.True(adapter.Success, adapter.ErrorMessage)
            Assert.Equal(Acuity.AcuityServer.UserId, adapter.UserID)

            Using import As New ucAcuityImport()
                import.CreateControl()
                import.Setup(adapter)
                import.cboClass.SelectedIndex = 1
                Assert.True(import.dgvAssignments.Rows.Count > 0)
                ' Ticks the check cell of the first assignment, which CreateTest then imports.
                import.dgvAssignments.Rows(0).Cells(0).Value = True
                Assert.True(import.CreateTest())
                Dim test As TTSession = import.Test
                Assert.Equal(3, test.QuestionCount)
                Assert.Equal(2, import.PartList.Count)
                Assert.Equal("T-MATH-1", test.QuestionListSource("testid"))

                test.ApplyParticipantList(import.PartList, Nothing, False)
                Dim part As TTParticipant = test.ParticipantList.Participants(0)
                part.AssignDeviceID("0A0B0C")
                ' Only the second question is answered, so the answers sent are "", "D" and "".
                test.Question(1).AddResponse("0A0B0C", "D", Now)
                adapter.Session = test
                adapter.addResponses()
                Assert.True(adapter.Success, adapter.ErrorMessage)
            End Using
            Dim sent = Assert.Single(server.Responses)
            Assert.Equal("T-MATH-1", sent.TestId)
            Assert.Equal({"", "D", ""}, sent.Answers)
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub LmsSignInWithAWrongPasswordIsRefused()
        Dim server As New Acuity.AcuityServer(FreePort())
        server.Start()
        Try
            ' With a wrong password, Success is False, the step falls back to SelectLMS and the
            ' localized invalid-login message is set.
            Dim adapter As New AccuityServiceAdapter With {.URL = server.Url, .Username = Acuity.AcuityServer.UserName, .Password = "wrong"}
            adapter.authenticate()
            Assert.False(adapter.Success)
            Assert.Equal(LMSStep.SelectLMS, adapter.CurrentStep)
            Assert.Equal(TorleVia.My.Resources.Localization.InvalidLoginInfo, adapter.ErrorMessage)
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub InvalidVersionListShowsEachKeypadOnce()
        Dim part As TTParticipant = New TTParticipantList().AddParticipant()
        part.FirstName = "Ana" : part.LastName = "Lopez"
        ' Adding the same keypad twice still shows one row, which the shared form found through
        ' OpenForms confirms.
        frmInvalidVersion.AddInvalid("1A2B3C", part)
        frmInvalidVersion.AddInvalid("1A2B3C", part)
        Dim shown As frmInvalidVersion = Application.OpenForms.OfType(Of frmInvalidVersion)().Single()
        Assert.Equal(1, shown.lstvUsers.Items.Count)
        Assert.Equal("Ana Lopez", shown.lstvUsers.Items(0).SubItems(1).Text)
        ' Removing by keypad ID empties the list, and Clear resets the shared state for later
        ' tests.
        frmInvalidVersion.RemoveInvalid("1A2B3C")
        Assert.Equal(0, shown.lstvUsers.Items.Count)
        frmInvalidVersion.Clear()
    End Sub

    ''' <summary>
    ''' An invalid test's answers ("2", "1") checked against each version: version 1 asks the
    ''' questions in order (both wrong), version 2 the other way round (both right); the session
    ''' keeps its answers.
    ''' </summary>
    <Fact>
    Public Sub ValidateVersionPreviewsThePointsOfTheChosenVersion()
        Dim test As New TTSession(TTSessionType.SelfPacedSession)
        ' The correct answer's index equals the question's index, and responses count from 1.
        ' Question 1's key is "1" and question 2's key is "2", so the answers "2" and "1" are both
        ' wrong in order and both right when swapped.
        For correct As Integer = 0 To 1
            Dim q = DirectCast(test.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
            For i As Integer = 0 To 2
                q.AddAnswer("Answer " & i, If(i = correct, TTValueType.Correct, TTValueType.Incorrect))
            Next
        Next
        ' Version 2 holds the same two questions in reverse order.
        Dim v1 = test.AddVersion("1"), v2 = test.AddVersion("2")
        v1.AddQuestion(test.Question(0)) : v1.AddQuestion(test.Question(1))
        v2.AddQuestion(test.Question(1)) : v2.AddQuestion(test.Question(0))
        Dim part = test.ParticipantList.AddParticipant()
        part.AssignDeviceID("100001")
        test.Question(0).AddResponse("100001", "2", Now)
        test.Question(1).AddResponse("100001", "1", Now)
        ControlModule.m_oSession = test
        Using f As New frmValidateVersion(part)
            ' Index 1 selects version 2, with both answers right: 2 points, 100%. Index 0 selects
            ' version 1: 0 points, 0%.
            f.cboVersions.SelectedIndex = 1
            Assert.Equal({"2", "100%"}, {f.lblPointsData.Text, f.lblPercentageData.Text})
            f.cboVersions.SelectedIndex = 0
            Assert.Equal({"0", "0%"}, {f.lblPointsData.Text, f.lblPercentageData.Text})
        End Using
        ' Previewing a version changes neither the stored responses nor the participant's points,
        ' which stay 0 in the default order.
        Assert.Equal({"2", "1"}, part.Responses.Select(Function(r) r.Response).ToArray())
        Assert.Equal(0.0, part.TotalPoints)

        ' A skipped question shows as an empty answer in its place.
        test.AddQuestion(TTQuestionType.MultipleChoice).AddResponse("100001", "3", Now)
        ' Clearing question 2's responses leaves a gap, and the grid shows it as "" between "2"
        ' and the new third answer "3".
        test.Question(1).ClearResponses()
        Using f As New frmValidateVersion(part)
            Assert.Equal({"2", "", "3"}, f.dgvResponses.Rows.Cast(Of DataGridViewRow)().Take(3).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        End Using
        ' Resets the shared module state for other tests.
        ControlModule.m_oSession = Nothing
    End Sub

    <Fact>
    Public Sub ExportOfASessionWithoutAnswersSendsNothing()
        ' The URL points to port 1 on loopback; the final assert expects the export to fail on
        ' missing participants.
        Dim adapter As New BrireraServiceAdapter With {.URL = "http://127.0.0.1:1/DataWarehouse.asmx"}
        Dim session As TTSession = NewSession()
        ' IsValidSession follows the session's "lmsname" value, so the session is invalid without
        ' it and valid once it names this LMS.
        Assert.False(adapter.IsValidSession(session))
        session.QuestionListSource("lmsname") = "BRIRERA"
        Assert.True(adapter.IsValidSession(session))
        adapter.Session = session
        ' The session has a question but no participants, so addResponses fails with the
        ' no-participants message and the step never reaches TestExported.
        adapter.addResponses()
        Assert.False(adapter.Success)
        Assert.NotEqual(LMSStep.TestExported, adapter.CurrentStep)
        Assert.Equal(TorleVia.My.Resources.Localization.SessionExportFail_NoParticipants, adapter.ErrorMessage)
    End Sub
End Class
