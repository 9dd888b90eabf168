' Shows a single status window that lists turning tasks by state, with four check boxes acting as
' mutually exclusive filters for in-progress, succeeded, failed and partial-success tasks. The
' repository's TaskStateChange event only raises a flag. A timer tick then calls UpdateTaskLists,
' which recounts each state, disables empty filters, moves the selection off a filter that has
' become empty, and calls UpdateTaskStatus to sync the task rows. Choosing a filter goes through
' CheckedChanged into SetChecked, which unchecks the other boxes and rebuilds the list. Repository
' handlers are attached in the constructor and removed on Disposed.
Imports Lorvonia.Repository
Imports TaskState = Lorvonia.Repository.ITurningTask.TaskState

Namespace TurningPoint
Public Class frmTaskStatus
    ''' <summary>
    ''' Holds the one shared window; it is replaced once it is disposed, because a closed form
    ''' cannot be shown again.
    ''' </summary>
    Private Shared instance As frmTaskStatus

    ''' <summary>
    ''' Reuses or recreates the shared window, selects the requested filter if that filter has
    ''' tasks, restores it if minimized, brings it forward, then asks the repository to refresh its
    ''' tasks.
    ''' </summary>
    Public Shared Sub ShowTaskStatus(ByVal defaultStatus As Lorvonia.Repository.ITurningTask.TaskState)
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmTaskStatus
        End If
        instance.SetDefaultStatus(defaultStatus)
        If instance.WindowState = FormWindowState.Minimized Then
            Common.ShowWindow(instance.Handle, Common.SW_RESTORE)
        End If
        instance.Show()
        instance.Focus()
        Lorvonia.Repository.TurningTasks.Refresh()
    End Sub

    Public Shared Sub HideTaskStatus()
        If Not instance Is Nothing AndAlso Not instance.IsDisposed Then
            instance.Close()
        End If
    End Sub
    ''' <summary>
    ''' Maps task Id to its row control, so a task already shown is updated in place instead of
    ''' being added twice.
    ''' </summary>
    Private taskItems As New SortedList(Of String, TaskStatusControl)


    Private currentState As ITurningTask.TaskState = TaskState.Inprogress
    ''' <summary>
    ''' Set by the repository event and consumed by the timer, so a burst of state changes leads to
    ''' a single rebuild on the next tick.
    ''' </summary>
    Private needsUpdated As Boolean = False
    ''' <summary>
    ''' The order of this list matters to UpdateTaskLists, which moves a lost selection to the next
    ''' enabled box in this order.
    ''' </summary>
    Private checkBoxes As New List(Of CheckBox)
    Private inprogressText As String
    Private successText As String
    Private failedText As String
    Private partialText As String

    Private Sub New()
        Me.InitializeComponent()
        AddHandler Lorvonia.Repository.TurningTasks.TaskStateChange, AddressOf TaskStateChange
        AddHandler Lorvonia.Repository.TurningTasks.ShowDetails, AddressOf ShowDetails
        checkBoxes.Add(btnInprogress)
        checkBoxes.Add(btnSucceeded)
        checkBoxes.Add(btnFailed)
        checkBoxes.Add(btnPartialSuccess)
        ' currentState always starts as in progress, so the clear-all link begins hidden; only
        ' finished tasks can be cleared.
        If Not currentState = TaskState.Inprogress Then
            lnkClearAll.Visible = True
        Else
            lnkClearAll.Visible = False
        End If
        ' Keeps the designer captions as base labels, because UpdateButton later overwrites Text
        ' with a count.
        inprogressText = btnInprogress.Text
        successText = btnSucceeded.Text
        failedText = btnFailed.Text
        partialText = btnPartialSuccess.Text
        UpdateTaskLists()

    End Sub

    ''' <summary>
    ''' Rescales the button images along with the form, so the icons match the scaled button sizes.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        btnSucceeded.Image = TurningControls.DrawingCommon.ScaleImage(btnSucceeded.Image, factor)
        btnInprogress.Image = TurningControls.DrawingCommon.ScaleImage(btnInprogress.Image, factor)
        btnFailed.Image = TurningControls.DrawingCommon.ScaleImage(btnFailed.Image, factor)
        btnPartialSuccess.Image = TurningControls.DrawingCommon.ScaleImage(btnPartialSuccess.Image, factor)
    End Sub

    ''' <summary>
    ''' A disabled box (no tasks in that state) is left alone. Checking an enabled box raises
    ''' CheckedChanged, which routes through SetChecked and rebuilds the list.
    ''' </summary>
    Public Sub SetDefaultStatus(ByVal status As Lorvonia.Repository.ITurningTask.TaskState)
        Select Case status
            Case Lorvonia.Repository.ITurningTask.TaskState.Inprogress
                If btnInprogress.Enabled Then
                    btnInprogress.Checked = True
                    btnInprogress.Select()
                End If

            Case Lorvonia.Repository.ITurningTask.TaskState.Succeeded
                If btnSucceeded.Enabled Then
                    btnSucceeded.Checked = True
                    btnSucceeded.Select()
                End If
            Case Lorvonia.Repository.ITurningTask.TaskState.Failed
                If btnFailed.Enabled Then
                    btnFailed.Checked = True
                    btnFailed.Select()
                End If
            Case Lorvonia.Repository.ITurningTask.TaskState.PartialSuccess
                If btnPartialSuccess.Enabled Then
                    btnPartialSuccess.Checked = True
                    btnPartialSuccess.Select()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Only marks the lists dirty; the actual rebuild is done by tmrUpdate_Tick.
    ''' </summary>
    Public Sub TaskStateChange(ByVal task As ITurningTask, ByVal oldState As ITurningTask.TaskState)
        needsUpdated = True
    End Sub
    Public Sub ShowDetails(ByVal task As ITurningTask)
        ' Details open only while this window is showing, so events raised while it is hidden or
        ' disposed do nothing.
        If Not Me.IsDisposed AndAlso Me.Visible Then
            frmTaskDetails.ShowDetails(task)
        End If
    End Sub

    ''' <summary>
    ''' With a positive count the box is enabled and captioned as base text plus count, e.g. a count
    ''' of 3 gives "Failed (3)". A count of zero disables it and restores the bare caption.
    ''' </summary>
    Private Sub UpdateButton(ByVal button As CheckBox, ByVal count As Integer, ByVal text As String)
        If count > 0 Then
            button.Enabled = True
            If button Is btnInprogress Then
                button.Text = Common.DisplayString(My.Resources.Localization.InprogressX, count)
            ElseIf button Is btnSucceeded Then
                button.Text = Common.DisplayString(My.Resources.Localization.SucceededX, count)
            ElseIf button Is btnFailed Then
                button.Text = Common.DisplayString(My.Resources.Localization.FailedX, count)
            ElseIf button Is btnPartialSuccess Then
                button.Text = Common.DisplayString(My.Resources.Localization.SucceededX, count)
            End If
            button.Text = text & " (" & count & ")"
        Else
            button.Enabled = False
            button.Text = text
        End If
    End Sub

    Public Sub UpdateTaskLists()
        ' Cleared first, so any change reported during this rebuild is picked up again on the next
        ' tick.
        needsUpdated = False
        Dim inprogressTasks As List(Of ITurningTask) = Lorvonia.Repository.TurningTasks.GetTasksByState(TaskState.Inprogress)
        Me.UpdateButton(btnInprogress, Lorvonia.Repository.TurningTasks.GetTasksByState(TaskState.Inprogress).Count, inprogressText)
        Me.UpdateButton(btnSucceeded, Lorvonia.Repository.TurningTasks.GetTasksByState(TaskState.Succeeded).Count, successText)
        Me.UpdateButton(btnFailed, Lorvonia.Repository.TurningTasks.GetTasksByState(TaskState.Failed).Count, failedText)
        Me.UpdateButton(btnPartialSuccess, Lorvonia.Repository.TurningTasks.GetTasksByState(TaskState.PartialSuccess).Count, partialText)

        Dim i As Integer = 0
        Dim foundChecked As Boolean = False
        Dim firstEnabled As CheckBox = Nothing
        ' Moves the check off a box that just became disabled to the next enabled box after it.
        ' For example, if Failed is checked and its count drops to 0, PartialSuccess gets checked
        ' when it has tasks. Checking a box here fires SetChecked, which unchecks the disabled
        ' one.
        While i < checkBoxes.Count
            If firstEnabled Is Nothing AndAlso checkBoxes(i).Enabled Then
                firstEnabled = checkBoxes(i)
            End If
            If Not checkBoxes(i).Enabled AndAlso checkBoxes(i).Checked Then
                foundChecked = True
            End If
            If checkBoxes(i).Enabled Then
                If foundChecked Then
                    checkBoxes(i).Checked = True
                    foundChecked = False
                End If
            End If
            i += 1
        End While
        ' If no enabled box followed the disabled checked one, the selection wraps to the first
        ' enabled box. If every state is empty, the window closes.
        If foundChecked Then
            If Not firstEnabled Is Nothing Then
                firstEnabled.Checked = True
            Else
                Me.Close()
            End If
        End If
        UpdateTaskStatus(currentState)
    End Sub
    Public Sub UpdateTaskStatus(ByVal state As Lorvonia.Repository.ITurningTask.TaskState)
        ' Switching filters discards every row and toggles the clear-all link, which is offered
        ' only for states other than in progress.
        If state <> currentState Then
            Me.taskItems.Clear()
            Me.pnlTasks.Controls.Clear()
            Me.currentState = state
            If Not state = TaskState.Inprogress Then
                lnkClearAll.Visible = True
            Else
                lnkClearAll.Visible = False
            End If
        End If
        Dim tasks As Generic.List(Of ITurningTask) = Lorvonia.Repository.TurningTasks.GetTasksByState(currentState)
        For Each task As ITurningTask In tasks
            Dim item As New TaskStatusControl(task)
            If Not taskItems.ContainsKey(task.Id) Then
                Me.taskItems.Add(task.Id, item)
                item.Dock = DockStyle.Top
                Me.pnlTasks.Controls.Add(item)
                ' BringToFront puts the new row last in docking order, so with top docking it
                ' stacks below the rows already present.
                item.BringToFront()
            Else
                taskItems.Item(task.Id).UpdateTask()
            End If
        Next

        ' Ids are collected first and removed afterwards, because removing from taskItems while
        ' enumerating its Values would break the enumeration.
        Dim staleIds As New List(Of String)
        For Each item As TaskStatusControl In Me.taskItems.Values
            ' Drops rows whose task has moved to another state since it was added, e.g. an
            ' in-progress task that has now failed.
            If item.Task.Status <> currentState Then
                pnlTasks.Controls.Remove(item)
                staleIds.Add(item.Task.Id)
            End If
        Next
        For Each id As String In staleIds
            Me.taskItems.Remove(id)
        Next


    End Sub

    Private Sub frmTaskStatus_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' The repository events are shared, so without detaching them they would keep this
        ' disposed form referenced and keep calling its handlers.
        RemoveHandler Lorvonia.Repository.TurningTasks.TaskStateChange, AddressOf TaskStateChange
        RemoveHandler Lorvonia.Repository.TurningTasks.ShowDetails, AddressOf ShowDetails
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes the four boxes behave like radio buttons. Checking one unchecks the rest and shows its
    ''' tasks. Unchecking the only checked box re-checks it, so one filter always stays selected.
    ''' </summary>
    Private Sub SetChecked(ByVal sender As CheckBox, ByVal state As Lorvonia.Repository.ITurningTask.TaskState)
        If sender.Checked Then
            Dim b As CheckBox
            For Each b In Me.checkBoxes
                If Not sender Is b Then
                    b.Checked = False
                End If
            Next
            Me.UpdateTaskStatus(state)
        Else
            'find if any other checkboxes are checked, if not, blocked uncheck
            Dim anotherChecked As Boolean = False
            For Each b As CheckBox In Me.checkBoxes
                If b.Checked Then
                    anotherChecked = True
                End If
            Next
            ' Re-checking raises CheckedChanged again and re-enters the checked branch with the
            ' same state, which only refreshes the current rows.
            sender.Checked = Not anotherChecked
        End If
    End Sub
    Private Sub btnSucceeded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSucceeded.CheckedChanged
        SetChecked(sender, Lorvonia.Repository.ITurningTask.TaskState.Succeeded)
    End Sub

    Private Sub btnFailed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFailed.CheckedChanged
        SetChecked(sender, Lorvonia.Repository.ITurningTask.TaskState.Failed)
    End Sub

    Private Sub btnPartialSuccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartialSuccess.CheckedChanged
        SetChecked(sender, Lorvonia.Repository.ITurningTask.TaskState.PartialSuccess)
    End Sub

    Private Sub btnInprogress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInprogress.CheckedChanged
        SetChecked(sender, Lorvonia.Repository.ITurningTask.TaskState.Inprogress)
    End Sub

    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        If needsUpdated Then UpdateTaskLists()
        ' Shows the communication error label whenever the gradebook server reports an error,
        ' checked on every tick.
        lblCommError.Visible = Lorvonia.Repository.GradebookServer.Instance.HasError
    End Sub

    Private Sub lnkClearAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClearAll.LinkClicked
        ' Clears only the tasks shown under the current filter, then empties the rows and flags a
        ' recount so the button counts update on the next tick.
        For Each pair As KeyValuePair(Of String, TaskStatusControl) In Me.taskItems
            pair.Value.Task.ClearTask()
        Next
        Me.taskItems.Clear()
        Me.pnlTasks.Controls.Clear()
        needsUpdated = True
    End Sub
End Class
End Namespace
