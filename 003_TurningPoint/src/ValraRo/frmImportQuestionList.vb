' Modal checklist dialog for choosing which questions to import. Every item starts checked, and
' two buttons check or uncheck the whole list. The dialog reports OK only when at least one item
' is checked; otherwise it reports Cancel.
Namespace ValraRo
Public Class frmImportQuestionList

    Public Sub New()
        InitializeComponent()
        ' Cancel is the default so that closing the form any other way, such as the window's close
        ' box, reports Cancel to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmImportQuestionList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' when this form opens, all questions are selected by default
        SelectAll()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        SelectAll()
    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        Dim i As Integer
        For i = 0 To lbxQuestions.Items.Count - 1
            ' With an empty list the loop runs zero times and nothing changes.
            lbxQuestions.SetItemCheckState(i, CheckState.Unchecked)
        Next i
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim i As Integer
        Dim isOneOrMoreGroupsSelected As Boolean = False

        ' The loop stops at the first checked item, because one is enough to allow the import.
        For i = 0 To lbxQuestions.Items.Count - 1
            If (lbxQuestions.GetItemChecked(i)) Then
                ' appears at least one question is selected
                isOneOrMoreGroupsSelected = True
                Exit For
            End If
        Next i

        If (isOneOrMoreGroupsSelected) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' DialogResult is left as it was here, so this handler does not close the dialog and
            ' the user can pick questions again.
            TTUI.TTMsgBox.ShowForm("No questions selected for import.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
        End If

    End Sub

    Private Sub SelectAll()
        Dim i As Integer
        For i = 0 To lbxQuestions.Items.Count - 1
            lbxQuestions.SetItemCheckState(i, CheckState.Checked)
        Next i
    End Sub
End Class
End Namespace
