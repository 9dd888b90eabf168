' Stands for: the USB receiver and the keypads (response devices) it hears. It listens on
' 127.0.0.1 where the driver's HIDDevice looks for a receiver, sends the 65-byte reports keypads
' would send (report ID 0, length, kind, keypad ID, sub-command, 16 data bytes) and records every
' frame the driver sends back; replies to a keypad ('T' frames) are kept per keypad.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class ReceiverStandIn
    Implements IDisposable

    Public Const DefaultPort As Integer = 47065
    Public Const KindTestMessage As Byte = &HE1, KindTestBlock As Byte = &HE2, KindTestSend As Byte = &HE3, KindTestResponse As Byte = &HE4

    Public ReadOnly SerialNumber As String
    Public ReadOnly Port As Integer
    Public Property Channel As String = "041"
    Public Property Version As String = "21"
    ''' <summary>Every frame the driver sent, in order.</summary>
    Public ReadOnly Received As New List(Of Byte())
    ''' <summary>Receive options the driver switched on (mode byte).</summary>
    Public ReadOnly Modes As New HashSet(Of Byte)

    Private ReadOnly _listener As TcpListener
    Private _client As TcpClient
    Private _stream As NetworkStream
    Private ReadOnly _writeLock As New Object
    Private ReadOnly _replies As New Dictionary(Of String, List(Of Byte()))
    Private _running As Boolean = True

    Public Sub New(ByVal sSerial As String, Optional ByVal iPort As Integer = DefaultPort)
        SerialNumber = sSerial.PadLeft(6, "0"c).Substring(0, 6)
        Port = iPort
        _listener = New TcpListener(IPAddress.Loopback, iPort)
        _listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public ReadOnly Property Connected As Boolean
        Get
            Return _client IsNot Nothing AndAlso _client.Connected
        End Get
    End Property

    Private Sub Serve()
        While _running
            Try
                Dim c As TcpClient = _listener.AcceptTcpClient()
                _client = c
                _stream = c.GetStream()
                Dim id() As Byte = Text.Encoding.ASCII.GetBytes(SerialNumber)
                Report(AscW("S"c), id.Concat(New Byte() {&H20, &H12}).ToArray())
                Dim buf(64) As Byte
                While ReadReport(buf)
                    Dim frame(Math.Max(buf(1), 1) - 1) As Byte
                    Array.Copy(buf, 2, frame, 0, frame.Length)
                    Handle(frame)
                End While
            Catch ex As Exception
            End Try
            _client = Nothing
        End While
    End Sub

    Private Function ReadReport(buf() As Byte) As Boolean
        Dim got As Integer = 0
        While got < 65
            Dim n As Integer = _stream.Read(buf, got, 65 - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>What the receiver itself answers: its version and channel, a new channel, receive options.</summary>
    Private Sub Handle(frame() As Byte)
        SyncLock Received
            Received.Add(frame)
        End SyncLock
        Select Case ChrW(frame(1))
            Case "?"c
                Report(AscW("V"c), Text.Encoding.ASCII.GetBytes(Version))
                Report(AscW("C"c), Text.Encoding.ASCII.GetBytes(Channel))
            Case "H"c
                Channel = Text.Encoding.ASCII.GetString(frame, 2, 3)
                Report(AscW("C"c), Text.Encoding.ASCII.GetBytes(Channel))
            Case "M"c
                SyncLock Modes
                    If frame(2) = 0 Then Modes.Clear() Else If frame(3) = 1 Then Modes.Add(frame(2)) Else Modes.Remove(frame(2))
                End SyncLock
            Case "T"c
                Dim sKeypad As String = Text.Encoding.ASCII.GetString(frame, 2, 6)
                SyncLock _replies
                    If Not _replies.ContainsKey(sKeypad) Then _replies(sKeypad) = New List(Of Byte())
                    _replies(sKeypad).Add(frame.Skip(8).Take(frame.Length - 9).ToArray())
                End SyncLock
        End Select
    End Sub

    ''' <summary>Sends one report: ID 0, length, kind, then the bytes from position 3 on.</summary>
    Public Sub Report(ByVal kind As Integer, ByVal body() As Byte)
        Dim r(64) As Byte
        r(1) = CByte(Math.Min(body.Length + 1, 63))
        r(2) = CByte(kind)
        Array.Copy(body, 0, r, 3, Math.Min(body.Length, 62))
        SyncLock _writeLock
            If _stream IsNot Nothing Then _stream.Write(r, 0, 65)
        End SyncLock
    End Sub

    ''' <summary>A keypad report: keypad ID (6), two sub bytes, 16 data bytes.</summary>
    Public Sub KeypadReport(ByVal kind As Byte, ByVal sKeypad As String, ByVal b9 As Byte, ByVal b10 As Byte, ByVal data() As Byte)
        Dim body(23) As Byte
        Dim id() As Byte = Text.Encoding.ASCII.GetBytes(sKeypad.PadLeft(6, "0"c))
        Array.Copy(id, body, 6)
        body(6) = b9 : body(7) = b10
        Array.Copy(data, 0, body, 8, Math.Min(data.Length, 16))
        Report(kind, body)
    End Sub

    ''' <summary>The replies (command byte first) a keypad has had, taken out of the list.</summary>
    Public Function TakeReplies(ByVal sKeypad As String) As List(Of Byte())
        SyncLock _replies
            Dim key As String = sKeypad.PadLeft(6, "0"c)
            If Not _replies.ContainsKey(key) Then Return New List(Of Byte())
            Dim l = _replies(key)
            _replies.Remove(key)
            Return l
        End SyncLock
    End Function

    ''' <summary>Waits for the keypad's next reply with this command byte; Nothing after the timeout.</summary>
    Public Function WaitReply(ByVal sKeypad As String, ByVal command As Byte, Optional ByVal timeoutMs As Integer = 5000) As Byte()
        Dim key As String = sKeypad.PadLeft(6, "0"c)
        Dim until As DateTime = Now.AddMilliseconds(timeoutMs)
        Do
            SyncLock _replies
                If _replies.ContainsKey(key) Then
                    Dim r = _replies(key).FirstOrDefault(Function(x) x(0) = command)
                    If r IsNot Nothing Then _replies(key).Remove(r) : Return r.Skip(1).ToArray()
                End If
            End SyncLock
            Thread.Sleep(10)
        Loop While Now < until
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _running = False
        _listener.Stop()
        Try
            If _client IsNot Nothing Then _client.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
