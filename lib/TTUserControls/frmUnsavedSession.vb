Imports TurningControls

''' <summary>Asks what to do with a session that has unsaved responses: Yes = save, No = close without saving, Cancel = keep it open.</summary>
Public Class frmUnsavedSession
    Inherits TTUI.TTForm

    Friend WithEvents lblMessage As New Label
    Friend WithEvents btnSave As New StandardButton
    Friend WithEvents btnDontSave As New StandardButton
    Friend WithEvents btnCancel As New StandardButton

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 130)
        lblMessage.SetBounds(12, 12, 376, 60)
        lblMessage.Text = "This session has responses that have not been saved. Do you want to save the session before closing?"
        ' Buttons are placed right to left: x starts at the client width and drops by 112 (100 of
        ' width plus a 12-pixel gap) before each one, so Cancel lands at 288, Don't Save at 176
        ' and Save at 64, leaving a 12-pixel right margin.
        Dim x As Integer = 400
        ' Each tuple holds the button, its caption, the DialogResult that ShowDialog returns when
        ' it is clicked, and its style.
        For Each b As Tuple(Of StandardButton, String, DialogResult, TurningButtonStyle) In {
                Tuple.Create(btnCancel, "Cancel", DialogResult.Cancel, TurningButtonStyle.Tertiary),
                Tuple.Create(btnDontSave, "Don't Save", DialogResult.No, TurningButtonStyle.Secondary),
                Tuple.Create(btnSave, "Save", DialogResult.Yes, TurningButtonStyle.Standard)}
            x -= 112
            b.Item1.SetBounds(x, 88, 100, 30)
            b.Item1.Text = b.Item2 : b.Item1.DialogResult = b.Item3 : b.Item1.ButtonStyle = b.Item4
        Next
        Controls.AddRange({lblMessage, btnSave, btnDontSave, btnCancel})
        ' Enter answers Yes (save), and Esc answers Cancel, which keeps the session open.
        AcceptButton = btnSave
        CancelButton = btnCancel
    End Sub
End Class
