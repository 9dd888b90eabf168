''' <summary>
''' Exposes a task's id, name, status and details, and lets callers clear the task or show its
''' details. In TaskState, aliases share a value, and the shifts give Failed 8, Succeeded 16,
''' PartialSuccess 32 and Clear 1024.
''' </summary>
Public Interface ITurningTask

    ReadOnly Property Id As String
    ReadOnly Property Name As String
    ReadOnly Property Status As TaskState
    ReadOnly Property HasDetails As Boolean
    ReadOnly Property DetailText As String
    ReadOnly Property DetailItems As String()
    ReadOnly Property HasCompleted As Boolean

    Enum TaskState
        Pending = 0
        Inprogress = 1 : Uploading = 1 : GradeSync = 1
        Failed = 2 << 2
        Succeeded = 2 << 3 : Completed = 2 << 3 : ShowResultsManager = 2 << 3
        PartialSuccess = 2 << 4
        Clear = 2 << 9
    End Enum

    Sub ClearTask()

    Sub ShowDetails()

End Interface
