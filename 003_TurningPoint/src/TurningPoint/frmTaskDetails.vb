' Shows a modal dialog with a task's name as its title, its detail text in a wrapping label and
' its detail items in a list. One shared form is reused between calls. Layout is recomputed after
' each update and on every resize.
Imports Lorvonia.Repository

Namespace TurningPoint
Public Class frmTaskDetails
    Private _task As ITurningTask

#Region " singletonish "

    Private Shared instance As frmTaskDetails

    Private Sub New()
        InitializeComponent()
    End Sub

    Public Shared Sub ShowDetails(ByVal task As ITurningTask)
        ' A new form is created only when none exists or the old one was disposed; otherwise the
        ' same window is refilled.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmTaskDetails
        End If
        instance.UpdateDetails(task)
        instance.ShowDialog()
    End Sub

#End Region
    ''' <summary>
    ''' Updates  form to display details of give ntask.
    ''' </summary>
    ''' <param name="task"></param>
    ''' <remarks></remarks>
    Private Sub UpdateDetails(ByVal task As ITurningTask)
        _task = task

        Me.Text = _task.Name

        lblWarning.Text = _task.DetailText

        lstDetails.Items.Clear()
        For Each detail As String In _task.DetailItems
            lstDetails.Items.Add(detail)
        Next
        AdjustForm()
    End Sub

    Private Sub frmTaskDetails_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        AdjustForm()
    End Sub

    Sub AdjustForm()
        ' A maximum height of 0 leaves the height unbounded, so the label wraps at the client
        ' width minus equal side margins; for example, width 400 and Left 12 give 376.
        lblWarning.MaximumSize = New Size(Me.ClientRectangle.Width - (2 * lblWarning.Left), 0)
        lblWarning.Height = lblWarning.PreferredHeight

        lstDetails.Top = lblWarning.Bottom + 10
        ' The list fills the space down to 10 pixels above the close button.
        lstDetails.Height = btnClose.Top - 10 - lstDetails.Top

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
