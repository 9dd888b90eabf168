' Collects unmanaged courses across pages. Load deserializes one JSON page, appends its courses in
' order to unmanagedCourses and takes over that page's maxResults, so CurrentCount grows with each
' page. Unlike the session response, it passes no date converter.
Imports Newtonsoft.Json

Friend Class GetUnmanagedCoursesResponse
    Inherits LorvoniaApi.PagingModel
    Public unmanagedCourses As List(Of RosterServer.UnmanagedCourse)

    Public Overrides ReadOnly Property CurrentCount As Integer
        Get
            Return unmanagedCourses.Count
        End Get
    End Property

    Public Overrides Sub Load(additionalData As String)
        Dim page As GetUnmanagedCoursesResponse = JsonConvert.DeserializeObject(Of GetUnmanagedCoursesResponse)(additionalData)
        For Each course As RosterServer.UnmanagedCourse In page.unmanagedCourses
            Me.unmanagedCourses.Add(course)
        Next
        Me.paginginfo.maxResults = page.paginginfo.maxResults
    End Sub
End Class
