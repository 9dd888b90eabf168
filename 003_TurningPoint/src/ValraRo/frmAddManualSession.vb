' Modal dialog for adding or editing a manual session, exchanging name, maximum points, attendance
' points and creation date through ByRef arguments. Display fills the controls for the chosen
' mode, ShowDialog blocks until a button sets DialogResult, and the arguments are written back
' only when the result is not Cancel. The OK button stays disabled until both point boxes hold
' something other than empty or a lone dot, rechecked whenever either box changes or loses focus.
Option Explicit On
Option Strict On

Namespace ValraRo
Public Class frmAddManualSession

    Public Function Display(ByVal AddMode As Boolean, ByRef Name As String, ByRef Description As String, ByRef MaxPoints As Double, ByRef AttendancePoints As Double, ByRef CreationDate As Date) As DialogResult

        ' Add mode keeps only the caller's attendance points; name and points start blank and the
        ' date starts at now.
        If AddMode = True Then
            btnOk.Text = "Add"
            txtName.Text = ""
            txtPoints.Text = ""
            txtAttendancePoints.Text = CStr(AttendancePoints)
            dpDate.Value = Now
        Else
            btnOk.Text = "OK"
            txtName.Text = Name
            txtPoints.Text = CStr(MaxPoints)
            txtAttendancePoints.Text = CStr(AttendancePoints)
            dpDate.Value = CreationDate

        End If


        ' Sets the initial button state, so blank points in add mode open with OK disabled.
        ValidData()

        If Me.ShowDialog() = DialogResult.Cancel Then
            Return DialogResult.Cancel
        End If

        Name = txtName.Text
        MaxPoints = txtPoints.Value
        AttendancePoints = txtAttendancePoints.Value
        CreationDate = dpDate.Value

        Return DialogResult.OK

    End Function


    Private Sub ValidData()
        'make sure it passed validation
        If txtPoints.Text <> "" AndAlso txtPoints.Text <> "." AndAlso txtAttendancePoints.Text <> "" AndAlso txtAttendancePoints.Text <> "." Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

  
    Private Sub txtAttendancePoints_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAttendancePoints.TextChanged, txtAttendancePoints.LostFocus, txtPoints.LostFocus, txtPoints.TextChanged
        ValidData()
    End Sub
End Class
End Namespace
