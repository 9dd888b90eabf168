' Imports a delimited participant file that the user picks, using a column scheme, and builds a
' course from it. ImportCourse drives the flow: it opens a file dialog, creates a list named after
' the file, adds headers from the scheme, and reads every line into _fileContent. ParseFile then
' splits each data line with ParseLine, and AddParticipant maps the values onto participant fields
' by position. These steps share state through the _participantList and _fileContent fields, so
' they must run in that order. ParseFile signals failure by setting _participantList to Nothing,
' which ImportCourse checks before removing duplicates and creating the course.
Imports System.IO
Imports System.Web

Imports Lorvonia
Imports Turning.TTCore.TTImport
Imports Turning.TTSessionLibrary
Imports TTUI

Public Class SchemeImport
    ''' <summary>
    ''' Supplies delimiter, qualifier, header line count and the ordered column definitions that
    ''' drive both header creation and value mapping.
    ''' </summary>
    Private _selectedScheme As TTImportScheme
    ''' <summary>
    ''' Built fresh on each ImportCourse call; set to Nothing by ParseFile when any line fails.
    ''' </summary>
    Private _participantList As TTParticipantList
    ''' <summary>
    ''' Raw lines of the chosen file, replaced on each GetFileContent call.
    ''' </summary>
    Private _fileContent As List(Of String)

    Private Const DEVICE_ID As String = "deviceid"

    Public Sub New(scheme As TTImportScheme)
        _selectedScheme = scheme
    End Sub

    ''' <summary>
    ''' Duplicate device registrations that were removed while parsing a file
    ''' </summary>
    Public Property RemovedDuplicates As SortedList(Of String, List(Of TTParticipant))

    ''' <summary>
    ''' Import a participant file with the selected scheme and create a course from it
    ''' </summary>
    Public Function ImportCourse() As Repository.TTCourse
        Dim _ofd As New OpenFileDialog

        Try
            _ofd.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            _ofd.Filter = DisplayString(My.Resources.Localization.GenericFileFilter, _selectedScheme.Name, _selectedScheme.Extension)
            _ofd.FilterIndex = 0
            _ofd.RestoreDirectory = True
            _ofd.CheckFileExists = True
            _ofd.Multiselect = False

            ' Cancelling the dialog ends the import with no course and no message.
            If _ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return Nothing
            End If
        Catch ex As Exception
            Repository.TTLog.LogMessage(Repository.TTLog.LogEventType.Error, "ImportParticipantListByScheme", ex.Message & vbNewLine & ex.StackTrace)
            Return Nothing
        End Try

        _participantList = New TTParticipantList()
        _participantList.Name = Path.GetFileNameWithoutExtension(_ofd.FileName) ' Set the name of the list. This is first so that this list cannot match another list

        AddParticipantListHeaders()
        ' Headers are added before reading the file, so a read failure still leaves a headed but
        ' unused list behind.
        If Not GetFileContent(_ofd.FileName) Then
            TTMsgBox.ShowForm(My.Resources.Localization.FileInUse, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return Nothing
        End If

        ' ParseFile shows its own failure message, so this caller only needs to check for Nothing.
        ParseFile()
        If _participantList Is Nothing Then
            Return Nothing
        End If
        RemovedDuplicates = _participantList.RemoveDuplicateDeviceRegistrations() ' Save any removed duplicates to be saved in log

        Dim c As Repository.TTCourse = Repository.Repository.CreateCourse(_participantList, False) ' Create a new course with the imported list
        ' The course is saved again only when the flag changes, since CreateCourse already
        ' produced it.
        If _selectedScheme.UseManualDeviceLookup Then
            c.LMSProperty(Repository.TTCourse.kUseManualDeviceLookup) = True ' Set course to use manual device lookup
            c.SaveFile() ' Save changes
        End If

        Return c
    End Function

    ''' <summary>
    ''' Add column headers to the participant list from the selected scheme
    ''' </summary>
    Private Sub AddParticipantListHeaders()
        ' These three headers are added before any scheme column, whatever the scheme contains.
        _participantList.AddHeader("lastname")
        _participantList.AddHeader("firstname")
        _participantList.AddHeader("userid")

        For Each col As TTSchemeColumn In _selectedScheme.Columns
            Select Case col.Type

                Case TTSchemeColumn.eColumnType.TTParticipantOrGroup
                    Select Case col.Value
                        Case ExportType.Participant
                            ' Participant and DevicePart both map to the same deviceid header,
                            ' matching AddParticipant, where both register a device.
                            _participantList.AddHeader(DEVICE_ID)
                        Case ExportType.DevicePart
                            _participantList.AddHeader(DEVICE_ID)
                        Case ExportType.FirstName
                            _participantList.AddHeader("firstname")
                        Case ExportType.LastName
                            _participantList.AddHeader("lastname")
                        Case ExportType.Userinfo
                            _participantList.AddHeader("userid")
                        Case ExportType.VotingWeight
                            _participantList.AddHeader("votingweight")
                        Case ExportType.InitialPoints
                            _participantList.AddHeader("initialpoints")
                        Case ExportType.lmsId
                            _participantList.AddHeader("lmsid")
                        Case ExportType.Email
                            _participantList.AddHeader("email")
                    End Select

                ' For UserInfo columns the Value is used directly as the header name, the same key
                ' AddParticipant writes to.
                Case TTSchemeColumn.eColumnType.UserInfo
                    _participantList.AddHeader(col.Value)

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Loop through the lines in the import file 
    ''' </summary>
    Private Function GetFileContent(fileName As String) As Boolean
        Dim _currentLine As String
        Try
            ' ReadLine returns Nothing only at end of file, so blank lines are kept as empty
            ' strings and later skipped by AddParticipant.
            Using _fileReader As New StreamReader(fileName)
            _fileContent = New List(Of String)
            Do
                _currentLine = _fileReader.ReadLine()
                If Not IsNothing(_currentLine) Then
                    _fileContent.Add(_currentLine)
                End If
            Loop Until IsNothing(_currentLine)

            End Using
        Catch ex As Exception
            ' Any read error, such as a locked or missing file, is reported to the caller only as
            ' False.
            Return False
        End Try

        Return True
    End Function

    Private Sub ParseFile()
        Try
            ' When there are more header lines than file lines, nothing is added and the list
            ' stays empty but still valid, so a course is still created.
            If _selectedScheme.NumHeaderLines > _fileContent.Count Then
                Exit Sub
            End If

            Dim _columns As List(Of String)
            ' Line indexes are zero-based, so with NumHeaderLines = 1 and five lines, indexes 1 to
            ' 4 are parsed.
            For index = _selectedScheme.NumHeaderLines To _fileContent.Count - 1 ' Loop through the lines after the header lines
                _columns = ParseLine(_fileContent.Item(index))
                AddParticipant(_columns)
            Next
        Catch ex As Exception
            ' A failure on any single line discards the whole list rather than keeping the lines
            ' parsed so far.
            TTMsgBox.ShowForm(My.Resources.Localization.ImportFailed, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            _participantList = Nothing
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Loop through the characters in a line to find columns
    ''' </summary>
    Private Function ParseLine(ByRef line As String) As List(Of String)
        Dim _column As String
        Dim _columns As New List(Of String)

        Dim _pos As Integer = -1
        Dim _startPos As Integer = 0
        Dim _offset As Integer = 0
        Dim _qualifierCount As Integer = 0

        Dim _delimiters As Char()

        ' If the qualifier is empty, only the delimiter is searched for.
        _delimiters = (_selectedScheme.Delimiter + _selectedScheme.Qualifier).ToCharArray()

        Do
            ' Find if there is a delimiter or qualifier
            _pos = line.IndexOfAny(_delimiters, _offset)

            If _pos > -1 Then
                If line(_pos) = _selectedScheme.Qualifier Then
                    _qualifierCount += 1

                ElseIf line.Chars(_pos) = _selectedScheme.Delimiter Then

                    ' A delimiter closes a column only when no qualifier or at least two
                    ' qualifiers have been seen since the last split. With delimiter "," and
                    ' qualifier a double quote, the line "Smith, J",42 skips the comma after Smith
                    ' because the count is 1, splits at the comma after the closing quote because
                    ' the count is 2, and yields Smith, J and 42.
                    If _qualifierCount = 0 OrElse _qualifierCount > 1 Then
                        ' reset the qualifier count
                        _qualifierCount = 0

                        ' Extract the column
                        _column = line.Substring(_startPos, _pos - _startPos)

                        ' Remove the qualifiers from the value
                        If _selectedScheme.Qualifier <> "" Then
                            ' Every qualifier character in the column is stripped, including any
                            ' inside the value, before trimming spaces.
                            _column = _column.Replace(_selectedScheme.Qualifier, "")
                        End If

                        ' Store the column
                        _columns.Add(_column.Trim)

                        ' Move the start position
                        _startPos = _pos + 1
                    Else
                        ' Single qualifier, don't start a new column yet.
                    End If

                End If

            Else
                ' When there is no delination left, then take the fragment to the end of the line.
                _column = line.Substring(_startPos)

                ' Remove the qualifiers from the value
                If _selectedScheme.Qualifier <> "" Then
                    _column = _column.Replace(_selectedScheme.Qualifier, "")
                End If

                ' Store the column
                _columns.Add(_column.Trim)

                Exit Do
            End If

            ' Searching resumes after the character just found, whether it was a delimiter or a
            ' qualifier.
            _offset = _pos + 1

        Loop While _pos <> -1
        Return _columns
    End Function

    ''' <summary>
    '''  Add the contents of Columns into a Participant
    ''' </summary>
    Private Sub AddParticipant(cols As List(Of String))
        ' A blank line parses to one empty column and produces no participant.
        If cols.Count = 1 AndAlso String.IsNullOrEmpty(cols(0)) Then
            Exit Sub
        End If

        Dim _participant As TTParticipant
        Dim _cnt As Integer

        Dim _columns As List(Of TTSchemeColumn) = _selectedScheme.Columns
        ' Only positions present in both the line and the scheme are used. With 4 scheme columns
        ' and 3 values, the fourth field is left unset, and extra values beyond the scheme are
        ' ignored.
        Dim _numCols As Integer = IIf(cols.Count < _columns.Count, cols.Count, _columns.Count)
        Dim _col As TTSchemeColumn = Nothing
        Dim _value As String = Nothing

        ' Add the participant
        _participant = _participantList.AddParticipant()
        ' Every imported participant gets a new GUID-based ID rather than one taken from the file.
        _participant.ID = ShowGUID(Guid.NewGuid())

        ' Loop through lines to find the participant's details
        For _cnt = 0 To _numCols - 1
            ' Mapping is purely positional: the Nth value goes to the Nth scheme column.
            _col = _selectedScheme.Columns(_cnt)
            _value = cols(_cnt)

            ' Trim string if trimstring value is non null
            If Not String.IsNullOrEmpty(_col.TrimString) Then
                Select Case _col.TrimLocation
                    Case TTSchemeColumn.eTrimType.TrimAllString
                        _value = TrimString(_value, _col.TrimString)
                    Case TTSchemeColumn.eTrimType.TrimAllStringBeginning
                        _value = TrimStringStart(_value, _col.TrimString)
                    Case TTSchemeColumn.eTrimType.TrimAllStringEnd
                        _value = TrimStringEnd(_value, _col.TrimString)
                    Case TTSchemeColumn.eTrimType.TrimOnceString
                        _value = TrimString(_value, _col.TrimString, False)
                    Case TTSchemeColumn.eTrimType.TrimOnceStringBeginning
                        _value = TrimStringStart(_value, _col.TrimString, False)
                    Case TTSchemeColumn.eTrimType.TrimOnceStringEnd
                        _value = TrimStringEnd(_value, _col.TrimString, False)
                End Select
            End If

            ' Find what type this column is
            Select Case _col.Type
                Case TTSchemeColumn.eColumnType.TTParticipantOrGroup
                    ' Set the value to the appropriate column
                    Select Case _col.Value
                        Case ExportType.Participant, ExportType.DevicePart
                            ' The device ID goes through Register rather than a property.
                            ' Duplicates across participants are dealt with later by
                            ' RemoveDuplicateDeviceRegistrations in ImportCourse.
                            _participant.Register(_value)
                        Case ExportType.FirstName
                            _participant.FirstName = _value
                        Case ExportType.LastName
                            _participant.LastName = _value
                        Case ExportType.Userinfo
                            _participant.Userinfo = _value
                        Case ExportType.VotingWeight
                            ' CInt and CDbl throw on non-numeric text. ParseFile catches this and
                            ' stops at that line, and the import is abandoned so no course is
                            ' created.
                            _participant.VotingWeight = CInt(_value)
                        Case ExportType.InitialPoints
                            _participant.InitialPoints = CDbl(_value)
                        Case ExportType.CombinedName
                            ' A combined name fills the lastname and firstname fields, which is
                            ' why no header is added for it.
                            HandleCombinedName(_participant, _value)
                        Case ExportType.lmsId
                            _participant.LmsId = _value
                        Case ExportType.Email
                            _participant.Email = _value
                    End Select

                Case TTSchemeColumn.eColumnType.UserInfo
                    ' Stores the value under the scheme-defined header added in
                    ' AddParticipantListHeaders.
                    _participant.Header(_col.Value) = _value
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Expects a Last, First form split on commas. For example, Doe, Jane gives LastName Doe and
    ''' FirstName Jane. Without a comma only LastName is set and FirstName keeps its earlier value,
    ''' and parts after the second are ignored.
    ''' </summary>
    Private Sub HandleCombinedName(participant As TTParticipant, newname As String)
        If String.IsNullOrEmpty(newname) Then
            participant.LastName = ""
            participant.FirstName = ""
            Exit Sub
        End If

        Dim _names As String() = Split(newname, ",")
        participant.LastName = _names(0).Trim
        If _names.Length > 1 Then
            participant.FirstName = _names(1).Trim
        End If
    End Sub

    ''' <summary>
    ''' Trims the start first, then the end. With trimAll False, at most one occurrence is removed
    ''' from each end.
    ''' </summary>
    Private Function TrimString(str As String, trimStr As String, Optional trimAll As Boolean = True) As String
        str = TrimStringStart(str, trimStr, trimAll)
        str = TrimStringEnd(str, trimStr, trimAll)
        Return str
    End Function

    ''' <summary>
    ''' The loop continues only while the first occurrence sits at index 0. With the value --abc and
    ''' trimStr -, trimAll gives abc and once gives -abc.
    ''' </summary>
    Private Function TrimStringStart(str As String, trimStr As String, Optional trimAll As Boolean = True) As String
        If String.IsNullOrEmpty(trimStr) Then Return str
        Dim index As Integer = str.IndexOf(trimStr)
        While index = 0
            str = str.Remove(0, trimStr.Length)
            index = str.IndexOf(trimStr)
            If Not trimAll Then Exit While
        End While
        Return str
    End Function

    Private Function TrimStringEnd(str As String, trimStr As String, Optional trimAll As Boolean = True) As String
        If String.IsNullOrEmpty(trimStr) Then Return str
        Dim index As Integer = str.LastIndexOf(trimStr)
        ' The index >= 0 check stops the loop when trimStr no longer occurs. With abc-- and
        ' trimStr -, trimAll gives abc, since Remove(index) drops everything from the match
        ' onward.
        While index = str.Length - trimStr.Length AndAlso index >= 0
            str = str.Remove(index)
            index = str.LastIndexOf(trimStr)
            If Not trimAll Then Exit While
        End While
        Return str
    End Function
End Class
