' Participants, participant lists and their demographic headers.
Imports System.Xml

Public Class TTParticipantHeader
    Private _choices As New List(Of String)
    Public Property Name As String
    Public Property IsHidden As Boolean
    Public Property Standard As Boolean
    Public Property Group As Boolean
    Public Property IsReadOnly As Boolean
    Public Property Team As Boolean

    Public Sub New()
    End Sub

    ''' <summary>The built-in fields (device ID, names, user ID, ...) are standard headers; demographics are not.</summary>
    Public Sub New(name As String)
        Me.Name = name
        ' Compared in lower case, so "FirstName" and "FIRSTNAME" are both standard.
        Standard = StandardNames.Contains(LCase(name))
    End Sub

    ''' <summary>
    ''' lmsusername, activelicense and licenseexpiration are standard but LookupDisplayHeader has no
    ''' label for them, so they show as written.
    ''' </summary>
    Private Shared ReadOnly StandardNames As String() = {"deviceid", "firstname", "lastname", "userid", "email", "votingweight",
        "initialpoints", "turningid", "lmsid", "lmsusername", "activelicense", "licenseexpiration"}

    ''' <summary>The built-in columns are shown under their usual names; demographics as written.</summary>
    Public Shared Function LookupDisplayHeader(name As String) As String
        If name Is Nothing Then Return ""
        Select Case name.ToLowerInvariant()
            Case "deviceid" : Return "Device ID"
            Case "firstname" : Return "First Name"
            Case "lastname" : Return "Last Name"
            Case "userid" : Return "User ID"
            Case "email" : Return "Email"
            Case "votingweight" : Return "Voting Weight"
            Case "initialpoints" : Return "Initial Points"
            Case "turningid" : Return "Turning ID"
            Case "lmsid" : Return "LMS ID"
            Case Else : Return name
        End Select
    End Function

    Public ReadOnly Property DisplayName As String
        Get
            Return LookupDisplayHeader(Name)
        End Get
    End Property

    Public ReadOnly Property ChoiceCount As Integer
        Get
            Return _choices.Count
        End Get
    End Property

    Public Sub AddChoice(choice As String)
        ' Repeats are ignored using ordinal, case-sensitive equality, so "Yes" and "yes" are both
        ' kept.
        If Not _choices.Contains(choice) Then _choices.Add(choice)
    End Sub

    Public Function Choice(index As Integer) As String
        ' An index outside 0 to ChoiceCount - 1 throws ArgumentOutOfRangeException.
        Return _choices(index)
    End Function

    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class

Public Class TTDeviceID
    Public Property ID As String

    Public Shared Widening Operator CType(deviceID As String) As TTDeviceID
        ' The ID is wrapped as given, with no normalizing; a Nothing string gives an object whose
        ' ID is Nothing.
        Return New TTDeviceID With {.ID = deviceID}
    End Operator

    Public Shared Widening Operator CType(deviceID As TTDeviceID) As String
        Return If(deviceID Is Nothing, Nothing, deviceID.ID)
    End Operator

    Public Overrides Function ToString() As String
        Return ID
    End Function
End Class

Public Class TTParticipant
    Public Const INACTIVE_LICENSE As String = "inactive"
    Public Const activelicense As String = "active"

    ''' <summary>
    ''' Case-insensitive. It holds the demographic values and the first and last names, which Header
    ''' does not route to properties.
    ''' </summary>
    Private _values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' The first device is the assigned one. AssignDeviceID and Register store normalized IDs and
    ''' never add one twice.
    ''' </summary>
    Private _devices As New List(Of String)
    Private _id As String

    Public Property Parent As TTParticipantList
    Public Property Email As String
    Public Property LmsId As String
    Public Property TurningId As String
    Public Property IsLicensed As Boolean = True
    Public Property IsViewable As Boolean = True
    Public Property TestSubmitStatus As TTSubmitStatus
    Public Property AnonymousName As String
    Public Property VotingWeight As Double = 1
    Public Property InitialPoints As Double
    Public Property Userinfo As String

    ''' <summary>A participant made for a device that is in no list keeps an empty ID.</summary>
    Public Sub New()
        _id = ""
    End Sub

    Public Property ID As String
        Get
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property

    Public Property FirstName As String
        Get
            Return Header("firstname")
        End Get
        Set(value As String)
            Header("firstname") = value
        End Set
    End Property

    Public Property LastName As String
        Get
            Return Header("lastname")
        End Get
        Set(value As String)
            Header("lastname") = value
        End Set
    End Property

    ''' <summary>The value of a column: the built-in fields or a demographic header.</summary>
    Default Public Property Header(name As String) As String
        Get
            ' Built-in names go to their properties; every other name, firstname and lastname
            ' included, is read from _values, and a missing one gives "".
            Select Case LCase(name)
                Case "deviceid" : Return AssignedDeviceID
                Case "userid" : Return Userinfo
                Case "email" : Return Email
                Case "votingweight" : Return CStr(VotingWeight)
                Case "initialpoints" : Return CStr(InitialPoints)
                Case "lmsid" : Return LmsId
                Case "turningid" : Return TurningId
            End Select
            Dim v As String = Nothing
            If _values.TryGetValue(name, v) Then Return v
            Return ""
        End Get
        Set(value As String)
            Select Case LCase(name)
                ' Goes through AssignDeviceID, so the device becomes the first, and an empty value
                ' changes nothing.
                Case "deviceid" : AssignDeviceID(value) : Return
                Case "userid" : Userinfo = value : Return
                Case "email" : Email = value : Return
                ' Text that is not numeric gives the defaults: "abc" sets VotingWeight to 1 and
                ' InitialPoints to 0.
                Case "votingweight" : VotingWeight = If(IsNumeric(value), CDbl(value), 1) : Return
                Case "initialpoints" : InitialPoints = If(IsNumeric(value), CDbl(value), 0) : Return
                Case "lmsid" : LmsId = value : Return
                Case "turningid" : TurningId = value : Return
            End Select
            _values(name) = value
        End Set
    End Property

    Friend ReadOnly Property Values As Dictionary(Of String, String)
        Get
            Return _values
        End Get
    End Property

    Public ReadOnly Property DisplayName As String
        Get
            ' "Ann" with no last name gives "Ann"; with neither name the device ID is shown.
            Dim n As String = Trim(FirstName & " " & LastName)
            If n = "" Then n = AssignedDeviceID
            Return n
        End Get
    End Property

    Public ReadOnly Property FlippedDisplayName As String
        Get
            ' Gives "Lee, Ann", or "Lee" alone. With no last name it falls back to DisplayName.
            ' AllocateInstructorSeats sorts by it.
            If LastName = "" Then Return DisplayName
            If FirstName = "" Then Return LastName
            Return LastName & ", " & FirstName
        End Get
    End Property

    Public ReadOnly Property Devices As List(Of String)
        Get
            Return _devices
        End Get
    End Property

    Public ReadOnly Property DeviceCount As Integer
        Get
            Return _devices.Count
        End Get
    End Property

    Public Function Device(index As Integer) As String
        ' An out-of-range index gives "" instead of throwing.
        If index < 0 OrElse index >= _devices.Count Then Return ""
        Return _devices(index)
    End Function

    ''' <summary>The first registered device, the one responses are matched by.</summary>
    Public ReadOnly Property AssignedDeviceID As String
        Get
            Return If(_devices.Count > 0, _devices(0), "")
        End Get
    End Property

    Public ReadOnly Property FormatedDeviceID As String
        Get
            Return PublicMethods.LTrimZeros(AssignedDeviceID)
        End Get
    End Property

    ''' <summary>Makes the device the participant's assigned (first) device.</summary>
    Public Sub AssignDeviceID(deviceID As String)
        If String.IsNullOrEmpty(deviceID) Then Return
        deviceID = PublicMethods.NormalizeDevice(deviceID)
        ' Removing first moves a device already held to the front without a repeat: [A, B] with B
        ' assigned becomes [B, A].
        _devices.Remove(deviceID)
        _devices.Insert(0, deviceID)
    End Sub

    ''' <summary>Adds a device; False when it is empty. A device that another participant holds is
    ''' added too: the callers check the list first, or report the repeats through
    ''' RemoveDuplicateDeviceRegistrations.</summary>
    Public Function Register(deviceID As String) As Boolean
        If String.IsNullOrEmpty(deviceID) Then Return False
        deviceID = PublicMethods.NormalizeDevice(deviceID)
        ' Appended, so the assigned device only changes when the list was empty.
        If Not _devices.Contains(deviceID) Then _devices.Add(deviceID)
        Return True
    End Function

    Public Sub Unregister(deviceID As String)
        ' Normalizes first. UnregisterDevice takes the ID exactly as stored.
        UnregisterDevice(PublicMethods.NormalizeDevice(deviceID))
    End Sub

    Friend Sub UnregisterDevice(deviceID As String)
        _devices.Remove(deviceID)
    End Sub

    Public Sub Remove()
        ' Without a list it does nothing.
        If Parent IsNot Nothing Then Parent.RemoveParticipant(Me)
    End Sub

    ''' <summary>Copies the ID, names, user data, headers and (when asked) devices onto another participant.</summary>
    Public Sub CopyInfoTo(target As TTParticipant, includeDevices As Boolean)
        ' The target's header values are overwritten key by key; keys only the target has stay.
        ' IsViewable, TestSubmitStatus and AnonymousName are not copied.
        target.ID = ID
        For Each kv In _values
            target.Values(kv.Key) = kv.Value
        Next
        target.Userinfo = Userinfo : target.Email = Email : target.LmsId = LmsId : target.TurningId = TurningId
        target.VotingWeight = VotingWeight : target.InitialPoints = InitialPoints : target.IsLicensed = IsLicensed
        If includeDevices Then
            ' Devices the target lacks are added at its end, so its assigned device stays.
            For Each d In _devices
                If Not target.Devices.Contains(d) Then target.Devices.Add(d)
            Next
        End If
    End Sub

    ''' <summary>The values this participant has in the list's group headers.</summary>
    Public Function GetGroups() As List(Of String)
        Dim result As New List(Of String)
        If Parent Is Nothing Then Return result
        For Each h In Parent.Headers
            ' Group headers are taken in the list's header order, and empty values are skipped.
            If h.Group AndAlso Header(h.Name) <> "" Then result.Add(Header(h.Name))
        Next
        Return result
    End Function

    Private _version As TTVersion

    ''' <summary>The version the participant answers: the one set, else its responder's (Nothing for the master list).</summary>
    Public Property ValidVersionRef As TTVersion
        Get
            ' A version set here wins over the one of the responder found by device.
            If _version IsNot Nothing Then Return _version
            Dim r = Responder
            Return If(r Is Nothing, Nothing, r.Version)
        End Get
        Set(value As TTVersion)
            _version = value
        End Set
    End Property

    Public Property IsParticipantLicensed As Boolean
        Get
            Return IsLicensed
        End Get
        Set(value As Boolean)
            IsLicensed = value
        End Set
    End Property

    Public ReadOnly Property Key As Integer
        Get
            ' The position in the list, so it changes when an earlier participant is removed; -1
            ' without a list.
            Return If(Parent Is Nothing, -1, Parent.Participants.IndexOf(Me))
        End Get
    End Property

    Friend ReadOnly Property Session As TTSession
        Get
            Return If(Parent Is Nothing, Nothing, Parent.Session)
        End Get
    End Property

    ''' <summary>The responder of the session whose device is one of this participant's.</summary>
    Public ReadOnly Property Responder As TTResponder
        Get
            Dim s = Session
            If s Is Nothing Then Return Nothing
            ' Devices are tried in order, so a responder of the assigned device wins over one of a
            ' later device.
            For Each d In _devices
                Dim r = s.Responder(d)
                If r IsNot Nothing Then Return r
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>The responses to the session's questions, by question index (Nothing where none).</summary>
    Public ReadOnly Property Responses As TTResponseCollection
        Get
            ' One item per session question, Nothing where unanswered, so index i matches
            ' Questions(i). Without a session the collection is empty.
            Dim result As New TTResponseCollection()
            Dim s = Session
            If s Is Nothing Then Return result
            For Each q In s.Questions
                result.Add(q.ResponseOf(Me))
            Next
            Return result
        End Get
    End Property

    Public ReadOnly Property ResponseCount As Integer
        Get
            ' Rebuilds the whole collection on each read.
            Return Responses.Where(Function(r) r IsNot Nothing).Count()
        End Get
    End Property

    ''' <summary>Whether the participant answered the attendance point, or anything in the session.</summary>
    Public Function Attended(Optional point As Object = Nothing) As Boolean
        ' A TTAttendance asks only its own question. A TTSession is searched as given, and any
        ' other value falls back to the participant's own session.
        If TypeOf point Is TTAttendance Then Return DirectCast(point, TTAttendance).Question.ResponseOf(Me) IsNot Nothing
        Dim session As TTSession = TryCast(point, TTSession)
        If session Is Nothing Then session = Me.Session
        If session Is Nothing Then Return False
        For Each q In session.Questions
            If q.ResponseOf(Me) IsNot Nothing Then Return True
        Next
        Return False
    End Function

    Public ReadOnly Property CurrentResponse As TTResponse
        Get
            Dim s = Session
            If s Is Nothing OrElse s.CurrentQuestion Is Nothing Then Return Nothing
            Return s.CurrentQuestion.ResponseOf(Me)
        End Get
    End Property

    Public ReadOnly Property TotalCorrect As Integer
        Get
            Dim s = Session, n As Integer = 0
            If s Is Nothing Then Return 0
            For Each q In s.Questions
                Dim r = q.ResponseOf(Me)
                ' Only responses whose State is Correct count.
                If r IsNot Nothing AndAlso r.State = TTValueType.Correct Then n += 1
            Next
            Return n
        End Get
    End Property

    ''' <summary>Points earned by the responses (initial points included).</summary>
    Public ReadOnly Property PerformancePoints As Double
        Get
            Dim s = Session
            Dim total As Double = 0
            If s Is Nothing Then Return 0
            For Each q In s.Questions
                Dim r = q.ResponseOf(Me)
                If r IsNot Nothing Then total += r.Points
            Next
            Return total
        End Get
    End Property

    Public ReadOnly Property ParticipationPoints As Double
        Get
            Dim s = Session
            If s Is Nothing OrElse s.MetaData Is Nothing Then Return 0
            ' Looked up by ID only, so an ID-less participant gets Nothing here and 0 points.
            Dim g = s.MetaData.FindGradeEntryByParticipant(ID)
            Return If(g Is Nothing, 0, g.ParticipationPoints)
        End Get
    End Property

    ''' <summary>Whether the participant's points in the session were overridden in its grade entry.</summary>
    Public ReadOnly Property IsOverriden As Boolean
        Get
            Dim s = Session
            If s Is Nothing OrElse s.MetaData Is Nothing Then Return False
            ' Unlike ParticipationPoints, an ID-less participant is matched through the unassigned
            ' entry of its assigned device.
            Dim g = If(String.IsNullOrEmpty(ID), s.MetaData.FindUnassignedGradeEntry(AssignedDeviceID), s.MetaData.GradeEntry(ID))
            Return g IsNot Nothing AndAlso g.IsOverriden
        End Get
    End Property

    Public ReadOnly Property CalculatedPoints As Double
        Get
            Return PerformancePoints
        End Get
    End Property

    Public ReadOnly Property TotalPoints As Double
        Get
            ' InitialPoints is added on top of what PerformancePoints sums from the responses.
            Return InitialPoints + PerformancePoints
        End Get
    End Property

    Public Function RunningPoints() As Double
        Return TotalPoints
    End Function

    Public ReadOnly Property PercentCorrect As Double
        Get
            Dim s = Session
            If s Is Nothing Then Return 0
            ' Correct answers are counted over all questions but divided by the graded ones: 3
            ' correct of 4 graded gives 75.
            Dim graded As Integer = s.Questions.Where(Function(q) q.IsGraded).Count()
            If graded = 0 Then Return 0
            Return TotalCorrect * 100.0 / graded
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class

''' <summary>Participants by index, or by a device ID (Nothing when no participant has it).</summary>
Public Class TTParticipantCollection
    Inherits List(Of TTParticipant)

    Public Sub New()
    End Sub

    Public Sub New(items As IEnumerable(Of TTParticipant))
        MyBase.New(items)
    End Sub

    ''' <summary>
    ''' Hides List's integer indexer only for string arguments; Item(0) still gets by position.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(deviceID As String) As TTParticipant
        Get
            If String.IsNullOrEmpty(deviceID) Then Return Nothing
            Dim d = PublicMethods.NormalizeDevice(deviceID)
            ' The ID is normalized and then matched exactly, against any of a participant's
            ' devices; the first in list order wins.
            Return Me.FirstOrDefault(Function(p) p.Devices.Contains(d))
        End Get
    End Property
End Class

Public Class TTParticipantList
    Private _participants As New TTParticipantCollection
    Private _headers As New List(Of TTParticipantHeader)

    Public Event AddedParticipant(participant As TTParticipant)
    Public Event RemovedParticipant(participant As TTParticipant)

    Public Property Name As String = ""
    Public Property CreationDate As DateTime = DateTime.Now
    Public Property GUID As System.Guid = System.Guid.NewGuid()
    Public Property LmsUrl As String = ""
    Public Property LMSSource As String = ""
    Public Property IsLocked As Boolean
    ''' <summary>Only listed participants may join polling (not saved with the list).</summary>
    Public Property EnforceParticipantList As Boolean
    ''' <summary>
    ''' Participants reach their session through this, so it must be set before their responses or
    ''' points mean anything.
    ''' </summary>
    Friend Property Session As TTSession

    Public ReadOnly Property Participants As TTParticipantCollection
        Get
            Return _participants
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _participants.Count
        End Get
    End Property

    Public ReadOnly Property Headers As List(Of TTParticipantHeader)
        Get
            Return _headers
        End Get
    End Property

    Public ReadOnly Property HeaderCount As Integer
        Get
            Return _headers.Count
        End Get
    End Property

    Public Function HeaderExists(name As String) As Boolean
        Return Header(name) IsNot Nothing
    End Function

    Public Function Header(name As String) As TTParticipantHeader
        ' Names match case-insensitively, so "Major" and "MAJOR" are one header.
        Return _headers.FirstOrDefault(Function(h) String.Equals(h.Name, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function AddHeader(name As String) As TTParticipantHeader
        ' An existing header is returned unchanged, so asking again never adds a repeat.
        Dim h = Header(name)
        If h Is Nothing Then
            h = New TTParticipantHeader(name)
            _headers.Add(h)
        End If
        Return h
    End Function

    Public Function AddGroupHeader(name As String, isTeam As Boolean) As TTParticipantHeader
        Dim h = AddHeader(name)
        ' The flags are set even on a header that already existed.
        h.Group = True
        h.Team = isTeam
        Return h
    End Function

    Public Function AddParticipant() As TTParticipant
        ' The new participant gets a fresh GUID as its ID.
        Return AddParticipant(New TTParticipant With {.ID = System.Guid.NewGuid().ToString()})
    End Function

    ''' <summary>The participant that has the responder's device or, failing that, its user ID,
    ''' now with the device; else one added for the device and names: permanent ones get an ID,
    ''' others stay ID-less (a device in no list).</summary>
    Public Function AddParticipant(responder As TTResponder, permanent As Boolean) As TTParticipant
        ' The device is tried first; the user ID only when it is not empty, since an empty one
        ' would match any participant without a user ID.
        Dim listed = If(FindByDevice(responder.DeviceID), If(String.IsNullOrEmpty(responder.UserID), Nothing, FindParticipantByUserID(responder.UserID)))
        If listed IsNot Nothing Then
            ' A participant found by user ID gets the responder's device put first.
            listed.AssignDeviceID(responder.DeviceID)
            Return listed
        End If
        ' A participant that is not permanent keeps an empty ID, so its grade entry is found only
        ' by device.
        Dim p As New TTParticipant With {.ID = If(permanent, System.Guid.NewGuid().ToString(), "")}
        p.Devices.Add(responder.DeviceID)
        p.FirstName = responder.FirstName : p.LastName = responder.LastName : p.Userinfo = responder.UserID
        Return AddParticipant(p)
    End Function

    Public Function AddParticipant(p As TTParticipant) As TTParticipant
        ' No check for a participant already listed; the event comes after the add.
        p.Parent = Me
        _participants.Add(p)
        RaiseEvent AddedParticipant(p)
        Return p
    End Function

    Friend Sub RemoveParticipant(p As TTParticipant)
        ' Parent is cleared and the event raised only when the participant was in the list.
        If _participants.Remove(p) Then
            p.Parent = Nothing
            RaiseEvent RemovedParticipant(p)
        End If
    End Sub

    Public Sub Clear()
        ' Iterates a copy, as RemoveParticipant changes the list; one RemovedParticipant event is
        ' raised per participant.
        For Each p In _participants.ToArray()
            RemoveParticipant(p)
        Next
    End Sub

    ''' <summary>The participant of a device not yet in the list, added (with a new ID);
    ''' Nothing when the device already has a participant.</summary>
    Public Function CheckAddParticipant(deviceID As String) As TTParticipant
        ' AddedParticipant is raised inside AddParticipant, before the device is added, so
        ' handlers see a participant with no device yet.
        If String.IsNullOrEmpty(deviceID) OrElse FindByDevice(deviceID) IsNot Nothing Then Return Nothing
        Dim p = AddParticipant()
        p.Devices.Add(PublicMethods.NormalizeDevice(deviceID))
        Return p
    End Function

    ''' <summary>Adds the headers of another list that this one lacks (with their flags and choices).</summary>
    Public Sub MergeHeaders(other As TTParticipantList)
        For Each h In other.Headers
            ' A header this list already has, by case-insensitive name, keeps its own flags and
            ' choices.
            If HeaderExists(h.Name) Then Continue For
            Dim n = AddHeader(h.Name)
            ' Standard is copied over the value the constructor derived from the name.
            n.IsHidden = h.IsHidden : n.Group = h.Group : n.Team = h.Team : n.IsReadOnly = h.IsReadOnly : n.Standard = h.Standard
            For i As Integer = 0 To h.ChoiceCount - 1
                n.AddChoice(h.Choice(i))
            Next
        Next
    End Sub

    Public Function FindByDevice(deviceID As String) As TTParticipant
        Return _participants(deviceID)
    End Function

    ''' <summary>A new participant may take the device: it is not registered and the list is not enforced.</summary>
    Public Function CanAddParticipant(deviceID As String) As Boolean
        ' A device already registered, or any device while the list is enforced, gives False.
        Return Not String.IsNullOrEmpty(deviceID) AndAlso FindByDevice(deviceID) Is Nothing AndAlso Not EnforceParticipantList
    End Function

    Public Function FindParticipantByUserID(userID As String) As TTParticipant
        ' Both sides are trimmed and compared case-insensitively; "  ab1 " matches "AB1".
        Return _participants.FirstOrDefault(Function(p) String.Equals(Trim(p.Userinfo), Trim(userID), StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function FindParticipantByID(id As String) As TTParticipant
        ' Exact, case-sensitive comparison.
        Return _participants.FirstOrDefault(Function(p) p.ID = id)
    End Function

    ''' <summary>A device registered to several participants stays only with the first of them.
    ''' Returns, per such device, the participants that had it (the keeper first).</summary>
    Public Function RemoveDuplicateDeviceRegistrations() As SortedList(Of String, List(Of TTParticipant))
        Dim owners As New Dictionary(Of String, List(Of TTParticipant))
        ' Devices are grouped by their stored string, and participants go in list order, so the
        ' first in the list keeps the device.
        For Each p In _participants
            For Each d In p.Devices
                If Not owners.ContainsKey(d) Then owners(d) = New List(Of TTParticipant)
                owners(d).Add(p)
            Next
        Next
        Dim result As New SortedList(Of String, List(Of TTParticipant))
        For Each kv In owners.Where(Function(x) x.Value.Count > 1)
            For Each p In kv.Value.Skip(1)
                ' If P1 and P3 both hold X, P3 loses X and the result maps X to [P1, P3]. When X
                ' was P3's first device, its next one becomes assigned.
                p.UnregisterDevice(kv.Key)
            Next
            result.Add(kv.Key, kv.Value)
        Next
        Return result
    End Function

    ''' <summary>Reads the list from the element of the given name (the .tplx layout).</summary>
    Public Sub Load(reader As XmlReader, elementName As String)
        Dim doc = XDocument.Load(reader)
        Dim root = doc.Root
        ' The element name is compared case-insensitively. When the root is not that element, the
        ' first descendant of that name is used.
        If Not String.Equals(root.Name.LocalName, elementName, StringComparison.OrdinalIgnoreCase) Then
            root = doc.Descendants().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, elementName, StringComparison.OrdinalIgnoreCase))
        End If
        ' Throws when no element of that name exists, before anything is read.
        If root Is Nothing Then Throw New XmlException("No " & elementName & " element")
        SessionXml.ReadParticipantList(Me, root)
    End Sub

    ''' <summary>Writes the list as one element of the given name (the .tplx layout); a template
    ''' (.tptx) keeps the headers only.</summary>
    Public Sub Save(writer As XmlWriter, elementName As String, Optional asTemplate As Boolean = False)
        ' The template flag makes SessionXml leave the participants out and keep the headers.
        SessionXml.WriteParticipantList(Me, elementName, asTemplate).WriteTo(writer)
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
