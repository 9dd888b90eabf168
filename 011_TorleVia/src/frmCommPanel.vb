''' <summary>
''' Logs the raw bytes sent and received by a response source, and offers buttons that push
''' simulated device messages into ResponseDevices. Each Incoming or Outgoing event wraps its
''' payload in a Comm and enqueues it while holding a one-slot semaphore. The timer drains that
''' queue on the UI thread and formats each entry into a StringBuilder. The text box shows that
''' buffer only when Display is pressed. Closing the form clears the WithEvents source, which
''' unhooks its handlers.
''' </summary>
Public Class frmCommPanel

    ''' <summary>
    ''' One logged message: its direction, its raw bytes and the milliseconds since the previous
    ''' Comm was built.
    ''' </summary>
    Private Class Comm
        Public Incoming As Boolean
        Public Data As Byte()
        Public Time As Long
        ''' <summary>
        ''' Shared by all instances and reset in each constructor, so Time is the gap between
        ''' consecutive messages rather than an offset from one fixed start.
        ''' </summary>
        Private Shared StartTime As DateTime = Now

        Public Sub New(ByVal InStatus As Boolean, ByVal ByteData As Byte())
            Incoming = InStatus
            Data = ByteData
            Time = CLng((Now - StartTime).TotalMilliseconds())
            StartTime = Now
        End Sub
    End Class

    ''' <summary>
    ''' Holds the latest form made by Create; each call builds a new window and replaces this
    ''' reference.
    ''' </summary>
    Private Shared oForm As frmCommPanel
    Public Shared Sub Create(ByVal oRS As Turning.TTResponseSources.TTResponseSource)
        oForm = New frmCommPanel()
        ' Assigning the WithEvents field attaches the Incoming and Outgoing handlers below.
        oForm.ResponseSource = oRS
        oForm.Show()
    End Sub

    Private Sub frmCommPanel_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ResponseSource = Nothing
    End Sub

    Private oSB As New System.Text.StringBuilder(50000)
    Private Index As Integer = 0
    Private WithEvents ResponseSource As Turning.TTResponseSources.TTResponseSource
    Private DataQueue As New Queue(Of Comm)
    Private oLock As New Threading.Semaphore(1, 1)
    Private MaxDeviceId As Integer = 200

    ''' <summary>
    ''' Example: index 3, incoming, Time 12 and bytes {5, 255} give "    3.  IN     12 05 FF".
    ''' </summary>
    Private Sub AddLine(ByVal Index As Integer, ByVal MyComm As Comm, ByVal oBuilder As System.Text.StringBuilder)
        oBuilder.Append(Index.ToString.PadLeft(5, " "c))
        If MyComm.Incoming = True Then
            oBuilder.Append(".  IN")
        Else
            oBuilder.Append(". OUT")
        End If
        oBuilder.Append(MyComm.Time.ToString.PadLeft(7, " "c))
        For Each b As Byte In MyComm.Data
            ' Hex adds no leading zero, so values below 16 are padded by hand to keep two digits
            ' per byte.
            If b < 16 Then
                oBuilder.Append(" 0" & Hex(b))
            Else
                oBuilder.Append(" " & Hex(b))
            End If
        Next
        oBuilder.Append(ControlChars.CrLf)
    End Sub

    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        ' Count is read outside the lock and only Dequeue is guarded; items enqueued while this
        ' loop runs are handled in the same tick.
        While DataQueue.Count > 0
            Index = Index + 1
            oLock.WaitOne()
            Dim MyComm As Comm = DataQueue.Dequeue()
            oLock.Release()
            AddLine(Index, MyComm, oSB)
            ' Yields to the message loop so a large backlog does not freeze the window.
            Application.DoEvents()
        End While
    End Sub

    Private Sub ResponseSource_Incoming(ByVal Data() As Byte) Handles ResponseSource.Incoming
        oLock.WaitOne()
        DataQueue.Enqueue(New Comm(True, Data))
        oLock.Release()
    End Sub

    Private Sub ResponseSource_Outgoing(ByVal Data() As Byte) Handles ResponseSource.Outgoing
        oLock.WaitOne()
        DataQueue.Enqueue(New Comm(False, Data))
        oLock.Release()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtLog.Clear()
        ' Only the buffer and the text box are reset; Index keeps counting, so numbering continues
        ' after a clear.
        oSB = New System.Text.StringBuilder(10000)
    End Sub

    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        ' The text box is a snapshot; later traffic appears only after the next press.
        txtLog.Text = oSB.ToString
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Dim Data(15) As Byte
        Dim oTime As DateTime
        Data(11) = AscW("E"c)
        Data(12) = AscW("N"c)
        Data(13) = AscW("G"c)
        Data(8) = &H1
        Data(9) = &H1
        Data(10) = &H1
        oTime = Now()

        ' Five passes over device ids 100000 to MaxDeviceId send check-in, student ID, question
        ' count, questions-open and a test block; every pass after the first uses each id's own
        ' digits as the payload.
        For i As Integer = 100000 To MaxDeviceId
            ResponseDevices.m_oResponseSource_NewTestMessage(New NXTTestResponseEventArgs("SIM", CStr(i), Data, NXTTestSend.ClickerCheckIn, 1))
            Application.DoEvents()
        Next

        oTime = Now()
        For i As Integer = 100000 To MaxDeviceId
            ResponseDevices.m_oResponseSource_NewTestMessage(New NXTTestResponseEventArgs("SIM", CStr(i), System.Text.Encoding.ASCII.GetBytes(CStr(i)), NXTTestSend.SendResponseStudentID, 1))
            Application.DoEvents()
        Next

        oTime = Now()
        For i As Integer = 100000 To MaxDeviceId
            ResponseDevices.m_oResponseSource_NewTestMessage(New NXTTestResponseEventArgs("SIM", CStr(i), System.Text.Encoding.ASCII.GetBytes(CStr(i)), NXTTestSend.SendQuestionCount, 1))
            Application.DoEvents()
        Next

        oTime = Now()
        For i As Integer = 100000 To MaxDeviceId
            ResponseDevices.m_oResponseSource_NewTestMessage(New NXTTestResponseEventArgs("SIM", CStr(i), System.Text.Encoding.ASCII.GetBytes(CStr(i)), NXTTestSend.SendClickerQuestionsOpen, 1))
            Application.DoEvents()
        Next

        oTime = Now()
        For i As Integer = 100000 To MaxDeviceId
            ResponseDevices.m_oResponseSource_NewTestBlock(New NXTTestResponseEventArgs("SIM", CStr(i), System.Text.Encoding.ASCII.GetBytes(CStr(i)), 1, 1))
            Application.DoEvents()
        Next
    End Sub

    Private Sub btnTestResponses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestResponses.Click
        Dim Data(15) As Byte
        Dim oTime As DateTime
        Data(11) = AscW("E"c)
        Data(12) = AscW("N"c)
        Data(13) = AscW("G"c)
        Data(8) = &H1
        Data(9) = &H1
        Data(10) = &H1

        ' Twenty rounds per device; round r sends the ASCII answer r Mod 5 + 1 and passes r + 1,
        ' so round 0 sends "1" and round 7 sends "3".
        For Responses As Integer = 0 To 19
            oTime = Now()
            For i As Integer = 100000 To MaxDeviceId
                Data = System.Text.Encoding.ASCII.GetBytes(CStr(Responses Mod 5 + 1))
                ResponseDevices.m_oResponseSource_NewTestResponse(New NXTTestResponseEventArgs("SIM", CStr(i), Data, &HF1, Responses + 1))
            Next
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sResponse As String = "1"
        For Responses As Integer = 1 To 19
            ' Joins twenty answers with character 28, "1" then 2, 3, 4, 5, 1 and so on, giving 20
            ' digits plus 19 separators, or 39 bytes; that length goes with each send.
            sResponse = sResponse & Chr(28) & CStr(Responses Mod 5 + 1)
        Next
        Dim Data() As Byte = System.Text.Encoding.ASCII.GetBytes(sResponse)
        Dim oTime As DateTime = Now()
        For i As Integer = 100000 To MaxDeviceId
            ResponseDevices.m_oResponseSource_NewTestSend(New NXTTestResponseEventArgs("SIM", CStr(i), Data, &HF1, Data.Length))
            Application.DoEvents()
        Next
    End Sub

    Private Sub TtNumericBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TtNumericBox1.TextChanged
        ' A box value of N covers ids 100000 to 100000 + N - 1, so 30 gives 100029. Until the box
        ' changes, MaxDeviceId is 200, below the loop start, so the test loops do not run.
        MaxDeviceId = CInt(100000 + TtNumericBox1.Value - 1)
    End Sub
End Class
