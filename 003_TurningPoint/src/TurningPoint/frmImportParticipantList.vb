Imports System.IO
Imports System.Xml

Namespace TurningPoint
Public Class frmImportParticipantList
    ''' <summary>
    ''' This is set only by the combo box selection event.
    ''' </summary>
    Private _selectedScheme As Turning.TTCore.TTImport.TTImportScheme = Nothing
    Private _fileContent As List(Of String)
    Private _participantList As Turning.TTSessionLibrary.TTParticipantList

    ''' <summary>
    ''' This header name is shared by the Smart and Registration columns.
    ''' </summary>
    Private Const DEVICE_ID As String = "deviceid"

    Private Sub frmImportParticipantList_Load(sender As Object, e As EventArgs) Handles Me.Load
        cboImportScheme.Enabled = rdoScheme.Checked
        GetImportSchemes()
    End Sub


    Private Sub GetImportSchemes()
        '+++ Load Import Schemes +++
        Dim lSchemeList As New Turning.TTCore.TTImport.TTSchemeList()
        lSchemeList.LoadSchemes(Turning.TTCore.TTImport.TTSchemeList.eSchemeLoadType.SkipLoadUsage)
        cboImportScheme.Items.Clear()
        For Each oScheme As Turning.TTCore.TTImport.TTImportScheme In lSchemeList.ImportSchemes
            cboImportScheme.Items.Add(oScheme)
            ' This preselects the scheme used last time. Setting SelectedItem raises
            ' SelectedIndexChanged, which stores the id again.
            If oScheme.Id = Common.g_oSettings.ImportSchemeId Then
                cboImportScheme.SelectedItem = oScheme
            End If
        Next

        If cboImportScheme.Items.Count > 0 Then
            If IsNothing(cboImportScheme.SelectedItem) Then
                ' If the saved id matches no scheme, the first scheme is used.
                cboImportScheme.SelectedIndex = 0
            End If

        Else
            ' With no schemes the scheme option cannot be chosen, so the normal import is forced.
            rdoScheme.Enabled = False
            rdoNormal.Checked = True
        End If
    End Sub

    Private Sub cboImportScheme_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboImportScheme.SelectedIndexChanged
        _selectedScheme = CType(cboImportScheme.SelectedItem, Turning.TTCore.TTImport.TTImportScheme)
        ' Every selection change is written to the settings at once, whether or not an import
        ' follows.
        Common.g_oSettings.ImportSchemeId = _selectedScheme.Id
    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' The scheme option is disabled when no schemes exist, and otherwise one is always
        ' selected at load, so the scheme path always has _selectedScheme set.
        If rdoNormal.Checked Then
            ImportParticipantListNormal()
        ElseIf rdoScheme.Checked Then
            'show file dialog and handle import of list
            ImportParticipantListByScheme()
        End If
    End Sub

    Private Sub ImportParticipantListByScheme()
        Dim fd As New OpenFileDialog
        Try
            'Set the dialog properties.
            fd.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            fd.Filter = Common.DisplayString(My.Resources.Localization.GenericFileFilter,
                                             _selectedScheme.Name, _selectedScheme.Extension)
            fd.FilterIndex = 0
            fd.RestoreDirectory = True
            fd.CheckFileExists = True
            fd.Multiselect = False

            If Not (fd.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure while setting up or showing the dialog ends the import silently.
            Exit Sub
        End Try
        'start reading the file here
        _participantList = New Turning.TTSessionLibrary.TTParticipantList()
        ' The course is named after the chosen file.
        _participantList.Name = Path.GetFileNameWithoutExtension(fd.FileName)

        AddParticipantListHeaders()


        ' Every read failure, not only a locked file, is reported as the file being in use.
        If Not GetFileContent(fd.FileName) Then
            Call TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FileInUse, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub 'in this case we couldn't load the file
        End If
        ParseFile()
        'done parsing
        If _participantList Is Nothing Then
            Exit Sub 'parsing failed, no course is created
        End If

        Dim duplicates As SortedList(Of String, List(Of Turning.TTSessionLibrary.TTParticipant)) =   _
        _participantList.RemoveDuplicateDeviceRegistrations()
        If duplicates.Count > 0 Then
            ResponseDevices.HandleRemovedDuplicates(duplicates)
        End If

        Lorvonia.Repository.Repository.CreateCourse(_participantList, False)


        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub AddParticipantListHeaders()
        ' These three headers are always added first. LastNameFirstNameCSV therefore needs no
        ' header of its own, since it only fills first and last name.
        _participantList.AddHeader("lastname")
        _participantList.AddHeader("firstname")
        _participantList.AddHeader("userid")
        For Each col As Turning.TTCore.TTImport.TTSchemeColumn In _selectedScheme.Columns
            Select Case col.Type
                Case Turning.TTCore.TTImport.TTSchemeColumn.eColumnType.BuiltIn 'need special check here
                    Select Case col.Value
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.Smart)
                            ' Smart and Registration both register the device and share one header
                            ' name.
                            _participantList.AddHeader(DEVICE_ID)
                            'handles both cases now (when imported with DEVICEID
                            'and when imported from teams with serial number as userinfo)
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.Registration)
                            _participantList.AddHeader(DEVICE_ID)
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.FirstName)
                            _participantList.AddHeader("firstname")
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.LastName)
                            _participantList.AddHeader("lastname")
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.UserId)
                            _participantList.AddHeader("userid")
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.VotingWeight)
                            _participantList.AddHeader("votingweight")
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.InitialPoints)
                            _participantList.AddHeader("initialpoints")
                    End Select

                Case Turning.TTCore.TTImport.TTSchemeColumn.eColumnType.Custom
                    ' The header name must match the key used by newparticipant.Header in
                    ' AddParticipant.
                    _participantList.AddHeader(col.Value)
            End Select

        Next
    End Sub

    Private Function GetFileContent(fileName As String) As Boolean
        Try
            ' The default StreamReader reads UTF-8 and switches encoding when the file starts with
            ' a byte order mark.
            Dim reader As New StreamReader(fileName)
            _fileContent = New List(Of String)
            Dim line As String
            ' Empty lines are kept here so that header line counts match the file. AddParticipant
            ' drops them later.
            Do
                line = reader.ReadLine()
                If Not IsNothing(line) Then
                    _fileContent.Add(line)
                End If
            Loop Until IsNothing(line)
            reader.Close()
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    Private Sub ParseFile()
        Dim oneLine As List(Of String)

        Try
            ' With more header lines than file lines, or exactly as many, no participant is added.
            ' An empty course is still created.
            If _selectedScheme.NumHeaderLines > _fileContent.Count Then
                Exit Sub
            End If
            For i As Integer = _selectedScheme.NumHeaderLines To _fileContent.Count - 1
                oneLine = ParseLine(_fileContent(i))

                AddParticipant(oneLine)
            Next

        Catch ex As Exception
            Call TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ImportFailed, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            _participantList = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reads columns from the input string basing on given delimiter and qualifier.
    ''' </summary>
    ''' <param name="line">imput string</param>
    ''' <returns></returns>
    Private Function ParseLine(ByRef line As String) As List(Of String)

        '---CURRENT RULES---
        'NOTE ALWAYS trim the columns, e.g. if "A;B;C ;D " -> "A;B;C;D" - lose spaces after C and D
        'If the delimiter-qualifier pair is encountered at least once it MUST be closed in the line
        '(should be a qualifier-delimiter but we do have situations with qualifier only before the delimiter)
        'in result qualifier symbol cannot be a last symbol in the column (excluding spaces after it),
        'we have to decide what is more important: the quoted columns or the CSV rules
        'Normally there should be one space between qualifier and delimiter (omit multiple spaces)
        'And finally: there should be only one space allowed between qualifier and delimiter,
        'if user entered more - remove the extra ones [ or throw an exception ? ] There can be other ways,
        'it's more convenient for us though

        Dim columns As New List(Of String)

        Dim relativeLocation As String

        'those are absolute location of delimiters and qualifiers
        Dim delimiterLocation As Integer = -1
        Dim prevDelLocation = 0

        Dim searchOffset = 0
        Dim qualifierOffset = 0

        Dim currentQualifier As Integer = 0

        'find first delimiter and qualifier
        Dim delimQualStr = (_selectedScheme.Delimiter & _selectedScheme.Qualifier).ToCharArray()

        Do
            delimiterLocation = line.IndexOfAny(delimQualStr, searchOffset)

            If delimiterLocation > -1 Then
                ' Delimiter and Qualifier work only as single characters, because a longer value
                ' never equals the one character compared here.
                If CStr(line.Chars(delimiterLocation)) = _selectedScheme.Qualifier Then
                    currentQualifier += 1
                ElseIf CStr(line.Chars(delimiterLocation)) = _selectedScheme.Delimiter Then
                    'only process delimiter if it is first in the column
                    If currentQualifier = 0 OrElse currentQualifier > 1 Then

                        ' The qualifier count is reset for each new column.
                        currentQualifier = 0
                        ' The column runs from the character after the previous delimiter up to,
                        ' but not including, this one.
                        relativeLocation = line.Substring(prevDelLocation, delimiterLocation - prevDelLocation)

                        'remove qualifier added by Excel
                        If _selectedScheme.Qualifier <> "" Then relativeLocation = relativeLocation.Replace(_selectedScheme.Qualifier, "")

                        columns.Add(relativeLocation.Trim())

                        prevDelLocation = delimiterLocation + 1
                    End If
                End If
            Else
                'no more delimiters or qualifiers: the rest of the line is the last column
                relativeLocation = line.Substring(prevDelLocation)
                'remove qualifier added by Excel
                If _selectedScheme.Qualifier <> "" Then relativeLocation = relativeLocation.Replace(_selectedScheme.Qualifier, "")
                ' The last column is always added, even when empty. An empty line gives one empty
                ' column, and "A,B," gives three columns, the last one empty.
                columns.Add(relativeLocation.Trim())
                'we're done
                Exit Do
            End If

            ' The loop ends only through Exit Do, once no delimiter or qualifier is left.
            searchOffset = delimiterLocation + 1
        Loop While delimiterLocation <> -1

        Return columns

    End Function

    Private Sub AddParticipant(cols As List(Of String))
        ' ParseLine returns one empty column for an empty line, so that line is skipped instead of
        ' becoming a blank participant.
        If cols.Count = 1 AndAlso String.IsNullOrEmpty(cols(0)) Then Exit Sub ' skip empty line
        ' The participant joins the list before its fields are set. A row that throws later stays
        ' in the list partly filled.
        Dim newparticipant As Turning.TTSessionLibrary.TTParticipant = _participantList.AddParticipant()
        ' Each imported row gets a new GUID, so importing the same file twice never reuses IDs.
        newparticipant.ID = Turning.TTSessionLibrary.PublicMethods.ShowGUID(Guid.NewGuid)
        Dim columns As List(Of Turning.TTCore.TTImport.TTSchemeColumn) = _selectedScheme.Columns
        ' Only columns present in both the line and the scheme are used. Extra fields are ignored,
        ' and scheme columns past the end of the line leave those properties unset.
        Dim numCols As Integer = IIf(cols.Count < columns.Count, cols.Count, columns.Count)
        Dim col As Turning.TTCore.TTImport.TTSchemeColumn = Nothing
        Dim value As String = Nothing
        For i As Integer = 0 To numCols - 1
            col = _selectedScheme.Columns(i)
            value = cols(i)

            'apply trim (if user required it)
            'ok, maybe slow, but still works
            If Not String.IsNullOrEmpty(col.TrimString) Then
                Select Case col.TrimLocation
                    Case Turning.TTCore.TTImport.TTSchemeColumn.eTrimType.BeforeAfterAllOccurence
                        value = TrimString(value, col.TrimString)
                    Case Turning.TTCore.TTImport.TTSchemeColumn.eTrimType.BeforeAfterStartAllOccurence
                        value = TrimStringStart(value, col.TrimString)
                    Case Turning.TTCore.TTImport.TTSchemeColumn.eTrimType.BeforeAfterEndAllOccurence
                        value = TrimStringEnd(value, col.TrimString)
                    Case Turning.TTCore.TTImport.TTSchemeColumn.eTrimType.BeforeAfterOneOccurence
                        value = TrimString(value, col.TrimString, False)
                    Case Turning.TTCore.TTImport.TTSchemeColumn.eTrimType.BeforeAfterStartOneOccurence
                        value = TrimStringStart(value, col.TrimString, False)
                    Case Turning.TTCore.TTImport.TTSchemeColumn.eTrimType.BeforeAfterEndOneOccurence
                        value = TrimStringEnd(value, col.TrimString, False)
                End Select
            End If

            Select Case col.Type
                Case Turning.TTCore.TTImport.TTSchemeColumn.eColumnType.BuiltIn 'need special check here
                    Select Case col.Value
                        #Region "Deal with device ID"
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.Smart)
                            'deviceName is determined by device serial code, 
                            'nevertheless, this code handles cases when 
                            'deviceName is serial number instead of the id
                            newparticipant.Register(value)
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.Registration)
                            newparticipant.Register(value)
                        #End Region
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.FirstName)
                            newparticipant.FirstName = value
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.LastName)
                            newparticipant.LastName = value
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.UserId)
                            newparticipant.Userinfo = value
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.VotingWeight)
                            ' Empty or non-numeric text throws here. ParseFile catches the
                            ' exception, shows ImportFailed and skips every remaining line. The
                            ' import then stops and no course is created.
                            newparticipant.VotingWeight = CType(value, Integer)
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.InitialPoints)
                            newparticipant.InitialPoints = CType(value, Double)
                        Case CStr(Turning.TTCore.TTImport.TTSchemeColumn.eColumnBuiltInValue.LastNameFirstNameCSV)
                            'last name, first name
                            HandleCombinedName(newparticipant, value) 'participant first and last names
                    End Select

                Case Turning.TTCore.TTImport.TTSchemeColumn.eColumnType.Custom

                    newparticipant.Header(col.Value) = value


            End Select
        Next
    End Sub

    Private Sub HandleCombinedName(participant As Turning.TTSessionLibrary.TTParticipant, newname As String)
        If String.IsNullOrEmpty(newname) Then
            participant.LastName = ""
            participant.FirstName = ""
        Else
            ' "Smith, John" gives last name Smith and first name John, and parts after a second
            ' comma are dropped. Without a comma the first name is left as it was. In a
            ' comma-delimited file this column needs qualifiers, or ParseLine splits it first.
            Dim parts() As String = Split(newname, ",")
            participant.LastName = parts(0).Trim()
            If parts.Length > 1 Then
                participant.FirstName = parts(1).Trim()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Trims a string before the first occurance and after the last occurance of a trim string.
    ''' </summary>
    ''' <param name="str">Input string</param>
    ''' <param name="trimStr">Trim-string to use</param>
    ''' <param name="trimAll">If true, all occurances of <paramref name="trimStr"/> will be removed (before the first occurance and after the last occurance). If false, only one occurance of <paramref name="trimStr"/> will be removed (before the first occurance and after the last occurance).</param>
    ''' <returns></returns>
    Public Function TrimString(str As String, trimStr As String, Optional trimAll As Boolean = True) As String
        ' The start is trimmed before the end. With trimAll False, at most one occurrence goes
        ' from each side: "*ab*" with "*" gives "ab".
        str = TrimStringStart(str, trimStr, trimAll)
        Return TrimStringEnd(str, trimStr, trimAll)
    End Function

    ''' <summary>
    ''' Trims a string before the first occurance of a trim string.
    ''' </summary>
    ''' <param name="str">Input string</param>
    ''' <param name="trimStr">Trim-string to use</param>
    ''' <param name="trimAll">If true, all occurances of <paramref name="trimStr"/> will be removed before the first occurance. If false, only one occurance of <paramref name="trimStr"/> will be removed before the first occurance.</param>
    ''' <returns></returns>
    Public Function TrimStringStart(str As String, trimStr As String, Optional trimAll As Boolean = True) As String
        If String.IsNullOrEmpty(trimStr) Then
            Return str
        End If
        Dim index As Integer = str.IndexOf(trimStr)
        ' The loop removes trimStr while the string starts with it. For "**ab" and trimStr "*",
        ' all occurrences gives "ab" and one occurrence gives "*ab".
        While index = 0
            str = str.Remove(0, trimStr.Length)
            index = str.IndexOf(trimStr)
            If Not trimAll Then
                'remove only 1 occurence
                Exit While
            End If
        End While
        'Now if we have occurences that didn't occur at the start position,
        'they are not removed obviously, this condition might not be possible
        'as occurences of trimString are investigated regardless of delimiter
        'and delimiter's length is not necessarily the same or even more than trimString's
        'in one scheme though delimiter can be "Space" and trimString anything the user wants,
        'and that might spoil our logic without converting KeyboadText/Space chars
        Return str
    End Function

    ''' <summary>
    ''' Trims a string after the last occurance of a trim string.
    ''' </summary>
    ''' <param name="str">Input string</param>
    ''' <param name="trimStr">Trim-string to use</param>
    ''' <param name="trimAll">If true, all occurances of <paramref name="trimStr"/> will be removed after the last occurance. If false, only one occurance of <paramref name="trimStr"/> will be removed after the last occurance.</param>
    ''' <returns></returns>
    Public Function TrimStringEnd(str As String, trimStr As String, Optional trimAll As Boolean = True) As String
        If String.IsNullOrEmpty(trimStr) Then
            Return str
        End If
        Dim index As Integer = str.LastIndexOf(trimStr)

        ' The index >= 0 check matters when trimStr is longer than str. For str "a" and trimStr
        ' "ab", LastIndexOf returns -1 and Length - trimStr.Length is also -1, so without the
        ' check Remove(-1) would throw.
        While index = str.Length - trimStr.Length AndAlso index >= 0
            str = str.Remove(index)
            index = str.LastIndexOf(trimStr)
            If Not trimAll Then
                'remove only 1 occurence
                Exit While
            End If
        End While
        'Now if we have occurences that didn't occur at the expected end position,
        'they are not removed obviously, this condition might not be possible
        'as occurences of trimString are investigated regardless of delimiter
        'and delimiter's length is not necessarily the same or even more than trimString's
        'in one scheme though delimiter can be "Space" and trimString anything the user wants,
        'and that might spoil our logic without converting KeyboadText/Space chars
        Return str
    End Function

    Private Sub ImportParticipantListNormal()
        Dim fd As New OpenFileDialog
        fd.Filter = My.Resources.Localization.ParticipantListFile + "|*.tplx;*.tpl"

        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim participantList As New Turning.TTSessionLibrary.TTParticipantList

            Dim strResult As String = ""
            Dim oStream As StreamReader = Nothing
            Try
                oStream = New StreamReader(fd.FileName)
                strResult &= oStream.ReadToEnd
            Catch ex As Exception
                TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.FailedReadX, fd.FileName), MsgBoxStyle.OkOnly, Me.ProductName, Nothing, "OK")
                'Continue to read the file
            Finally
                If Not IsNothing(oStream) Then
                    oStream.Close()
                End If
            End Try

            'Continue reading file after catching IO exceptions
            Try
                'Check which type of file to import
                If fd.FileName.EndsWith(".tplx", StringComparison.CurrentCultureIgnoreCase) Then
                    Dim reader As XmlReader = XmlReader.Create(New System.IO.StringReader(strResult))
                    participantList.Load(reader, "participantlist")
                ElseIf fd.FileName.EndsWith(".tpl", StringComparison.CurrentCultureIgnoreCase) Then
                    'Version 4.0 TPL
                    Dim tpzImporter As New Turning.TTCore.TTImport.TTImportTPZ
                    Dim doc As New XmlDocument
                    ' With no resolver, the XmlDocument does not fetch external DTDs or entities
                    ' named in the file.
                    doc.XmlResolver = Nothing
                    doc.LoadXml(strResult)
                    participantList = tpzImporter.LoadParticipantList(doc)
                    ' A Nothing result falls through to the corrupted-file message.
                    If participantList Is Nothing Then
                        'We're done here
                    Else
                        participantList.Name = System.IO.Path.GetFileNameWithoutExtension(fd.FileName)
                    End If
                ElseIf fd.FileName.EndsWith(".tptx", StringComparison.CurrentCultureIgnoreCase) Then
                    Dim reader As XmlReader = XmlReader.Create(New System.IO.StringReader(strResult))
                    participantList.Load(reader, "participantlist")
                End If
            Catch ex As Exception
                ' Any parse error becomes a Nothing list, so all failures end in the same message.
                participantList = Nothing
            End Try

            If participantList IsNot Nothing Then
                'New stuff to fix duplicate ActiVoteIds and EmailIds
                Dim duplicates As SortedList(Of String, List(Of Turning.TTSessionLibrary.TTParticipant)) =
                    participantList.RemoveDuplicateDeviceRegistrations()
                If duplicates.Count > 0 Then
                    ResponseDevices.HandleRemovedDuplicates(duplicates)
                End If

                Call Lorvonia.Repository.Repository.CreateCourse(participantList, False)
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            Else
                Lorvonia.Repository.Repository.DisplayCorruptedFileMessage(fd.FileName)
            End If
        End If

    End Sub

    Private Sub rdoScheme_CheckedChanged(sender As Object, e As EventArgs) Handles rdoScheme.CheckedChanged
        cboImportScheme.Enabled = rdoScheme.Checked
    End Sub

End Class
End Namespace
