Namespace TurningPoint
''' <summary>
''' Asks whether to try again when a session could not be saved (on save, on auto-save, or when
''' PowerPoint closed). Returns Retry or Cancel; on Retry the caller asks for another file name.
''' </summary>
Public NotInheritable Class frmRetrySave
    Private Sub New()
    End Sub

    Public Shared Function SessionPrompt() As DialogResult
        Return Prompt(My.Resources.Localization.SessionRetrySave)
    End Function

    Public Shared Function AutoSavePrompt() As DialogResult
        Return Prompt(My.Resources.Localization.AutoRetrySave)
    End Function

    Public Shared Function PowerPointPrompt() As DialogResult
        Return Prompt(My.Resources.Localization.PowerPointRetrySave)
    End Function

    Private Shared Function Prompt(message As String) As DialogResult
        Dim result = TTUI.TTMsgBox.ShowForm(message, MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation, Application.ProductName)
        Return If(result = DialogResult.Retry, DialogResult.Retry, DialogResult.Cancel)
    End Function
End Class
End Namespace
