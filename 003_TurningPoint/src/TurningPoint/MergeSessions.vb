' Shows one reused merge dialog modally, with the given session preselected. It returns the
' session the dialog generated when the user confirms, or Nothing on any other result.
Imports Lorvonia.Repository

Namespace TurningPoint
Public Module MergeSessions

    Private _instance As frmMergeSessions
    Friend Const DefaultMergeSeatCount As Int32 = 100000

    Public Function ShowMergeSessions(selectedSession As TTSessionInfo) As TTSessionInfo
        TTLog.LogTrace(TTLog.LogEventType.BusinessEvent)
        ' A new form is built only when none exists yet or the last one was disposed.
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New frmMergeSessions
        End If

        _instance.SetSelected(selectedSession)

        If _instance.ShowDialog() = DialogResult.OK Then
            Dim createdSession = _instance.GetGenerated()
            _instance.Close()
            Return createdSession
        Else
            Return Nothing
        End If
    End Function

End Module
End Namespace
