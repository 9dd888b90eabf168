Partial Public Class frmTimer

    Private Sub rdoDuration_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If rdoDuration.Checked Then
            ToggleEndTimeEnabled(False)
            ToggleDurationEnabled(True)
        End If
    End Sub

    Private Sub rdoEndTime_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If rdoEndTime.Checked Then
            ' With no end time yet (or one already past) the earliest allowed one is offered.
            If oTempEndTime < dtTime.MinDate Then oTempEndTime = dtTime.MinDate
            ToggleDurationEnabled(False)
            ToggleEndTimeEnabled(True)
        End If
    End Sub

    ''' <summary>
    ''' Takes the chosen timer as the test's: a duration of hours and minutes (zero means none), an
    ''' end time, or no timer; the choice is kept as this session's time limit.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim iHours As Integer = CInt(Val(txtHours.Text)), iMinutes As Integer = CInt(Val(txtMinutes.Text))
        oTestDuration = Nothing
        oTestEndTime = Nothing
        If rdoDuration.Checked Then
            oTestDuration = New TimeSpan(iHours, iMinutes, 0)
            m_LocalSettings.TimeLimit = ITTTKSettings.TimeLimit.SetDuration
        ElseIf rdoEndTime.Checked Then
            oTestEndTime = dtTime.Value
            m_LocalSettings.TimeLimit = ITTTKSettings.TimeLimit.SetEndTime
        Else
            m_LocalSettings.TimeLimit = ITTTKSettings.TimeLimit.None
        End If
        m_LocalSettings.Hours = iHours
        m_LocalSettings.Minutes = iMinutes
        m_LocalSettings.EndTime = dtTime.Value
        bTimerSet = True
        bUserCommitted = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
