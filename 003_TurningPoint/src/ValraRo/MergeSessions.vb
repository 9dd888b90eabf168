' Shows one reused merge dialog modally for the given session and returns the session it
' generates, or Nothing unless the dialog ends with OK.
Option Explicit On
Option Strict On

Namespace ValraRo
Public Module MergeSessions

    Dim oForm As frmMergeSessions

    Public Function ShowMergeSessions(ByVal oSelected As Lorvonia.Repository.TTSessionInfo) As Lorvonia.Repository.TTSessionInfo

        If oForm Is Nothing OrElse oForm.IsDisposed Then
            oForm = New frmMergeSessions
        End If

        oForm.SetSelected(oSelected)
        
        If oForm.ShowDialog() = DialogResult.OK Then
            Dim oReturn = oForm.GetGenerated()
            oForm.Close()
            Return oReturn
        End If
        ' Cancel or any other non-OK result ends here.
        Return Nothing

    End Function

End Module
End Namespace
