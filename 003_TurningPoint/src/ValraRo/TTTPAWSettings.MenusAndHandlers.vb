' Fills the option lists of this settings control's combo boxes and copies each control change
' into the shared g_oSettings object. The Initialize methods add items in a fixed order, and the
' SelectedIndexChanged handlers turn the selected position back into an enum value, so item order
' and Case numbers must stay in step. Numeric lists hold the Integer itself as the item, so their
' handlers read SelectedItem rather than the index. Only the chart color handlers check m_Ready;
' all other handlers write whenever their control changes, including changes made from code.
' RestoreDefaults reloads the controls from a new TCSettings, and ScrollToControl stops group
' boxes from scrolling the view.
Imports Turning.TTSessionLibrary

Namespace ValraRo
Partial Public Class TTTPAWSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

    ''' <summary>
    ''' Item positions are the contract with cboChartValue_SelectedIndexChanged: 0 is Count, 1 is
    ''' Whole, 2 is Rounded, 3 is Precise. The percent labels show how many decimal places each
    ''' format uses, so inserting an item here shifts every later mapping.
    ''' </summary>
    Private Sub InitializeChartValueMenu()
        cboChartValue.Items.Add("Response Count")
        cboChartValue.Items.Add("0%")
        cboChartValue.Items.Add("0.0%")
        cboChartValue.Items.Add("0.00%")
    End Sub

    ''' <summary>
    ''' Index 0 maps to Bar2D and index 1 to Bar3D in cboDefaultChartType_SelectedIndexChanged, so
    ''' the order here must match.
    ''' </summary>
    Private Sub InitializeDefaultChartTypeMenu()
        cboDefaultChartType.Items.Add("2D Bar Chart")
        cboDefaultChartType.Items.Add("3D Bar Chart")
    End Sub

    ''' <summary>
    ''' The order must match the handler's Case list: 0 is Devices, 1 is Responses, 2 is
    ''' Participants.
    ''' </summary>
    Private Sub InitializeResponseDivisorMenu()
        cboResponseDivisor.Items.Add("Devices")
        cboResponseDivisor.Items.Add("Responses")
        cboResponseDivisor.Items.Add("Participants")
    End Sub

    ''' <summary>
    ''' Both combo boxes get the same three items in the same order. Their handlers both map 0 to
    ''' ParticipantName, 1 to ParticipantDeviceID and 2 to ParticipantUserID, so the two lists must
    ''' change together.
    ''' </summary>
    Private Sub InitializeParticipantInfoMenus()
        cboParticipantInfo.Items.Add("Name")
        cboParticipantInfo.Items.Add("Device ID")
        cboParticipantInfo.Items.Add("User ID")
        cboParticipantInfo_ParticipantScores.Items.Add("Name")
        cboParticipantInfo_ParticipantScores.Items.Add("Device ID")
        cboParticipantInfo_ParticipantScores.Items.Add("User ID")
    End Sub

    ''' <summary>
    ''' The items are boxed Integers 1 to 20, so index i holds i + 1 (index 4 holds 5). Both combos
    ''' get identical lists, and their handlers cast SelectedItem, so the stored count is the number
    ''' shown, not the index.
    ''' </summary>
    Private Sub InitializeParticipantCountMenus()
        For i As Integer = 1 To 20
            cboParticipantCount.Items.Add(i)
            cboParticipantCount_ParticipantScores.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' Both lists use the same order: "Cumulative" at 0 maps to Cumulative, and "Single" at 1 maps
    ''' to IndividualQuestion.
    ''' </summary>
    Private Sub InitializeScoreCalculationMenus()
        cboScoreCalculation_ParticipantScores.Items.Add("Cumulative")
        cboScoreCalculation_ParticipantScores.Items.Add("Single")
        cboScoreCalculation_TeamScores.Items.Add("Cumulative")
        cboScoreCalculation_TeamScores.Items.Add("Single")
    End Sub

    ''' <summary>
    ''' Adds 20 Integer items, 1 to 20. cboTeamDisplayCount_SelectedIndexChanged stores the selected
    ''' item, so choosing index 0 stores 1.
    ''' </summary>
    Private Sub InitializeTeamDisplayCountMenu()
        For i As Integer = 1 To 20
            cboTeamDisplayCount.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' Adds nine Integer items, 2 to 10, so index 0 holds 2 and index 8 holds 10. The handler
    ''' stores the item, never the index.
    ''' </summary>
    Private Sub InitializeQuickPollAnswersMenu()
        For i As Integer = 2 To 10
            cboQuickPollAnswers.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' Adds Integer items 2 to 10, the same range as the quick poll answer list.
    ''' </summary>
    Private Sub InitializeRotationIntervalMenu()
        For i As Integer = 2 To 10
            cboRotationInterval.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' Adds 41 Integer items, font sizes 8 through 48 inclusive.
    ''' </summary>
    Private Sub InitializeResponseGridFontSizeMenu()
        For i As Integer = 8 To 48
            cboResponseGridFontSize.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' The lists come from TCSettings. The family handler reads the selection with CStr and the
    ''' size handler with CInt, so each returned item must convert to those types.
    ''' </summary>
    Private Sub InitializeQuickPollFontMenus()
        cboQuickPollFontFamily.Items.AddRange(TCSettings.GetFontFamilies())
        cboQuickPollFontSize.Items.AddRange(TCSettings.GetFontSizes())
    End Sub

    ''' <summary>
    ''' Item order decides the bullet style: 0 is LetterUpper, 1 is LetterLower, 2 is
    ''' NumberOneBased, 3 is NumberZeroBased. The handler matches by index, not by text, so the
    ''' strings can change but their order cannot.
    ''' </summary>
    Private Sub InitializeBulletFormatMenu()
        cboBulletFormat.Items.AddRange(New Object() {"A, B, C, D", "a, b, c, d", "1, 2, 3, 4", "0, 1, 2, 3"})
    End Sub

    ''' <summary>
    ''' Adds Integer items 2 to 10. The handler copies the chosen item into DefaultResponseLimit.
    ''' This combo is enabled only while multiple responses are turned on.
    ''' </summary>
    Private Sub InitializeNumberOfResponsesMenu()
        For i As Integer = 2 To 10
            cboNumberOfResponses.Items.Add(i)
        Next
    End Sub

#Region "General Settings"
#Region "Chart Colors"
    ''' <summary>
    ''' Each of the ten pickers writes its own slot, 0 to 9, of AWChartColors. The write happens
    ''' only while m_Ready is True, so a color change raised while m_Ready is False is not copied
    ''' into the settings.
    ''' </summary>
    Private Sub cpChartColor1_ColorChanged() Handles cpChartColor1.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(0) = cpChartColor1.Color
    End Sub
    Private Sub cpChartColor2_ColorChanged() Handles cpChartColor2.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(1) = cpChartColor2.Color
    End Sub
    Private Sub cpChartColor3_ColorChanged() Handles cpChartColor3.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(2) = cpChartColor3.Color
    End Sub
    Private Sub cpChartColor4_ColorChanged() Handles cpChartColor4.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(3) = cpChartColor4.Color
    End Sub
    Private Sub cpChartColor5_ColorChanged() Handles cpChartColor5.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(4) = cpChartColor5.Color
    End Sub
    Private Sub cpChartColor6_ColorChanged() Handles cpChartColor6.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(5) = cpChartColor6.Color
    End Sub
    Private Sub cpChartColor7_ColorChanged() Handles cpChartColor7.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(6) = cpChartColor7.Color
    End Sub
    Private Sub cpChartColor8_ColorChanged() Handles cpChartColor8.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(7) = cpChartColor8.Color
    End Sub
    Private Sub cpChartColor9_ColorChanged() Handles cpChartColor9.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(8) = cpChartColor9.Color
    End Sub
    Private Sub cpChartColor10_ColorChanged() Handles cpChartColor10.ColorChanged
        If m_Ready Then g_oSettings.AWChartColors(9) = cpChartColor10.Color
    End Sub
#End Region
#Region "Chart Value"
    Private Sub cboChartValue_SelectedIndexChanged(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
        Handles cboChartValue.SelectedIndexChanged
        ' A SelectedIndex of -1 (no selection) or any index past 3 matches no Case and leaves the
        ' format as it was.
        Select Case cboChartValue.SelectedIndex
            Case 0
                g_oSettings.AWChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.Count
            Case 1
                g_oSettings.AWChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.Whole
            Case 2
                g_oSettings.AWChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.Rounded
            Case 3
                g_oSettings.AWChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.Precise
        End Select
    End Sub
#End Region
#Region "Chart Labels"
    Private Sub cboChartLabels_SelectedIndexChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) _
        Handles cboChartLabels.SelectedIndexChanged
        ' Index 0 stores Text and index 1 stores Value. Any other index, including -1, changes
        ' nothing.
        Select Case cboChartLabels.SelectedIndex
            Case 0
                g_oSettings.AWChartLabelFormat = TTChart.ITTChartSettings.LabelFormat.Text
            Case 1
                g_oSettings.AWChartLabelFormat = TTChart.ITTChartSettings.LabelFormat.Value
        End Select
    End Sub
#End Region
#Region "Default Chart Type"
    Private Sub cboDefaultChartType_SelectedIndexChanged(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
        Handles cboDefaultChartType.SelectedIndexChanged
        ' Unmatched indexes, such as -1 when the selection is cleared, leave AWChartType
        ' unchanged.
        Select Case cboDefaultChartType.SelectedIndex
            Case 0
                g_oSettings.AWChartType = TTChart.ITTChartSettings.TTChartType.Bar2D
            Case 1
                g_oSettings.AWChartType = TTChart.ITTChartSettings.TTChartType.Bar3D
        End Select
    End Sub
#End Region
#Region "Response Divisor"
    Private Sub cboResponseDivisor_SelectedIndexChanged(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) _
        Handles cboResponseDivisor.SelectedIndexChanged
        ' The divisor is stored as an enum taken from the position, so the item order set in
        ' InitializeResponseDivisorMenu must stay in step with these cases.
        Select Case cboResponseDivisor.SelectedIndex
            Case 0
                g_oSettings.AWResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.Devices
            Case 1
                g_oSettings.AWResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.Responses
            Case 2
                g_oSettings.AWResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.Participants
        End Select
    End Sub
#End Region
#Region "Show Results in Presentation Window"
    Private Sub chkShowResults_CheckedChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
        Handles chkShowResults.CheckedChanged
        ' Like the other check box handlers, this has no m_Ready guard, so setting Checked from
        ' code also writes the setting.
        g_oSettings.AWShowResults = chkShowResults.Checked
    End Sub
#End Region
#Region "Display Correct Responder Information Only"
    Private Sub chkDisplayCorrectRespondersOnly_CheckedChanged(ByVal sender As System.Object, _
                                                               ByVal e As System.EventArgs) _
        Handles chkDisplayCorrectRespondersOnly.CheckedChanged
        g_oSettings.DisplayCorrectRespondersOnly = chkDisplayCorrectRespondersOnly.Checked
    End Sub
#End Region
#Region "Participant Info"
    Private Sub cboParticipantInfo_SelectedIndexChanged(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) _
        Handles cboParticipantInfo.SelectedIndexChanged
        ' This writes the fastest-responders setting. The participant scores combo uses the same
        ' mapping but its own setting.
        Select Case cboParticipantInfo.SelectedIndex
            Case 0 ' Name
                g_oSettings.ParticipantInfo_FastestResponders = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo.ParticipantName
            Case 1 ' Device ID
                g_oSettings.ParticipantInfo_FastestResponders = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo.ParticipantDeviceID
            Case 2 ' User ID
                g_oSettings.ParticipantInfo_FastestResponders = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo.ParticipantUserID
        End Select
    End Sub
#End Region
#Region "Participant Count"
    Private Sub cboParticipantCount_SelectedIndexChanged(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
        Handles cboParticipantCount.SelectedIndexChanged
        ' CType on the selected Integer item gives the number shown. If the selection is cleared,
        ' SelectedItem is Nothing and the conversion yields 0, which is then stored.
        g_oSettings.ParticipantCount_FastestResponders = CType(cboParticipantCount.SelectedItem, Integer)
    End Sub
#End Region
#End Region
#Region "Participant Scores"
    Private Sub cboParticipantInfo_ParticipantScores_SelectedIndexChanged(ByVal sender As System.Object, _
                                                                          ByVal e As System.EventArgs) _
        Handles cboParticipantInfo_ParticipantScores.SelectedIndexChanged
        ' The mapping is the same as for the fastest responders list but is kept in
        ' ParticipantInfo_ParticipantScores, so the two can differ.
        Select Case cboParticipantInfo_ParticipantScores.SelectedIndex
            Case 0 ' Name
                g_oSettings.ParticipantInfo_ParticipantScores = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo.ParticipantName
            Case 1 ' Device ID
                g_oSettings.ParticipantInfo_ParticipantScores = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo.ParticipantDeviceID
            Case 2 ' User ID
                g_oSettings.ParticipantInfo_ParticipantScores = TurningPoint_Anywhere.iTTTPAWSettings.TTParticipantInfo.ParticipantUserID
        End Select
    End Sub

    Private Sub cboParticipantCount_ParticipantScores_SelectedIndexChanged(ByVal sender As System.Object, _
                                                                           ByVal e As System.EventArgs) _
        Handles cboParticipantCount_ParticipantScores.SelectedIndexChanged
        ' The same conversion rules as the fastest-responders count apply: the shown number is
        ' stored, and a cleared selection stores 0.
        g_oSettings.ParticipantCount_ParticipantScores = CType(cboParticipantCount_ParticipantScores.SelectedItem, Integer)
    End Sub

    Private Sub cboScoreCalculation_ParticipantScores_SelectedIndexChanged(ByVal sender As System.Object, _
                                                                            ByVal e As System.EventArgs) _
        Handles cboScoreCalculation_ParticipantScores.SelectedIndexChanged
        ' The visible "Single" choice is stored as IndividualQuestion. Other indexes leave the
        ' setting unchanged.
        Select Case cboScoreCalculation_ParticipantScores.SelectedIndex
            Case 0 ' Cumulative
                g_oSettings.ScoreCalculation_ParticipantScores = TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation.Cumulative
            Case 1 ' Single
                g_oSettings.ScoreCalculation_ParticipantScores = TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation.IndividualQuestion
        End Select
    End Sub
#End Region
#Region "Team Scores"
    Private Sub cboTeamDisplayCount_SelectedIndexChanged(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
        Handles cboTeamDisplayCount.SelectedIndexChanged
        ' Stores the selected number from 1 to 20. With no selection, the Nothing item converts to
        ' 0.
        g_oSettings.TeamDisplayCount = CType(cboTeamDisplayCount.SelectedItem, Integer)
    End Sub


    Private Sub chkIncludeNegativePointTeams_CheckedChanged(ByVal sender As System.Object, _
                                                            ByVal e As System.EventArgs) _
        Handles chkIncludeNegativePointTeams.CheckedChanged
        ' The check box state goes into IncludeTeamPointsLessThanOne.
        g_oSettings.IncludeTeamPointsLessThanOne = chkIncludeNegativePointTeams.Checked
    End Sub

    Private Sub cboScoreCalculation_TeamScores_SelectedIndexChanged(ByVal sender As System.Object, _
                                                                    ByVal e As System.EventArgs) _
        Handles cboScoreCalculation_TeamScores.SelectedIndexChanged
        ' This is separate from the participant scores setting even though both lists hold the
        ' same two choices.
        Select Case cboScoreCalculation_TeamScores.SelectedIndex
            Case 0 ' Cumulative
                g_oSettings.ScoreCalculation_TeamScores = TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation.Cumulative
            Case 1 ' Single
                g_oSettings.ScoreCalculation_TeamScores = TurningPoint_Anywhere.iTTTPAWSettings.TTScoreCalculation.IndividualQuestion
        End Select
    End Sub
#End Region
#Region "Question Types"
#Region "Quiz Questions"
    Private Sub chkAcceptFirstResponseOnly_CheckedChanged(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs) _
        Handles chkAcceptFirstResponseOnly.CheckedChanged
        ' The state is copied straight into AcceptFirstResponseOnly. No other control is enabled
        ' or disabled by it.
        g_oSettings.AcceptFirstResponseOnly = chkAcceptFirstResponseOnly.Checked
    End Sub
#End Region
#Region "Countdown Timer"
    Private Sub chkCountdownTimer_CheckedChanged(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
        Handles chkCountdownTimer.CheckedChanged
        ' This only turns the timer on or off. The duration comes from txtCountdownTime, which is
        ' stored on its own when focus leaves that box.
        g_oSettings.CountdownTimer = chkCountdownTimer.Checked
    End Sub
    Private Sub txtCountdownTime_LostFocus(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) _
        Handles txtCountdownTime.LostFocus
        ' This runs on LostFocus, so typed text reaches the settings only when focus leaves the
        ' box. Empty or non-numeric text leaves the setting unchanged; the conversion rounds
        ' fractions to even, so "30.5" gives 30 and "31.5" gives 32.
        If IsNumeric(txtCountdownTime.Text) Then g_oSettings.DefaultCountdownTime = CType(txtCountdownTime.Text, Integer)
    End Sub
#End Region
#Region "Point Values"
    Private Sub txtCorrectPointValue_LostFocus(ByVal sender As Object, _
                                              ByVal e As System.EventArgs) _
        Handles txtCorrectPointValue.LostFocus
        ' The Double conversion uses the current culture, so whether "1,5" or "1.5" means one and
        ' a half depends on the regional settings. Empty or non-numeric text leaves it unchanged.
        If IsNumeric(txtCorrectPointValue.Text) Then g_oSettings.DefaultCorrectPointValue = CType(txtCorrectPointValue.Text, Double)
    End Sub

    Private Sub txtIncorrectPointValue_LostFocus(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) _
        Handles txtIncorrectPointValue.LostFocus
        ' This follows the same rules as the correct point value. Text such as "-2" passes
        ' IsNumeric, so negative values are stored as typed.
        If IsNumeric(txtIncorrectPointValue.Text) Then g_oSettings.DefaultIncorrectPointValue = CType(txtIncorrectPointValue.Text, Double)
    End Sub
#End Region
#Region "Quick Polls"
    Private Sub cboQuickPollAnswers_SelectedIndexChanged(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
        Handles cboQuickPollAnswers.SelectedIndexChanged
        ' Stores the chosen answer count, from 2 to 10.
        g_oSettings.DefaultAnswersCount = CType(cboQuickPollAnswers.SelectedItem, Integer)
    End Sub
    Private Sub cboQuickPollFontFamily_SelectedIndexChanged(ByVal sender As System.Object, _
                                                            ByVal e As System.EventArgs) _
        Handles cboQuickPollFontFamily.SelectedIndexChanged
        ' The selected family item is stored as a string, so its text must be what later code uses
        ' to look up the font.
        g_oSettings.QuickPollFontFamily = CStr(cboQuickPollFontFamily.SelectedItem)
    End Sub
    Private Sub cboQuickPollFontSize_SelectedIndexChanged(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs) _
        Handles cboQuickPollFontSize.SelectedIndexChanged
        ' CInt converts the selected size item, whether it is a number or numeric text. A value it
        ' cannot convert throws an exception inside this event handler.
        g_oSettings.QuickPollFontSize = CInt(cboQuickPollFontSize.SelectedItem)
    End Sub

    Private Sub cboBulletFormat_SelectedIndexChanged(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
        Handles cboBulletFormat.SelectedIndexChanged
        ' The position decides the style, following the item order in InitializeBulletFormatMenu.
        ' Other indexes leave DefaultBulletStyle as it was.
        Select Case cboBulletFormat.SelectedIndex
            Case 0
                g_oSettings.DefaultBulletStyle = eBulletStyle.LetterUpper
            Case 1
                g_oSettings.DefaultBulletStyle = eBulletStyle.LetterLower
            Case 2
                g_oSettings.DefaultBulletStyle = eBulletStyle.NumberOneBased
            Case 3
                g_oSettings.DefaultBulletStyle = eBulletStyle.NumberZeroBased
        End Select
    End Sub

#End Region
#End Region
#Region "Presentation Window Options"
    Private Sub chkResponseGrid_CheckedChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
        Handles chkResponseGrid.CheckedChanged
        ' The check box state is copied straight into AWResponseGrid.
        g_oSettings.AWResponseGrid = chkResponseGrid.Checked
    End Sub
    Private Sub chkShowQuestionList_CheckedChanged(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
        Handles chkShowQuestionList.CheckedChanged
        ' The check box state is copied straight into ShowQuestionList.
        g_oSettings.ShowQuestionList = chkShowQuestionList.Checked
    End Sub
    Private Sub chkShowPresentationWindow_CheckedChanged(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
        Handles chkShowPresentationWindow.CheckedChanged
        ' The check box state is copied straight into ShowPresentationWindow.
        g_oSettings.ShowPresentationWindow = chkShowPresentationWindow.Checked
    End Sub
    Private Sub chkIncludeScreenshots_CheckedChanged(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
        Handles chkIncludeScreenshots.CheckedChanged
        ' The check box state is copied straight into IncludeScreenshots.
        g_oSettings.IncludeScreenshots = chkIncludeScreenshots.Checked
    End Sub

    Private Sub chkQPMultipleResponses_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQPMultipleResponses.CheckedChanged
        ' The setting is stored first, and then the stored value drives the enabling below. This
        ' keeps the three dependent controls in step with g_oSettings.
        g_oSettings.QuickPollMultipleResponses = chkQPMultipleResponses.Checked
        ' This only enables or disables the dependent controls. Their values and the settings
        ' behind them are kept, so they apply again when multiple responses are turned back on.
        ToggleMultiResponseSettings(g_oSettings.QuickPollMultipleResponses)
    End Sub

    ''' <summary>
    ''' A disabled control cannot be changed by the user, so its setting keeps its last value while
    ''' multiple responses are off.
    ''' </summary>
    Private Sub ToggleMultiResponseSettings(ByVal enabled As Boolean)
        cboNumberOfResponses.Enabled = enabled
        chkAllowDuplicates.Enabled = enabled
        chkAllOrNothingScoring.Enabled = enabled
    End Sub

    Private Sub cboNumberOfResponses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNumberOfResponses.SelectedIndexChanged
        ' Stores the chosen limit, from 2 to 10. A cleared selection converts Nothing to 0.
        g_oSettings.DefaultResponseLimit = CType(cboNumberOfResponses.SelectedItem, Integer)
    End Sub

    Private Sub chkAllowDuplicates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowDuplicates.CheckedChanged
        ' This is stored even while the box is disabled, because setting Checked from code still
        ' raises this event.
        g_oSettings.DefaultAllowDuplicates = chkAllowDuplicates.Checked
    End Sub

    Private Sub chkAllOrNothingScoring_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllOrNothingScoring.CheckedChanged
        ' This is stored unconditionally, like the other check boxes, regardless of whether the
        ' control is enabled.
        g_oSettings.AllOrNothingScoring = chkAllOrNothingScoring.Checked
    End Sub
#End Region
#Region "Interface Code"
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        ' A new TCSettings is built and passed to LoadSettings. Any control value that
        ' LoadSettings changes raises the handlers above, and those handlers copy it into
        ' g_oSettings.
        LoadSettings(New TCSettings)
    End Sub
#End Region

    ''' <summary>
    ''' WinForms calls this to choose a scroll position when a child control gets focus. Returning
    ''' the current AutoScrollPosition for a TTGroupBox keeps the view still, so the scrollable
    ''' control does not jump when a group box is focused.
    ''' </summary>
    Protected Overrides Function ScrollToControl(ByVal activeControl As System.Windows.Forms.Control) As System.Drawing.Point
        Dim pt As System.Drawing.Point
        If TypeOf activeControl Is TTUI.TTGroupBox Then
            Return AutoScrollPosition
        Else
            ' Any other control uses the base behavior, which scrolls that control into view.
            pt = MyBase.ScrollToControl(activeControl)
        End If
        Return pt
    End Function
End Class
End Namespace
