' Dialog that lists questions with check boxes, all checked when it loads, and reports OK to its
' caller only when at least one stays checked on Import. The constructor leaves the result at
' Cancel and may grow the form so the list clears the buttons. The margin for that uses the factor
' that ScaleControl records.
Namespace TurningPoint
Public Class frmImportQuestionList
    ''' <summary>
    ''' Starts at 1 by 1 and is overwritten whenever the form is scaled, so the 6-pixel gap below
    ''' grows with it.
    ''' </summary>
    Private _scaleFactor As New SizeF(1, 1)

    Public Sub New()
        InitializeComponent()

        ' Closing the dialog any way other than a successful Import reports Cancel.
        Me.DialogResult = DialogResult.Cancel

        ' If the list's bottom edge is within the scaled gap of the buttons, the form grows by the
        ' overlap. For example, bottom 300, button top 302, factor 1: 300 > 296, so the height
        ' grows by 4.
        If lbxQuestions.Top + lbxQuestions.Height > btnSelectAll.Top - 6 * _scaleFactor.Height Then
            Me.Height += (lbxQuestions.Top + lbxQuestions.Height) - (btnSelectAll.Top - 6 * _scaleFactor.Height)
        End If
    End Sub

    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        ' Recorded before the base call so later layout sees the current factor.
        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

    Private Sub frmImportQuestionList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SelectAll()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        SelectAll()
    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        For i As Integer = 0 To lbxQuestions.Items.Count - 1
            lbxQuestions.SetItemCheckState(i, CheckState.Unchecked)
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim bChecked As Boolean = False

        For i As Integer = 0 To lbxQuestions.Items.Count - 1
            If lbxQuestions.GetItemChecked(i) = True Then
                bChecked = True
                Exit For
            End If
        Next

        ' Setting OK closes a modal dialog; on the message path the result is untouched, so the
        ' dialog stays open.
        If bChecked = True Then
            Me.DialogResult = DialogResult.OK
        Else
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NoQuestionsSelectedForImport, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If
    End Sub

    Private Sub SelectAll()
        For i As Integer = 0 To lbxQuestions.Items.Count - 1
            lbxQuestions.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub
End Class
End Namespace
