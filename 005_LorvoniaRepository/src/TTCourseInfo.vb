Imports System.ComponentModel
Imports Turning.TTSessionLibrary

''' <summary>
''' A course as the repository lists it (courses.dat): name, kind, dates and its sessions. Its
''' participant lists and grades (TTCourse) are read from the course file when first asked for.
''' </summary>
Partial Public Class TTCourseInfo
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Many names share one value and cannot be told apart at run time. For example, Local and
    ''' Repository are both 0, so comparing with either gives the same result.
    ''' </summary>
    Public Enum TTCourseType
        Local = 0
        Course = 0
        TTCourse = 0
        OfflineCourse = 0
        STANDARD_COURSE = 0
        Normal = 0
        MASTER_COURSE = 0
        Repository = 0
        CloudNotSynced = 1
        CloudSynced = 2
        CloudCourse = 2
        OnlineCourse = 2
        AccountCourse = 2
        TurningAccount = 2
        Import = 2
        eCourse = 2
        Hosted = 2
        TurningNX = 2
        Category = 3
        SPECIAL_COURSE = 3
        LibraryCourse = 4
        Deleted = 5
        LMSCourse_Hidden = 6
        Student = 7
        Learner = 7
        LoginClass = 7
        Club = 7
    End Enum

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Shared by all courses. CountTotalUpdateCount raises it after recomputing _totalUpdateCount.
    ''' </summary>
    Public Shared Event UpdateCountChanged()

    ''' <summary>
    ''' Each new info gets its own GUID. SetCourseId replaces it, for example when a course is read
    ''' from the list.
    ''' </summary>
    Friend _courseId As Guid = Guid.NewGuid
    Friend _name As String
    Friend _courseType As TTCourseType = TTCourseType.Local
    Friend _dateCreated As Date = Now
    Friend _dateModified As Date = Now
    Friend _lastUpdated As Date
    Friend _participantCount As Integer
    ''' <summary>
    ''' IsUptodate compares these two fields. Update sets both to the roster's sync key, and
    ''' ConvertToLocal clears both.
    ''' </summary>
    Friend _currentSync As String
    Friend _lastSync As String
    Friend _isSpecial As Boolean
    Friend _sessions As New List(Of TTSessionInfo)
    ''' <summary>
    ''' Set by CalculateAllUpdatableScores, DirtyTotalUploads and FixUpdateCount. It decides
    ''' TotalColumnRequiresUpload and adds to the repository total.
    ''' </summary>
    Friend _updateCount As Integer
    ''' <summary>
    ''' Stays Nothing until OpenCourse loads the course file or SetCourse supplies a course.
    ''' </summary>
    Private _course As TTCourse
    Private _isSelected As Boolean
    Private _isExpanded As Boolean

    Private Shared _totalUpdateCount As Integer

    Public Property Name As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
            ' Updates the master list's name only when the course is loaded. Otherwise the list
            ' keeps the name stored in its file until it is next loaded and renamed.
            If _course IsNot Nothing Then _course.MasterList.Name = value
            Changed("Name")
        End Set
    End Property
    Public ReadOnly Property CourseID As Guid
        Get
            Return _courseId
        End Get
    End Property
    Friend Sub SetCourseId(id As Guid)
        _courseId = id
    End Sub
    Public ReadOnly Property CourseType As TTCourseType
        Get
            Return _courseType
        End Get
    End Property
    Public ReadOnly Property IsSpecialCourse As Boolean
        Get
            Return _isSpecial
        End Get
    End Property
    Public ReadOnly Property DateCreated As Date
        Get
            Return _dateCreated
        End Get
    End Property
    Public ReadOnly Property DateModified As Date
        Get
            Return _dateModified
        End Get
    End Property
    Public ReadOnly Property LastUpdated As Date
        Get
            Return _lastUpdated
        End Get
    End Property
    Public ReadOnly Property ParticipantCount As Integer
        Get
            ' While the course is not loaded, the cached count from courses.dat is returned, so no
            ' file is read.
            Return If(_course Is Nothing, _participantCount, _course.MasterList.Count)
        End Get
    End Property
    Public ReadOnly Property IsUptodate As Boolean
        Get
            ' Two Nothing keys compare equal, so a course converted to local counts as up to date.
            Return _courseType <> TTCourseType.CloudNotSynced AndAlso String.Equals(_currentSync, _lastSync)
        End Get
    End Property
    Public Property IsExpanded As Boolean
        Get
            Return _isExpanded
        End Get
        Set(value As Boolean)
            _isExpanded = value
            Changed("IsExpanded")
        End Set
    End Property
    Public Property IsSelected As Boolean
        Get
            Return _isSelected
        End Get
        Set(value As Boolean)
            _isSelected = value
            Changed("IsSelected")
        End Set
    End Property

    Public ReadOnly Property Sessions As List(Of TTSessionInfo)
        Get
            Return _sessions
        End Get
    End Property
    Public ReadOnly Property SessionCount As Integer
        Get
            Return _sessions.Count
        End Get
    End Property
    ''' <summary>The sessions that count for grades (not excluded).</summary>
    Public ReadOnly Property ActiveSessions As List(Of TTSessionInfo)
        Get
            ' Sessions with no metadata count as active here, while ManualSessionCount counts them
            ' as not manual.
            Return _sessions.Where(Function(s) s.Metadata Is Nothing OrElse Not s.Metadata.IsExcluded).ToList
        End Get
    End Property
    Public ReadOnly Property ActiveSessionCount As Integer
        Get
            Return ActiveSessions.Count
        End Get
    End Property
    Public Function ActiveSession(index As Integer) As TTSessionInfo
        Return ActiveSessions(index)
    End Function
    Public ReadOnly Property ManualSessionCount As Integer
        Get
            Return _sessions.Where(Function(s) s.Metadata IsNot Nothing AndAlso s.Metadata.IsManual).Count
        End Get
    End Property
    Public Function Session(repositoryId As Object) As TTSessionInfo
        Dim id = TurningFileIO.ParseId(repositoryId)
        Return _sessions.FirstOrDefault(Function(s) s.RepositoryID = id)
    End Function

    ''' <summary>The course's lists and grades, read from its file the first time.</summary>
    Public ReadOnly Property OpenCourse As TTCourse
        Get
            ' The first call decrypts and reads the course file. Load also gives each listed
            ' session info its metadata.
            If _course Is Nothing Then _course = TTCourse.Load(Me)
            Return _course
        End Get
    End Property
    Friend Sub SetCourse(course As TTCourse)
        _course = course
    End Sub

    ''' <summary>Saves the session into its file (when it has none yet) and lists it in this course.</summary>
    Public Function AddSession(session As TTSession) As TTSessionInfo
        If session.MetaData Is Nothing Then session.MetaData = session.UpdateMetaData()
        ' Listed under the session's name: an import that renames a copy leaves the metadata's name as it was.
        If Not String.IsNullOrEmpty(session.Name) Then session.MetaData.Name = session.Name
        ' The file is saved when it is missing or when the repository knows no file at that path.
        ' A failed save returns Nothing before anything is listed.
        If Not IO.File.Exists(session.FileName) OrElse Repository.FindRepositoryFileByPath(session.FileName) Is Nothing Then
            If Not TurningFileIO.SaveSessionFile(session, session.MetaData, session.FileName, False) Then Return Nothing
        End If
        Dim id = TurningFileIO.ParseId(session.RepositoryID)
        Dim existing = Me.Session(id)
        ' A session with the same id is removed and then appended at the end of this list, while
        ' ReplaceMetadata keeps its place in the course's order.
        If existing IsNot Nothing Then _sessions.Remove(existing)
        ' Sets the parsed id on the metadata so the course's key and the metadata's own id agree.
        session.MetaData.RepositoryGUID = id
        Dim info As New TTSessionInfo(Me, id, session.FileName, session.MetaData)
        _sessions.Add(info)
        OpenCourse.ReplaceMetadata(id, session.MetaData)
        _dateModified = Now
        ' The course file is written first, then the course list, so both hold the new session.
        OpenCourse.SaveFile()
        Save()
        Changed("Sessions")
        Return info
    End Function

    ''' <summary>Takes the session out of the course; returns the session itself (Nothing when its file cannot be read), e.g. to add it to another course.</summary>
    Public Function RemoveSession(info As TTSessionInfo) As TTSession
        ' The session is read before removal. The session file stays on disk.
        Dim session = info.Session
        _sessions.Remove(info)
        OpenCourse.RemoveMetadata(info.RepositoryID)
        OpenCourse.SaveFile()
        Save()
        Changed("Sessions")
        Return session
    End Function

    Friend Sub Save()
        ' Writes the repository's whole course list, not only this course.
        Repository.SaveCourseList()
    End Sub

    Private Sub Changed(name As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
    End Sub

    ''' <summary>A cloud course that left the cloud keeps its data as a local course.</summary>
    Friend Sub ConvertToLocal()
        _courseType = TTCourseType.Local
        _currentSync = Nothing
        _lastSync = Nothing
        Save()
    End Sub


#Region "Grade uploads"
    ''' <summary>Sessions whose uploaded grades differ from the current ones.</summary>
    Public ReadOnly Property UploadsRequireUpdate As Integer
        Get
            ' Applies the same test as CountUpdatableSessions, but runs through the session infos
            ' and skips those without metadata.
            Return _sessions.Where(Function(s) s.Metadata IsNot Nothing AndAlso s.Metadata.LastUpload.HasValue AndAlso s.Metadata.UpdateableScores > 0).Count
        End Get
    End Property

    ''' <summary>The total column (a GradebookServer.TotalColumnEnum) needs an upload: the totals
    ''' changed and it was not uploaded since; set False after its upload.</summary>
    Public Property TotalColumnRequiresUpload(column As Object) As Boolean
        Get
            ' Example: after DirtyTotalUploads with one pending session, _updateCount is 2, so
            ' every column needs an upload until it is set False.
            Return _updateCount > 0 AndAlso Not _uploadedTotals.Contains(CInt(column))
        End Get
        Set(value As Boolean)
            ' True removes the column from the uploaded set and False adds it. The HashSet ignores
            ' a repeated add.
            If value Then _uploadedTotals.Remove(CInt(column)) Else _uploadedTotals.Add(CInt(column))
        End Set
    End Property
    Private ReadOnly _uploadedTotals As New HashSet(Of Integer)

    ''' <summary>The course totals changed: their uploaded columns need an update.</summary>
    Public Sub DirtyTotalUploads()
        _uploadedTotals.Clear()
        ' The +1 keeps the count above zero even with no pending session. For example, none
        ' pending gives 1, so every total column reports that it needs an upload.
        _updateCount = UploadsRequireUpdate + 1
        CountTotalUpdateCount()
    End Sub

    Public Shared ReadOnly Property TotalUpdateCount As Integer
        Get
            Return _totalUpdateCount
        End Get
    End Property

    Public Shared Sub CountTotalUpdateCount()
        Dim total = 0
        For Each c In Repository.Courses
            ' Each course adds the larger of its stored count and its live count. For example, a
            ' course with _updateCount 2 and 1 pending session adds 2.
            total += Math.Max(c._updateCount, c.UploadsRequireUpdate)
        Next
        _totalUpdateCount = total
        RaiseEvent UpdateCountChanged()
    End Sub

    ''' <summary>Recounts the course after an upload.</summary>
    Public Shared Sub FixUpdateCount(courseId As Guid)
        Dim c = Repository.FindCourse(courseId)
        ' This drops the +1 from DirtyTotalUploads, so with no pending sessions the count becomes
        ' 0 and no total column needs an upload.
        If c IsNot Nothing Then c._updateCount = c.UploadsRequireUpdate
        CountTotalUpdateCount()
    End Sub
#End Region

    Public Overrides Function ToString() As String
        Return _name
    End Function
End Class
