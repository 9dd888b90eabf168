' A dialog for editing the user settings as raw JSON text, writing them back only on Save, with
' Ctrl+F find and F3 find-next in the text box.
Imports Turning
Imports Turning.TTSessionLibrary
Imports TTLms
Imports TTUserControls

Namespace TurningPoint
Partial Public Class frmEditSettings

    ''' <summary>
    ''' The search text and case option persist for the life of the form, so F3 can repeat the last
    ''' Ctrl+F search.
    ''' </summary>
    Private findText As String = String.Empty
    Private matchCase As Boolean = False

    Private Sub frmEditSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DisplaySettings()
    End Sub

    Private Sub DisplaySettings()
        txtSettings.Text = Common.g_oSettings.UserSettingsJson
        txtSettings.SelectionStart = 0
        txtSettings.SelectionLength = 0
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim success As Boolean = False
        Try
            ' If the settings object rejects the text by throwing, an invalid-entry message
            ' appears and the dialog stays open so the text can be corrected.
            Common.g_oSettings.UserSettingsJson = txtSettings.Text
            success = True
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidEntry, MsgBoxStyle.OkOnly, My.Resources.Localization.InvalidEntry, Nothing, "OK")
        End Try

        If success Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmEditSettings_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+F without Alt opens the find dialog; F3 searches only when a previous search term
        ' exists, continuing from the current caret position.
        If e.KeyCode = Keys.F AndAlso Not e.Alt AndAlso e.Control Then
            TTUI.FindDialog.ShowFind(txtSettings, findText, matchCase)
        ElseIf e.KeyCode = Keys.F3 AndAlso Not String.IsNullOrEmpty(findText) Then
            TTUI.FindDialog.FindNext(txtSettings, findText, matchCase, txtSettings.SelectionStart)
        End If
    End Sub
End Class
End Namespace
