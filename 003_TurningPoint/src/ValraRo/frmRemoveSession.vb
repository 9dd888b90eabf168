' Dialog that reports the user's choice through DialogResult: No for the remove option, Yes for
' the delete option, Cancel from the cancel button.
Namespace ValraRo
Public Class frmRemoveSession

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        ' If neither option is checked, DialogResult is left unchanged before the form closes.
        If optRemoveSession.Checked Then
            DialogResult = Windows.Forms.DialogResult.No
        ElseIf optDeleteSession.Checked Then
            DialogResult = Windows.Forms.DialogResult.Yes
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
