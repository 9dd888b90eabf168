Imports System.Net
Imports System.Net.Sockets
Imports DalveRix
Imports Receiver
Imports Turning.TTResponseSources
Imports Xunit

''' <summary>The response source over the 012 driver, with the receiver and keypads of stubs/Receiver.</summary>
Public Class ReceiverTests
    Friend Shared Function Plug(ByRef r As ReceiverStandIn) As TTResponseSource
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        ' The port number is read while the listener still holds it, because the assigned port is
        ' only known from the bound endpoint.
        Dim iPort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        r = New ReceiverStandIn("123456", iPort)
        ' Set before Create and RIDeviceStart, so the port is already in place when the source
        ' starts its devices.
        HIDDevice.Port = iPort
        Dim s As TTResponseSource = TTResponseSource.Create("", Nothing, Nothing, Nothing)
        s.RIDeviceStart()
        Return s
    End Function

    ''' <summary>
    ''' WaitFor checks cond every 10 ms for up to 5 seconds and returns quietly either way. A
    ''' timeout therefore shows up as a failed assertion in the caller, not as an exception. For
    ''' example, if cond turns true on the third check, WaitFor returns after about 20 ms.
    ''' </summary>
    Private Shared Sub WaitFor(cond As Func(Of Boolean))
        Dim until As DateTime = Now.AddSeconds(5)
        While Not cond() AndAlso Now < until
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub CheckInReachesTheSourceAndTheStartReplyReachesTheKeypad()
        Dim r As ReceiverStandIn = Nothing
        Using s As TTResponseSource = Plug(r)
            Dim got As NXTTestResponseEventArgs = Nothing
            ' The handler replies from inside the event and echoes the keypad's DeviceId. Its last
            ' argument is e.Status + 1: the test expects Status 4 from a keypad whose
            ' LastTestIndex is 4, so the reply carries 5, which comes back as st.Value. The True
            ' and 600 arguments come back as st.Timed and st.Seconds.
            AddHandler s.NewTestMessage, Sub(e)
                                             got = e
                                             s.SendTestStartResponse(e.DeviceId, False, False, HIDDevice.StudentIDMode.Optional, HIDDevice.ResultsMode.Prompt, HIDDevice.UserIDInput.Numeric, HIDDevice.VersionInput.Numeric, False, True, False, 600, HIDDevice.TestStartMode.UserVerify, e.Status + 1)
                                         End Sub
            s.StartTestPolling(False)
            Dim k As New Keypad(r, "100001") With {.LastTestIndex = 4}
            ' No WaitFor is used here, because the assertions rely on DoCheckIn returning only
            ' after the start reply, by which time the handler has already set got.
            Dim st As Keypad.Settings = k.DoCheckIn()
            Assert.Equal(CInt(NXTTestSend.ClickerCheckIn), got.SubCommand)
            Assert.Equal(4, got.Status)
            ' The check-in data is expected to carry the three ASCII letters "ENG" at offsets 11
            ' to 13.
            Assert.Equal("ENG", Text.Encoding.ASCII.GetString(got.Data, 11, 3))
            Assert.Equal(5, st.Value)
            Assert.True(st.Timed)
            Assert.Equal(600, st.Seconds)
            Assert.Equal(CInt(HIDDevice.StudentIDMode.Optional), st.StudentIDMode)
        End Using
        r.Dispose()
    End Sub

    <Fact>
    Public Sub AnswersAndTheWholeTestArriveAndTheTestIsAcknowledged()
        Dim r As ReceiverStandIn = Nothing
        Using s As TTResponseSource = Plug(r)
            Dim answer As String = Nothing, question As Integer
            Dim sent As String() = Nothing
            ' The answer text is rebuilt with the sending device's map over the whole Data array
            ' and trimmed. The question number travels in e.Status.
            AddHandler s.NewTestResponse, Sub(e)
                                              question = e.Status
                                              answer = s.BuildString(e.Data, s.GetNXTMap(e.DeviceId), 0, e.Data.Length).Trim()
                                          End Sub
            ' Here e.Status is used as the length of the rebuilt string. Splitting on ChrW(28),
            ' the ASCII file separator, gives one element per answer, and an empty answer stays an
            ' empty element, as the expected {"1", "", "3", ...} shows.
            AddHandler s.NewTestSend, Sub(e) sent = s.BuildString(e.Data, s.GetNXTMap(e.DeviceId), 0, e.Status).Split(ChrW(28))
            ' Polling is started with True here, while the check-in test used False.
            s.StartTestPolling(True)
            Dim k As New Keypad(r, "100002")
            k.Answer(2, "3")
            ' Responses arrive on the source's own schedule, so the test waits until the handler
            ' has filled in answer before asserting.
            WaitFor(Function() answer IsNot Nothing)
            Assert.Equal(2, question)
            Assert.Equal("3", answer)
            Assert.True(k.SendTest({"1", "", "3", "1234567890123456789"}))
            Assert.Equal({"1", "", "3", "1234567890123456789"}, sent)
        End Using
        r.Dispose()
    End Sub

    <Fact>
    Public Sub ATestWithAWrongSumIsRefusedAndNotPassedOn()
        Dim r As ReceiverStandIn = Nothing
        Using s As TTResponseSource = Plug(r)
            Dim sent As Boolean = False
            AddHandler s.NewTestSend, Sub(e) sent = True
            s.StartTestPolling(True)
            ' The test sends three raw reports of the test-send kind, each with its own pair of
            ' index bytes: 0/0, 0/1 and 255/255. The last one carries the four-byte sum that, as
            ' the test's name says, does not match.
            r.KeypadReport(ReceiverStandIn.KindTestSend, "100003", 0, 0, Text.Encoding.ASCII.GetBytes("0003000000"))
            r.KeypadReport(ReceiverStandIn.KindTestSend, "100003", 0, 1, Text.Encoding.ASCII.GetBytes("1" & ChrW(28) & "2"))
            r.KeypadReport(ReceiverStandIn.KindTestSend, "100003", 255, 255, New Byte() {0, 0, 0, 7})
            ' The refusal is expected as a reply of the SendAck kind whose first byte is 0.
            Dim nack() As Byte = r.WaitReply("100003", Keypad.SendAck)
            Assert.Equal(0, nack(0))
            Assert.False(sent)
        End Using
        r.Dispose()
    End Sub

    <Fact>
    Public Sub QuestionBlocksAreHeldBackUntilTheTestIsOpen()
        Dim r As ReceiverStandIn = Nothing
        Using s As TTResponseSource = Plug(r)
            ' The bytes 1 to 20 are all distinct, so the equality check at the end catches any
            ' reordering or truncation.
            Dim layout() As Byte = Enumerable.Range(1, 20).Select(Function(i) CByte(i)).ToArray()
            ' Every block request is answered with the same layout, echoing the request's
            ' SubCommand.
            AddHandler s.NewTestBlock, Sub(e) s.SendTestBlock(e.DeviceId, e.SubCommand, layout)
            s.StartTestPolling(False)
            Dim k As New Keypad(r, "100004")
            ' With polling started as False, the request is expected to go unanswered within the
            ' short wait, so AskLayout returns Nothing.
            Assert.Null(k.AskLayout(500))
            ' Calling StartTestPolling again with True lets the same keypad's next request
            ' through.
            s.StartTestPolling(True)
            Assert.Equal(layout, k.AskLayout())
        End Using
        r.Dispose()
    End Sub

    <Fact>
    Public Sub ReceiversComeAndGoAndTakeTheChannelSet()
        Dim r As ReceiverStandIn = Nothing
        Using s As TTResponseSource = Plug(r)
            Dim changes As Integer = 0
            ' The counter is raised by each DevicesChanged event, so the end of the test can check
            ' that exactly one fired.
            AddHandler s.ChannelManager.DevicesChanged, Sub() changes += 1
            Assert.Equal("123456", s.ChannelManager.RFReceivers(0).SerialNumber)
            ' The serial number is known at once, but the channel arrives later, so the test waits
            ' for "41".
            WaitFor(Function() s.ChannelManager.RFReceivers(0).Channel = "41")
            Assert.Equal("41", s.SelfPacedConnectionInfo)
            s.ChannelManager.Channel(0) = 12
            WaitFor(Function() r.Channel = "012")
            Assert.Equal("012", r.Channel)
            ' This test disposes the receiver inside the Using block, so the source sees it go
            ' while still running. That is why there is no r.Dispose() after End Using.
            r.Dispose()
            WaitFor(Function() changes = 1)
            Assert.Empty(s.ChannelManager.RFReceivers)
            Assert.Equal(1, changes)
        End Using
    End Sub

    ''' <summary>The connection settings page (003) shows the receiver's channel, and after a high
    ''' channel's warning is cancelled its box shows that channel again.</summary>
    <Fact>
    Public Sub TheSettingsPageShowsTheChannelAndKeepsItWhenAHighChannelIsCancelled()
        ' The program's types and fields are reached through reflection, with flags that cover
        ' non-public and shared members.
        Dim app = GetType(TurningPoint.frmMain).Assembly
        Dim devices = app.GetType("TurningPoint.ResponseDevices")
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim settings = app.GetType("TurningPoint.Common").GetField("g_oSettings", flags)
        ' The current settings object is kept so the Finally block can put it back for later
        ' tests.
        Dim saved = settings.GetValue(Nothing)
        Dim r As ReceiverStandIn = Nothing
        Using s As TTResponseSource = Plug(r)
            WaitFor(Function() s.ChannelManager.RFReceivers(0).Channel = "41")
            ' As the program's start leaves them: its settings and its response source.
            settings.SetValue(Nothing, New TurningPoint.TCSettings)
            ' These two shared properties are what the settings page reads to find the receiver.
            devices.GetProperty("m_oResponseSource", flags).SetValue(Nothing, s)
            devices.GetProperty("m_oChannelManager", flags).SetValue(Nothing, s.ChannelManager)
            Try
                ' CreateInstance is called with True so a non-public constructor can be used.
                Using f As New Form, page = CType(Activator.CreateInstance(app.GetType("TurningPoint.TTConnectionSettings"), True), UserControl)
                    f.Controls.Add(page)
                    f.Show()
                    Dim box = CType(page.Controls.Find("cboChannel1", True)(0), ComboBox)
                    Assert.Equal(41, box.SelectedItem)
                    ' Selecting 80 alone does not commit the change. Drive raises the protected
                    ' OnSelectionChangeCommitted through reflection and closes the warning window
                    ' that appears, which cancels the change.
                    box.SelectedItem = 80
                    StandardsPdfTests.Drive(Sub(warning) warning.Close(), Sub() GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", flags).Invoke(box, {EventArgs.Empty}))
                    Assert.Equal(41, box.SelectedItem)
                    Assert.Equal("41", s.ChannelManager.RFReceivers(0).Channel)
                End Using
            Finally
                ' The shared properties are cleared and the settings restored even when an
                ' assertion fails, so later tests do not see this test's source.
                devices.GetProperty("m_oChannelManager", flags).SetValue(Nothing, Nothing)
                devices.GetProperty("m_oResponseSource", flags).SetValue(Nothing, Nothing)
                settings.SetValue(Nothing, saved)
            End Try
        End Using
        r.Dispose()
    End Sub

    <Fact>
    Public Sub AKeypadShowsOnlyTheCharactersOfItsLanguage()
        ' No receiver is plugged in, because only the character lookups are exercised.
        Using s As TTResponseSource = TTResponseSource.Create("", Nothing, Nothing, Nothing)
            s.SetLanguage("100005", "FRA")
            ' Code page 28591 is ISO-8859-1. Under the FRA lookup, É and é survive and € becomes
            ' ?. TrimEnd drops any trailing spaces in the output.
            Assert.Equal("Été?", Text.Encoding.GetEncoding(28591).GetString(s.BuildStringDown("Été€", s.GetLanguageLookup("100005"))).TrimEnd())
            ' Keypad 100006 has no language set, and é is expected to come out as ?.
            Assert.Equal("?t?", Text.Encoding.ASCII.GetString(s.BuildStringDown("été", s.GetLanguageLookup("100006"))).TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub AReceiverLicenceIsRefused()
        Using s As TTResponseSource = TTResponseSource.Create("", Nothing, Nothing, Nothing)
            Dim code As TTResponseSourceCodes = TTResponseSourceCodes.GeneralError
            ' The handler records the code it is given. The code starts as GeneralError, so the
            ' assertion shows that a different code arrived.
            AddHandler s.ErrorMessage, Sub(c, d, ByRef resp) code = c
            s.ChannelManager.UpgradeLicense("123456")
            Assert.Equal(TTResponseSourceCodes.LicensingRejected, code)
            Assert.False(s.ChannelManager.HasReceiverLicense)
            Assert.Equal(0, s.Capacity)
        End Using
    End Sub
End Class
