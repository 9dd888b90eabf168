' Warning dialog that reports OK only through the Update button; Cancel closes it without setting
' a result.
Imports System.Windows.Forms

Namespace TurningPoint
Public Class frmReceiverUpdateWarning

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
