''' <summary>
''' Modal prompt for a name that closes with OK only when the typed name is not blank, while Cancel
''' always closes it.
''' </summary>
Public Class frmDuplicateName

    Public Sub New()
        InitializeComponent()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' A blank or whitespace-only name keeps the dialog open.
        If Trim(txtName.Text) = String.Empty Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.EnterListName, MsgBoxStyle.OkOnly)
        Else
            ' When the form is shown with ShowDialog, setting this result closes it and returns OK
            ' to the caller.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
