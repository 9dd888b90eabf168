''' <summary>
''' A modal dialog that asks whether to start a new session, continue the current one or cancel, and
''' returns the choice from ShowForm. The constructor is private, so ShowForm is the only way to
''' open it. Each button stores its Result before closing, and closing the dialog any other way
''' leaves the default Cancel.
''' </summary>
Public Class frmOpenSession

    Public Enum Result
        Cancel
        StartNew
        ContinueCurrent
    End Enum
    Private formResult As Result = Result.Cancel
    Public Shared Function ShowForm() As Result
        Using form As New frmOpenSession
            form.ShowDialog()
            Return form.formResult
        End Using
    End Function

    Private Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnStartNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartNew.Click
        formResult = Result.StartNew
        Me.Close()
    End Sub

    Private Sub btnContinueSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinueSession.Click
        formResult = Result.ContinueCurrent
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        formResult = Result.Cancel
        Me.Close()
    End Sub
End Class
