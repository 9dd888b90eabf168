' Imports a participant list into a new course, either from a standard participant list XML file
' or from a delimited text file read through an import scheme the user picks. On load, the
' available schemes fill the combo box and the saved scheme id is reselected. Changing the
' selection stores that scheme and writes its id back to settings. The scheme path reads the file
' into memory, adds headers, splits each data line into columns and maps them by position onto new
' participants. Both paths save the list as a course, then set DialogResult to OK and close.
Imports Turning.TTSessionLibrary
Imports Turning.TTSessionLibrary.DataBase
Imports Turning.TTSessionLibrary.TTProgItem
Imports Turning.TTCore.TTImport
Imports System.IO
Imports System.Xml

Namespace ValraRo
Public Class frmImportParticipantList
    ''' <summary>
    ''' Set by the combo box selection handler; the scheme path reads its extension, columns, header
    ''' line count, delimiter and qualifier from it.
    ''' </summary>
    Private m_SelectedScheme As TTImportScheme = Nothing
    ''' <summary>
    ''' Lines of the chosen file without line endings, filled by GetFileContent and consumed by
    ''' ParseFile.
    ''' </summary>
    Private m_FileContent As List(Of String)
    ''' <summary>
    ''' List built by the scheme path; ParseFile sets it to Nothing on failure, and the caller
    ''' checks that before saving.
    ''' </summary>
    Private m_ParticipantList As TTParticipantList
    ''' <summary>
    ''' Header name shared by both device id column kinds, so either kind lands under one header.
    ''' </summary>
    Public Const kDeviceID As String = "deviceid"

    Private Sub frmImportParticipantList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combo box is usable only while the scheme option is checked, the same rule
        ' rdoScheme_CheckedChanged keeps.
        cboImportScheme.Enabled = rdoScheme.Checked
        GetImportSchemes()
    End Sub

    Private Sub GetImportSchemes()
        Dim schemeList As New TTCore.TTImport.TTSchemeList
        schemeList.LoadSchemes(TTCore.TTImport.TTSchemeList.eSchemeLoadType.TP_SYSTEM_AND_USER)
        cboImportScheme.Items.Clear()
        For Each scheme As TTImportScheme In schemeList.ImportSchemes
            cboImportScheme.Items.Add(scheme)
            ' Setting SelectedItem raises SelectedIndexChanged, which sets m_SelectedScheme and
            ' the setting; if several schemes matched the id, the last one stays selected.
            If scheme.Id = g_oSettings.ImportSchemeId Then
                cboImportScheme.SelectedItem = scheme
            End If
        Next scheme
        ' Falls back to the first scheme when no saved id matched, so m_SelectedScheme is set
        ' whenever any scheme exists.
        If IsNothing(cboImportScheme.SelectedItem) AndAlso cboImportScheme.Items.Count > 0 Then
            cboImportScheme.SelectedIndex = 0
        End If
        ' With no schemes the import button is disabled for both import modes.
        If cboImportScheme.Items.Count = 0 Then
            btnImport.Enabled = False
        End If
    End Sub

    Private Sub cboImportScheme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboImportScheme.SelectedIndexChanged
        m_SelectedScheme = CType(cboImportScheme.SelectedItem, TTImportScheme)
        ' Persisting the id lets the next opening of the form reselect this scheme.
        g_oSettings.ImportSchemeId = m_SelectedScheme.Id
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' If neither option is checked, clicking does nothing.
        If rdoNormal.Checked = True Then
            'Importing standard TP participant list xml.
            ImportParticipantListNormal()
        ElseIf rdoScheme.Checked = True Then
            'Importing third party file.
            ImportParticipantListByScheme()
        End If

    End Sub

    Private Sub ImportParticipantListByScheme()
        'handle selecting training file to import
        Dim openFileDialog1 As New OpenFileDialog
        Try
            openFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            ' The filter comes from the scheme's extension, e.g. "csv" gives "csv (*.csv)|*.csv".
            openFileDialog1.Filter = m_SelectedScheme.Extension & " (*." & m_SelectedScheme.Extension & ")|*." & m_SelectedScheme.Extension
            openFileDialog1.FilterIndex = 0
            openFileDialog1.RestoreDirectory = True
            openFileDialog1.CheckFileExists = True
            openFileDialog1.Multiselect = False

            If openFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                'If the user canceled from the open file dialog box then leave this function
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception while setting up or showing the dialog ends the import without a
            ' message.
            Exit Sub
        End Try

        'Create a new participantList object.
        m_ParticipantList = New TTParticipantList()

        ' The list is named after the file, e.g. "C:\lists\period1.csv" gives "period1".
        m_ParticipantList.Name = System.IO.Path.GetFileNameWithoutExtension(openFileDialog1.FileName)
        ' Headers are added before any participant is created from the file.
        AddParticipantListHeaders()

        ' Any read exception makes GetFileContent return False, and every such failure is reported
        ' as the file being in use.
        If GetFileContent(openFileDialog1.FileName) = False Then
            TTUI.TTMsgBox.ShowForm("The file may be in use by another application. Please close the file and try again.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        End If
        ' ParseFile may replace the list with Nothing after showing its own error, so the check
        ' below stops the save.
        ParseFile()
        If m_ParticipantList Is Nothing Then
            Exit Sub
        End If
        Lorvonia.Repository.Repository.CreateCourse(m_ParticipantList, False) 'Save course
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub AddParticipantListHeaders()
        'The first 3 headers are the most common so they get added 
        'every time to ensure that if the import does not have that 
        'column it still works.
        m_ParticipantList.AddHeader("lastname")
        ' When the scheme also maps first name, last name or user id, AddHeader is called a second
        ' time with the same name below.
        m_ParticipantList.AddHeader("firstname")
        m_ParticipantList.AddHeader("userid")

        'Add the rest of the columns specified in the selected scheme.
        For Each col As TTSchemeColumn In m_SelectedScheme.Columns
            ' Only DEFAULT values listed here and CUSTOM columns add headers; a combined name
            ' column adds none, because its value fills the last and first name fields.
            Select Case col.Type
                Case TTSchemeColumn.eColumnType.DEFAULT
                    Select Case col.Value
                        Case eDefaultColumnValues.DEVICEID_NI
                            m_ParticipantList.AddHeader(kDeviceID)
                        Case eDefaultColumnValues.DEVICEID_SERENIAL
                            m_ParticipantList.AddHeader(kDeviceID)
                        Case eDefaultColumnValues.FIRSTNAME
                            m_ParticipantList.AddHeader("firstname")
                        Case eDefaultColumnValues.LASTNAME
                            m_ParticipantList.AddHeader("lastname")
                        Case eDefaultColumnValues.USERID
                            m_ParticipantList.AddHeader("userid")
                        Case eDefaultColumnValues.VOTINGWEIGHT
                            m_ParticipantList.AddHeader("votingweight")
                        Case eDefaultColumnValues.INITIALPOINTS
                            m_ParticipantList.AddHeader("initialpoints")
                    End Select
                Case TTSchemeColumn.eColumnType.CUSTOM
                    ' The custom column's value is the header name, and AddParticipant stores the
                    ' field under that same name.
                    m_ParticipantList.AddHeader(col.Value)
            End Select
        Next col
    End Sub

    Private Function GetFileContent(ByVal fileName As String) As Boolean
        Dim sr As StreamReader
        Dim line As String
        Try
            sr = New StreamReader(fileName)

            m_FileContent = New List(Of String)
            ' The value is tested both before adding and in the loop condition, so the Nothing
            ' returned at end of file is not stored; an empty file gives an empty list.
            Do
                line = sr.ReadLine
                If Not IsNothing(line) Then
                    m_FileContent.Add(line)
                End If
            Loop While Not IsNothing(line)
            sr.Close()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Sub ParseFile()
        Dim line As List(Of String)
        Try
            'If the number of header lines is greater than the total lines
            'we have a problem
            If m_SelectedScheme.NumHeaderLines > m_FileContent.Count Then
                Exit Sub
            End If
            ' Lines before NumHeaderLines are skipped, e.g. 1 header line in a 5-line file parses
            ' indexes 1 to 4.
            For i As Integer = m_SelectedScheme.NumHeaderLines To m_FileContent.Count - 1
                line = ParseLine(m_FileContent(i))
                ' An exception on any line, such as a non-numeric voting weight, abandons the
                ' whole import in the handler below.
                AddParticipant(line)
            Next i
        Catch ex As Exception
            ' The list is discarded, so the caller saves no course after this message.
            m_ParticipantList = Nothing
            TTUI.TTMsgBox.ShowForm("Failed to import file.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
        End Try
    End Sub

    'Goes through the string character by character.
    Private Function ParseLine(ByRef line As String) As List(Of String)
        Dim parsedLine As New List(Of String)
        Dim delimiterLoc As Integer = -1
        Dim startCol As Integer = 0
        Dim qualifierCount As Integer = 0
        Dim col As String
        Dim searchStartLoc As Integer = 0
        ' The search set is the delimiter then the qualifier; with an empty qualifier only the
        ' delimiter is searched.
        Dim searchChars As Char() = (m_SelectedScheme.Delimiter & m_SelectedScheme.Qualifier).ToCharArray

        Do
            ' Each pass jumps to the next delimiter or qualifier at or after searchStartLoc.
            delimiterLoc = line.IndexOfAny(searchChars, searchStartLoc)
            If delimiterLoc > -1 Then
                ' With delimiter "," and qualifier a double quote, the line "Smith, J",5 counts
                ' one quote, ignores the comma at 6 while the count is 1, counts the second quote,
                ' then the comma at 10 ends the column, which becomes Smith, J once quotes are
                ' removed; the rest, 5, is the last column.
                If line(delimiterLoc) = m_SelectedScheme.Qualifier Then
                    qualifierCount += 1
                ElseIf line(delimiterLoc) = m_SelectedScheme.Delimiter Then
                    ' A delimiter ends a column only with no open qualifier or after at least two;
                    ' the count resets for the next column.
                    If qualifierCount = 0 OrElse qualifierCount > 1 Then
                        qualifierCount = 0
                        col = line.Substring(startCol, delimiterLoc - startCol)

                        'Remove the qualifiers
                        If m_SelectedScheme.Qualifier <> "" Then
                            ' Every qualifier character in the column is removed, including any
                            ' inside the value.
                            col = col.Replace(m_SelectedScheme.Qualifier, "")
                        End If

                        parsedLine.Add(col.Trim)
                        startCol = delimiterLoc + 1
                    End If
                End If
            Else
                ' With no further delimiter the rest of the line is the last column; an empty line
                ' yields one empty column, and a trailing delimiter yields an empty last column.
                col = line.Substring(startCol)
                If m_SelectedScheme.Qualifier <> "" Then col = col.Replace(m_SelectedScheme.Qualifier, "")
                parsedLine.Add(col.Trim)
                Exit Do
            End If
            ' The search resumes just past the match, whether or not it ended a column.
            searchStartLoc = delimiterLoc + 1
        Loop While delimiterLoc <> -1
        Return parsedLine
    End Function

    Private Sub AddParticipant(ByVal cols As List(Of String))
        'Don't add the participant if the line is totally empty.
        If cols.Count = 1 AndAlso String.IsNullOrEmpty(cols(0)) Then
            Exit Sub
        End If
        Dim participant As TTParticipant = m_ParticipantList.AddParticipant
        ' Each participant gets a fresh GUID as its id.
        participant.ID = PublicMethods.ShowGUID(System.Guid.NewGuid)  'assign a unique ReqID
        Dim schemeCols As List(Of TTSchemeColumn) = m_SelectedScheme.Columns
        ' Only the smaller of the line's and the scheme's column counts is mapped, by position;
        ' e.g. 3 values and 5 scheme columns map 3, leaving the other fields unset, and extra
        ' values are ignored.
        Dim count As Integer = CType(IIf(cols.Count < schemeCols.Count, cols.Count, schemeCols.Count), Integer)
        Dim schemeCol As TTSchemeColumn = Nothing
        Dim schemeValue As String = Nothing

        For i As Integer = 0 To count - 1
            schemeCol = m_SelectedScheme.Columns(i)
            schemeValue = cols(i)

            'Trim the schemevalue based on the schemeCol's trimString and trimLocation
            If Not String.IsNullOrEmpty(schemeCol.TrimString) Then
                Select Case schemeCol.TrimLocation
                    Case TTSchemeColumn.eTrimType.BOTH_ALL
                        schemeValue = TrimString(schemeValue, schemeCol.TrimString)
                    Case TTSchemeColumn.eTrimType.START_ALL
                        schemeValue = TrimStringStart(schemeValue, schemeCol.TrimString)
                    Case TTSchemeColumn.eTrimType.END_ALL
                        schemeValue = TrimStringEnd(schemeValue, schemeCol.TrimString)
                    Case TTSchemeColumn.eTrimType.BOTH_ONCE
                        schemeValue = TrimString(schemeValue, schemeCol.TrimString, False)
                    Case TTSchemeColumn.eTrimType.START_ONCE
                        schemeValue = TrimStringStart(schemeValue, schemeCol.TrimString, False)
                    Case TTSchemeColumn.eTrimType.END_ONCE
                        schemeValue = TrimStringEnd(schemeValue, schemeCol.TrimString, False)
                End Select
            End If
            Select Case schemeCol.Type
                Case TTSchemeColumn.eColumnType.DEFAULT

                    Select Case schemeCol.Value
                        Case eDefaultColumnValues.DEVICEID_NI
                            ' Both device id kinds register the value the same way.
                            participant.Register(schemeValue)
                        Case eDefaultColumnValues.DEVICEID_SERENIAL
                            participant.Register(schemeValue)
                        Case eDefaultColumnValues.FIRSTNAME
                            participant.FirstName = schemeValue
                        Case eDefaultColumnValues.LASTNAME
                            participant.LastName = schemeValue
                        Case eDefaultColumnValues.USERID
                            participant.UserInfo = schemeValue
                        Case eDefaultColumnValues.VOTINGWEIGHT
                            ' CInt and CDbl throw on non-numeric text, which ParseFile catches and
                            ' which discards the whole list.
                            participant.VotingWeight = CInt(schemeValue)
                        Case eDefaultColumnValues.INITIALPOINTS
                            participant.InitialPoints = CDbl(schemeValue)
                        Case eDefaultColumnValues.COMBINED_NAME
                            ' Fills last and first name from one "Last, First" value.
                            HandleCombinedName(participant, schemeValue)
                    End Select

                Case TTSchemeColumn.eColumnType.CUSTOM
                    participant.Header(schemeCol.Value) = schemeValue
            End Select
        Next i

    End Sub

    Private Sub HandleCombinedName(ByVal participant As TTParticipant, ByVal name As String)
        ' An empty value clears both names.
        If String.IsNullOrEmpty(name) Then
            participant.LastName = ""
            participant.FirstName = ""
            Exit Sub
        End If
        ' "Smith, Jane" gives LastName "Smith" and FirstName "Jane"; parts after the second are
        ' ignored, and with no comma FirstName is left unchanged.
        Dim splitName() As String = Split(name, ",")
        participant.LastName = splitName(0).Trim
        If splitName.Length > 1 Then
            participant.FirstName = splitName(1).Trim
        End If
    End Sub

    ''' <summary>
    ''' Trims the start and then the end, e.g. "--a--" with "-" gives "a", or "-a-" with trimAll
    ''' False.
    ''' </summary>
    Public Function TrimString(ByVal str As String, ByVal trimStr As String, Optional ByVal trimAll As Boolean = True) As String
        str = TrimStringStart(str, trimStr, trimAll)
        str = TrimStringEnd(str, trimStr, trimAll)
        Return str
    End Function

    Public Function TrimStringStart(ByVal str As String, ByVal trimStr As String, Optional ByVal trimAll As Boolean = True) As String
        If String.IsNullOrEmpty(trimStr) Then
            Return str
        End If
        ' The loop runs only while trimStr sits at index 0; an occurrence further in ends it.
        Dim loc As Integer = str.IndexOf(trimStr)
        While loc = 0
            str = str.Remove(0, trimStr.Length)
            loc = str.IndexOf(trimStr)
            If trimAll = False Then
                Exit While
            End If
        End While
        Return str
    End Function

    Public Function TrimStringEnd(ByVal str As String, ByVal trimStr As String, Optional ByVal trimAll As Boolean = True) As String
        If String.IsNullOrEmpty(trimStr) Then
            Return str
        End If
        Dim loc As Integer = str.LastIndexOf(trimStr)
        ' The loc >= 0 guard stops the case where trimStr is absent and one character longer than
        ' str, e.g. "a" with "ab", where both sides equal -1 and Remove(-1) would throw.
        While loc = str.Length - trimStr.Length AndAlso loc >= 0
            ' Removing from loc drops exactly the trailing match.
            str = str.Remove(loc)
            loc = str.LastIndexOf(trimStr)
            If trimAll = False Then
                Exit While
            End If
        End While
        Return str
    End Function


    Private Sub ImportParticipantListNormal()
        Dim openFileDialog1 As OpenFileDialog = New OpenFileDialog
        openFileDialog1.Filter = "Participant List File|*.tplx;*.tpl"
        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Dim partList As TTParticipantList = New TTParticipantList

            Dim result As String = ""

            Dim sr As StreamReader = Nothing
            Try
                sr = New StreamReader(openFileDialog1.FileName)
                ' If reading fails, the message is shown and result stays empty; for a .tpl file
                ' LoadXml then throws, so the corrupted-file message follows.
                result += sr.ReadToEnd()
            Catch ex As Exception
                MsgBox("Failed to load file: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Finally
                If Not IsNothing(sr) Then sr.Close()
            End Try

            Try
                ' EndsWith here ignores case. A name matching no branch leaves partList as
                ' the new empty list, which is still saved below.
                If openFileDialog1.FileName.EndsWith(".tplx", StringComparison.OrdinalIgnoreCase) Then
                    Dim reader As XmlReader = XmlReader.Create(New StringReader(result))
                    ' Loaded with the element name "participantlist"; the .tptx branch loads the
                    ' same way.
                    partList.Load(reader, "participantlist")
                ElseIf openFileDialog1.FileName.EndsWith(".tpl", StringComparison.OrdinalIgnoreCase) Then
                    Dim importTPZ As New TTImportTPZ
                    Dim doc As New XmlDocument
                    ' With no resolver, external resources referenced by the document are not
                    ' fetched while loading.
                    doc.XmlResolver = Nothing
                    doc.LoadXml(result)
                    ' LoadParticipantList may return Nothing, which leads to the corrupted-file
                    ' message below.
                    partList = importTPZ.LoadParticipantList(doc)
                    If partList IsNot Nothing Then
                        partList.Name = System.IO.Path.GetFileNameWithoutExtension(openFileDialog1.FileName)
                    End If
                ElseIf openFileDialog1.FileName.EndsWith(".tptx", StringComparison.OrdinalIgnoreCase) Then
                    Dim reader As XmlReader = XmlReader.Create(New StringReader(result))
                    partList.Load(reader, "participantlist")
                End If
            Catch ex As Exception
                ' Any load exception becomes a missing list, so the user sees the corrupted-file
                ' message rather than an error.
                partList = Nothing
            End Try


            If partList IsNot Nothing Then
                Lorvonia.Repository.Repository.CreateCourse(partList, False)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Lorvonia.Repository.Repository.DisplayCorruptedFileMessage(openFileDialog1.FileName)
            End If

        End If

    End Sub

    Private Sub rdoScheme_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoScheme.CheckedChanged
        ' Keeps the combo box enabled only while the scheme option is checked.
        cboImportScheme.Enabled = rdoScheme.Checked
    End Sub
End Class
End Namespace
