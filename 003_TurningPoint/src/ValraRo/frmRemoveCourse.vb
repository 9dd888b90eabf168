Namespace ValraRo
Public Class frmRemoveCourse
    Public Enum eRemoveCourseAction
        Canceled
        Move
        Remove
        Delete
    End Enum

    ''' <summary>
    ''' Stays Canceled unless OK commits a choice, so closing the window any other way makes
    ''' ShowTTDialog return Canceled.
    ''' </summary>
    Private oState As eRemoveCourseAction = eRemoveCourseAction.Canceled
    ''' <summary>
    ''' Holds the radio selection until OK copies it into oState; starts as Move to match the option
    ''' checked in the constructor.
    ''' </summary>
    Private oTempState As eRemoveCourseAction = eRemoveCourseAction.Move

    ''' <summary>
    ''' Shows the form modally, reads the committed action after it closes, then disposes the form
    ''' when the Using block ends.
    ''' </summary>
    Public Shared Function ShowTTDialog() As eRemoveCourseAction
        Using Dialog As New frmRemoveCourse()
            Dialog.ShowDialog()
            Return Dialog.oState
        End Using
    End Function

    ''' <summary>
    ''' Private, so callers get this form only through ShowTTDialog.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        optMoveSessions.Checked = True
    End Sub

    Private Sub optMoveSessions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMoveSessions.CheckedChanged
        oTempState = eRemoveCourseAction.Move
    End Sub

    Private Sub optDeleteSessions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDeleteSessions.CheckedChanged
        oTempState = eRemoveCourseAction.Delete
    End Sub

    Private Sub optRemoveSessions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRemoveSessions.CheckedChanged
        oTempState = eRemoveCourseAction.Remove
    End Sub

    ''' <summary>
    ''' Only here does the pending selection become the returned result.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        oState = oTempState
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        oState = eRemoveCourseAction.Canceled
        Me.Close()
    End Sub
End Class
End Namespace
