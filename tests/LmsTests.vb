Imports Turning.TTSessionLibrary
Imports Xunit

' The LMS library: a grade upload sends the grades of licensed participants only.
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
End Class
