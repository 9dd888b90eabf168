Namespace TurningPoint
    ''' <summary>
    ''' Asks for the proxy's user name and password. The answer is kept in the shared properties:
    ''' UseCredentials is True only when the user pressed OK.
    ''' </summary>
    Public Class frmProxyLogin
        Inherits Form

        ''' <summary>
        ''' Shared, so the values outlive each dialog instance, and the next dialog can pick up what
        ''' the last one kept.
        ''' </summary>
        Public Shared Property Realm As String
        Public Shared Property ProxyUser As String
        Public Shared Property ProxyPassword As String
        Public Shared Property UseCredentials As Boolean

        Private ReadOnly txtUser As New TextBox With {.Left = 110, .Top = 40, .Width = 200}
        Private ReadOnly txtPassword As New TextBox With {.Left = 110, .Top = 70, .Width = 200, .UseSystemPasswordChar = True}

        Public Sub New()
            Text = "Proxy"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False : MaximizeBox = False
            ClientSize = New Size(330, 145)
            Dim btnOk As New Button With {.Text = "OK", .Left = 150, .Top = 105, .DialogResult = DialogResult.OK}
            Dim btnCancel As New Button With {.Text = "Cancel", .Left = 235, .Top = 105, .DialogResult = DialogResult.Cancel}
            ' Realm is read only here, so it must be set before the form is constructed; later
            ' changes do not reach the label.
            Controls.AddRange({New Label With {.Text = Realm, .Left = 12, .Top = 12, .Width = 300},
                               New Label With {.Text = "User name", .Left = 12, .Top = 43, .Width = 95}, txtUser,
                               New Label With {.Text = "Password", .Left = 12, .Top = 73, .Width = 95}, txtPassword, btnOk, btnCancel})
            AcceptButton = btnOk : CancelButton = btnCancel
            ' Only the user name is restored; the password box always starts empty, so the
            ' password must be typed again.
            txtUser.Text = ProxyUser
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            ' Any close other than OK, including the title-bar close button, sets UseCredentials
            ' to False, while ProxyUser and ProxyPassword keep their earlier values.
            UseCredentials = DialogResult = DialogResult.OK
            If UseCredentials Then
                ProxyUser = txtUser.Text
                ProxyPassword = txtPassword.Text
            End If
            ' The base call comes after the shared properties are stored, so FormClosed handlers
            ' already see the new answer.
            MyBase.OnFormClosed(e)
        End Sub
    End Class
End Namespace
