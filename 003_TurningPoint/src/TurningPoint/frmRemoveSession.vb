' A modal dialog reports a session removal choice through DialogResult: No means remove, Yes means
' delete, and Cancel means neither. If OK is clicked with neither option checked, DialogResult is
' left as it was.
Namespace TurningPoint
Public Class frmRemoveSession

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If optRemoveSession.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.No
        ElseIf optDeleteSession.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
