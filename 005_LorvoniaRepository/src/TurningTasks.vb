Public Module TurningTasks

    Public Event TaskStateChange(task As ITurningTask, oldState As ITurningTask.TaskState)
    Public Event ShowDetails(task As ITurningTask)

    Private _allTasks As New List(Of ITurningTask)

    ''' <summary>
    ''' Add an LMSTask to the GradebookServer to be monitored and updated.
    ''' </summary>
    ''' <param name="newTask"></param>
    ''' <remarks></remarks>
    Public Sub AddTask(newTask As ITurningTask)
        _allTasks.Add(newTask)
        ' Passing the current status as oldState marks a new task rather than a transition.
        RaiseEvent TaskStateChange(newTask, newTask.Status)
    End Sub

    Public Sub CreateFakeTask(name As String, status As ITurningTask.TaskState, delay As Integer, Optional details() As String = Nothing)
        AddTask(New FakeTask(name, status, delay, details))
    End Sub

    Public ReadOnly Property GetTasksByState(state As ITurningTask.TaskState) As List(Of ITurningTask)
        Get
            Dim tasksInState As New List(Of ITurningTask)
            For Each lmsTask As ITurningTask In _allTasks
                If lmsTask.Status = state Then
                    tasksInState.Add(lmsTask)
                End If
            Next

            Return tasksInState
        End Get
    End Property


    ''' <summary>
    ''' Dismiss the LMS task from displaying.  Use this when the user has acknowledged the failure, for example.
    ''' </summary>
    ''' <param name="task"></param>
    ''' <remarks>This routine also updates the display status in the database.</remarks>
    Public Sub ClearTask(task As ITurningTask)

        ' Still raises the event for a task that was not in the list.
        If _allTasks.Contains(task) Then
            _allTasks.Remove(task)
        End If
        ' oldState is always Clear here, not the task's earlier state.
        RaiseEvent TaskStateChange(task, ITurningTask.TaskState.Clear)

    End Sub

    ''' <summary>
    ''' Returns all tasks in any state.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GetAllTasks() As List(Of ITurningTask)
        Get
            ' Returns the live list, not a copy, so changes by callers change the tracked tasks.
            Return _allTasks
        End Get
    End Property


    Friend Sub RaiseTaskStateChange(task As ITurningTask, oldState As ITurningTask.TaskState)
        ' A Clear task is removed first, so listeners get two events: Clear from ClearTask, then
        ' this one with the real old state.
        If task.Status = ITurningTask.TaskState.Clear Then
            ClearTask(task)
        End If
        RaiseEvent TaskStateChange(task, oldState)
    End Sub

    Friend Sub RaiseShowDetails(task As ITurningTask)
        RaiseEvent ShowDetails(task)
    End Sub

    ''' <summary>
    ''' Cause the GradeBookServer to check for new updates immediately
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refresh()
        ' Only sets the flag; nothing is checked in this call.
        GradebookServer.Instance.forceCheck = True
    End Sub
End Module
