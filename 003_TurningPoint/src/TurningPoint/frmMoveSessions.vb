Imports Lorvonia.Repository

Namespace TurningPoint
Public Class frmMoveSessions
    Public Shared Function DisplayForm(ByVal parentCourse As TTCourseInfo) As TTCourseInfo
        Using frm As New frmMoveSessions()
        For Each ttBase As TTCourseInfo In Repository.ActiveCourses
            ' Is compares references, so only the same course object is skipped, not a copy with
            ' the same data.
            If ttBase IsNot parentCourse Then
                ' auto and anon get past the special and student course filter below.
                If ttBase Is Repository.Auto OrElse ttBase Is Repository.Anonymous Then
                    'really not sure why you would be able to move a session from auto -> other place -> back to auto
                    'but i can see why you should be able to move one for anon (except that there is no anon course object,so allow the enter key)
                    frm.cboDestination.Items.Add(ttBase)
                Else
                    'dont let someone select a special course (except auto and anon, dont want their quizzes showing up in copy anywhere but participant list maybe)
                    'dont let someone select the student course
                    If Not (ttBase.IsSpecialCourse) _
                        AndAlso Not (ttBase.CourseType = TTCourseInfo.TTCourseType.Student) Then
                        frm.cboDestination.Items.Add(ttBase)
                    End If
                End If
            End If
        Next
        ' the list shows Name but keeps the course objects, so SelectedItem casts straight back.
        frm.cboDestination.DisplayMember = "Name"
        ' needs at least one listed course, since setting index 0 on an empty list throws.
        frm.cboDestination.SelectedIndex = 0
        If frm.ShowDialog = DialogResult.OK Then
            Return CType(frm.cboDestination.SelectedItem, TTCourseInfo)
        End If
        ' cancel or closing the window returns Nothing.
        Return Nothing
        End Using
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
