' Dialog asking which email reminders to send, chosen by three checkboxes for account creation,
' clicker ID and subscription. After any box changes, Send is enabled only while one or more are
' ticked, and both buttons hide the form rather than close it, so the caller can still read
' DialogResult and the checkboxes.
Namespace TurningPoint
Public Class frmSendEmailReminders

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Only the new UI switches both buttons to the default style.
        If TTUI.TTStyle.IsNewUI Then
            Me.btnSend.ButtonStyle = TurningControls.TurningButtonStyle.Default
            Me.btnCancel.ButtonStyle = TurningControls.TurningButtonStyle.Default
        End If

        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Alert
        ' Screen readers announce the form as an alert, reading the description label's text.
        Me.AccessibleDescription = Me.lblDescription.Text
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub chkClickerId_CheckedChanged(sender As Object, e As EventArgs) Handles chkClickerId.CheckedChanged
        CheckSendButton()
    End Sub

    Private Sub chkSubscription_CheckedChanged(sender As Object, e As EventArgs) Handles chkSubscription.CheckedChanged
        CheckSendButton()
    End Sub

    Private Sub chkCreateAccount_CheckedChanged(sender As Object, e As EventArgs) Handles chkCreateAccount.CheckedChanged
        CheckSendButton()
    End Sub

    Private Sub CheckSendButton()
        btnSend.Enabled = chkCreateAccount.Checked OrElse chkClickerId.Checked OrElse chkSubscription.Checked
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub
End Class
End Namespace
