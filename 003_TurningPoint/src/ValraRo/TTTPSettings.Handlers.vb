' Handles the events of a settings user control and copies each edited value straight into the
' shared g_oSettings object as soon as the user changes it, with no separate save step. Check
' boxes write their Checked state. Combo boxes either turn the selected index into the matching
' enumeration value or read the selected item as a number. Text boxes commit on LostFocus after a
' numeric check, and color pickers write only once m_Ready is True. The btnApplyAll_ handlers read
' a value back from g_oSettings, turn it into text and pass it with a key string to ApplyAll,
' which raises it through g_oSettings.RaiseApplyAll.
Imports TurningPointShowbar

Namespace ValraRo
Partial Public Class TTTPSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl


#Region "Global"


    ''' <summary>
    ''' Lets the user pick one existing sound file. The chosen path goes to both the text box and
    ''' g_oSettings.CountdownSound, so the two stay in step; cancelling the dialog leaves both
    ''' unchanged.
    ''' </summary>
    Private Sub btnCountdownSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCountdownSound.Click
        Dim oDialog As New System.Windows.Forms.OpenFileDialog
        oDialog.Filter = "(*.aiff;*au;*mid;*.midi;*mp3;*wav;*.wma)|*.aiff;*au;*mid;*.midi;*mp3;*wav;*.wma"
        oDialog.Multiselect = False
        ' Browsing starts in the user's Music folder. RestoreDirectory puts the process's current
        ' directory back when the dialog closes, so picking a file elsewhere does not change how
        ' relative paths resolve for the rest of the program.
        oDialog.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        oDialog.FilterIndex = 0
        oDialog.RestoreDirectory = True
        oDialog.CheckFileExists = True
        If oDialog.ShowDialog = DialogResult.OK Then
            txtCountdownSound.Text = oDialog.FileName
            g_oSettings.CountdownSound = txtCountdownSound.Text
        End If
    End Sub
#End Region

#Region "Charts"
    ''' <summary>
    ''' Chart colors are stored as picker ColorIndex values, one array slot per picker:
    ''' cpChartColor1 writes TPChartColors(0) and so on up to cpChartColor10, which writes
    ''' TPChartColors(9). The m_Ready test stops any ColorChanged raised before m_Ready becomes True
    ''' from overwriting the stored colors.
    ''' </summary>
    Private Sub cpChartColor1_ColorChanged() Handles cpChartColor1.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(0) = cpChartColor1.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor2_ColorChanged() Handles cpChartColor2.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(1) = cpChartColor2.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor3_ColorChanged() Handles cpChartColor3.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(2) = cpChartColor3.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor4_ColorChanged() Handles cpChartColor4.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(3) = cpChartColor4.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor5_ColorChanged() Handles cpChartColor5.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(4) = cpChartColor5.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor6_ColorChanged() Handles cpChartColor6.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(5) = cpChartColor6.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor7_ColorChanged() Handles cpChartColor7.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(6) = cpChartColor7.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor8_ColorChanged() Handles cpChartColor8.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(7) = cpChartColor8.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor9_ColorChanged() Handles cpChartColor9.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(8) = cpChartColor9.ColorIndex
        End If
    End Sub

    Private Sub cpChartColor10_ColorChanged() Handles cpChartColor10.ColorChanged
        If m_Ready = True Then
            g_oSettings.TPChartColors(9) = cpChartColor10.ColorIndex
        End If
    End Sub

    ''' <summary>
    ''' The defined-label color follows the same m_Ready rule and is also stored as an index. The
    ''' response-grid cell colors further down store the picker's Color instead.
    ''' </summary>
    Private Sub cpDefinedLabelColor_ColorChanged() Handles cpDefinedLabelColor.ColorChanged
        If m_Ready = True Then
            g_oSettings.DefinedLabelColor = cpDefinedLabelColor.ColorIndex
        End If
    End Sub

    ''' <summary>
    ''' The combo position maps to the value format by item order, so the items in cboChartValue
    ''' must stay in this order; selecting the third item (index 2), for example, stores CountOnly.
    ''' No selection (index -1) or an index above 3 matches no case and keeps the previous format.
    ''' </summary>
    Private Sub cboChartValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChartValue.SelectedIndexChanged
        Select Case cboChartValue.SelectedIndex
            Case 0 : g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.PercentageAndCount
            Case 1 : g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.PercentageOnly
            Case 2 : g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.CountOnly
            Case 3 : g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.RelativePercentageOnly

        End Select
    End Sub

    ''' <summary>
    ''' Unlike the color pickers, the combo handlers have no m_Ready check. They write to
    ''' g_oSettings whenever the selected index changes, including when code sets it. Index 0 stores
    ''' DefinedLabels and index 1 stores ScaleLabels.
    ''' </summary>
    Private Sub cboChartLabels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChartLabels.SelectedIndexChanged
        Select Case cboChartLabels.SelectedIndex
            Case 0 : g_oSettings.TPChartLabelFormat = TTChart.ITTChartSettings.LabelFormat.DefinedLabels
            Case 1 : g_oSettings.TPChartLabelFormat = TTChart.ITTChartSettings.LabelFormat.ScaleLabels
        End Select
    End Sub

    ''' <summary>
    ''' Seven chart types map by position, from 0 for ColumnClustered2D through 6 for
    ''' Horizontal100PercentStacked2D. The order of the combo's items is the only link between the
    ''' text shown and the enumeration stored.
    ''' </summary>
    Private Sub cboDefaultChartType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDefaultChartType.SelectedIndexChanged
        Select Case cboDefaultChartType.SelectedIndex
            Case 0 : g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.ColumnClustered2D
            Case 1 : g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.PieChart2D
            Case 2 : g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.PieChart3D
            Case 3 : g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.BarClustered2D
            Case 4 : g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.ColumnClustered3D
            Case 5 : g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.ColumnStacked2D
            Case 6 : g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.Horizontal100PercentStacked2D
        End Select
    End Sub

    ''' <summary>
    ''' The divisor choice is stored as an enumeration only; selecting index 1, for example, stores
    ''' DivideByQuestions. An index outside 0 to 2 leaves the current divisor in place.
    ''' </summary>
    Private Sub cboResponseDivisor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResponseDivisor.SelectedIndexChanged
        Select Case cboResponseDivisor.SelectedIndex
            Case 0 : g_oSettings.TPResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.DivideByStudents
            Case 1 : g_oSettings.TPResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.DivideByQuestions
            Case 2 : g_oSettings.TPResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.DivideByTotalResponses
        End Select
    End Sub

#End Region

#Region "Questions"

    ''' <summary>
    ''' Like every check box handler here, this copies Checked into g_oSettings on each change, with
    ''' no m_Ready guard.
    ''' </summary>
    Private Sub chkAcceptFirstResponseOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcceptFirstResponseOnly.CheckedChanged
        g_oSettings.AcceptFirstResponseOnly = chkAcceptFirstResponseOnly.Checked
    End Sub

    ''' <summary>
    ''' The value is committed on LostFocus rather than on each keystroke, so a half-typed number is
    ''' never stored. Text that IsNumeric rejects is ignored and the old DefaultCountdownTime stays.
    ''' Numeric text with a fraction is rounded to the nearest even integer by the Integer
    ''' conversion, so "12.5" stores 12 and "13.5" stores 14.
    ''' </summary>
    Private Sub txtCountdownTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountdownTime.LostFocus
        If IsNumeric(txtCountdownTime.Text) Then g_oSettings.DefaultCountdownTime = (CType(txtCountdownTime.Text, Integer))
    End Sub

    ''' <summary>
    ''' Point values keep fractions because they convert to Double. Under the same IsNumeric check,
    ''' text such as "abc" leaves the stored value unchanged.
    ''' </summary>
    Private Sub txtCorrectPointValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCorrectPointValue.LostFocus
        If IsNumeric(txtCorrectPointValue.Text) Then g_oSettings.DefaultCorrectPointValue = CType(txtCorrectPointValue.Text, Double)
    End Sub

    Private Sub txtIncorrectPointValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIncorrectPointValue.LostFocus
        If IsNumeric(txtIncorrectPointValue.Text) Then g_oSettings.DefaultIncorrectPointValue = CType(txtIncorrectPointValue.Text, Double)
    End Sub

    ''' <summary>
    ''' The four bullet styles map by position: lower-case letters, upper-case letters, numbers,
    ''' then none.
    ''' </summary>
    Private Sub cboBulletFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBulletFormat.SelectedIndexChanged
        Select Case cboBulletFormat.SelectedIndex
            Case 0 : g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.eBulletStyle.Bullet_Letter_Lower
            Case 1 : g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.eBulletStyle.Bullet_Letter_Upper
            Case 2 : g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.eBulletStyle.Bullet_Number
            Case 3 : g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.eBulletStyle.Bullet_None
        End Select
    End Sub

#End Region

#Region "Response Grids"
    Private Sub chkResponseGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResponseGrid.CheckedChanged
        g_oSettings.TPResponseGrid = chkResponseGrid.Checked
    End Sub

    ''' <summary>
    ''' ChartColorType chooses where chart colors come from, and btnApplyAll_ChartColors_Click sends
    ''' it together with the ten color slots.
    ''' </summary>
    Private Sub cboChartColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChartColors.SelectedIndexChanged
        Select Case cboChartColors.SelectedIndex
            Case 0 : g_oSettings.ChartColorType = iTTTPSettings.TPChartColorType.Personalized
            Case 1 : g_oSettings.ChartColorType = iTTTPSettings.TPChartColorType.InPresentation
            Case 2 : g_oSettings.ChartColorType = iTTTPSettings.TPChartColorType.InQuestion
        End Select
    End Sub

    Private Sub chkShowResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowResults.CheckedChanged
        g_oSettings.TPShowResults = chkShowResults.Checked
    End Sub

    ''' <summary>
    ''' Only two display types are offered. Any other index leaves ResultsDisplay as it was.
    ''' </summary>
    Private Sub cboResultsDisplay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResultsDisplay.SelectedIndexChanged
        Select Case cboResultsDisplay.SelectedIndex
            Case 0 : g_oSettings.ResultsDisplay = TTChart.ITTChartSettings.ResultsDisplayType.TextOnly
            Case 1 : g_oSettings.ResultsDisplay = TTChart.ITTChartSettings.ResultsDisplayType.ChartOnly

        End Select
    End Sub

    Private Sub chkAutoAdvanceAfterObjects_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoAdvanceAfterObjects.CheckedChanged
        g_oSettings.AutoAdvanceAfterObjects = chkAutoAdvanceAfterObjects.Checked
    End Sub

    Private Sub chkAutomaticallyOpenPolling_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutomaticallyOpenPolling.CheckedChanged
        g_oSettings.AutoOpenPolling = chkAutomaticallyOpenPolling.Checked
    End Sub

    ''' <summary>
    ''' The grid type maps by position: Bias, Correct_Incorrect, then Custom.
    ''' </summary>
    Private Sub cboResponseGridType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResponseGridType.SelectedIndexChanged
        Select Case cboResponseGridType.SelectedIndex
            Case 0 : g_oSettings.TPResponseGridType = Turning.TTSessionLibrary.TTQuestion.eResponseGrid.Bias
            Case 1 : g_oSettings.TPResponseGridType = Turning.TTSessionLibrary.TTQuestion.eResponseGrid.Correct_Incorrect
            Case 2 : g_oSettings.TPResponseGridType = Turning.TTSessionLibrary.TTQuestion.eResponseGrid.Custom
        End Select
    End Sub

    ''' <summary>
    ''' The cell text format maps by position: percent and count, percent only, then value only.
    ''' </summary>
    Private Sub cboResponseGridText_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResponseGridText.SelectedIndexChanged
        Select Case cboResponseGridText.SelectedIndex
            Case 0 : g_oSettings.TPCellText = TTResponseGrids.iTTGridSettings.eCellText.PercentAndCount
            Case 1 : g_oSettings.TPCellText = TTResponseGrids.iTTGridSettings.eCellText.Percent_Only
            Case 2 : g_oSettings.TPCellText = TTResponseGrids.iTTGridSettings.eCellText.Value_Only
        End Select
    End Sub

    ''' <summary>
    ''' This reads the selected item itself, not its index, so the combo's items must convert to
    ''' numbers; an item "30" stores 30. When the selection is cleared, SelectedItem is Nothing,
    ''' which converts to 0.
    ''' </summary>
    Private Sub cboRotationInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRotationInterval.SelectedIndexChanged
        g_oSettings.TPRotationTime = (CType(cboRotationInterval.SelectedItem, Integer))
    End Sub

    Private Sub cboFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFontSize.SelectedIndexChanged
        g_oSettings.TPFontSize = CType(cboFontSize.SelectedItem, Integer)
    End Sub

    ''' <summary>
    ''' Cell colors store the picker's Color rather than ColorIndex. The four pickers fill
    ''' TPCellColor1 to TPCellColor4 in the order starting cell, first, second and third response.
    ''' Exiting early while m_Ready is False keeps early ColorChanged events out of g_oSettings.
    ''' </summary>
    Private Sub cpStartingCell_ColorChanged() Handles cpStartingCell.ColorChanged
        If m_Ready = False Then Exit Sub
        g_oSettings.TPCellColor1 = cpStartingCell.Color
    End Sub

    Private Sub cpFirstResponse_ColorChanged() Handles cpFirstResponse.ColorChanged
        If m_Ready = False Then Exit Sub
        g_oSettings.TPCellColor2 = cpFirstResponse.Color
    End Sub

    Private Sub cpSecondResponse_ColorChanged() Handles cpSecondResponse.ColorChanged
        If m_Ready = False Then Exit Sub
        g_oSettings.TPCellColor3 = cpSecondResponse.Color
    End Sub

    Private Sub cpThirdResponse_ColorChanged() Handles cpThirdResponse.ColorChanged
        If m_Ready = False Then Exit Sub
        g_oSettings.TPCellColor4 = cpThirdResponse.Color
    End Sub
#End Region

#Region "Multiple Responses"

    ''' <summary>
    ''' The flag is stored first, and the enabled state is then driven from the stored value. After
    ''' a click, the dependent controls therefore always match g_oSettings.MultipleResponses.
    ''' </summary>
    Private Sub chkMultipleResponses_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultipleResponses.CheckedChanged
        g_oSettings.MultipleResponses = chkMultipleResponses.Checked
        ToggleMultiResponseSettings(g_oSettings.MultipleResponses)
    End Sub

    ''' <summary>
    ''' Only the Enabled property of the label and the three dependent controls changes. Their
    ''' values, and the settings they have already written, stay as they are when disabled.
    ''' </summary>
    Private Sub ToggleMultiResponseSettings(ByVal enabled As Boolean)
        lblNumResponses.Enabled = enabled
        cboNumResponses.Enabled = enabled
        chkAllowDuplicates.Enabled = enabled
        chkAllOrNothingScoring.Enabled = enabled
    End Sub

    ''' <summary>
    ''' As with the other numeric combos, the item's text is the value; an item "3" stores
    ''' ResponseLimit 3.
    ''' </summary>
    Private Sub cboNumResponses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNumResponses.SelectedIndexChanged
        g_oSettings.ResponseLimit = (CType(cboNumResponses.SelectedItem, Integer))
    End Sub

    Private Sub chkAllowDuplicates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowDuplicates.CheckedChanged
        g_oSettings.AllowDuplicates = chkAllowDuplicates.Checked
    End Sub

    Private Sub chkAllOrNothingScoring_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllOrNothingScoring.CheckedChanged
        g_oSettings.AllOrNothingScoring = chkAllOrNothingScoring.Checked
    End Sub

#End Region

#Region "Prompts"

    ''' <summary>
    ''' Five prompt types map by position, from None at index 0 to Custom at index 4. Any other
    ''' index keeps the current type.
    ''' </summary>
    Private Sub cboPrompt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrompt.SelectedIndexChanged
        Select Case cboPrompt.SelectedIndex
            Case 0 : g_oSettings.PromptType = iTTTPSettings.PromptTypes.None
            Case 1 : g_oSettings.PromptType = iTTTPSettings.PromptTypes.CorrectAndIncorrect
            Case 2 : g_oSettings.PromptType = iTTTPSettings.PromptTypes.CorrectOnly
            Case 3 : g_oSettings.PromptType = iTTTPSettings.PromptTypes.IncorrectOnly
            Case 4 : g_oSettings.PromptType = iTTTPSettings.PromptTypes.Custom
        End Select
    End Sub

    ''' <summary>
    ''' The prompt text is stored exactly as typed, including an empty box, each time the text box
    ''' loses focus.
    ''' </summary>
    Private Sub txtPromptText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPromptText.LostFocus
        g_oSettings.PromptMessage = txtPromptText.Text
    End Sub

    Private Sub chkRacingWinnerBoard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRacingWinnerBoard.CheckedChanged
        g_oSettings.RacingWinnerBoard = chkRacingWinnerBoard.Checked
    End Sub

    ''' <summary>
    ''' The threshold keeps fractions through CDbl and is written to the property spelled
    ''' Threshhold. Non-numeric text leaves it unchanged.
    ''' </summary>
    Private Sub txtThreshold_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtThreshold.LostFocus
        If IsNumeric(txtThreshold.Text) Then g_oSettings.Threshhold = CDbl(txtThreshold.Text)
    End Sub

    ''' <summary>
    ''' This is the same single-file picker as the countdown sound, here limited to picture formats
    ''' and starting in the user's Documents folder (SpecialFolder.Personal).
    ''' </summary>
    Private Sub btnAnimatedImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnimatedImage.Click
        Dim oDialog As New System.Windows.Forms.OpenFileDialog
        oDialog.Filter = "All Pictures|*.emf;*.wmf;*.jpg;*.jpeg;*.jfif;*.jpe;*.png;*.bmp;*.dib;*.rle;*.bmz;*.gif;*.gfa;*.emz;*.wmz;*.pcz;*.tif;*.tiff;*.cdr;*.cgm;*.eps;*.pct;*.pict;*.wpg"
        oDialog.Multiselect = False
        oDialog.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        oDialog.FilterIndex = 0
        oDialog.RestoreDirectory = True
        oDialog.CheckFileExists = True
        If oDialog.ShowDialog = DialogResult.OK Then
            txtAnimatedImage.Text = oDialog.FileName
            g_oSettings.AnimatedImage = txtAnimatedImage.Text
        End If
    End Sub


#End Region

#Region "Showbar"

    Private Sub chkCollapseShowbar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCollapseShowbar.CheckedChanged
        g_oSettings.CollapseShowbar = chkCollapseShowbar.Checked
    End Sub

    Private Sub chkDisplayShowbar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisplayShowbar.CheckedChanged
        g_oSettings.DisplayShowbar = chkDisplayShowbar.Checked
    End Sub

    Private Sub chkIncludePowerPointPresentation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludePowerPointPresentation.CheckedChanged
        g_oSettings.IncludePPPresentation = chkIncludePowerPointPresentation.Checked
    End Sub

    Private Sub chkUseSecondaryMonitor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseSecondaryMonitor.CheckedChanged
        g_oSettings.UseSecondaryMonitor = chkUseSecondaryMonitor.Checked
    End Sub

    Private Sub chkDisplayCorrectRespondersOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisplayCorrectRespondersOnly.CheckedChanged
        g_oSettings.DisplayCorrectRespondersOnly = chkDisplayCorrectRespondersOnly.Checked
    End Sub

    ''' <summary>
    ''' Participant info for the fastest-responders display maps by position: Alias, FirstName,
    ''' FullName. The participant-scores combo below uses the same order.
    ''' </summary>
    Private Sub cboParticipantInfo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParticipantInfo.SelectedIndexChanged
        Select Case cboParticipantInfo.SelectedIndex
            Case 0 : g_oSettings.ParticipantInfo_FastestResponders = iTTTPSettings.TTParticipantInfo.Alias
            Case 1 : g_oSettings.ParticipantInfo_FastestResponders = iTTTPSettings.TTParticipantInfo.FirstName
            Case 2 : g_oSettings.ParticipantInfo_FastestResponders = iTTTPSettings.TTParticipantInfo.FullName
        End Select
    End Sub

    ''' <summary>
    ''' CInt of the selected item gives the count shown in the list; a cleared selection converts to
    ''' 0.
    ''' </summary>
    Private Sub cboParticipantCount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParticipantCount.SelectedIndexChanged
        g_oSettings.ParticipantCount_FastestResponders = CInt(cboParticipantCount.SelectedItem)
    End Sub

    Private Sub cboParticipantInfo_ParticipantScores_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParticipantInfo_ParticipantScores.SelectedIndexChanged
        Select Case cboParticipantInfo_ParticipantScores.SelectedIndex
            Case 0 : g_oSettings.ParticipantInfo_ParticipantScores = iTTTPSettings.TTParticipantInfo.Alias
            Case 1 : g_oSettings.ParticipantInfo_ParticipantScores = iTTTPSettings.TTParticipantInfo.FirstName
            Case 2 : g_oSettings.ParticipantInfo_ParticipantScores = iTTTPSettings.TTParticipantInfo.FullName
        End Select
    End Sub

    Private Sub cboParticipantCount_ParticipantScores_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParticipantCount_ParticipantScores.SelectedIndexChanged
        g_oSettings.ParticipantCount_ParticipantScores = CInt(cboParticipantCount_ParticipantScores.SelectedItem)
    End Sub

    ''' <summary>
    ''' The two calculation types map by position, ATPP at index 0 and ALPP at index 1. The
    ''' team-scores combo below uses the same mapping.
    ''' </summary>
    Private Sub cboScoreCalculation_ParticipantScores_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboScoreCalculation_ParticipantScores.SelectedIndexChanged
        Select Case cboScoreCalculation_ParticipantScores.SelectedIndex
            Case 0 : g_oSettings.ScoreCalculation_ParticipantScores = iTTTPSettings.TTScoreCalculation.ATPP
            Case 1 : g_oSettings.ScoreCalculation_ParticipantScores = iTTTPSettings.TTScoreCalculation.ALPP
        End Select
    End Sub

    Private Sub cboTeamDisplayCount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTeamDisplayCount.SelectedIndexChanged
        g_oSettings.TeamDisplayCount = CInt(cboTeamDisplayCount.SelectedItem)
    End Sub

    Private Sub chkIncludeNegativePointTeams_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeNegativePointTeams.CheckedChanged
        g_oSettings.IncludeTeamsWithNegativePoints = chkIncludeNegativePointTeams.Checked
    End Sub

    Private Sub cboScoreCalculation_TeamScores_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboScoreCalculation_TeamScores.SelectedIndexChanged
        Select Case cboScoreCalculation_TeamScores.SelectedIndex
            Case 0 : g_oSettings.ScoreCalculation_TeamScores = iTTTPSettings.TTScoreCalculation.ATPP
            Case 1 : g_oSettings.ScoreCalculation_TeamScores = iTTTPSettings.TTScoreCalculation.ALPP
        End Select
    End Sub

    ''' <summary>
    ''' Five countdown styles map by position: None, Digital, FieldGoal, Pie, Stoplight.
    ''' </summary>
    Private Sub cboCountdownTimer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCountdownTimer.SelectedIndexChanged
        Select Case cboCountdownTimer.SelectedIndex
            Case 0 : g_oSettings.CountdownTimer = iTTTPSettings.TPCountdownType.None
            Case 1 : g_oSettings.CountdownTimer = iTTTPSettings.TPCountdownType.Digital
            Case 2 : g_oSettings.CountdownTimer = iTTTPSettings.TPCountdownType.FieldGoal
            Case 3 : g_oSettings.CountdownTimer = iTTTPSettings.TPCountdownType.Pie
            Case 4 : g_oSettings.CountdownTimer = iTTTPSettings.TPCountdownType.Stoplight
        End Select
    End Sub

#End Region

    Private Sub gbxQuestions_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbxQuestions.Enter

    End Sub

    Private Sub cpFirstResponse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cpFirstResponse.Load

    End Sub

    Private Sub cpStartingCell_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cpStartingCell.Load

    End Sub

    Private Sub lblStartingCellColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStartingCellColor.Click

    End Sub

    ''' <summary>
    ''' Every apply-all button goes through this method. Message names the setting being pushed, and
    ''' Data carries its value as text; both go unchanged to g_oSettings.RaiseApplyAll. Because Data
    ''' is a String, callers that pass an Integer or Boolean get VB's implicit conversion, so True
    ''' arrives as "True" and a value passed through CInt arrives as its number.
    ''' </summary>
    Private Sub ApplyAll(ByVal Message As String, ByVal Data As String)
        g_oSettings.RaiseApplyAll(Message, Data)
    End Sub

#Region "Charts"
    ''' <summary>
    ''' Packs all chart color settings into one string: ChartColorType as its numeric value, a line
    ''' break, the ten TPChartColors indexes separated by commas, then DefinedLabelColor. For
    ''' example, type 0, slots 1 to 10 and label color 5 give "0", a newline, then
    ''' "1,2,3,4,5,6,7,8,9,10,5".
    ''' </summary>
    Private Sub btnApplyAll_ChartColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_ChartColors.Click
        Dim i As Integer
        Dim Data As String = ""
        Data = g_oSettings.ChartColorType & ControlChars.NewLine
        ' The loop appends slots 0 to 8. After a For loop ends, i holds one past the upper bound
        ' (9), so the line after Next appends the tenth slot and the comma that separates it from
        ' the label color.
        For i = 0 To 8
            Data &= g_oSettings.TPChartColors(i) & ","
        Next
        Data &= g_oSettings.TPChartColors(i) & ","
        Data &= g_oSettings.DefinedLabelColor
        ApplyAll("TPChartColors", Data)
    End Sub

    Private Sub btnApplyAll_ChartLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_ChartLabels.Click
        ' CInt sends the label format as its numeric code rather than the member name; the chart
        ' value format below is sent the same way.
        ApplyAll("TPChartLabelFormat", CInt(g_oSettings.TPChartLabelFormat))
    End Sub

    Private Sub btnApplyAll_ChartValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_ChartValues.Click
        ApplyAll("TPChartValueFormat", CInt(g_oSettings.TPChartValueFormat))
    End Sub
#End Region

#Region "Questions"

    ''' <summary>
    ''' CStr turns the Boolean into "True" or "False" before it is sent.
    ''' </summary>
    Private Sub btnApplyAll_ShowResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_ShowResults.Click
        ApplyAll("TPShowResults", CStr(g_oSettings.TPShowResults))
    End Sub

    Private Sub btnApplyAll_FirstResponse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_FirstResponse.Click
        ApplyAll("TPAcceptFirstResponseOnly", CStr(g_oSettings.AcceptFirstResponseOnly))
    End Sub

    Private Sub btnApplyAll_BulletFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_BulletFormat.Click
        ' The bullet style is sent as its integer enumeration value.
        ApplyAll("TPDefaultBulletStyle", CInt(g_oSettings.DefaultBulletStyle))
    End Sub

    Private Sub btnApplyAll_AutoAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_AutoAdvance.Click
        ' Passed without CStr, the Boolean is converted implicitly for the String parameter, which
        ' gives the same "True" or "False" text as the CStr calls elsewhere.
        ApplyAll("AutoAdvanceAfterObjects", g_oSettings.AutoAdvanceAfterObjects)
    End Sub

    Private Sub btnApplyAll_AutoOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_AutoOpen.Click
        ApplyAll("AutoOpenPolling", g_oSettings.AutoOpenPolling)
    End Sub

    Private Sub btnApplyAll_CountdownSeconds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_CountdownSeconds.Click
        ' The countdown time is sent as the text of the stored integer, which was last committed
        ' when txtCountdownTime lost focus.
        ApplyAll("TPDefaultCountdownTime", g_oSettings.DefaultCountdownTime)
    End Sub

    Private Sub btnApplyAll_CountdownSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_CountdownSound.Click
        ' Sends the path that btnCountdownSound_Click last stored.
        ApplyAll("CountdownSound", g_oSettings.CountdownSound)
    End Sub

    Private Sub btnApplyAll_CorrectPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_CorrectPoints.Click
        ' The Double point value becomes text through the implicit conversion to the String
        ' parameter; the incorrect-points button below does the same.
        ApplyAll("TPDefaultCorrectPointValue", g_oSettings.DefaultCorrectPointValue)
    End Sub

    Private Sub btnApplyAll_IncorrectPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_IncorrectPoints.Click
        ApplyAll("TPDefaultIncorrectPointValue", g_oSettings.DefaultIncorrectPointValue)
    End Sub

#End Region

#Region "Prompts"

    ''' <summary>
    ''' Only PromptMessage is sent. The PromptType chosen in cboPrompt is not part of this data.
    ''' </summary>
    Private Sub btnApplyAll_Prompts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_Prompts.Click
        ApplyAll("PromptMessage", g_oSettings.PromptMessage)
    End Sub


#End Region

#Region "Showbar"

    Private Sub btnApplyAll_CorrectOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_CorrectOnly.Click
        ApplyAll("TPDisplayCorrectRespondersOnly", CStr(g_oSettings.DisplayCorrectRespondersOnly))
    End Sub

    Private Sub btnApplyAll_FastestPartInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_FastestPartInfo.Click
        ' CInt before CStr makes the enumeration travel as its number, so FirstName is sent as its
        ' integer code rather than the word.
        ApplyAll("TPParticipantInfo_FastestResponders", CStr(CInt(g_oSettings.ParticipantInfo_FastestResponders)))
    End Sub

    Private Sub btnApplyAll_FastestPartCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_FastestPartCount.Click
        ' Counts are sent as plain integer text, for example "5".
        ApplyAll("TPParticipantCount_FastestResponders", CStr(g_oSettings.ParticipantCount_FastestResponders))
    End Sub

    Private Sub btnApplyAll_PartScorePartInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_PartScorePartInfo.Click
        ApplyAll("TPParticipantInfo_ParticipantScores", CStr(CInt(g_oSettings.ParticipantInfo_ParticipantScores)))
    End Sub

    Private Sub btnApplyAll_PartScorePartCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_PartScorePartCount.Click
        ApplyAll("TPParticipantCount_ParticipantScores", CStr(g_oSettings.ParticipantCount_ParticipantScores))
    End Sub

    ''' <summary>
    ''' The score calculation type is sent as its enumeration number; the team version below does
    ''' the same.
    ''' </summary>
    Private Sub btnApplyAll_PartScoreCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_PartScoreCalc.Click
        ApplyAll("TPScoreCalculation_ParticipantScores", CStr(CInt(g_oSettings.ScoreCalculation_ParticipantScores)))
    End Sub

    Private Sub btnApplyAll_TeamCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_TeamCount.Click
        ApplyAll("TPTeamDisplayCount", CStr(g_oSettings.TeamDisplayCount))
    End Sub

    Private Sub btnApplyAll_TeamInclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_TeamInclude.Click
        ' The Boolean travels as "True" or "False".
        ApplyAll("TPIncludeTeamsWithNegativePoints", CStr(g_oSettings.IncludeTeamsWithNegativePoints))
    End Sub

    Private Sub btnApplyAll_TeamScoreCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_TeamScoreCalc.Click
        ApplyAll("TPScoreCalculation_TeamScores", CStr(CInt(g_oSettings.ScoreCalculation_TeamScores)))
    End Sub

#End Region

    ''' <summary>
    ''' Sends the image path that btnAnimatedImage_Click last stored.
    ''' </summary>
    Private Sub btnApplyAll_AnimatedImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAll_AnimatedImage.Click
        ApplyAll("TPAnimatedImage", g_oSettings.AnimatedImage)
    End Sub
    ''' <summary>
    ''' Passes a newly constructed TCSettings to LoadSettings, so the values that TCSettings starts
    ''' with become the source the controls are refilled from.
    ''' </summary>
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        Dim oTempSettings As New TCSettings
        LoadSettings(oTempSettings)
    End Sub

    ''' <summary>
    ''' Overrides the form's automatic scroll-into-view. When a TTUI.TTGroupBox becomes the active
    ''' control, returning the current AutoScrollPosition leaves the scroll position unchanged, so
    ''' focusing a group box does not make the panel jump. Any other control gets the base
    ''' behaviour, which scrolls it into view.
    ''' </summary>
    Protected Overrides Function ScrollToControl(ByVal activeControl As System.Windows.Forms.Control) As System.Drawing.Point
        If TypeOf activeControl Is TTUI.TTGroupBox Then
            Return Me.AutoScrollPosition
        Else
            Return MyBase.ScrollToControl(activeControl)
        End If
    End Function

End Class
End Namespace
