' Export schemes: one line per course participant with a session's responses, laid out as the
' scheme's <ExportScheme> element says (the same scheme files and column kinds as the import schemes).
Imports System.Text
Imports Turning.TTSessionLibrary

Public Class TTExportScheme
    Public Property Id As String
    Public Property Name As String = ""
    Public Property Extension As String = "csv"
    Public Property Delimiter As String = ","
    Public Property Qualifier As String = ""
    ''' <summary>
    ''' The data fields in output order. Each column may give several fields.
    ''' </summary>
    Public Property Columns As New List(Of TTSchemeColumn)
    ''' <summary>The first line of the file, when the scheme has HeaderColumn elements.</summary>
    Public Property HeaderColumns As New List(Of TTSchemeColumn)

    ''' <summary>Reads the document's ExportScheme element; False when it has none.</summary>
    Public Function LoadFromXml(doc As XmlDocument) As Boolean
        ' Finds the first ExportScheme element anywhere in the document.
        Dim node = TryCast(doc.SelectSingleNode("//ExportScheme"), XmlElement)
        If node Is Nothing Then Return False
        ' GetAttribute returns an empty string for a missing attribute, so a missing Extension or
        ' Delimiter replaces the defaults with "".
        Id = node.GetAttribute("Id") : Name = node.GetAttribute("Name") : Extension = node.GetAttribute("Extension")
        Delimiter = node.GetAttribute("Delimiter") : Qualifier = node.GetAttribute("Qualifier")
        ' Cleared first so that loading a second scheme does not append to the first one's
        ' columns.
        Columns.Clear() : HeaderColumns.Clear()
        For Each c As XmlElement In node.SelectNodes("Column")
            Columns.Add(TTSchemeColumn.FromXml(c))
        Next
        For Each c As XmlElement In node.SelectNodes("HeaderColumn")
            HeaderColumns.Add(TTSchemeColumn.FromXml(c))
        Next
        Return True
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class SessionSchemeExporter
    Public Enum ExportResult
        Success = 0
        SessionNotFound = 1
        ManualNotSupported = 2
        NoParticipants = 3
        MissingHeaders = 4
        NotDatawise = 5
        UnknownFailure = 6
    End Enum

    Public Class ExportException
        Inherits Exception
        ''' <summary>
        ''' The exception message is the enum name, for example "SessionNotFound".
        ''' </summary>
        Public ReadOnly Property FailureReason As ExportResult
        Public Sub New(reason As ExportResult)
            MyBase.New(reason.ToString())
            FailureReason = reason
        End Sub
    End Class

    Private ReadOnly _course As Lorvonia.Repository.TTCourse
    Private ReadOnly _metadata As TTSessionMetaData
    Private ReadOnly _scheme As TTExportScheme

    Public Property ExportString As String = ""
    ''' <summary>True when the course has participants whose licence seat is missing; they are not exported.</summary>
    Public Property HasUnlicensed As Boolean
    ''' <summary>True when a participant lacked a field the scheme writes and was left out.</summary>
    Public Property ParticipantsSkipped As Boolean
    ''' <summary>The participant columns the scheme needs that the course's list lacks.</summary>
    Public Property RequiredHeaders As String() = {}

    Public Sub New(course As Lorvonia.Repository.TTCourse, metadata As TTSessionMetaData, scheme As TTExportScheme)
        _course = course : _metadata = metadata : _scheme = scheme
    End Sub

    ''' <summary>Builds ExportString from the session's file; anything but Success leaves it empty.</summary>
    Public Function ExportSession() As ExportResult
        ' Reset first so that every early return leaves it empty. The checks run in this order:
        ' manual, session found, headers, participants.
        ExportString = ""
        If _metadata.IsManual Then Return ExportResult.ManualNotSupported
        Dim info = _course.Info.Session(_metadata.RepositoryGUID)
        Dim session = If(info Is Nothing, Nothing, info.Session)
        If session Is Nothing Then Return ExportResult.SessionNotFound
        Dim list = _course.MasterList
        ' A UserInfo column is missing when no header name equals its Value ignoring case. For
        ' example, column "Section" matches header "section". Distinct lists a repeated column
        ' once.
        Dim missing = _scheme.Columns.Where(Function(c) c.Type = TTSchemeColumn.eColumnType.UserInfo AndAlso
            Not list.Headers.Any(Function(h) String.Equals(h.Name, c.Value, StringComparison.OrdinalIgnoreCase))).Select(Function(c) c.Value).Distinct().ToArray()
        If missing.Length > 0 Then
            RequiredHeaders = missing
            Return ExportResult.MissingHeaders
        End If
        Dim people = list.Participants.Where(Function(p) p.IsParticipantLicensed).ToList()
        ' Set before the NoParticipants check, so it is also true when every participant is
        ' unlicensed.
        HasUnlicensed = people.Count < list.Participants.Count
        If people.Count = 0 Then Return ExportResult.NoParticipants

        Dim sb As New StringBuilder()
        ' The header line quotes and delimits the HeaderColumn values the same way as data rows.
        If _scheme.HeaderColumns.Count > 0 Then sb.Append(JoinFields(_scheme.HeaderColumns.Select(Function(c) c.Value))).Append(vbCrLf)
        For Each p In people
            Dim fields As New List(Of String)
            Dim skip = False
            For Each c In _scheme.Columns
                Dim v = ColumnValues(c, p, session)
                ' The first column that gives Nothing drops the whole row, and the fields gathered
                ' so far are discarded.
                skip = v Is Nothing
                If skip Then Exit For
                fields.AddRange(v)
            Next
            If skip Then
                ParticipantsSkipped = True
            Else
                ' Each row ends with CRLF, the last one included.
                sb.Append(JoinFields(fields)).Append(vbCrLf)
            End If
        Next
        ExportString = sb.ToString()
        Return ExportResult.Success
    End Function

    ''' <summary>The fields one column gives for a participant; Nothing when a participant field it needs is empty.</summary>
    Private Function ColumnValues(c As TTSchemeColumn, p As TTParticipant, session As TTSession) As IEnumerable(Of String)
        Dim v As String
        Select Case c.Type
            Case TTSchemeColumn.eColumnType.BuiltIn
                ' Val turns the column text into a number, and a non-numeric text gives 0. Any
                ' number not listed falls to Case Else and writes the e-mail.
                Select Case CType(Val(c.Value), ExportType)
                    Case ExportType.Participant, ExportType.DevicePart : v = p.AssignedDeviceID
                    Case ExportType.FirstName : v = p.FirstName
                    Case ExportType.LastName : v = p.LastName
                    Case ExportType.Userinfo : v = p.Userinfo
                    Case ExportType.VotingWeight : v = CStr(p.VotingWeight)
                    Case ExportType.InitialPoints : v = CStr(p.InitialPoints)
                    ' Gives "Smith, Ann". This is never empty, because ", " is always present, so
                    ' this column never skips a participant.
                    Case ExportType.CombinedName : v = p.LastName & ", " & p.FirstName
                    Case ExportType.lmsId : v = p.LmsId
                    Case Else : v = p.Email
                End Select
                If String.IsNullOrEmpty(v) Then Return Nothing
            Case TTSchemeColumn.eColumnType.UserInfo
                ' Reads the participant's field under the header named by the column's Value.
                v = p(c.Value)
                If String.IsNullOrEmpty(v) Then Return Nothing
            Case TTSchemeColumn.eColumnType.Literal : v = c.Value
            Case TTSchemeColumn.eColumnType.QuestionResponse
                ' A question number picks one question; no number gives every question in order.
                Dim qs = session.Questions
                ' For example, "3" gives Skip(2).Take(1), the third question. A number past the
                ' last question gives no fields. These fields are not trimmed and never cause a
                ' skip.
                If Val(c.Value) > 0 Then qs = qs.Skip(CInt(Val(c.Value)) - 1).Take(1).ToList()
                Return qs.Select(Function(q) ResponseText(q, p)).ToList()
            ' Other column types give one empty field after trimming.
            Case Else : v = ""
        End Select
        Return {TrimField(v, c)}
    End Function

    Private Shared Function ResponseText(q As TTQuestion, p As TTParticipant) As String
        ' The first device of the participant with a response to this question wins. No response
        ' gives an empty field.
        For Each d In p.Devices
            Dim r = q.Responses(d)
            If r IsNot Nothing Then Return r.Response
        Next
        Return ""
    End Function

    ''' <summary>Cuts the column's TrimString off the value as its TrimLocation says.</summary>
    Private Shared Function TrimField(v As String, c As TTSchemeColumn) As String
        Dim t = c.TrimString
        ' An empty trim string returns here, which also keeps the loops below from never ending.
        If String.IsNullOrEmpty(t) OrElse v Is Nothing Then Return v
        Select Case c.TrimLocation
            ' Removes every occurrence. For example, "A-1-2" with "-" gives "A12".
            Case TTSchemeColumn.eTrimType.TrimAllString : Return v.Replace(t, "")
            Case TTSchemeColumn.eTrimType.TrimAllStringBeginning
                ' Repeats while the value starts with the trim string. For example, "0007" with
                ' "0" gives "7".
                Do While v.StartsWith(t) : v = v.Substring(t.Length) : Loop
            Case TTSchemeColumn.eTrimType.TrimAllStringEnd
                Do While v.EndsWith(t) : v = v.Substring(0, v.Length - t.Length) : Loop
            Case TTSchemeColumn.eTrimType.TrimOnceString
                ' Removes only the first occurrence, wherever it is.
                Dim i = v.IndexOf(t)
                If i >= 0 Then v = v.Remove(i, t.Length)
            Case TTSchemeColumn.eTrimType.TrimOnceStringBeginning
                If v.StartsWith(t) Then v = v.Substring(t.Length)
            Case TTSchemeColumn.eTrimType.TrimOnceStringEnd
                If v.EndsWith(t) Then v = v.Substring(0, v.Length - t.Length)
        End Select
        Return v
    End Function

    Private Function JoinFields(fields As IEnumerable(Of String)) As String
        Dim q = _scheme.Qualifier
        ' With a qualifier, each field is wrapped in it and inner qualifiers are doubled. For
        ' example, with q as a double quote, a"b becomes "a""b". With no qualifier, fields are
        ' joined as they are.
        Return String.Join(_scheme.Delimiter, fields.Select(Function(f) If(q = "", f, q & f.Replace(q, q & q) & q)))
    End Function
End Class
