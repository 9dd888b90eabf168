' Modal prompt that shows a message with Try Again, Skip and Cancel buttons, returning Retry,
' Ignore or Cancel.
Imports System.Windows.Forms

Namespace TurningPoint
Public Class frmRetryDialog

    Public Shadows Function ShowDialog(ByVal message As String) As DialogResult
        Me.lblMessage.Text = message
        ' Grows the form by the label's height minus 10, measured after the text is set, to make
        ' room for longer messages.
        Me.Height += lblMessage.Height - 10
        Return MyBase.ShowDialog()
    End Function

    Private Sub btnTryAgain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTryAgain.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
End Namespace
