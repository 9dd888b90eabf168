Imports System.ComponentModel
Imports AdvFindHID
Imports DalveRix
Imports Turning.TTSessionLibrary

''' <summary>
''' The response source: it opens the receivers (through its channel manager), turns what the
''' keypads send into its events, raised on the thread of the sync object when one is set, and
''' sends the replies its users ask for to the keypad through the receiver it was heard on.
''' </summary>
Public Class TTResponseSource
    Implements IDisposable

    Public Event ErrorMessage(ByVal ErrorCode As TTResponseSourceCodes, ByVal Data As String, ByRef response As String)
    Public Event NewPresentationData(ByRef Source As String, ByRef DeviceID As String, ByRef PresentationData As String)
    Public Event NewFeedback(ByVal Source As String, ByVal DeviceID As String, ByVal Feedback As String)
    Public Event NewUserData(ByVal Source As String, ByVal DeviceID As String, ByVal FirstName As String, ByVal LastName As String, ByVal UserInfo As String)
    Public Event NewTestData(ByVal ReceiverID As String, ByVal DeviceID As String, ByVal Control As String, ByVal Data() As String)
    Public Event NewTestMessage(ByVal e As NXTTestResponseEventArgs)
    Public Event NewTestBlock(ByVal e As NXTTestResponseEventArgs)
    Public Event NewTestResponse(ByVal e As NXTTestResponseEventArgs)
    Public Event NewTestSend(ByVal e As NXTTestResponseEventArgs)
    Public Event Incoming(ByVal Data() As Byte)
    Public Event Outgoing(ByVal Data() As Byte)
    Public Event EnableRCAW()
    Public Event DisableRCAW()
    Public Event RWWRemotePollUsed(ByVal Value As Boolean)

    ''' <summary>
    ''' Its Source is pointed back at this object in Create, so the manager can attach new
    ''' receivers, report licence errors and raise DevicesChanged through Raise.
    ''' </summary>
    Private ReadOnly _channelManager As New TTChannelManager
    Private ReadOnly _presenterWare As New TTPresenterWare
    ''' <summary>
    ''' Maps each trimmed keypad ID to the receiver its test traffic last came through. FromKeypad
    ''' fills it and Send reads it; it is locked on itself so a write and a lookup never overlap.
    ''' </summary>
    Private ReadOnly _deviceReceiver As New Dictionary(Of String, HIDReceiver2012)
    ''' <summary>
    ''' Trimmed keypad ID to upper-case language code. A keypad with no entry counts as ENG in
    ''' GetLanguageLookup.
    ''' </summary>
    Private ReadOnly _deviceLanguage As New Dictionary(Of String, String)
    Private _sync As ISynchronizeInvoke
    Private _pollingObject As iTTPollingObject
    Private _polling As Boolean
    Private _allowTest As Boolean
    Private _rcaw As Boolean
    ''' <summary>
    ''' Set through either WorkNeedsUpdated or WorkerNeedsUpdated, and cleared by Scan when it
    ''' rescans the receivers.
    ''' </summary>
    Private _workNeeded As Boolean
    Private _timer As Threading.Timer
    ''' <summary>
    ''' MinValue makes the first Scan rescan at once, because the elapsed time is then far over two
    ''' seconds.
    ''' </summary>
    Private _lastScan As DateTime = DateTime.MinValue
    ''' <summary>
    ''' 0 when no Tick runs, 1 while one does; Tick swaps it with Interlocked so timer callbacks
    ''' never run Scan together.
    ''' </summary>
    Private _ticking As Integer
    Private _simulation As SimulationFile

    Public Property AcceptUserData As Boolean = True
    Public Property SuppressResponseSourceErrors As Boolean = False
    Public Property ListeningToMessages As Boolean = True

    ''' <summary>Makes a source, opens the receivers plugged in and watches for receivers coming and going.</summary>
    Public Shared Function Create(ByVal sPath As String, ByVal oSettings As Object, ByVal oSync As ISynchronizeInvoke, ByVal oPollingObject As iTTPollingObject) As TTResponseSource
        Dim oSource As New TTResponseSource
        oSource._sync = oSync
        oSource._pollingObject = oPollingObject
        ' Set before the timer starts, so receivers found by the first scan are already attached
        ' to this source.
        oSource._channelManager.Source = oSource
        ' Ticks every 500 ms, the first after 500 ms. Because _lastScan starts at MinValue, that
        ' first tick opens the receivers plugged in, even if RIDeviceStart is never called.
        oSource._timer = New Threading.Timer(AddressOf oSource.Tick, Nothing, 500, 500)
        Return oSource
    End Function

    Public ReadOnly Property ChannelManager As TTChannelManager
        Get
            Return _channelManager
        End Get
    End Property

    Public ReadOnly Property PresenterWare As TTPresenterWare
        Get
            Return _presenterWare
        End Get
    End Property

    Public ReadOnly Property IsPolling As Boolean
        Get
            Return _polling
        End Get
    End Property

    ''' <summary>Set to have the receivers looked for again at the next tick.</summary>
    Public Property WorkNeedsUpdated As Boolean
        Get
            Return _workNeeded
        End Get
        Set(value As Boolean)
            _workNeeded = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same flag as WorkNeedsUpdated.
    ''' </summary>
    Public Property WorkerNeedsUpdated As Boolean
        Get
            Return _workNeeded
        End Get
        Set(value As Boolean)
            _workNeeded = value
        End Set
    End Property

#Region " Other response channels (web, Pulse): none is connected here "
    Public ReadOnly Property RWWConnected As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property SessionID As String
        Get
            Return ""
        End Get
    End Property
    Public ReadOnly Property HasPresentationPulseReceiver As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property HasSelfPacedPulseReceiver As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property PulseSerialNumber As String
        Get
            Return ""
        End Get
    End Property
    Public ReadOnly Property PulseVersion As String
        Get
            Return ""
        End Get
    End Property
    Public ReadOnly Property PulseJoinCode As String
        Get
            Return ""
        End Get
    End Property
    Public Sub ShutdownPulseClickers()
    End Sub
#End Region

#Region " Licence: no licence is held, so nothing beyond the plain receiver is unlocked "
    Public ReadOnly Property Unlimited As Boolean
        Get
            ' True only when the channel manager holds both a licensed serial number and a
            ' non-empty licence block.
            Return _channelManager.HasReceiverLicense
        End Get
    End Property
    Public ReadOnly Property LabEnabled As Boolean
        Get
            Return _channelManager.HasReceiverLicense
        End Get
    End Property
    ''' <summary>Devices the licence allows; none without one.</summary>
    Public ReadOnly Property Capacity As Integer
        Get
            Return If(_channelManager.HasReceiverLicense, Integer.MaxValue, 0)
        End Get
    End Property
#End Region

    ''' <summary>How keypads reach this poll: the channels of the receivers, or the web session ID.</summary>
    Public ReadOnly Property SelfPacedConnectionInfo As String
        Get
            If RWWConnected Then Return SessionID
            ' RWWConnected is always False here, so this is the receivers' channels joined with ",
            ' ", such as "41, 52", or "" with no receiver.
            Return String.Join(", ", _channelManager.RFReceivers.Select(Function(r) r.Channel).ToArray())
        End Get
    End Property

    Public Sub ChangeSyncSource(ByVal oSync As ISynchronizeInvoke)
        _sync = oSync
    End Sub

    Public Sub SetPollingObject(ByVal oPollingObject As iTTPollingObject)
        _pollingObject = oPollingObject
    End Sub

    ''' <summary>Opens the receivers and sets them receiving.</summary>
    Public Sub RIDeviceStart()
        ' Rescans first so receivers plugged in since the last tick are started too.
        _channelManager.UpdateDevices()
        ' Iterates over a copy because the timer's Scan may add or remove receivers on another
        ' thread meanwhile.
        For Each oInfo As TPReceiverInfo In _channelManager.RFReceivers.ToArray()
            oInfo.Receiver.StartPolling()
        Next
    End Sub

    ''' <summary>Opens a test poll: logins only (False) or the whole test (True).</summary>
    Public Sub StartTestPolling(ByVal bAllowTest As Boolean)
        ' Receivers are started only when no poll is open. Calling again, say to go from logins
        ' only to the full test, just changes _allowTest.
        If Not _polling Then
            For Each oInfo As TPReceiverInfo In _channelManager.RFReceivers.ToArray()
                oInfo.Receiver.StartPolling()
            Next
        End If
        ' Attach's handlers read this when each event arrives, so the change applies to the next
        ' block, answer or send.
        _allowTest = bAllowTest
        _polling = True
    End Sub

    Public Sub EndPolling()
        ' The flags drop first, so traffic arriving while the receivers stop is already refused by
        ' FromKeypad and the SingleDigitTest handler.
        _polling = False
        _allowTest = False
        For Each oInfo As TPReceiverInfo In _channelManager.RFReceivers.ToArray()
            oInfo.Receiver.EndPolling()
        Next
    End Sub

    Public Sub EnableRCAWSessionMgt()
        _rcaw = True
        ' Raised through Raise, so listeners run on the sync object's thread when one is set.
        Raise(Sub() RaiseEvent EnableRCAW())
    End Sub

    Public Sub DisableRCAWSessionMgt()
        _rcaw = False
        Raise(Sub() RaiseEvent DisableRCAW())
    End Sub

    ''' <summary>Sessions kept on a session-keeping receiver; the receivers here keep none.</summary>
    Public Function ImportRCAWSessions() As List(Of TTSession)
        Return New List(Of TTSession)
    End Function

    Public Sub ShowResponseWareForm(ByVal bFIPS As Boolean)
        ShowRemotePollMonitor()
    End Sub

    ''' <summary>Shows the receivers and channels keypads can reach (no web session is connected).</summary>
    Public Sub ShowRemotePollMonitor()
        ' One line per receiver, as "serial: channel".
        MessageBox.Show(String.Join(Environment.NewLine, _channelManager.RFReceivers.Select(Function(r) r.SerialNumber & ": " & r.Channel).ToArray()), "Connections")
    End Sub

    ''' <summary>Feeds the key presses appended to a file ("device response" a line) as if keypads sent them.</summary>
    Public Sub WatchSimulationFile(ByVal sPath As String)
        ' A new reader starts at position 0, so the whole file is read on the next tick, then only
        ' what is appended after that.
        _simulation = New SimulationFile(sPath)
    End Sub

#Region " Keypad character maps "
    ''' <summary>Records a keypad's language (three letters, e.g. ENG) for the text sent to it.</summary>
    Public Sub SetLanguage(ByVal sDeviceID As String, ByVal sLanguage As String)
        SyncLock _deviceLanguage
            ' Both sides are normalised, so " eng " for "KP1 " is stored as "ENG" under "KP1".
            _deviceLanguage(sDeviceID.Trim()) = sLanguage.Trim().ToUpperInvariant()
        End SyncLock
    End Sub

    ''' <summary>Byte to character of a keypad: Latin-1, as its display shows it.</summary>
    Public Function GetNXTMap(ByVal sDeviceID As String) As Char()
        ' An identity map: byte i is character code i, which is exactly Latin-1, so byte 233 reads
        ' as 'é'. The array has 256 entries, so any byte value indexes it.
        Dim map(255) As Char
        For i As Integer = 0 To 255
            map(i) = ChrW(i)
        Next
        Return map
    End Function

    ''' <summary>Character to byte for a keypad's display: an English keypad shows ASCII only, the others Latin-1.</summary>
    Public Function GetLanguageLookup(ByVal sDeviceID As String) As SortedList(Of Char, Byte)
        Dim sLanguage As String = "ENG"
        SyncLock _deviceLanguage
            If _deviceLanguage.ContainsKey(sDeviceID.Trim()) Then sLanguage = _deviceLanguage(sDeviceID.Trim())
        End SyncLock
        ' ENG keypads get printable ASCII only (32 to 126); any other language runs to 255.
        Dim iLast As Integer = If(sLanguage = "ENG", 126, 255)
        Dim lookup As New SortedList(Of Char, Byte)
        For i As Integer = 32 To iLast
            ' Codes 127 to 159 (DEL and the C1 controls) and everything below 32 are left out. For
            ' example, 'é' (233) is in a non-ENG lookup but not in an ENG one.
            If i < 127 OrElse i > 159 Then lookup(ChrW(i)) = CByte(i)
        Next
        Return lookup
    End Function

    Public Function BuildString(ByVal Data() As Byte, ByVal Map() As Char, ByVal iStart As Integer, ByVal iCount As Integer) As String
        Dim sb As New Text.StringBuilder(iCount)
        ' Stops at the end of Data even when iCount runs past it: with 10 bytes, iStart 8 and
        ' iCount 5, only bytes 8 and 9 are read. Map needs an entry for every byte value that can
        ' occur.
        For i As Integer = iStart To Math.Min(iStart + iCount, Data.Length) - 1
            sb.Append(Map(Data(i)))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Text for a keypad's 16-character display line; characters it cannot show become "?".</summary>
    Public Function BuildStringDown(ByVal sText As String, ByVal Lookup As SortedList(Of Char, Byte)) As Byte()
        Dim bytes(15) As Byte
        ' The result is always exactly 16 bytes. Longer text is cut, and shorter text is padded
        ' with spaces (32). "Hi" gives 'H', 'i' and 14 spaces, and a character missing from Lookup
        ' is sent as '?' (63).
        For i As Integer = 0 To 15
            If i < sText.Length Then
                bytes(i) = If(Lookup.ContainsKey(sText(i)), Lookup(sText(i)), CByte(AscW("?"c)))
            Else
                bytes(i) = 32
            End If
        Next
        Return bytes
    End Function
#End Region

#Region " Replies to keypads "
    ''' <summary>
    ''' The settings every reply carries: flags (request version 1, high stakes 2, name verify 4,
    ''' timed 8, wipe 16, verified 32), ID mode, results mode, ID input, version input, start mode,
    ''' seconds (3 bytes) and a value (3 bytes: test index or question count).
    ''' </summary>
    Private Shared Function Header(bRequestVersion As Boolean, bHighStakes As Boolean, eStudentID As Integer, eResults As Integer, eUserIDInput As Integer, eVersionInput As Integer, bNameVerify As Boolean, bTimed As Boolean, bWipe As Boolean, iSeconds As Integer, bVerified As Boolean, eStart As Integer, iValue As Integer) As List(Of Byte)
        ' The flags are ORed into one byte: request version plus timed gives 1 Or 8 = 9.
        Dim flags As Integer = If(bRequestVersion, 1, 0) Or If(bHighStakes, 2, 0) Or If(bNameVerify, 4, 0) Or If(bTimed, 8, 0) Or If(bWipe, 16, 0) Or If(bVerified, 32, 0)
        ' Twelve bytes in all: six single-byte fields, then seconds and value each as 24-bit
        ' big-endian. For example, 3600 seconds becomes 0, 14, 16, since 14 × 256 + 16 = 3600. The
        ' masks keep only the low 24 bits.
        Return New List(Of Byte) From {CByte(flags), CByte(eStudentID), CByte(eResults), CByte(eUserIDInput), CByte(eVersionInput), CByte(eStart),
            CByte((iSeconds >> 16) And 255), CByte((iSeconds >> 8) And 255), CByte(iSeconds And 255),
            CByte((iValue >> 16) And 255), CByte((iValue >> 8) And 255), CByte(iValue And 255)}
    End Function

    Private Sub Send(ByVal sDeviceID As String, ByVal eCommand As NXTTestSend, ByVal data As IEnumerable(Of Byte))
        Dim oReceiver As HIDReceiver2012 = Nothing
        SyncLock _deviceReceiver
            ' The ID is trimmed to match how FromKeypad stored it.
            _deviceReceiver.TryGetValue(sDeviceID.Trim(), oReceiver)
        End SyncLock
        ' With no recorded receiver, the first receiver is used. With no receiver at all, nothing
        ' is sent and no error is reported.
        If oReceiver Is Nothing AndAlso _channelManager.RFReceivers.Count > 0 Then oReceiver = _channelManager.RFReceivers(0).Receiver
        If oReceiver IsNot Nothing Then oReceiver.SendNXT(sDeviceID.Trim(), eCommand, data.ToArray())
    End Sub

    Public Sub SendTestStartResponse(sDeviceID As String, bRequestVersion As Boolean, bHighStakes As Boolean, eStudentID As HIDDevice.StudentIDMode, eResults As HIDDevice.ResultsMode, eUserIDInput As HIDDevice.UserIDInput, eVersionInput As HIDDevice.VersionInput, bNameVerify As Boolean, bTimed As Boolean, bWipe As Boolean, iSeconds As Integer, eStart As HIDDevice.TestStartMode, iTestIndex As Integer)
        ' A check-in carries the test index in the value field and is never marked verified.
        Send(sDeviceID, NXTTestSend.ClickerCheckIn, Header(bRequestVersion, bHighStakes, eStudentID, eResults, eUserIDInput, eVersionInput, bNameVerify, bTimed, bWipe, iSeconds, False, eStart, iTestIndex))
    End Sub

    Public Sub SendTestVersionResponse(sDeviceID As String, bRequestVersion As Boolean, bHighStakes As Boolean, eStudentID As HIDDevice.StudentIDMode, eResults As HIDDevice.ResultsMode, eUserIDInput As HIDDevice.UserIDInput, eVersionInput As HIDDevice.VersionInput, bNameVerify As Boolean, bTimed As Boolean, bWipe As Boolean, iSeconds As Integer, bVerified As Boolean, iQuestionCount As Integer)
        ' Version and student ID replies carry the verified flag and the question count, with the
        ' start mode sent as 0.
        Send(sDeviceID, NXTTestSend.SendResponseTestVersion, Header(bRequestVersion, bHighStakes, eStudentID, eResults, eUserIDInput, eVersionInput, bNameVerify, bTimed, bWipe, iSeconds, bVerified, 0, iQuestionCount))
    End Sub

    Public Sub SendTestUserIDVerifyResponse(sDeviceID As String, bRequestVersion As Boolean, bHighStakes As Boolean, eStudentID As HIDDevice.StudentIDMode, eResults As HIDDevice.ResultsMode, eUserIDInput As HIDDevice.UserIDInput, eVersionInput As HIDDevice.VersionInput, bNameVerify As Boolean, bTimed As Boolean, bWipe As Boolean, iSeconds As Integer, bVerified As Boolean, iQuestionCount As Integer)
        Send(sDeviceID, NXTTestSend.SendResponseStudentID, Header(bRequestVersion, bHighStakes, eStudentID, eResults, eUserIDInput, eVersionInput, bNameVerify, bTimed, bWipe, iSeconds, bVerified, 0, iQuestionCount))
    End Sub

    Public Sub SendTestInfoResponse(sDeviceID As String, bRequestVersion As Boolean, bHighStakes As Boolean, eStudentID As HIDDevice.StudentIDMode, eResults As HIDDevice.ResultsMode, eUserIDInput As HIDDevice.UserIDInput, eVersionInput As HIDDevice.VersionInput, bNameVerify As Boolean, bTimed As Boolean, bWipe As Boolean, iSeconds As Integer, eStart As HIDDevice.TestStartMode, iQuestionCount As Integer)
        Send(sDeviceID, NXTTestSend.SendQuestionCount, Header(bRequestVersion, bHighStakes, eStudentID, eResults, eUserIDInput, eVersionInput, bNameVerify, bTimed, bWipe, iSeconds, False, eStart, iQuestionCount))
    End Sub

    Public Sub SendTestDescriptionResponse(sDeviceID As String, bRequestVersion As Boolean, bHighStakes As Boolean, eStudentID As HIDDevice.StudentIDMode, eResults As HIDDevice.ResultsMode, eUserIDInput As HIDDevice.UserIDInput, eVersionInput As HIDDevice.VersionInput, bNameVerify As Boolean, bTimed As Boolean, bWipe As Boolean, eStart As HIDDevice.TestStartMode, Description() As Byte)
        ' Seconds and the value field are zero here; the description bytes follow the 12-byte
        ' header.
        Dim data As List(Of Byte) = Header(bRequestVersion, bHighStakes, eStudentID, eResults, eUserIDInput, eVersionInput, bNameVerify, bTimed, bWipe, 0, False, eStart, 0)
        data.AddRange(Description)
        Send(sDeviceID, NXTTestSend.SendClickerQuestionsOpen, data)
    End Sub

    ''' <summary>The two 16-character lines a keypad shows when its test is done.</summary>
    Public Sub SendTestResults(sDeviceID As String, Row1() As Byte, Row2() As Byte)
        ' Row1 then Row2 in one payload; BuildStringDown makes each exactly 16 bytes.
        Send(sDeviceID, NXTTestSend.SendFinalMessage, Row1.Concat(Row2))
    End Sub

    ''' <summary>Block n (from 1) of a test's question layout: its number, the question count, then up to 16 question bytes.</summary>
    Public Sub SendTestBlock(sDeviceID As String, iBlock As Integer, Questions() As Byte)
        ' The block number keeps its low 8 bits, and the question count is capped at 255.
        Dim data As New List(Of Byte) From {CByte(iBlock And 255), CByte(Math.Min(Questions.Length, 255))}
        ' Block n takes questions (n − 1) × 16 onward, so block 3 carries questions 32 to 47, and
        ' block 0 is treated like block 1. A block past the end carries only the two leading
        ' bytes.
        data.AddRange(Questions.Skip((Math.Max(iBlock, 1) - 1) * 16).Take(16))
        Send(sDeviceID, NXTTestSend.TestBlock, data)
    End Sub
#End Region

#Region " From the receivers "
    ''' <summary>Runs an event on the sync object's thread when one is set, else here.</summary>
    Friend Sub Raise(ByVal a As Action)
        ' A local copy, so a concurrent ChangeSyncSource cannot swap the target between the check
        ' and the call.
        Dim oSync As ISynchronizeInvoke = _sync
        ' Invoke waits until the action has run on the sync thread. If the sync object is disposed
        ' or cannot invoke, the exception is caught and that event is dropped, so it never reaches
        ' the receiver or timer thread.
        Try
            If oSync IsNot Nothing AndAlso oSync.InvokeRequired Then
                oSync.Invoke(a, Nothing)
            Else
                a()
            End If
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
        End Try
    End Sub

    Friend Sub ReportError(ByVal eCode As TTResponseSourceCodes, ByVal sData As String)
        Raise(Sub()
                  ' Handlers may set the ByRef response, but nothing reads it afterwards.
                  Dim sResponse As String = ""
                  RaiseEvent ErrorMessage(eCode, sData, sResponse)
              End Sub)
    End Sub

    Friend Sub Attach(ByVal oReceiver As HIDReceiver2012)
        ' Messages (the logins) pass whenever a poll is open. Blocks, answers and sends also need
        ' _allowTest, which is read at the moment each event arrives.
        AddHandler oReceiver.TestMessage, Sub(s, e) FromKeypad(oReceiver, e, Sub() RaiseEvent NewTestMessage(e), True)
        AddHandler oReceiver.TestBlock, Sub(s, e) FromKeypad(oReceiver, e, Sub() RaiseEvent NewTestBlock(e), _allowTest)
        AddHandler oReceiver.TestResponse, Sub(s, e) FromKeypad(oReceiver, e, Sub() RaiseEvent NewTestResponse(e), _allowTest)
        AddHandler oReceiver.TestSend, Sub(s, e) FromKeypad(oReceiver, e, Sub() RaiseEvent NewTestSend(e), _allowTest)
        ' Plain key presses skip the poll check; HandleKey only needs a polling object and
        ' ListeningToMessages.
        AddHandler oReceiver.Response, Sub(s, e) HandleKey(e.DeviceID, e.Data)
        AddHandler oReceiver.Presentation, Sub(s, e)
                                                ' The event's parameters are ByRef, so the values
                                                ' are copied into locals; anything a handler writes
                                                ' back stays in these locals and never reaches e.
                                                Dim sSource As String = e.ReceiverID, sDevice As String = e.DeviceID, sData As String = e.Data
                                                If ListeningToMessages Then Raise(Sub() RaiseEvent NewPresentationData(sSource, sDevice, sData))
                                            End Sub
        ' Only feedback with status 0 is passed on, trimmed.
        AddHandler oReceiver.QuestionData, Sub(s, e) If ListeningToMessages AndAlso e.Status = 0 Then Raise(Sub() RaiseEvent NewFeedback(e.ReceiverID, e.DeviceID, e.Data.Trim()))
        AddHandler oReceiver.UserData, Sub(s, e)
                                            ' Two tabs are appended so there are always at least
                                            ' three parts: "Ann" + Tab + "Lee" gives "Ann", "Lee",
                                            ' "". Fields after the third are not passed on.
                                            Dim parts() As String = (e.Data & vbTab & vbTab).Split(ControlChars.Tab)
                                            If ListeningToMessages AndAlso AcceptUserData Then Raise(Sub() RaiseEvent NewUserData(e.ReceiverID, e.DeviceID, parts(0).Trim(), parts(1).Trim(), parts(2).Trim()))
                                        End Sub
        AddHandler oReceiver.SingleDigitTest, Sub(s, e)
                                                  ' Each character becomes its own trimmed string, so
                                                  ' a space answer becomes "".
                                                  Dim answers() As String = e.Data.Select(Function(c) c.ToString().Trim()).ToArray()
                                                  If ListeningToMessages AndAlso _polling AndAlso e.Status = 0 Then Raise(Sub() RaiseEvent NewTestData(e.ReceiverID, e.DeviceID, e.Control, answers))
                                              End Sub
        ' Raw traffic is passed on whether or not the source is listening or polling.
        AddHandler oReceiver.Incoming, Sub(d) Raise(Sub() RaiseEvent Incoming(d))
        AddHandler oReceiver.Outgoing, Sub(d) Raise(Sub() RaiseEvent Outgoing(d))
    End Sub

    ''' <summary>Test traffic of a keypad; blocks, answers and sends pass only once the test is open.</summary>
    Private Sub FromKeypad(ByVal oReceiver As HIDReceiver2012, ByVal e As NXTTestResponseEventArgs, ByVal a As Action, ByVal bPass As Boolean)
        SyncLock _deviceReceiver
            ' The receiver is recorded before the filter, so replies to a keypad go back through
            ' the receiver it spoke on even when its message is not raised.
            _deviceReceiver(e.DeviceId.Trim()) = oReceiver
        End SyncLock
        If ListeningToMessages AndAlso _polling AndAlso bPass Then Raise(a)
    End Sub

    ''' <summary>A plain key press goes to the polling object (the receiver test) when one is set.</summary>
    Friend Sub HandleKey(ByVal sDeviceID As String, ByVal sKey As String)
        ' A local copy, so a concurrent SetPollingObject cannot clear it between the test and the
        ' call.
        Dim oTarget As iTTPollingObject = _pollingObject
        If oTarget IsNot Nothing AndAlso ListeningToMessages Then oTarget.AddResponse(sDeviceID, sKey)
    End Sub

    Private Sub Tick(ByVal state As Object)
        ' Exchange returns the old value; 1 means an earlier tick (perhaps a slow UpdateDevices)
        ' is still running, so this one returns at once.
        If Threading.Interlocked.Exchange(_ticking, 1) = 1 Then Return
        Try
            Scan()
        Finally
            _ticking = 0
        End Try
    End Sub

    Private Sub Scan()
        If _simulation IsNot Nothing Then
            For Each sLine As String In _simulation.NewLines()
                ' Splits at the first space, comma or tab into at most two parts, so "1234 A"
                ' gives device "1234" and key "A". A line with no separator is skipped.
                Dim parts() As String = sLine.Split(New Char() {" "c, ","c, ControlChars.Tab}, 2, StringSplitOptions.RemoveEmptyEntries)
                If parts.Length = 2 Then HandleKey(parts(0), parts(1).Trim())
            Next
        End If
        Dim bLost As Boolean = _channelManager.RFReceivers.ToArray().Any(Function(r) Not r.Receiver.Connected)
        ' Rescans when asked to, when a receiver has disconnected, or when two seconds have passed
        ' since the last scan; at 500 ms a tick that is about every fourth tick.
        If _workNeeded OrElse bLost OrElse (Now - _lastScan).TotalSeconds >= 2 Then
            _workNeeded = False
            _lastScan = Now
            ' UpdateDevices adds receivers at the end of the list. While a poll is open, those
            ' past the earlier count are started so they join it.
            Dim iBefore As Integer = _channelManager.RFReceivers.Count
            _channelManager.UpdateDevices()
            If _polling AndAlso _channelManager.RFReceivers.Count > iBefore Then
                For Each oInfo As TPReceiverInfo In _channelManager.RFReceivers.Skip(iBefore).ToArray()
                    oInfo.Receiver.StartPolling()
                Next
            End If
        End If
    End Sub
#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped before the receivers are closed, so a later tick cannot reopen
        ' them.
        If _timer IsNot Nothing Then _timer.Dispose()
        _timer = Nothing
        _polling = False
        _channelManager.Close()
    End Sub

    ''' <summary>Lines appended to a text file since it was last read.</summary>
    Private Class SimulationFile
        Private ReadOnly _path As String
        Private _read As Long
        Public Sub New(sPath As String)
            _path = sPath
        End Sub
        Public Function NewLines() As String()
            ' A missing file yields no lines and keeps the read position.
            If Not IO.File.Exists(_path) Then Return New String() {}
            Using fs As New IO.FileStream(_path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                ' A file now shorter than the position read so far is read again from the start.
                If fs.Length < _read Then _read = 0
                fs.Seek(_read, IO.SeekOrigin.Begin)
                Dim sText As String = New IO.StreamReader(fs).ReadToEnd()
                ' Only text up to the last line feed is used; a partial last line waits for a
                ' later tick.
                Dim iEnd As Integer = sText.LastIndexOf(ControlChars.Lf)
                If iEnd < 0 Then Return New String() {}
                ' The position advances by the UTF-8 byte count of the text used, the
                ' StreamReader's default encoding. "1234 A" + CrLf + "5678 B" returns one line and
                ' adds 8, leaving "5678 B" for the next read.
                _read += Text.Encoding.UTF8.GetByteCount(sText.Substring(0, iEnd + 1))
                ' Splitting on both CR and LF, with empty entries removed, handles either line
                ' ending and drops blank lines.
                Return sText.Substring(0, iEnd + 1).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            End Using
        End Function
    End Class
End Class
