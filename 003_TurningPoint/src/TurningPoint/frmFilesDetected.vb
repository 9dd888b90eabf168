' Shows a message in one shared modal dialog and reports which button was pressed: Ignore, Cancel
' for "remind me", or OK for import. The dialog is created on first use and reused after that.
Imports TTUI

Namespace TurningPoint
Public Class frmFilesDetected

  ''' <summary>
  ''' Kept across calls because each button only hides the form. Later calls reuse this instance
  ''' instead of building a new one.
  ''' </summary>
  Private Shared oForm As frmFilesDetected

  Public Shared Function DisplayMessage(ByVal Msg As String) As Windows.Forms.DialogResult
    If oForm Is Nothing Then
      oForm = New frmFilesDetected
    End If
    oForm.lblDescription.Text = Msg
    Return oForm.ShowDialog
  End Function

  Private Sub btnIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnore.Click
    DialogResult = Windows.Forms.DialogResult.Ignore
    Hide()
  End Sub

  Private Sub btnRemindMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemindMe.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Hide()
  End Sub

  Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
    DialogResult = Windows.Forms.DialogResult.OK
    Hide()
  End Sub
End Class
End Namespace
