' Connects a response-device source to a test session. It starts and stops device polling, tracks
' how far each device has got through login, and turns device events into responses, scores and
' participant updates. StartTestPolling must run before any test traffic arrives, because it
' stores the session, the reply settings, the shared buffers and the per-version question blocks
' that the event handlers read. Device messages then arrive through the WithEvents handlers: a
' check-in picks a start mode, version and user ID replies are checked, block requests are
' answered from the prebuilt bytes, and answers go through ProcessNewTestData or straight into a
' question. Four handlers share one semaphore, so only one of them changes test state at a time,
' and progress is reported by queuing participants and progress events for the forms.
Option Strict Off
Imports Turning
Imports Turning.TTResponseSources
Imports Turning.TTSessionLibrary
Imports DalveRix

Module ResponseDevices
    ''' <summary>
    ''' Test session that the NewTest handlers work on. StartTestPolling sets it and ClearTestInfo
    ''' clears it, and each NewTest handler returns at once while it is Nothing, so device traffic
    ''' after ClearTestInfo is ignored.
    ''' </summary>
    Public oTest As TTSession = Nothing
    ''' <summary>
    ''' Initial and maximum count are both 1, so this acts as a mutual-exclusion lock. NewTestBlock,
    ''' NewTestMessage, NewTestResponse and NewTestSend each wait on it and release it in a Finally
    ''' block, which also covers their early Exit Sub paths.
    ''' </summary>
    Dim TestSemaphore As Threading.Semaphore = New Threading.Semaphore(1, 1)
#Region " Test taking variables "
    ''' <summary>
    ''' Selects the end-of-test message built in the SendFinalMessage case. StartTestPolling stores
    ''' the chosen value in iTestComplete; a value of None (0) also switches the results mode to
    ''' None.
    ''' </summary>
    Public Enum NXTTestComplete As Integer
        None = 0
        PointTotal = 1
        Percentage = 2
        PointTotalPercentage = 3
        Custom = 4
    End Enum
    Public Enum QType As Byte
        SNGL_ALPHA
        SNGL_NUM_BASE0
        SNGL_NUM
        TRUE_FALSE
        FILL_IN
        NUMERIC
        ESSAY
        MULTI_NUM_BASE0_DUP
        MULTI_NUM_DUP
        MULTI_NUM_BASE0
        MULTI_NUM
        MULTI_ALPHA_DUP
        MULTI_ALPHA
        FRACTION
        EQUATION
        UNUSED
    End Enum
    ''' <summary>
    ''' Each member except ZERO is the answer count times 16, so adding a type code below 16 places
    ''' the count in the high four bits of a question byte. ZERO is 240 (&amp;HF0), and there is no
    ''' member for one answer.
    ''' </summary>
    Public Enum AnsCnt As Byte
        ZERO = 240
        TWO = &H20
        THREE = &H30
        FOUR = &H40
        FIVE = &H50
        SIX = &H60
        SEVEN = &H70
        EIGHT = &H80
        NINE = &H90
        TEN = &HA0
    End Enum
    Public Const MASTERVERSION As Integer = 0
    Private WithEvents m_oResponseSource As TTResponseSource
    Private WithEvents m_oChannelManager As TTChannelManager
    ''' <summary>
    ''' Rewritten on each new-login check-in from the test's version count, then sent with every
    ''' reply to every device.
    ''' </summary>
    Dim bRequestVersion As Boolean = True
    Dim bUseHighStakes As Boolean = False
    ''' <summary>
    ''' Together with the fields below, these settings go out in each SendTest reply.
    ''' StartTestPolling overwrites eUserIDInput, eStudentIDRequest, iTestComplete, eResultMode and
    ''' sCustomTestCompleteMessage; the other fields are only read in this module.
    ''' </summary>
    Dim eResultMode As HIDDevice.ResultsMode = HIDDevice.ResultsMode.Prompt
    Dim iTestComplete As Integer = 0
    Dim sCustomTestCompleteMessage As String = ""
    Dim eStudentIDRequest As HIDDevice.StudentIDMode = HIDDevice.StudentIDMode.Optional
    Dim eUserIDInput As HIDDevice.UserIDInput = HIDDevice.UserIDInput.Text
    Dim eVersionInput As HIDDevice.VersionInput = HIDDevice.VersionInput.Numeric
    Dim bNameVerify As Boolean = False
    Dim bTimed As Boolean = False
    Dim bWipe As Boolean = False
    Dim iTotalSeconds As Integer = 0
    ''' <summary>
    ''' Maps a version code to one byte per question, as built by BuildQuestionBlocks. NewTestBlock
    ''' reads this map when a device asks for its question block, so it must be filled before
    ''' polling starts.
    ''' </summary>
    Dim oVersionBytes As New SortedList(Of String, Byte())
    ''' <summary>
    ''' Device IDs whose next login or start step should write a session event. Check-in, DeleteTest
    ''' and the student ID reply add IDs; StartTest, TestComplete and the first answer in
    ''' NewTestResponse write the event and remove the ID, so each event is logged once per pass.
    ''' </summary>
    Dim oDeviceBuffer As New List(Of String)
#End Region

    ''' <summary>
    ''' Assigning the WithEvents fields hooks this module's handlers to the source and to its
    ''' channel manager. The device is started before ChannelManager is read, and user data is
    ''' accepted so that NewUserData can fire. Any failure is passed on to the caller.
    ''' </summary>
    Public Sub Initialize(ByVal oRS As TTResponseSource)
        Try
            m_oResponseSource = oRS
            m_oResponseSource.RIDeviceStart()
            m_oChannelManager = m_oResponseSource.ChannelManager
            m_oResponseSource.AcceptUserData = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Releases the response source and drops the reference, so IsPolling reports False afterwards.
    ''' Errors raised while disposing are swallowed, and the channel manager field keeps its
    ''' reference.
    ''' </summary>
    Public Sub Dispose()
        Try
            If m_oResponseSource IsNot Nothing Then
                m_oResponseSource.Dispose()
                m_oResponseSource = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Gathers the reply settings from the local settings and the main form's participant queue,
    ''' then hands them to StartTestPolling.
    ''' </summary>
    Public Sub PollTest(ByVal oTest As TTSession, ByVal bQuestionEnabled As Boolean)
        Dim TestUserIDInput = GetUserIDInputMode(oTest)
        ' StartTestPolling keeps this list by reference as m_oUserIDBuffer, so it is created once
        ' and reused by later polls.
        If m_oUserIDBuffer Is Nothing Then
            m_oUserIDBuffer = New List(Of String)()
        End If
        ' The arguments are positional: UserIDLogin becomes the student ID mode,
        ' CompletedTestMessage becomes the test-complete mode, and PromptBeforeDisplaying decides
        ' whether results are shown with a prompt.
        StartTestPolling(ControlModule.m_ofrmMain.qParticipants, oTest, TestUserIDInput, ControlModule.m_LocalSettings.UserIDLogin,
                         ControlModule.m_LocalSettings.CompletedTestMessage, ControlModule.m_LocalSettings.PromptBeforeDisplaying, ControlModule.m_LocalSettings.CustomMessage, m_oUserIDBuffer, bQuestionEnabled)
    End Sub

    ''' <summary>
    ''' Passes the flag straight to the response source; unlike StartTestPolling, it does not touch
    ''' the session, the buffers or the question blocks.
    ''' </summary>
    Public Sub ToggleTestStart(ByVal bShouldAllow As Boolean)
        m_oResponseSource.StartTestPolling(bShouldAllow)
    End Sub
    Public Sub EndPolling()
        m_oResponseSource.EndPolling()
    End Sub

    ''' <summary>
    ''' Numeric is chosen only when there is at least one participant and every participant's
    ''' Userinfo passes IsNumeric. For example, user infos "1234" and "abc" give Text, and an empty
    ''' participant list also gives Text.
    ''' </summary>
    Private Function GetUserIDInputMode(ByRef oTest As TTSession) As Integer
        Dim eRequest As Integer = HIDDevice.UserIDInput.Numeric
        If oTest.ParticipantCount = 0 Then
            eRequest = HIDDevice.UserIDInput.Text
        Else
            For iParticipant As Integer = 0 To oTest.ParticipantCount - 1
                Dim oParticipant As TTParticipant = oTest.Participants(iParticipant)
                If Not IsNumeric(oParticipant.Userinfo) Then
                    eRequest = HIDDevice.UserIDInput.Text
                    Exit For
                End If
            Next
        End If
        Return eRequest
    End Function
    ''' <summary>
    ''' Reads from the response source each time, so this property, like the ones below it except
    ''' IsPolling, needs Initialize to have run.
    ''' </summary>
    Public ReadOnly Property ChannelManager As TTChannelManager
        Get
            Return m_oResponseSource.ChannelManager
        End Get
    End Property

    ''' <summary>
    ''' Returns False instead of failing when Initialize has not run or Dispose has already run.
    ''' </summary>
    Public ReadOnly Property IsPolling As Boolean
        Get
            If m_oResponseSource Is Nothing Then Return False
            Return m_oResponseSource.IsPolling
        End Get
    End Property

    Public ReadOnly Property Channels As String
        Get
            Dim sChan As String = ""
            ' The receiver count is read again on each pass rather than cached in a variable.
            If m_oResponseSource.ChannelManager.RFReceivers.Count > 0 Then
                'adding thread save for loop (using for vs. for each)
                Dim iReceiver As Integer = 0
                While iReceiver < m_oResponseSource.ChannelManager.RFReceivers.Count
                    Dim oInfo As TPReceiverInfo = m_oResponseSource.ChannelManager.RFReceivers(iReceiver)
                    sChan &= oInfo.Channel & ", "
                    iReceiver += 1
                End While
                ' Removes the trailing separator. For example, receivers on channels 3 and 5 build
                ' "3, 5, ", which becomes "3, 5"; with no receivers the result is an empty string.
                sChan = sChan.Substring(0, sChan.Length - 2)

            End If
            Return sChan
        End Get
    End Property

    ''' <summary>
    ''' Uses the channel manager captured in Initialize instead of asking the source again.
    ''' </summary>
    Public ReadOnly Property HasReceiver As Boolean
        Get
            If m_oChannelManager.RFReceivers.Count > 0 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property UnlimitedLicense As Boolean
        Get
            Return m_oResponseSource.Unlimited
        End Get
    End Property

    Public ReadOnly Property PresenterLicense As Boolean
        Get
            Return m_oResponseSource.LabEnabled
        End Get
    End Property
    Public ReadOnly Property Capacity As Integer
        Get
            Return m_oResponseSource.Capacity
        End Get
    End Property

    ''' <summary>
    ''' Only stored and returned here; nothing in this module reads it to decide anything.
    ''' </summary>
    Dim ePollingState As TTPollingState
    Public Property PollingState As TTPollingState
        Get
            Return ePollingState
        End Get
        Set(value As TTPollingState)
            ePollingState = value
        End Set
    End Property
    ''' <summary>
    ''' Only raises the source's WorkerNeedsUpdated flag; the actual reading of devices is left to
    ''' the source.
    ''' </summary>
    Public Sub ReadDevices()
        m_oResponseSource.WorkerNeedsUpdated = True
    End Sub

    ''' <summary>
    ''' In anonymous mode the feedback is filed under the responder's AnonymousID, or under an empty
    ''' ID when the device has no responder. Otherwise the raw device ID is used. Nothing is
    ''' recorded while m_oSession is Nothing.
    ''' </summary>
    Private Sub m_oResponseSource_NewFeedback(ByVal Source As String, ByVal DeviceID As String, ByVal Feedback As String) Handles m_oResponseSource.NewFeedback
        Dim sNewID = ""

        If ControlModule.m_Anonymous Then
            If Not IsNothing(m_oSession) Then
                Dim responder = m_oSession.Responder(DeviceID)
                If Not IsNothing(responder) Then
                    sNewID = responder.AnonymousID
                End If
            End If
        Else
            sNewID = DeviceID
        End If


        ' A feedback value of "?" is stored as an empty string; any other value is stored as
        ' received.
        If Feedback = "?" AndAlso Not IsNothing(m_oSession) Then
            Feedback = ""
            m_oSession.AddFeedback(sNewID, Feedback, Now)
        ElseIf Not IsNothing(m_oSession) Then
            m_oSession.AddFeedback(sNewID, Feedback, Now)
        End If

    End Sub

    ''' <summary>
    ''' Files a device's whole answer list into the session. Data holds answers in question order,
    ''' ControlNumber names the version, and FromXR turns on letter-to-digit mapping for
    ''' multiple-choice answers. Devices without a participant entry are ignored, and when the
    ''' session has versions an unknown version code sends the device to the invalid-version list
    ''' without recording anything.
    ''' </summary>
    Private Sub ProcessNewTestData(ByVal Source As String, ByVal ControlNumber As String, ByVal DeviceID As String, ByVal Data As String(), Optional ByVal FromXR As Boolean = False)
        If m_oSession Is Nothing Then Return
        If m_oSession.ParticipantList.Participants(DeviceID) Is Nothing Then Return
        Dim oPar As TTParticipant = m_oSession.ParticipantList.Participants(DeviceID)
        Dim oResponses As New List(Of String)
        For iResponse As Integer = 0 To Data.Length - 1
            oResponses.Add(Data(iResponse))
        Next

        ' With no responder yet, the control number is trimmed, its first character is dropped and
        ' the remainder is converted through Val. For example, " 012" becomes "12", which is then
        ' used as the version code.
        If m_oSession.Responder(DeviceID) Is Nothing Then
            ControlNumber = Val(ControlNumber.Trim.Substring(1)).ToString()
        End If
        ' The responder's test index is copied onto each responder touched below; it stays 0 when
        ' the device has no responder.
        Dim deviceTestIndex = 0
        Dim responder = m_oSession.Responder(DeviceID)
        If Not IsNothing(responder) Then
            deviceTestIndex = responder.DeviceTestIndex
        End If
        Dim oVersion As TTVersion = Nothing
        ' Versioned sessions store answers on the version's own question objects; the Else branch
        ' below uses the session's shared question list.
        If m_oSession.HasVersions() Then
            oVersion = m_oSession.Version(ControlNumber)
            If Not oVersion Is Nothing Then
                ' The participant is marked Submitted and queued for the main form before any
                ' answer is filed, and any earlier invalid-version entry for this device is
                ' removed.
                oPar.TestSubmitStatus = TTSubmitStatus.Submitted
                ControlModule.m_ofrmMain.qParticipants.Enqueue(oPar)
                frmInvalidVersion.RemoveInvalid(DeviceID)
                oPar.ValidVersionRef = oVersion
                responder.SetVersion(oVersion)
                'Responses arrived in order
                Dim ansStr As String
                ' The loop runs over the version's questions, not over the answers received.
                ' Missing trailing answers count as empty, and answers beyond the question count
                ' are ignored.
                For iQuestion As Integer = 0 To oVersion.QuestionCount - 1
                    If iQuestion < oResponses.Count Then
                        ansStr = oResponses(iQuestion)
                    Else
                        ansStr = ""
                    End If
                    'If XR response is for a multiple-choice question, map it, as needed, using XR mapping not NXT/legacy mapping
                    If FromXR AndAlso oVersion.Questions(iQuestion).Base.BaseQuestionType = eQuestionType.MultipleChoice Then
                        Dim question As MultiChoiceQuestion = oVersion.Questions(iQuestion).Base
                        If question.TrueFalse Then
                            ' True/false answers keep only their first letter: anything starting
                            ' with T or A becomes "1", anything starting with F or B becomes "2",
                            ' and any other text is left unchanged.
                            If ansStr.StartsWith("T") OrElse ansStr.StartsWith("A") Then
                                ansStr = "1"
                            ElseIf ansStr.StartsWith("F") OrElse ansStr.StartsWith("B") Then
                                ansStr = "2"
                            End If
                        Else
                            ' Each letter is replaced wherever it appears, so multi-letter answers
                            ' map position by position. For example, "ACE" becomes "135" and "J"
                            ' becomes "0".
                            ansStr = ansStr.Replace("A", "1")
                            ansStr = ansStr.Replace("B", "2")
                            ansStr = ansStr.Replace("C", "3")
                            ansStr = ansStr.Replace("D", "4")
                            ansStr = ansStr.Replace("E", "5")
                            ansStr = ansStr.Replace("F", "6")
                            ansStr = ansStr.Replace("G", "7")
                            ansStr = ansStr.Replace("H", "8")
                            ansStr = ansStr.Replace("I", "9")
                            ansStr = ansStr.Replace("J", "0")
                        End If
                    End If
                    Dim oResp As TTResponse = oVersion.Questions(iQuestion).Responses(DeviceID)
                    ' A response is added only when the new answer differs from the stored one. An
                    ' empty answer overwrites an existing response with an empty one, and an empty
                    ' answer with no stored response adds nothing.
                    If ansStr <> "" And (oResp Is Nothing OrElse oResp.Response <> ansStr) Then
                        oResp = oVersion.Questions(iQuestion).AddResponse(DeviceID, ansStr, Now)
                    ElseIf ansStr = "" And oResp IsNot Nothing Then
                        oResp = oVersion.Questions(iQuestion).AddResponse(DeviceID, "", Now)
                    End If
                    If oResp IsNot Nothing Then
                        oResp.Responder.SetVersion(oVersion)
                        oResp.Responder.DeviceTestIndex = deviceTestIndex
                        oResp.Responder.TestState = TTResponder.eTestState.TestSent
                        UpdateResponse(oResp, iQuestion)
                    End If
                    ' Every question is rescored, even when its response did not change.
                    oVersion.Questions(iQuestion).Score()
                Next
                ParticipantInfoChanged(oPar)
            Else
                ' The participant stays in the invalid-version list and the method returns before
                ' any score change or session event.
                frmInvalidVersion.AddInvalid(DeviceID, oPar)
                Return
            End If
        Else
            ' Without versions, the answers map straight onto the session's questions. The version
            ' is not set on the responder here, so CalculatePercentage later falls back to the
            ' test's own point total.
            oPar.TestSubmitStatus = TTSubmitStatus.Submitted
            ControlModule.m_ofrmMain.qParticipants.Enqueue(oPar)
            Dim ansStr As String
            For iQuestion As Integer = 0 To m_oSession.QuestionCount - 1
                If iQuestion < oResponses.Count Then
                    ansStr = oResponses(iQuestion)
                Else
                    ansStr = ""
                End If
                'If XR response is for a multiple-choice question, map it, as needed, using XR mapping not NXT/legacy mapping
                If FromXR AndAlso m_oSession.Question(iQuestion).BaseQuestionType = eQuestionType.MultipleChoice Then
                    Dim question As MultiChoiceQuestion = m_oSession.Question(iQuestion)
                    If question.TrueFalse Then
                        If ansStr.StartsWith("T") OrElse ansStr.StartsWith("A") Then
                            ansStr = "1"
                        ElseIf ansStr.StartsWith("F") OrElse ansStr.StartsWith("B") Then
                            ansStr = "2"
                        End If
                    Else
                        ansStr = ansStr.Replace("A", "1")
                        ansStr = ansStr.Replace("B", "2")
                        ansStr = ansStr.Replace("C", "3")
                        ansStr = ansStr.Replace("D", "4")
                        ansStr = ansStr.Replace("E", "5")
                        ansStr = ansStr.Replace("F", "6")
                        ansStr = ansStr.Replace("G", "7")
                        ansStr = ansStr.Replace("H", "8")
                        ansStr = ansStr.Replace("I", "9")
                        ansStr = ansStr.Replace("J", "0")
                    End If
                End If
                Dim oResp As TTResponse = m_oSession.Question(iQuestion).Responses(DeviceID)
                If ansStr <> "" And (oResp Is Nothing OrElse oResp.Response <> ansStr) Then
                    oResp = m_oSession.Question(iQuestion).AddResponse(DeviceID, ansStr, Now)
                ElseIf ansStr = "" And oResp IsNot Nothing Then
                    oResp = m_oSession.Question(iQuestion).AddResponse(DeviceID, "", Now)
                End If
                If oResp IsNot Nothing Then
                    oResp.Responder.DeviceTestIndex = deviceTestIndex
                    oResp.Responder.TestState = TTResponder.eTestState.TestSent
                    UpdateResponse(oResp, iQuestion)
                End If
                m_oSession.Question(iQuestion).Score()
            Next
        End If

        ' The session event names the version when one was resolved. The participant's assigned
        ' device ID is used here, not the raw DeviceID.
        ParticipantInfoChanged(oPar)
        If IsNothing(oVersion) Then
            m_oSession.AddEvent(My.Resources.Localization.TestReceivedEvent, Now, oPar.AssignedDeviceID)
        Else
            m_oSession.AddEvent(DisplayString(My.Resources.Localization.TestReceived_Version, oVersion.VersionName), Now, oPar.AssignedDeviceID)
        End If
    End Sub

    ''' <summary>
    ''' Stores the name and user info sent by a device. Devices with no participant entry, or whose
    ''' participant has no responder, are ignored; otherwise the participant is queued and a
    ''' progress event is raised.
    ''' </summary>
    Private Sub m_oResponseSource_NewUserData(ByVal Source As String, ByVal DeviceID As String, ByVal FirstName As String, ByVal LastName As String, ByVal UserInfo As String) Handles m_oResponseSource.NewUserData
        Dim oPar As TTParticipant = m_oSession.ParticipantList.Participants(DeviceID)
        If oPar Is Nothing Then
            Exit Sub
        End If
        If oPar.Responder Is Nothing Then
            Exit Sub
        End If
        oPar.Responder.AddUserData(FirstName, LastName, UserInfo)
        m_qParticipants.Enqueue(oPar)
        ParticipantInfoChanged(oPar)
    End Sub

    ''' <summary>
    ''' Queues a progress event for the response. When the event type is UpdateFeedback, the main
    ''' form's feedback view is also refreshed.
    ''' </summary>
    Private Sub TestResponseReceived(ByRef Response As TTResponse, QuestionIndex As Integer)
        Dim oAK As New AKProgress(Response, QuestionIndex)
        If ControlModule.m_ofrmProgress IsNot Nothing Then
            ControlModule.m_ofrmProgress.QueueEvent(oAK)
        End If
        If ControlModule.m_ofrmMain IsNot Nothing Then
            If oAK.ProgressType = AKProgressType.UpdateFeedback Then
                ControlModule.m_ofrmMain.UpdateFeedback(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised through the channel manager hooked in Initialize; the main form rereads its receiver
    ''' channels.
    ''' </summary>
    Private Sub m_oChannelManager_DevicesChanged() Handles m_oChannelManager.DevicesChanged
        If ControlModule.m_ofrmMain IsNot Nothing Then
            ControlModule.m_ofrmMain.UpdateReceiverChannels()
        End If

    End Sub

    ''' <summary>
    ''' Both progress helpers do nothing until the progress form exists, so events raised before
    ''' that are dropped rather than kept.
    ''' </summary>
    Private Sub ParticipantInfoChanged(ByVal oParticipant As TTParticipant)
        If ControlModule.m_ofrmProgress IsNot Nothing Then
            Dim oAK As New AKProgress(oParticipant)
            ControlModule.m_ofrmProgress.QueueEvent(oAK)
        End If
    End Sub

    Private Sub UpdateResponse(ByVal oResponse As TTResponse, ByVal QuestionIndex As Integer)
        If oResponse IsNot Nothing Then
            If ControlModule.m_ofrmProgress IsNot Nothing Then
                Dim oAK As New AKProgress(oResponse, QuestionIndex)
                ControlModule.m_ofrmProgress.QueueEvent(oAK)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles a full answer set from a device and only acts while polling is active. A missing
    ''' responder is created under the raw DeviceID, and the answers are passed to
    ''' ProcessNewTestData with FromXR set, so letter answers go through the mapping there.
    ''' </summary>
    Private Sub m_oResponseSource_NewTestData(ByVal ReceiverID As String, ByVal DeviceID As String, ByVal Control As String, ByVal Data() As String) Handles m_oResponseSource.NewTestData
        If oTest Is Nothing Then Return
        If IsPolling() Then
            oTest.MakeDirty()
            Dim sName As String = My.Resources.Localization.NA
            ' Leading zeros are stripped for the lookup, so an ID such as "0042" finds the
            ' responder stored as "42".
            Dim sNewID As String = LTrimZeros(DeviceID)
            Dim oResponder As TTResponder = oTest.Responder(sNewID)
            If oResponder Is Nothing Then
                oResponder = oTest.AddResponder(DeviceID, "", "", "")
            End If
            If Not oResponder Is Nothing Then
                ' A control value clears the stored version so that ProcessNewTestData assigns it
                ' again from the control text, after dropping its first character. Without a
                ' control value, the stored version code is used, or "0" when there is none.
                If Not Control Is Nothing AndAlso Control <> "" Then
                    oResponder.ClearVersion()
                    ProcessNewTestData(ReceiverID, Control.Substring(1).Trim(), oResponder.DeviceID, Data, True)
                ElseIf Not oResponder.Version Is Nothing Then
                    ProcessNewTestData(ReceiverID, oResponder.Version.Code, oResponder.DeviceID, Data, True)
                Else
                    ProcessNewTestData(ReceiverID, "0", oResponder.DeviceID, Data, True)
                End If
                oResponder.TestState = TTResponder.eTestState.TestSent

            End If
        End If
    End Sub

    ''' <summary>
    ''' Answers a device's request for its question block with the bytes built for its version. The
    ''' login info is moved onto a responder first, and a device still waiting for a user ID is
    ''' turned into a participant. Exceptions are swallowed, and the semaphore is always released.
    ''' </summary>
    Friend Sub m_oResponseSource_NewTestBlock(ByVal e As NXTTestResponseEventArgs) Handles m_oResponseSource.NewTestBlock
        If oTest Is Nothing Then Return
        Call TestSemaphore.WaitOne()
        Try
            oTest.MakeDirty()
            Dim sNewID As String = LTrimZeros(e.DeviceId)
            Dim oInfo As TKLoginInfo = Nothing
            ' A device found in the login table gets its responder created from the stored names,
            ' user ID and version before the block is sent.
            If TKLoginInfo.Contains(sNewID) Then
                oInfo = TKLoginInfo.GetInfo(sNewID)
                oTest.AddResponder(sNewID, oInfo.FirstName, oInfo.LastName, oInfo.UserId)
                If Not oInfo.Version Is Nothing Then
                    oTest.Responder(sNewID).SetVersion(oInfo.Version)
                End If
            End If

            If Not oTest.Responder(sNewID) Is Nothing Then
                ' A device still in the user ID buffer becomes a participant at this point, and
                ' the buffer entry is removed so that this is done only once.
                If m_oUserIDBuffer.Contains(sNewID) Then
                    m_oUserIDBuffer.Remove(sNewID)
                    Dim oPar As TTParticipant = oTest.ParticipantList.CheckAddParticipant(e.DeviceId)
                    If Not oPar Is Nothing Then
                        m_qParticipants.Enqueue(oPar)
                    End If
                End If
                If oInfo IsNot Nothing Then oInfo.CurrentStep = TKLoginInfo.TKLoginStep.SendingBlocks
                If Not oTest.Responder(sNewID).Version Is Nothing Then
                    ' The block is chosen by the responder's version code. Without a version, the
                    ' integer 0 converts to the string key "0" under Option Strict Off, which
                    ' matches the key BuildQuestionBlocks uses for an unversioned test.
                    m_oResponseSource.SendTestBlock(e.DeviceId, e.SubCommand, oVersionBytes(oTest.Responder(sNewID).Version.Code))
                Else
                    m_oResponseSource.SendTestBlock(e.DeviceId, e.SubCommand, oVersionBytes(0))

                End If
            End If
        Catch ex As Exception

        Finally
            TestSemaphore.Release()
        End Try
    End Sub

    ''' <summary>
    ''' Completes a login for a device. If the test has no responder for the device, a new one is
    ''' built from the login info; it is then added to the participant list, marked LoggedIn and
    ''' queued, and the login step moves to UserIdVerified.
    ''' </summary>
    Private Sub SetLogin(sDeviceID As String, oParticipant As TTParticipant, Info As TKLoginInfo)
        Dim resp As TTResponder = oTest.Responder(sDeviceID)
        'If no responder, create one here
        If resp Is Nothing Then
            resp = New TTResponder(oTest)
            resp.DeviceID = Info.DeviceId
            resp.AddUserData(Info.FirstName, Info.LastName, Info.UserId)
        End If

        If (oParticipant Is Nothing) Then
            oParticipant = oTest.ParticipantList.AddParticipant(resp, False)
        Else
            oParticipant = oTest.ParticipantList.AddParticipant(resp, False)
        End If
        oParticipant.TestSubmitStatus = TTSubmitStatus.LoggedIn
        m_qParticipants.Enqueue(oParticipant)
        Info.CurrentStep = TKLoginInfo.TKLoginStep.UserIdVerified
    End Sub

    ''' <summary>
    ''' Central dispatcher for device control messages, keyed on e.SubCommand, and only active while
    ''' the source is polling. It handles check-in, version and student ID replies, question count,
    ''' description, start, completion, deletion and the final results message, and updates the
    ''' login table and buffers as each step passes.
    ''' </summary>
    Friend Sub m_oResponseSource_NewTestMessage(ByVal e As NXTTestResponseEventArgs) Handles m_oResponseSource.NewTestMessage
        If oTest Is Nothing Then Return
        Call TestSemaphore.WaitOne()
        Try
            If m_oResponseSource.IsPolling Then
                oTest.MakeDirty()
                Dim sNewID As String = LTrimZeros(e.DeviceId)
                Dim sResponderID As String = sNewID
                ' The input type follows the stored participant's Userinfo when one exists, so a
                ' participant with numeric user info gets a numeric prompt whatever the
                ' polling-wide setting is.
                Dim eCurrentInputType As HIDDevice.UserIDInput = eUserIDInput
                Dim oParticipant As TTParticipant = oTest.Participants(sNewID)
                If oParticipant IsNot Nothing Then
                    If IsNumeric(oParticipant.Userinfo) Then
                        eCurrentInputType = HIDDevice.UserIDInput.Numeric
                    Else
                        eCurrentInputType = HIDDevice.UserIDInput.Text
                    End If
                End If
                ' In anonymous tests, events are logged under the participant's assigned device
                ' ID, or under an empty ID when the device has no participant.
                If oTest.IsAnonymous Then
                    If Not IsNothing(oParticipant) Then
                        sResponderID = oParticipant.AssignedDeviceID
                    Else
                        sResponderID = ""
                    End If
                End If

                Select Case e.SubCommand
                    ' The participant returns to LoggedIn, and the responder is rebuilt from the
                    ' login info with its state reset to None, so a later check-in with the same
                    ' index gets the Continue start mode.
                    Case NXTTestSend.TestComplete
                        If oTest Is Nothing OrElse oTest.ParticipantList Is Nothing OrElse oTest.ParticipantList.Participants(e.DeviceId) Is Nothing Then
                            Exit Select
                        End If

                        oTest.ParticipantList.Participants(e.DeviceId).TestSubmitStatus = TTSubmitStatus.LoggedIn
                        If TKLoginInfo.Contains(sNewID) Then
                            Dim responderInfo As TKLoginInfo = TKLoginInfo.GetInfo(sNewID)
                            oTest.AddResponder(responderInfo.DeviceId, responderInfo.FirstName, responderInfo.LastName, responderInfo.UserId)
                            If Not responderInfo.Version Is Nothing Then
                                oTest.Responder(sNewID).SetVersion(responderInfo.Version)
                            End If

                            oTest.Responder(sNewID).DeviceTestIndex = responderInfo.DeviceTestIndex
                            oTest.Responder(sNewID).TestState = TTResponder.eTestState.None
                        End If
                        If oDeviceBuffer.Contains(sNewID) Then
                            oDeviceBuffer.Remove(sNewID)
                            oTest.AddEvent(My.Resources.Localization.LoggedInToTestEvent, Now, sResponderID)
                        End If

                    ' Forgets the device's login and responder, resets its participant to None,
                    ' and puts the device back in oDeviceBuffer so that its next start logs a
                    ' login event again.
                    Case NXTTestSend.DeleteTest
                        If oTest Is Nothing OrElse oTest.ParticipantList Is Nothing OrElse oTest.ParticipantList.Participants(e.DeviceId) Is Nothing Then
                            Exit Select
                        End If

                        If TKLoginInfo.Contains(sNewID) Then
                            TKLoginInfo.Remove(sNewID)
                        End If
                        Dim part As TTParticipant = oTest.ParticipantList.Participants(sNewID)
                        oTest.RemoveResponder(sNewID)
                        If Not (oDeviceBuffer.Contains(sNewID)) Then oDeviceBuffer.Add(sNewID)
                        If Not part Is Nothing Then
                            part.TestSubmitStatus = TTSubmitStatus.None
                            m_qParticipants.Enqueue(part)
                            ParticipantInfoChanged(part)
                        End If
                    ' Rebuilds the responder from the login info as TestInitiated, turns a waiting
                    ' user ID entry into a participant, then logs the login event once if it is
                    ' pending and always logs the start event.
                    Case NXTTestSend.StartTest
                        If TKLoginInfo.Contains(sNewID) Then
                            Dim responderInfo As TKLoginInfo = TKLoginInfo.GetInfo(sNewID)
                            oTest.AddResponder(responderInfo.DeviceId, responderInfo.FirstName, responderInfo.LastName, responderInfo.UserId)
                            If Not responderInfo.Version Is Nothing Then
                                oTest.Responder(sNewID).SetVersion(responderInfo.Version)
                            End If
                            oTest.Responder(sNewID).DeviceTestIndex = responderInfo.DeviceTestIndex
                            oTest.Responder(sNewID).TestState = TTResponder.eTestState.TestInitiated
                            responderInfo.CurrentStep = TKLoginInfo.TKLoginStep.TestAccepted
                        End If
                        If m_oUserIDBuffer.Contains(sNewID) Then
                            m_oUserIDBuffer.Remove(sNewID)
                            Dim oPar As TTParticipant = oTest.ParticipantList.CheckAddParticipant(e.DeviceId)
                            If oPar IsNot Nothing Then
                                m_qParticipants.Enqueue(oPar)
                            End If
                        End If

                        If oDeviceBuffer.Contains(sNewID) Then
                            oDeviceBuffer.Remove(sNewID)
                            oTest.AddEvent(My.Resources.Localization.LoggedInToTestEvent, Now, sResponderID)
                        End If
                        oTest.AddEvent(My.Resources.Localization.StartedTestEvent, Now, sResponderID)
                    ' Check-in decides how the device should begin. A matching nonzero index
                    ' resumes the test, a different nonzero index asks for the old test, a zero
                    ' index with a responder that has not started restarts it, and every other
                    ' case starts a new login.
                    Case NXTTestSend.ClickerCheckIn
                        ' Bytes 8 to 10 of the payload are read as the device's version numbers,
                        ' and bytes 11 to 13 as a three-character ASCII language code that the
                        ' source then uses for this device's text.
                        Dim LanguageCode As String = System.Text.Encoding.ASCII.GetString(e.Data, 11, 3)
                        Dim ClickerVersion As New Version(e.Data(8), e.Data(9), e.Data(10))
                        m_oResponseSource.SetLanguage(e.DeviceId, LanguageCode)
                        frmInvalidResponse.RemoveInvalid(e.DeviceId)
                        Dim oResponder As TTResponder = oTest.Responder(sNewID)
                        ' A responder marked DeviceMissing is discarded along with its participant
                        ' status, so the device falls through to the new-login branch below.
                        If Not oResponder Is Nothing AndAlso oResponder.TestState = TTResponder.eTestState.DeviceMissing Then
                            Dim oResponderParticipant As TTParticipant = oResponder.Participant
                            If Not oResponderParticipant Is Nothing Then
                                oResponderParticipant.TestSubmitStatus = TTSubmitStatus.None
                                m_qParticipants.Enqueue(oResponderParticipant)
                                ParticipantInfoChanged(oResponderParticipant)
                            End If
                            oTest.RemoveResponder(sNewID)
                            oResponder = Nothing
                        End If
                        ' With Option Strict Off, a nonzero Val(e.Status) counts as True. The
                        ' Continue mode is sent only when the stored state is TestInitiated or
                        ' None; any other state receives TestAndConfidence for the same index.
                        If Not oResponder Is Nothing AndAlso Val(e.Status) Then 'if 0, send new test
                            If Val(e.Status) = oResponder.DeviceTestIndex Then  'If a polling test index was set previously to this one, send test start with Continue msg
                                If oResponder.TestState = TTResponder.eTestState.TestInitiated OrElse oResponder.TestState = TTResponder.eTestState.None Then
                                    m_oResponseSource.SendTestStartResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, HIDDevice.TestStartMode.Continue, oResponder.DeviceTestIndex)

                                Else
                                    m_oResponseSource.SendTestStartResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, HIDDevice.TestStartMode.TestAndConfidence, oResponder.DeviceTestIndex)

                                End If
                            Else    '...Else assume we are restoring a poll that was abruptly ended, so there is probably a result index that we need to request from the NXT first
                                m_oResponseSource.SendTestStartResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, HIDDevice.TestStartMode.OldTest, Val(e.Status))

                            End If
                        ElseIf Val(e.Status) = 0 AndAlso Not oResponder Is Nothing AndAlso oResponder.TestState <> TTResponder.eTestState.TestInitiated Then
                            ' Sent when the device reports index 0 while a responder exists whose
                            ' state is other than TestInitiated.
                            m_oResponseSource.SendTestStartResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, HIDDevice.TestStartMode.OldTest, Val(e.Status)) 'we lost the clicker or session for some reason. Restart.
                        Else
                            Dim iIndex As Integer
                            ' The new test index is the reported index plus one, with 999999
                            ' wrapping to 1. For example, a status of 4 gives 5, and a status of
                            ' 999999 gives 1.
                            If Val(e.Status) = 999999 Then
                                iIndex = 1
                            Else
                                iIndex = Val(e.Status) + 1
                            End If
                            ' Starts as a user verification. The device is queued for a user ID
                            ' when IDs are requested, or when the participant list can still take
                            ' it. Otherwise the start is sent as OldTest and the device is not
                            ' added to the user ID buffer.
                            Dim eStart As HIDDevice.TestStartMode = HIDDevice.TestStartMode.UserVerify
                            If eStudentIDRequest <> HIDDevice.StudentIDMode.None Then
                                If Not m_oUserIDBuffer.Contains(sNewID) Then m_oUserIDBuffer.Add(sNewID)
                            ElseIf oTest.ParticipantList.CanAddParticipant(e.DeviceId) Then
                                m_oUserIDBuffer.Add(sNewID)
                            Else
                                eStart = HIDDevice.TestStartMode.OldTest
                            End If
                            Dim oInfo As TKLoginInfo
                            If TKLoginInfo.Contains(sNewID) Then
                                oInfo = TKLoginInfo.GetInfo(sNewID)
                            Else
                                oInfo = TKLoginInfo.Add(sNewID)
                            End If
                            oInfo.DeviceId = sNewID
                            oInfo.DeviceTestIndex = iIndex
                            oInfo.Version = Nothing

                            ' With no versions there is nothing to choose. When student IDs are
                            ' also off, the login is completed at once through SetLogin.
                            If Not oTest.HasVersions Then
                                bRequestVersion = False
                                If eStudentIDRequest = HIDDevice.StudentIDMode.None Then
                                    SetLogin(sNewID, oTest.ParticipantList.Participants(sNewID), oInfo)
                                End If
                            Else
                                ' A test with a single version assigns that version directly. Only
                                ' tests with two or more versions ask the device for a version.
                                If oTest.VersionCount < 2 Then
                                    bRequestVersion = False
                                    oInfo.Version = oTest.Version(0)
                                Else
                                    bRequestVersion = True
                                End If
                            End If
                            If Not oDeviceBuffer.Contains(sNewID) Then
                                oDeviceBuffer.Add(sNewID)
                            End If

                            ' The login step is set before the start reply is sent, so the later
                            ' block and question-count requests find the device at the Welcome
                            ' step.
                            oInfo.CurrentStep = TKLoginInfo.TKLoginStep.Welcome

                            m_oResponseSource.SendTestStartResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, eStart, oInfo.DeviceTestIndex)
                        End If
                    ' Checks a version code typed on the device. The reply carries whether it was
                    ' accepted and the question count: the version's count when accepted,
                    ' otherwise the test's. Devices without login info get no reply.
                    Case NXTTestSend.SendResponseTestVersion

                        If TKLoginInfo.Contains(sNewID) Then
                            Dim info As TKLoginInfo = TKLoginInfo.GetInfo(sNewID)
                            Dim iLen As Integer = e.Data.Length
                            Dim sVersion As String = Trim(System.Text.Encoding.ASCII.GetString(e.Data, 0, iLen))

                            Dim QuestionCount As Integer = oTest.QuestionCount
                            ' Strips leading zeros but keeps a lone "0". For example, "007"
                            ' becomes "7", and "000" becomes "0".
                            While sVersion <> "" AndAlso sVersion(0).ToString = "0"
                                If sVersion.Length = 1 AndAlso sVersion = "0" Then Exit While
                                sVersion = sVersion.Remove(0, 1)
                            End While
                            ' A version is accepted only if the test contains it, the text is
                            ' numeric and not empty, and the version has at least one question.
                            Dim bVerified As Boolean = oTest.ContainsVersion(sVersion)
                            If sVersion = "" OrElse Not IsNumeric(sVersion) Then bVerified = False

                            If bVerified AndAlso oTest.Version(sVersion).QuestionCount = 0 Then
                                bVerified = False
                            End If
                            If bVerified Then
                                info.Version = oTest.Version(sVersion)
                                QuestionCount = info.Version.QuestionCount
                                info.CurrentStep = TKLoginInfo.TKLoginStep.UserIdVerified
                                If eStudentIDRequest = HIDDevice.StudentIDMode.None Then
                                    SetLogin(sNewID, oTest.ParticipantList.Participants(sNewID), info)
                                End If
                            End If
                            ' The reply goes out whether or not the version was accepted;
                            ' bVerified tells the device which case applies.
                            m_oResponseSource.SendTestVersionResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, bVerified, QuestionCount)
                        End If
                    ' Checks a student ID typed on the device. Without login info the ID is always
                    ' rejected. Otherwise the ID is stored, the device leaves the user ID buffer,
                    ' and the list rules below decide whether the login is completed.
                    Case NXTTestSend.SendResponseStudentID
                        Dim iLen As Integer = e.Data.Length
                        Dim info As TKLoginInfo = Nothing
                        Dim bVerified As Boolean

                        Dim sID As String = Trim(System.Text.Encoding.ASCII.GetString(e.Data, 0, iLen))
                        Dim oPar As TTParticipant = Nothing
                        If TKLoginInfo.Contains(sNewID) Then
                            info = TKLoginInfo.GetInfo(sNewID)
                            info.UserId = sID
                            If Not oDeviceBuffer.Contains(sNewID) Then
                                oDeviceBuffer.Add(sNewID)
                            End If
                            If m_oUserIDBuffer.Contains(sNewID) Then
                                m_oUserIDBuffer.Remove(sNewID)
                            End If
                            ' When the participant list is enforced, the ID must match a
                            ' participant. A participant already bound to a device accepts only
                            ' that same device. Without enforcement any ID is accepted, and
                            ' SetLogin receives Nothing as the participant.
                            If oTest.ParticipantList.EnforceParticipantList Then
                                oPar = oTest.ParticipantList.FindParticipantByUserID(sID)
                                If oPar Is Nothing Then
                                    bVerified = False
                                ElseIf Not String.IsNullOrEmpty(oPar.AssignedDeviceID) Then
                                    If oPar.AssignedDeviceID = info.DeviceId Then
                                        bVerified = True
                                    Else
                                        bVerified = False
                                    End If
                                Else
                                    bVerified = True
                                End If
                            Else
                                bVerified = True
                            End If
                            If bVerified Then
                                SetLogin(sNewID, oPar, info)
                            End If
                        Else
                            bVerified = False
                        End If
                        ' The question count sent back is the chosen version's count when the test
                        ' has versions and this device's login info holds one; otherwise it is the
                        ' test's count.
                        Dim iQuestionCount As Integer = oTest.QuestionCount
                        If oTest.HasVersions AndAlso TKLoginInfo.Contains(sNewID) AndAlso Not IsNothing(TKLoginInfo.GetInfo(sNewID).Version) Then
                            iQuestionCount = TKLoginInfo.GetInfo(sNewID).Version.QuestionCount
                        Else
                            iQuestionCount = oTest.QuestionCount
                        End If
                        m_oResponseSource.SendTestUserIDVerifyResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, bVerified, iQuestionCount)
                    ' Reports the question count chosen by the same rule as the student ID reply,
                    ' and moves the login step to SentQuestionCount.
                    Case NXTTestSend.SendQuestionCount
                        Dim iQuestionCount As Integer = oTest.QuestionCount
                        If oTest.HasVersions AndAlso TKLoginInfo.Contains(sNewID) AndAlso Not IsNothing(TKLoginInfo.GetInfo(sNewID).Version) Then
                            iQuestionCount = TKLoginInfo.GetInfo(sNewID).Version.QuestionCount
                        Else
                            iQuestionCount = oTest.QuestionCount
                        End If
                        If TKLoginInfo.Contains(sNewID) Then
                            TKLoginInfo.GetInfo(sNewID).CurrentStep = TKLoginInfo.TKLoginStep.SentQuestionCount
                        End If
                        m_oResponseSource.SendTestInfoResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, iTotalSeconds, HIDDevice.TestStartMode.UserVerify, iQuestionCount)

                    ' Sends the question list name as the test description, converted through the
                    ' device's language lookup table.
                    Case NXTTestSend.SendClickerQuestionsOpen
                        Dim sList As String
                        If Not (oTest Is Nothing) Then
                            sList = m_QuestionListName
                        Else
                            sList = ""
                        End If
                        ' Keeps the result at 16 characters. For example, a 20-character name
                        ' becomes its first 13 characters followed by "...".
                        If sList.Length > 16 Then      'length of Description field in NXT is 16 chars
                            sList = sList.Substring(0, 13) + "..."   '...so truncate text if necessary to avoid overlap with status bar
                        End If


                        If TKLoginInfo.Contains(sNewID) Then
                            TKLoginInfo.GetInfo(sNewID).CurrentStep = TKLoginInfo.TKLoginStep.SentTestDescription
                        End If
                        m_oResponseSource.SendTestDescriptionResponse(e.DeviceId, bRequestVersion, bUseHighStakes, eStudentIDRequest, eResultMode, eCurrentInputType, eVersionInput, bNameVerify, bTimed, bWipe, HIDDevice.TestStartMode.UserVerify, m_oResponseSource.BuildStringDown(sList, m_oResponseSource.GetLanguageLookup(e.DeviceId)))
                    ' Builds the results message from the test-complete mode. Point and percent
                    ' values come from the participant's running points. With mode None the
                    ' localized NA text is sent. Devices without a participant return early, and
                    ' the Finally block still releases the semaphore.
                    Case NXTTestSend.SendFinalMessage
                        Dim sEndMessage As String = My.Resources.Localization.NA
                        If oTest.ParticipantList.Participants(e.DeviceId) Is Nothing Then Exit Sub
                        Select Case iTestComplete
                            Case NXTTestComplete.PointTotal
                                sEndMessage = My.Resources.Localization.PointsColon & CalculatePoints(oTest.ParticipantList.Participants(e.DeviceId))
                            Case NXTTestComplete.Percentage
                                sEndMessage = My.Resources.Localization.PercentColon & CalculatePercentage(oTest.ParticipantList.Participants(e.DeviceId))
                            Case NXTTestComplete.PointTotalPercentage
                                sEndMessage = My.Resources.Localization.PtsColon & CalculatePoints(oTest.ParticipantList.Participants(e.DeviceId)) & vbCrLf & CalculatePercentage(oTest.ParticipantList.Participants(e.DeviceId))
                            Case NXTTestComplete.Custom
                                sEndMessage = sCustomTestCompleteMessage
                        End Select

                        Dim sRows() As String
                        ' Messages longer than 16 characters are split into two rows at the last
                        ' whitespace found at positions 15 down to 10. For example, "Great job on
                        ' the test" splits at index 12 into "Great job on" and " the test".
                        If sEndMessage.Length > 16 Then
                            ReDim sRows(1)
                            Dim EndChars As Char() = sEndMessage.ToCharArray()
                            Dim iPos As Integer = 15
                            Do
                                If Char.IsWhiteSpace(EndChars(iPos)) Then Exit Do
                                iPos -= 1
                            Loop While iPos >= 10
                            ' When no whitespace is found in that range, the loop ends at 9 and
                            ' the split falls back to a hard cut at 15 characters.
                            If iPos = 9 Then iPos = 15
                            sRows(0) = sEndMessage.Substring(0, iPos)
                            sRows(1) = sEndMessage.Substring(iPos)
                        Else
                            ReDim sRows(0)
                            sRows(0) = sEndMessage
                        End If
                        Dim oLookup As SortedList(Of Char, Byte) = m_oResponseSource.GetLanguageLookup(e.DeviceId)


                        If TKLoginInfo.Contains(sNewID) Then
                            TKLoginInfo.GetInfo(sNewID).CurrentStep = TKLoginInfo.TKLoginStep.SentFinalMessage
                        End If
                        ' The device always receives two rows; a short message is paired with an
                        ' empty second row.
                        If sRows.Length = 2 Then
                            m_oResponseSource.SendTestResults(e.DeviceId, m_oResponseSource.BuildStringDown(sRows(0), oLookup), m_oResponseSource.BuildStringDown(sRows(1), oLookup))

                        ElseIf sRows.Length = 1 Then
                            m_oResponseSource.SendTestResults(e.DeviceId, m_oResponseSource.BuildStringDown(sRows(0), oLookup), m_oResponseSource.BuildStringDown("", oLookup))
                        Else
                            m_oResponseSource.SendTestResults(e.DeviceId, m_oResponseSource.BuildStringDown("", oLookup), m_oResponseSource.BuildStringDown("", oLookup))
                        End If
                    Case Else
                        ' Subcommands without a case only let the UI message loop run while the
                        ' semaphore is still held.
                        Application.DoEvents()
                End Select
            End If
        Catch ex As Exception

        Finally
            TestSemaphore.Release()
        End Try
    End Sub

    ''' <summary>
    ''' Handles a single answer to one question. e.Status is the 1-based question number, and the
    ''' raw bytes are converted with the device's map. Unknown devices are sent to the
    ''' invalid-response list. The responder becomes TestInitiated and the participant is queued
    ''' after each answer.
    ''' </summary>
    Friend Sub m_oResponseSource_NewTestResponse(ByVal e As NXTTestResponseEventArgs) Handles m_oResponseSource.NewTestResponse
        If oTest Is Nothing Then Return
        Call TestSemaphore.WaitOne()
        Try
            oTest.MakeDirty()
            Dim oResponder As TTResponder = oTest.Responder(e.DeviceId)
            If oResponder IsNot Nothing Then
                Dim sNewID As String = LTrimZeros(e.DeviceId)
                Dim sResponderID As String = sNewID
                If oDeviceBuffer.Contains(sNewID) Then
                    oDeviceBuffer.Remove(sNewID)
                    If oTest.IsAnonymous Then
                        sResponderID = oResponder.AnonymousID
                    End If
                    oTest.AddEvent(My.Resources.Localization.StartedTestEvent, Now, sResponderID)
                End If
                If TKLoginInfo.Contains(sNewID) Then
                    oResponder.DeviceTestIndex = TKLoginInfo.GetInfo(sNewID).DeviceTestIndex
                End If
                oResponder.TestState = TTResponder.eTestState.TestInitiated
                ' Trim removes surrounding spaces left by the byte conversion before the answer is
                ' stored.
                Dim sResponse As String = Trim(m_oResponseSource.BuildString(e.Data, m_oResponseSource.GetNXTMap(e.DeviceId), 0, e.Data.Length))
                Dim oParticipant As TTParticipant = oTest.ParticipantList.Participants(e.DeviceId)
                If oParticipant Is Nothing Then Exit Sub
                oParticipant.TestSubmitStatus = TTSubmitStatus.LoggedIn
                Dim oResponse As TTResponse
                If oTest.HasVersions Then
                    Dim oVersion As TTVersion = oTest.Version(oResponder.Version.Code)
                    ' For example, a Status of 3 stores the answer on index 2 of the responder's
                    ' version. In a versioned test, the responder must already hold a version for
                    ' this lookup.
                    Dim oQuestion As TTVersionedQuestion = oVersion.Questions(e.Status - 1)
                    oParticipant.ValidVersionRef = oVersion
                    oResponse = oQuestion.AddResponse(e.DeviceId, sResponse, Now)
                    If oResponse IsNot Nothing Then
                        oResponse.Responder.SetVersion(oVersion)
                        oResponse.Responder.DeviceTestIndex = oResponder.DeviceTestIndex
                        oResponse.Responder.TestState = TTResponder.eTestState.TestInitiated
                    End If
                    oQuestion.Score()
                Else
                    Dim oQuestion As TTQuestion = oTest.Question(e.Status - 1)
                    oResponse = oQuestion.AddResponse(e.DeviceId, sResponse, Now)
                    If oResponse IsNot Nothing Then
                        oResponse.Responder.TestState = TTResponder.eTestState.TestInitiated
                    End If
                    oQuestion.Score()
                End If
                If oResponse IsNot Nothing Then
                    TestResponseReceived(oResponse, e.Status - 1)
                End If
                If TKLoginInfo.Contains(sNewID) Then
                    TKLoginInfo.GetInfo(sNewID).CurrentStep = TKLoginInfo.TKLoginStep.TestAccepted
                End If
                ' The participant is queued on every answer, so the main form sees each change as
                ' it happens rather than only at submission.
                m_qParticipants.Enqueue(oParticipant)
            Else
                ' The zero-stripped ID is used to find the participant shown next to the invalid
                ' response.
                Dim sID As String = LTrimZeros(e.DeviceId)
                If oTest IsNot Nothing Then
                    frmInvalidResponse.AddInvalid(e.DeviceId, oTest.ParticipantList.Participants(sID))
                Else
                    frmInvalidResponse.AddInvalid(e.DeviceId, Nothing)
                End If
            End If
        Catch ex As Exception

        Finally
            TestSemaphore.Release()
        End Try
    End Sub

    ''' <summary>
    ''' Handles a device's final submission. The first e.Status bytes of the payload hold the
    ''' answers, separated by bytes of value 28. The split answers go to ProcessNewTestData without
    ''' letter mapping, the login step moves to CompletedTest, and unknown devices go to the
    ''' invalid-response list.
    ''' </summary>
    Friend Sub m_oResponseSource_NewTestSend(ByVal e As NXTTestResponseEventArgs) Handles m_oResponseSource.NewTestSend
        If oTest Is Nothing Then Return
        Call TestSemaphore.WaitOne()
        Try
            If IsPolling Then
                oTest.MakeDirty()
                Dim iStart As Integer = 0
                Dim oAnswers As New List(Of String)
                Dim sNewID As String = LTrimZeros(e.DeviceId)
                Dim oResponder As TTResponder = oTest.Responder(sNewID)
                If oResponder IsNot Nothing Then
                    Dim sQuestionNumber As String = "1"
                    Dim sAnswer As String
                    Dim iPos As Integer
                    ' For example, with Status 5 and data a,28,b,28,c, the loop emits "a" and "b".
                    ' After the loop iPos equals 5, so the tail segment "c" is read below.
                    For iPos = 0 To e.Status - 1
                        If e.Data(iPos) = 28 Then
                            sAnswer = Trim(m_oResponseSource.BuildString(e.Data, m_oResponseSource.GetNXTMap(e.DeviceId), iStart, iPos - iStart))
                            oAnswers.Add(sAnswer)
                            sQuestionNumber = CStr(CDbl(sQuestionNumber) + 1)
                            iStart = iPos + 1
                        End If
                    Next
                    sAnswer = Trim(m_oResponseSource.BuildString(e.Data, m_oResponseSource.GetNXTMap(e.DeviceId), iStart, iPos - iStart))
                    ' A tail segment that is a single null character is dropped rather than stored
                    ' as an answer.
                    If sAnswer <> vbNullChar Then
                        oAnswers.Add(sAnswer)
                    End If
                    Dim sAnswers(oAnswers.Count - 1) As String
                    For iPos = 0 To oAnswers.Count - 1
                        sAnswers(iPos) = oAnswers(iPos)
                    Next
                    ' The responder's version code decides which version's questions receive the
                    ' answers; "0" is passed for an unversioned responder.
                    If oResponder.Version IsNot Nothing Then
                        ProcessNewTestData("", oResponder.Version.Code, oResponder.DeviceID, sAnswers, False)
                    Else
                        ProcessNewTestData("", "0", oResponder.DeviceID, sAnswers, False)
                    End If
                    If TKLoginInfo.Contains(sNewID) Then
                        TKLoginInfo.GetInfo(sNewID).CurrentStep = TKLoginInfo.TKLoginStep.CompletedTest
                    End If
                    oResponder.TestState = TTResponder.eTestState.TestSent
                ElseIf oTest IsNot Nothing Then
                    frmInvalidResponse.AddInvalid(e.DeviceId, oTest.ParticipantList.Participants(sNewID))
                Else
                    frmInvalidResponse.AddInvalid(e.DeviceId, Nothing)
                End If
            End If
        Catch ex As Exception

        Finally
            TestSemaphore.Release()
        End Try
    End Sub

    ''' <summary>
    ''' RunningPoints is converted to text implicitly under Option Strict Off; a missing participant
    ''' reports "0".
    ''' </summary>
    Private Function CalculatePoints(ByVal oParticipant As TTParticipant) As String
        If oParticipant IsNot Nothing Then
            Return oParticipant.RunningPoints()
        End If
        Return "0"
    End Function

    ''' <summary>
    ''' The divisor is the point total of the participant's version, or of the whole test when no
    ''' version is set. A zero total reports 0 percent instead of dividing.
    ''' </summary>
    Private Function CalculatePercentage(ByVal oParticipant As TTParticipant) As String
        If oParticipant IsNot Nothing Then
            Dim iTotal As Integer = 0
            If oParticipant.ValidVersionRef IsNot Nothing Then
                iTotal = oParticipant.ValidVersionRef.CalculatedPoints
            Else
                iTotal = oTest.CalculatedPoints
            End If
            If (iTotal = 0) Then
                Return DisplayString(My.Resources.Localization.XPercent, 0)
            Else
                ' For example, 7 running points out of a total of 8 gives 7 / 8 * 100 = 87.5,
                ' formatted as "87.50".
                Return DisplayString(My.Resources.Localization.XPercent, Format(oParticipant.RunningPoints / iTotal * 100, "0.00"))
            End If
        Else
            Return DisplayString(My.Resources.Localization.XPercent, 0)
        End If
    End Function

    ''' <summary>
    ''' Rebuilds oVersionBytes from scratch. Each question becomes one byte made of its type code
    ''' plus its answer-count value, stored as one array per version code, or a single array under
    ''' key 0 for tests without versions.
    ''' </summary>
    Private Sub BuildQuestionBlocks(ByVal oTest As TTSession)
        Dim iQuestion As Integer
        Dim bQuestion() As Byte
        Dim bQuestionCount As Byte
        Dim eAnsCount As ResponseDevices.AnsCnt = AnsCnt.ZERO
        oVersionBytes.Clear()
        ' Tests without versions store one array for the session's own questions; the integer key
        ' 0 converts to the string "0" under Option Strict Off.
        If oTest.VersionCount = 0 Then ' old poll style
            ReDim bQuestion(oTest.QuestionCount - 1)
            For iQuestion = 0 To oTest.QuestionCount - 1
                bQuestionCount = 0
                eAnsCount = GetAnswerCountEnum(oTest.Question(iQuestion))
                bQuestion(iQuestion) = SetbQuestion(oTest.Question(iQuestion), eAnsCount)
            Next
            oVersionBytes.Add(0, bQuestion)

        Else
            Dim bQandA() As Byte
            For Each oVer As TTVersion In oTest.Versions
                ReDim bQandA(oVer.QuestionCount - 1)
                For iQuestion = 0 To oVer.QuestionCount - 1
                    eAnsCount = GetAnswerCountEnum(oVer.Questions(iQuestion).Base)
                    bQandA(iQuestion) = SetbQuestion(oVer.Questions(iQuestion).Base, eAnsCount)
                Next
                oVersionBytes.Add(oVer.Code, bQandA)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the question's byte: a type code from 0 to 12, chosen by question type, true/false
    ''' flag and bullet style, added to the AnsCnt value. Matching, all-that-apply and multi-answer
    ''' ranking use higher codes than single-choice questions.
    ''' </summary>
    Private Function SetbQuestion(ByVal oQuestion As TTQuestion, ByVal eAnswerCount As ResponseDevices.AnsCnt) As Byte
        Dim bQuestion As Byte = 0
        Select Case oQuestion.TPQuestionType
            Case eQuestionType.Numerical
                ' For example, GetAnswerCountEnum gives a Numerical question ZERO, so its byte is
                ' 6 + 240 = 246 (&HF6). A four-choice multiple-choice question with Number_One
                ' bullets gives 1 + &H40 = &H41.
                bQuestion = CByte(6 + eAnswerCount)
            Case eQuestionType.ShortAnswer
                bQuestion = CByte(4 + eAnswerCount)
            Case eQuestionType.Matching
                Dim oMatch As MatchingQuestion = CType(oQuestion, MatchingQuestion)
                If oMatch.BulletStyle = eBulletStyle.Number_Zero_2 Or oMatch.BulletStyle = eBulletStyle.Number_Zero Then
                    bQuestion = CByte(11 + eAnswerCount)
                ElseIf oMatch.BulletStyle = eBulletStyle.Number_One Then
                    bQuestion = CByte(7 + eAnswerCount)
                Else
                    bQuestion = CByte(8 + eAnswerCount)
                End If
            Case eQuestionType.MultipleChoice, eQuestionType.AllThatApply
                Dim oMulti As MultiChoiceQuestion = CType(oQuestion, MultiChoiceQuestion)
                Select Case oMulti.TPQuestionType
                    Case eQuestionType.AllThatApply
                        If oMulti.BulletStyle = eBulletStyle.Number_Zero_2 Or oMulti.BulletStyle = eBulletStyle.Number_Zero Then
                            bQuestion = 12 + eAnswerCount
                        ElseIf oMulti.BulletStyle = eBulletStyle.Number_One Then
                            bQuestion = 9 + eAnswerCount
                        Else
                            bQuestion = 10 + eAnswerCount
                        End If
                    Case eQuestionType.MultipleChoice
                        If oMulti.TrueFalse Then
                            bQuestion = 3 + eAnswerCount
                        Else
                            If oMulti.BulletStyle = eBulletStyle.Number_Zero_2 Or oMulti.BulletStyle = eBulletStyle.Number_Zero Then
                                bQuestion = 0 + eAnswerCount
                            ElseIf oMulti.BulletStyle = eBulletStyle.Number_One Then
                                bQuestion = 1 + eAnswerCount
                            Else
                                bQuestion = 2 + eAnswerCount
                            End If
                        End If
                End Select
            Case eQuestionType.FillInBlank
                bQuestion = CByte(5 + eAnswerCount)
            Case eQuestionType.PriorityRanking
                Dim oPriority As PriorityRankingQuestion = CType(oQuestion, PriorityRankingQuestion)
                If oPriority.ResponseLimit > 1 Then
                    If oPriority.BulletStyle = eBulletStyle.Number_Zero_2 Or oPriority.BulletStyle = eBulletStyle.Number_Zero Then
                        bQuestion = 12 + eAnswerCount
                    ElseIf oPriority.BulletStyle = eBulletStyle.Number_One Then
                        bQuestion = 9 + eAnswerCount
                    Else
                        bQuestion = 10 + eAnswerCount
                    End If
                Else
                    If oPriority.BulletStyle = eBulletStyle.Number_Zero_2 Or oPriority.BulletStyle = eBulletStyle.Number_Zero Then
                        bQuestion = 0 + eAnswerCount
                    ElseIf oPriority.BulletStyle = eBulletStyle.Number_One Then
                        bQuestion = 1 + eAnswerCount
                    Else
                        bQuestion = 2 + eAnswerCount
                    End If
                End If
            Case Else
                bQuestion = 6 + eAnswerCount 'Fill-in blank
        End Select
        Return bQuestion
    End Function

    ''' <summary>
    ''' Reads the response limit when it is above 1, and the number of answer choices otherwise.
    ''' Matching questions always use the limit, and question types that are not choice-based return
    ''' ZERO.
    ''' </summary>
    Private Function GetAnswerCountEnum(ByVal oQuestion As TTQuestion) As ResponseDevices.AnsCnt
        Dim iValue As Integer
        Select Case oQuestion.TPQuestionType
            Case eQuestionType.Matching
                Dim oMatch As MatchingQuestion = CType(oQuestion, MatchingQuestion)
                iValue = oMatch.ResponseLimit
            Case eQuestionType.PriorityRanking
                Dim oPriority As PriorityRankingQuestion = CType(oQuestion, PriorityRankingQuestion)
                If oPriority.ResponseLimit > 1 Then
                    iValue = oPriority.ResponseLimit
                Else
                    iValue = CType(oPriority, MultiChoiceQuestion).AnswerCount
                End If
            Case eQuestionType.MultipleChoice, eQuestionType.AllThatApply
                Dim oMulti As MultiChoiceQuestion = CType(oQuestion, MultiChoiceQuestion)
                If oMulti.ResponseLimit > 1 Then
                    iValue = oMulti.ResponseLimit
                Else
                    iValue = oMulti.AnswerCount
                End If

            Case Else
                Return AnsCnt.ZERO
        End Select

        ' Only counts 2 to 9 get their own member; any other value maps to TEN. For example, 1 or
        ' 12 both give TEN.
        Select Case iValue
            Case 2 : Return AnsCnt.TWO
            Case 3 : Return AnsCnt.THREE
            Case 4 : Return AnsCnt.FOUR
            Case 5 : Return AnsCnt.FIVE
            Case 6 : Return AnsCnt.SIX
            Case 7 : Return AnsCnt.SEVEN
            Case 8 : Return AnsCnt.EIGHT
            Case 9 : Return AnsCnt.NINE
            Case Else
                Return AnsCnt.TEN
        End Select

    End Function

    ''' <summary>
    ''' The main form's participant queue, stored by StartTestPolling; every participant status
    ''' change in this module is enqueued here.
    ''' </summary>
    Dim m_qParticipants As Queue(Of TTParticipant)
    ''' <summary>
    ''' List of devices waiting to give a user ID, shared by reference with the caller of
    ''' StartTestPolling. Check-in adds to it, and StartTest, NewTestBlock and the student ID reply
    ''' remove from it.
    ''' </summary>
    Friend m_oUserIDBuffer As List(Of String)

    ''' <summary>
    ''' Must run before any test traffic arrives. It stores the settings and the shared queue and
    ''' buffer, sets the active test, rebuilds the login table and the question blocks, and only
    ''' then tells the source to start polling, so early device requests find their data ready.
    ''' </summary>
    Public Sub StartTestPolling(ByRef qParticipants As Queue(Of TTParticipant), ByVal Test As TTSession, ByVal UserIDInput As Integer, ByVal StudentIDRequest As Integer, ByVal TestComplete As Integer, ByVal bResultsPrompt As Boolean, ByVal CustomTestCompleteMessage As String, ByVal UserIDBuffer As List(Of String), ByVal bQuestionEnabled As Boolean)
        eUserIDInput = UserIDInput
        eStudentIDRequest = StudentIDRequest
        iTestComplete = TestComplete
        ' Under Option Strict Off, any nonzero test-complete mode counts as True. For example,
        ' Percentage (2) chooses Prompt or NoPrompt, while None (0) turns results off.
        If iTestComplete Then
            If bResultsPrompt Then
                eResultMode = HIDDevice.ResultsMode.Prompt
            Else
                eResultMode = HIDDevice.ResultsMode.NoPrompt
            End If
        Else
            eResultMode = HIDDevice.ResultsMode.None
        End If
        sCustomTestCompleteMessage = CustomTestCompleteMessage
        m_oUserIDBuffer = UserIDBuffer
        m_qParticipants = qParticipants


        oTest = Test
        ' The pending-event buffer and the login table start empty for each poll. The login table
        ' is then seeded from the test's existing responders, so devices that resume keep their
        ' names, test index and version.
        oDeviceBuffer.Clear()
        TKLoginInfo.Clear()
        For Each resp As TTResponder In oTest.Responders
            Dim info As TKLoginInfo = TKLoginInfo.Add(resp.DeviceID)
            info.FirstName = resp.FirstName
            info.LastName = resp.LastName
            info.UserId = resp.UserID
            info.DeviceTestIndex = resp.DeviceTestIndex
            info.Version = resp.Version

        Next

        ' The question blocks must exist before polling starts, because block requests are
        ' answered from them.
        BuildQuestionBlocks(oTest)
        m_oResponseSource.StartTestPolling(bQuestionEnabled)

    End Sub

    ''' <summary>
    ''' Only drops the test reference; the login table, buffers and question blocks stay as they are
    ''' until the next StartTestPolling.
    ''' </summary>
    Public Sub ClearTestInfo()
        oTest = Nothing
    End Sub

    ''' <summary>
    ''' Passes through the source's self-paced connection text, which needs Initialize to have run.
    ''' </summary>
    Public ReadOnly Property ConnectionInfo As String
        Get
            Return m_oResponseSource.SelfPacedConnectionInfo
        End Get
    End Property
End Module
