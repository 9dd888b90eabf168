Namespace TurningPoint
''' <summary>
''' Asks for the password of a protected file. The caller fills lblInstructions, shows lblInvalid
''' after a wrong password and reads txtPassword when the dialog returns OK; OK is enabled only
''' while a password is typed.
''' </summary>
Public Class frmPasswordPrompt
    Inherits Form

    Friend WithEvents lblInstructions As New Label With {.AutoSize = False}
    Friend WithEvents lblInvalid As New Label With {.AutoSize = False, .ForeColor = Color.Red, .Visible = False}
    Friend WithEvents txtPassword As New TextBox With {.UseSystemPasswordChar = True}
    Friend WithEvents btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Enabled = False}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = Application.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 150)
        lblInstructions.SetBounds(12, 12, 336, 40)
        txtPassword.SetBounds(12, 58, 336, 22)
        lblInvalid.SetBounds(12, 86, 336, 20)
        lblInvalid.Text = "The password is not correct."
        btnOk.SetBounds(180, 114, 80, 26)
        btnCancel.SetBounds(268, 114, 80, 26)
        Controls.AddRange({lblInstructions, txtPassword, lblInvalid, btnOk, btnCancel})
        AcceptButton = btnOk
        CancelButton = btnCancel
    End Sub

    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged
        btnOk.Enabled = txtPassword.Text.Length > 0
    End Sub
End Class
End Namespace
