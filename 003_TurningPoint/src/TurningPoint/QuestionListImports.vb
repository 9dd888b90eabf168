' Loads question lists from outside formats into TTSession objects, picking a loader by file
' extension and returning Nothing when loading fails, often after a message box. RTF, TPQ, TPQX,
' TKY, session and QuestionPoint files go straight to library loaders. ZIP and Word files go to an
' external Java parser, which writes an output.xml into a freshly recreated temporary folder. That
' XML is then read back as a question list.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports System.IO
Imports System.Xml

Namespace TurningPoint
Module QuestionListImports

    ''' <summary>
    ''' A Nothing result from the RTF loader and an exception both lead to the same cannot-compile
    ''' message, and then the function returns Nothing.
    ''' </summary>
    Friend Function ImportRTFFile(filename As String) As TTSession
        Dim session As New TTSession(TTSessionType.NewQuestionList)
        Try
            session = New Turning.TTCore.TTImport.TTImportRTF().LoadExamviewRTF(filename, Nothing)
            If session IsNot Nothing Then
                Return session
            End If
            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.UnableToCompile, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.UnableToCompile, My.Application.Info.ProductName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End Try
        Return Nothing
    End Function

    Friend Function ImportTQL(filename As String, workingFolder As String) As TTSession
        Dim qlSess As TTSession = Nothing
        ' Extension matching ignores case because the extension is upper-cased first, so
        ' "quiz.tpqx" takes the TPQX branch; unknown extensions return Nothing with no message.
        Dim sExt As String = UCase(Path.GetExtension(filename))
        If sExt = ".TPQ" Then
            qlSess = FileIO.ImportQuestionList(filename, "", False, workingFolder, True)
        ElseIf sExt = ".TPQX" Then
            qlSess = Repository.LoadQuestionListFile(filename, workingFolder, True)
            ' For TPQX files, a Nothing result alone is treated as corruption.
            If qlSess Is Nothing Then Repository.DisplayCorruptedFileMessage(filename)
        ElseIf sExt = ".TKY" Then
            ' The whole TKY file is read as text and parsed as XML in memory before the answer-key
            ' loader sees it.
            Dim xmlString As String = IO.File.ReadAllText(filename)
            Dim xmlDoc As New XmlDocument()
            Try
                xmlDoc.LoadXml(xmlString)
                qlSess = New Turning.TTCore.TTImport.TTImportTKY().LoadAnswerKeyXML(xmlDoc, Nothing)
            Catch ex As Exception
                xmlDoc = Nothing
            End Try
            ' xmlDoc is Nothing only when parsing or loading threw, so a file that parses but
            ' yields no session gets no message.
            If xmlDoc Is Nothing Then Repository.DisplayCorruptedFileMessage(filename)
        Else
            Return Nothing
        End If

        If qlSess IsNot Nothing Then
            Return qlSess
        Else
            Return Nothing
        End If
    End Function

    Friend Function ImportSessionQuestions(filename As String) As TTSession
        Dim qlSess As New TTSession(TTSessionType.SessionFile)

        ' The session created above is replaced by whatever LoadSession returns, which may be
        ' Nothing; files load against the shared working session path.
        qlSess = FileIO.LoadSession(filename, Repository.WorkingSessionPath)

        If qlSess Is Nothing Then Return Nothing
        Return qlSess
    End Function

    ''' <summary>
    ''' Converts ZIP packages or Word documents by running a jar that sits beside the application
    ''' and reading the XML it writes. Java and the jar are both checked before any temporary folder
    ''' is touched.
    ''' </summary>
    Friend Function ImportFile(filename As String) As TTSession
        Dim qlSess As New TTSession(TTSessionType.NewQuestionList)
        Dim parserLocation As String = System.AppDomain.CurrentDomain.BaseDirectory + "PhoenixImport.jar"
        Dim tempInputDir As String
        Dim tempOutputDir As String
        Dim frmProg As TTUI.frmProgress = TTUI.frmProgress.GetForm()
        Dim handle As Integer = 0
        Dim xmlReader As FileStream = Nothing

        ' The parser folders sit under the printing temp directory; the parent is deleted and
        ' recreated on each call, so a previous import's output.xml cannot be read as this one's.
        Dim tempDir As String = Repository.PrintingTempDirectory & "Parser\"
        tempInputDir = Repository.PrintingTempDirectory & "Parser\Input"
        tempOutputDir = Repository.PrintingTempDirectory & "Parser\Output"
        If TTJavaLibrary.JavaLibrary.IsJavaInstalled() = False Then
            frmJavaDownload.Display()
            Return Nothing
        End If
        If Not File.Exists(parserLocation) Then
            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.JavaFileNotLocated, "Java"), MsgBoxStyle.OkOnly, My.Resources.Localization.QuestionListImport, Nothing, "OK")
            Return Nothing
        End If


        Try
            Dim javaInfo As New ProcessStartInfo

            Common.DeleteIfExists(tempDir)
            Directory.CreateDirectory(tempInputDir)
            Directory.CreateDirectory(tempOutputDir)

            Dim ext As String = LCase(Path.GetExtension(filename))
            Select Case ext
                Case ".zip"
                    UnzipFile(filename, tempInputDir)
                    ' In an extracted ZIP, a questionDB.xml anywhere in the tree is preferred;
                    ' otherwise an imsmanifest.xml at the extraction root is used, and a ZIP with
                    ' neither is rejected.
                    Dim foundFiles() As String = IO.Directory.GetFiles(tempInputDir, "questionDB.xml", IO.SearchOption.AllDirectories)
                    If foundFiles.Length > 0 Then
                        filename = foundFiles(0)
                    ElseIf File.Exists(tempInputDir & "\imsmanifest.xml") Then
                        filename = tempInputDir + "\imsmanifest.xml"
                    Else
                        TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.InvalidQTIFile, "QTI"), MsgBoxStyle.OkOnly, My.Resources.Localization.QuestionListImport, Nothing, "OK")
                        Return Nothing
                    End If

                Case ".doc", ".docx", ".docm"
                    filename = filename

                Case Else
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidContentFile, MsgBoxStyle.OkOnly, My.Resources.Localization.QuestionListImport, Nothing, "OK")
                    Return Nothing
            End Select


            javaInfo.FileName = parserLocation
            ' Both paths are quoted so that paths containing spaces reach the jar as exactly two
            ' arguments: the input file and the output XML path.
            javaInfo.Arguments = """" & filename & """ """ & tempOutputDir & "\output.xml" & """"
            javaInfo.WindowStyle = ProcessWindowStyle.Maximized
            Using javaProcess As Process = Process.Start(javaInfo)
            handle = frmProg.StartProgress(My.Resources.Localization.ImportingQuestions, False, False, False)
            ' startTime holds the deadline, 60 seconds after launch; DoEvents keeps the UI
            ' responsive while polling, and the process is killed once the deadline passes.
            Dim startTime As DateTime = Now.AddSeconds(60)
            While Not javaProcess.HasExited
                Application.DoEvents()
                If Now > startTime Then
                    javaProcess.Kill()
                End If
            End While
            End Using
            qlSess = New TTSession(TTSessionType.SessionFile)
            ' A missing output.xml becomes an exception, so the shared Catch shows the open-error
            ' message and stops the progress display.
            If IO.File.Exists(tempOutputDir + "\output.xml") Then
                ' The output folder becomes the session's working directory before the XML is
                ' loaded from it.
                qlSess.WorkingDirectory = tempOutputDir
                xmlReader = File.OpenRead(tempOutputDir & "\output.xml")
                qlSess.LoadQuestionList(xmlReader, Nothing, True)
                xmlReader.Close()
                frmProg.StopProgress(handle)
                If qlSess Is Nothing Then
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoValidQuestions, MsgBoxStyle.OkOnly, My.Resources.Localization.QuestionListImport, Nothing, "OK")
                Else
                    Return qlSess
                End If
            Else
                Throw New Exception("No output")
            End If
        Catch ex As Exception
            ' The reader is closed here too, because an exception inside LoadQuestionList skips
            ' the Close above.
            If xmlReader IsNot Nothing Then xmlReader.Close()
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorOpeningFile, MsgBoxStyle.OkOnly, My.Resources.Localization.QuestionListImport, Nothing, "OK")
            frmProg.StopProgress(handle)
        End Try

        Return Nothing
    End Function

    Friend Function ImportQuestionPoint(filename As String) As TTSession
        Dim qlSess As TTSession

        ' QuestionPoint files use the same loader as the TPQ branch of ImportTQL, but with the
        ' shared import working path instead of a caller-supplied folder.
        qlSess = FileIO.ImportQuestionList(filename, "", False, Repository.WorkingQuestionListImportPath, True)

        If qlSess IsNot Nothing Then
            Return qlSess
        Else
            Return Nothing
        End If
    End Function

#Region "Unzipping"
    ''' <summary>
    ''' Extracts every entry into workingPath, reading entry names as UTF-8; failures surface as
    ''' exceptions caught by ImportFile, since the return value is always True.
    ''' </summary>
    Private Function UnzipFile(filename As String, workingPath As String) As Boolean
        Using sourceZip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(filename, New Ionic.Zip.ReadOptions With {.Encoding = System.Text.Encoding.UTF8})
            sourceZip.ExtractAll(workingPath)
        End Using

        Return True
    End Function

#End Region
End Module
End Namespace
