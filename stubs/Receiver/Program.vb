' Stands for: the USB receiver plugged in, with keypads taking a self-paced test. Run:
'   Receiver [port] [keypadID:userID:answer,answer,... ...]
' It waits for the driver to open the receiver, lets each keypad log in, waits until the test is
' opened, sends its answers and the whole test, prints what the keypad shows, and writes every
' frame the driver sent to receiver-log.txt.
    Module Program
        Sub Main(args() As String)
            Dim iPort As Integer = ReceiverStandIn.DefaultPort
            Dim keypads As New List(Of String)
            For Each a As String In args
                If IsNumeric(a) Then iPort = CInt(a) Else keypads.Add(a)
            Next
            Using r As New ReceiverStandIn("123456", iPort)
                Console.WriteLine("Receiver 123456 on 127.0.0.1:" & iPort & ", channel " & r.Channel)
                While Not r.Connected
                    Threading.Thread.Sleep(200)
                End While
                Console.WriteLine("Opened by the driver.")
                Dim tasks As New List(Of Threading.Tasks.Task)
                For Each k As String In keypads
                    Dim parts() As String = k.Split(":"c)
                    tasks.Add(Threading.Tasks.Task.Run(Sub() TakeTest(r, parts(0), If(parts.Length > 1, parts(1), ""), If(parts.Length > 2, parts(2).Split(","c), New String() {}))))
                Next
                Threading.Tasks.Task.WaitAll(tasks.ToArray())
                Console.WriteLine("Press Enter to unplug the receiver.")
                Console.ReadLine()
                IO.File.WriteAllLines("receiver-log.txt", r.Received.Select(Function(f) BitConverter.ToString(f)).ToArray())
            End Using
        End Sub

        Private Sub TakeTest(r As ReceiverStandIn, sID As String, sUser As String, answers() As String)
            Dim k As New Keypad(r, sID)
            Dim s As Keypad.Settings = k.DoCheckIn()
            While s Is Nothing
                s = k.DoCheckIn()
            End While
            If s.StudentIDMode <> 0 Then s = k.SendStudentID(sUser)
            Console.WriteLine(sID & ": logged in" & If(s IsNot Nothing AndAlso s.Verified, " (ID verified)", ""))
            k.AskQuestionCount()
            k.AskDescription()
            Dim layout() As Byte = k.AskLayout()
            While layout Is Nothing
                layout = k.AskLayout()
            End While
            k.Start()
            For i As Integer = 0 To answers.Length - 1
                k.Answer(i + 1, answers(i))
            Next
            Console.WriteLine(sID & ": test " & If(k.SendTest(answers), "sent", "NOT acknowledged"))
            k.Complete()
            Console.WriteLine(sID & ": " & k.AskFinalMessage())
        End Sub
    End Module
