Imports System.Collections.ObjectModel
Imports System.IO
Imports Newtonsoft.Json
Imports Turning.TTSessionLibrary

''' <summary>
''' Read by CreateActiveSet: names ascending ignoring case, dates newest first.
''' </summary>
Public Enum RepositorySortType
    Name
    DateCreated
    DateModified
End Enum

Partial Public Module Repository

    Public Event ActiveSetChanged()
    Public Event RemovedDuplicates(removed As SortedList(Of String, List(Of TTParticipant)))

    ''' <summary>
    ''' The account's own courses. _allCoursesList holds these plus the special courses, so adding
    ''' or removing a course must touch both lists.
    ''' </summary>
    Friend _masterCourseList As New List(Of TTCourseInfo)
    Friend _allCoursesList As New List(Of TTCourseInfo)
    ''' <summary>
    ''' Rebuilt in place with Clear and Add, so bindings keep the same collection object.
    ''' </summary>
    Private ReadOnly _activeCourses As New ObservableCollection(Of TTCourseInfo)
    ''' <summary>
    ''' "" means no tag filter.
    ''' </summary>
    Private _filter As String = ""
    ''' <summary>
    ''' Set by MakeDirty and cleared by Update, which writes the course list only when it is set.
    ''' </summary>
    Private _isDirty As Boolean
    Public Property SortedBy As RepositorySortType = RepositorySortType.Name
    Public ReadOnly Property QuestionListTemplates As New List(Of TTQuestionListTemplate)
    Public Const SessionFilter As String = "Session files (*.tpzx)|*.tpzx"

#Region "Courses"
    ''' <summary>
    ''' The JSON shape of one course in courses.dat. Sessions keep only their id, path and tags;
    ''' their metadata is not stored.
    ''' </summary>
    Private Class CourseRecord
        Public id As Guid
        Public name As String
        Public type As TTCourseInfo.TTCourseType
        Public created As Date
        Public modified As Date
        Public lastUpdated As Date
        Public participantCount As Integer
        Public currentSync As String
        Public lastSync As String
        Public sessions As New List(Of SessionRecord)
    End Class
    Private Class SessionRecord
        Public id As Guid
        Public path As String
        Public tags As List(Of String)
    End Class

    ''' <summary>
    ''' Builds an id from index alone with the remaining parts zero, so index 1 gives
    ''' 00000001-0000-0000-0000-000000000000. Because these ids are the same every run,
    ''' LoadCourseList can match saved records to the special courses.
    ''' </summary>
    Private Function Special(index As Integer, name As String) As TTCourseInfo
        Return New TTCourseInfo With {._courseId = New Guid(index, 0, 0, New Byte(7) {}), ._name = name, ._courseType = TTCourseInfo.TTCourseType.Category, ._isSpecial = True}
    End Function

    Public ReadOnly Property Auto As TTCourseInfo = Special(1, "Auto")
    Public ReadOnly Property Anonymous As TTCourseInfo = Special(2, "Anonymous")
    Public ReadOnly Property Merged As TTCourseInfo = Special(3, "Merged")
    Public ReadOnly Property Simulated As TTCourseInfo = Special(4, "Simulated")
    Public ReadOnly Property Acuity As TTCourseInfo = Special(5, "Acuity")
    Public ReadOnly Property Brirera As TTCourseInfo = Special(6, "Brirera")

    ''' <summary>
    ''' This fixed order is both the tail of the shown list and the head of _allCoursesList after
    ''' loading.
    ''' </summary>
    Private ReadOnly Property SpecialCourses As TTCourseInfo()
        Get
            Return {Auto, Anonymous, Merged, Simulated, Acuity, Brirera}
        End Get
    End Property

    ''' <summary>Every course of the account, the special ones (Auto, Anonymous, ...) included.</summary>
    Public ReadOnly Property Courses As List(Of TTCourseInfo)
        Get
            Return _allCoursesList
        End Get
    End Property

    ''' <summary>The courses shown: the account's courses (filtered and sorted), then the special courses that hold sessions.</summary>
    Public ReadOnly Property ActiveCourses As ObservableCollection(Of TTCourseInfo)
        Get
            Return _activeCourses
        End Get
    End Property
    Public Function ActiveCourse(index As Integer) As TTCourseInfo
        Return _activeCourses(index)
    End Function

    ''' <summary>
    ''' Deleted courses are never shown. With a filter, a course stays only if at least one
    ''' session's tags contain the tag exactly, case-sensitive. This does not raise
    ''' ActiveSetChanged; callers do that.
    ''' </summary>
    Friend Sub CreateActiveSet()
        Dim list = _masterCourseList.Where(Function(c) c.CourseType <> TTCourseInfo.TTCourseType.Deleted AndAlso
            (_filter = "" OrElse c.Sessions.Any(Function(s) s._tags.Contains(_filter))))
        Select Case SortedBy
            Case RepositorySortType.DateCreated : list = list.OrderByDescending(Function(c) c.DateCreated)
            Case RepositorySortType.DateModified : list = list.OrderByDescending(Function(c) c.DateModified)
            Case Else : list = list.OrderBy(Function(c) c.Name, StringComparer.CurrentCultureIgnoreCase)
        End Select
        _activeCourses.Clear()
        ' Special courses come after the sorted ones in fixed order and only when they hold
        ' sessions. Auto is always shown.
        For Each c In list.Concat(SpecialCourses.Where(Function(s) s.SessionCount > 0 OrElse s Is Auto))
            _activeCourses.Add(c)
        Next
    End Sub

    Friend Sub RaiseActiveSetChanged()
        RaiseEvent ActiveSetChanged()
    End Sub

    ''' <summary>Shows only courses with sessions tagged so ("" or none: all).</summary>
    Public Sub Filter(Optional tag As String = "")
        ' Nothing is treated like "" and clears the filter.
        _filter = If(tag, "")
        CreateActiveSet()
        RaiseActiveSetChanged()
    End Sub

    Public ReadOnly Property Tags As List(Of String)
        Get
            ' Covers every course in _allCoursesList, special and Deleted ones included. Distinct
            ' uses the default case-sensitive comparison.
            Return _allCoursesList.SelectMany(Function(c) c.Sessions).SelectMany(Function(s) s._tags).Distinct.ToList
        End Get
    End Property

    ''' <summary>A new course holding the participant list (its GUID becomes the course id); existing: a course of that id is returned.</summary>
    Public Function CreateCourse(list As TTParticipantList, fromSession As Boolean) As TTCourse
        ' An empty or unparsable list GUID gives Guid.Empty here.
        Dim id = TurningFileIO.ParseId(list.GUID)
        Dim existing = If(id = Guid.Empty, Nothing, FindCourse(id))
        ' A course with that id already exists, so it is opened and returned and the passed list
        ' is not used.
        If existing IsNot Nothing Then Return existing.OpenCourse
        ' The new id is written back so the list and the course share it.
        If id = Guid.Empty Then id = Guid.NewGuid : list.GUID = id
        ' The name falls back to "Course" and is made unique, e.g. "Course (2)".
        Dim info As New TTCourseInfo With {._courseId = id, ._name = GetUniqueCourseName(If(String.IsNullOrEmpty(list.Name), "Course", list.Name), Nothing)}
        Dim course As New TTCourse(info)
        course._masterList = list
        list.Name = info.Name
        info.SetCourse(course)
        info._participantCount = list.Count
        Dim removed = list.RemoveDuplicateDeviceRegistrations()
        ' Duplicate device registrations are stripped from the list, and listeners learn which
        ' participants were removed.
        If removed IsNot Nothing AndAlso removed.Count > 0 Then RaiseRemovedDuplicates(removed)
        _masterCourseList.Add(info)
        _allCoursesList.Add(info)
        ' The course file is saved before the list that refers to it, then the shown set is
        ' rebuilt and announced.
        course.SaveFile()
        SaveCourseList()
        CreateActiveSet()
        RaiseActiveSetChanged()
        Return course
    End Function

    Public Function FindCourse(id As Guid) As TTCourseInfo
        ' Searches special courses too.
        Return _allCoursesList.FirstOrDefault(Function(c) c.CourseID = id)
    End Function
    Public Function FindCourse(key As String) As TTCourseInfo
        Dim id = TurningFileIO.ParseId(key)
        ' Text that parses as an id is looked up by id only, with no fallback to a name match.
        If id <> Guid.Empty Then Return FindCourse(id)
        ' Otherwise the first course whose name matches, ignoring case, in list order.
        Return _allCoursesList.FirstOrDefault(Function(c) String.Equals(c.Name, key, StringComparison.CurrentCultureIgnoreCase))
    End Function

    ''' <summary>name, or "name (n)" when another course has it.</summary>
    Public Function GetUniqueCourseName(name As String, course As TTCourseInfo) As String
        Dim candidate = name
        Dim n = 1
        While _allCoursesList.Any(Function(c) c IsNot course AndAlso String.Equals(c.Name, candidate, StringComparison.CurrentCultureIgnoreCase))
            n += 1
            candidate = name & " (" & n & ")"
        End While
        Return candidate
    End Function

    ''' <summary>Removes the course; deleteFiles also deletes its session files, keepSessions moves them to Auto.</summary>
    ''' <summary>Takes the course out of the repository (its sessions to the Auto list, deleted with their files, or only dropped); True when done.</summary>
    Public Function RemoveCourse(course As TTCourseInfo, keepSessions As Boolean, deleteFiles As Boolean) As Boolean
        For Each s In course.Sessions.ToList
            If keepSessions Then
                ' Each session moves to Auto with the same repository id, path and metadata.
                ' Auto's course file is saved once after the loop.
                Auto._sessions.Add(New TTSessionInfo(Auto, s.RepositoryID, s.FilePath, s.Metadata))
                Auto.OpenCourse.ReplaceMetadata(s.RepositoryID, s.Metadata)
            ElseIf deleteFiles Then
                FindRepositoryFileByGUID(s.RepositoryID)?.DeleteFile()
            End If
        Next
        _masterCourseList.Remove(course)
        _allCoursesList.Remove(course)
        TTDirectory.DeleteIfExists(_repositoryCoursesPath & course.CourseID.ToString & ".dat")
        If keepSessions Then Auto.OpenCourse.SaveFile()
        SaveCourseList()
        CreateActiveSet()
        RaiseActiveSetChanged()
        Return True
    End Function

    ''' <summary>
    ''' Returns the first course holding the id in _allCoursesList order, or Nothing.
    ''' </summary>
    Public Function FindSessionInfoByRepositoryID(id As Guid) As TTSessionInfo
        For Each c In _allCoursesList
            Dim s = c.Session(id)
            If s IsNot Nothing Then Return s
        Next
        Return Nothing
    End Function

    ''' <summary>A known file moved: its record and its session follow it.</summary>
    Public Sub ChangePath(file As TTRepositoryFile, newPath As String)
        _pathLookup.Remove(UCase(file.Path))
        file._path = newPath
        _pathLookup(UCase(newPath)) = file
        Dim info = FindSessionInfoByRepositoryID(file.RepositoryID)
        If info IsNot Nothing Then info._filePath = newPath
        SaveFileList(_repositoryFiles)
        SaveCourseList()
    End Sub

    Public Sub MakeDirty()
        _isDirty = True
    End Sub

    ''' <summary>Writes what changed and shows the courses again.</summary>
    Public Sub Update()
        If _isDirty Then SaveCourseList()
        _isDirty = False
        CreateActiveSet()
        RaiseActiveSetChanged()
    End Sub

    Private Sub LoadCourses()
        LoadCourseList()
        LoadQuestionListTemplates()
    End Sub

    Private Sub SaveCourses()
        SaveCourseList()
    End Sub

    ''' <summary>
    ''' Nothing is written until the data directory is known. Special courses are included, so their
    ''' sessions persist and LoadCourseList matches them back by id. The whole file is rewritten and
    ''' encrypted each time.
    ''' </summary>
    Friend Sub SaveCourseList()
        If _repositoryDataDirectory Is Nothing Then Exit Sub
        Dim records = _allCoursesList.Select(Function(c) New CourseRecord With {.id = c.CourseID, .name = c.Name, .type = c.CourseType, .created = c.DateCreated,
            .modified = c.DateModified, .lastUpdated = c.LastUpdated, .participantCount = c.ParticipantCount, .currentSync = c._currentSync, .lastSync = c._lastSync,
            .sessions = c.Sessions.Select(Function(s) New SessionRecord With {.id = s.RepositoryID, .path = s.FilePath, .tags = s._tags}).ToList}).ToList
        Directory.CreateDirectory(_repositoryDataDirectory)
        File.WriteAllBytes(_repositoryDataDirectory & "courses.dat", TurningFileIO.EncryptData(Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(records)), TurningFileIO._turningEncryption))
    End Sub

    ''' <summary>
    ''' The special courses are module-level objects that survive a reload, so their sessions and
    ''' opened course are reset first. Without courses.dat only the special courses remain.
    ''' </summary>
    Friend Sub LoadCourseList()
        _masterCourseList.Clear()
        _allCoursesList.Clear()
        For Each s In SpecialCourses
            s._sessions.Clear()
            s.SetCourse(Nothing)
        Next
        _allCoursesList.AddRange(SpecialCourses)
        Dim listFile = _repositoryDataDirectory & "courses.dat"
        If File.Exists(listFile) Then
            Dim json = Text.Encoding.UTF8.GetString(TurningFileIO.DecryptData(File.ReadAllBytes(listFile), TurningFileIO._turningEncryption))
            For Each r In JsonConvert.DeserializeObject(Of List(Of CourseRecord))(json)
                ' A record with a special id only adds sessions to that course and creates none.
                Dim info = SpecialCourses.FirstOrDefault(Function(s) s.CourseID = r.id)
                If info Is Nothing Then
                    info = New TTCourseInfo With {._courseId = r.id, ._name = r.name, ._courseType = r.type, ._dateCreated = r.created, ._dateModified = r.modified,
                        ._lastUpdated = r.lastUpdated, ._participantCount = r.participantCount, ._currentSync = r.currentSync, ._lastSync = r.lastSync}
                    _masterCourseList.Add(info)
                    _allCoursesList.Add(info)
                End If
                For Each s In r.sessions
                    ' Session metadata starts as Nothing, and null tags become an empty list.
                    info._sessions.Add(New TTSessionInfo(info, s.id, s.path, Nothing) With {._tags = If(s.tags, New List(Of String))})
                Next
            Next
        End If
        ' The shown set is rebuilt without raising ActiveSetChanged.
        CreateActiveSet()
    End Sub

    ''' <summary>The course a session belongs to (created from its participant list when unknown).</summary>
    Friend Function CourseForSession(session As TTSession) As TTCourseInfo
        If session.Merged Then Return Merged
        If session.QuestionListSource("lmsname") = "Acuity" Then Return Acuity
        If session.QuestionListSource("lmsname") = "BRIRERA" Then Return Brirera
        If session.Simulated Then Return Simulated
        If session.IsAnonymous Then Return Anonymous
        If session.IsAutoList OrElse session.ParticipantList Is Nothing Then Return Auto
        Dim id = TurningFileIO.ParseId(session.ParticipantList.GUID)
        If id = Guid.Empty Then Return Auto
        Dim course = FindCourse(id)
        If course Is Nothing Then course = CreateCourse(session.ParticipantList, True).Info
        Return course
    End Function
#End Region

#Region "Sessions and question lists"
    ''' <summary>The session of a file, read without asking the user anything (Nothing when it cannot be read).</summary>
    Friend Function LoadSessionObject(fileName As String, metadata As TTSessionMetaData) As TTSession
        ' Uses Temp\Upload under the data root as the working folder.
        Return TurningFileIO.ImportSessionFile(fileName, _dataRoot & "Temp\Upload\", metadata).Session
    End Function

    Public Function LoadSessionFile(fileName As String, workingPath As String, metadata As TTSessionMetaData) As TTSession
        Return TurningFileIO.LoadSessionFile(fileName, workingPath, metadata)
    End Function

    Public Function SaveSessionFile(session As TTSession, metadata As TTSessionMetaData, fileName As String, Optional askOnFailure As Boolean = True) As Boolean
        Return TurningFileIO.SaveSessionFile(session, metadata, fileName, askOnFailure)
    End Function

    ''' <summary>The saved session's grades go to its course (which it joins when not listed yet).</summary>
    Public Function UpdateSession(session As TTSession, course As Object) As TTSessionInfo
        ' A known session gets refreshed metadata, a cleared cached session and a saved course
        ' list.
        Dim info = FindSessionInfoByRepositoryID(TurningFileIO.ParseId(session.RepositoryID))
        If info Is Nothing Then
            ' course may be a TTCourseInfo or a TTCourse. Anything else, Nothing included, lets
            ' CourseForSession choose.
            Dim target = If(TryCast(course, TTCourseInfo), If(TryCast(course, TTCourse)?.Info, CourseForSession(session)))
            Return target.AddSession(session)
        End If
        info.Update(If(session.MetaData, session.UpdateMetaData()), True)
        info.ClearSession()
        SaveCourseList()
        Return info
    End Function

    ''' <summary>
    ''' After polling in PowerPoint: the session the add-in left in ActiveSessionPath is saved
    ''' into the repository and its course. Nothing when there is none.
    ''' </summary>
    Public Function ProcessUpdates() As TTSessionInfo
        ' Reads the add-in's XML from ActiveSessionPath.
        Dim xmlFile = ActiveSessionPath & "TTSession.xml"
        If Not File.Exists(xmlFile) Then Return Nothing
        Dim session As New TTSession
        Using stream = File.OpenRead(xmlFile)
            session.Load(stream)
        End Using
        ' Setting the working directory lets the files the session refers to be found in
        ' ActiveSessionPath.
        session.WorkingDirectory = ActiveSessionPath
        If session.MetaData Is Nothing Then session.MetaData = session.UpdateMetaData()
        ' A missing or non-.tpzx name is replaced by a free name in SessionDirectory, taken from
        ' the session name or "Session " plus the current date and time.
        If String.IsNullOrEmpty(session.FileName) OrElse Not session.FileName.EndsWith(".tpzx", StringComparison.OrdinalIgnoreCase) Then
            session.FileName = TTDirectory.FreeFileName(SessionDirectory & If(String.IsNullOrEmpty(session.Name), "Session " & Format(Now, "yyyy-MM-dd HHmm"), session.Name) & ".tpzx")
        End If
        ' A failed save returns Nothing, and the session is not added to any course.
        If Not SaveSessionFile(session, session.MetaData, session.FileName, True) Then Return Nothing
        Return UpdateSession(session, Nothing)
    End Function

    ''' <summary>A copy of the session in the backup folder (dated), kept until DeleteBackupData removes it.</summary>
    Public Function SaveBackupSessionFile(session As TTSession) As Boolean
        Return SaveBackupSessionFile(session, Nothing)
    End Function

    Public Function SaveBackupSessionFile(session As TTSession, metadata As TTSessionMetaData) As Boolean
        Directory.CreateDirectory(RepositoryBackupDirectory)
        ' The backup name is a 14-digit local timestamp, a space, then the session's file name, so
        ' repeated backups do not collide unless made within the same second.
        Return TurningFileIO.ExportSessionFile(session, If(metadata, session.MetaData), Nothing, RepositoryBackupDirectory & Format(Now, "yyyyMMddHHmmss") & " " & Path.GetFileName(session.FileName), False)
    End Function

    ''' <summary>A copy of a saved session file in the repository's session folder (unless it is there already).</summary>
    Public Function SecondarySave(fileName As String) As Boolean
        If Not File.Exists(fileName) Then Return False
        Dim target = SessionDirectory & Path.GetFileName(fileName)
        ' Paths are compared after GetFullPath and ignoring case. The same file counts as saved
        ' without copying.
        If String.Equals(Path.GetFullPath(fileName), Path.GetFullPath(target), StringComparison.OrdinalIgnoreCase) Then Return True
        Directory.CreateDirectory(SessionDirectory)
        ' An existing file of that name in SessionDirectory is overwritten.
        File.Copy(fileName, target, True)
        Return True
    End Function

    ''' <summary>A second copy of the session in folder (a secondary save location).</summary>
    Public Function SecondarySave(session As TTSession, folder As String) As Boolean
        ' An empty folder means no secondary location is set.
        If String.IsNullOrEmpty(folder) Then Return False
        Directory.CreateDirectory(folder)
        Return TurningFileIO.ExportSessionFile(session, session.MetaData, Nothing, Path.Combine(folder, Path.GetFileName(session.FileName)), False)
    End Function

    ''' <summary>
    ''' Only the listed exception types become Nothing, with an optional message; others propagate.
    ''' </summary>
    Public Function LoadQuestionListFile(fileName As String, workingPath As String, Optional showErrors As Boolean = False) As TTSession
        Try
            Return TurningFileIO.LoadQuestionList(fileName, workingPath)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is Ionic.Zip.ZipException OrElse TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is KeyNotFoundException OrElse TypeOf ex Is TurningFileIO.DecryptionFailedException
            If showErrors Then DisplayCorruptedFileMessage(fileName)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' IO and access errors are logged and give False; others propagate.
    ''' </summary>
    Public Function SaveQuestionListFile(session As TTSession, fileName As String) As Boolean
        Try
            TurningFileIO.SaveQuestionList(session, fileName)
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            TTLog.LogMessage(TTLog.LogEventType.Error, "Saving question list failed", ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The list is cleared first, so a missing file leaves it empty.
    ''' </summary>
    Public Sub LoadQuestionListTemplates()
        QuestionListTemplates.Clear()
        Dim f = _repositoryDataDirectory & "templates.json"
        If File.Exists(f) Then QuestionListTemplates.AddRange(JsonConvert.DeserializeObject(Of List(Of TTQuestionListTemplate))(File.ReadAllText(f)))
    End Sub

    Public Sub SaveQuestionListTemplates()
        File.WriteAllText(_repositoryDataDirectory & "templates.json", JsonConvert.SerializeObject(QuestionListTemplates))
    End Sub

    ''' <summary>The import/export schemes (files in the schemes folder).</summary>
    Public Function GetSchemes() As List(Of String)
        ' Full paths of every file in the folder, whatever its extension. A missing folder gives
        ' an empty list.
        If Not Directory.Exists(SchemesDirectory) Then Return New List(Of String)
        Return Directory.GetFiles(SchemesDirectory).ToList
    End Function

    Friend Sub RaiseRemovedDuplicates(removed As SortedList(Of String, List(Of TTParticipant)))
        RaiseEvent RemovedDuplicates(removed)
    End Sub
#End Region

#Region "Messages"
    Public Sub DisplayCorruptedFileMessage(fileName As String)
        ' A Nothing file name is shown as "".
        ShowMessage(Common.DisplayString(My.Resources.Localization.CorruptedFile, If(fileName, "")), MsgBoxStyle.Exclamation)
    End Sub
    Public Sub DisplayCorruptedSessionMessage(fileName As String)
        ShowMessage(Common.DisplayString(My.Resources.Localization.CorruptedSession, If(fileName, "")), MsgBoxStyle.Exclamation)
    End Sub
    Public Sub DisplayDecryptionFailedMessage()
        ShowMessage(My.Resources.Localization.DecryptionFailed, MsgBoxStyle.Exclamation)
    End Sub
    Public Sub DisplayUserNotAllowedMessage()
        ShowMessage(My.Resources.Localization.UserNotAllowed, MsgBoxStyle.Exclamation)
    End Sub
    Public Sub DisplayNotSupportedInAuthorOnlyMode()
        ShowMessage(My.Resources.Localization.NotSupportedInAuthorOnlyMode, MsgBoxStyle.Information)
    End Sub
#End Region
End Module
