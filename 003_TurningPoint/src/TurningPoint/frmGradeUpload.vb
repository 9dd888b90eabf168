' Lets the user pick which of a course's sessions and total columns to upload to an external
' gradebook, then uploads each checked item. ShowCourse must run first: it stores the course and
' its licensed participants, fills the checked list with session objects and three TotalColumnItem
' entries, and pre-checks them from the given session, the globally selected sessions, or the
' requested total column. btnOk_Click walks the checked items, uploads each one and writes the
' returned column id back onto the course so later uploads reuse it. A failure on one item records
' a failed task and moves on to the next, after which the course file is saved and a changed
' auto-upload setting is persisted.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Public Class frmGradeUpload
    ''' <summary>
    ''' Wraps a total column for the checked list; since NamePlusStatus is the display member, a
    ''' column that still needs uploading shows a trailing asterisk, such as "Total Points *".
    ''' </summary>
    Private Class TotalColumnItem
        Private _Name As String
        Public Value As GradebookServer.TotalColumnEnum
        Private _needsUpdated As Boolean = False

        Public ReadOnly Property NamePlusStatus As String
            Get
                Return _Name & IIf(_needsUpdated, " *", "")
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public Sub New(myName As String, myValue As GradebookServer.TotalColumnEnum, needsUpdated As Boolean)
            _Name = myName
            Value = myValue
            _needsUpdated = needsUpdated
        End Sub
    End Class

    Private course As TTCourseInfo
    Private participants As List(Of TTParticipant)

    ''' <summary>
    ''' Both helpers forward to TurningTasks.CreateFakeTask; this one passes Nothing for the
    ''' details.
    ''' </summary>
    Public Sub CreateFakeTask(ByVal name As String, ByVal status As ITurningTask.TaskState, ByVal delay As Integer)
        TurningTasks.CreateFakeTask(name, status, delay, Nothing)
    End Sub
    Public Sub CreateFakeTaskWithDetails(ByVal name As String, ByVal status As ITurningTask.TaskState, ByVal delay As Integer, ByVal details As String())
        TurningTasks.CreateFakeTask(name, status, delay, details)
    End Sub
    Public Sub ShowCourse(ByVal thisCourse As TTCourseInfo, ByVal licensed As List(Of TTParticipant), ByVal selectedSession As TTSessionMetaData, ByVal totalColumn As GradebookServer.TotalColumnEnum)
        course = thisCourse
        chklstGradeUploads.Items.Clear()
        chklstGradeUploads.DisplayMember = "NamePlusStatus"
        participants = licensed
        ' add friendly names for quizzes and tots
        For Each session As TTSessionInfo In course.Sessions
            ' A non-null selectedSession takes priority: only the session whose repository ID
            ' matches it is checked, and AllSelected is not consulted.
            Dim isChecked As Boolean = False
            If selectedSession IsNot Nothing Then
                If selectedSession.RepositoryGUID = session.RepositoryID Then
                    isChecked = True
                End If
            Else
                ' check relevant sessions
                For Each selectedSessionView In TTSessionInfo.AllSelected
                    If session.RepositoryID = selectedSessionView.RepositoryID Then
                        isChecked = True
                        Exit For
                    End If
                Next
            End If
            chklstGradeUploads.Items.Add(session, isChecked)
        Next
        ' Each total column is pre-checked only when it equals the totalColumn argument, and its
        ' third argument marks it as needing upload, which adds the asterisk.
        chklstGradeUploads.Items.Add(New TotalColumnItem(DisplayString(My.Resources.Localization.TotalPerformance, Application.ProductName), GradebookServer.TotalColumnEnum.TotalPerformance, course.TotalColumnRequiresUpload(GradebookServer.TotalColumnEnum.TotalPerformance)), totalColumn = GradebookServer.TotalColumnEnum.TotalPerformance)
        chklstGradeUploads.Items.Add(New TotalColumnItem(DisplayString(My.Resources.Localization.TotalParticipation, Application.ProductName), GradebookServer.TotalColumnEnum.Participation, course.TotalColumnRequiresUpload(GradebookServer.TotalColumnEnum.Participation)), totalColumn = GradebookServer.TotalColumnEnum.Participation)
        chklstGradeUploads.Items.Add(New TotalColumnItem(DisplayString(My.Resources.Localization.TotalPoints, Application.ProductName), GradebookServer.TotalColumnEnum.Points, course.TotalColumnRequiresUpload(GradebookServer.TotalColumnEnum.Points)), totalColumn = GradebookServer.TotalColumnEnum.Points)
        chkAutoUpload.Checked = Common.g_oSettings.AutoGradeUpload
        ' The auto-upload box is shown only for eCourse-type courses whose open course supports
        ' PostGradesApi; its value is still saved on OK even when hidden.
        If course.CourseType = TTCourseInfo.TTCourseType.eCourse AndAlso
                course.OpenCourse.IsActionSupported(TTCourse.Actions.PostGradesApi) Then
            chkAutoUpload.Visible = True
        Else
            chkAutoUpload.Visible = False
        End If

        ' OK starts enabled only if at least one item was pre-checked.
        If chklstGradeUploads.CheckedItems.Count > 0 Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Cleared once per OK press, before any upload runs.
        RosterServer.ClearAuthenticationUploadError()
        For Each itm In chklstGradeUploads.CheckedItems
            ' Declared per item so the Catch block can name the failed upload; it stays Nothing if
            ' the exception happens before it is assigned.
            Dim taskName As String = Nothing
            Try
                If TypeOf itm Is TTSessionInfo Then
                    Dim session As TTSessionInfo = CType(itm, TTSessionInfo)
                    taskName = DisplayString(My.Resources.Localization.UploadOfX, session.Name)
                    ' The stored column id is passed in and the id returned by the upload replaces
                    ' it, so repeat uploads target the same gradebook column.
                    Dim id = course.OpenCourse.SessionColumnId(session.Metadata)
                    id = GradebookServer.Instance.UploadGradeColumn(course.OpenCourse, session.Metadata, taskName, participants, id)
                    course.OpenCourse.SetSessionColumnId(session.Metadata, id)
                    session.Metadata.LastUpload = Now
                Else
                    ' Any item that is not a session is a TotalColumnItem; itm is typed Object, so
                    ' name and value are resolved late-bound.
                    taskName = DisplayString(My.Resources.Localization.UploadOfX, itm.name)
                    ' The column id lives in an LMS property keyed by the lowercase enum name; for
                    ' example, TotalColumnEnum.Points reads "points".
                    Dim id = course.OpenCourse.LMSProperty(System.Enum.GetName(GetType(GradebookServer.TotalColumnEnum), itm.value).ToLower)
                    id = GradebookServer.Instance.UploadTotalColumn(course, itm.value, itm.name, taskName, participants, id)
                    course.OpenCourse.LMSProperty(System.Enum.GetName(GetType(GradebookServer.TotalColumnEnum), itm.value).ToLower) = id
                    ' Clearing the flag drops the asterisk the next time ShowCourse lists this
                    ' column.
                    course.TotalColumnRequiresUpload(itm.value) = False
                End If
                ' Reached only when the item's upload and id bookkeeping did not throw.
                Repository.MakeDirty()
            Catch ex As Exception
                GradebookServer.Instance.CreateUploadFailedTask(taskName)
            End Try
        Next
        ' Saved once after the loop, including when some items failed.
        course.OpenCourse.SaveFile()
        GradebookServer.Instance.UpdateTasks()
        DialogResult = DialogResult.OK
        If Common.g_oSettings.AutoGradeUpload <> chkAutoUpload.Checked Then
            Common.g_oSettings.AutoGradeUpload = chkAutoUpload.Checked
            Common.g_oSettings.Save()
        End If
        Close()
    End Sub

    Private Sub HandleCheckStateChanges()
        ' The Integer count converts to Boolean, so any nonzero count enables OK.
        If chklstGradeUploads.CheckedItems.Count Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This handler and the two below re-evaluate the OK button after user interactions that can
    ''' change which items are checked.
    ''' </summary>
    Private Sub chklstGradeUploads_KeyPress(sender As Object, e As KeyPressEventArgs) Handles chklstGradeUploads.KeyPress
        HandleCheckStateChanges()
    End Sub

    Private Sub chklstGradeUploads_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles chklstGradeUploads.MouseDoubleClick
        HandleCheckStateChanges()
    End Sub

    Private Sub chklstGradeUploads_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chklstGradeUploads.SelectedIndexChanged
        HandleCheckStateChanges()
    End Sub
End Class
End Namespace
