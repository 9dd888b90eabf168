' Asks the user in a modal dialog how to add a course, merged or as a plain course, and returns
' the choice as an enum; any close without a button click yields CANCEL.
Namespace TurningPoint
Public Class frmMergePrompt

    Public Shared Function ShowMergePrompt(ByVal sCourse As String) As EMergePromptResult
        Using mergePrompt As New frmMergePrompt()

        mergePrompt.lblMessage.Text = Common.DisplayString(My.Resources.Localization.AddMergedPrompt, sCourse)

        ' Any result other than Cancel falls through to Result, which stays CANCEL unless one of
        ' the two button handlers set it.
        If mergePrompt.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return EMergePromptResult.CANCEL
        Else
            Return mergePrompt.Result()
        End If
        End Using


    End Function

    Public ReadOnly Property Result() As EMergePromptResult
        Get
            Return mResult
        End Get
    End Property


    ''' <summary>
    ''' Starts at CANCEL, so a dialog dismissed without either button reports cancel.
    ''' </summary>
    Private mResult As EMergePromptResult = EMergePromptResult.CANCEL

    Private Sub btnAddMerged_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMerged.Click
        mResult = EMergePromptResult.MERGED
        ' Setting OK makes ShowDialog return and hands mResult back to ShowMergePrompt.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub btnAddPList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPList.Click
        mResult = EMergePromptResult.COURSE
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Enum EMergePromptResult
        CANCEL = 0
        COURSE
        MERGED
    End Enum

End Class

End Namespace
