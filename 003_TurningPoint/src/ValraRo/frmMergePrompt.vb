' Asks the user, in a modal dialog, whether to add a newly merged session back to a named course,
' and returns which button was picked or Cancel.
Namespace ValraRo
Public Class frmMergePrompt
    Enum eMergePromptResult
        Cancel
        Course
        Merged
    End Enum

    Public Shared Function ShowMergePrompt(ByVal sCourse As String) As eMergePromptResult
        Using frm As New frmMergePrompt
        frm.lblMessage.Text = "Do you wish to add the newly merged session back to " & sCourse & "?"
        Dim DR As DialogResult = frm.ShowDialog()
        ' A Cancel dialog result returns Cancel, whatever _Result holds.
        If (DR = Windows.Forms.DialogResult.Cancel) Then Return eMergePromptResult.Cancel
        Return frm.Result
        End Using
    End Function

    ''' <summary>
    ''' Starts as Cancel, so any dialog end that bypasses both button handlers still reports Cancel.
    ''' </summary>
    Private _Result As eMergePromptResult = eMergePromptResult.Cancel
    Public ReadOnly Property Result() As eMergePromptResult
        Get
            Return _Result
        End Get
    End Property

    Private Sub btnAddMerged_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMerged.Click
        _Result = eMergePromptResult.Merged
        ' Setting OK ends ShowDialog, so ShowMergePrompt can read the stored _Result.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnAddPList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPList.Click
        _Result = eMergePromptResult.Course
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
End Class
End Namespace
