''' <summary>
''' Tracks one gradebook transaction as a task. Update maps the server status to a task state:
''' SYNCING to Inprogress, SUCCESS to Succeeded, ERROR to PartialSuccess when some results succeeded
''' or to Failed otherwise, and any other value to Failed. It reparses the metadata, a semicolon
''' list of key|value pairs, and raises a state change only when the state differs. On entering
''' PartialSuccess it stores the failures and names each one by matching its accountUserId to a
''' participant's TurningId in the course given by the COURSE GUID, else by its LMS user id.
''' ClearTask queues the id on GradebookServer's clearTaskQueue while locking that queue.
''' </summary>
Public Class GradebookTask
    Implements ITurningTask

    Private _name As String
    Private _id As String
    Private _status As ITurningTask.TaskState
    Friend _columnId As String
    Private _metadata As New SortedList(Of String, String)
    Private _failureItems As String()
    Friend failures As New List(Of GradebookServerClasses.FailureInfo)

    Friend Sub New(transaction As GradebookServerClasses.Transaction)
        _name = transaction.description
        _id = transaction.id
        Me.Update(transaction)
    End Sub

    Friend Sub New(transactionId As String, name As String, columnId As String)
        _name = name
        _id = transactionId
        _status = ITurningTask.TaskState.Inprogress
        _columnId = columnId
    End Sub

    Friend Sub FailTask()
        Dim oldState As ITurningTask.TaskState = _status
        _status = ITurningTask.TaskState.Failed
        TurningTasks.RaiseTaskStateChange(Me, oldState)
    End Sub

    Public Sub Update(transaction As GradebookServerClasses.Transaction)
        Dim newStatus As ITurningTask.TaskState
        If transaction.status = "SYNCING" Then
            newStatus = ITurningTask.TaskState.Inprogress
        ElseIf transaction.status = "ERROR" Then
            If transaction.resultSuccess.Count > 0 Then
                newStatus = ITurningTask.TaskState.PartialSuccess
            Else
                newStatus = ITurningTask.TaskState.Failed
            End If

        ElseIf transaction.status = "SUCCESS" Then
            newStatus = ITurningTask.TaskState.Succeeded
        Else
            newStatus = ITurningTask.TaskState.Failed
        End If

        ParseMetadata(transaction.metaData)
        _name = transaction.description

        If Not newStatus = _status Then
            Dim oldStatus As ITurningTask.TaskState = _status
            _status = newStatus
            If newStatus = ITurningTask.TaskState.PartialSuccess Then
                failures = transaction.resultFailure
                UpdateFailureItems()
            End If
            TurningTasks.RaiseTaskStateChange(Me, oldStatus)

            If (transaction.error = "AUTHENTICATION_EXCEPTION") Then
                RosterServer.HandleAuthenticationError("", transaction.description)
            End If
        End If
    End Sub

    Private Sub ParseMetadata(metadata As String)
        Dim metadatas As String() = Split(metadata, ";")
        _metadata.Clear()
        For Each mData In metadatas
            Dim parts As String() = Split(mData, "|")
            If parts.Length = 2 Then
                _metadata.Add(parts(0), parts(1))
            ElseIf parts.Length = 1 Then
                _metadata.Add(parts(0), "")
            End If
        Next
    End Sub

    Private Sub UpdateFailureItems()
        Dim names As New List(Of String)
        Try
            Dim course As TTCourseInfo = FindCourse(New Guid(_metadata("COURSE")))
            Dim map As New SortedList(Of String, TTSessionLibrary.TTParticipant)
            If course IsNot Nothing Then
                Dim participants As TTSessionLibrary.TTParticipantList = course.OpenCourse.MasterList
                For Each p As TTSessionLibrary.TTParticipant In participants.Participants
                    If Not String.IsNullOrEmpty(p.TurningId) Then
                        map.Add(p.TurningId, p)
                    End If
                Next
                For Each failure In failures
                    If map.ContainsKey(failure.accountUserId) Then
                        names.Add(map(failure.accountUserId).DisplayName)
                    Else
                        names.Add(failure.lmsUserId)
                    End If
                Next
            Else
                For Each failure In failures
                    names.Add(failure.lmsUserId)
                Next
            End If
            _failureItems = names.ToArray()
        Catch ex As Exception
            _failureItems = New String() {ex.Message}
        End Try
    End Sub

    Public Sub ClearTask() Implements ITurningTask.ClearTask
        Dim oldState As ITurningTask.TaskState = Status
        _status = ITurningTask.TaskState.Clear
        SyncLock GradebookServer.Instance.clearTaskQueue
            GradebookServer.Instance.clearTaskQueue.Enqueue(Id)
        End SyncLock
        TurningTasks.RaiseTaskStateChange(Me, oldState)
    End Sub

    Public Sub ShowDetails() Implements ITurningTask.ShowDetails
        TurningTasks.RaiseShowDetails(Me)
    End Sub

    Public ReadOnly Property HasDetails As Boolean Implements ITurningTask.HasDetails
        Get
            If _status = ITurningTask.TaskState.PartialSuccess Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property Name As String Implements ITurningTask.Name
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property Status As ITurningTask.TaskState Implements ITurningTask.Status
        Get
            Return _status
        End Get
    End Property

    Public ReadOnly Property Id As String Implements ITurningTask.Id
        Get
            Return _id
        End Get
    End Property

    Public ReadOnly Property ColumnId As String
        Get
            Return _columnId
        End Get
    End Property

    Public ReadOnly Property HasCompleted As Boolean Implements ITurningTask.HasCompleted
        Get
            If Status = ITurningTask.TaskState.Inprogress OrElse Status = ITurningTask.TaskState.Pending Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ReadOnly Property DetailText As String Implements ITurningTask.DetailText
        Get
            Return My.Resources.Localization.LMSGradeUploadFailureWarning
        End Get
    End Property

    ReadOnly Property DetailItems As String() Implements ITurningTask.DetailItems
        Get
            Return _failureItems
        End Get
    End Property
End Class
