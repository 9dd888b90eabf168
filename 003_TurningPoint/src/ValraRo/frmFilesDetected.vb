' Shows one shared modal dialog with a caller's message and returns the button chosen as a
' DialogResult: OK for import, Ignore for ignore, Cancel for remind-me.
Namespace ValraRo
Public Class frmFilesDetected

    Private Shared oForm As frmFilesDetected

    Public Shared Function DisplayMessage(ByVal Msg As String) As Windows.Forms.DialogResult
        ' The form is built on the first call and reused afterwards, so each call only swaps the
        ' label text.
        If oForm Is Nothing Then
            oForm = New frmFilesDetected
        End If
        oForm.lblDescription.Text = Msg
        Return oForm.ShowDialog
    End Function


    Private Sub btnIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnore.Click
        ' The handlers hide the form rather than close it, which keeps the shared instance
        ' reusable.
        DialogResult = Windows.Forms.DialogResult.Ignore
        Me.Hide()
    End Sub

    Private Sub btnRemindMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemindMe.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

End Class
End Namespace
