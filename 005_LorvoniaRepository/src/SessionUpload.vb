Imports System.Net
Imports System.ComponentModel
Imports System.IO
Imports Newtonsoft.Json
Imports Turning.TTSessionLibrary

''' <summary>
''' Uploads repository sessions in the background, remembering per GUID when each was last sent so
''' unchanged files are not sent again.
''' </summary>
Friend Class SessionUpload

    Private WithEvents UploadWorker As BackgroundWorker
    ''' <summary>
    ''' Maps repository GUID to the local time of its last successful upload; saved to
    ''' PreviousUploads.dat after every success.
    ''' </summary>
    Private PreviousUploads As New SortedList(Of Guid, Date)
    Private CurrentUploads As New Queue(Of Guid)
    ''' <summary>
    ''' Sessions handed in directly. They go ahead of queued files and are never recorded in
    ''' PreviousUploads.
    ''' </summary>
    Private UnsavedSessionUploads As New Queue(Of TTSession)

    Private PreviousUploadsFile As String

    Private _url As String
    Private ReadOnly _jsonSettings As New JsonSerializerSettings

    ''' <summary>
    ''' This class is a singleton, therefore a single instance for the entire application is necessary to
    ''' make sure that the queue is not replicated between instancess.
    ''' </summary>
    ''' <remarks>Use StartSessionUploads to begin uploading sessions to the server.</remarks>
    Private Shared _instance As SessionUpload

    Private ReadOnly _queueLock As New Object

#Region "Properties"
    ''' <summary>
    ''' Returns the singleton instance of the SessionUpload class.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>This class is a singleton because it maintains an upload queue and that queue needs
    ''' to persist between different windows.</remarks>
    Public Shared ReadOnly Property Instance() As SessionUpload
        Get
            Return _instance
        End Get
    End Property

#End Region

    Private requestHandler As IRequestHandler = Nothing

#Region "Public methods"

    ''' <summary>
    ''' Replaces any earlier instance; Instance stays Nothing until this has run.
    ''' </summary>
    Public Shared Sub Initialize(url As String, serverRequest As IRequestHandler)
        _instance = New SessionUpload(url, serverRequest)
        _instance.StartSessionUploads()
    End Sub

#End Region

#Region "Non-public methods"

    Private Sub New(url As String, serverRequest As IRequestHandler)
        _url = url
        Me.requestHandler = serverRequest
    End Sub

#End Region

    Public Sub StartSessionUploads()
        ' These settings are used only when PreviousUploads is written back to disk.
        _jsonSettings.NullValueHandling = NullValueHandling.Ignore
        _jsonSettings.DefaultValueHandling = DefaultValueHandling.Ignore

        PreviousUploadsFile = _repositoryDataDirectory + "PreviousUploads.dat"
        ReadPreviousUploads()

        For Each rf As TTRepositoryFile In _repositoryFiles
            ' Queued if never uploaded, or modified after its recorded upload time. The recorded
            ' time comes from Now, so both sides are compared as plain Date values.
            If PreviousUploads.ContainsKey(rf.RepositoryID) = False OrElse PreviousUploads(rf.RepositoryID) < rf.DateModified Then
                CurrentUploads.Enqueue(rf.RepositoryID)
            End If
        Next

        ' Created even when nothing is queued, so UploadSession can start it later; UploadSession
        ' ignores sessions while this is Nothing.
        UploadWorker = New BackgroundWorker
        If CurrentUploads.Count > 0 Then
            UploadWorker.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Run the uploads in a different thread.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UploadWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles UploadWorker.DoWork
        Dim uploadId As Guid
        Dim success As Boolean = False
        Do While CurrentUploads.Count > 0 Or UnsavedSessionUploads.Count > 0
            Dim rf As TTRepositoryFile
            Dim oSession As TTSession

            ' Directly passed sessions are sent first. Each is tried once and dropped whether the
            ' request works or fails.
            If UnsavedSessionUploads.Count > 0 Then
                SyncLock _queueLock
                    oSession = UnsavedSessionUploads.Dequeue()
                End SyncLock
                Try
                    requestHandler.Request(_url + "/", "POST", "01", System.Text.Encoding.UTF8.GetString(oSession.Save().ToArray()) _
                                                  , 10000, "YOUR_APPLICATION_KEY", True)
                Catch wex As WebException
                    Dim errorResponse As HttpWebResponse = wex.Response
                    ' A 401 empties only the file queue; sessions waiting in UnsavedSessionUploads
                    ' are still tried.
                    If (Not errorResponse Is Nothing AndAlso errorResponse.StatusCode = HttpStatusCode.Unauthorized) Then
                        ' This is an Unauthorized status, therefore no further attempts should be made
                        ' Clear the upload queue
                        CurrentUploads.Clear()
                    End If
                Catch ex As Exception
                End Try
            Else
                ' Process the next file in the queue.
                uploadId = CurrentUploads.Dequeue()
                ' Stays False on any exception or missing file, so the old timestamp is kept and
                ' the file is queued again on the next start.
                success = False
                Try
                    rf = FindRepositoryFileByGUID(uploadId)
                    ' If the file still exists and is associated with the right GUID, then continue.
                    If Not rf Is Nothing AndAlso File.Exists(rf.Path) Then
                        ' Get a session object from the file.
                        oSession = LoadSessionObject(rf.Path, Nothing)
                        If Not oSession Is Nothing Then
                            ' Try to upload the file
                            requestHandler.Request(_url + "/", "POST", "01", System.Text.Encoding.UTF8.GetString(oSession.Save().ToArray()) _
                                                  , 10000, "YOUR_APPLICATION_KEY", True)
                        End If
                        ' Also set when the session loads as Nothing, so that file is recorded and
                        ' skipped until it changes.
                        success = True
                    End If
                Catch wex As WebException
                    Dim errorResponse As HttpWebResponse = wex.Response
                    If (Not errorResponse Is Nothing AndAlso errorResponse.StatusCode = HttpStatusCode.Unauthorized) Then
                        ' This is an Unauthorized status, therefore no further attempts should be made
                        ' Clear the upload queue
                        CurrentUploads.Clear()
                    End If
                Catch ex As Exception
                End Try

                If success = True Then
                    ' Once the contents of the queue are cleared, update the date/time of the most recent successful upload.
                    If PreviousUploads.ContainsKey(uploadId) Then
                        ' The upload time is stored rather than DateModified. Only edits made
                        ' after the upload cause a resend.
                        PreviousUploads(uploadId) = Now()
                    Else
                        PreviousUploads.Add(uploadId, Now())
                    End If
                    ' Rewritten after every success, so uploads already done are kept even if the
                    ' loop stops partway.
                    WritePreviousUploads()
                End If
            End If
        Loop
    End Sub

    Private Sub UploadWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles UploadWorker.RunWorkerCompleted
        SyncLock _queueLock
            If UnsavedSessionUploads.Count > 0 AndAlso Not UploadWorker.IsBusy Then
                UploadWorker.RunWorkerAsync()
            End If
        End SyncLock
    End Sub

    Private Sub ReadPreviousUploads()
        If File.Exists(PreviousUploadsFile) Then
            ' A missing file leaves the empty list in place.
            PreviousUploads = JsonConvert.DeserializeObject(Of SortedList(Of Guid, DateTime))(File.ReadAllText(PreviousUploadsFile))
        End If
    End Sub

    Private Sub WritePreviousUploads()
        Dim data As String = JsonConvert.SerializeObject(PreviousUploads, Newtonsoft.Json.Formatting.Indented, _jsonSettings)
        FileUtilities.Instance.SecureFileWrite(PreviousUploadsFile, System.Text.Encoding.UTF8.GetBytes(data))
    End Sub


    ''' <summary>
    ''' This method allows the session to be passed through outside of the main sessionliblary
    ''' methods for saving.
    ''' </summary>
    ''' <param name="oSession"></param>
    ''' <remarks></remarks>
    Friend Sub UploadSession(oSession As TTSession)
        ' Does nothing until StartSessionUploads has created the worker.
        If UploadWorker IsNot Nothing Then
            Try
                SyncLock _queueLock
                    UnsavedSessionUploads.Enqueue(oSession)
                    ' If the worker is already running, its loop or its completion handler picks up the new session instead.
                    If UploadWorker.IsBusy = False Then
                        UploadWorker.RunWorkerAsync()
                    End If
                End SyncLock
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
