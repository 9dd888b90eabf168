Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TurningControls

''' <summary>The LMS course dialog: brings an LMS course's roster up to date from the roster server,
''' uploads its grade columns to the gradebook, or makes a new participant list from an LMS course
''' not yet linked (LastParticipantListId is then the new list's id).</summary>
Public Class frmLMS
    Inherits TTUI.TTForm

    ''' <summary>
    ''' Several names share one value, so Update equals REGULAR and GradePush equals GRADE_UPLOAD,
    ''' and New treats them alike; GradesNCAdmin shows both the roster and the grade buttons.
    ''' </summary>
    Public Enum LMSActionType
        REGULAR = 0 : Update = 0
        GRADE_UPLOAD = 1 : GradeUpload = 1 : GradePush = 1
        GradesNCAdmin = 2
        CreateNew2LMSParticipantList = 3
    End Enum

    ''' <summary>
    ''' Nothing when the course-less constructor is used; of the click handlers, only Create never
    ''' reads it.
    ''' </summary>
    Private ReadOnly _course As TTCourse
    ''' <summary>
    ''' Set only by a Create that found its new list.
    ''' </summary>
    Private _lastParticipantListId As Guid = Guid.Empty

    Friend WithEvents lblStatus As New Label
    Friend WithEvents lstItems As New CheckedListBox With {.CheckOnClick = True}
    Friend WithEvents btnRoster As New StandardButton With {.Text = "Update Roster"}
    Friend WithEvents btnGrades As New StandardButton With {.Text = "Upload Grades"}
    Friend WithEvents btnCreate As New StandardButton With {.Text = "Create List"}
    Friend WithEvents btnClose As New StandardButton With {.Text = "Close", .DialogResult = DialogResult.Cancel}

    ''' <param name="settings">The program's settings (the dialog reads none of them).</param>
    Public Sub New(action As LMSActionType, course As TTCourse, settings As Object)
        _course = course
        Text = If(course Is Nothing, "LMS", course.Name)
        DialogLayout.MakeDialog(Me, New Size(460, 360))
        lblStatus.SetBounds(12, 12, 436, 40)
        lstItems.SetBounds(12, 56, 436, 240)
        ' Running left edge of the next visible button.
        Dim x = 12
        ' Decided from the action: a child control reads not visible until its form is shown.
        Dim grades = action = LMSActionType.GradeUpload OrElse action = LMSActionType.GradesNCAdmin
        Dim create = action = LMSActionType.CreateNew2LMSParticipantList
        ' Entries line up with buttons below: roster, grades, create.
        Dim shown = {action = LMSActionType.Update OrElse action = LMSActionType.GradesNCAdmin, grades, create}
        Dim buttons = {btnRoster, btnGrades, btnCreate}
        For i = 0 To buttons.Length - 1
            buttons(i).Visible = shown(i)
            ' Each shown button takes 120 pixels plus a 12 pixel gap, so GradesNCAdmin puts Update
            ' Roster at x = 12 and Upload Grades at x = 144.
            If shown(i) Then buttons(i).SetBounds(x, 312, 120, 30) : x += 132
        Next
        btnClose.SetBounds(348, 312, 100, 30)
        Controls.AddRange({lblStatus, lstItems, btnRoster, btnGrades, btnCreate, btnClose})
        CancelButton = btnClose
        If grades Then
            For Each s In course.Sessions
                ' Sessions come first and the totals after them, the order btnGrades_Click maps
                ' indices back by; a session is pre-checked when it has updateable scores or has
                ' never been uploaded.
                lstItems.Items.Add(s.Name, s.UpdateableScores > 0 OrElse Not s.LastUpload.HasValue)
            Next
            For Each t In TurningGradeUpload.Totals
                lstItems.Items.Add(TurningGradeUpload.TotalName(t))
            Next
        ElseIf create Then
            ' In create mode the list is used by selection, not by check marks; its items are
            ' filled in Shown.
            lstItems.CheckOnClick = False
        Else
            ' Roster only: the list is hidden and the label grows into its space.
            lstItems.Visible = False
            lblStatus.Height = 280
        End If
    End Sub

    Public Sub New(action As LMSActionType, settings As Object)
        Me.New(action, Nothing, settings)
    End Sub

    ''' <summary>The participant list made by the last Create; Guid.Empty when none.</summary>
    Public ReadOnly Property LastParticipantListId As Guid
        Get
            Return _lastParticipantListId
        End Get
    End Property

    Private Sub frmLMS_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs only for the create action, the one showing btnCreate; Visible is read here because
        ' the form is now shown.
        If Not btnCreate.Visible Then Return
        Try
            ' A missing roster server instance gives an empty list instead of a failure.
            For Each c In If(RosterServer.Instance?.GetUnmanagedCourses(), New List(Of RosterServer.UnmanagedCourse))
                lstItems.Items.Add(c)
            Next
            lstItems.DisplayMember = "DisplayName"
            lblStatus.Text = If(lstItems.Items.Count = 0, "No LMS course is waiting to be linked.", "Choose the LMS course to make a participant list from.")
        Catch ex As Exception
            lblStatus.Text = "The LMS courses could not be read: " & ex.Message
        End Try
        ' Create stays disabled when no course was read, including after a failure.
        btnCreate.Enabled = lstItems.Items.Count > 0
    End Sub

    Private Sub btnRoster_Click(sender As Object, e As EventArgs) Handles btnRoster.Click
        Dim changes = 0
        ' The change count and both flags go to the update unused by this form; the status then
        ' shows the master list's count.
        If _course.Info.Update(changes, False, False) Then
            lblStatus.Text = "The roster is up to date: " & _course.MasterList.Count & " participants."
        Else
            lblStatus.Text = "The roster could not be updated."
        End If
    End Sub

    Private Sub btnGrades_Click(sender As Object, e As EventArgs) Handles btnGrades.Click
        If Not GradebookServer.IsEnabled Then lblStatus.Text = "No gradebook is reachable." : Return
        If lstItems.CheckedIndices.Count = 0 Then lblStatus.Text = "Choose the columns to upload first." : Return
        RosterServer.ClearAuthenticationUploadError()
        Dim sessions = _course.Sessions
        ' An index past the sessions picks a total: with 4 sessions, index 5 is Totals(1),
        ' Participation.
        For Each i As Integer In lstItems.CheckedIndices
            If i < sessions.Count Then
                ' Each upload turns its own failure into a failed task, so the loop goes on past
                ' it.
                TurningGradeUpload.SilentGradeUpload(_course, sessions(i))
            Else
                TurningGradeUpload.SilentTotalUpload(_course, TurningGradeUpload.Totals(i - sessions.Count))
            End If
        Next
        ' Saved and task list refreshed once, after every checked column was sent.
        _course.SaveFile()
        GradebookServer.Instance.UpdateTasks()
        ' The count is of checked columns, not of those that succeeded.
        lblStatus.Text = lstItems.CheckedIndices.Count & " grade columns sent; see the task list for their state."
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        ' The chosen course is the selected item, not a checked one.
        Dim chosen = TryCast(lstItems.SelectedItem, RosterServer.UnmanagedCourse)
        If chosen Is Nothing Then lblStatus.Text = "Choose an LMS course first." : Return
        Dim made As TTCourseInfo
        Try
            ' Only the first id returned that maps to a known course is used; a malformed id
            ' string makes New Guid throw, caught below.
            made = RosterServer.Instance.SyncDownloadCourses(New List(Of RosterServer.UnmanagedCourse) From {chosen}).Select(Function(id) Repository.FindCourse(New Guid(id))).FirstOrDefault
        Catch ex As Exception
            lblStatus.Text = "The participant list could not be made: " & ex.Message
            Return
        End Try
        ' Nothing when no id came back or none matched a course in the repository.
        If made Is Nothing Then lblStatus.Text = "The LMS sent no participant list." : Return
        _lastParticipantListId = made.CourseID
        ' Setting DialogResult closes the dialog with OK for the caller, which then reads
        ' LastParticipantListId.
        DialogResult = DialogResult.OK
    End Sub
End Class
