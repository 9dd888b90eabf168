Imports Turning.TTSessionLibrary

Partial Public Class TTCourseInfo
    ''' <summary>
    ''' A manual grade column: a session file of type Manual, with no questions, whose points are typed
    ''' in. Every roster participant starts at 0 points (TTManualMetadata.Update).
    ''' </summary>
    Public Function AddManual(name As String, description As String, maxPoints As Double, participationPoints As Double, created As Date) As TTSessionInfo
        Dim meta As New TTManualMetadata With {.Name = name, .Description = description, .ParticipationPoints = participationPoints,
                                               .DateCreated = created, .SessionType = TTSessionType.Manual}
        meta.OverrideMaxPoints(maxPoints)
        meta.Update(OpenCourse)
        Dim plain = String.Concat(name.Where(Function(c) Not IO.Path.GetInvalidFileNameChars.Contains(c))).Trim
        Dim session As New TTSession With {.Name = name, .SessionType = TTSessionType.Manual, .MetaData = meta, .RepositoryID = Guid.NewGuid.ToString,
            .FileName = TTDirectory.FreeFileName(Repository.SessionDirectory & If(plain = "", "Manual", plain) & ".tpzx")}
        Return AddSession(session)
    End Function
End Class
