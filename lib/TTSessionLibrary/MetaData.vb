' Session metadata: the grade entries of a session and its point settings.

Public Class TTSessionMetaData
    ''' <summary>
    ''' Set only through the Friend SetManual, so code outside the library can only read it.
    ''' </summary>
    Protected _isManual As Boolean
    Protected _gradeEntries As New List(Of TTGradeEntry)
    ''' <summary>
    ''' Maps a participant ID to its entry and is kept in step with _gradeEntries by AddEntry,
    ''' Reindex and RemoveGradeEntry. An entry with an empty participant ID is in the list only,
    ''' never here.
    ''' </summary>
    Protected _idLookup As New Dictionary(Of String, TTGradeEntry)
    ''' <summary>
    ''' Nothing means no override, and PerformancePoints then falls back to _calculatedMax, which
    ''' Calculate sets from the session's total points.
    ''' </summary>
    Private _maxOverride As Double?
    Private _calculatedMax As Double

    ''' <summary>
    ''' Shared, so one handler hears the uploads of every metadata object; the argument tells which
    ''' one changed.
    ''' </summary>
    Public Shared Event UploadStatusChanged(metadata As TTSessionMetaData)
    Public Event MassChangeStart(metadata As TTSessionMetaData)
    Public Event MassChangeEnd(metadata As TTSessionMetaData)

    Public Property Name As String = ""
    Public Property Description As String = ""
    Public Property IsExcluded As Boolean
    Public Property RepositoryGUID As Guid
    Public Property DateCreated As DateTime = DateTime.Now
    Public Property SessionType As TTSessionType = TTSessionType.Session
    Public Property ParticipationPoints As Double
    Public Property ParticipationThreshold As Double
    Public Property AttendancePoints As Double
    Public Property AttendanceThreshold As Double
    Public Property QuestionCount As Integer
    Public Property ActiveParticipantsCount As Integer
    Public Property ResponderCount As Integer
    Public Property IsDirty As Boolean

    Private _lastUpload As DateTime?
    Public Property LastUpload As DateTime?
        Get
            Return _lastUpload
        End Get
        Set(value As DateTime?)
            ' The event is raised on every set, even when the value stays the same.
            _lastUpload = value
            RaiseEvent UploadStatusChanged(Me)
        End Set
    End Property

    Public ReadOnly Property IsManual As Boolean
        Get
            Return _isManual
        End Get
    End Property

    Friend Sub SetManual(value As Boolean)
        _isManual = value
    End Sub

    ''' <summary>
    ''' Returns the live list, so entries added to it directly miss _idLookup and GradeEntry cannot
    ''' find them; AddGradeEntry and AddEntry keep both in step.
    ''' </summary>
    Public ReadOnly Property GradeEntries As List(Of TTGradeEntry)
        Get
            Return _gradeEntries
        End Get
    End Property

    Public ReadOnly Property GradeEntryCount As Integer
        Get
            Return _gradeEntries.Count
        End Get
    End Property

    ''' <summary>The performance points possible: the override, else those of the questions.</summary>
    Public ReadOnly Property PerformancePoints As Double
        Get
            ' An override of 0 still wins: 0 then becomes the possible points.
            Return If(_maxOverride.HasValue, _maxOverride.Value, _calculatedMax)
        End Get
    End Property

    Public ReadOnly Property Points As Double
        Get
            Return PerformancePoints
        End Get
    End Property

    Public ReadOnly Property IsMaxPointsOverriden As Boolean
        Get
            Return _maxOverride.HasValue
        End Get
    End Property

    Friend Property CalculatedMaxPoints As Double
        Get
            Return _calculatedMax
        End Get
        Set(value As Double)
            _calculatedMax = value
        End Set
    End Property

    Friend ReadOnly Property MaxOverride As Double?
        Get
            Return _maxOverride
        End Get
    End Property

    Public ReadOnly Property TotalPoints As Double
        Get
            ' With 40 performance, 5 participation and 5 attendance points this gives 50, which
            ' AverageScore divides by.
            Return PerformancePoints + ParticipationPoints + AttendancePoints
        End Get
    End Property

    Public Sub OverrideMaxPoints(points As Double)
        _maxOverride = points
        IsDirty = True
    End Sub

    Public Sub UnsetMaxPoints()
        _maxOverride = Nothing
        IsDirty = True
    End Sub

    ''' <summary>The mean share (0 to 1) of the total of the entries with a score.</summary>
    Public ReadOnly Property AverageScore As Double
        Get
            ' Only entries with responses or a point override count. Two such entries with totals
            ' 30 and 40 against TotalPoints 50 give 35 / 50 = 0.7.
            Dim scored = _gradeEntries.Where(Function(g) g.HasScore).ToList()
            If scored.Count = 0 OrElse TotalPoints = 0 Then Return 0
            Return scored.Average(Function(g) g.Total) / TotalPoints
        End Get
    End Property

    ''' <summary>The entries whose total differs from the one last uploaded.</summary>
    Public ReadOnly Property UpdateableScores As Integer
        Get
            ' Hidden entries (DoShowGrade False) are never counted; one never uploaded always is.
            ' The totals are compared exactly, with no tolerance.
            Return _gradeEntries.Where(Function(g) g.DoShowGrade AndAlso (Not g.UploadedScore.HasValue OrElse g.UploadedScore.Value <> g.Total)).Count()
        End Get
    End Property

    Public Function GradeEntry(participantID As String) As TTGradeEntry
        ' ID-less entries (devices without a participant) cannot be found this way;
        ' FindUnassignedGradeEntry finds them by device.
        If String.IsNullOrEmpty(participantID) Then Return Nothing
        Dim g As TTGradeEntry = Nothing
        Return If(_idLookup.TryGetValue(participantID, g), g, Nothing)
    End Function

    Public Function FindGradeEntryByParticipant(participantID As String) As TTGradeEntry
        Return GradeEntry(participantID)
    End Function

    Public Function FindGradeEntryByDeviceID(deviceID As String) As TTGradeEntry
        Dim d = PublicMethods.NormalizeDevice(deviceID)
        ' Both sides are normalized. The first match in list order is returned, whether it has a
        ' participant or not.
        Return _gradeEntries.FirstOrDefault(Function(g) PublicMethods.NormalizeDevice(g.AssignedDevice) = d)
    End Function

    ''' <summary>The entry of a device that belongs to no participant.</summary>
    Public Function FindUnassignedGradeEntry(deviceID As String) As TTGradeEntry
        Dim d = PublicMethods.NormalizeDevice(deviceID)
        Return _gradeEntries.FirstOrDefault(Function(g) String.IsNullOrEmpty(g.ParticipantID) AndAlso PublicMethods.NormalizeDevice(g.AssignedDevice) = d)
    End Function

    Public Function AddGradeEntry(participant As TTParticipant) As TTGradeEntry
        ' No check for an entry of this participant already; a second one stays in the list and
        ' takes over the lookup key.
        Dim g As New TTGradeEntry(Me) With {.ParticipantID = participant.ID, .AssignedDevice = participant.AssignedDeviceID}
        AddEntry(g)
        IsDirty = True
        Return g
    End Function

    Friend Sub AddEntry(g As TTGradeEntry)
        _gradeEntries.Add(g)
        ' For two entries with one ID, the later one added is the one GradeEntry returns.
        If Not String.IsNullOrEmpty(g.ParticipantID) Then _idLookup(g.ParticipantID) = g
    End Sub

    Friend Sub Reindex(g As TTGradeEntry, oldID As String)
        ' The old key is dropped only if it still points at this entry, so another entry holding
        ' that ID keeps its mapping.
        If Not String.IsNullOrEmpty(oldID) AndAlso _idLookup.ContainsKey(oldID) AndAlso _idLookup(oldID) Is g Then _idLookup.Remove(oldID)
        ' An entry not yet in the list is not indexed. The With initializers that set
        ' ParticipantID right after New call Reindex before AddEntry runs, and AddEntry indexes it
        ' then.
        If Not String.IsNullOrEmpty(g.ParticipantID) AndAlso _gradeEntries.Contains(g) Then _idLookup(g.ParticipantID) = g
    End Sub

    Public Sub RemoveGradeEntry(entry As TTGradeEntry)
        _gradeEntries.Remove(entry)
        ' The key is dropped whenever it is present.
        If Not String.IsNullOrEmpty(entry.ParticipantID) AndAlso _idLookup.ContainsKey(entry.ParticipantID) Then _idLookup.Remove(entry.ParticipantID)
        IsDirty = True
    End Sub

    ''' <summary>Moves the entry's device and results to an unassigned entry (no participant),
    ''' which is returned; the participant's entry stays without device or results.</summary>
    Public Function UnassignDevice(entry As TTGradeEntry) As TTGradeEntry
        ' An unassigned entry already holding the device is reused rather than doubled.
        Dim u = FindUnassignedGradeEntry(entry.AssignedDevice)
        If u Is Nothing Then
            u = New TTGradeEntry(Me) With {.AssignedDevice = entry.AssignedDevice}
            AddEntry(u)
        End If
        ' The counts overwrite those of the reused entry, not add to them. Overrides and
        ' UploadedScore stay on the participant's entry.
        u.ResponseCount = entry.ResponseCount : u.CalculatedScore = entry.CalculatedScore
        entry.AssignedDevice = "" : entry.ResponseCount = 0 : entry.CalculatedScore = 0
        IsDirty = True
        Return u
    End Function

    ''' <summary>The unassigned entry becomes the participant's: it takes the target's participant ID
    ''' (keeping its device and results) and the target entry is dropped.</summary>
    Public Sub AssignDeviceToParticipant(unassigned As TTGradeEntry, target As TTGradeEntry)
        ' The ID is read first because the target is dropped next. Removing before setting
        ' matters: RemoveGradeEntry drops the ID's key, then the ParticipantID setter re-adds it
        ' pointing at the unassigned entry.
        Dim id = target.ParticipantID
        RemoveGradeEntry(target)
        unassigned.ParticipantID = id
        ' The device's own name fields are cleared, since the entry now belongs to a participant.
        ' The target's overrides go with it.
        unassigned.DeviceFirstName = "" : unassigned.DeviceLastName = "" : unassigned.DeviceUserId = "" : unassigned.DeviceEmail = ""
        IsDirty = True
    End Sub

    ''' <summary>Licensed participants see their grade; unlicensed ones with responses get one of
    ''' the seats (in name order) while seats remain; the rest do not.</summary>
    Public Sub AllocateInstructorSeats(masterList As TTParticipantList, seatCount As Integer)
        ' Participants without an entry are skipped, and entries of participants not in masterList
        ' keep their flag. Licensed participants are shown whatever the seat count.
        Dim seats = seatCount
        Dim waiting As New List(Of Tuple(Of TTParticipant, TTGradeEntry))
        For Each p In masterList.Participants
            Dim g = GradeEntry(p.ID)
            If g Is Nothing Then Continue For
            If p.IsLicensed Then
                g.DoShowGrade = True
            ElseIf g.ResponseCount > 0 Then
                waiting.Add(Tuple.Create(p, g))
            Else
                g.DoShowGrade = False
            End If
        Next
        ' With 2 seats and three waiting, the first two by "Last, First" are shown and the third
        ' hidden. A seatCount of 0 or less hides all of them.
        For Each w In waiting.OrderBy(Function(x) x.Item1.FlippedDisplayName)
            w.Item2.DoShowGrade = seats > 0
            If seats > 0 Then seats -= 1
        Next
    End Sub

    ''' <summary>Brings the entries up to the session: one per participant (unassigned devices by
    ''' device), with response counts and scores computed from the responses.</summary>
    Public Sub Calculate(session As TTSession)
        QuestionCount = session.QuestionCount
        _calculatedMax = session.TotalPoints
        ResponderCount = session.ResponderCount
        ActiveParticipantsCount = session.ActiveParticipantsCount
        If String.IsNullOrEmpty(Name) Then Name = session.Name
        SessionType = session.SessionType
        For Each p In session.Participants
            ' Participants with an ID are matched by ID; ID-less ones by their device among the
            ' unassigned entries.
            Dim g = If(String.IsNullOrEmpty(p.ID), FindUnassignedGradeEntry(p.AssignedDeviceID), GradeEntry(p.ID))
            If g Is Nothing Then
                ' An ID-less participant gets an entry with an empty ID, which is left out of the
                ' lookup and found next time by its device.
                g = New TTGradeEntry(Me) With {.ParticipantID = p.ID}
                AddEntry(g)
            End If
            g.AssignedDevice = p.AssignedDeviceID
            g.ResponseCount = p.ResponseCount
            ' The calculated score is replaced while any point override stays, so Score keeps the
            ' override. Entries of participants no longer in the session are kept unchanged.
            g.CalculatedScore = p.PerformancePoints
            If String.IsNullOrEmpty(p.ID) Then
                g.DeviceFirstName = p.FirstName : g.DeviceLastName = p.LastName : g.DeviceUserId = p.Userinfo : g.DeviceEmail = p.Email
            End If
        Next
        ' Marked dirty even when nothing changed.
        IsDirty = True
    End Sub

    Public Sub MakeClean()
        IsDirty = False
    End Sub

    ''' <summary>
    ''' Only raises the event; the caller brackets a batch of changes with the start and end calls.
    ''' </summary>
    Public Sub RaiseMassChangeStart()
        RaiseEvent MassChangeStart(Me)
    End Sub

    Public Sub RaiseMassChangeEnd()
        RaiseEvent MassChangeEnd(Me)
    End Sub

    ''' <summary>Writes the metadata (Metadata.xml layout).</summary>
    Public Sub Save(stream As IO.Stream)
        ' SessionXml does the layout; the stream is written from its current position.
        SessionXml.WriteMetaData(Me).Save(stream)
    End Sub

    ''' <summary>Reads the metadata (Metadata.xml layout) into this object.</summary>
    Public Sub Load(stream As IO.Stream)
        SessionXml.ReadMetaData(Me, XDocument.Load(stream).Root)
    End Sub
End Class

Public Class TTGradeEntry
    Private _participantID As String = ""
    ''' <summary>
    ''' Each override is Nothing until set; while Nothing, the calculated value is used.
    ''' </summary>
    Private _pointOverride As Double?
    Private _participationOverride As Double?
    Private _attendanceOverride As Double?

    Public Property Parent As TTSessionMetaData
    Public Property AssignedDevice As String = ""
    Public Property ResponseCount As Integer
    Public Property CalculatedScore As Double
    ''' <summary>
    ''' AllocateInstructorSeats sets it; UpdateableScores skips entries where it is False.
    ''' </summary>
    Public Property DoShowGrade As Boolean = True
    Public Property DeviceEmail As String = ""
    Public Property DeviceFirstName As String = ""
    Public Property DeviceLastName As String = ""
    Public Property DeviceUserId As String = ""
    ''' <summary>
    ''' The total at the last upload, compared exactly with Total by UpdateableScores.
    ''' </summary>
    Public Property UploadedScore As Double?

    Public Sub New(parent As TTSessionMetaData)
        Me.Parent = parent
    End Sub

    Public Property ParticipantID As String
        Get
            Return _participantID
        End Get
        Set(value As String)
            Dim old = _participantID
            ' Nothing is stored as "". The old ID was read first so Reindex can drop its key and
            ' add the new one.
            _participantID = If(value, "")
            If Parent IsNot Nothing Then Parent.Reindex(Me, old)
        End Set
    End Property

    Public ReadOnly Property IsOverriden As Boolean
        Get
            Return _pointOverride.HasValue
        End Get
    End Property

    Public ReadOnly Property IsParticipationOverriden As Boolean
        Get
            Return _participationOverride.HasValue
        End Get
    End Property

    Public ReadOnly Property IsAttendanceOverriden As Boolean
        Get
            Return _attendanceOverride.HasValue
        End Get
    End Property

    Friend ReadOnly Property PointOverride As Double?
        Get
            Return _pointOverride
        End Get
    End Property

    Friend ReadOnly Property ParticipationOverride As Double?
        Get
            Return _participationOverride
        End Get
    End Property

    Friend ReadOnly Property AttendanceOverride As Double?
        Get
            Return _attendanceOverride
        End Get
    End Property

    Public ReadOnly Property HasScore As Boolean
        Get
            ' A point override counts as a score even with no responses; participation and
            ' attendance overrides do not.
            Return ResponseCount > 0 OrElse IsOverriden
        End Get
    End Property

    Public ReadOnly Property Score As Double
        Get
            Return If(_pointOverride.HasValue, _pointOverride.Value, CalculatedScore)
        End Get
    End Property

    ''' <summary>The session's participation points when the share of questions answered reaches the threshold (percent).</summary>
    Public ReadOnly Property CalculatedParticipationPoints As Double
        Get
            If Parent Is Nothing OrElse ResponseCount = 0 Then Return 0
            ' The share is a percent: 6 answered of 8 gives 75, which meets a threshold of 75 but
            ' not 76. With QuestionCount 0 the share is 0, so the points come only with a
            ' threshold of 0 or less.
            Dim share As Double = If(Parent.QuestionCount = 0, 0, ResponseCount * 100.0 / Parent.QuestionCount)
            Return If(share >= Parent.ParticipationThreshold, Parent.ParticipationPoints, 0)
        End Get
    End Property

    Public ReadOnly Property ParticipationPoints As Double
        Get
            Return If(_participationOverride.HasValue, _participationOverride.Value, CalculatedParticipationPoints)
        End Get
    End Property

    ''' <summary>The attendance points when the share of questions answered reaches the attendance threshold.</summary>
    Public ReadOnly Property AttendancePoints As Double
        Get
            ' The override is checked before the parent and response tests, so it holds even with
            ' no responses.
            If _attendanceOverride.HasValue Then Return _attendanceOverride.Value
            If Parent Is Nothing OrElse ResponseCount = 0 Then Return 0
            Dim share As Double = If(Parent.QuestionCount = 0, 0, ResponseCount * 100.0 / Parent.QuestionCount)
            Return If(share >= Parent.AttendanceThreshold, Parent.AttendancePoints, 0)
        End Get
    End Property

    Public ReadOnly Property Total As Double
        Get
            ' Score 30, participation 5 and attendance 0 give 30 + 5 + 0 = 35.
            Return Score + ParticipationPoints + AttendancePoints
        End Get
    End Property

    Public Sub SetPointOverride(points As Double)
        _pointOverride = points : Touch()
    End Sub

    Public Sub UnsetPointOverride()
        _pointOverride = Nothing : Touch()
    End Sub

    Public Sub OverrideParticipationPoints(points As Double)
        _participationOverride = points : Touch()
    End Sub

    Public Sub UnsetOverrideParticipationPoints()
        _participationOverride = Nothing : Touch()
    End Sub

    Public Sub OverrideAttendancePoints(points As Double)
        _attendanceOverride = points : Touch()
    End Sub

    Public Sub UnsetOverrideAttendancePoints()
        _attendanceOverride = Nothing : Touch()
    End Sub

    Private Sub Touch()
        ' An entry with no parent changes without marking anything dirty.
        If Parent IsNot Nothing Then Parent.IsDirty = True
    End Sub
End Class
