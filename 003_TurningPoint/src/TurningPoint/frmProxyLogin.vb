Namespace TurningPoint
''' <summary>
''' Asks for the user name and password a proxy (or site) demands. Callers set Realm before showing
''' it and read the answer through the type: UseCredentials, ProxyUser and ProxyPassword are
''' shared, so they hold the last answer whichever instance was shown.
''' </summary>
Public Class frmProxyLogin
    Inherits Form

    Public Shared Property Realm As String = ""
    Public Shared Property ProxyUser As String = ""
    Public Shared Property ProxyPassword As String = ""
    Public Shared Property UseCredentials As Boolean = False

    Private ReadOnly lblRealm As New Label With {.AutoSize = False}
    Private ReadOnly txtUser As New TextBox
    Private ReadOnly txtPassword As New TextBox With {.UseSystemPasswordChar = True}
    Private WithEvents btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = Application.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 170)
        lblRealm.SetBounds(12, 12, 336, 40)
        Dim lblUser As New Label With {.Text = "User name:", .AutoSize = False}
        Dim lblPassword As New Label With {.Text = "Password:", .AutoSize = False}
        lblUser.SetBounds(12, 60, 90, 22) : txtUser.SetBounds(106, 58, 242, 22)
        lblPassword.SetBounds(12, 92, 90, 22) : txtPassword.SetBounds(106, 90, 242, 22)
        btnOk.SetBounds(180, 132, 80, 26) : btnCancel.SetBounds(268, 132, 80, 26)
        Controls.AddRange({lblRealm, lblUser, txtUser, lblPassword, txtPassword, btnOk, btnCancel})
        AcceptButton = btnOk
        CancelButton = btnCancel
    End Sub

    Private Sub frmProxyLogin_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblRealm.Text = Common.DisplayString(My.Resources.Localization.RealmAuthentication, Realm)
        txtUser.Text = ProxyUser
        UseCredentials = False
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ProxyUser = txtUser.Text
        ProxyPassword = txtPassword.Text
        UseCredentials = True
    End Sub
End Class
End Namespace
