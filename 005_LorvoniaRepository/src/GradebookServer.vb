Imports System.Net
Imports Newtonsoft
Imports TurningAccountLib
Imports Turning.TTSessionLibrary

''' <summary>
''' A class for interfacing with the Gradebook API
''' </summary>
Public Class GradebookServer

    Dim _url As String
    Dim _lastCheck As DateTime
    WithEvents taskCheckWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Caps the polling interval at 20 s. From 1000 the delay grows 1000, 2000, 4000, 8000, 16000,
    ''' then stays at 20000.
    ''' </summary>
    Const MAX_CHECK_DELAY As Integer = 20000
    Dim _hasError As Boolean = False
    Dim _checkDelay As Integer = 1000
    ''' <summary>
    ''' Starts True so the worker makes one poll right after start-up, even when no task is in
    ''' progress.
    ''' </summary>
    Friend forceCheck As Boolean = True

    ' Events
    Public Event GetAssessmentsCompleted(success As Boolean)
    ''' <summary>
    ''' None adds no scores. Performance and Participation take 0 and 1 implicitly, and Overall is
    ''' set to 10.
    ''' </summary>
    Public Enum TotalColumnEnum
        None = -1
        Performance
        Participation
        Overall = 10
        TotalPerformance = 0 : ParticipantPerformance = 0 : colPerformance = 0 : Percentage = 0
        ParticipantParticipants = 1 : colParticipation = 1 : ParticipationPercentage = 1
        Points = 10 : Total = 10 : ParticipantTotals = 10 : colTotal = 10
    End Enum

    ' Storage for current transactions, keyed by transaction ID
    Private tasks As New SortedList(Of String, GradebookTask)
    ''' <summary>
    ''' A queue to store list of completed task id to be acknowledged and cleared from the repository
    ''' </summary>
    Friend clearTaskQueue As New Queue(Of String)

    ' Constants for grade metadata
    Friend Const COURSE_METADATA As String = "COURSE"
    Friend Const SESSION_METADATA As String = "SESSION"
    Friend Const PERFORMANCE_METADATA As String = "PERFORMANCE"
    Friend Const PARTICIPATION_METADATA As String = "PARTICIPATION"
    Friend Const OVERALL_METADATA As String = "OVERALL"

    Dim requestHandler As IRequestHandler = Nothing

    ' Uris and field names for the Gradebook data
    Const POST_NEW_GRADES_URI As String = "/gradebook/courses/{0}/columns"
    ''' <summary>
    ''' {0} is the participant list id and {1} is the existing column id.
    ''' </summary>
    Const REPOST_GRADES_URI As String = "/gradebook/courses/{0}/columns/{1}"
    Const GET_TRANSACTIONS_URI As String = "/gradebook/transactions"
    ''' <summary>
    ''' Same path as GET_TRANSACTIONS_URI. Only the DELETE verb tells the two requests apart.
    ''' </summary>
    Const CLEAR_TRANSACTIONS_URI As String = "/gradebook/transactions"

#Region "Construct/Destruct"
    Private Shared _instance As GradebookServer = Nothing
    Public Shared ReadOnly Property Instance As GradebookServer
        Get
            Return _instance
        End Get
    End Property

    Public Shared ReadOnly Property IsEnabled As Boolean
        Get
            Return _instance IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Throws on a null or empty url. Calling it again replaces the current instance.
    ''' </summary>
    Friend Shared Sub Initialize(url As String, requestHandler As IRequestHandler)
        If String.IsNullOrEmpty(url) Then Throw New ArgumentException("url is required to use the GradebookServer")
        _instance = New GradebookServer(url, requestHandler)
    End Sub

    Private Sub New(url As String, serverHandler As IRequestHandler)
        _url = url
        requestHandler = serverHandler
        ' The polling worker starts as soon as the object is built and loops while IsEnabled is
        ' true.
        taskCheckWorker.RunWorkerAsync()
    End Sub

    Public ReadOnly Property HasError As Boolean
        Get
            Return _hasError
        End Get
    End Property
#End Region 'Construct/Destruct

#Region "Sending Data to Server"
    ''' <summary>
    ''' Upload Total points column to the Gradebook
    ''' </summary>
    Public Function UploadTotalColumn(info As TTCourseInfo, totalColumn As TotalColumnEnum, columnName As String, description As String, participants As List(Of TTParticipant), columnId As String) As String
        ' Sums Score and ParticipationPoints over the non-excluded sessions for each participant
        ' who has a TurningId. Example: scores 8 and 6 with participation 2 and 1 give
        ' Performance 14, Participation 3 and Overall 17.
        Dim gradeData As New GradeUploadData
        Dim cumulativeScore As Double = 0
        Dim cumulativeParticipation As Double = 0

        ' Create upload data structures
        Dim thisCourse As TTCourse = info.OpenCourse
        Analytics.LMSExport(Analytics.LMSType.LORVONIA_ACCOUNT_SERVER)
        For Each p In participants
            ' Reset for each participant so totals do not carry over.
            cumulativeScore = 0
            cumulativeParticipation = 0
            If p.TurningId IsNot Nothing Then
                ' Sum up this grade from all sessions
                For Each sess In thisCourse.Sessions
                    If Not sess.IsExcluded Then

                        ' A session with no entry for this participant adds nothing.
                        Dim entry = sess.GradeEntry(p.ID)
                        If entry IsNot Nothing Then
                            cumulativeScore += entry.Score
                            cumulativeParticipation += entry.ParticipationPoints
                        End If
                    End If
                Next

                ' Set up the appropriate column
                Select Case totalColumn
                    Case TotalColumnEnum.Participation
                        gradeData.AddScore(p.TurningId, cumulativeParticipation)
                    Case TotalColumnEnum.Performance
                        gradeData.AddScore(p.TurningId, cumulativeScore)
                    Case TotalColumnEnum.Overall
                        gradeData.AddScore(p.TurningId, cumulativeScore + cumulativeParticipation)
                    ' None sends no scores, leaves maxScore at 0 and adds no column tag to the
                    ' metadata.
                    Case Else
                End Select
            End If
        Next
        ' set up info that is common to all three columns

        gradeData.participantListId = thisCourse.MasterList.LMSSource
        gradeData.name = columnName ' set up name
        ' Metadata has the form "COURSE|<course id>;PERFORMANCE".
        gradeData.transactionMetaData = COURSE_METADATA & "|" & thisCourse.CourseID.ToString

        ' deal with column IDs
        Select Case totalColumn
            Case TotalColumnEnum.Performance
                gradeData.maxScore = thisCourse.MaxPerformancePoints
                gradeData.transactionMetaData &= ";" & PERFORMANCE_METADATA
            Case TotalColumnEnum.Participation
                gradeData.maxScore = thisCourse.MaxParticipationPoints
                gradeData.transactionMetaData &= ";" & PARTICIPATION_METADATA
            Case TotalColumnEnum.Overall
                gradeData.maxScore = thisCourse.TotalPoints
                gradeData.transactionMetaData &= ";" & OVERALL_METADATA
        End Select

        gradeData.transactionDescription = description
        gradeData.columnId = columnId
        gradeData.userId = TurningAccount.TurningId

        ' Pass the returned column id back as columnId to update the same column instead of
        ' creating another.
        Return UploadGradeData(gradeData).ColumnId

    End Function

    Public Function UploadSessionGrades(session As TTSessionLibrary.TTSession, description As String, participants As List(Of TTParticipant), columnId As String) As GradebookTask
        Dim gradeData As New GradeUploadData
        Analytics.LMSExport(Analytics.LMSType.LORVONIA_ACCOUNT_SERVER)

        gradeData.participantListId = session.ParticipantList.LMSSource
        gradeData.columnId = columnId
        gradeData.name = session.PlainFileName
        gradeData.maxScore = session.MetaData.TotalPoints
        gradeData.transactionDescription = description
        ' Here the COURSE part holds the participant list GUID, not a course ID.
        gradeData.transactionMetaData = COURSE_METADATA & "|" & session.ParticipantList.GUID.ToString & ";" & SESSION_METADATA & "|" & session.SessionID.ToString

        Return GenerateAndUploadGrades(session.MetaData, gradeData, participants)
    End Function

    ''' <summary>
    ''' Only entries with HasScore are sent. UploadedScore is written only after UploadGradeData
    ''' returns, so if the request throws, no grade is marked as uploaded.
    ''' </summary>
    Private Function GenerateAndUploadGrades(thisMetadata As TTSessionLibrary.TTSessionMetaData, gradeData As GradeUploadData, participants As List(Of TTParticipant)) As GradebookTask
        Dim reply As GradebookTask = Nothing
        Analytics.LMSExport(Analytics.LMSType.LORVONIA_ACCOUNT_SERVER)
        gradeData.userId = TurningAccount.TurningId

        Dim grade As TTSessionLibrary.TTGradeEntry
        For Each p As TTSessionLibrary.TTParticipant In participants
            If p.TurningId IsNot Nothing Then
                grade = thisMetadata.GradeEntry(p.ID)
                If grade IsNot Nothing Then
                    If grade.HasScore Then gradeData.AddScore(p.TurningId, grade.Total)
                End If
            End If
        Next

        reply = UploadGradeData(gradeData)

        ' Update the UploadedScore property for these grades
        thisMetadata.RaiseMassChangeStart()
        ' Uses the same filter as the upload loop, so exactly the grades that were sent get
        ' UploadedScore.
        For Each p As TTSessionLibrary.TTParticipant In participants
            If p.TurningId IsNot Nothing Then
                grade = thisMetadata.GradeEntry(p.ID)
                If grade IsNot Nothing Then
                    If grade.HasScore Then grade.UploadedScore = grade.Total
                End If
            End If
        Next
        thisMetadata.RaiseMassChangeEnd()
        Return reply
    End Function

    Public Function UploadGradeColumn(course As TTCourse, session As TTSessionLibrary.TTSessionMetaData, description As String, participants As List(Of TTParticipant), columnId As String) As String
        Dim gradeData As New GradeUploadData
        Analytics.LMSExport(Analytics.LMSType.LORVONIA_ACCOUNT_SERVER)

        gradeData.participantListId = course.MasterList.LMSSource
        gradeData.columnId = columnId
        gradeData.name = session.Name
        gradeData.maxScore = session.TotalPoints
        gradeData.transactionDescription = description
        ' Unlike UploadSessionGrades, this uses the course ID and the session's RepositoryGUID.
        gradeData.transactionMetaData = COURSE_METADATA & "|" & course.CourseID.ToString & ";" & SESSION_METADATA & "|" & session.RepositoryGUID.ToString

        Return GenerateAndUploadGrades(session, gradeData, participants).ColumnId
    End Function

    Public Function CreateUploadFailedTask(description As String) As GradebookTask
        Return AddFailedTask(description)
    End Function

    ''' <summary>
    ''' Actually Upload data to the server
    ''' </summary>
    Private Function UploadGradeData(gradeData As GradeUploadData) As GradebookTask
        Dim bodyData As String
        ' participantListId, userId and columnId are JsonIgnore, so they stay out of the body. The
        ' first two appear only in the URI.
        bodyData = Json.JsonConvert.SerializeObject(gradeData)

        Dim reply As String
        ' An empty or Nothing columnId POSTs a new column. Otherwise the request PUTs to the
        ' existing column.
        If String.IsNullOrEmpty(gradeData.columnId) Then
            ' If no column identifier is provided, then create a new column on the server
            reply = requestHandler.Request(LorvoniaApi.ConstructUri(_url, POST_NEW_GRADES_URI, gradeData.participantListId), WebRequestMethods.Http.Post, "01", bodyData, 10000, "YOUR_APP_ID", True)
        Else
            ' If a column identifier is provided, add to that column on the server
            reply = requestHandler.Request(LorvoniaApi.ConstructUri(_url, REPOST_GRADES_URI, gradeData.participantListId, gradeData.columnId), WebRequestMethods.Http.Put, "01", bodyData, 10000, "YOUR_APP_ID", True)
        End If

        Dim created = Json.JsonConvert.DeserializeObject(Of GradebookServerClasses.PostGradeResponse)(reply, LorvoniaApi.jsonDateConverter)

        ' Add Transaction record for this upload
        Return AddTransaction(created.transactionId, gradeData.transactionDescription, created.columnId)
    End Function

#End Region

#Region "Methods to Track Status of Transactions"
    ''' <summary>
    ''' Update the status of tasks through this thread
    ''' </summary>
    Public Sub UpdateTasks()
        ' Backdates _lastCheck so the next elapsed-time test passes at once. forceCheck is not
        ' set, so a poll still needs forceCheck or an in-progress task.
        _checkDelay = 1000
        _lastCheck = Now.AddMilliseconds(-1 * MAX_CHECK_DELAY)
    End Sub

    Private Sub taskCheckWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles taskCheckWorker.DoWork
        Dim ackBody As String

        ' This is a placeholder for the list of transactions we'll be acknowledging.
        Dim toAck As New GradebookServerClasses.AcknowledgeTransactionsRequest

        ' This is a placeholder for transactions currently on the server.  We don't need a sorted list, but it makes debugging much easier
        Dim foundTransactions As New SortedList(Of String, String)

        ' Exits only when _instance is Nothing. Each pass sleeps 100 ms.
        While IsEnabled
            ' This thread deals with checking the status of tasks on our server
            ' It will keep running a check every second until all tasks are completed.  After that it will operate on the ForceCheck parameter - if a function needs status now it will set it
            If forceCheck OrElse TurningTasks.GetTasksByState(ITurningTask.TaskState.Inprogress).Count > 0 Then
                If (Now - _lastCheck).TotalMilliseconds > _checkDelay Then
                    Try
                        ' Open the Server Transactions file and get all tasks
                        Dim reply As GradebookServerClasses.ListTransactionsResponse = Json.JsonConvert.DeserializeObject(Of GradebookServerClasses.ListTransactionsResponse)(
                        requestHandler.Request(LorvoniaApi.ConstructUri(_url, GET_TRANSACTIONS_URI), WebRequestMethods.Http.Get, "01", Nothing, 10000, "YOUR_APP_ID", True), LorvoniaApi.jsonDateConverter)

                        ' Pulls the remaining pages. Load below appends each page's transactions
                        ' to this reply.
                        reply.FetchRemainingData(requestHandler, LorvoniaApi.ConstructUri(_url, GET_TRANSACTIONS_URI), WebRequestMethods.Http.Get, "01", Nothing)

                        foundTransactions.Clear()
                        For Each trans In reply.transactions
                            ' Add the transaction, or update the existing transaction in the tasks list
                            UpdateTransaction(trans)
                            ' SortedList.Add throws on a duplicate id, which sends this poll to
                            ' the Catch.
                            foundTransactions.Add(trans.id, trans.id)
                        Next

                        ' Cleared only after the full transaction list was read and applied.
                        _hasError = False

                        ' If the task no longer appears on the server, then clean it up from the transactions list
                        Dim toRemove As New List(Of GradebookTask)
                        ' Removals are collected first, because removing from tasks while
                        ' iterating its Values would throw.
                        For Each task In tasks.Values
                            If Not foundTransactions.ContainsKey(task.Id) Then
                                ' Delete the task
                                toRemove.Add(task)
                            End If
                        Next

                        For Each task In toRemove
                            ' Failed tasks from AddFailedTask are not in tasks, so this cleanup
                            ' never removes them.
                            tasks.Remove(task.Id)
                            TurningTasks.ClearTask(task)
                        Next

                        ' Cleared only on success. A failed poll keeps retrying on the growing
                        ' delay.
                        forceCheck = False
                    Catch ex As Exception
                        _hasError = True
                        TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
                    End Try
                    ' Update _lastCheck to now and increment the delay
                    _checkDelay = 2 * _checkDelay
                    If _checkDelay > MAX_CHECK_DELAY Then
                        ' We've already hit the max delay.  Reset
                        _checkDelay = MAX_CHECK_DELAY
                    End If
                    _lastCheck = Now
                End If
            End If

            'If we have reported transaction whose status are complete, send acknowledgement to server so that it deletes the transaction from its repository 
            If clearTaskQueue.Count > 0 Then
                'Dequeue completed task id and transfer to toAck arraylist
                While clearTaskQueue.Count > 0
                    ' Acknowledgements go out on every pass, independent of forceCheck and the
                    ' poll delay.
                    SyncLock clearTaskQueue
                        toAck.transactionIds.Add(clearTaskQueue.Dequeue)
                    End SyncLock
                End While
                Try
                    ' Acknowledge and delete these transactions

                    ackBody = Json.JsonConvert.SerializeObject(toAck)
                    requestHandler.Request(LorvoniaApi.ConstructUri(_url, CLEAR_TRANSACTIONS_URI), "DELETE", "01", ackBody, 10000, "YOUR_APP_ID", True)

                    ' Empty the list of transactions to acknowledge
                    toAck.transactionIds.Clear()
                    ' Forces a fresh poll so acknowledged transactions drop out of tasks.
                    forceCheck = True
                Catch ex As Exception
                    _hasError = True
                    TTLog.LogMessage(TTLog.LogEventType.ErrorEvent, ex.Message, ex.StackTrace)
                End Try

            End If
            Threading.Thread.Sleep(100)
        End While

    End Sub

    ''' <summary>
    ''' Updates a transaction already in the tasks list, or adds a new one if it is not there
    ''' </summary>
    Public Sub UpdateTransaction(transaction As GradebookServerClasses.Transaction)
        ' Known ids are updated in place. New ids get a task registered in both tasks and
        ' TurningTasks.
        If tasks.ContainsKey(transaction.id) Then
            tasks.Item(transaction.id).Update(transaction)
        Else
            Dim t As New GradebookTask(transaction)
            tasks.Add(transaction.id, t)
            TurningTasks.AddTask(t)
        End If
    End Sub

    ''' <summary>
    ''' When the id is already tracked (a poll added it before the upload returned), that task
    ''' takes the upload's column and is returned.
    ''' </summary>
    Public Function AddTransaction(id As String, name As String, columnId As String) As GradebookTask
        If tasks.ContainsKey(id) Then
            tasks(id)._columnId = columnId
            Return tasks(id)
        Else
            Dim task As New GradebookTask(id, name, columnId)
            tasks.Add(id, task)
            TurningTasks.AddTask(task)
            Return task
        End If
    End Function

    ''' <summary>
    ''' Add a fake task that reports failure.  Useful for indicating to the user that uploading to the LMS server encountered an error
    ''' </summary>
    Public Function AddFailedTask(description As String)
        ' Uses a random GUID id and is never added to tasks, so polling never updates or removes
        ' it.
        Dim t As New GradebookTask(Guid.NewGuid.ToString, description, Nothing)
        TurningTasks.AddTask(t)
        t.FailTask()
        Return t
    End Function

#End Region

End Class
