Imports Newtonsoft.Json
Imports Turning.TTSessionLibrary

''' <summary>
''' A course's content, kept encrypted in Courses\&lt;id&gt;.dat: its participant list (master list),
''' the devices that answered without a participant (Unassigned), the participants removed from
''' the roster, the grades of each session (metadata), and its grading settings.
''' </summary>
Public Class TTCourse

    Public Const kUseManualDeviceLookup As String = "useManualDeviceLookup"
    Public Const kManualDeviceLookupUrl As String = "manualDeviceLookupUrl"

    ''' <summary>
    ''' IsActionSupported compares each member's name, ignoring case, with the names in the
    ''' allowed-action list. A member's spelling must therefore match the action name the server
    ''' sends.
    ''' </summary>
    Public Enum Actions
        PostGradesApi
    End Enum

    ''' <summary>An action the roster server allows on the course (JSON {"name": "PostGradesApi"}).</summary>
    Public Class AllowedAction
        ''' <summary>
        ''' The field stays lower-case because Json.NET writes and reads a field under its own name.
        ''' This gives the "name" key in the course file's allowedActions array.
        ''' </summary>
        Public name As String
    End Class

    ''' <summary>A performance band: from Minimum percent on, the band's Text.</summary>
    Public Class Range
        ''' <summary>
        ''' GetPerformance compares with &gt;=, so a band includes its own minimum. Bands can be
        ''' stored in any order because GetPerformance sorts them itself.
        ''' </summary>
        Public Property Minimum As Double
        Public Property Text As String
        ''' <summary>
        ''' Lets Json.NET create a Range with no arguments and then set Minimum and Text when the
        ''' course file is read.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(minimum As Double, text As String)
            Me.Minimum = minimum
            Me.Text = text
        End Sub
    End Class

    ''' <summary>
    ''' This is the shape of the JSON that SaveFile serializes and encrypts and that Load decrypts.
    ''' The three participant lists are held as the UTF-8 text of the list serializer's bytes. Field
    ''' names are the JSON keys, so renaming a field makes Load leave that value at its default for
    ''' files already written.
    ''' </summary>
    Private Class CourseFile
        Public masterList As String
        Public unassigned As String
        Public removedList As String
        ''' <summary>
        ''' Created here so SaveFile can append session entries straight into it.
        ''' </summary>
        Public sessions As New List(Of SessionEntry)
        Public benchmark As Double
        Public ranges As List(Of Range)
        Public defParticipationPoints As Double
        Public defParticipationThreshold As Double
        Public defAttendancePoints As Double
        Public defAttendanceThreshold As Double
        Public lmsProperties As Dictionary(Of String, String)
        Public allowedActions As List(Of AllowedAction)
    End Class

    ''' <summary>
    ''' Holds one session's metadata as the base64 of the bytes its Save wrote to a memory stream.
    ''' It is paired with the session's repository id so Load can rebuild the key.
    ''' </summary>
    Private Class SessionEntry
        Public id As Guid
        Public metadata As String
    End Class

    ''' <summary>
    ''' Shared with the course list. Name, CourseID and DateCreated read through it, while SaveFile
    ''' and UpdateInfo write the participant count back into it.
    ''' </summary>
    Friend _info As TTCourseInfo
    Friend _masterList As New TTParticipantList
    Friend _removedList As New TTParticipantList
    Friend _unassigned As New TTParticipantList
    ''' <summary>
    ''' Ordered pairs of repository id and metadata. This order is the course order used by
    ''' Sessions, Session(index), MoveSession and ReorderSessions. ReplaceMetadata keeps one entry
    ''' per id.
    ''' </summary>
    Private ReadOnly _sessions As New List(Of KeyValuePair(Of Guid, TTSessionMetaData))
    Private _lmsProperties As New Dictionary(Of String, String)
    Private _allowedActions As New List(Of AllowedAction)

    ''' <summary>
    ''' The 70 applies only to a course with no file. Load overwrites it with the stored value,
    ''' which is 0 when the file has no benchmark key.
    ''' </summary>
    Public Property Benchmark As Double = 70
    ''' <summary>
    ''' Load replaces a missing list with an empty one, so GetPerformance always has a list to
    ''' filter.
    ''' </summary>
    Public Property Ranges As New List(Of Range)
    Public Property DefParticipationPoints As Double
    Public Property DefParticipationThreshold As Double
    Public Property DefAttendancePoints As Double
    Public Property DefAttendanceThreshold As Double

    ''' <summary>
    ''' Gives the master list the course's id and name. When a course file exists, Load replaces the
    ''' whole list with the one read from the file, so these two values then come from the file.
    ''' </summary>
    Friend Sub New(info As TTCourseInfo)
        _info = info
        _masterList.GUID = info.CourseID
        _masterList.Name = info.Name
    End Sub

#Region "Lists and properties"
    Public ReadOnly Property Info As TTCourseInfo
        Get
            Return _info
        End Get
    End Property
    Public ReadOnly Property CourseID As Guid
        Get
            Return _info.CourseID
        End Get
    End Property
    Public Property Name As String
        Get
            Return _info.Name
        End Get
        Set(value As String)
            _info.Name = value
        End Set
    End Property
    Public ReadOnly Property DateCreated As Date
        Get
            Return _info.DateCreated
        End Get
    End Property
    Public ReadOnly Property MasterList As TTParticipantList
        Get
            Return _masterList
        End Get
    End Property
    Public ReadOnly Property RemovedList As TTParticipantList
        Get
            Return _removedList
        End Get
    End Property
    Public ReadOnly Property Unassigned As TTParticipantList
        Get
            Return _unassigned
        End Get
    End Property
    Public ReadOnly Property LMSSource As String
        Get
            Return _masterList.LMSSource
        End Get
    End Property
    ''' <summary>
    ''' A course counts as LMS once its master list has a source. MergeRoster and UpdateLMSInfo both
    ''' set that source, so any roster download makes the course an LMS course.
    ''' </summary>
    Public ReadOnly Property IsLMSCourse As Boolean
        Get
            Return Not String.IsNullOrEmpty(_masterList.LMSSource)
        End Get
    End Property
    Public ReadOnly Property UnlicensedRosterCount As Integer
        Get
            Return _masterList.Participants.Where(Function(p) Not p.IsParticipantLicensed).Count
        End Get
    End Property

    ''' <summary>
    ''' Backed by a string dictionary. Reading a missing key gives Nothing, and assigning Nothing
    ''' deletes the key instead of storing a value. Any other value is stored as its CStr text, so a
    ''' number written here is read back as a string.
    ''' </summary>
    Public Property LMSProperty(key As String) As Object
        Get
            Dim value As String = Nothing
            If _lmsProperties.TryGetValue(key, value) Then Return value
            Return Nothing
        End Get
        Set(value As Object)
            If value Is Nothing Then _lmsProperties.Remove(key) Else _lmsProperties(key) = CStr(value)
        End Set
    End Property

    ''' <summary>The gradebook column a session's grades went to (Nothing before the first upload).</summary>
    Public Function SessionColumnId(session As TTSessionMetaData) As String
        ' The key is "column_" followed by the session's repository GUID. The column id is
        ' therefore saved in the course file's lmsProperties, and it stays Nothing until
        ' SetSessionColumnId runs for that session.
        Return CStr(LMSProperty("column_" & session.RepositoryGUID.ToString))
    End Function

    Public Sub SetSessionColumnId(session As TTSessionMetaData, columnId As String)
        LMSProperty("column_" & session.RepositoryGUID.ToString) = columnId
    End Sub

    ''' <summary>
    ''' Only changes memory. The source, URL and "lmsId" reach disk on the next SaveFile.
    ''' </summary>
    Friend Sub UpdateLMSInfo(source As String, id As String, url As String)
        _masterList.LMSSource = source
        _masterList.LmsUrl = url
        _lmsProperties("lmsId") = id
    End Sub

    Friend Sub SetAllowedActions(actions As List(Of AllowedAction))
        ' Nothing becomes an empty list, so IsActionSupported can always enumerate it. With no
        ' actions, every action is unsupported.
        _allowedActions = If(actions, New List(Of AllowedAction))
    End Sub

    Public Function IsActionSupported(action As Actions) As Boolean
        ' Matches on the name text with case ignored. For example, {"name": "postgradesapi"}
        ' enables Actions.PostGradesApi.
        Return _allowedActions.Any(Function(a) String.Equals(a.name, action.ToString, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function FindParticipant(id As String) As TTParticipant
        ' The master list is searched first, so an id found in both lists returns the active
        ' participant. A removed participant is still returned when the master list lacks the id.
        Return If(_masterList.FindParticipantByID(id), _removedList.FindParticipantByID(id))
    End Function

    ''' <summary>Takes a downloaded roster: known participants (the same student, see SameStudent) keep their id, new ones are added, the roster's others move to the removed list.</summary>
    Friend Sub MergeRoster(roster As TTParticipantList)
        ' This snapshot is taken before anything is added. Participants added from this roster are
        ' therefore never matched by later incoming entries, and they never move to the removed
        ' list below.
        Dim known = _masterList.Participants.ToList
        For Each h In roster.Headers
            ' Only headers the master list lacks are added, each with the roster's hidden flag.
            ' Existing headers keep their own hidden setting.
            If Not _masterList.HeaderExists(h.Name) Then _masterList.AddHeader(h.Name).IsHidden = h.IsHidden
        Next
        ' Each known participant can be claimed once. If two incoming entries match the same known
        ' student, the first updates it and the second is added as a new participant.
        Dim kept As New HashSet(Of TTParticipant)
        For Each incoming In roster.Participants.ToList
            ' Picks the first unclaimed known participant that SameStudent accepts. For example, a
            ' known participant with only an email and an incoming one with an lmsid and the same
            ' email match on the email key.
            Dim match = known.FirstOrDefault(Function(p) Not kept.Contains(p) AndAlso SameStudent(p, incoming))
            If match Is Nothing Then
                ' Incoming entries without an id get a fresh GUID, so the grade entries that are
                ' later assigned to them have an id to refer to.
                If String.IsNullOrEmpty(incoming.ID) Then incoming.ID = Guid.NewGuid.ToString
                _masterList.AddParticipant(incoming)
            Else
                ' The id is read before CopyInfoTo and written back afterwards. The known
                ' participant therefore keeps the id its grade entries point at, whatever the copy
                ' wrote.
                Dim id = match.ID
                incoming.CopyInfoTo(match, True)
                match.ID = id
                kept.Add(match)
            End If
        Next
        ' Unclaimed known participants move to the removed list only if they carry a value for at
        ' least one roster key. Those with no roster key value stay in the master list.
        For Each p In known.Where(Function(x) Not kept.Contains(x)).ToList
            If RosterKeys.Any(Function(k) p.Header(k) <> "") Then
                p.Remove()
                _removedList.AddParticipant(p)
            End If
        Next
        ' Update calls UpdateLMSInfo right after this merge, and that call overwrites the source
        ' and URL set here.
        _masterList.LMSSource = roster.LMSSource
        _masterList.LmsUrl = roster.LmsUrl
    End Sub

    ' What the roster tells a student by: the account, else the LMS's id, else the email.
    Private Shared ReadOnly RosterKeys As String() = {"turningid", "lmsid", "email"}

    ' The first key that both hold decides, so a pending student stays the same one once enrolled.
    Private Shared Function SameStudent(known As TTParticipant, incoming As TTParticipant) As Boolean
        ' Example: known has lmsid 5 and email e, and incoming has lmsid 6 and the same email e.
        ' Lmsid is the first key both hold, so the result is False even though the emails agree.
        ' If the two share no key, the result is also False.
        For Each k In RosterKeys
            If known.Header(k) <> "" AndAlso incoming.Header(k) <> "" Then Return known.Header(k) = incoming.Header(k)
        Next
        Return False
    End Function
#End Region

#Region "Sessions"
    ''' <summary>The grades of the course's sessions, in course order.</summary>
    Public ReadOnly Property Sessions As List(Of TTSessionMetaData)
        Get
            ' Builds a new list on each call, so adding to or removing from it does not change the
            ' course. Use ReplaceMetadata, RemoveMetadata or the move methods to change the
            ' course.
            Return _sessions.Select(Function(s) s.Value).ToList
        End Get
    End Property
    Public ReadOnly Property SessionCount As Integer
        Get
            Return _sessions.Count
        End Get
    End Property
    Public ReadOnly Property IncludedSessionCount As Integer
        Get
            Return Sessions.Where(Function(s) Not s.IsExcluded).Count
        End Get
    End Property
    Public ReadOnly Property ExcludedSessionCount As Integer
        Get
            Return SessionCount - IncludedSessionCount
        End Get
    End Property
    Public ReadOnly Property ManualSessionCount As Integer
        Get
            Return Sessions.Where(Function(s) s.IsManual).Count
        End Get
    End Property
    Public Function Session(index As Integer) As TTSessionMetaData
        Return _sessions(index).Value
    End Function
    ''' <summary>
    ''' Accepts a metadata object (its RepositoryGUID is used) or anything ParseId takes. It returns
    ''' -1 when no session matches, and FindSession turns that into Nothing.
    ''' </summary>
    Public Function SessionIndex(repositoryGuid As Object) As Integer
        If TypeOf repositoryGuid Is TTSessionMetaData Then repositoryGuid = DirectCast(repositoryGuid, TTSessionMetaData).RepositoryGUID
        Dim id = TurningFileIO.ParseId(repositoryGuid)
        Return _sessions.FindIndex(Function(s) s.Key = id)
    End Function
    Public Function FindSession(repositoryGuid As Object) As TTSessionMetaData
        Dim i = SessionIndex(repositoryGuid)
        Return If(i < 0, Nothing, _sessions(i).Value)
    End Function

    ''' <summary>
    ''' An existing id is replaced in place, so the session keeps its position. A new id is appended
    ''' at the end.
    ''' </summary>
    Friend Sub ReplaceMetadata(id As Guid, metadata As TTSessionMetaData)
        Dim i = _sessions.FindIndex(Function(s) s.Key = id)
        Dim entry = New KeyValuePair(Of Guid, TTSessionMetaData)(id, metadata)
        If i < 0 Then _sessions.Add(entry) Else _sessions(i) = entry
    End Sub

    Friend Sub RemoveMetadata(id As Guid)
        _sessions.RemoveAll(Function(s) s.Key = id)
    End Sub

    ''' <summary>
    ''' toIndex counts positions after the removal and is clamped to the end. With 3 sessions,
    ''' MoveSession(0, 5) leaves 2 and inserts at index 2, which is the last place. A fromIndex out
    ''' of range throws.
    ''' </summary>
    Public Sub MoveSession(fromIndex As Integer, toIndex As Integer)
        Dim item = _sessions(fromIndex)
        _sessions.RemoveAt(fromIndex)
        _sessions.Insert(Math.Min(toIndex, _sessions.Count), item)
    End Sub

    ''' <summary>Puts the sessions in the given order (sessions not named keep their place after them).</summary>
    Public Sub ReorderSessions(order As IEnumerable(Of Guid))
        ' Each id must name a session, otherwise First throws. Example: sessions A, B, C, D with
        ' order C, A become B, D after RemoveAll, and then C, A, B, D after InsertRange.
        Dim ordered = order.Select(Function(id) _sessions.First(Function(s) s.Key = id)).ToList
        _sessions.RemoveAll(Function(s) ordered.Contains(s))
        _sessions.InsertRange(0, ordered)
    End Sub

    ''' <summary>Writes the metadata's grades into the session's file (when a session is given) and takes them into this course.</summary>
    Public Sub UpdateSessionFromMetadata(metadata As TTSessionMetaData, session As TTSession)
        ' With no session given, only this course's copy and its file change, and the session file
        ' keeps its old grades.
        If session IsNot Nothing Then session.MetaData = metadata : TurningFileIO.SilentSaveSessionFile(session, metadata, session.FileName)
        ' The key is the parsed RepositoryGUID, so it equals the key that AddSession and Load use
        ' for the same session.
        ReplaceMetadata(TurningFileIO.ParseId(metadata.RepositoryGUID), metadata)
        SaveFile()
    End Sub

    Public Sub RefreshSession(metadata As TTSessionMetaData)
        Dim si = _info.Session(metadata.RepositoryGUID)
        ' Does nothing when the course info lists no session under the metadata's id.
        If si IsNot Nothing Then si.ReloadSession()
    End Sub

    ''' <summary>Reloads every session's grades from its file (save: write the course file afterwards).</summary>
    Public Sub Refresh(Optional save As Boolean = True)
        For Each si In _info.Sessions
            si.ClearSession()
            Dim s = si.Session
            ' A session whose file yields no metadata keeps its previous entry in this course.
            ' When metadata is found, the course and the session info are given the same object.
            If s IsNot Nothing AndAlso s.MetaData IsNot Nothing Then ReplaceMetadata(si.RepositoryID, s.MetaData) : si._metadata = s.MetaData
        Next
        If save Then SaveFile()
    End Sub
#End Region

#Region "Grades"
    Public Function GradeEntries(participant As TTParticipant) As List(Of TTGradeEntry)
        ' Entries come in course order, and excluded sessions are included. Sessions with no entry
        ' for the participant's id are skipped, so list positions do not line up with session
        ' indexes.
        Return Sessions.Select(Function(m) m.GradeEntry(participant.ID)).Where(Function(g) g IsNot Nothing).ToList
    End Function
    Public Function ActiveGradeEntries(participant As TTParticipant) As List(Of TTGradeEntry)
        Return Sessions.Where(Function(m) Not m.IsExcluded).Select(Function(m) m.GradeEntry(participant.ID)).Where(Function(g) g IsNot Nothing).ToList
    End Function
    Public Function GradeEntriesByUnassignedDevice(deviceId As String) As List(Of TTGradeEntry)
        Return Sessions.Select(Function(m) m.FindUnassignedGradeEntry(deviceId)).Where(Function(g) g IsNot Nothing).ToList
    End Function

    ''' <summary>The device's answers count for the participant from now on: its unassigned grades become the participant's.</summary>
    Public Function AssignDevice(participant As TTParticipant, deviceId As String) As Boolean
        ' When Register returns False, the method returns False at once and no grade entry
        ' changes.
        If Not participant.Register(deviceId) Then Return False
        ' Each session's unassigned entry for the device is given the participant's id. This
        ' covers every session, including excluded ones.
        For Each g In GradeEntriesByUnassignedDevice(deviceId)
            g.ParticipantID = participant.ID
        Next
        ' Afterwards, the first placeholder in the unassigned list that holds the device is
        ' removed.
        Dim stray = _unassigned.Participants.FirstOrDefault(Function(p) p.Devices.Contains(deviceId))
        If stray IsNot Nothing Then stray.Remove()
        Return True
    End Function

    ''' <summary>Reverses AssignDevice: the device's grades go back to the unassigned devices.</summary>
    Public Function UnassignDevice(participant As TTParticipant, deviceId As String) As Boolean
        ' Success is judged by a change in the participant's device count. Unassigning a device
        ' the participant does not hold therefore returns False and changes nothing.
        Dim had = participant.Devices.Count
        participant.Unregister(deviceId)
        If participant.Devices.Count = had Then Return False
        For Each m In Sessions
            Dim g = m.GradeEntry(participant.ID)
            ' Only entries whose assigned device is this one lose their participant id. Entries
            ' answered from the participant's other devices stay with the participant.
            If g IsNot Nothing AndAlso g.AssignedDevice = deviceId Then g.ParticipantID = Nothing
        Next
        ' A new placeholder with a fresh id takes the device in the unassigned list, the
        ' counterpart of the one AssignDevice removes.
        Dim p = _unassigned.AddParticipant()
        p.ID = Guid.NewGuid.ToString
        p.Register(deviceId)
        Return True
    End Function

    ''' <summary>The device assignments made in the results manager are written into the session files.</summary>
    ''' <summary>session: its TTSessionInfo or TTSessionMetaData. False when its file cannot be read or saved.</summary>
    Public Function MakeAssignmentsPermanent(session As Object) As Boolean
        ' Any argument that is not a TTSessionInfo is cast to TTSessionMetaData, so other types
        ' throw. Metadata whose id the course does not list gives False.
        Dim si = If(TypeOf session Is TTSessionInfo, DirectCast(session, TTSessionInfo), _info.Session(CType(session, TTSessionMetaData).RepositoryGUID))
        Dim s = If(si Is Nothing, Nothing, si.Session)
        If s Is Nothing Then Return False
        ' The course file is written only after the session file has saved with the master list
        ' applied. A failed save leaves the course file as it was.
        s.ApplyParticipantList(_masterList, si.Metadata, True)
        If Not TurningFileIO.SilentSaveSessionFile(s, si.Metadata, si.FilePath) Then Return False
        SaveFile()
        Return True
    End Function

    ''' <summary>
    ''' This and the next three totals sum over non-excluded sessions only, so excluding a session
    ''' lowers all four at once.
    ''' </summary>
    Public ReadOnly Property MaxPerformancePoints As Double
        Get
            Return Sessions.Where(Function(m) Not m.IsExcluded).Sum(Function(m) m.PerformancePoints)
        End Get
    End Property
    Public ReadOnly Property MaxParticipationPoints As Double
        Get
            Return Sessions.Where(Function(m) Not m.IsExcluded).Sum(Function(m) m.ParticipationPoints)
        End Get
    End Property
    Public ReadOnly Property MaxAttendancePoints As Double
        Get
            Return Sessions.Where(Function(m) Not m.IsExcluded).Sum(Function(m) m.AttendancePoints)
        End Get
    End Property
    Public ReadOnly Property TotalPoints As Double
        Get
            Return Sessions.Where(Function(m) Not m.IsExcluded).Sum(Function(m) m.TotalPoints)
        End Get
    End Property
    Public ReadOnly Property AverageScore As Double
        Get
            Dim included = Sessions.Where(Function(m) Not m.IsExcluded).ToList
            ' This is an unweighted mean of the session averages, scaled to a percent. For
            ' example, sessions averaging 0.5 and 1.0 give 75, whatever their points. With no
            ' included sessions the result is 0.
            Return If(included.Count = 0, 0, included.Average(Function(m) m.AverageScore) * 100)
        End Get
    End Property

    ''' <summary>The performance band of a percentage (the highest band whose minimum it reaches).</summary>
    Public Function GetPerformance(percent As Double) As String
        ' Example: bands 0 F, 60 D and 90 A with 75 percent. Bands 0 and 60 qualify, and the
        ' highest, 60, gives D. A percent below every minimum, or an empty band list, gives
        ' Nothing.
        Dim band = Ranges.Where(Function(r) percent >= r.Minimum).OrderByDescending(Function(r) r.Minimum).FirstOrDefault
        Return band?.Text
    End Function

    Public Function CalculateUpdatableScores(metadata As TTSessionMetaData) As Integer
        Return metadata.UpdateableScores
    End Function
    Public Sub CalculateAllUpdatableScores()
        ' Stores the count in the course info, where TotalColumnRequiresUpload and
        ' CountTotalUpdateCount read it.
        _info._updateCount = CountUpdatableSessions()
    End Sub
    Public Function CountUpdatableSessions() As Integer
        ' Counts only sessions uploaded at least once (LastUpload set) that still have scores to
        ' update.
        Return Sessions.Where(Function(m) m.LastUpload.HasValue AndAlso m.UpdateableScores > 0).Count
    End Function

    ''' <summary>Device id -> licensed, for the roster.</summary>
    ''' <summary>The participants holding a licence seat (course, removed and unassigned lists), keyed by their ID, or by their device ID when they have none.</summary>
    Public Function CreateLicensedList() As SortedList(Of String, TTParticipant)
        ' A SortedList orders participants by key string. The first participant with a given key
        ' wins, in the order master list, removed list, unassigned list. Unlicensed participants
        ' and those with neither id nor device are left out.
        Dim result As New SortedList(Of String, TTParticipant)
        For Each p In _masterList.Participants.Concat(_removedList.Participants).Concat(_unassigned.Participants)
            Dim key = If(String.IsNullOrEmpty(p.ID), p.AssignedDeviceID, p.ID)
            If p.IsParticipantLicensed AndAlso Not String.IsNullOrEmpty(key) AndAlso Not result.ContainsKey(key) Then result.Add(key, p)
        Next
        Return result
    End Function

    Public Sub UpdateInfo()
        ' Writes the count and time into the info and saves the course list. The course file
        ' itself is not written here.
        _info._participantCount = _masterList.Count
        _info._dateModified = Now
        _info.Save()
    End Sub
#End Region

#Region "File"
    Private Shared Function CourseFilePath(id As Guid) As String
        ' The courses path is joined by plain concatenation, so it must end with a directory
        ' separator.
        Return Repository._repositoryCoursesPath & id.ToString & ".dat"
    End Function

    Private Shared Function ToXml(list As TTParticipantList) As String
        ' The serializer's bytes are read as UTF-8 text so the list can sit in a JSON string. Load
        ' converts the text back to UTF-8 bytes before parsing.
        Return Text.Encoding.UTF8.GetString(TurningFileIO.ParticipantListToBytes(list))
    End Function

    Public Sub SaveFile()
        ' Ranges, lmsProperties and allowedActions are handed to CourseFile as they are, and the
        ' JSON serializer writes their contents.
        Dim data As New CourseFile With {.masterList = ToXml(_masterList), .unassigned = ToXml(_unassigned), .removedList = ToXml(_removedList),
            .benchmark = Benchmark, .ranges = Ranges, .defParticipationPoints = DefParticipationPoints, .defParticipationThreshold = DefParticipationThreshold,
            .defAttendancePoints = DefAttendancePoints, .defAttendanceThreshold = DefAttendanceThreshold, .lmsProperties = _lmsProperties, .allowedActions = _allowedActions}
        For Each s In _sessions
            Using ms As New IO.MemoryStream
                ' Each session's metadata is serialized on its own and stored as base64, in course
                ' order.
                s.Value.Save(ms)
                data.sessions.Add(New SessionEntry With {.id = s.Key, .metadata = Convert.ToBase64String(ms.ToArray)})
            End Using
        Next
        ' Creates the courses folder when it is missing and does nothing when it exists, so a
        ' course can be saved first time.
        IO.Directory.CreateDirectory(Repository._repositoryCoursesPath)
        IO.File.WriteAllBytes(CourseFilePath(CourseID), TurningFileIO.EncryptData(Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(data)), TurningFileIO._turningEncryption))
        ' The count reaches courses.dat only on the info's next Save, as SaveAll does.
        _info._participantCount = _masterList.Count
    End Sub

    Public Sub SaveAll()
        SaveFile()
        _info.Save()
    End Sub

    ''' <summary>Reads the course file; a course without one starts empty.</summary>
    Friend Shared Function Load(info As TTCourseInfo) As TTCourse
        Dim course As New TTCourse(info)
        Dim path = CourseFilePath(info.CourseID)
        ' With no file, the course keeps the constructor's state: empty lists, Benchmark 70 and no
        ' sessions.
        If Not IO.File.Exists(path) Then Return course
        ' JSON keys missing from the file leave CourseFile's defaults: 0 for the numbers and
        ' Nothing for the lists. The If calls below turn those lists into empty ones.
        Dim data = JsonConvert.DeserializeObject(Of CourseFile)(Text.Encoding.UTF8.GetString(TurningFileIO.DecryptData(IO.File.ReadAllBytes(path), TurningFileIO._turningEncryption)))
        course._masterList = TurningFileIO.ReadParticipantList(Text.Encoding.UTF8.GetBytes(data.masterList))
        course._unassigned = TurningFileIO.ReadParticipantList(Text.Encoding.UTF8.GetBytes(data.unassigned))
        course._removedList = TurningFileIO.ReadParticipantList(Text.Encoding.UTF8.GetBytes(data.removedList))
        ' Sessions are added in file order, so the course order survives a reload. A session info
        ' with the same id receives the same metadata object.
        For Each s In data.sessions
            Dim meta As New TTSessionMetaData
            Using ms As New IO.MemoryStream(Convert.FromBase64String(s.metadata))
                meta.Load(ms)
            End Using
            course._sessions.Add(New KeyValuePair(Of Guid, TTSessionMetaData)(s.id, meta))
            ' Entries whose id the info no longer lists are still kept in the course.
            Dim sessionInfo = info.Session(s.id)
            If sessionInfo IsNot Nothing Then sessionInfo._metadata = meta
        Next
        course.Benchmark = data.benchmark
        course.Ranges = If(data.ranges, New List(Of Range))
        course.DefParticipationPoints = data.defParticipationPoints
        course.DefParticipationThreshold = data.defParticipationThreshold
        course.DefAttendancePoints = data.defAttendancePoints
        course.DefAttendanceThreshold = data.defAttendanceThreshold
        course._lmsProperties = If(data.lmsProperties, New Dictionary(Of String, String))
        course._allowedActions = If(data.allowedActions, New List(Of AllowedAction))
        Return course
    End Function
#End Region
End Class
