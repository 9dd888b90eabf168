Imports System.Linq

Namespace TurningPoint
''' <summary>
''' Renews the licence of the offline licence receiver plugged in: the user types the update code,
''' which the receiver's channel manager hands to the licence check. Only a licence that check
''' grants counts as success; the check stays in force.
''' </summary>
Public Class frmUpdateOfflineReceiver
    Inherits Form

    Private ReadOnly txtCode As New TextBox
    Private WithEvents btnOk As New Button With {.Text = "OK"}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = Application.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 130)
        Dim lblInstructions As New Label With {.AutoSize = False, .Text = My.Resources.Localization.OfflineReceiverUpdateInstructions}
        lblInstructions.SetBounds(12, 12, 336, 44)
        txtCode.SetBounds(12, 60, 336, 22)
        btnOk.SetBounds(180, 94, 80, 26) : btnCancel.SetBounds(268, 94, 80, 26)
        Controls.AddRange({lblInstructions, txtCode, btnOk, btnCancel})
        AcceptButton = btnOk
        CancelButton = btnCancel
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim code As String = txtCode.Text.Trim()
        If code.Length = 0 OrElse Not code.All(AddressOf Char.IsLetterOrDigit) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.OfflineReceiverUpdateError_InvalidCode, MsgBoxStyle.OkOnly, Text)
            Return
        End If
        Dim oldLicense As Byte() = ResponseDevices.m_oChannelManager.ReceiverLicense
        ResponseDevices.m_oChannelManager.UpgradeLicense(code)
        If ResponseDevices.m_oChannelManager.HasReceiverLicense AndAlso ResponseDevices.m_oChannelManager.ReceiverLicense IsNot oldLicense Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.OfflineReceiverUpdate_Success, MsgBoxStyle.OkOnly, Text)
            DialogResult = DialogResult.OK
        Else
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.OfflineReceiverUpdate_Failed, MsgBoxStyle.OkOnly, Text)
        End If
    End Sub
End Class
End Namespace
