' A modal dialog asks how a course's sessions should be handled and returns the choice as an enum
' value. The option handlers store a pending choice in _tempState. Only OK copies it into _state,
' so Cancel or any other way of closing reports CANCELED. ShowTTDialog is the only way to create
' the form, because the constructor is private.
Namespace TurningPoint
Public Class frmRemoveCourse
    Public Enum ERemoveCourseAction
        CANCELED
        MOVE
        REMOVE
        DELETE
    End Enum

#Region "Autos"
    ''' <summary>
    ''' Stays CANCELED unless OK is clicked, so closing from the title bar also reports a cancel.
    ''' </summary>
    Private _state As ERemoveCourseAction = ERemoveCourseAction.CANCELED
    Private _tempState As ERemoveCourseAction = ERemoveCourseAction.MOVE
#End Region

#Region "Constructor"
    Private Sub New()
        InitializeComponent()
        ' Checking Move at startup matches the MOVE default of _tempState.
        optMoveSessions.Checked = True
    End Sub

    Public Shared Function ShowTTDialog() As ERemoveCourseAction
        Using dlg As New frmRemoveCourse
            dlg.ShowDialog()
            ' Read after the modal loop ends, before Using disposes the form.
            Return dlg._state
        End Using
    End Function
#End Region

#Region "Event Procedures"
    Private Sub optMoveSessions_CheckedChanged(sender As Object, e As EventArgs) Handles optMoveSessions.CheckedChanged
        _tempState = ERemoveCourseAction.MOVE
    End Sub

    Private Sub optDeleteSessions_CheckedChanged(sender As Object, e As EventArgs) Handles optDeleteSessions.CheckedChanged
        _tempState = ERemoveCourseAction.DELETE
    End Sub

    Private Sub optRemoveSessions_CheckedChanged(sender As Object, e As EventArgs) Handles optRemoveSessions.CheckedChanged
        _tempState = ERemoveCourseAction.REMOVE
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        _state = _tempState
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _state = ERemoveCourseAction.CANCELED
        Me.Close()
    End Sub
#End Region
End Class
End Namespace
