' Turns session, question-list and presentation files into entries of a course repository, and
' reports what happened to each file. LoadSession parses a session file into a TTSession.
' ImportSession decides how to treat one file, mostly by prompting through frmSessionImport, then
' assigns the session to a course under a unique file name and session name. ImportFiles runs
' ImportSession over a batch and collects one FileImportResult per file for DisplaySummary.
' ImportQuestionList, ImportPowerPointFile and LoadQuestionPointFile do the same for question
' lists, using a shared working directory that is cleared before each load.
Imports System.IO
Imports System.Xml
Imports Ionic.Zip
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TTUI

Namespace TurningPoint
Module FileIO
    ''' <summary>
    ''' Both names are compared with the session's QuestionListSource("lmsname") value in
    ''' ImportSession to route a session to the Acuity or Brirera course.
    ''' </summary>
    Public Const ACUITYNAME As String = "Acuity"
    Public Const IGORNAME As String = "BRIRERA"

    ''' <summary>
    ''' Parses a session file into a TTSession whose FileName and WorkingDirectory are set to the
    ''' arguments. A .tpzx file is handed whole to TurningFileIO. A .tpz file is a zip holding
    ''' TPSession.xml. Any other extension is read as plain XML text and given to the TKZ importer.
    ''' Returns Nothing when a .tpz archive has no TPSession.xml entry.
    ''' </summary>
    Public Function LoadSession(ByVal sFile As String, ByVal WorkingPath As String) As TTSession
        Dim sData As String = ""

        Dim oSession As TTSession = Nothing
        Dim oStream As MemoryStream = Nothing

        ' This check runs before the working path is touched, so a .tpzx load never deletes the
        ' working directory.
        If sFile.EndsWith(".tpzx", StringComparison.CurrentCultureIgnoreCase) Then
            Return TurningFileIO.LoadSessionFile(sFile, WorkingPath, Nothing)
        End If

        Dim oDoc As XmlDocument = Nothing
        ' The working path is deleted and recreated, so nothing from a previously loaded session
        ' stays behind in it.
        Common.DeleteIfExists(WorkingPath)
        Directory.CreateDirectory(WorkingPath)
        If sFile.EndsWith(".tpz", StringComparison.CurrentCultureIgnoreCase) Then
            Dim oZipFile As New ZipFile
            Dim oEntry As ZipEntry
            oZipFile = ZipFile.Read(sFile)
            Try
                For Each oEntry In oZipFile
                    ' Entry names are compared after UCase, so "tpsession.XML" also matches. Only
                    ' the first match is read.
                    If (UCase(oEntry.FileName) = UCase("TPSession.xml")) Then
                        oStream = New MemoryStream
                        oEntry.Extract(oStream)
                        ' Extract leaves the stream positioned at its end, so it is rewound before
                        ' XmlDocument.Load reads it.
                        oStream.Seek(0, SeekOrigin.Begin)
                        Exit For
                    End If
                Next

                ' If no entry matched, oStream stays Nothing, oDoc stays Nothing, and the function
                ' returns Nothing at the check below.
                If oStream IsNot Nothing Then
                    oDoc = New XmlDocument()
                    oDoc.Load(oStream)
                End If
            Finally
                ' The archive is disposed in Finally, so it is released even when extraction or
                ' XML parsing throws.
                oZipFile.Dispose()
            End Try
        Else
            ' Every extension other than .tpz and .tpzx reaches this branch. A file that is not
            ' valid XML makes LoadXml throw to the caller.
            sData = File.ReadAllText(sFile)
            oDoc = New XmlDocument()
            oDoc.LoadXml(sData)
        End If
        If oDoc Is Nothing Then Return Nothing

        If sFile.EndsWith(".tpz", StringComparison.CurrentCultureIgnoreCase) Then
            Dim oImport As New Turning.TTCore.TTImport.TTImportTPZ
            oSession = oImport.LoadSessionXML(oDoc, Nothing)
            ' Screenshots named after a question's SourceID are renamed to that question's GUID
            ' text. For example "Screenshots\12.jpg" becomes "Screenshots\" plus ShowGUID(guid)
            ' plus ".jpg". The paths are built by plain concatenation, so WorkingPath must end
            ' with a separator.
            For Each oq In oSession.Questions
                If File.Exists(WorkingPath & "Screenshots\" & oq.SourceID & ".jpg") Then
                    File.Move(WorkingPath & "Screenshots\" & oq.SourceID & ".jpg", WorkingPath & "Screenshots\" & PublicMethods.ShowGUID(oq.GUID) & ".jpg")
                End If
            Next
        Else
            'Added to handle file date property.  This resolves a bug with files and folders being sorted incorrectly in repository fileopen dlg. 
            Dim importTKZ As Turning.TTCore.TTImport.TTImportTKZ = New Turning.TTCore.TTImport.TTImportTKZ()
            ' The importer takes the file's creation time as the session's modified date, which
            ' the existing comment ties to sorting in the repository open dialog.
            importTKZ.ModifiedDate = New IO.FileInfo(sFile).CreationTime
            oSession = importTKZ.LoadSessionXML(oDoc, Nothing)
        End If
        oSession.FileName = sFile
        oSession.WorkingDirectory = WorkingPath
        ' A missing name becomes "" and any other name is trimmed, so callers never see a Nothing
        ' name from this path.
        If (oSession.Name Is Nothing) Then
            oSession.Name = ""
        Else
            oSession.Name = Trim(oSession.Name)
        End If
        Return oSession
    End Function

    ''' <summary>
    ''' A name counts as taken if a file exists at that path, or if the repository has an entry for
    ''' the path with a non-empty RepositoryID.
    ''' </summary>
    Public Function IsFileNameFree(ByVal sFilename As String) As Boolean
        If File.Exists(sFilename) Then
            Return False
        End If

        ' A repository entry whose RepositoryID is Guid.Empty does not block the name.
        Dim oFile As TTRepositoryFile = FindRepositoryFileByPath(sFilename)
        If oFile IsNot Nothing Then
            If oFile.RepositoryID <> Guid.Empty Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns sFilename unchanged if it is free. Otherwise it appends or bumps a " (n)" counter
    ''' until IsFileNameFree accepts the name. Example: "C:\S\Quiz (2).tpzx" splits into path
    ''' "C:\S\", name "Quiz (2)" and extension ".tpzx". The counter starts at 2 and the base name
    ''' becomes "Quiz", so if the input is taken, "C:\S\Quiz (3).tpzx" is tried next. The parsing
    ''' expects a backslash-separated path and a "." in the file name.
    ''' </summary>
    Public Function FreeFileName(ByVal sFilename As String) As String
        Dim nCounter As Integer = 0
        Dim sPath As String = sFilename.Substring(0, sFilename.LastIndexOf("\") + 1)
        Dim sExt As String = sFilename.Substring(sFilename.LastIndexOf("."))
        Dim sName As String = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.LastIndexOf(".") - sFilename.LastIndexOf("\") - 1)
        ' A trailing "(n)" is taken as an existing counter only when the text between the
        ' parentheses is numeric. "Quiz (final)" keeps its full name and starts counting from 0.
        If sName.EndsWith(")") Then
            Dim nParen As Integer = sName.LastIndexOf("(")
            If IsNumeric(sName.Substring(nParen + 1, sName.Length - nParen - 2)) Then
                nCounter = CInt(sName.Substring(nParen + 1, sName.Length - nParen - 2))
                sName = Trim(sName.Substring(0, nParen))
            End If
        End If

        ' The first test is on the input name itself, so a counter is only added when the original
        ' name is already taken.
        While Not IsFileNameFree(sFilename)
            nCounter += 1
            sFilename = sPath & sName & " (" & nCounter & ")" & sExt
        End While

        Return sFilename
    End Function

    ''' <summary>
    ''' Uses an ordinary String "=" comparison against every session already in the course, so names
    ''' that differ only in case count as different.
    ''' </summary>
    Public Function SessionNameExists(ByVal sSessionName As String, ByVal oCourse As TTCourseInfo) As Boolean
        For Each oSI As TTSessionInfo In oCourse.Sessions
            If oSI.Name = sSessionName Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Example: if "Week 1" and "Week 1 (1)" both exist in the course, this returns "Week 1 (2)".
    ''' The counter always goes onto the original base, never onto a name that was already numbered.
    ''' </summary>
    Public Function FreeSessionName(ByVal sSessionName As String, ByVal oCourse As TTCourseInfo) As String
        Dim nCount As Integer = 0
        Dim sBase As String = sSessionName
        While SessionNameExists(sSessionName, oCourse)
            nCount += 1
            sSessionName = sBase & " (" & nCount & ")"
        End While
        Return sSessionName
    End Function

    ''' <summary>
    ''' Returns a result that carries only the original path. Its action and condition keep their
    ''' enum default values.
    ''' </summary>
    Public Function ImportParticipantList(ByVal sFile As String) As FileImportResult
        Return New FileImportResult(sFile)
    End Function

    ''' <summary>
    ''' Imports one session file into the repository. First it loads the session and settles an
    ''' ImportCondition and an ImportOptions value, either by prompting or from settings. Load
    ''' failures, unsupported extensions and exceptions end early with ImportAction Ignore. After
    ''' that, the chosen option decides the target folder, a possible rename and whether the
    ''' original file is deleted. Then the session is assigned to a course and registered with a
    ''' unique file name and session name.
    ''' </summary>
    Public Function ImportSession(ByVal sFile As String) As FileImportResult
        Dim oImportResult As New FileImportResult(sFile)
        Dim oSession As TTSession = Nothing
        Dim oCourse As TTCourseInfo = Nothing
        Dim oImportAction As frmSessionImport.ImportOptions = frmSessionImport.ImportOptions.Ignore
        Dim NoCopy As Boolean = False 'true if we are converting and leaving the original at it's current location. 
        Dim Move As Boolean = False 'true if we are moving the original file into the repository
        Dim IsExternal As Boolean = False 'true if the new session file is outside the session directory
        Dim oOriginal As TTRepositoryFile = Nothing 'session with same guid already in the repository 
        Dim Remove As Boolean = False

        Try
            ' A missing file shows a message and is reported as FileDoesNotExist with the action
            ' Ignore.
            If Not File.Exists(sFile) Then
                TTMsgBox.ShowForm(My.Resources.Localization.FileNotFoundAtLocation, MsgBoxStyle.OkOnly, My.Resources.Localization.FileDNE, Nothing, "OK")
                oImportResult.ImportCondition = frmSessionImport.ImportConditions.FileDoesNotExist
                oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                Return oImportResult
            End If
            'Based on the file type, load the session.  The import function offers the defaults for it's condition. 
            Select Case UCase(sFile.Substring(sFile.LastIndexOf(".")))
                ' Legacy .tpz and .tkz files are always treated as LegacySession and prompted. The
                ' course set here is replaced later by the course-selection block.
                Case ".TPZ"
                    oSession = LoadSession(sFile, WorkingSessionPath)
                    oImportResult.ImportCondition = frmSessionImport.ImportConditions.LegacySession
                    oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.LegacySession)
                    oCourse = Repository.Auto
                Case ".TKZ"
                    oSession = LoadSession(sFile, WorkingSessionPath)
                    oImportResult.ImportCondition = frmSessionImport.ImportConditions.LegacySession
                    oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.LegacySession)
                    oCourse = Repository.Auto
                Case ".TPZX"
                    ' ImportSessionFile reports a result code as well as the session. This lets
                    ' decryption and authorization failures be told apart from a bad file.
                    Dim result As TurningFileIO.LoadSessionFileResult = TurningFileIO.ImportSessionFile(sFile, WorkingSessionPath, Nothing)
                    oSession = result.Session
                    If result.Success Then
                        ' The first test is whether the repository already tracks this exact path
                        ' with a real RepositoryID.
                        oOriginal = Repository.FindRepositoryFileByPath(sFile)
                        If oOriginal IsNot Nothing AndAlso oOriginal.RepositoryID <> Guid.Empty Then
                            oImportResult.ImportCondition = frmSessionImport.ImportConditions.FilePathMatchWithGUID
                            oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.FilePathMatchWithGUID)
                        Else
                            ' This case is converted without any prompt and keeps the original
                            ' file.
                            If result.Result = TurningFileIO.LoadSessionFileResult.ResultCode.WarningRepositoryFileMissing Then
                                IsExternal = Not sFile.StartsWith(SessionDirectory)
                                oImportResult.ImportCondition = frmSessionImport.ImportConditions.LegacySession
                                oImportAction = frmSessionImport.ImportOptions.ConvertKeepOriginal
                            Else
                                IsExternal = Not sFile.StartsWith(SessionDirectory)
                                ' Otherwise the session's own RepositoryID is used to look for an
                                ' existing entry, such as a copy of the same session stored
                                ' elsewhere.
                                oOriginal = Repository.FindRepositoryFileByGUID(oSession.RepositoryID)
                                If oOriginal IsNot Nothing Then
                                    ' Move is set when the repository entry's recorded path no
                                    ' longer exists on disk.
                                    If Not File.Exists(oOriginal.Path) Then 'the original is not at it's expected path
                                        Move = True
                                    End If

                                    ' The condition is chosen from two flags: Move, and IsExternal
                                    ' (the file lies outside SessionDirectory). Not Move with an
                                    ' internal file gives ExistsInternal. Move with an internal
                                    ' file gives NotFoundInternal. Move with an external file
                                    ' gives NotFoundExternal. Not Move with an external file gives
                                    ' ExistsExternal.
                                    If Not Move AndAlso Not IsExternal Then
                                        oImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalExistsInternal
                                        oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalExistsInternal)
                                    ElseIf Move AndAlso Not IsExternal Then
                                        oImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundInternal
                                        oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundInternal)
                                    ElseIf Move Then
                                        If IsExternal Then
                                            oImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundExternal
                                            oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalNotFoundExternal)
                                        End If
                                    Else
                                        oImportResult.ImportCondition = frmSessionImport.ImportConditions.GUIDMatchOriginalExistsExternal
                                        oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.GUIDMatchOriginalExistsExternal)
                                    End If
                                ElseIf IsExternal Then
                                    oImportResult.ImportCondition = frmSessionImport.ImportConditions.NewSessionExternal
                                    ' For a session the repository has never seen that lies
                                    ' outside SessionDirectory, the user's DefaultImportAction
                                    ' setting decides whether to prompt, leave the file in place
                                    ' or move it.
                                    Select Case Common.g_oSettings.DefaultImportAction
                                        Case TCSettings.ImportAction.PROMPT
                                            oImportAction = frmSessionImport.Prompt(sFile, frmSessionImport.ImportConditions.NewSessionExternal)
                                        Case TCSettings.ImportAction.LEAVE
                                            oImportAction = frmSessionImport.ImportOptions.LeaveAtLocation
                                        Case TCSettings.ImportAction.MOVE
                                            oImportAction = frmSessionImport.ImportOptions.MoveToRepository
                                    End Select
                                Else
                                    ' A new session already inside SessionDirectory is kept where
                                    ' it is, with no prompt.
                                    oImportResult.ImportCondition = frmSessionImport.ImportConditions.NewSessionInternal
                                    oImportAction = frmSessionImport.ImportOptions.LeaveAtLocation
                                End If
                            End If
                        End If
                    Else
                        ' Known failure codes return early with the action Ignore, so the caller's
                        ' summary shows a status for them. ErrorFileNotFound is reported with the
                        ' DecryptFailed condition.
                        Select Case result.Result
                            Case TurningFileIO.LoadSessionFileResult.ResultCode.ErrorDecryptionFailed
                                oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                                oImportResult.ImportCondition = frmSessionImport.ImportConditions.DecryptFailed
                                Return oImportResult
                            Case TurningFileIO.LoadSessionFileResult.ResultCode.ErrorUnauthorizedUser
                                oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                                oImportResult.ImportCondition = frmSessionImport.ImportConditions.UserNotAllowed
                                Return oImportResult
                            Case TurningFileIO.LoadSessionFileResult.ResultCode.ErrorFileNotFound
                                oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                                oImportResult.ImportCondition = frmSessionImport.ImportConditions.DecryptFailed
                                Return oImportResult
                            Case TurningFileIO.LoadSessionFileResult.ResultCode.Success
                                If oSession Is Nothing Then Throw New Exception("Invalid Session")
                            Case TurningFileIO.LoadSessionFileResult.ResultCode.ErrorInvalidSession
                                oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                                oImportResult.ImportCondition = frmSessionImport.ImportConditions.NewSessionExternal
                                Return oImportResult
                        End Select
                    End If

                Case Else
                    oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                    oImportResult.ImportCondition = frmSessionImport.ImportConditions.InvalidFileType
                    Return oImportResult
            End Select
            ' Any branch that ends without a session, including result codes not listed above,
            ' throws here. The Catch then reports the file as InvalidSession.
            If oSession Is Nothing Then Throw New Exception("Invalid Session")

            ' The chosen option is stored before it is acted on, so the caller sees Cancel or
            ' Ignore even though those return right after the Try.
            oImportResult.ImportAction = oImportAction
        Catch ex As Exception
            ' Any exception from loading, prompting or reading settings turns into Ignore with
            ' InvalidSession. The condition set earlier is overwritten.
            oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
            oImportResult.ImportCondition = frmSessionImport.ImportConditions.InvalidSession
            Return oImportResult
        End Try

        ' From here on, oSession is known to be non-null.
        Select Case oImportAction
            Case frmSessionImport.ImportOptions.Cancel
                Return oImportResult
            Case frmSessionImport.ImportOptions.Ignore
                Return oImportResult
            Case frmSessionImport.ImportOptions.ConvertReplace
                ' ConvertReplace gives the session a .tpzx extension and a "converted" file name,
                ' and marks the original file for deletion. The session name and metadata name
                ' follow the new name only when they were already non-empty.
                oSession.Extension = ".tpzx"
                oSession.PlainFileName = DisplayString(My.Resources.Localization.ConvertedX, oSession.PlainFileName)
                Remove = True
                If String.IsNullOrEmpty(oSession.Name) = False Then
                    oSession.Name = oSession.PlainFileName
                End If
                If Not IsNothing(oSession.MetaData) Then
                    If String.IsNullOrEmpty(oSession.MetaData.Name) = False Then
                        oSession.MetaData.Name = DisplayString(My.Resources.Localization.ConvertedX, oSession.MetaData.Name)
                    End If
                End If
            Case frmSessionImport.ImportOptions.ConvertKeepOriginal
                ' ConvertKeepOriginal also moves the converted file into SessionDirectory, and it
                ' does not set Remove, so the source file stays.
                oSession.Path = Repository.SessionDirectory
                oSession.Extension = ".tpzx"

                oSession.PlainFileName = DisplayString(My.Resources.Localization.ConvertedX, oSession.PlainFileName)
                If String.IsNullOrEmpty(oSession.Name) = False Then
                    oSession.Name = oSession.PlainFileName
                End If
                If Not IsNothing(oSession.MetaData) Then
                    If String.IsNullOrEmpty(oSession.MetaData.Name) = False Then
                        oSession.MetaData.Name = DisplayString(My.Resources.Localization.ConvertedX, oSession.MetaData.Name)
                    End If
                End If
            Case frmSessionImport.ImportOptions.MoveToRepository
                ' Moving into the repository places the session in SessionDirectory and deletes
                ' the source file once the session is added.
                oSession.Path = Repository.SessionDirectory
                Remove = True
            Case frmSessionImport.ImportOptions.UpdateLocation
                ' UpdateLocation only re-points the existing repository entry to the new path. No
                ' session is added, and the method returns here.
                Repository.ChangePath(oOriginal, oSession.FileName)
                oImportResult.ImportAction = frmSessionImport.ImportOptions.UpdateLocation
                Repository.MakeDirty()
                Return oImportResult
            Case frmSessionImport.ImportOptions.LeaveAtLocation
                ' LeaveAtLocation and AddAgain keep the current file name, so FreeFileName is
                ' skipped below.
                NoCopy = True
            Case frmSessionImport.ImportOptions.AddAgain
                NoCopy = True
            Case frmSessionImport.ImportOptions.CopyAndAdd
                oSession.Path = Repository.SessionDirectory
                NoCopy = False
        End Select

        'Figure out the course
        If oSession.Merged Then
            ' The first matching test decides the course, so a merged session goes to Merged even
            ' if it is also simulated or anonymous. Sessions with no matching feature and no
            ' participant-list GUID fall back to Auto.
            oCourse = Repository.Merged
        ElseIf oSession.QuestionListSource("lmsname") = ACUITYNAME Then
            oCourse = Repository.Acuity
        ElseIf oSession.QuestionListSource("lmsname") = IGORNAME Then
            oCourse = Repository.Brirera
        ElseIf oSession.Simulated Then
            oCourse = Repository.Simulated
        ElseIf oSession.IsAnonymous Then
            oCourse = Repository.Anonymous
        ElseIf oSession.IsAutoList Then
            oCourse = Repository.Auto
        ElseIf Not oSession.ParticipantList.GUID = Guid.Empty Then
            ' A session whose participant list has no course yet creates one from that list. The
            ' result records NewCourse, so the summary can say the course is new.
            oCourse = Repository.FindCourse(oSession.ParticipantList.GUID)
            If oCourse Is Nothing Then
                Repository.CreateCourse(oSession.ParticipantList, True)
                oCourse = Repository.FindCourse(oSession.ParticipantList.GUID)
                oImportResult.NewCourse = True
            End If
        Else
            oCourse = Repository.Auto
        End If
        oImportResult.Course = oCourse.Name

        If NoCopy = False Then
            ' A copied or converted session gets a free name. Example: if SessionDirectory already
            ' has "Quiz.tpzx", the session becomes "Quiz (1).tpzx".
            oSession.FileName = FreeFileName(oSession.FileName)
        End If

        If String.IsNullOrEmpty(oSession.Name) Then
            ' The session name is made unique within the chosen course. When the session has no
            ' name, the plain file name is used as the base.
            oSession.Name = FreeSessionName(oSession.PlainFileName, oCourse)
        Else
            oSession.Name = FreeSessionName(oSession.Name, oCourse)
        End If

        ' The session is added and the repository marked dirty before the original file is
        ' deleted. A session that fails to be added therefore never loses its source file.
        oCourse.AddSession(oSession)
        Repository.MakeDirty()
        oImportResult.NewFile = oSession.FileName

        If Remove Then
            Try
                ' Deletion errors are swallowed. A locked original stays on disk, and the import
                ' is still reported as done.
                File.Delete(sFile)
            Catch

            End Try
        End If

        Return oImportResult
    End Function

    ''' <summary>
    ''' Imports a batch of files after one confirmation dialog, unless bOverridePrompt skips it. OK
    ''' imports each file in turn. Ignore registers every file as skipped without loading any of
    ''' them. Any other dialog result does nothing.
    ''' </summary>
    Public Sub ImportFiles(ByVal oList As List(Of String), Optional ByVal bOverridePrompt As Boolean = False)
        Dim oResults As New List(Of FileImportResult)

        Dim oResult As DialogResult
        If Not bOverridePrompt Then
            ' oResult is only assigned when prompting. With bOverridePrompt the OrElse
            ' short-circuits, so its default value is never tested.
            oResult = frmFilesDetected.DisplayMessage(DisplayString(My.Resources.Localization.XNewSessionFilesDetected, oList.Count))
        End If

        If bOverridePrompt OrElse oResult = DialogResult.OK Then 'Import
            ' MultiImport is set for the whole loop and reset afterward, so frmSessionImport knows
            ' it is prompting as part of a batch.
            frmSessionImport.MultiImport = True
            Dim Cancel As Boolean = False
            For Each sFile In oList
                ' Once one import returns Cancel, every remaining file is skipped. The cancelled
                ' file and the skipped files get no entry in the summary.
                If Not Cancel Then 'Cancel gets set when one of the imports returns ImportOptions.Cancel
                    Dim oImportResult As FileImportResult = ImportSession(sFile)
                    If oImportResult IsNot Nothing Then
                        If oImportResult.ImportAction = frmSessionImport.ImportOptions.Cancel Then
                            Cancel = True
                        Else
                            oResults.Add(oImportResult)
                            If oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore Then
                                ' Skipped files and converted files that keep their original are
                                ' both recorded in the repository by their original path. This is
                                ' done with Nothing as the second argument.
                                Repository.AddFile(oImportResult.OriginalFile, Nothing)
                            ElseIf oImportResult.ImportAction = frmSessionImport.ImportOptions.ConvertKeepOriginal Then
                                Repository.AddFile(oImportResult.OriginalFile, Nothing)
                            End If
                        End If
                    End If
                End If
            Next
            frmSessionImport.MultiImport = False
            DisplaySummary(oResults)
        ElseIf oResult = DialogResult.Ignore Then
            ' Each file gets an Ignore result and is registered in the repository without being
            ' loaded.
            For Each sFile In oList
                Dim oImportResult As New FileImportResult(sFile)
                oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore
                oResults.Add(oImportResult)
                If oImportResult.ImportAction = frmSessionImport.ImportOptions.Ignore Then
                    Repository.AddFile(oImportResult.OriginalFile, Nothing)
                End If
            Next
            DisplaySummary(oResults)
        End If
    End Sub

    ''' <summary>
    ''' No dialog is shown for an empty list. Only the file name, without its folder, is shown.
    ''' </summary>
    Public Sub DisplaySummary(ByVal oResults As List(Of FileImportResult))
        If oResults.Count = 0 Then Exit Sub

        Dim oSummary As New frmSessionImportSummary
        oSummary.Clear(My.Resources.Localization.ImportSummary, My.Resources.Localization.Filename, My.Resources.Localization.Status)
        For Each result In oResults
            Dim sFile As String = result.OriginalFile
            sFile = Path.GetFileName(sFile)
            ' The Status column shows ActionDescription, which reads the action and condition that
            ' ImportSession left on the result.
            oSummary.AddItem(sFile, result.ActionDescription)
        Next
        oSummary.ShowDialog()
    End Sub

    ''' <summary>
    ''' Imports a question list from .rtf, .tpqx, .tqz, .tpq, .tky or .xml into a TTSession. The
    ''' session is renamed to a free .tpqx name in sDirectory and optionally saved there. Returns
    ''' Nothing on a missing file, an unsupported extension, a failed load or any exception.
    ''' </summary>
    Public Function ImportQuestionList(ByVal sFile As String, ByVal sDirectory As String, Optional ByVal bSaveFile As Boolean = True, Optional ByVal sWorkingDirectory As String = "", Optional ByVal DisplayMessages As Boolean = True) As TTSession
        Dim oSession As TTSession = Nothing
        Dim sData As String = Nothing
        Dim oDoc As XmlDocument = Nothing

        ' In VB a Nothing string equals "", so either test alone would catch both cases. An empty
        ' or missing directory falls back to QuestionListDirectory.
        If sDirectory Is Nothing Or sDirectory = "" Then sDirectory = QuestionListDirectory
        ' sDirectory is stored as the session's Path, so it is kept with a trailing separator.
        If Not sDirectory.EndsWith(Path.DirectorySeparatorChar) Then sDirectory = sDirectory & Path.DirectorySeparatorChar

        ' With DisplayMessages off, the existence check is skipped, and a missing file instead
        ' fails inside the Try when it is read.
        If DisplayMessages AndAlso Not File.Exists(sFile) Then
            TTMsgBox.ShowForm(My.Resources.Localization.FileNotFoundAtLocation, MsgBoxStyle.OkOnly, My.Resources.Localization.FileDNE, Nothing, "OK")
            Return Nothing
        End If

        ' A caller-supplied working directory is emptied and recreated. Otherwise the shared
        ' WorkingQuestionListPath is used as it is.
        If sWorkingDirectory <> "" Then
            Common.DeleteIfExists(sWorkingDirectory)
            Directory.CreateDirectory(sWorkingDirectory)
        Else
            sWorkingDirectory = WorkingQuestionListPath
        End If

        ' When the result will be saved, the working directory is emptied again. This also happens
        ' to the shared path, so nothing from an earlier question list remains.
        If bSaveFile Then
            Common.DeleteIfExists(sWorkingDirectory)
            Directory.CreateDirectory(sWorkingDirectory)
        End If

        Try
            'check the file extension
            Select Case UCase(sFile.Substring(sFile.LastIndexOf(".")))
                ' The extension test is case-insensitive through UCase. An extension not listed
                ' here leaves oSession Nothing, which ends in the corrupted-file message below.
                Case ".RTF"
                    oSession = (New Turning.TTCore.TTImport.TTImportRTF).LoadExamviewRTF(sFile, Nothing)
                Case ".TPQX"
                    oSession = LoadQuestionListFile(sFile, sWorkingDirectory, True)
                Case ".TQZ"
                    oSession = LoadQuestionPointFile(sFile, sWorkingDirectory)
                Case ".TPQ"
                    Dim sessionXML As Boolean = False

                    'Handle TPQZ files containing TPQ & TPSession files
                    sData = File.ReadAllText(sFile)
                    ' A .tpq file is first tried as plain XML. If parsing fails, it is reopened as
                    ' a zip, and a TPSession.xml entry inside it is loaded as a session document.
                    oDoc = New XmlDocument()
                    Try
                        oDoc.LoadXml(sData)
                    Catch ex As Exception
                        Dim oZipFile As ZipFile = Nothing
                        Dim oEntry As ZipEntry = Nothing
                        Dim oStream As MemoryStream = Nothing

                        oZipFile = New ZipFile
                        oZipFile = ZipFile.Read(sFile)

                        Try
                            For Each oEntry In oZipFile
                                ' Unlike LoadSession, this entry name must match exactly,
                                ' including case.
                                If oEntry.FileName = "TPSession.xml" Then
                                    oStream = New MemoryStream
                                    oEntry.Extract(oStream)
                                    oStream.Seek(0, SeekOrigin.Begin)
                                    Exit For
                                End If
                            Next

                            If oStream IsNot Nothing Then
                                oDoc = New XmlDocument()
                                oDoc.Load(oStream)
                                sessionXML = True
                                ' Concatenation with "TPSession.xml" assumes the working directory
                                ' ends with a separator.
                                Common.DeleteIfExists(sWorkingDirectory + "TPSession.xml")
                            End If

                        Finally
                            oZipFile.Dispose()
                        End Try
                    End Try

                    Dim oImport As New Turning.TTCore.TTImport.TTImportTPQ
                    ' A document taken from TPSession.xml goes to the session-aware loader. A
                    ' plain .tpq document goes to the question-list loader.
                    If sessionXML Then oSession = oImport.LoadQuestionListXMLFromSession(oDoc) Else oSession = oImport.LoadQuestionListXML(oDoc)
                    If oSession IsNot Nothing Then
                        oSession.WorkingDirectory = sWorkingDirectory
                    End If
                Case ".TKY"
                    'check the xml file
                    sData = File.ReadAllText(sFile)
                    oDoc = New XmlDocument()
                    Try
                        ' A parse failure here is ignored, and the answer-key loader still
                        ' receives the document object.
                        oDoc.LoadXml(sData)
                    Catch
                    End Try
                    'if not xml then handle this when it is a new format
                    If oDoc IsNot Nothing Then
                        Dim oImport As New Turning.TTCore.TTImport.TTImportTKY
                        oSession = oImport.LoadAnswerKeyXML(oDoc, Nothing)
                    End If
                Case ".XML"
                    ' A .xml file goes through LoadDatawiseXML, which can show the importer's own
                    ' error message.
                    oSession = LoadDatawiseXML(sFile, sWorkingDirectory, DisplayMessages)
            End Select

        Catch e As Exception
            ' Any exception during loading shows a generic error, even when DisplayMessages is
            ' False, and the method returns Nothing.
            TTMsgBox.ShowForm(My.Resources.Localization.UnknowErrorQuestionList, MsgBoxStyle.OkOnly, My.Resources.Localization.UnknownError, Nothing, "OK")
            Return Nothing
        End Try
        If oSession Is Nothing Then
            If DisplayMessages Then Repository.DisplayCorruptedFileMessage(sFile)
            Return Nothing
        End If

        ' Setting FileName, Path and Extension in this order puts the imported list in sDirectory
        ' with a .tpqx extension. FreeFileName then appends " (n)" if that name is taken, and Name
        ' follows the final file name.
        oSession.FileName = sFile
        oSession.Path = sDirectory
        oSession.Extension = ".tpqx"
        oSession.FileName = FreeFileName(oSession.FileName)
        oSession.Name = oSession.PlainFileName
        oSession.WorkingDirectory = sWorkingDirectory

        If bSaveFile Then
            ' The file is written only when bSaveFile is set. Otherwise the caller gets an unsaved
            ' session whose FileName is already unique.
            SaveQuestionListFile(oSession, oSession.FileName)
        End If

        Return oSession
    End Function


    ''' <summary>
    ''' Copies a presentation file into sDirectory under a free name and returns the new path.
    ''' Returns Nothing if the source is missing or the copy fails. The file's content is not read.
    ''' </summary>
    Public Function ImportPowerPointFile(ByVal sFile As String, ByVal sDirectory As String, Optional ByVal bSaveFile As Boolean = True, Optional ByVal sWorkingDirectory As String = "") As String
        If sDirectory Is Nothing Or sDirectory = "" Then sDirectory = QuestionListDirectory
        If Not sDirectory.EndsWith(Path.DirectorySeparatorChar) Then sDirectory = sDirectory & Path.DirectorySeparatorChar

        ' Errors creating the target directory are ignored. A directory that still does not exist
        ' makes File.Copy throw, and the method returns Nothing.
        If Not Directory.Exists(sDirectory) Then
            Try
                Directory.CreateDirectory(sDirectory)
            Catch e As Exception
            End Try
        End If

        If Not File.Exists(sFile) Then
            TTMsgBox.ShowForm(My.Resources.Localization.FileNotFoundAtLocation, MsgBoxStyle.OkOnly, My.Resources.Localization.FileDNE, Nothing, "OK")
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
            ' Example: copying "D:\talk.pptx" into "C:\QL\", where "talk.pptx" already exists,
            ' gives "C:\QL\talk (1).pptx".
            Dim sNewFile As String = FreeFileName(sDirectory & Path.GetFileName(sFile))
            File.Copy(sFile, sNewFile)
            Return sNewFile
        Catch e As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads a question point file contents into quesitons
    ''' </summary>
    ''' <param name="sFile">File contents</param>
    ''' <param name="WorkingPath">Working path</param>
    ''' <returns>Question list</returns>
    Public Function LoadQuestionPointFile(ByVal sFile As String, ByVal WorkingPath As String) As TTSession
        ' sFile is a path to a .tqz zip, not file contents. Any other extension returns Nothing
        ' without opening the file.
        If Not sFile.EndsWith(".tqz", StringComparison.CurrentCultureIgnoreCase) Then Return Nothing

        Dim oZipFile As ZipFile = Nothing
        Dim oEntry As ZipEntry = Nothing
        Dim oSession As TTSession = Nothing
        Dim oStream As MemoryStream = Nothing
        Dim oDoc As XmlDocument = Nothing
        Dim oElement As XmlElement = Nothing

        oZipFile = New ZipFile
        oZipFile = ZipFile.Read(sFile)
        Try
            For Each oEntry In oZipFile
                If oEntry.FileName = "QuestionData.xml" Then
                    oStream = New MemoryStream
                    oEntry.Extract(oStream)
                    oStream.Seek(0, SeekOrigin.Begin)
                    Exit For
                End If
            Next
            ' The parent of WorkingPath is created first, so extraction into WorkingPath has a
            ' place to go.
            If Not IO.Directory.Exists(IO.Directory.GetParent(WorkingPath).FullName) Then
                IO.Directory.CreateDirectory(IO.Directory.GetParent(WorkingPath).FullName)
            End If
            ' Every archive entry, media included, is extracted into WorkingPath, apart from
            ' entries whose path resolves outside it.
            ExtractEntriesWithin(oZipFile, WorkingPath)
            If oStream IsNot Nothing Then
                oDoc = New XmlDocument()
                oDoc.Load(oStream)

                'Get rid of the outermost element temporarily and save it's attributes
                oElement = oDoc.SelectSingleNode("securefile")

                ' Only a root element named securefile whose type attribute equals the expected
                ' marker string is decrypted. Any other document leaves the session Nothing.
                If oElement IsNot Nothing Then
                    Dim strType As String = oElement.Attributes("type").Value
                    If strType = "DraleZa Question File" Then
                        Dim import As New Turning.TTCore.TTImport.TTImportTQZ
                        ' The decrypted text replaces the document's content, so the question-list
                        ' loader sees plain XML.
                        oDoc.LoadXml(import.DecryptSecureFile(oElement.InnerText))
                        oSession = import.LoadQuestionListXML(oDoc)
                    End If
                End If

                ' The extracted copy of QuestionData.xml is removed from the working folder once
                ' it has been read from memory. This relies on WorkingPath ending with a
                ' separator.
                Common.DeleteIfExists(WorkingPath & "QuestionData.xml")
            End If
        Finally
            oZipFile.Dispose()
        End Try
        If oSession IsNot Nothing Then
            oSession.WorkingDirectory = WorkingPath
        End If
        Return oSession
    End Function

    ''' <summary>
    ''' Extracts each entry of oZipFile into sBase, skipping any entry whose path resolves outside
    ''' sBase. An empty sBase means the current directory.
    ''' </summary>
    Private Sub ExtractEntriesWithin(ByVal oZipFile As ZipFile, ByVal sBase As String)
        Dim sRoot As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(sBase), ".", sBase))
        If Not sRoot.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then sRoot &= IO.Path.DirectorySeparatorChar
        For Each oZipEntry As ZipEntry In oZipFile
            Dim sTarget As String = IO.Path.GetFullPath(IO.Path.Combine(sRoot, oZipEntry.FileName))
            ' The root is given a trailing separator so that "C:\W2\..." does not pass as inside
            ' "C:\W". Example: with root "C:\W\", an entry "..\other.txt" resolves to
            ' "C:\other.txt" and is skipped.
            If Not sTarget.StartsWith(sRoot, StringComparison.OrdinalIgnoreCase) Then Continue For
            oZipEntry.Extract(sBase)
        Next
    End Sub

    ''' <summary>
    ''' The parameter File hides System.IO.File inside this function, so File.EndsWith and
    ''' oDoc.Load(File) work on the path string.
    ''' </summary>
    Private Function LoadDatawiseXML(ByVal File As String, ByVal WorkingPath As String, Optional ByVal DisplayMessages As Boolean = True) As TTSession
        Dim oSession As TTSession = Nothing

        If Not File.EndsWith(".xml", StringComparison.CurrentCultureIgnoreCase) Then Return Nothing

        Dim oDoc As New XmlDocument()
        Dim oImport As New Turning.TTCore.TTImport.TTImportXML
        Try
            oDoc.Load(File)
        Catch e As Exception
            ' A document that fails to parse is passed to the loader as Nothing.
            oDoc = Nothing
        End Try

        oSession = oImport.LoadQuestionListXML(oDoc)
        ' The importer's ErrorMessage, when set, is shown whether or not a session was produced.
        If DisplayMessages AndAlso Not IsNothing(oImport.ErrorMessage) Then
            'Pop up a TTMsgBox if it is an old version of the Assessment.
            TTMsgBox.ShowForm(oImport.ErrorMessage, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If

        If oSession IsNot Nothing Then
            oSession.WorkingDirectory = WorkingPath
        End If

        Return oSession
    End Function
    ''' <summary>
    ''' Holds the outcome of importing one file. ImportSession and ImportFiles fill it in, and
    ''' DisplaySummary turns it into a status line.
    ''' </summary>
    Friend Class FileImportResult
        Private _OriginalFile As String
        Private _NewFile As String
        Private _Course As String
        Private _Session As String
        Private _ImportCondition As frmSessionImport.ImportConditions
        Private _ImportAction As frmSessionImport.ImportOptions
        Private _NewCourse As Boolean

        Public Property OriginalFile As String
            Get
                Return _OriginalFile
            End Get
            Set(ByVal value As String)
                _OriginalFile = value
            End Set
        End Property
        Public Property NewFile As String
            Get
                Return _NewFile
            End Get
            Set(ByVal value As String)
                _NewFile = value
            End Set
        End Property
        Public Property Course As String
            Get
                Return _Course
            End Get
            Set(ByVal value As String)
                _Course = value
            End Set
        End Property
        Public Property Session As String
            Get
                Return _Session
            End Get
            Set(ByVal value As String)
                _Session = value
            End Set
        End Property
        Public Property ImportCondition As frmSessionImport.ImportConditions
            Get
                Return _ImportCondition
            End Get
            Set(ByVal value As frmSessionImport.ImportConditions)
                _ImportCondition = value
            End Set
        End Property
        Public Property ImportAction As frmSessionImport.ImportOptions
            Get
                Return _ImportAction
            End Get
            Set(ByVal value As frmSessionImport.ImportOptions)
                _ImportAction = value
            End Set
        End Property
        Public Property NewCourse As Boolean
            Get
                Return _NewCourse
            End Get
            Set(ByVal value As Boolean)
                _NewCourse = value
            End Set
        End Property

        ''' <summary>
        ''' Only file names are compared, not folders. "C:\a\Quiz.tpzx" to "C:\S\Quiz (1).tpzx"
        ''' counts as renamed, while a move that keeps the name does not.
        ''' </summary>
        Public ReadOnly Property WasRenamed As Boolean
            Get
                Return Path.GetFileName(_OriginalFile) <> Path.GetFileName(_NewFile)
            End Get
        End Property
        ''' <summary>
        ''' Every result starts knowing only its original path. The other fields are set by the
        ''' import code.
        ''' </summary>
        Public Sub New(ByVal sFile As String)
            NewCourse = False
            _OriginalFile = sFile
        End Sub

        ''' <summary>
        ''' Builds the summary status text. The action decides first. For Ignore, the condition
        ''' picks the reason. For the other actions, the text depends on whether the file was
        ''' converted, renamed, or added to a newly created course.
        ''' </summary>
        Public ReadOnly Property ActionDescription() As String
            Get
                Select Case ImportAction
                    Case frmSessionImport.ImportOptions.Cancel
                        Return My.Resources.Localization.Canceled
                    Case frmSessionImport.ImportOptions.Ignore
                        ' Ignore results whose condition has no specific message, such as a user
                        ' choosing to skip, show the generic Skipped text.
                        If ImportCondition = frmSessionImport.ImportConditions.InvalidSession Then
                            Return My.Resources.Localization.ErrorNotImported
                        ElseIf ImportCondition = frmSessionImport.ImportConditions.InvalidFileType Then
                            Return My.Resources.Localization.UnsupportedFileType
                        ElseIf ImportCondition = frmSessionImport.ImportConditions.DecryptFailed Then
                            Return My.Resources.Localization.DecrptionFailedStatus
                        ElseIf ImportCondition = frmSessionImport.ImportConditions.UserNotAllowed Then
                            Return My.Resources.Localization.UnauthorizedUserStatus
                        Else
                            Return My.Resources.Localization.Skipped
                        End If
                    Case frmSessionImport.ImportOptions.UpdateLocation
                        Return My.Resources.Localization.UpdatedLocation
                    Case Else
                        ' Every action other than Cancel, Ignore and UpdateLocation ends here,
                        ' with the new file name as the text shown.
                        Dim RemainingText As String = Path.GetFileName(_NewFile)
                        Select Case ImportCondition
                            Case frmSessionImport.ImportConditions.LegacySession 'converted session was added to course
                                Return DisplayString(My.Resources.Localization.ConvertedXAddedToY, RemainingText, Course) '"convertedname.tpzx added to coursename
                            Case frmSessionImport.ImportConditions.FileDoesNotExist
                                Return My.Resources.Localization.ErrorNotImported
                        End Select

                        ' Example: NewFile "Quiz (1).tpzx" from "Quiz.tpzx" with NewCourse True
                        ' gives the RenameXAddedToNewY text, built from "Quiz (1).tpzx" and the
                        ' course name.
                        If WasRenamed Then  'file was renamed and added
                            If _NewCourse Then  'file was renamed and added and created its course
                                Return DisplayString(My.Resources.Localization.RenameXAddedToNewY, RemainingText, Course)
                            Else
                                Return DisplayString(My.Resources.Localization.RenameXAddedToY, RemainingText, Course)
                            End If
                        Else
                            If _NewCourse Then  'it added and created its course 
                                Return DisplayString(My.Resources.Localization.AddedToNewY, Course)
                            Else
                                Return DisplayString(My.Resources.Localization.AddedToY, Course)
                            End If
                        End If
                End Select
            End Get
        End Property
    End Class
End Module
End Namespace
