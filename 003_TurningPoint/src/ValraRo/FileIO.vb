' Loads, imports and registers TurningPoint session and question list files, moving them between
' disk and the repository. LoadSession turns a session file into a TTSession, unpacking zip
' archives into a working directory only after EntriesStayInside has checked every entry path.
' ImportSession classifies a file against repository records, gets an action from frmSessionImport
' or the import setting, and adds the session to a chosen course under a free file name and
' session name. SyncFiles finds unrecorded session files in the session directory and hands them
' to ImportFiles, which runs ImportSession on each and ends with DisplaySummary.
' ImportQuestionList sends each question list format to its own importer by extension and can save
' the result as a .tpqx file.
Imports Turning
Imports Lorvonia.Repository
Imports Turning.TTCore
Imports Turning.TTCore.TTImport
Imports Turning.TTSessionLibrary
Imports TTUI
Imports System.IO
Namespace ValraRo
Module FileIO

    ''' <summary>
    ''' Compared with the question list source's "lmsname" value in ImportSession; a match sends the
    ''' session to the Acuity() course.
    ''' </summary>
    Public Const kACUITYNAME As String = "Acuity"

#Region "Load Session Return TTSession"
    ''' <summary>
    ''' A .tpzx file goes straight to the repository loader. Any other file makes WorkingPath empty
    ''' first; a .tpz is unzipped there and any other extension is read as XML text. The importer is
    ''' chosen by extension, and the loaded session gets its source file, working directory and a
    ''' trimmed, non-Nothing name.
    ''' </summary>
    Public Function LoadSession(ByVal sFile As String, ByVal WorkingPath As String) As TTSession
        Dim sSession As String = ""

        ' This check runs before the working directory is cleared, so loading a .tpzx leaves
        ' WorkingPath untouched.
        If sFile.EndsWith(".tpzx", StringComparison.OrdinalIgnoreCase) Then
            Return Lorvonia.Repository.Repository.LoadSessionFile(sFile, WorkingPath, Nothing)
        End If

        Dim oDoc As System.Xml.XmlDocument = Nothing

        ' Deleting and recreating the folder gives each load an empty working directory, so files
        ' extracted for an earlier session cannot mix with this one.
        Common.DeleteIfExists(WorkingPath)

        System.IO.Directory.CreateDirectory(WorkingPath)

        If sFile.EndsWith(".tpz", StringComparison.OrdinalIgnoreCase) Then

            Using zipped As New Chilkat.Zip()
                zipped.UnlockComponent("CHILKAT_UNLOCK_CODE")
                zipped.OpenZip(sFile)
                ' Entry paths are checked before Extract, so nothing is written when any entry
                ' would resolve outside WorkingPath; the caller then gets Nothing, just as for an
                ' archive with no session entry.
                If Not EntriesStayInside(zipped, WorkingPath) Then
                    zipped.CloseZip()
                    Return Nothing
                End If
                zipped.Extract(WorkingPath)

                ' The session XML is inflated from the archive entry in memory; the other
                ' extracted files stay in WorkingPath for the loaded session.
                Dim ze As Chilkat.ZipEntry = zipped.FirstMatchingEntry("TPSession.xml")
                If Not ze Is Nothing Then
                    Dim bytes As Byte() = ze.Inflate
                    oDoc = New System.Xml.XmlDocument()
                    ' With XmlResolver set to Nothing the parser resolves no external resources
                    ' named in the document; every XmlDocument in this module is set up this way
                    ' before loading.
                    oDoc.XmlResolver = Nothing
                    oDoc.Load(New System.IO.MemoryStream(bytes))
                End If

                zipped.CloseZip()
            End Using
        Else
            ' Every extension other than .tpz and .tpzx, .tkz included, comes here and is parsed
            ' as plain XML text; malformed XML throws to the caller.
            sSession = System.IO.File.ReadAllText(sFile)
            oDoc = New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            oDoc.LoadXml(sSession)
        End If

        ' Reached when a .tpz archive holds no TPSession.xml entry.
        If oDoc Is Nothing Then Return Nothing

        Dim oSession As TTSession
        ' The same extension test picks the importer: TTImportTPZ for .tpz, and for everything
        ' else TTImportTKZ, which also gets the file's creation time as its modified date.
        If sFile.EndsWith(".tpz", StringComparison.OrdinalIgnoreCase) Then
            Dim importer As New TTCore.TTImport.TTImportTPZ()

            oSession = importer.LoadSessionXML(oDoc, Nothing)
        Else
            Dim importer As New TTCore.TTImport.TTImportTKZ()
            importer.ModifiedDate = New System.IO.FileInfo(sFile).CreationTime
            oSession = importer.LoadSessionXML(oDoc, Nothing)
        End If

        oSession.FileName = sFile
        oSession.WorkingDirectory = WorkingPath
        ' Name is never left Nothing, so callers such as FreeSessionFileName can treat it as a
        ' string.
        If oSession.Name Is Nothing Then
            oSession.Name = ""
        Else
            oSession.Name = Trim(oSession.Name)
        End If

        Return oSession
    End Function
#End Region

#Region "Import and Sync Methods"

    ''' <summary>
    ''' A name counts as free only when no file exists at that path and no repository record for the
    ''' path has a non-empty RepositoryID; a record with Guid.Empty does not block it.
    ''' </summary>
    Public Function IsFileNameFree(ByVal sFilename As String) As Boolean
        If File.Exists(sFilename) Then Return False

        Dim oFile As TTRepositoryFile = FindRepositoryFileByPath(sFilename)
        If Not oFile Is Nothing Then
            If oFile.RepositoryID <> Guid.Empty Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Splits the path at the last backslash and the last dot into folder, base name and extension,
    ''' strips a trailing numeric "(n)" and counts on from n. Example: "C:\S\Quiz (2).tpzx" gives
    ''' folder "C:\S\", name "Quiz", j = 2; if that file is taken, the next try is "C:\S\Quiz
    ''' (3).tpzx". Without a suffix, j starts at 1, so the first alternative is "Quiz (2)". A path
    ''' with no dot makes Substring throw.
    ''' </summary>
    Public Function FreeFileName(ByVal sFilename As String) As String

        Dim i As Integer
        Dim j As Integer
        Dim sExt As String
        j = 1
        Dim sPath As String
        Dim sName As String

        sPath = sFilename.Substring(0, sFilename.LastIndexOf("\") + 1)
        sExt = sFilename.Substring(sFilename.LastIndexOf("."))

        i = sFilename.LastIndexOf("\") + 1
        sName = sFilename.Substring(i, (sFilename.LastIndexOf(".") - i))

        ' Only a number inside the parentheses is stripped; "Quiz (final)" keeps its whole name,
        ' so its first alternative is "Quiz (final) (2)".
        If sName.EndsWith(")") Then
            i = sName.LastIndexOf("(")
            If IsNumeric(sName.Substring(i + 1, sName.Length - i - 2)) Then

                j = CInt(sName.Substring(i + 1, sName.Length - i - 2))
                sName = sName.Substring(0, i).TrimEnd()
            End If
        End If

        ' A name that is already free is returned unchanged, suffix included; only a taken name is
        ' renumbered.
        Do While Not IsFileNameFree(sFilename)

            j = j + 1
            sFilename = sPath & sName + " (" + CStr(j) + ")" & sExt

        Loop

        Return sFilename

    End Function

    ''' <summary>
    ''' Compares the name with the Name of each session listed in the course.
    ''' </summary>
    Public Function SessionNameExists(ByVal sSessionName As String, ByVal oCourse As TTCourseInfo) As Boolean

        For Each oSession As TTSessionInfo In oCourse.Sessions
            If oSession.Name = sSessionName Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Appends " (n)" from 2 upward until the course has no session with that name. Example: "Week
    ''' 1" taken gives "Week 1 (2)", then "Week 1 (3)". An existing suffix is not parsed here, so a
    ''' taken "Week 1 (2)" becomes "Week 1 (2) (2)".
    ''' </summary>
    Public Function FreeSessionFileName(ByVal sSessionName As String, ByVal oCourse As TTCourseInfo) As String


        Dim i As Integer = 1
        Dim sNewName As String = sSessionName
        Do While SessionNameExists(sNewName, oCourse)
            i = i + 1
            sNewName = sSessionName + " (" + CStr(i) + ")"
        Loop

        Return sNewName

    End Function

    Public Function ImportParticipantList(ByVal sFile As String) As FileImportResult

        Dim Result As New FileImportResult(sFile)

        Return Result
    End Function

    ''' <summary>
    ''' Works in two phases. The Try block loads the file, sets ImportCondition and picks an action;
    ''' any exception there, including a session that failed to load, becomes Ignore with
    ''' InvalidSession. The second phase applies the action, picks the destination course, reserves
    ''' free file and session names, adds the session and may delete the source file.
    ''' </summary>
    Public Function ImportSession(ByVal sFile As String) As FileImportResult

        Dim ImportResult As New FileImportResult(sFile)

        Dim ToBeImported As TTSession = Nothing
        Dim DestinationCourse As TTCourseInfo = Nothing
        Dim Duplicate As TTSessionInfo = Nothing

        Dim Action As frmSessionImport.ImportOptions = frmSessionImport.ImportOptions.Ignore
        Dim AddAgain As Boolean = False
        Dim OriginalMissing As Boolean = False
        Dim CopyFile As Boolean = False
        Dim Deleteafterimport As Boolean = False
        Dim MatchingFile As TTRepositoryFile = Nothing

        Try
            ' A missing file is reported to the user and returned before anything is loaded.
            If Not System.IO.File.Exists(sFile) Then
                TTMsgBox.ShowForm("File does not exist at specified location.", MsgBoxStyle.OkOnly, "File does not exist", Nothing, "OK")
                ImportResult.ImportCondition = frmSessionImport.ImportConditions.FileDoesNotExist
                ImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                Return ImportResult
            End If

            ' The extension is taken from the last dot and upper-cased, so the tests below ignore
            ' case; a name with no dot makes Substring throw, which the Catch turns into
            ' InvalidSession.
            Dim sExt As String = UCase(sFile.Substring(sFile.LastIndexOf(".")))

            ' Legacy .tpz and .tkz files are always prompted with the LegacySession condition.
            If sExt = ".TPZ" Then
                ToBeImported = LoadSession(sFile, WorkingSessionPath)
                ImportResult.ImportCondition = frmSessionImport.ImportConditions.LegacySession
                Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.LegacySession)
                DestinationCourse = Auto()
            ElseIf sExt = ".TKZ" Then
                ToBeImported = LoadSession(sFile, WorkingSessionPath)
                ImportResult.ImportCondition = frmSessionImport.ImportConditions.LegacySession
                Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.LegacySession)
                DestinationCourse = Auto()
            ElseIf sExt = ".TPZX" Then
                ' For .tpzx, a path already registered with a session GUID takes priority over
                ' every GUID-based case below.
                ToBeImported = LoadSession(sFile, WorkingSessionPath)

                'is this path already registered with a session GUID?
                MatchingFile = FindRepositoryFileByPath(sFile)
                If Not MatchingFile Is Nothing AndAlso MatchingFile.RepositoryID <> Guid.Empty Then
                    ImportResult.ImportCondition = frmSessionImport.ImportConditions.FilePathMatchWithGUID
                    Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.FilePathMatchWithGUID)
                Else
                    '************************** Get important values **********************'
                    'does the path point to the internal repository?
                    CopyFile = Not sFile.StartsWith(SessionDirectory)

                    'does the session GUID in the tpzx file point to an existing session entry in the repository?
                    MatchingFile = FindRepositoryFileByGUID(ToBeImported.RepositoryID)
                    ' CopyFile is a plain prefix test against SessionDirectory. With a GUID match,
                    ' whether the recorded original still exists and whether the file is internal
                    ' pick one of four conditions, and each one prompts the user.
                    If Not MatchingFile Is Nothing Then
                        'does the repository file point to an existing file?
                        If Not System.IO.File.Exists(MatchingFile.Path) Then
                            OriginalMissing = True
                        End If
                        '*****************************************************************************'

                        If Not OriginalMissing AndAlso Not CopyFile Then
                            'CASE 1: UUID match and original file exists and file is internal
                            ImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalExistsInternal
                            Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalExistsInternal)

                        ElseIf OriginalMissing AndAlso Not CopyFile Then
                            'CASE 2: UUID match and original file missing and file is internal
                            ImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundInternal
                            Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundInternal)

                        ElseIf OriginalMissing AndAlso CopyFile Then
                            'CASE 3: UUID match and original file missing and file is external
                            ImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundExternal
                            Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundExternal)

                        Else
                            'CASE 4: UUID match and original file exists and file is external
                            ImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalExistsExternal
                            Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalExistsExternal)
                        End If

                    ElseIf CopyFile Then
                        'CASE 5: New, external
                        ImportResult.ImportCondition = frmSessionImport.ImportConditions.NewSessionExternal
                        ' A new external file follows the user setting: Prompt shows the dialog,
                        ' while Leave and Move decide without asking. Any other setting value
                        ' leaves Action at its initial Ignore.
                        Select Case g_oSettings.DefaultImportAction
                            Case TCSettings.ImportAction.Prompt
                                Action = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.NewSessionExternal)
                            Case TCSettings.ImportAction.Leave
                                Action = frmSessionImport.ImportOptions.LeaveAtLocation
                            Case TCSettings.ImportAction.Move
                                Action = frmSessionImport.ImportOptions.MoveToRepository
                        End Select
                    Else
                        ' A new file already under SessionDirectory stays where it is without a
                        ' prompt.
                        ImportResult.ImportCondition = frmSessionImport.ImportConditions.NewSessionInternal
                        'CASE 6: New, internal
                        Action = frmSessionImport.ImportOptions.LeaveAtLocation

                    End If
                End If
            End If

            ' Any extension not handled above leaves ToBeImported as Nothing, so the file is
            ' reported as InvalidSession through the Catch.
            If ToBeImported Is Nothing Then Throw New Exception("Invalid Session")
            ImportResult.ImportAction = Action
        Catch ex As Exception
            ImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
            ImportResult.ImportCondition = frmSessionImport.ImportConditions.InvalidSession
            Return ImportResult
        End Try

        ' Cancel and Ignore return at once, and UpdateLocation only repoints the existing record.
        ' Every other action adjusts path, extension, name or flags before the shared add step.
        Select Case Action

            Case frmSessionImport.ImportOptions.Cancel
                'there is nothing to do
                Return ImportResult

            Case frmSessionImport.ImportOptions.Ignore
                'there is nothing to do
                Return ImportResult

            ' The session keeps its path but switches to .tpzx with a "Converted " prefix, and the
            ' source file is deleted once the add is done.
            Case frmSessionImport.ImportOptions.ConvertReplace
                ToBeImported.Extension = ".tpzx"
                ToBeImported.PlainFileName = "Converted " & ToBeImported.PlainFileName
                'need to delete the old one
                Deleteafterimport = True

            ' The converted copy goes to SessionDirectory and the source stays; ImportFiles then
            ' registers that original with AddFile.
            Case frmSessionImport.ImportOptions.ConvertKeepOriginal
                ToBeImported.Path = SessionDirectory
                ToBeImported.Extension = ".tpzx"
                ToBeImported.PlainFileName = "Converted " & ToBeImported.PlainFileName

            Case frmSessionImport.ImportOptions.MoveToRepository
                ToBeImported.Path = SessionDirectory
                Deleteafterimport = True

            ' MatchingFile is the repository record found by path or by GUID in the .tpzx branch;
            ' the session is not added to any course.
            Case frmSessionImport.ImportOptions.UpdateLocation
                ChangePath(MatchingFile, ToBeImported.FileName)
                ImportResult.ImportAction = frmSessionImport.ImportOptions.UpdateLocation
                MakeDirty()
                Return ImportResult

            ' LeaveAtLocation and AddAgain keep the current file name; CopyAndAdd, the conversions
            ' and the move get a free name from FreeFileName below.
            Case frmSessionImport.ImportOptions.LeaveAtLocation
                AddAgain = True

            Case frmSessionImport.ImportOptions.AddAgain
                AddAgain = True

            Case frmSessionImport.ImportOptions.CopyAndAdd
                ToBeImported.Path = SessionDirectory
                AddAgain = False

        End Select

        ' The first matching test picks the course: merged, then Acuity source, simulated,
        ' anonymous, auto list, then participant list GUID, with Auto() as the fallback.
        If ToBeImported.Merged Then
            DestinationCourse = Merged()
        ElseIf ToBeImported.QuestionListSource("lmsname") = kACUITYNAME Then
            DestinationCourse = Acuity()
        ElseIf ToBeImported.Simulated Then
            DestinationCourse = Simulated()
        ElseIf ToBeImported.IsAnonymous Then
            DestinationCourse = Anonymous()
        ElseIf ToBeImported.IsAutoList Then
            DestinationCourse = Auto()
        ElseIf ToBeImported.ParticipantList.GUID <> Guid.Empty Then
            DestinationCourse = FindCourse(ToBeImported.ParticipantList.GUID)
            ' If no course matches the participant list GUID, one is created from that list and
            ' looked up again; NewCourse makes the summary say "Added to New Course".
            If DestinationCourse Is Nothing Then
                CreateCourse(ToBeImported.ParticipantList, True)
                DestinationCourse = FindCourse(ToBeImported.ParticipantList.GUID)
                ImportResult.NewCourse = True
            End If
        Else
            DestinationCourse = Auto()
        End If

        ImportResult.Course = DestinationCourse.Name

        If Not AddAgain Then
            ToBeImported.FileName = FreeFileName(ToBeImported.FileName)
        End If

        ' The session name is made unique within the destination course whatever the action, so
        ' two sessions in one course never share a name.
        ToBeImported.PlainFileName = FreeSessionFileName(ToBeImported.PlainFileName, DestinationCourse)
        Duplicate = DestinationCourse.AddSession(ToBeImported)
        MakeDirty()

        ImportResult.NewFile = ToBeImported.FileName
        ' A failed delete is ignored; the result already reports the import as done.
        If Deleteafterimport Then
            Try
                System.IO.File.Delete(sFile)
            Catch ex As Exception

            End Try
        End If
        Return ImportResult
    End Function

    ''' <summary>
    ''' After the user confirms, each file runs through ImportSession with
    ''' frmSessionImport.MultiImport set for the whole batch. Ignored files and kept originals of
    ''' conversions are registered with the repository through AddFile. Choosing Ignore registers
    ''' every file without loading it, and each path still gets a summary row.
    ''' </summary>
    Public Sub ImportFiles(ByVal oList As List(Of String))

        Select Case frmFilesDetected.DisplayMessage(oList.Count & " new file(s) were detected in the Session Directory.")
            Case DialogResult.OK
                frmSessionImport.MultiImport = True
                Dim iscancelled As Boolean
                Dim result As FileImportResult
                Dim resultlist As New List(Of FileImportResult)
                For Each sFile As String In oList
                    ' After a cancel the rest of the list is skipped and the cancelled file gets
                    ' no row, but the results gathered so far are still summarized.
                    If iscancelled Then Exit For
                    result = ImportSession(sFile)
                    If result Is Nothing OrElse result.ImportAction = frmSessionImport.ImportOptions.Cancel Then
                        'cancel was clicked
                        iscancelled = True
                    Else
                        resultlist.Add(result)
                        If result.ImportAction = frmSessionImport.ImportOptions.Ignore Then Lorvonia.Repository.Repository.AddFile(result.OriginalFile, Nothing)
                        If result.ImportAction = frmSessionImport.ImportOptions.ConvertKeepOriginal Then Lorvonia.Repository.Repository.AddFile(result.OriginalFile, Nothing)
                    End If
                Next
                frmSessionImport.MultiImport = False
                DisplaySummary(resultlist)
            Case DialogResult.Ignore
                Dim resultlist As New List(Of FileImportResult)
                For Each sFile As String In oList
                    Dim result As New FileImportResult(sFile)
                    result.ImportAction = frmSessionImport.ImportOptions.Ignore
                    resultlist.Add(result)
                    If result.ImportAction = frmSessionImport.ImportOptions.Ignore Then Lorvonia.Repository.Repository.AddFile(result.OriginalFile, Nothing)
                Next
                DisplaySummary(resultlist)
            Case DialogResult.Cancel
                'nothing to do
        End Select

    End Sub

    ''' <summary>
    ''' One row of the import summary, filled in by ImportSession or ImportFiles and rendered
    ''' through ActionDescription.
    ''' </summary>
    Class FileImportResult
        Public Property OriginalFile As String
        Public Property NewFile As String
        Public Property Course As String
        Public Property Session As String
        Public Property ImportCondition As frmSessionImport.ImportConditions
        Public Property ImportAction As frmSessionImport.ImportOptions

        Public Property NewCourse As Boolean = False

        Public ReadOnly Property WasRenamed As Boolean
            Get
                ' Only the text after the last backslash is compared, so a move to another folder
                ' under the same name is not a rename. NewFile must be set, which ImportSession
                ' does only on its add path.
                Return (Not (OriginalFile.Substring(OriginalFile.LastIndexOf("\") + 1) = NewFile.Substring(NewFile.LastIndexOf("\") + 1)))
            End Get
        End Property

        Public Sub New(ByVal sFile As String)
            OriginalFile = sFile
        End Sub

        ''' <summary>
        ''' Cancel, Ignore and UpdateLocation get fixed texts. Every other action builds a sentence
        ''' from NewFile and Course. Example: a file renamed to "Quiz (2).tpzx" and added to a newly
        ''' created course "Bio" reads "Renamed to Quiz (2).tpzx and Added to New Course: Bio".
        ''' </summary>
        Public ReadOnly Property ActionDescription As String
            Get
                Select Case ImportAction
                    Case frmSessionImport.ImportOptions.Cancel
                        Return "Canceled"
                    Case frmSessionImport.ImportOptions.Ignore
                        If ImportCondition = frmSessionImport.ImportConditions.InvalidSession Then Return "Error: file was not imported."
                        Return "Skipped"
                    Case frmSessionImport.ImportOptions.UpdateLocation
                        Return "Updated Location"
                    Case Else
                        Dim filetitle As String = NewFile.Substring(NewFile.LastIndexOf("\") + 1)
                        Select Case ImportCondition
                            Case frmSessionImport.ImportConditions.LegacySession
                                Return "Converted to " & filetitle & " and Added to " & Me.Course
                            Case frmSessionImport.ImportConditions.FileDoesNotExist
                                Return "Error: file was not imported."
                            Case Else
                                Dim sDescription As String = ""
                                If WasRenamed Then sDescription = "Renamed to " & filetitle & " and "
                                If NewCourse Then
                                    sDescription = sDescription & "Added to New Course: " & Me.Course
                                Else
                                    sDescription = sDescription & "Added to " & Me.Course
                                End If
                                Return sDescription
                        End Select
                End Select
            End Get
        End Property
    End Class

    ''' <summary>
    ''' An empty list shows no dialog; otherwise each result becomes one row showing only the file's
    ''' name, not its folder, and the dialog is modal.
    ''' </summary>
    Public Sub DisplaySummary(ByVal oResults As List(Of FileImportResult))
        If oResults.Count = 0 Then Exit Sub
        Dim frm As New frmSessionImportSummary
        frm.Clear("Import Summary", "Filename", "Action Description")
        For Each oResult As FileImportResult In oResults
            Dim sFilename As String = oResult.OriginalFile
            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1)

            frm.AddItem(sFilename, oResult.ActionDescription)
        Next
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Creates the session directory if needed and lists it recursively; any error while listing
    ''' ends the sync without a message. The extension test is case-sensitive, so only lower-case
    ''' .tpz, .tkz and .tpzx names qualify.
    ''' </summary>
    Public Sub SyncFiles()
        Dim olist As New List(Of String)
        Dim oFiles() As String
        Dim sFile As String
        Try
            If Not Directory.Exists(SessionDirectory) Then
                Directory.CreateDirectory(SessionDirectory)
            End If
            oFiles = Directory.GetFiles(SessionDirectory, "*.*", SearchOption.AllDirectories)
        Catch ex As Exception
            Exit Sub
        End Try

        For Each sFile In oFiles
            If sFile.EndsWith(".tpz") OrElse sFile.EndsWith(".tkz") OrElse sFile.EndsWith(".tpzx") Then
                Dim orepfile As TTRepositoryFile = FindRepositoryFileByPath(sFile)
                If orepfile Is Nothing Then olist.Add(sFile)
            End If
        Next

        ' Only files with no repository record for their path are offered, and the dialog appears
        ' only when at least one is found.
        If Not olist.Count = 0 Then ImportFiles(olist)

    End Sub
#End Region

#Region "Import Question List"
    ''' <summary>
    ''' Converts a question list file into a TTSession by extension, renames it to a free .tpqx name
    ''' inside sDirectory and saves it when bSaveFile is true. A missing file, an unknown extension
    ''' or an importer returning Nothing shows a message and returns Nothing.
    ''' </summary>
    Public Function ImportQuestionList(ByVal sFile As String, ByVal sDirectory As String, Optional ByVal bSaveFile As Boolean = True, Optional ByVal sWorkingDirectory As String = "") As TTSession

        Dim oTemplate As TTSession = Nothing

        ' A missing directory falls back to QuestionListDirectory, and a trailing backslash is
        ' added so the directory ends with a separator.
        If sDirectory Is Nothing Or sDirectory = "" Then
            sDirectory = QuestionListDirectory
        End If

        If Not sDirectory.EndsWith("\") Then
            sDirectory = sDirectory & "\"
        End If

        If Not System.IO.File.Exists(sFile) Then
            TTMsgBox.ShowForm("File does not exist at specified location.", MsgBoxStyle.OkOnly, "File does not exist", Nothing, "OK")
            Return Nothing
        End If

        ' A working directory given by the caller is always emptied; the default
        ' WorkingQuestionListPath is emptied only when bSaveFile is true.
        If sWorkingDirectory <> "" Then
            Common.DeleteIfExists(sWorkingDirectory)
            Directory.CreateDirectory(sWorkingDirectory)
        Else
            sWorkingDirectory = WorkingQuestionListPath
        End If

        If bSaveFile Then
            Common.DeleteIfExists(sWorkingDirectory)
            Directory.CreateDirectory(sWorkingDirectory)
        End If

        ' As in ImportSession, the extension is taken from the last dot and upper-cased for
        ' case-insensitive matching.
        Dim sExt As String = UCase(sFile.Substring(sFile.LastIndexOf(".")))

        If sExt = ".RTF" Then
            Dim oImport As New TTImportRTF()
            oTemplate = oImport.LoadExamviewRTF(sFile, Nothing)
        ElseIf sExt = ".TPQX" Then
            oTemplate = LoadQuestionListFile(sFile, sWorkingDirectory, True)
        ElseIf sExt = ".TQZ" Then
            oTemplate = LoadQuestionPointFile(sFile, sWorkingDirectory)

        ElseIf sExt = ".TPQ" Then
            ' A .tpq file may be plain XML or a zip archive; a failed XML parse sends it to the
            ' archive branch.
            Dim sPPT As String = System.IO.File.ReadAllText(sFile)
            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing
            Dim bFromSession As Boolean = False

            Try
                oDoc.LoadXml(sPPT)
            Catch ex As Exception
                Dim zipped As New Chilkat.Zip()
                Dim ze As Chilkat.ZipEntry
                zipped.UnlockComponent("CHILKAT_UNLOCK_CODE")
                zipped.OpenZip(sFile)
                If Not EntriesStayInside(zipped, sWorkingDirectory) Then
                    zipped.CloseZip()
                    zipped.Dispose()
                    DisplayCorruptedFileMessage(sFile)
                    Return Nothing
                End If
                zipped.Extract(sWorkingDirectory)

                ze = zipped.GetEntryByName("TPSession.xml")

                If Not ze Is Nothing Then
                    Try
                        Dim bytes As Byte() = ze.Inflate
                        oDoc = New System.Xml.XmlDocument()
                        oDoc.XmlResolver = Nothing
                        oDoc.Load(New System.IO.MemoryStream(bytes))
                    Catch
                        zipped.CloseZip()
                        zipped.Dispose()
                        ' The archive is closed and disposed before the parse error is rethrown to
                        ' the caller.
                        Throw
                    End Try
                    ' A TPSession.xml entry means the list comes from a session, so the
                    ' session-specific reader is used and the extracted copy of that entry is
                    ' removed from the working directory.
                    bFromSession = True
                    Common.DeleteIfExists(sWorkingDirectory + "TPSession.xml")
                End If
                zipped.CloseZip()
                zipped.Dispose()
            End Try

            Dim oPQImport As New TTImport.TTImportTPQ()
            If bFromSession Then
                oTemplate = oPQImport.LoadQuestionListXMLFromSession(oDoc)
            Else
                oTemplate = oPQImport.LoadQuestionListXML(oDoc)
            End If
            If Not oTemplate Is Nothing Then oTemplate.WorkingDirectory = sWorkingDirectory

        ElseIf sExt = ".TKY" Then

            Dim sTKY As String = System.IO.File.ReadAllText(sFile)
            Dim oDoc As New System.Xml.XmlDocument
            oDoc.XmlResolver = Nothing

            ' A parse failure is swallowed here, and the document is passed to the answer key
            ' importer as it stands.
            Try
                oDoc.LoadXml(sTKY)
            Catch ex As Exception

            End Try

            If Not oDoc Is Nothing Then
                Dim oPQImport As New TTImport.TTImportTKY()

                oTemplate = oPQImport.LoadAnswerKeyXML(oDoc, Nothing)

            End If
        ElseIf sExt = ".XML" Then
            oTemplate = LoadDatawiseXML(sFile, sWorkingDirectory)
        End If

        If oTemplate Is Nothing Then
            DisplayCorruptedFileMessage(sFile)
            Return Nothing
        End If

        oTemplate.FileName = sFile
        oTemplate.Path = sDirectory
        oTemplate.Extension = ".tpqx"
        ' FreeFileName runs after Path and Extension are set, and Name is copied from
        ' PlainFileName after that, so the name reflects any numbering that was added.
        oTemplate.FileName = FreeFileName(oTemplate.FileName)
        oTemplate.Name = oTemplate.PlainFileName
        oTemplate.WorkingDirectory = sWorkingDirectory

        If bSaveFile Then
            SaveQuestionListFile(oTemplate, oTemplate.FileName)
        End If

        Return oTemplate
    End Function

    ''' <summary>
    ''' Copies the file into sDirectory under a free name and returns the new path. It returns
    ''' Nothing when the source is missing or the copy throws. The working directory is prepared the
    ''' same way as in ImportQuestionList.
    ''' </summary>
    Public Function ImportPowerPointFile(ByVal sFile As String, ByVal sDirectory As String, Optional ByVal bSaveFile As Boolean = True, Optional ByVal sWorkingDirectory As String = "") As String

        If sDirectory Is Nothing Or sDirectory = "" Then
            sDirectory = QuestionListDirectory
        End If

        If Not sDirectory.EndsWith("\") Then
            sDirectory = sDirectory & "\"
        End If

        If Not System.IO.File.Exists(sFile) Then
            TTMsgBox.ShowForm("File does not exist at specified location.", MsgBoxStyle.OkOnly, "File does not exist", Nothing, "OK")
            Return Nothing
        End If

        If sWorkingDirectory <> "" Then
            Common.DeleteIfExists(sWorkingDirectory)
            Directory.CreateDirectory(sWorkingDirectory)
        Else
            sWorkingDirectory = WorkingQuestionListPath
        End If

        If bSaveFile Then
            Common.DeleteIfExists(sWorkingDirectory)
            Directory.CreateDirectory(sWorkingDirectory)
        End If

        Try
            ' Example: "D:\Decks\Lesson.pptx" into "C:\QL\" gives "C:\QL\Lesson.pptx", or
            ' "C:\QL\Lesson (2).pptx" if that name is taken.
            Dim sNewName As String = FreeFileName(sDirectory & sFile.Substring(sFile.LastIndexOf("\") + 1))

            System.IO.File.Copy(sFile, sNewName)
            Return sNewName
        Catch ex As Exception

        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' Only a .tqz file is accepted. After the entry paths are checked, the archive is extracted
    ''' into WorkingPath and QuestionData.xml is read in memory. Only a securefile of type
    ''' "TurningPoint Question File" yields a template; any other type returns Nothing.
    ''' </summary>
    Public Function LoadQuestionPointFile(ByVal sFile As String, ByVal WorkingPath As String) As TTSession
        Dim sSession As String = ""
        Dim oTemplate As TTSession = Nothing

        If Not sFile.EndsWith(".tqz", StringComparison.OrdinalIgnoreCase) Then Return Nothing

        Dim oDoc As System.Xml.XmlDocument = Nothing

        Dim zipped As New Chilkat.Zip()
        Dim ze As Chilkat.ZipEntry
        zipped.UnlockComponent("CHILKAT_UNLOCK_CODE")
        zipped.OpenZip(sFile)
        If Not EntriesStayInside(zipped, WorkingPath) Then
            zipped.CloseZip()
            zipped.Dispose()
            Return Nothing
        End If
        zipped.Extract(WorkingPath)

        ze = zipped.GetEntryByName("QuestionData.xml")

        If Not ze Is Nothing Then
            Try
                Dim bytes As Byte() = ze.Inflate
                oDoc = New System.Xml.XmlDocument()
                oDoc.XmlResolver = Nothing
                oDoc.Load(New System.IO.MemoryStream(bytes))

                ' The XPath "securefile" taken from the document node matches only a root element
                ' of that name. A missing type attribute throws, and the archive is closed before
                ' the error is rethrown.
                Dim oNode As Xml.XmlElement = oDoc.SelectSingleNode("securefile")

                If Not oNode Is Nothing Then
                    Dim sType As String = oNode.Attributes("type").Value
                    Select Case sType
                        Case "TurningPoint Question File"
                            Dim oimporter As New TTImport.TTImportTQZ()
                            ' The decrypted text replaces the document's contents before the
                            ' question list is read.
                            oDoc.LoadXml(oimporter.DecryptSecureFile(oNode.InnerText))
                            oTemplate = oimporter.LoadQuestionListXML(oDoc)
                    End Select

                End If
            Catch
                zipped.CloseZip()
                zipped.Dispose()
                Throw
            End Try

            ' The extracted copy of QuestionData.xml is removed so only the list's other files
            ' remain in the working directory.
            DeleteIfExists(WorkingPath & "QuestionData.xml")
        End If
        zipped.CloseZip()
        zipped.Dispose()


        If Not oTemplate Is Nothing Then oTemplate.WorkingDirectory = WorkingPath
        Return oTemplate
    End Function

    ''' <summary>
    ''' Loads a question list from a standalone .xml file. Any ErrorMessage the importer sets is
    ''' shown to the user, and the template it returned is still handed back.
    ''' </summary>
    Private Function LoadDatawiseXML(ByVal sFile As String, ByVal WorkingPath As String) As TTSession
        Dim oTemplate As TTSession = Nothing

        If Not sFile.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim oDoc As New System.Xml.XmlDocument
        oDoc.XmlResolver = Nothing
        Dim oImport As New TTImportXML()

        Try
            oDoc.Load(sFile)
        Catch ex As Exception

            oDoc = Nothing
        End Try

        oTemplate = oImport.LoadQuestionListXML(oDoc)

        If Not IsNothing(oImport.ErrorMessage) Then
            TTMsgBox.ShowForm(oImport.ErrorMessage, MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
        End If

        If Not oTemplate Is Nothing Then oTemplate.WorkingDirectory = WorkingPath
        Return oTemplate
    End Function

    ''' <summary>
    ''' Returns False if any entry would resolve outside sBasePath, or if resolving a path throws;
    ''' an empty base means the current directory. The separator appended to the base stops
    ''' "C:\Work" from matching "C:\Work2\...". GetFullPath collapses ".." segments, so an entry
    ''' "..\x.txt" under "C:\Work\" becomes "C:\x.txt" and fails. A rooted entry name replaces the
    ''' base in Path.Combine and fails the same prefix test. Null entries are skipped.
    ''' </summary>
    Private Function EntriesStayInside(ByVal zipped As Chilkat.Zip, ByVal sBasePath As String) As Boolean
        Try
            Dim sBase As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(sBasePath), ".", sBasePath))
            If Not sBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then sBase &= System.IO.Path.DirectorySeparatorChar
            For i As Integer = 0 To zipped.NumEntries - 1
                Dim ze As Chilkat.ZipEntry = zipped.GetEntryByIndex(i)
                If ze Is Nothing Then Continue For
                Dim sTarget As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(sBase, ze.FileName))
                If Not sTarget.StartsWith(sBase, StringComparison.OrdinalIgnoreCase) Then Return False
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

#End Region

End Module
End Namespace
