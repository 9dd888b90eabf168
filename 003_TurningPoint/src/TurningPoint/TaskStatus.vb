Imports Lorvonia.Repository

Namespace TurningPoint
''' <summary>
''' The main window's task summary: a link that counts the background tasks (grade uploads and
''' the like) by state, hidden while there are none. A click asks for the task status window,
''' opened on the state that most needs attention (failed, partly failed, in progress, done).
''' </summary>
Public Class TaskStatus
    Inherits UserControl

    Public Event DisplayTaskStatus(defaultStatus As ITurningTask.TaskState)

    Private Shared ReadOnly Order As ITurningTask.TaskState() = {ITurningTask.TaskState.Failed, ITurningTask.TaskState.PartialSuccess,
        ITurningTask.TaskState.Inprogress, ITurningTask.TaskState.Succeeded}
    Private WithEvents lnkStatus As New LinkLabel With {.Dock = DockStyle.Right, .TextAlign = ContentAlignment.MiddleLeft, .LinkColor = Color.White}
    Private _defaultStatus As ITurningTask.TaskState = ITurningTask.TaskState.Inprogress

    Public Sub New()
        Controls.Add(lnkStatus)
        AddHandler TurningTasks.TaskStateChange, AddressOf TaskStateChange
        UpdateStatus()
    End Sub

    Private Sub TaskStateChange(task As ITurningTask, oldState As ITurningTask.TaskState)
        ' Tasks change state on the gradebook server's thread.
        If InvokeRequired Then
            If IsHandleCreated AndAlso Not IsDisposed Then BeginInvoke(New MethodInvoker(AddressOf UpdateStatus))
        Else
            UpdateStatus()
        End If
    End Sub

    ''' <summary>Shows the count of each state that has tasks; the first of Order with tasks is the default.</summary>
    Public Sub UpdateStatus()
        Dim parts As New List(Of String)
        Dim found As Boolean = False
        For Each state In Order
            Dim count = TurningTasks.GetTasksByState(state).Count
            If count = 0 Then Continue For
            If Not found Then _defaultStatus = state : found = True
            parts.Add(Common.DisplayString(StateText(state), count))
        Next
        lnkStatus.Text = String.Join("  ", parts)
        lnkStatus.Width = TextRenderer.MeasureText(lnkStatus.Text, lnkStatus.Font).Width
        Visible = found
    End Sub

    Private Shared Function StateText(state As ITurningTask.TaskState) As String
        Select Case state
            Case ITurningTask.TaskState.Failed : Return My.Resources.Localization.FailedX
            Case ITurningTask.TaskState.PartialSuccess : Return My.Resources.Localization.PartialSuccessX
            Case ITurningTask.TaskState.Inprogress : Return My.Resources.Localization.InprogressX
            Case Else : Return My.Resources.Localization.SucceededX
        End Select
    End Function

    Private Sub lnkStatus_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkStatus.LinkClicked
        RaiseEvent DisplayTaskStatus(_defaultStatus)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        RemoveHandler TurningTasks.TaskStateChange, AddressOf TaskStateChange
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
