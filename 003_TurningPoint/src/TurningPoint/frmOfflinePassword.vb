' Collects an offline password typed twice in a dialog, in one of two modes chosen by constructor.
' The parameterless constructor shows plain instructions and hides the tip and suppression panels.
' The Boolean constructor shows a reminder with those panels and centers the form. OK closes with
' DialogResult.OK only after both boxes match and OfflinePasswordHelper.MeetsRequirements accepts
' the text; callers then read Password and SuppressionBox.
Option Explicit On
Option Strict On

Namespace TurningPoint
Public Class frmOfflinePassword

    Public Sub New()

        InitializeComponent()

        Me.lblInstructions.Text = My.Resources.Localization.OfflinePasswordInstructions

        Me.AccessibleDescription = Me.lblInstructions.Text
        Me.AccessibleRole = AccessibleRole.Alert
        Me.pnlPasswordTip.Visible = False
        Me.pnlSuppress.Visible = False
    End Sub

    Public Sub New(ByVal isNotification As Boolean)
        Me.InitializeComponent()

        ' In reminder mode the product name is formatted into the reminder text.
        Me.lblInstructions.Text = Common.DisplayString(My.Resources.Localization.OfflinePasswordReminder, Application.ProductName)
        Me.AccessibleDescription = Me.lblInstructions.Text
        Me.AccessibleRole = AccessibleRole.Alert
        Me.pnlPasswordTip.Visible = True
        Me.pnlSuppress.Visible = True
        Me.CenterToScreen()
    End Sub

    Public ReadOnly Property Password() As String
        Get
            Return Me.txtPassword.Text
        End Get
    End Property
    ''' <summary>
    ''' Reports the checkbox state, which the user can only change in reminder mode, where its panel
    ''' is visible.
    ''' </summary>
    Public ReadOnly Property SuppressionBox() As Boolean
        Get
            Return Me.chkSuppress.Checked
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On a mismatch both boxes are cleared so both must be retyped, and the dialog stays open.
        If Not (Me.txtPassword.Text = Me.txtConfirm.Text) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.PasswordsDoNotMatch, MsgBoxStyle.OkOnly, My.Resources.Localization.OfflinePasswordError, Nothing, "OK")
            Me.txtPassword.Clear()
            Me.txtConfirm.Clear()
            Return
        End If

        ' Requirements are checked only after the two entries match; a rejected password is kept
        ' for editing.
        If Not OfflinePasswordHelper.MeetsRequirements(Me.txtPassword.Text) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.PasswordDoesNotMeetRequirements, MsgBoxStyle.OkOnly, My.Resources.Localization.OfflinePasswordError, Nothing, "OK")
            Return
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbDisabledHelpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDisabledHelpButton.Click
        ' Shows the requirements as a tooltip anchored to the help image.
        toolTips.Show(My.Resources.Localization.OfflinePasswordRequirements, pbDisabledHelpButton)
    End Sub

End Class
End Namespace
