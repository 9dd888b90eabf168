' A modal dialog for adding or editing a manual session's name, maximum points, participation
' points and date. Display fills the controls, shows the form and copies the entries back through
' its ByRef arguments. ValidData keeps OK enabled only while all three text boxes hold usable
' text.
Namespace TurningPoint
Public Class frmAddManualSession

    Public Function Display(ByVal addMode As Boolean, ByRef sessionName As String, ByRef description As String, ByRef maxPoints As Double, ByRef participationPoints As Double, ByRef creationDate As Date) As DialogResult

        If addMode Then
            'adjust button, textbox and values because it is in Add mode
            btnOk.Text = My.Resources.Localization.Add
            txtName.Text = ""
            txtPoints.Text = ""
            ' In add mode the name and points are cleared, but the caller's participation points
            ' stay as the default.
            txtParticipationPoints.Text = participationPoints
            dpDate.Value = Now
        Else
            btnOk.Text = My.Resources.Localization.OK
            txtName.Text = sessionName
            txtPoints.Text = maxPoints
            txtParticipationPoints.Text = participationPoints
            dpDate.Value = creationDate
        End If

        ' Validates once before showing, so in add mode OK starts disabled because the name is
        ' empty.
        ValidData()

        ' Returns before writing back, so the caller's ByRef variables keep their old values on
        ' cancel.
        If ShowDialog() = Global.System.Windows.Forms.DialogResult.Cancel Then
            Return Global.System.Windows.Forms.DialogResult.Cancel
        End If

        sessionName = txtName.Text
        maxPoints = txtPoints.Value
        participationPoints = txtParticipationPoints.Value
        creationDate = dpDate.Value
        Return Global.System.Windows.Forms.DialogResult.OK

    End Function
    Private Sub ValidData()
        ' A lone "." counts as empty, which blocks a decimal point typed with no digits; a name of
        ' only spaces is also rejected.
        If txtPoints.Text <> "" AndAlso txtPoints.Text <> "." AndAlso txtParticipationPoints.Text <> "" AndAlso txtParticipationPoints.Text <> "." AndAlso txtName.Text.Trim() <> "" Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        If btnOk.Enabled Then
            DialogResult = Global.System.Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = Global.System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Checking on both TextChanged and LostFocus of all three boxes keeps the OK state current
    ''' after any edit.
    ''' </summary>
    Private Sub txtParticipationPoints_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtParticipationPoints.LostFocus, txtParticipationPoints.TextChanged, txtName.LostFocus, txtName.TextChanged, txtPoints.TextChanged, txtPoints.LostFocus
        ValidData()
    End Sub
End Class
End Namespace
