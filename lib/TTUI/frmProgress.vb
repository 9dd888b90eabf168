''' <summary>
''' The one progress window of the program (GetForm). Each StartProgress adds a task and returns
''' its id; the window shows the latest task's text and stays until every task is stopped.
''' UseDelay shows it only if the task still runs after half a second; UseKillTimer stops the task
''' by itself after a minute; AllowCancel shows a Cancel button that raises Cancel.
''' UpdateCompletion (0-100) turns the bar from marquee to a percentage.
''' </summary>
Public Class frmProgress
    Inherits TTForm

    Public Event Cancel()

    Private Shared _form As frmProgress
    Private Shared _hidden As Boolean
    Private ReadOnly _tasks As New List(Of KeyValuePair(Of Integer, String))
    Private ReadOnly _kill As New Dictionary(Of Integer, DateTime)
    Private _nextId As Integer = 1
    Private _showAt As DateTime = DateTime.MinValue
    Private WithEvents _timer As New Timer() With {.Interval = 100}
    Friend WithEvents lblText As New Label() With {.Name = "lblText", .AutoSize = False, .Location = New Point(12, 12), .Size = New Size(336, 36)}
    Friend WithEvents pbProgress As New ProgressBar() With {.Name = "pbProgress", .Location = New Point(12, 52), .Size = New Size(336, 18), .Style = ProgressBarStyle.Marquee}
    Friend WithEvents btnCancel As New Button() With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(273, 78), .Size = New Size(75, 26), .Visible = False}

    Public Shared Function GetForm() As frmProgress
        If _form Is Nothing OrElse _form.IsDisposed Then _form = New frmProgress()
        Return _form
    End Function

    Private Sub New()
        Text = Application.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False : ShowInTaskbar = False : TopMost = True
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 112)
        Controls.AddRange(New Control() {lblText, pbProgress, btnCancel})
    End Sub

    Public Function StartProgress(message As String, Optional UseDelay As Boolean = False, Optional UseKillTimer As Boolean = False, Optional AllowCancel As Boolean = False) As Integer
        Dim id As Integer = _nextId
        _nextId += 1
        _tasks.Add(New KeyValuePair(Of Integer, String)(id, message))
        If UseKillTimer Then _kill(id) = DateTime.Now.AddMinutes(1)
        lblText.Text = message
        pbProgress.Style = ProgressBarStyle.Marquee
        btnCancel.Visible = AllowCancel
        If UseDelay AndAlso Not Visible Then
            If _showAt = DateTime.MinValue Then _showAt = DateTime.Now.AddMilliseconds(500)
        Else
            ShowNow()
        End If
        _timer.Start()
        Application.DoEvents()
        Return id
    End Function

    Public Sub StopProgress(id As Integer)
        _tasks.RemoveAll(Function(t) t.Key = id)
        _kill.Remove(id)
        If _tasks.Count = 0 Then
            StopProgressModal()
        Else
            lblText.Text = _tasks(_tasks.Count - 1).Value
        End If
    End Sub

    ''' <summary>Ends every task and closes the window.</summary>
    Public Sub StopProgressModal()
        _tasks.Clear() : _kill.Clear()
        _timer.Stop()
        _showAt = DateTime.MinValue
        pbProgress.Style = ProgressBarStyle.Marquee
        Hide()
    End Sub

    Public Sub UpdateProgressText(message As String)
        lblText.Text = message
        If _tasks.Count > 0 Then _tasks(_tasks.Count - 1) = New KeyValuePair(Of Integer, String)(_tasks(_tasks.Count - 1).Key, message)
        Application.DoEvents()
    End Sub

    ''' <summary>Shows the task's completion in percent.</summary>
    Public Sub UpdateCompletion(percent As Double)
        pbProgress.Style = ProgressBarStyle.Continuous
        pbProgress.Value = CInt(Math.Max(0, Math.Min(100, percent)))
        Application.DoEvents()
    End Sub

    ''' <summary>Hides the window (for a dialog that must not be covered) until RestoreProgress.</summary>
    Public Shared Sub HideProgress()
        _hidden = True
        If _form IsNot Nothing AndAlso Not _form.IsDisposed Then _form.Hide()
    End Sub

    ''' <summary>Shows the window again if tasks still run.</summary>
    Public Shared Sub RestoreProgress()
        _hidden = False
        If _form IsNot Nothing AndAlso Not _form.IsDisposed AndAlso _form._tasks.Count > 0 AndAlso _form._showAt = DateTime.MinValue Then _form.ShowNow()
    End Sub

    Private Sub ShowNow()
        _showAt = DateTime.MinValue
        If _hidden Then Return
        If Not Visible Then Show()
        BringToFront()
        Refresh()
    End Sub

    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each id In _kill.Where(Function(k) k.Value <= DateTime.Now).Select(Function(k) k.Key).ToList()
            StopProgress(id)
        Next
        If _showAt <> DateTime.MinValue AndAlso DateTime.Now >= _showAt AndAlso _tasks.Count > 0 Then ShowNow()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel()
    End Sub
End Class
