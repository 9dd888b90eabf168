' Lets the user choose which unmanaged roster courses to sync down. TrySyncCourses starts an LMS
' sync and polls it once a second until it is done. If the status reports an authentication error,
' it sends the user through reauthentication and starts the sync again. On a clean status it loads
' the unmanaged courses and opens this form over them. The form keeps each course's check state in
' checkLookup, so the search filter can rebuild the list without losing checks, and OK sends every
' checked course to SyncDownloadCourses.
Imports Lorvonia.Repository

Public Class frmSyncCourses
    Private unmanagedCourses As List(Of RosterServer.UnmanagedCourse)
    ''' <summary>
    ''' Keyed by "lmsId.lmsCourseId". It outlives every rebuild of lstCourses, so it is the only
    ''' record of which courses are checked.
    ''' </summary>
    Private checkLookup As New SortedList(Of String, Boolean)

    ''' <summary>
    ''' Loadspage to sync Unmanaged courses from Roster to TurningPoint
    ''' </summary>
    Public Shared Function TrySyncCourses(Optional skipPrompt As Boolean = False) As DialogResult
        Dim result As DialogResult = DialogResult.Ignore
        Dim lmsSyncStatusList As List(Of LMSSyncStatus) = Nothing
        Dim progressLock As Integer

        ' Ignore means "retry". It survives an iteration only after a reauthentication that was
        ' not cancelled, which restarts the sync.
        While result = DialogResult.Ignore
            lmsSyncStatusList = Nothing
            Try
                ' When this returns False, no polling happens and lmsSyncStatusList stays Nothing,
                ' so the flow falls through to OK below.
                Dim syncStatusProceed = RosterServer.Instance.StartLMSSync()
                If syncStatusProceed = True Then
                    Lorvonia.Repository.Repository.RaiseStartProgress(My.Resources.Localization.GettingCourses, False, False, progressLock)
                    Try
                        Do
                            System.Threading.Thread.Sleep(1000)
                        Loop While RosterServer.Instance.IsLMSSyncStatusDone(lmsSyncStatusList) = False
                    Finally
                        ' Also stopped when the poll throws, before the catch below shows the error.
                        Lorvonia.Repository.Repository.RaiseStopProgress(progressLock)
                    End Try
                End If

                ' A missing or empty status list counts as success; only the first entry is
                ' examined for an error.
                If lmsSyncStatusList IsNot Nothing AndAlso lmsSyncStatusList.Count > 0 Then

                    'Roster did not like the authentication
                    If lmsSyncStatusList(0).error = "AUTHENTICATION_EXCEPTION" Then
                        'repopt the user to re-login with the LMS
                        Dim prompt As String = Common.DisplayString(My.Resources.Localization.LMSReauthenticateMessage, Lorvonia.Repository.Repository.UserAccount.FirstName & " " & Lorvonia.Repository.Repository.UserAccount.LastName)
                        ' With skipPrompt set, the confirmation is bypassed and the authentication
                        ' window opens at once.
                        If skipPrompt OrElse TTUI.TTMsgBox.ShowForm(prompt, MsgBoxStyle.OkCancel, My.Resources.Localization.Authenticate, Nothing, My.Resources.Localization.Authenticate) = DialogResult.OK Then
                            'start the window
                            Dim authResult As DialogResult = frmLMSAuthentication.Display(lmsSyncStatusList(0).lmsAuthenticationUrl)
                            If authResult = DialogResult.Cancel Then
                                result = DialogResult.Cancel
                            End If
                        Else
                            result = DialogResult.Cancel
                        End If
                    Else
                        'THere was some problem getting the cours es
                        TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingCourses, MsgBoxStyle.OkOnly)
                        result = DialogResult.Cancel
                    End If
                Else
                    ' Ends the retry loop, and the course list is loaded next.
                    result = DialogResult.OK
                End If
            Catch ex As Exception
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorLoadingCourses, MsgBoxStyle.OkOnly)
                result = DialogResult.Cancel
            End Try
        End While

        If result = DialogResult.OK Then

            'load the listbox with courses
            Dim courseList = RosterServer.Instance.GetUnmanagedCourses()
            ' With nothing to pick, the form is never shown and the caller gets Cancel.
            If courseList Is Nothing OrElse courseList.Count = 0 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoCoursesAvailable, MsgBoxStyle.OkOnly)
                result = DialogResult.Cancel
            Else
                Dim syncForm As New frmSyncCourses(courseList)
                result = syncForm.ShowDialog()
            End If

        End If

        Return result
    End Function

    Friend Sub New()
        InitializeComponent()
        Me.Text = Application.ProductName
    End Sub

    Private Sub New(courses As List(Of RosterServer.UnmanagedCourse))
        InitializeComponent()

        unmanagedCourses = courses
        For Each course As RosterServer.UnmanagedCourse In unmanagedCourses
            ' SortedList.Add throws on a duplicate key, so two courses with the same lmsId and
            ' lmsCourseId would fail here.
            checkLookup.Add(course.lmsId & "." & course.lmsCourseId, False)
        Next
        ShowCourses()
        Me.Text = Application.ProductName
    End Sub

    Private Function MatchesFilter(name As String) As Boolean
        ' see if group matches the filter string the user typed in
        Dim match = True

        ' Every non-empty space-separated token must occur in the name, ignoring case. For
        ' example, "bio 101" matches "Biology 101 A" but not "Biology 201". Double spaces yield
        ' empty tokens, which are skipped.
        If Not String.IsNullOrWhiteSpace(txtSearch.Text) Then
            Dim tokens As String() = Split(txtSearch.Text, " ")

            For Each token As String In tokens
                If Not String.IsNullOrEmpty(token) Then
                    If InStr(name, token, CompareMethod.Text) = 0 Then
                        match = False
                        Exit For
                    End If
                End If
            Next
        End If

        Return match
    End Function

    Private Sub ShowCourses()
        lstCourses.Items.Clear()
        For Each course As RosterServer.UnmanagedCourse In unmanagedCourses
            ' Courses hidden by the filter keep their entry in checkLookup, so their state returns
            ' when they match again.
            If MatchesFilter(course.DisplayName) = True Then
                ' The check state comes from checkLookup rather than from the previous list
                ' contents.
                lstCourses.Items.Add(course, checkLookup(course.lmsId & "." & course.lmsCourseId))
            End If
        Next
        Me.lstCourses.DisplayMember = "DisplayName"
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim progressLock As Integer
        Dim selected As New List(Of RosterServer.UnmanagedCourse)
        Lorvonia.Repository.Repository.RaiseStartProgress(My.Resources.Localization.SyncingCourses, False, False, progressLock)
        For Each course As RosterServer.UnmanagedCourse In unmanagedCourses
            ' The selection is taken from checkLookup, so checked courses currently hidden by the
            ' filter are still synced.
            If checkLookup(course.lmsId & "." & course.lmsCourseId) = True Then
                selected.Add(course)
            End If
        Next
        Try
            RosterServer.Instance.SyncDownloadCourses(selected)
        Catch ex As Exception
            ' A sync failure is reported, but the progress display is still stopped and the dialog
            ' still closes with OK.
            TTUI.TTExceptionForm.DisplayError(ex, My.Resources.Localization.CourseSyncFailed, Nothing)
        End Try
        Lorvonia.Repository.Repository.RaiseStopProgress(progressLock)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        lstCourses.SuspendLayout()
        ShowCourses()
        lstCourses.ResumeLayout()
    End Sub

    Private Sub lstCourses_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstCourses.ItemCheck
        ' ItemCheck fires before the change takes effect, so the new state is read from e.NewValue
        ' rather than from the list.
        checkLookup.Item(lstCourses.Items(e.Index).lmsId & "." & lstCourses.Items(e.Index).lmsCourseId) = (e.NewValue = CheckState.Checked)
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        ' Only the courses that are visible under the current filter are marked; ShowCourses then
        ' redraws them as checked.
        For x = 0 To lstCourses.Items.Count - 1
            checkLookup.Item(lstCourses.Items(x).lmsId & "." & lstCourses.Items(x).lmsCourseId) = True
        Next
        ShowCourses()
    End Sub
End Class
