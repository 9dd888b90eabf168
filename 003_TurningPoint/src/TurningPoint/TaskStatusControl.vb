' Displays one task as a status row whose close button appears once the task completes and whose
' details link appears when it has details. UpdateTask rereads the task on load or when called
' again, and the clicks go back to the task.
Imports Lorvonia.Repository

Namespace TurningPoint
Public Class TaskStatusControl
    Private _task As ITurningTask

    Public Sub New(ByVal newTask As ITurningTask)
        Me.DoubleBuffered = True

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _task = newTask
        lnkDetails.Text = My.Resources.Localization.Details
    End Sub

    Private Sub TaskStatusControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        UpdateTask()
    End Sub

    Public Sub UpdateTask()
        lblDescription.Text = _task.Name
        btnClose.Visible = _task.HasCompleted
        lnkDetails.Visible = _task.HasDetails

        ' Height ends just below the link, or centres the label with equal top and bottom margins.
        If lnkDetails.Visible Then
            Me.Height = lnkDetails.Height + lnkDetails.Top + 3
        Else
            Me.Height = lblDescription.Top * 2 + lblDescription.Height
        End If
    End Sub

    Public ReadOnly Property Task As ITurningTask
        Get
            Return _task
        End Get
    End Property

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        _task.ClearTask()
    End Sub

    Private Sub lnkDetails_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetails.LinkClicked
        _task.ShowDetails()
    End Sub

End Class

End Namespace
