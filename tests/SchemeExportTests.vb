Imports System.IO
Imports System.Xml
Imports Lorvonia.Repository
Imports Turning.TTCore.TTImport
Imports Turning.TTSessionLibrary
Imports Xunit

''' <summary>Export by scheme: a session's responses written one line per course participant.</summary>
<Collection("Repository")>
Public Class SchemeExportTests

    ''' <summary>
    ''' Wraps the given columns in one scheme with ";" as the delimiter and "'" as the qualifier, so
    ''' every field in the expected strings reads 'value' and fields are separated by semicolons.
    ''' The assert makes a scheme that fails to load stop here rather than inside the export.
    ''' </summary>
    Private Shared Function Scheme(columns As String) As TTExportScheme
        Dim doc As New XmlDocument
        doc.LoadXml("<Schemes><ExportScheme Id=""g"" Name=""Grades"" Extension=""txt"" Delimiter="";"" Qualifier=""'"">" & columns & "</ExportScheme></Schemes>")
        Dim s As New TTExportScheme
        Assert.True(s.LoadFromXml(doc))
        Return s
    End Function

    ''' <summary>
    ''' Builds a course in a new temporary repository with two registered participants, where only
    ''' the first has a Section header, and a one-question session in which only the first device
    ''' answered "2".
    ''' </summary>
    Private Shared Function CourseWithSession() As TTCourse
        Dim root = Path.Combine(Path.GetTempPath(), "schemeexport-" & Guid.NewGuid().ToString("N"))
        Repository.SetPaths(Path.Combine(root, "Documents"), Path.Combine(root, "Data"))
        Repository.Initialize(Nothing, Nothing, New GuestUserAccount)
        Dim list As New TTParticipantList With {.Name = "Physics"}
        For Each row In {"1A2B3C|Ann|Lee|A", "4D5E6F|Bo|Kay|"}
            Dim f = row.Split("|"c)
            Dim p = list.AddParticipant()
            p.ID = Guid.NewGuid.ToString : p.FirstName = f(1) : p.LastName = f(2) : p.Register(f(0))
            ' An empty fourth field leaves the Section header unset, so the second participant has
            ' no value for it.
            If f(3) <> "" Then p.Header("Section") = f(3)
        Next
        list.AddHeader("Section")
        Dim course = Repository.CreateCourse(list, False)
        Dim session As New TTSession With {.Name = "Quiz", .ParticipantList = course.MasterList}
        session.FileName = Repository.SessionDirectory & "Quiz.tpzx"
        Dim q = DirectCast(session.AddQuestion(TTQuestionType.MultipleChoice), MultiChoiceQuestion)
        q.AddAnswer("x") : q.AddAnswer("y")
        q.AddResponse("1A2B3C", "2", Now)
        course.Info.AddSession(session)
        Return course
    End Function

    <Fact>
    Public Sub ExportWritesALinePerParticipantAndSkipsMissingFields()
        Dim course = CourseWithSession()
        ' Type 3 header columns write their Value as literal text. The expected line shows what
        ' the data columns produce: 0/0 gives the device ID, 0/7 gives "Last, First", and 4/1
        ' gives the answer to question 1.
        Dim exp As New SessionSchemeExporter(course, course.Sessions(0), Scheme(
            "<HeaderColumn Type=""3"" Value=""id"" /><HeaderColumn Type=""3"" Value=""name"" /><HeaderColumn Type=""3"" Value=""q1"" />" &
            "<Column Type=""0"" Value=""0"" /><Column Type=""0"" Value=""7"" /><Column Type=""4"" Value=""1"" />"))
        Assert.Equal(SessionSchemeExporter.ExportResult.Success, exp.ExportSession())
        ' Lines are joined with "|" for the comparison. The participant who did not answer still
        ' gets a line, with an empty qualified field, so nothing is skipped.
        Assert.Equal("'id';'name';'q1'|'1A2B3C';'Lee, Ann';'2'|'4D5E6F';'Kay, Bo';''", exp.ExportString.TrimEnd().Replace(vbCrLf, "|"))
        Assert.False(exp.ParticipantsSkipped)

        ' The second participant has no Section, so that participant's whole line is left out and
        ' ParticipantsSkipped is set. Only the first participant's first name and section remain.
        exp = New SessionSchemeExporter(course, course.Sessions(0), Scheme("<Column Type=""0"" Value=""2"" /><Column Type=""1"" Value=""Section"" />"))
        Assert.Equal(SessionSchemeExporter.ExportResult.Success, exp.ExportSession())
        Assert.Equal("'Ann';'A'", exp.ExportString.TrimEnd())
        Assert.True(exp.ParticipantsSkipped)
    End Sub
End Class
