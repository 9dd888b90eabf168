Imports System.IO
Imports Turning.TTSessionLibrary
Imports Xunit

' The LMS library: a grade upload sends the grades of licensed participants only. Part 006's
' Context client, through its example program, against the Context stand-in.
Public Class LmsTests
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
