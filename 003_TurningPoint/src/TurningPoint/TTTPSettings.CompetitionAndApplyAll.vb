' Keeps the shared settings object g_oSettings in step with this settings panel, and sends single
' settings out to be applied everywhere. Each checkbox or combo box change handler turns the
' control's state into a settings value and writes it into g_oSettings at once. Each "apply all"
' button reads its value back from g_oSettings, not from the control, and passes it with a fixed
' key string through ApplyAll to g_oSettings.RaiseApplyAll. So a value only reaches apply-all
' after a change handler or LoadSettings has stored it. RestoreDefaults reloads the panel from a
' new TCSettings, and the ScrollToControl override stops the panel jumping when a TTGroupBox takes
' focus.
Imports Turning.TTSessionLibrary
Imports TPCountdownType = PPTAddInShowbar.iTTTPSettings.TPCountdownType, ResponseWareRendering = PPTAddInShowbar.iTTTPSettings.ResponseWareRendering
Imports TurningPoint
Imports TTUI

Namespace TurningPoint
Partial Class TTTPSettings
    Inherits System.Windows.Forms.UserControl

    Implements iTTSettingsControl

    ''' <summary>
    ''' The checked state is stored at once; btnApplyAll_CorrectOnly later sends this stored value.
    ''' </summary>
    Private Sub chkDisplayCorrectRespondersOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayCorrectRespondersOnly.CheckedChanged
        g_oSettings.DisplayCorrectRespondersOnly = chkDisplayCorrectRespondersOnly.Checked
    End Sub

    ''' <summary>
    ''' The list position maps to a display mode: 0 is IDAndName, 1 is Name, 2 is ID. The item order
    ''' in the combo box must match this mapping. Any other index, such as -1 when the selection is
    ''' cleared, matches no case and leaves the previous value in place.
    ''' </summary>
    Private Sub cboParticipantInfo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboParticipantInfo.SelectedIndexChanged
        Select Case cboParticipantInfo.SelectedIndex
            Case 0
                g_oSettings.ParticipantInfo_FastestResponders = TTParticipantDisplay.IDAndName
            Case 1
                g_oSettings.ParticipantInfo_FastestResponders = TTParticipantDisplay.Name
            Case 2
                g_oSettings.ParticipantInfo_FastestResponders = TTParticipantDisplay.ID
        End Select
    End Sub

    ''' <summary>
    ''' CInt converts the selected item, so an item "10" stores 10. With no selection, SelectedItem
    ''' is Nothing and CInt gives 0. An item that is not numeric throws an InvalidCastException.
    ''' </summary>
    Private Sub cboParticipantCount_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboParticipantCount.SelectedIndexChanged
        g_oSettings.ParticipantCount_FastestResponders = CInt(cboParticipantCount.SelectedItem)
    End Sub

    ''' <summary>
    ''' This uses the same index mapping as the fastest-responders list, but writes to the
    ''' participant-scores setting.
    ''' </summary>
    Private Sub cboParticipantInfo_ParticipantScores_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboParticipantInfo_ParticipantScores.SelectedIndexChanged
        Select Case cboParticipantInfo_ParticipantScores.SelectedIndex
            Case 0
                g_oSettings.ParticipantInfo_ParticipantScores = TTParticipantDisplay.IDAndName
            Case 1
                g_oSettings.ParticipantInfo_ParticipantScores = TTParticipantDisplay.Name
            Case 2
                g_oSettings.ParticipantInfo_ParticipantScores = TTParticipantDisplay.ID
        End Select
    End Sub

    ''' <summary>
    ''' This converts the same way as the fastest-responders count: Nothing gives 0 and text that is
    ''' not numeric throws.
    ''' </summary>
    Private Sub cboParticipantCount_ParticipantScores_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboParticipantCount_ParticipantScores.SelectedIndexChanged
        g_oSettings.ParticipantCount_ParticipantScores = CInt(cboParticipantCount_ParticipantScores.SelectedItem)
    End Sub

    ''' <summary>
    ''' Index 0 stores AllQuestions and index 1 stores GameQuestionsOnly. Any other index leaves the
    ''' stored value unchanged.
    ''' </summary>
    Private Sub cboScoreCalculation_ParticipantScores_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboScoreCalculation_ParticipantScores.SelectedIndexChanged
        Select Case cboScoreCalculation_ParticipantScores.SelectedIndex
            Case 0
                g_oSettings.ScoreCalculation_ParticipantScores = TTScoreCalculation.AllQuestions
            Case 1
                g_oSettings.ScoreCalculation_ParticipantScores = TTScoreCalculation.GameQuestionsOnly
        End Select
    End Sub

    ''' <summary>
    ''' The selected item goes through CInt, so no selection stores 0.
    ''' </summary>
    Private Sub cboTeamDisplayCount_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboTeamDisplayCount.SelectedIndexChanged
        g_oSettings.TeamDisplayCount = CInt(cboTeamDisplayCount.SelectedItem)
    End Sub

    ''' <summary>
    ''' The checked state is stored directly and later sent by btnApplyAll_TeamInclude.
    ''' </summary>
    Private Sub chkIncludeNegativePointTeams_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeNegativePointTeams.CheckedChanged
        g_oSettings.IncludeTeamsWithNegativePoints = chkIncludeNegativePointTeams.Checked
    End Sub

    ''' <summary>
    ''' This uses the same two-way mapping as the participant score calculation, so the item order
    ''' in both combo boxes must agree.
    ''' </summary>
    Private Sub cboScoreCalculation_TeamScores_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboScoreCalculation_TeamScores.SelectedIndexChanged
        Select Case cboScoreCalculation_TeamScores.SelectedIndex
            Case 0
                g_oSettings.ScoreCalculation_TeamScores = TTScoreCalculation.AllQuestions
            Case 1
                g_oSettings.ScoreCalculation_TeamScores = TTScoreCalculation.GameQuestionsOnly
        End Select
    End Sub

    ''' <summary>
    ''' The durations are not evenly spaced, so each index needs its own case and the value can't be
    ''' worked out from the index. For example, index 5 is 30 seconds, not 25. An index outside 0 to
    ''' 5 leaves the timer unchanged.
    ''' </summary>
    Private Sub cboCountdownTimer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCountdownTimer.SelectedIndexChanged
        Select Case cboCountdownTimer.SelectedIndex
            Case 0 'Do not show
                g_oSettings.CountdownTimer = TPCountdownType.None
            Case 1 '5 secs
                g_oSettings.CountdownTimer = TPCountdownType._5Secs
            Case 2 '10 secs
                g_oSettings.CountdownTimer = TPCountdownType._10Secs
            Case 3 '15 secs
                g_oSettings.CountdownTimer = TPCountdownType._15Secs
            Case 4 '20 secs
                g_oSettings.CountdownTimer = TPCountdownType._20Secs
            Case 5 '30 secs
                g_oSettings.CountdownTimer = TPCountdownType._30Secs
        End Select
    End Sub

    Private Sub gbxQuestions_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbxQuestions.Enter

    End Sub

    Private Sub cpFirstResponse_Load(sender As Object, e As EventArgs) Handles cpFirstResponse.Load

    End Sub

    Private Sub cpStartingCell_Load(sender As Object, e As EventArgs) Handles cpStartingCell.Load

    End Sub

    Private Sub lblStartingCellColor_Click(sender As Object, e As EventArgs) Handles lblStartingCellColor.Click

    End Sub

    ''' <summary>
    ''' Every apply-all button goes through this method. Message names the setting and Data carries
    ''' its current value, converted to String to fit this parameter.
    ''' </summary>
    Private Sub ApplyAll(ByVal Message As String, ByVal Data As String)
        g_oSettings.RaiseApplyAll(Message, Data)
    End Sub

    ''' <summary>
    ''' Each key string is written out by hand and isn't built from the property name. The receiver
    ''' of RaiseApplyAll matches on the exact text, so renaming a property doesn't change its key.
    ''' </summary>
    Private Sub btnApplyAll_ChartLabels_Click(sender As Object, e As EventArgs) Handles btnApplyAll_ChartLabels.Click
        ApplyAll("TPChartLabelFormat", g_oSettings.TPChartLabelFormat)
    End Sub

    Private Sub btnApplyAll_ChartValues_Click(sender As Object, e As EventArgs) Handles btnApplyAll_ChartValues.Click
        ApplyAll("TPChartValueFormat", g_oSettings.TPChartValueFormat)
    End Sub

    Private Sub btnApplyAll_ShowResults_Click(sender As Object, e As EventArgs) Handles btnApplyAll_ShowResults.Click
        ApplyAll("TPShowResults", g_oSettings.TPShowResults)
    End Sub

    Private Sub btnApplyAll_AutoFormatCharts_Click(sender As Object, e As EventArgs) Handles btnApplyAll_AutoFormatCharts.Click
        ApplyAll("TPAutoFormatChart", g_oSettings.TPAutoFormatChart)
    End Sub

    Private Sub btnApplyAll_FirstResponse_Click(sender As Object, e As EventArgs) Handles btnApplyAll_FirstResponse.Click
        ' The key has a TP prefix but the property name doesn't, so key and property can't be
        ' swapped for one another.
        ApplyAll("TPAcceptFirstResponseOnly", g_oSettings.AcceptFirstResponseOnly)
    End Sub

    Private Sub btnApplyAll_BulletFormat_Click(sender As Object, e As EventArgs) Handles btnApplyAll_BulletFormat.Click
        ApplyAll("TPDefaultBulletStyle", g_oSettings.DefaultBulletStyle)
    End Sub

    Private Sub btnApplyAll_AutoAdvance_Click(sender As Object, e As EventArgs) Handles btnApplyAll_AutoAdvance.Click
        ' This key has no TP prefix, unlike most keys here; the same goes for the auto-open,
        ' countdown-sound and prompt keys.
        ApplyAll("AutoAdvanceAfterObjects", g_oSettings.AutoAdvanceAfterObjects)
    End Sub

    Private Sub btnApplyAll_AutoOpen_Click(sender As Object, e As EventArgs) Handles btnApplyAll_AutoOpen.Click
        ApplyAll("AutoOpenPolling", g_oSettings.AutoOpenPolling)
    End Sub

    Private Sub btnApplyAll_CountdownSeconds_Click(sender As Object, e As EventArgs) Handles btnApplyAll_CountdownSeconds.Click
        ApplyAll("TPDefaultCountdownTime", g_oSettings.DefaultCountdownTime)
    End Sub

    Private Sub btnApplyAll_CountdownSound_Click(sender As Object, e As EventArgs) Handles btnApplyAll_CountdownSound.Click
        ' The stored sound is sent as it is, including after btnClearSound has emptied it.
        ApplyAll("CountdownSound", g_oSettings.CountdownSound)
    End Sub

    Private Sub btnApplyAll_CorrectPoints_Click(sender As Object, e As EventArgs) Handles btnApplyAll_CorrectPoints.Click
        ApplyAll("TPDefaultCorrectPointValue", g_oSettings.DefaultCorrectPointValue)
    End Sub

    Private Sub btnApplyAll_IncorrectPoints_Click(sender As Object, e As EventArgs) Handles btnApplyAll_IncorrectPoints.Click
        ApplyAll("TPDefaultIncorrectPointValue", g_oSettings.DefaultIncorrectPointValue)
    End Sub

    Private Sub btnApplyAll_Prompts_Click(sender As Object, e As EventArgs) Handles btnApplyAll_Prompts.Click
        ApplyAll("PromptMessage", g_oSettings.PromptMessage)
    End Sub

    Private Sub btnApplyAll_CorrectOnly_Click(sender As Object, e As EventArgs) Handles btnApplyAll_CorrectOnly.Click
        ApplyAll("TPDisplayCorrectRespondersOnly", g_oSettings.DisplayCorrectRespondersOnly)
    End Sub

    Private Sub btnApplyAll_FastestPartInfo_Click(sender As Object, e As EventArgs) Handles btnApplyAll_FastestPartInfo.Click
        ApplyAll("TPParticipantInfo_FastestResponders", g_oSettings.ParticipantInfo_FastestResponders)
    End Sub

    Private Sub btnApplyAll_FastestPartCount_Click(sender As Object, e As EventArgs) Handles btnApplyAll_FastestPartCount.Click
        ' The count sent is the integer stored by cboParticipantCount, which is 0 if nothing was
        ' selected.
        ApplyAll("TPParticipantCount_FastestResponders", g_oSettings.ParticipantCount_FastestResponders)
    End Sub

    Private Sub btnApplyAll_PartScorePartInfo_Click(sender As Object, e As EventArgs) Handles btnApplyAll_PartScorePartInfo.Click
        ApplyAll("TPParticipantInfo_ParticipantScores", g_oSettings.ParticipantInfo_ParticipantScores)
    End Sub

    Private Sub btnApplyAll_PartScorePartCount_Click(sender As Object, e As EventArgs) Handles btnApplyAll_PartScorePartCount.Click
        ApplyAll("TPParticipantCount_ParticipantScores", g_oSettings.ParticipantCount_ParticipantScores)
    End Sub

    Private Sub btnApplyAll_PartScoreCalc_Click(sender As Object, e As EventArgs) Handles btnApplyAll_PartScoreCalc.Click
        ApplyAll("TPScoreCalculation_ParticipantScores", g_oSettings.ScoreCalculation_ParticipantScores)
    End Sub

    Private Sub btnApplyAll_TeamCount_Click(sender As Object, e As EventArgs) Handles btnApplyAll_TeamCount.Click
        ApplyAll("TPTeamDisplayCount", g_oSettings.TeamDisplayCount)
    End Sub

    Private Sub btnApplyAll_TeamInclude_Click(sender As Object, e As EventArgs) Handles btnApplyAll_TeamInclude.Click
        ApplyAll("TPIncludeTeamsWithNegativePoints", g_oSettings.IncludeTeamsWithNegativePoints)
    End Sub

    Private Sub btnApplyAll_TeamScoreCalc_Click(sender As Object, e As EventArgs) Handles btnApplyAll_TeamScoreCalc.Click
        ApplyAll("TPScoreCalculation_TeamScores", g_oSettings.ScoreCalculation_TeamScores)
    End Sub

    Private Sub btnApplyAll_AnimatedImage_Click(sender As Object, e As EventArgs) Handles btnApplyAll_AnimatedImage.Click
        ApplyAll("TPAnimatedImage", g_oSettings.AnimatedImage)
    End Sub


    ''' <summary>
    ''' The defaults are whatever a newly built TCSettings holds. LoadSettings then pushes them into
    ''' the panel.
    ''' </summary>
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        Dim TCset As New TCSettings
        LoadSettings(TCset)
    End Sub

    'Editted this method because when a GroupBox got focus, the code would automatically change scroll position if control height is bigger than window panel 
    Protected Overrides Function ScrollToControl(activeControl As Control) As Point
        ' For a TTGroupBox, returning the current AutoScrollPosition tells the container to stay
        ' where it is. Every other control gets the base behaviour, which scrolls it into view.
        Dim originalScrollPosition As Point
        If TypeOf activeControl Is TTGroupBox Then
            originalScrollPosition = AutoScrollPosition
        Else
            originalScrollPosition = MyBase.ScrollToControl(activeControl)
        End If
        Return originalScrollPosition
    End Function

    ''' <summary>
    ''' The checked state is written straight into the shared settings.
    ''' </summary>
    Private Sub chkIncludeNonResponders_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeNonResponders.CheckedChanged
        g_oSettings.IncludeNonResponders = chkIncludeNonResponders.Checked
    End Sub

    ''' <summary>
    ''' This writes the same setting that btnApplyAll_AutoFormatCharts later sends.
    ''' </summary>
    Private Sub chkAutoFormatChart_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoFormatChart.CheckedChanged
        g_oSettings.TPAutoFormatChart = chkAutoFormatChart.Checked
    End Sub

    ''' <summary>
    ''' The text box and the stored value are cleared together so they stay in step. Clearing only
    ''' one would let the panel show a sound that differs from the setting.
    ''' </summary>
    Private Sub btnClearSound_Click(sender As Object, e As EventArgs) Handles btnClearSound.Click
        txtCountdownSound.Text = ""
        g_oSettings.CountdownSound = ""
    End Sub

    ''' <summary>
    ''' The checked state is stored with no further checks.
    ''' </summary>
    Private Sub chkOpenConnectionInfoOnPresentationStart_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpenConnectionInfoOnPresentationStart.CheckedChanged
        g_oSettings.OpenConnectionInfoOnPresentationStart = chkOpenConnectionInfoOnPresentationStart.Checked
    End Sub

    Private Sub cboResponseRender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseRender.SelectedIndexChanged
        ' The index is cast straight to ResponseWareRendering, so the item order must follow the
        ' enum's underlying values. CType doesn't check the range, so an index of -1 becomes the
        ' enum value -1 without an error.
        g_oSettings.ResponseWareRender = CType(cboResponseRender.SelectedIndex, ResponseWareRendering)
    End Sub

    Private Sub cboSendNonPollingSlides_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSendNonPollingSlides.SelectedIndexChanged
        ' Only index 0 stores True. Every other index, including -1 with no selection, stores
        ' False.
        g_oSettings.SendNonPollingSlides = (cboSendNonPollingSlides.SelectedIndex = 0)
    End Sub

End Class
End Namespace
