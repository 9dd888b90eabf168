''' <summary>
''' Simulates a task for the task list. The constructor starts a timer for delay milliseconds; until
''' it fires, Status reports Inprogress, and afterwards it reports the endStatus given. On elapsing,
''' on a timer thread, the timer stops itself, marks the task complete and raises a state change
''' with Inprogress as the old state. Only a PartialSuccess end state has details: HasDetails turns
''' true and DetailText returns a fixed line beside the supplied items. ClearTask sets the end state
''' to Clear, so TurningTasks drops the task from its list only if the timer has already fired,
''' since before that Status still reads Inprogress.
''' </summary>
Public Class FakeTask
    Implements ITurningTask

    Private _id As String = Guid.NewGuid.ToString
    Private completionTime As Date
    Private description As String
    Private completionStatus As ITurningTask.TaskState
    Private WithEvents timer As New Timers.Timer
    Private _completed As Boolean = False
    Private _detailItems As String()


    Public Sub New(name As String, endStatus As ITurningTask.TaskState, delay As Integer, Optional detailItems As String() = Nothing)
        completionStatus = endStatus
        description = name
        completionTime = Now().AddMilliseconds(delay)
        _detailItems = detailItems

        timer.Interval = delay
        timer.Start()
    End Sub

    Private Sub timer_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles timer.Elapsed
        timer.Stop()
        _completed = True
        TurningTasks.RaiseTaskStateChange(Me, ITurningTask.TaskState.Inprogress)
    End Sub

    Public Sub ClearTask() Implements ITurningTask.ClearTask
        Dim oldState As ITurningTask.TaskState = Status
        completionStatus = ITurningTask.TaskState.Clear
        TurningTasks.RaiseTaskStateChange(Me, oldState)
    End Sub

    Public Sub ShowDetails() Implements ITurningTask.ShowDetails
        TurningTasks.RaiseShowDetails(Me)
    End Sub

    ReadOnly Property HasCompleted As Boolean Implements ITurningTask.HasCompleted
        Get
            Return _completed
        End Get
    End Property

    ReadOnly Property HasDetails As Boolean Implements ITurningTask.HasDetails
        Get
            Return Status = ITurningTask.TaskState.PartialSuccess
        End Get
    End Property

    Public ReadOnly Property Id As String Implements ITurningTask.Id
        Get
            Return _id
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements ITurningTask.Name
        Get
            Return description
        End Get
    End Property

    Public ReadOnly Property Status As ITurningTask.TaskState Implements ITurningTask.Status
        Get
            If _completed Then
                Return completionStatus
            Else
                Return ITurningTask.TaskState.Inprogress
            End If
        End Get
    End Property

    ReadOnly Property DetailText As String Implements ITurningTask.DetailText
        Get
            If Status = ITurningTask.TaskState.PartialSuccess Then
                Return "This was a fake task. The following details were supplied:"
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ReadOnly Property DetailItems As String() Implements ITurningTask.DetailItems
        Get
            Return _detailItems
        End Get
    End Property

End Class
