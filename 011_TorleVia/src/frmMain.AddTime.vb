Partial Public Class frmMain

    ''' <summary>Lengthens a running duration by Length minutes; a test without one is left as it is.</summary>
    Private Sub AddTime(Optional ByVal Length As Integer = 1)
        If Not oTestDuration = Nothing Then
            oTestDuration = oTestDuration.Add(New TimeSpan(0, Length, 0))
            Me.CalculateTimeRemaining()
        End If
    End Sub

End Class
