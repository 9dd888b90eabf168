' Provides the shared base for the question-list forms: ExamView/CPS conversion through a remote
' web service, question list import, RTF export, building the export selection list, and folder
' renaming. A conversion batch runs in two passes in addListOfFiles. The first pass checks file
' sizes. The second calls ConvertExamview, which chains UploadRequest, repeated StatusRequest
' polls and DownloadRequest. Every outcome is written to importedQuestionsFromCRV, which fills the
' summary dialog and is then cleared. The progress form, its lock token and lastImportedItem are
' shared by those calls for one batch. RenameFolder stores its path in renamePath before the input
' box calls back into ValidateRenameFolder.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports Lorvonia.Repository.TurningFileIO
Imports TurningControls
Imports System.ComponentModel
Imports System.Threading
Imports System.Net

Namespace TurningPoint
''' <summary>
''' Derived forms must implement UpdateQuestionList. The members of TTUI.iTTPhoenixChild get
''' overridable defaults in the region at the end.
''' </summary>
Public MustInherit Class frmQuestionListViewBase
    Inherits Form
    Implements TTUI.iTTPhoenixChild


    ''' <summary>
    ''' The three overview modes a derived form can be in. ExportToRTFSelection reads the current
    ''' one to decide whether an export is allowed.
    ''' </summary>
    Protected Enum QuestionView
        QUESTION_LIST_OVERVIEW = 0
        DIRECTORY_OVERVIEW = 1
        PPT_FILE_OVERVIEW = 2
    End Enum

    ''' <summary>
    ''' Starts in the directory overview. The value is compared against QUESTION_LIST_OVERVIEW
    ''' before an RTF export.
    ''' </summary>
    Protected _currentOverview As QuestionView = QuestionView.DIRECTORY_OVERVIEW
    Protected _questionPreviewIndex As Integer = 0
    'Store current question index onClose (since the question text will lose its slide number on close in PowerPoint

    Protected ScaleFactor As New SizeF(1.0, 1.0)

    ''' <summary>
    ''' Refreshes the derived form's list. After an import it is called with Nothing; after a
    ''' conversion it is called with the last file that was downloaded.
    ''' </summary>
    Public MustOverride Sub UpdateQuestionList(ByVal selectedItem As SelectionInfo)

    'current directory under browse by folder
    Protected _currentDirectory As String = ""

    'current question list under Questions tab
    Protected currentQuestionList As TTSession

    ' winword/excel codes
    Protected Const OLECMDID_OPTICAL_ZOOM As Int32 = 63
    Protected Const OLECMDEXECOPT_DONTPROMPTUSER As Int32 = 2

    ''' <summary>
    ''' WithEvents lets _ProgressForm_Cancel handle the form's Cancel event. A new instance is taken
    ''' per batch and set to Nothing at the end, which is why the Update helpers check for Nothing.
    ''' </summary>
    Private WithEvents _ProgressForm As TTUI.frmProgress
    ''' <summary>
    ''' Token returned by StartProgress. It is handed back to StopProgress when the batch finishes.
    ''' </summary>
    Private progressLock As Integer = 0

    ''' <summary>
    ''' Opens the multi-select ExamView dialog and converts whatever is chosen. The dialog starts in
    ''' the last folder used for conversion if it still exists, otherwise in the user's documents
    ''' folder.
    ''' </summary>
    Protected Sub ConvertExamViewHandler(ByVal sFilter As String)
        dlgOpenExamView.Filter = sFilter
        dlgOpenExamView.Multiselect = True
        Dim initDialogDir As String = Common.g_oSettings.ExamviewConverterFolder
        If System.IO.Directory.Exists(initDialogDir) Then
            dlgOpenExamView.InitialDirectory = initDialogDir
        Else
            dlgOpenExamView.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If
        If dlgOpenExamView.ShowDialog() = Windows.Forms.DialogResult.OK Then
            addListOfFiles(dlgOpenExamView.FileNames)
        End If
    End Sub

    ''' <summary>
    ''' Batch counters shared by both passes of addListOfFiles. counter is reset to 0 between the
    ''' passes.
    ''' </summary>
    Private totalFiles As Integer = 0
    Private counter As Integer = 0
    ''' <summary>
    ''' One summary row per file, keyed by its name without extension. When two files in a batch
    ''' share that name, for example quiz.tst and quiz.bnk, the later row replaces the earlier one.
    ''' </summary>
    Private importedQuestionsFromCRV As New Dictionary(Of String, String)

    ''' <summary>
    ''' Runs a whole conversion batch. The first pass checks each file's size and reports progress.
    ''' The second pass converts each file small enough. Then the list is refreshed, a summary
    ''' dialog is shown and the batch state is reset. Progress updates go through Me.Invoke with the
    ''' delegates created here.
    ''' </summary>
    Private Sub addListOfFiles(ByVal fileNames() As String)
        Dim UpdateProgressTextDelegate As New UpdateProgressTextDelegate(AddressOf UpdateProgressText)
        Dim UpdateCompletionDelegate As New UpdateCompletionDelegate(AddressOf UpdateCompletion)
        Dim StopProgressDelegate As New StopProgressDelegate(AddressOf StopProgress)
        ' Cleared so the list is refreshed at the end only if this batch downloaded a file.
        lastImportedItem = Nothing
        totalFiles = dlgOpenExamView.FileNames.Length
        counter = 0
        _ProgressForm = TTUI.frmProgress.GetForm()
        _ProgressForm.Visible = True
        progressLock = _ProgressForm.StartProgress(My.Resources.Localization.Converting, True, False, False)
        Dim progress As Double
        For Each f As String In dlgOpenExamView.FileNames
            counter += 1
            Dim info As New IO.FileInfo(f)
            ' VB's / operator gives a floating result, so the second of three files gives 2 / 3 *
            ' 100 ≈ 66.7 rather than 0.
            progress = (counter / totalFiles) * 100
            System.Threading.Thread.Sleep(10)
            ' Remembered for every file, so the next conversion dialog opens in the folder of the
            ' last file handled.
            Common.g_oSettings.ExamviewConverterFolder = info.Directory.ToString
            ' The analytics fields describe the current file and are set before any
            ' ConversionFailure call for that file.
            Analytics.EVConversion.file_name = info.Name
            Analytics.EVConversion.file_type = info.Extension.ToUpper
            Analytics.EVConversion.original_file_size = info.Length
            ' The size is measured in MiB. For example, 25,000,000 bytes / 1,048,576 ≈ 23.8, which
            ' is over 20, so the file gets a too-big row in the summary.
            If info.Length / (1024 * 1024) > 20 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FileExceeds20MB,
                       MsgBoxStyle.OkOnly,
                       My.Resources.Localization.ConversionFailed,
                       Nothing, "OK")
                Analytics.ConversionFailure(ConversionData.ConversionErrors.FILE_TOO_BIG)
                importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(f)) = My.Resources.Localization.FileExceeds20MB
            End If
            ' Invoke marshals to the form's thread. When called from that thread it runs the
            ' delegate directly.
            Me.Invoke(UpdateCompletionDelegate, New Object() {progress})
            Me.Invoke(UpdateProgressTextDelegate, Common.DisplayString(My.Resources.Localization.Checking_Name_X_of_Y, System.IO.Path.GetFileNameWithoutExtension(f), CStr(counter), CStr(totalFiles)))
            System.Threading.Thread.Sleep(10)
        Next
        counter = 0
        ' The second pass converts the files. The analytics fields are set again here because the
        ' first pass left the last file's values in them.
        For Each f As String In dlgOpenExamView.FileNames
            counter += 1
            Dim info As New IO.FileInfo(f)
            Common.g_oSettings.ExamviewConverterFolder = info.Directory.ToString
            Me.Invoke(UpdateProgressTextDelegate, Common.DisplayString(My.Resources.Localization.Converting_Name_X_of_Y, System.IO.Path.GetFileNameWithoutExtension(f), CStr(counter), CStr(dlgOpenExamView.FileNames.Length)))
            Analytics.EVConversion.file_name = info.Name
            Analytics.EVConversion.file_type = info.Extension.ToUpper
            Analytics.EVConversion.original_file_size = info.Length
            ' Only files under 20 MiB are sent to the converter.
            If info.Length / (1024 * 1024) < 20 Then
                Dim success As Boolean = True
                ' ConvertExamview returns False on every path, so this loop calls it once per
                ' file.
                While success
                    success = ConvertExamview(f)
                End While
            End If
        Next
        ' Refreshes the view with the most recent successfully downloaded file, so the new list is
        ' shown.
        If lastImportedItem IsNot Nothing Then
            Dim UpdateDelegate As New UpdateDelegate(AddressOf UpdateQuestionList)
            Me.Invoke(UpdateDelegate, New Object() {lastImportedItem})
        End If

        ' Reported once per batch, after all files are handled.
        Analytics.ExamViewConverted()

        Me.Invoke(StopProgressDelegate)
        ' One summary row per dictionary entry: the file name key and its status text.
        Dim summary As New frmSessionImportSummary
        summary.Clear(My.Resources.Localization.ImportSummary,
            My.Resources.Localization.Filename,
            My.Resources.Localization.Status)
        For Each imp In importedQuestionsFromCRV
            summary.AddItem(imp.Key, imp.Value)
        Next
        summary.ShowDialog()

        ' The lock from StartProgress is released only after the summary dialog closes.
        _ProgressForm.StopProgress(progressLock)
        _ProgressForm = Nothing
        ' Emptied so the next batch's summary starts with no rows.
        importedQuestionsFromCRV.Clear()
    End Sub

    ''' <summary>
    ''' Handles one file end to end: upload, poll the status until COMPLETED, an error or 30
    ''' seconds, then download. Each failure is mapped to an analytics error and a localized summary
    ''' row keyed by the name without extension. The success row is written inside DownloadRequest
    ''' instead.
    ''' </summary>
    Private Function ConvertExamview(ByVal filename As String) As Boolean
        Dim requestId As String = ""
        Dim statuserror As String = ""
        Dim statusAdditionalInfo As String = ""
        Dim statuscode As String = ""
        If UploadRequest(filename, requestId, statuserror) Then
            ' The overall polling deadline. Each StatusRequest call also waits up to 30 seconds
            ' for its own response.
            Dim EvStatusTimeout As Date = Now.AddSeconds(30)
            While (EvStatusTimeout > Now)
                ' A False result (a 400 error body, a network error or a read failure) ends
                ' polling. The error fields it filled then decide the branch below.
                If Not StatusRequest(requestId, statuserror, statuscode, statusAdditionalInfo) Then
                    Exit While
                Else
                    ' QUEUED and CONVERTING keep polling, and so does any other status that is not
                    ' COMPLETED, until the deadline passes.
                    If statuscode <> "QUEUED" AndAlso statuscode <> "CONVERTING" Then
                        If statuscode = "COMPLETED" Then
                            Exit While
                        End If
                    End If
                End If
            End While
            ' If the deadline passed, statuserror becomes TIMEOUT. No branch below matches that
            ' value, so it gets the generic unknown-error row.
            If EvStatusTimeout <= Now Then
                statuserror = "TIMEOUT"
            End If
            If statuserror <> "" Then
                ' Server error codes from the 400 body map to specific messages.
                ' NameResolutionFailure is the WebExceptionStatus name, produced when the host
                ' cannot be resolved.
                If statuserror = "UNKNOWN_IDENTIFIER" Then
                    Analytics.ConversionFailure(ConversionData.ConversionErrors.UNKNOWN_IDENTIFIER)
                    importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.UnknownErrorConvert
                ElseIf statuserror = "NO_SUPPORTED_QUESTIONS" Then
                    Analytics.ConversionFailure(ConversionData.ConversionErrors.NO_SUPPORTED_QUESTIONS)
                    importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.NoSupportedQuestions
                ElseIf statuserror = "CONVERSION_ERROR" Then
                    ' A CONVERSION_ERROR whose additionalInfo has a value other than NONE is
                    ' reported as an unsupported ExamView version. Otherwise it is a general
                    ' conversion failure.
                    If Not String.IsNullOrEmpty(statusAdditionalInfo) And statusAdditionalInfo <> "NONE" Then
                        Analytics.ConversionFailure(ConversionData.ConversionErrors.EXAMVIEW_VERSION_UNSUPPORTED)
                        importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.ExamviewVersionUnsupported
                    Else
                        Analytics.ConversionFailure(ConversionData.ConversionErrors.CONVERSION_ERROR)
                        importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.ConversionFailedSpecific
                    End If
                ElseIf statuserror = "NameResolutionFailure" Then
                    Analytics.ConversionFailure(ConversionData.ConversionErrors.CONVERSION_ERROR)
                    importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.ConvertInternetRequired
                Else
                    Analytics.ConversionFailure(ConversionData.ConversionErrors.CONVERSION_ERROR)
                    importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.UnknownErrorConvert
                End If
            Else
                ' The download is named after the full original file name plus .tpqx. For example,
                ' quiz.tst gives quiz.tst.tpqx.
                If Not DownloadRequest(IO.Path.GetFileName(filename) & ".tpqx", requestId, statuserror) Then
                    If statuserror = "UNKNOWN_IDENTIFIER" Then
                        Analytics.ConversionFailure(ConversionData.ConversionErrors.UNKNOWN_IDENTIFIER)
                        importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.UnknownErrorConvert
                    ElseIf statuserror = "CONVERSION_ERROR" Then
                        Analytics.ConversionFailure(ConversionData.ConversionErrors.CONVERSION_ERROR)
                        importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.ConversionFailedSpecific
                    ElseIf statuserror = "NameResolutionFailure" Then
                        Analytics.ConversionFailure(ConversionData.ConversionErrors.CONVERSION_ERROR)
                        importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.ConvertInternetRequired
                    End If
                End If
            End If
        Else
            ' Upload failures: TIMEOUT comes from UploadRequest's own 30-second wait, and a
            ' failure without an error text falls to the final Else.
            If statuserror = "TIMEOUT" Then
                Analytics.ConversionFailure(ConversionData.ConversionErrors.UNSUPPORTED_FILE)
                importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.UnknownErrorConvert
            ElseIf statuserror = "UNSUPPORTED_FILE" Then
                Analytics.ConversionFailure(ConversionData.ConversionErrors.UNSUPPORTED_FILE)
                importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.FileNotSupported
            ElseIf statuserror = "NameResolutionFailure" Then
                Analytics.ConversionFailure(ConversionData.ConversionErrors.CONVERSION_ERROR)
                importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.ConvertInternetRequired
            Else
                Analytics.ConversionFailure(ConversionData.ConversionErrors.CONVERSION_ERROR)
                importedQuestionsFromCRV(System.IO.Path.GetFileNameWithoutExtension(filename)) = My.Resources.Localization.UnknownErrorConvert
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Cancel from the progress form closes its modal display through StopProgress.
    ''' </summary>
    Private Sub _ProgressForm_Cancel() Handles _ProgressForm.Cancel
        StopProgress()
    End Sub

    Private Sub UpdateCompletion(ByVal progress As Double)
        If Not _ProgressForm Is Nothing Then
            _ProgressForm.UpdateCompletion(progress)
        End If
    End Sub

    Private Sub UpdateProgressText(ByVal progressText As String)
        If Not _ProgressForm Is Nothing Then
            _ProgressForm.UpdateProgressText(progressText)
        End If
    End Sub

    Private Sub StopProgress()
        If Not _ProgressForm Is Nothing Then
            _ProgressForm.StopProgressModal()
        End If
    End Sub

    Private Delegate Sub ShowMessageBoxDelegate(ByVal Prompt As String, ByVal Title As String)
    Private Sub ShowMessageBox(ByVal Prompt As String, ByVal Title As String)
        TTUI.TTMsgBox.ShowForm(Prompt, MsgBoxStyle.OkOnly, Title, Nothing, "OK")
    End Sub

    ''' <summary>
    ''' Delegate types passed to Me.Invoke by addListOfFiles for the list refresh and progress
    ''' updates.
    ''' </summary>
    Private Delegate Sub UpdateDelegate(ByVal oItem As SelectionInfo)
    Private Delegate Sub StopProgressDelegate()
    Private Delegate Sub UpdateProgressTextDelegate(ByVal progressText As String)
    Private Delegate Sub UpdateCompletionDelegate(ByVal value As Double)

    ''' <summary>
    ''' Set by RenameFolder before the input box opens, and read by ValidateRenameFolder to find the
    ''' parent folder.
    ''' </summary>
    Private renamePath As String = Nothing

    ''' <summary>
    ''' Posts the file as base64 inside JSON and returns True with id set when the server answers
    ''' 200. On failure, uploaderror gets the WebExceptionStatus name, the server's errorcode, or
    ''' TIMEOUT. It is left untouched if the file cannot be read or the response cannot be parsed.
    ''' </summary>
    Private Function UploadRequest(ByVal filename As String, ByRef id As String, ByRef uploaderror As String) As Boolean
        Dim request As HttpWebRequest = Nothing
        Dim stream As IO.Stream

        Dim responseData As String = Nothing
        Dim success As Boolean = True

        Dim uploadReq As New UploadRequest

        Try
            Dim data As String
            ' The whole file is read and base64-encoded in memory. A read failure skips the
            ' request entirely.
            data = Convert.ToBase64String(IO.File.ReadAllBytes(filename))
            uploadReq.data = data
            uploadReq.filename = IO.Path.GetFileName(filename)
        Catch ex As Exception
            success = False
        End Try
        Dim jsonPost As String
        If success Then
            jsonPost = Newtonsoft.Json.JsonConvert.SerializeObject(uploadReq)

            request = WebRequest.Create(TTConfig.ExamviewConverterUrl & "api/UploadApi")
            AddHeaders(request)
            ' ContentLength must equal the UTF-8 byte count written below, or the request is
            ' rejected when it is written.
            request.ContentLength = System.Text.Encoding.UTF8.GetByteCount(jsonPost)
            Try
                Dim writer As IO.Stream = request.GetRequestStream
                writer.Write(System.Text.Encoding.UTF8.GetBytes(jsonPost), 0, System.Text.Encoding.UTF8.GetByteCount(jsonPost))
                writer.Close()
            Catch webEx As WebException
                success = False
                uploaderror = webEx.Status.ToString
            Catch ex As Exception
                success = False
            End Try
        End If

        Dim response As HttpWebResponse
        If success Then
            Dim uploadTimeout As Date = Now.AddSeconds(30)
            ' The response is awaited asynchronously while Application.DoEvents keeps the UI
            ' pumping, for up to 30 seconds. Other UI events, such as Cancel, can therefore run
            ' during the wait.
            Dim asyncResult As IAsyncResult = request.BeginGetResponse(Nothing, Nothing)
            While Not asyncResult.IsCompleted() AndAlso Now < uploadTimeout
                Application.DoEvents()
                Thread.Sleep(10)
            End While

            If asyncResult.IsCompleted Then
                Try
                    response = request.EndGetResponse(asyncResult)
                Catch webEx As WebException
                    ' HttpWebRequest throws WebException for error status codes such as 400. The
                    ' error response is taken from the exception so its JSON body can still be
                    ' read.
                    response = webEx.Response
                End Try

                If response IsNot Nothing Then
                    Try
                        stream = response.GetResponseStream()

                        Dim reader As New IO.StreamReader(stream, System.Text.Encoding.UTF8)
                        responseData = reader.ReadToEnd()
                        stream.Close()
                    Catch ex As Exception
                        success = False
                    End Try

                    ' 400 carries an ErrorResponse whose errorcode the caller maps to a message.
                    ' 200 carries the job id. Any other status is a failure with no error text.
                    If response.StatusCode = HttpStatusCode.BadRequest Then
                        success = False
                        Try
                            Dim errorResponse As New ErrorResponse
                            errorResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ErrorResponse)(responseData)
                            uploaderror = errorResponse.errorcode
                        Catch ex As Exception

                        End Try
                    ElseIf response.StatusCode = HttpStatusCode.OK Then
                        Try
                            Dim uploadResponse As New UploadResponse
                            uploadResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of UploadResponse)(responseData)
                            id = uploadResponse.id
                        Catch ex As Exception
                            success = False
                        End Try
                    Else
                        success = False
                    End If
                End If
            Else
                ' The pending request is cancelled once the deadline passes without a response.
                request.Abort()
                uploaderror = "TIMEOUT"
                success = False
            End If
        End If
        Return success
    End Function

    ''' <summary>
    ''' Asks for the state of job id. On 200, statuscode gets the server's status, such as QUEUED or
    ''' COMPLETED. On 400, statuserror and statusAdditionalInfo come from the error body. A timeout
    ''' sets statuscode to TIMEOUT and returns False.
    ''' </summary>
    Private Function StatusRequest(ByVal id As String, ByRef statuserror As String, ByRef statuscode As String, ByRef statusAdditionalInfo As String) As Boolean
        Dim statusReq As New StatusRequest

        statusReq.id = id
        Dim jsonPost As String
        jsonPost = Newtonsoft.Json.JsonConvert.SerializeObject(statusReq)

        Dim request As HttpWebRequest = WebRequest.Create(TTConfig.ExamviewConverterUrl & "api/StatusApi")
        AddHeaders(request)
        request.ContentLength = System.Text.Encoding.UTF8.GetByteCount(jsonPost)
        Dim success As Boolean = True

        Dim responseData As String = Nothing
        Try
            Dim writer As IO.Stream = request.GetRequestStream
            writer.Write(System.Text.Encoding.UTF8.GetBytes(jsonPost), 0, System.Text.Encoding.UTF8.GetByteCount(jsonPost))
            writer.Close()
        Catch webEx As WebException
            success = False
            statuserror = webEx.Status.ToString
        Catch ex As Exception
            success = False
        End Try

        Dim response As HttpWebResponse
        Dim stream As IO.Stream
        If success Then
            ' Same 30-second DoEvents wait as UploadRequest. ConvertExamview calls this again
            ' straight after each answer until its own deadline.
            Dim statusTimeout As Date = Now.AddSeconds(30)
            Dim asyncResult As IAsyncResult = request.BeginGetResponse(Nothing, Nothing)
            While Not asyncResult.IsCompleted() AndAlso Now < statusTimeout
                Application.DoEvents()
                Thread.Sleep(10)
            End While

            If asyncResult.IsCompleted Then
                Try
                    response = request.EndGetResponse(asyncResult)
                Catch webEx As WebException
                    response = webEx.Response
                End Try

                If response IsNot Nothing Then
                    Try
                        stream = response.GetResponseStream()

                        Dim reader As New IO.StreamReader(stream, System.Text.Encoding.UTF8)
                        responseData = reader.ReadToEnd()
                        stream.Close()
                    Catch ex As Exception
                        success = False
                    End Try

                    If response.StatusCode = HttpStatusCode.BadRequest Then
                        success = False
                        Try
                            Dim errorResponse As New ErrorResponse
                            errorResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ErrorResponse)(responseData)
                            statuserror = errorResponse.errorcode
                            statusAdditionalInfo = errorResponse.additionalInfo
                        Catch ex As Exception

                        End Try
                    ElseIf response.StatusCode = HttpStatusCode.OK Then
                        Try
                            Dim statusResponse As New StatusResponse
                            statusResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of StatusResponse)(responseData)
                            statuscode = statusResponse.status
                        Catch ex As Exception
                            success = False
                        End Try
                    Else
                        success = False
                    End If
                End If
            Else
                request.Abort()
                success = False
                statuscode = "TIMEOUT"
            End If
        End If
        Return success
    End Function

    ''' <summary>
    ''' Set by DownloadRequest for each file it saves, and read after the batch to refresh the list.
    ''' </summary>
    Private lastImportedItem As SelectionInfo = Nothing
    ''' <summary>
    ''' Fetches the converted job and saves it as filename in QuestionListDirectory. It then records
    ''' a success row with the question count and sets lastImportedItem. downloaderror is set only
    ''' from a WebException status or a 400 error body.
    ''' </summary>
    Private Function DownloadRequest(ByVal filename As String, ByVal id As String, ByRef downloaderror As String) As Boolean
        Dim downloadReq As New DownloadRequest

        downloadReq.id = id
        Dim jsonPost As String
        jsonPost = Newtonsoft.Json.JsonConvert.SerializeObject(downloadReq)

        Dim request As HttpWebRequest = WebRequest.Create(TTConfig.ExamviewConverterUrl & "api/DownloadApi")
        AddHeaders(request)
        request.ContentLength = System.Text.Encoding.UTF8.GetByteCount(jsonPost)
        Dim success As Boolean = True

        Dim responseData As String = Nothing
        Dim imageData As String
        Try
            Dim writer As IO.Stream = request.GetRequestStream
            writer.Write(System.Text.Encoding.UTF8.GetBytes(jsonPost), 0, System.Text.Encoding.UTF8.GetByteCount(jsonPost))
            writer.Close()
        Catch webEx As WebException
            success = False
            downloaderror = webEx.Status.ToString
        Catch ex As Exception
            success = False
        End Try

        Dim response As HttpWebResponse
        Dim stream As IO.Stream
        If success Then
            Try
                ' Unlike the other two requests, this is a blocking GetResponse with no DoEvents
                ' loop, so the UI waits for the whole download.
                response = request.GetResponse()
            Catch webEx As WebException
                response = webEx.Response
            End Try

            If response IsNot Nothing Then
                Try
                    stream = response.GetResponseStream()

                    Dim reader As New IO.StreamReader(stream, System.Text.Encoding.UTF8)
                    responseData = reader.ReadToEnd()
                    stream.Close()
                Catch ex As Exception
                    success = False
                End Try

                If response.StatusCode = HttpStatusCode.BadRequest Then
                    success = False
                    Try
                        Dim errorResponse As New ErrorResponse
                        errorResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ErrorResponse)(responseData)
                        downloaderror = errorResponse.errorcode
                    Catch ex As Exception

                    End Try
                ElseIf response.StatusCode = HttpStatusCode.OK Then
                    Try
                        Dim downloadResponse As New DownloadResponse
                        downloadResponse = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DownloadResponse)(responseData)
                        imageData = downloadResponse.data
                        Dim bytes As Byte()
                        bytes = Convert.FromBase64String(imageData)
                        ' The path returned by FileIO.FreeFileName is the one written and used for
                        ' the item name. The folder and name are joined by plain concatenation.
                        filename = FileIO.FreeFileName(QuestionListDirectory & filename)
                        IO.File.WriteAllBytes(filename, bytes)

                        Analytics.EVConversion.converted_file_size = bytes.Length
                        Dim item As New SelectionInfo
                        ' The name runs from after the last separator to the last ".". For example,
                        ' C:\Lists\quiz.tst.tpqx gives quiz.tst.
                        Dim start As Integer = filename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1
                        item.Name = filename.Substring(start, filename.LastIndexOf(".") - start)
                        Dim Filepath As String = System.IO.Path.GetDirectoryName(filename)
                        ' ParentDirectory is stored with a trailing separator.
                        If Not Filepath.EndsWith(IO.Path.DirectorySeparatorChar) Then
                            Filepath = Filepath & IO.Path.DirectorySeparatorChar
                        End If
                        item.ParentDirectory = Filepath
                        ' The file is already written and lastImportedItem already set before the
                        ' load below. If the load throws, no success row is recorded and False is
                        ' returned, but both remain in place.
                        lastImportedItem = item
                        Dim openSess As TTSession
                        openSess = LoadQuestionListObject(filename)
                        ' This success row is keyed by item.Name, for example quiz.tst, while
                        ' failure rows use the name without any extension, for example quiz.
                        importedQuestionsFromCRV(item.Name) = Common.DisplayString(My.Resources.Localization.AddedToFolderX, "") & " - " & Common.DisplayString(My.Resources.Localization.NumQuestionsX, CStr(openSess.QuestionCount))
                    Catch ex As Exception
                        success = False
                    End Try
                Else
                    success = False
                End If
            End If
        End If
        Return success
    End Function

    ''' <summary>
    ''' Every request to the converter is a JSON POST carrying the API version and the application's
    ''' identifying headers. Callers set ContentLength afterwards.
    ''' </summary>
    Private Sub AddHeaders(ByRef request As HttpWebRequest)
        request.ContentType = "application/json"
        request.Accept = "application/json"
        request.Headers.Add("Api-Version:01")
        request.Headers.Add("Application-Id:YOUR_APPLICATION_ID")
        request.Headers.Add("Application-Secret:YOUR_APPLICATION_SECRET")
        request.Method = "POST"
    End Sub

    Private Sub mnuConvertExamView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuConvertExamView.Click
        ' The filter allows the ExamView/CPS extensions .tst, .cxm and .bnk.
        ConvertExamViewHandler("Convert ExamView/CPS File|*.tst;*.cxm;*.bnk")
    End Sub

    Private Sub mnuImportQuestionList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImportQList.Click
        ' The filter allows question lists, PowerPoint files and XML for import through
        ' Common.ImportContent.
        ImportQuestionListHandler("Question List File|*.tpqx;*.tpq;*.tky;*.tqz;*.ppt;*.pptx;*.xml")
    End Sub

    Private Sub mnuExportRTF_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportRTF.Click
        ExportToRTFSelection()
    End Sub

    ''' <summary>
    ''' Exports the current question list to an RTF file the user picks. It refuses when no list is
    ''' loaded, or when this is a frmQuestionListView that is not showing the question list
    ''' overview.
    ''' </summary>
    Private Sub ExportToRTFSelection()
        If currentQuestionList Is Nothing OrElse (_currentOverview <> QuestionView.QUESTION_LIST_OVERVIEW AndAlso TypeOf Me Is frmQuestionListView) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.RTFExport_NoQuestionList, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Exit Sub
        End If

        Dim dlgSave As New Microsoft.WindowsAPICodePack.Dialogs.CommonSaveFileDialog
        dlgSave.Filters.Add(New Microsoft.WindowsAPICodePack.Dialogs.CommonFileDialogFilter("Rich Text File", "*.rtf"))
        ' The suggested file name is the list's plain file name with .rtf. The dialog starts in
        ' QuestionListDirectory if it exists, otherwise in the user's documents folder.
        dlgSave.DefaultFileName = currentQuestionList.PlainFileName & ".rtf"
        If System.IO.Directory.Exists(QuestionListDirectory) Then
            dlgSave.InitialDirectory = QuestionListDirectory
        Else
            dlgSave.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        If dlgSave.ShowDialog = Microsoft.WindowsAPICodePack.Dialogs.CommonFileDialogResult.Ok Then
            GemBoxRTFConverter.StartRTFExport(currentQuestionList, dlgSave.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Passes every selected file to Common.ImportContent with an empty DestinationFolder and then
    ''' refreshes the list. Cancelling the dialog does nothing.
    ''' </summary>
    Private Sub ImportQuestionListHandler(ByVal sFilter As String)
        Dim item As SelectionInfo = Nothing

        Dim files As List(Of Common.ImportFileInfo) = New List(Of Common.ImportFileInfo)
        Dim info As Common.ImportFileInfo
        Dim fileCount As Integer
        Dim startingDirectory As String
        Dim i As Integer

        files.Clear()
        'Get the list of files to import

        dlgOpenQuestionList.Filter = sFilter
        If dlgOpenQuestionList.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Imports start from the folder being browsed. The fallback to QuestionListDirectory
            ' applies only when _currentDirectory is Nothing, not when it is the empty string it
            ' starts as.
            startingDirectory = _currentDirectory
            If startingDirectory Is Nothing Then
                startingDirectory = QuestionListDirectory
            End If
            ' FileNames.Length - 1 is the last index, so three chosen files give a loop from 0 to
            ' 2.
            fileCount = dlgOpenQuestionList.FileNames.Length - 1 'zero based

            For i = 0 To fileCount
                info = New Common.ImportFileInfo
                info.SourcePath = dlgOpenQuestionList.FileNames(i)
                info.DestinationFolder = ""
                files.Add(info)
            Next

            If files.Count > 0 Then
                Common.ImportContent(files, startingDirectory)
            End If

            If item IsNot Nothing Then
                UpdateQuestionList(item)
            Else
                UpdateQuestionList(Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens PowerPoint for editing, optionally with filename. It does nothing while any tab
    ''' content is open and waiting for the user, and it registers the add-in before launching. If
    ''' the launch fails, the main form is shown again.
    ''' </summary>
    Protected Sub LaunchEditPPT(Optional ByVal filename As String = Nothing)
        Static lastEditLaunch As DateTime = Nothing

        If Common.g_frmMain.IsTabContentOpen(True, True) Then
            'If any PPT is active and waiting for user input then don't go through
            Exit Sub
        End If

        TTRegisterAddIn.RegisterAddIn.RegisterTP()
        If Common.LaunchPPT(filename, Nothing) = False Then
            Common.g_frmMain.Show()
        Else
            lastEditLaunch = Now
        End If
    End Sub

    ''' <summary>
    ''' Fills the export dialog with one group per folder and one checked or unchecked row per file,
    ''' then shows it. A file is checked when it is selectedItem, or when it lies inside a folder
    ''' that is selectedItem.
    ''' </summary>
    Protected Sub Export(ByVal selectionList As MySelectionList, ByVal selectedItem As SelectionInfo)
        Dim frmShare As New frmExportQuestionList
        Dim i As Integer
        Dim item As ListViewItem
        Dim listgroups As ListViewGroup
        Dim parentDirectory As String
        Dim fileName As String
        Dim isChecked As Boolean = False

        frmShare.lvwQuestionLists.Clear()
        frmShare.lvwQuestionLists.Groups.Clear()
        frmShare.lvwQuestionLists.Columns.Clear()
        frmShare.lvwQuestionLists.View = View.Details
        frmShare.lvwQuestionLists.HeaderStyle = ColumnHeaderStyle.None
        frmShare.lvwQuestionLists.Columns.Add(My.Resources.Localization.QuestionLists).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)

        'iterate through each selection and create a string
        'show dialog and allow user to select
        For i = 0 To selectionList.Count - 1
            isChecked = False
            If selectionList(i).isDirectory Then
                ' Group keys are paths relative to QuestionListDirectory. For example,
                ' QuestionListDirectory & "Math\Algebra" becomes "Math\Algebra".
                parentDirectory = Replace(selectionList(i).Path, QuestionListDirectory, "")
                listgroups = frmShare.lvwQuestionLists.Groups.Add(parentDirectory, parentDirectory)
                If selectedItem IsNot Nothing AndAlso selectedItem.Path = selectionList(i).Path Then
                    isChecked = True
                End If
                DirectoryRecursion(selectionList(i), frmShare, selectedItem, isChecked)
            Else
                item = New ListViewItem
                parentDirectory = Replace(selectionList(i).ParentDirectory, QuestionListDirectory, "")
                fileName = IO.Path.GetFileName(selectionList(i).Path)
                ' Replace is case-sensitive by default, so only a lowercase .tpqx is removed from
                ' the shown name.
                fileName = Replace(fileName, ".tpqx", "") 'Otherwise we will get names like TEST.TPQX.TPQX
                ' Looking up a key with no matching group returns Nothing, and the item is then
                ' left ungrouped.
                listgroups = frmShare.lvwQuestionLists.Groups(parentDirectory)
                If listgroups IsNot Nothing Then
                    item.Group = listgroups
                End If
                item.Text = fileName
                ' Tag keeps the full path, which the dialog can use to locate the file.
                item.Tag = selectionList(i).Path
                If selectedItem IsNot Nothing AndAlso selectedItem.Path = selectionList(i).Path Then
                    isChecked = True
                End If
                item.Checked = isChecked
                frmShare.lvwQuestionLists.Items.Add(item)
            End If

        Next

        frmShare.ShowDialog()
    End Sub

    ''' <summary>
    ''' Walks a folder's children depth-first, adding a group for each subfolder and an item for
    ''' each file. isChecked arrives as True when an enclosing folder was selected, so every file
    ''' beneath it is checked.
    ''' </summary>
    Private Sub DirectoryRecursion(ByVal selection As SelectionInfo, ByRef frmShare As frmExportQuestionList, ByVal selectedItem As SelectionInfo, ByVal isChecked As Boolean)
        Dim item As ListViewItem
        Dim listgroups As ListViewGroup
        Dim parentDirectory As String
        Dim fileName As String

        For Each child As SelectionInfo In selection.Children
            If child.isDirectory Then
                parentDirectory = Replace(child.Path, QuestionListDirectory, "")
                frmShare.lvwQuestionLists.Groups.Add(parentDirectory, parentDirectory)
                ' isChecked is restored after each child, so a selected subfolder or file does not
                ' mark its later siblings.
                Dim restoreIsChecked As Boolean = isChecked
                If selectedItem IsNot Nothing AndAlso selectedItem.Path = child.Path Then
                    isChecked = True
                End If
                DirectoryRecursion(child, frmShare, selectedItem, isChecked)
                isChecked = restoreIsChecked
            Else
                item = New ListViewItem
                parentDirectory = Replace(child.ParentDirectory, QuestionListDirectory, "")
                fileName = IO.Path.GetFileName(child.Path)
                fileName = Replace(fileName, ".tpqx", "") 'Otherwise we will get names like TEST.TPQX.TPQX
                listgroups = frmShare.lvwQuestionLists.Groups(parentDirectory)
                If listgroups IsNot Nothing Then
                    item.Group = listgroups
                End If
                item.Text = fileName
                item.Tag = child.Path
                Dim restoreIsChecked As Boolean = isChecked
                If selectedItem IsNot Nothing AndAlso selectedItem.Path = child.Path Then
                    isChecked = True
                End If
                item.Checked = isChecked
                isChecked = restoreIsChecked
                frmShare.lvwQuestionLists.Items.Add(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Validation callback for the rename input box. It rejects a name when a folder of that name
    ''' already exists beside renamePath. For example, renamePath C:\Lists\Math with the name
    ''' "Science" checks C:\Lists\Science.
    ''' </summary>
    Private Function ValidateRenameFolder(ByVal folderName As String) As Boolean
        Dim success As Boolean

        folderName = Trim(folderName)
        success = Not IO.Directory.Exists(IO.Path.GetDirectoryName(renamePath) & "\" & folderName)
        If Not success Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NameAlreadyInUse, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If

        Return success
    End Function

    ''' <summary>
    ''' Asks for a new name and moves the folder. It returns the new path, or Nothing when the box
    ''' is cancelled, the name differs only in case, or the move fails. For example, C:\Lists\Math
    ''' renamed to "Algebra" returns C:\Lists\Algebra.
    ''' </summary>
    Protected Function RenameFolder(ByVal path As String) As String
        Dim sOldFolderName As String
        Dim sNewFolderName As String
        Dim sNewPath As String = Nothing
        Dim sParentPath As String

        sOldFolderName = IO.Path.GetFileName(path)
        renamePath = path
        ' Invalid file name characters are passed to the input box, and ValidateRenameFolder
        ' checks each name entered.
        sNewFolderName = TTUI.TTInputBox.ShowForm(My.Resources.Localization.Rename, Nothing, sOldFolderName,
            False, Nothing, System.IO.Path.GetInvalidFileNameChars(), Nothing, Nothing, -1,
            AddressOf ValidateRenameFolder)
        If String.IsNullOrEmpty(sNewFolderName) = False Then
            sNewFolderName = Trim(sNewFolderName)
            ' The comparison ignores case, so renaming Math to MATH makes no move and returns
            ' Nothing.
            If UCase(sNewFolderName) <> UCase(sOldFolderName) Then
                sParentPath = IO.Path.GetDirectoryName(path)
                Try
                    System.IO.Directory.Move(path, sParentPath & "\" & sNewFolderName)
                    sNewPath = sParentPath & "\" & sNewFolderName
                Catch ex As Exception
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.RenameError, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                End Try
            End If
        End If

        Return sNewPath
    End Function

#Region "IPhoenixChild"
    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm As TTUI.iTTPhoenixChild.ShowAltFormEventHandler Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(childForm As Form) Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange(status As TTUI.iTTPhoenixChild.eTTStateType, text As String) Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' The help members default to no help link and no help text. Derived forms override them to
    ''' supply help.
    ''' </summary>
    Public Overridable ReadOnly Property HasHelpLink() As Boolean Implements TTUI.iTTPhoenixChild.HasHelpLink
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property HelpLink() As String Implements TTUI.iTTPhoenixChild.HelpLink
        Get
            Return Nothing
        End Get
    End Property

    Public Overridable ReadOnly Property HelpLinkText() As String Implements TTUI.iTTPhoenixChild.HelpLinkText
        Get
            Return Nothing
        End Get
    End Property

    Public Overridable Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp
    End Sub

    Public Overridable Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain
    End Sub

    Public Overridable Sub StateChange(ByVal StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange
    End Sub

    ''' <summary>
    ''' Returns False unless a derived form overrides it.
    ''' </summary>
    Public Overridable Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        Return False
    End Function
#End Region
End Class
End Namespace
