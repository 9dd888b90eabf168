' Lets a modal dialog end with OK or Cancel: each button records its choice in DialogResult and
' then closes the form.
Imports TurningControls
Namespace TurningPoint
Public Class frmBenchmark

    Private Sub frmBenchmark_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' This value becomes the result that ShowDialog returns to the code that opened the form.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
