' Lets the user pick an export type and, for the normal type, hands the chosen session to a second
' export dialog. Choosing any type enables Next. Next hides this form while the second dialog runs
' and shows it again only if that dialog is cancelled.
Imports Lorvonia.Repository

Namespace TurningPoint
Public Class frmExportSessionOptions

    Public Property SelectedSession As Lorvonia.Repository.TTSessionInfo

#Region "Methods"

#End Region

#Region "Private methods"

    ''' <summary>
    ''' A change event from any of the three type buttons turns Next on.
    ''' </summary>
    Private Sub exportType_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnNormal.CheckedChanged, rbtnCSV.CheckedChanged, rbtnLMS.CheckedChanged
        btnNext.Enabled = True
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' If the second dialog ends with any result other than Cancel, this form stays hidden.
        Me.Visible = False
        If rbtnNormal.Checked Then
            Dim newExportSession As New frmExportSession
            ' `_selectedSession` is the backing field of `SelectedSession`. When it is Nothing,
            ' `SelectedSessions` on the new dialog is left unset.
            If Not IsNothing(_selectedSession) Then
                newExportSession.SelectedSessions = New List(Of TTSessionInfo) From {_selectedSession}
            End If
            Dim result = newExportSession.ShowDialog()
            newExportSession.Dispose()
            If result = Windows.Forms.DialogResult.Cancel Then
                Me.Visible = True
            End If
        ElseIf rbtnCSV.Checked Then
        ElseIf rbtnLMS.Checked Then
        End If
    End Sub

#End Region

End Class
End Namespace
