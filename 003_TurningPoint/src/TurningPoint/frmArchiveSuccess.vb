' Shows a modal dialog that reports how an archive went and asks whether to keep or delete it,
' then returns that choice. DisplaySuccess builds the form, picks a message by failed-session
' count and blocks on ShowDialog. It then reads _Action, which the button handlers set before
' closing, and disposes the form.
Namespace TurningPoint
Public Class frmArchiveSuccess

#Region " Enums "
    Public Enum Action
        Keep
        Delete
    End Enum
#End Region

#Region " Private Members "
    ''' <summary>
    ''' Keep is the default, so closing the form without pressing a button returns Keep.
    ''' </summary>
    Private _Action As Action = Action.Keep
#End Region

#Region " Public Methods "
    Public Shared Function DisplaySuccess(ByVal Name As String, ByVal FailedSessionCount As Integer) As Action
        Dim Success As New frmArchiveSuccess
        Dim failedSessionText As String = ""
        Success.Text = Name
        If FailedSessionCount = 0 Then
            failedSessionText = My.Resources.Localization.ArchiveSuccess_0
        ElseIf FailedSessionCount = 1 Then
            failedSessionText = My.Resources.Localization.ArchiveSuccess_1
        Else
            ' Any count other than 0 or 1 is passed into the format text; for example, 3 produces
            ' ArchiveSuccess_2 filled with "3".
            failedSessionText = Common.DisplayString(My.Resources.Localization.ArchiveSuccess_2, CStr(FailedSessionCount))
        End If

        Success.lblPrompt.Text = failedSessionText

        Call Success.ShowDialog()
        ' The result is copied out before Dispose so the choice survives the form's teardown.
        Dim result As Action = Success._Action
        Success.Dispose()
        Return result
    End Function
#End Region

    ''' <summary>
    ''' The constructor is private, so instances come only from DisplaySuccess.
    ''' </summary>
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub btnKeep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKeep.Click
        _Action = Action.Keep
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        _Action = Action.Delete
        Me.Close()
    End Sub
End Class
End Namespace
