' Stands for: one response keypad taking a self-paced test through the receiver stand-in. Each
' step sends the report the keypad sends and reads the driver's reply the way the keypad does.
Public Class Keypad
    Public Const CheckIn As Byte = &HF1, VersionReply As Byte = &HF2, StudentID As Byte = &HF3, QuestionCount As Byte = &HF4,
        Description As Byte = &HF5, StartTest As Byte = &HF7, TestComplete As Byte = &HF8, FinalMessage As Byte = &HF9, TestBlock As Byte = &HFB, SendAck As Byte = &H76

    Private ReadOnly _receiver As ReceiverStandIn
    Public ReadOnly ID As String
    Public Property LastTestIndex As Integer
    Public Property Language As String = "ENG"

    ''' <summary>The last reply's settings (see the response source's reply header).</summary>
    Public Class Settings
        Public RequestVersion, HighStakes, NameVerify, Timed, Wipe, Verified As Boolean
        Public StudentIDMode, ResultsMode, UserIDInput, VersionInput, StartMode As Integer
        Public Seconds, Value As Integer
        Public Text As String = ""
        Public Sub New(d() As Byte)
            RequestVersion = (d(0) And 1) <> 0 : HighStakes = (d(0) And 2) <> 0 : NameVerify = (d(0) And 4) <> 0
            Timed = (d(0) And 8) <> 0 : Wipe = (d(0) And 16) <> 0 : Verified = (d(0) And 32) <> 0
            StudentIDMode = d(1) : ResultsMode = d(2) : UserIDInput = d(3) : VersionInput = d(4) : StartMode = d(5)
            Seconds = d(6) * 65536 + d(7) * 256 + d(8)
            Value = d(9) * 65536 + d(10) * 256 + d(11)
            If d.Length > 12 Then Text = System.Text.Encoding.ASCII.GetString(d, 12, d.Length - 12).TrimEnd()
        End Sub
    End Class

    Public Sub New(ByVal oReceiver As ReceiverStandIn, ByVal sID As String)
        _receiver = oReceiver
        ID = sID
    End Sub

    Private Function Message(ByVal subCommand As Byte, ByVal data() As Byte, Optional ByVal timeoutMs As Integer = 5000) As Settings
        _receiver.KeypadReport(ReceiverStandIn.KindTestMessage, ID, subCommand, 0, data)
        Dim r() As Byte = _receiver.WaitReply(ID, subCommand, timeoutMs)
        If r Is Nothing Then Return Nothing
        Return New Settings(r)
    End Function

    Private Shared Function Text16(s As String) As Byte()
        Return System.Text.Encoding.ASCII.GetBytes(s.PadRight(16).Substring(0, 16))
    End Function

    ''' <summary>Check-in: the last test index (6 digits at 2), the keypad version (8-10) and language (11-13).</summary>
    Public Function DoCheckIn() As Settings
        Dim d(15) As Byte
        Dim idx() As Byte = System.Text.Encoding.ASCII.GetBytes(LastTestIndex.ToString("000000"))
        Array.Copy(idx, 0, d, 2, 6)
        d(8) = 1 : d(9) = 0 : d(10) = 0
        Array.Copy(System.Text.Encoding.ASCII.GetBytes(Language), 0, d, 11, 3)
        Dim s As Settings = Message(CheckIn, d)
        If s IsNot Nothing Then LastTestIndex = s.Value
        Return s
    End Function

    Public Function SendStudentID(ByVal sUserID As String) As Settings
        Return Message(StudentID, Text16(sUserID))
    End Function

    Public Function SendVersion(ByVal sVersion As String) As Settings
        Return Message(VersionReply, Text16(sVersion))
    End Function

    Public Function AskQuestionCount() As Settings
        Return Message(QuestionCount, Text16(""))
    End Function

    Public Function AskDescription() As Settings
        Return Message(Description, Text16(""))
    End Function

    Public Sub Start()
        _receiver.KeypadReport(ReceiverStandIn.KindTestMessage, ID, StartTest, 0, Text16(""))
    End Sub

    Public Sub Complete()
        _receiver.KeypadReport(ReceiverStandIn.KindTestMessage, ID, TestComplete, 0, Text16(""))
    End Sub

    ''' <summary>The two lines the keypad shows at the end.</summary>
    Public Function AskFinalMessage() As String
        _receiver.KeypadReport(ReceiverStandIn.KindTestMessage, ID, FinalMessage, 0, Text16(""))
        Dim r() As Byte = _receiver.WaitReply(ID, FinalMessage)
        If r Is Nothing Then Return Nothing
        Return (System.Text.Encoding.ASCII.GetString(r, 0, 16).TrimEnd() & " " & System.Text.Encoding.ASCII.GetString(r, 16, r.Length - 16).Trim()).Trim()
    End Function

    ''' <summary>The question layout, block by block (16 questions a block); Nothing while the test is not open.</summary>
    Public Function AskLayout(Optional ByVal timeoutMs As Integer = 2000) As Byte()
        Dim layout As New List(Of Byte)
        Dim block As Integer = 1
        Do
            Dim d(15) As Byte
            d(0) = CByte(block)
            _receiver.KeypadReport(ReceiverStandIn.KindTestBlock, ID, 0, 0, d)
            Dim r() As Byte = _receiver.WaitReply(ID, TestBlock, timeoutMs)
            If r Is Nothing Then Return Nothing
            layout.AddRange(r.Skip(2))
            If layout.Count >= r(1) OrElse r.Length <= 2 Then Return layout.Take(r(1)).ToArray()
            block += 1
        Loop
    End Function

    ''' <summary>One answer as it is keyed (question numbers from 1).</summary>
    Public Sub Answer(ByVal iQuestion As Integer, ByVal sAnswer As String)
        _receiver.KeypadReport(ReceiverStandIn.KindTestResponse, ID, &HF1, CByte(iQuestion), Text16(sAnswer))
    End Sub

    ''' <summary>
    ''' Sends the whole test: the answers joined by byte 28 in 16-byte packets after a first packet
    ''' with the length (4 hex digits) and a code, then a last packet with the byte sum; true when
    ''' the driver acknowledged it.
    ''' </summary>
    Public Function SendTest(ByVal answers() As String, Optional ByVal sCode As String = "000000") As Boolean
        Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(String.Join(ChrW(28), answers))
        _receiver.KeypadReport(ReceiverStandIn.KindTestSend, ID, 0, 0, System.Text.Encoding.ASCII.GetBytes(data.Length.ToString("X4") & sCode.PadRight(6).Substring(0, 6)))
        Dim n As Integer = 0
        For i As Integer = 0 To data.Length - 1 Step 16
            n += 1
            _receiver.KeypadReport(ReceiverStandIn.KindTestSend, ID, CByte(n \ 256), CByte(n Mod 256), data.Skip(i).Take(16).ToArray())
        Next
        Dim last(15) As Byte
        last(3) = CByte(data.Sum(Function(b) CInt(b)) Mod 256)
        _receiver.KeypadReport(ReceiverStandIn.KindTestSend, ID, 255, 255, last)
        Dim ack() As Byte = _receiver.WaitReply(ID, SendAck)
        Return ack IsNot Nothing AndAlso ack(0) = 1
    End Function
End Class
