' Fills the settings page's drop-down lists, shows the values of a TCSettings object in its
' controls, and writes each user edit back to the shared g_oSettings object. The Initialize...Menu
' methods add items in a fixed order. LoadSettings turns enum values into positions in those
' lists, and each SelectedIndexChanged handler turns a position back into the same enum, so all
' three orders must stay in step. Check boxes and drop-downs write through their change events,
' text boxes write on LostFocus, and the two browse buttons write when a file is picked. Setting
' SelectedIndex or Checked in LoadSettings raises those change events, so loading also pushes
' values into g_oSettings; text values are copied there explicitly.
Namespace TurningPoint
Partial Class TTTPSettings
    Inherits System.Windows.Forms.UserControl

#Region "Methods"

    ''' <summary>
    ''' Copies each value of settings into its control. Each Select Case maps an enum member to the
    ''' list position its Initialize...Menu method gave it. A value with no matching Case leaves
    ''' that control's selection as it was. The lists must be filled first, because WinForms throws
    ''' ArgumentOutOfRangeException when SelectedIndex is set past the item count. Setting a
    ''' different SelectedIndex or Checked raises the matching handler below, which writes the same
    ''' value into g_oSettings.
    ''' </summary>
    Private Sub LoadSettings(settings As TCSettings)
        ' Bullets is position 0 and AnswerText is position 1, the same order used by
        ' InitializeChartLabelsMenu and by cboChartLabels_SelectedIndexChanged.
        Select Case settings.TPChartLabelFormat
            Case TTChart.ITTChartSettings.LabelFormat.Bullets
                Me.cboChartLabels.SelectedIndex = 0
            Case TTChart.ITTChartSettings.LabelFormat.AnswerText
                Me.cboChartLabels.SelectedIndex = 1
        End Select

        ' Positions 0 to 3 follow the four items added by InitializeChartValueMenu. For example,
        ' PercentInDecimal1 selects index 2, and the handler maps 2 back to PercentInDecimal1.
        Select Case settings.TPChartValueFormat
            Case TTChart.ITTChartSettings.DataValueFormat.Counts
                Me.cboChartValue.SelectedIndex = 0
            Case TTChart.ITTChartSettings.DataValueFormat.Percent
                Me.cboChartValue.SelectedIndex = 1
            Case TTChart.ITTChartSettings.DataValueFormat.PercentInDecimal1
                Me.cboChartValue.SelectedIndex = 2
            Case TTChart.ITTChartSettings.DataValueFormat.PercentInDecimal2
                Me.cboChartValue.SelectedIndex = 3
        End Select

        ' The seven chart types take positions 0 to 6 in the order InitializeDefaultChartTypeMenu
        ' adds them, with ResponseSummary last at 6.
        Select Case settings.TPChartType
            Case TTChart.ITTChartSettings.TTChartType.Bar
                Me.cboDefaultChartType.SelectedIndex = 0
            Case TTChart.ITTChartSettings.TTChartType.Column
                Me.cboDefaultChartType.SelectedIndex = 1
            Case TTChart.ITTChartSettings.TTChartType.Pie3D
                Me.cboDefaultChartType.SelectedIndex = 2
            Case TTChart.ITTChartSettings.TTChartType.PieCircle
                Me.cboDefaultChartType.SelectedIndex = 3
            Case TTChart.ITTChartSettings.TTChartType.PieOffestCircle
                Me.cboDefaultChartType.SelectedIndex = 4
            Case TTChart.ITTChartSettings.TTChartType.PieRing
                Me.cboDefaultChartType.SelectedIndex = 5
            Case TTChart.ITTChartSettings.TTChartType.ResponseSummary
                Me.cboDefaultChartType.SelectedIndex = 6
        End Select

        ' Devices, Responses and Participants occupy positions 0, 1 and 2, mirroring
        ' cboResponseDivisor_SelectedIndexChanged.
        Select Case settings.TPResponseDivisor
            Case TTChart.ITTChartSettings.TTResponseDivisor.Devices
                Me.cboResponseDivisor.SelectedIndex = 0
            Case TTChart.ITTChartSettings.TTResponseDivisor.Responses
                Me.cboResponseDivisor.SelectedIndex = 1
            Case TTChart.ITTChartSettings.TTResponseDivisor.Participants
                Me.cboResponseDivisor.SelectedIndex = 2
        End Select

        ' CheckedChanged is raised only when the assigned value differs from the box's current
        ' state, so g_oSettings is written back only for boxes whose state actually changes.
        Me.chkShowResults.Checked = settings.TPShowResults
        Me.chkAutoFormatChart.Checked = settings.TPAutoFormatChart

        ' AfterPolling is position 0 and DuringPolling is position 1, matching
        ' InitializeDisplayResultsMenu.
        Select Case settings.ResultsDisplay
            Case TTChart.ITTChartSettings.ResultsDisplayType.AfterPolling
                Me.cboResultsDisplay.SelectedIndex = 0
            Case TTChart.ITTChartSettings.ResultsDisplayType.DuringPolling
                Me.cboResultsDisplay.SelectedIndex = 1
        End Select


        Me.chkAcceptFirstResponseOnly.Checked = settings.AcceptFirstResponseOnly

        ' The four bullet styles map by position to the four fixed strings in
        ' InitializeBulletFormatMenu. Reordering either side changes which style a user's choice
        ' stores.
        Select Case settings.DefaultBulletStyle
            Case Turning.TTSessionLibrary.TTBulletStyle.easUpperAlpha
                Me.cboBulletFormat.SelectedIndex = 0
            Case Turning.TTSessionLibrary.TTBulletStyle.easLowerAlpha
                Me.cboBulletFormat.SelectedIndex = 1
            Case Turning.TTSessionLibrary.TTBulletStyle.easUpperRoman
                Me.cboBulletFormat.SelectedIndex = 2
            Case Turning.TTSessionLibrary.TTBulletStyle.easLowerRoman
                Me.cboBulletFormat.SelectedIndex = 3
        End Select

        Me.chkAutoAdvanceAfterObjects.Checked = settings.AutoAdvanceAfterObjects
        Me.chkAutomaticallyOpenPolling.Checked = settings.AutoOpenPolling

        ' The timer value is converted to Integer and shifted up by one. So -1 selects index 0, 0
        ' selects index 1, and 4 selects index 5, the sixth item of InitializeCountdownTimerMenu.
        ' A value below -1 or above 4 leaves the selection unchanged.
        Select Case CInt(settings.CountdownTimer)
            Case -1
                Me.cboCountdownTimer.SelectedIndex = 0
            Case 0
                Me.cboCountdownTimer.SelectedIndex = 1
            Case 1
                Me.cboCountdownTimer.SelectedIndex = 2
            Case 2
                Me.cboCountdownTimer.SelectedIndex = 3
            Case 3
                Me.cboCountdownTimer.SelectedIndex = 4
            Case 4
                Me.cboCountdownTimer.SelectedIndex = 5
        End Select

        'Countdown Time
        Me.txtCountdownTime.Text = CStr(settings.DefaultCountdownTime)
        ' Text boxes write to g_oSettings only on LostFocus, which assigning Text does not raise.
        ' The loaded value is therefore copied into g_oSettings directly here, and the same holds
        ' for the other text values below.
        g_oSettings.DefaultCountdownTime = settings.DefaultCountdownTime

        'Countdown Sound
        Me.txtCountdownSound.Text = settings.CountdownSound
        g_oSettings.CountdownSound = settings.CountdownSound

        Me.chkResponseGrid.Checked = settings.TPResponseGrid

        ' AnonymousResponse, ParticipantResponse and ParticipantGrid take positions 0, 1 and 2 of
        ' InitializeResponseGridTypeMenu.
        Select Case settings.TPResponseGridType
            Case Turning.TTSessionLibrary.TTQuestion.TTResponseGrid.AnonymousResponse
                Me.cboResponseGridType.SelectedIndex = 0
            Case Turning.TTSessionLibrary.TTQuestion.TTResponseGrid.ParticipantResponse
                Me.cboResponseGridType.SelectedIndex = 1
            Case Turning.TTSessionLibrary.TTQuestion.TTResponseGrid.ParticipantGrid
                Me.cboResponseGridType.SelectedIndex = 2
        End Select


        ' DeviceIdAndName, Name and DeviceID take positions 0, 1 and 2, matching the
        ' GridDisplayBoth, GridDisplayName and GridDisplayDeviceId items.
        Select Case settings.TPCellText
            Case TTResponseGrids.iTTGridSettings.eCellText.DeviceIdAndName
                Me.cboResponseGridText.SelectedIndex = 0
            Case TTResponseGrids.iTTGridSettings.eCellText.Name
                Me.cboResponseGridText.SelectedIndex = 1
            Case TTResponseGrids.iTTGridSettings.eCellText.DeviceID
                Me.cboResponseGridText.SelectedIndex = 2
        End Select

        ' These lists hold boxed Integers: 2 to 10 for rotation and 8 to 48 for font size. The
        ' selection is found by comparing the setting with those items, so a value outside the
        ' range has no matching item.
        Me.cboRotationInterval.SelectedItem = settings.TPRotationTime
        Me.cboFontSize.SelectedItem = settings.TPFontSize

        ' Each ColorChanged handler writes back only when _ready is True. Whether these
        ' assignments reach g_oSettings therefore depends on _ready at the time LoadSettings runs.
        Me.cpStartingCell.Color = settings.TPCellColor1
        Me.cpFirstResponse.Color = settings.TPCellColor2
        Me.cpSecondResponse.Color = settings.TPCellColor3
        Me.cpThirdResponse.Color = settings.TPCellColor4

        ' The multi-response sub-options are enabled or disabled through
        ' chkMultipleResponses_CheckedChanged. They follow this value only when the assignment
        ' actually changes Checked.
        Me.chkMultipleResponses.Checked = settings.MultipleResponses

        ' The response limit is matched against the Integers 2 to 10 added by
        ' InitializeNumResponsesMenu.
        Me.cboNumResponses.SelectedItem = settings.ResponseLimit
        Me.chkAllowDuplicates.Checked = settings.AllowDuplicates
        Me.chkAllOrNothingScoring.Checked = settings.AllOrNothingScoring
        ' Point values are shown with CStr, so a fractional Double such as 1.5 appears in its
        ' current-culture text form.
        Me.txtCorrectPointValue.Text = CStr(settings.DefaultCorrectPointValue)
        g_oSettings.DefaultCorrectPointValue = settings.DefaultCorrectPointValue
        Me.txtIncorrectPointValue.Text = CStr(settings.DefaultIncorrectPointValue)
        g_oSettings.DefaultIncorrectPointValue = settings.DefaultIncorrectPointValue

        ' Prompt types take positions 0 to 4 in the order InitializePromptMenu adds them, with
        ' None at position 2 between Explosion and Speech.
        Select Case settings.PromptType
            Case PPTAddInShowbar.iTTTPSettings.PromptTypes.Bevel
                Me.cboPrompt.SelectedIndex = 0
            Case PPTAddInShowbar.iTTTPSettings.PromptTypes.Explosion
                Me.cboPrompt.SelectedIndex = 1
            Case PPTAddInShowbar.iTTTPSettings.PromptTypes.None
                Me.cboPrompt.SelectedIndex = 2
            Case PPTAddInShowbar.iTTTPSettings.PromptTypes.Speech
                Me.cboPrompt.SelectedIndex = 3
            Case PPTAddInShowbar.iTTTPSettings.PromptTypes.Zoom
                Me.cboPrompt.SelectedIndex = 4
        End Select

        Me.chkDisplayCorrectRespondersOnly.Checked = settings.DisplayCorrectRespondersOnly

        ' The fastest-responder list and the participant-score list use the same three-item order
        ' from InitializeParticipantInfoMenus: name, device ID, user ID.
        Select Case settings.ParticipantInfo_FastestResponders
            Case Turning.TTSessionLibrary.TTParticipantDisplay.udName
                Me.cboParticipantInfo.SelectedIndex = 0
            Case Turning.TTSessionLibrary.TTParticipantDisplay.udID
                Me.cboParticipantInfo.SelectedIndex = 1
            Case Turning.TTSessionLibrary.TTParticipantDisplay.udUserID
                Me.cboParticipantInfo.SelectedIndex = 2
        End Select

        ' The participant count is matched against the Integers 1 to 20 added by
        ' InitializeParticipantCountMenus.
        Me.cboParticipantCount.SelectedItem = settings.ParticipantCount_FastestResponders

        Select Case settings.ParticipantInfo_ParticipantScores
            Case Turning.TTSessionLibrary.TTParticipantDisplay.udName
                Me.cboParticipantInfo_ParticipantScores.SelectedIndex = 0
            Case Turning.TTSessionLibrary.TTParticipantDisplay.udID
                Me.cboParticipantInfo_ParticipantScores.SelectedIndex = 1
            Case Turning.TTSessionLibrary.TTParticipantDisplay.udUserID
                Me.cboParticipantInfo_ParticipantScores.SelectedIndex = 2
        End Select

        Me.cboParticipantCount_ParticipantScores.SelectedItem = settings.ParticipantCount_ParticipantScores

        ' Both score-calculation lists put Cumulative at position 0 and SingleScore at position 1,
        ' so the participant and team blocks map identically.
        Select Case settings.ScoreCalculation_ParticipantScores
            Case Turning.TTSessionLibrary.TTScoreCalculation.Cumulative
                Me.cboScoreCalculation_ParticipantScores.SelectedIndex = 0
            Case Turning.TTSessionLibrary.TTScoreCalculation.SingleScore
                Me.cboScoreCalculation_ParticipantScores.SelectedIndex = 1
        End Select

        ' The team count is matched against the Integers 1 to 20 from
        ' InitializeTeamDisplayCountMenu.
        Me.cboTeamDisplayCount.SelectedItem = settings.TeamDisplayCount
        Me.chkIncludeNegativePointTeams.Checked = settings.IncludeTeamsWithNegativePoints

        Select Case settings.ScoreCalculation_TeamScores
            Case Turning.TTSessionLibrary.TTScoreCalculation.Cumulative
                Me.cboScoreCalculation_TeamScores.SelectedIndex = 0
            Case Turning.TTSessionLibrary.TTScoreCalculation.SingleScore
                Me.cboScoreCalculation_TeamScores.SelectedIndex = 1
        End Select

        Me.chkIncludeNonResponders.Checked = settings.IncludeNonResponders

        Me.chkRacingWinnerBoard.Checked = settings.RacingWinnerBoard
        ' The threshold is shown as text here; the typed value is converted back, with rounding,
        ' only in txtThreshold_LostFocus.
        Me.txtThreshold.Text = CStr(settings.Threshhold)
        g_oSettings.Threshhold = settings.Threshhold

        Me.txtAnimatedImage.Text = settings.AnimatedImage
        g_oSettings.AnimatedImage = settings.AnimatedImage

        Me.txtPromptText.Text = settings.PromptMessage
        g_oSettings.PromptMessage = settings.PromptMessage

        Me.chkOpenConnectionInfoOnPresentationStart.Checked = settings.OpenConnectionInfoOnPresentationStart
        Me.chkCollapseShowbar.Checked = settings.CollapseShowbar
        Me.chkDisplayShowbar.Checked = settings.DisplayShowbar
        Me.chkIncludePowerPointPresentation.Checked = settings.IncludePPPresentation
        Me.chkUseSecondaryMonitor.Checked = settings.UseSecondaryMonitor
        Me.chkSelectAddinTab.Checked = settings.SelectTurningPointTab
        ' ResponseWareRender is used directly as the position in cboResponseRender, so it must
        ' fall within that list's item count.
        Me.cboResponseRender.SelectedIndex = settings.ResponseWareRender
        ' IIf maps True to 0 and False to 1, so sending non-polling slides is the first item. IIf
        ' returns Object, hence the CInt.
        Me.cboSendNonPollingSlides.SelectedIndex = CInt(IIf(settings.SendNonPollingSlides, 0, 1))

    End Sub

    ''' <summary>
    ''' The position of each item added by these Initialize methods is what LoadSettings and the
    ''' handlers rely on. Adding or reordering items requires changing both Select Case blocks for
    ''' that list.
    ''' </summary>
    Private Sub InitializeChartLabelsMenu()
        Me.cboChartLabels.Items.AddRange({My.Resources.Localization.Bullets, My.Resources.Localization.AnswerText})
    End Sub

    Private Sub InitializeChartValueMenu()
        Me.cboChartValue.Items.Add(My.Resources.Localization.ResponseCount)
        Me.cboChartValue.Items.Add(My.Resources.Localization._0Percent)
        Me.cboChartValue.Items.Add(My.Resources.Localization._00Percent)
        Me.cboChartValue.Items.Add(My.Resources.Localization._000Percent)
    End Sub

    Private Sub InitializeDefaultChartTypeMenu()
        Me.cboDefaultChartType.Items.Add(My.Resources.Localization.[Vertical])
        Me.cboDefaultChartType.Items.Add(My.Resources.Localization.HorizontalChart)
        Me.cboDefaultChartType.Items.Add(My.Resources.Localization.Pie3DChart)
        Me.cboDefaultChartType.Items.Add(My.Resources.Localization.DistributedPieChart)
        Me.cboDefaultChartType.Items.Add(My.Resources.Localization.OffsetChart)
        Me.cboDefaultChartType.Items.Add(My.Resources.Localization.DoughnutChart)
        Me.cboDefaultChartType.Items.Add(My.Resources.Localization.ResponsesOnlyChart)
    End Sub

    Private Sub InitializeResponseDivisorMenu()
        Me.cboResponseDivisor.Items.Add(My.Resources.Localization.Devices)
        Me.cboResponseDivisor.Items.Add(My.Resources.Localization.Responses)
        Me.cboResponseDivisor.Items.Add(My.Resources.Localization.Participants)
    End Sub

    Private Sub InitializeDisplayResultsMenu()
        Me.cboResultsDisplay.Items.Add(My.Resources.Localization.AfterPolling)
        Me.cboResultsDisplay.Items.Add(My.Resources.Localization.DuringPolling)
    End Sub

    Private Sub InitializeBulletFormatMenu()
        ' These bullet labels are literal strings rather than localized resources. Their positions
        ' 0 to 3 are what LoadSettings and cboBulletFormat_SelectedIndexChanged depend on.
        Me.cboBulletFormat.Items.Add("A, B, C, D")
        Me.cboBulletFormat.Items.Add("a, b, c, d")
        Me.cboBulletFormat.Items.Add("1, 2, 3, 4")
        Me.cboBulletFormat.Items.Add("0, 1, 2, 3")
    End Sub

    Private Sub InitializeCountdownTimerMenu()
        ' Each item's position equals the countdown timer value plus one, so None at position 0
        ' corresponds to the value -1 in LoadSettings.
        Me.cboCountdownTimer.Items.Add(My.Resources.Localization.None)
        Me.cboCountdownTimer.Items.Add(My.Resources.Localization.SquareCountdown)
        Me.cboCountdownTimer.Items.Add(My.Resources.Localization.LetterCountdown)
        Me.cboCountdownTimer.Items.Add(My.Resources.Localization.ClockCountdown)
        Me.cboCountdownTimer.Items.Add(My.Resources.Localization.GemstoneCountdown)
        Me.cboCountdownTimer.Items.Add(My.Resources.Localization.AdjustableCountdown)
    End Sub

    Private Sub InitializeResponseGridTypeMenu()
        Me.cboResponseGridType.Items.Add(My.Resources.Localization.Grid_Table)
        Me.cboResponseGridType.Items.Add(My.Resources.Localization.Grid_Response)
        Me.cboResponseGridType.Items.Add(My.Resources.Localization.Grid_NonResponse)
    End Sub

    Private Sub InitializeResponseGridTextMenu()
        Me.cboResponseGridText.Items.Add(My.Resources.Localization.GridDisplayBoth)
        Me.cboResponseGridText.Items.Add(My.Resources.Localization.GridDisplayName)
        Me.cboResponseGridText.Items.Add(My.Resources.Localization.GridDisplayDeviceId)
    End Sub

    Private Sub InitializeRotationIntervalMenu()
        ' Adds the Integers 2 to 10, nine items in all. The handler reads the chosen one back with
        ' CInt(SelectedItem).
        For i As Integer = 2 To 10
            Me.cboRotationInterval.Items.Add(i)
        Next
    End Sub

    Private Sub InitializeResponseGridFontSizeMenu()
        ' Adds font sizes 8 to 48 inclusive, 41 items in all.
        For i As Integer = 8 To 48
            Me.cboFontSize.Items.Add(i)
        Next
    End Sub

    Private Sub InitializeNumResponsesMenu()
        For i As Integer = 2 To 10
            Me.cboNumResponses.Items.Add(i)
        Next
    End Sub

    Private Sub InitializePromptMenu()
        Me.cboPrompt.Items.Add(My.Resources.Localization.PromptBevel)
        Me.cboPrompt.Items.Add(My.Resources.Localization.PromptExplosion)
        ' In LoadSettings and cboPrompt_SelectedIndexChanged, position 2 maps to PromptTypes.None
        ' and position 4 maps to PromptTypes.Zoom.
        Me.cboPrompt.Items.Add(My.Resources.Localization.None)
        Me.cboPrompt.Items.Add(My.Resources.Localization.PromptSpeech)
        Me.cboPrompt.Items.Add(My.Resources.Localization.PromptMarquis)
    End Sub

    Private Sub InitializeParticipantInfoMenus()
        Me.cboParticipantInfo.Items.Add(My.Resources.Localization.Name)
        Me.cboParticipantInfo.Items.Add(My.Resources.Localization.DeviceID)
        Me.cboParticipantInfo.Items.Add(My.Resources.Localization.UserId)
        Me.cboParticipantInfo_ParticipantScores.Items.Add(My.Resources.Localization.Name)
        Me.cboParticipantInfo_ParticipantScores.Items.Add(My.Resources.Localization.DeviceID)
        Me.cboParticipantInfo_ParticipantScores.Items.Add(My.Resources.Localization.UserId)
    End Sub

    Private Sub InitializeParticipantCountMenus()
        ' Both participant-count lists receive the same values 1 to 20 in one loop, so their
        ' positions stay identical.
        For i As Integer = 1 To 20
            Me.cboParticipantCount.Items.Add(i)
            Me.cboParticipantCount_ParticipantScores.Items.Add(i)
        Next
    End Sub

    Private Sub InitializeScoreCalculationMenus()
        Me.cboScoreCalculation_ParticipantScores.Items.Add(My.Resources.Localization.Cumulative)
        Me.cboScoreCalculation_ParticipantScores.Items.Add(My.Resources.Localization.SingleScore)
        Me.cboScoreCalculation_TeamScores.Items.Add(My.Resources.Localization.Cumulative)
        Me.cboScoreCalculation_TeamScores.Items.Add(My.Resources.Localization.SingleScore)
    End Sub

    Private Sub InitializeTeamDisplayCountMenu()
        ' Adds the Integers 1 to 20, the same range as the participant counts.
        For i As Integer = 1 To 20
            Me.cboTeamDisplayCount.Items.Add(i)
        Next
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Lets the user pick one existing audio file, starting in the user's Music folder.
    ''' RestoreDirectory returns the process's current directory to where it was once the dialog
    ''' closes. On OK, both the text box and g_oSettings receive the path; on Cancel, nothing
    ''' changes.
    ''' </summary>
    Private Sub btnCountdownSound_Click(sender As Object, e As EventArgs) Handles btnCountdownSound.Click
        Dim dia As New OpenFileDialog
        dia.Filter = "(*.aiff;*au;*mid;*.midi;*mp3;*wav;*.wma)|*.aiff;*au;*mid;*.midi;*mp3;*wav;*.wma"
        dia.Multiselect = False
        dia.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        dia.FilterIndex = 0
        dia.RestoreDirectory = True
        dia.CheckFileExists = True
        If dia.ShowDialog = DialogResult.OK Then
            Me.txtCountdownSound.Text = dia.FileName
            g_oSettings.CountdownSound = Me.txtCountdownSound.Text
        End If
    End Sub

    ''' <summary>
    ''' Each SelectedIndexChanged handler reverses the matching Select Case in LoadSettings. A
    ''' SelectedIndex of -1, reached when the selection is cleared, matches no Case and leaves
    ''' g_oSettings untouched.
    ''' </summary>
    Private Sub cboChartValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChartValue.SelectedIndexChanged
        Select Case Me.cboChartValue.SelectedIndex
            Case 0
                g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.Counts
            Case 1
                g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.Percent
            Case 2
                g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.PercentInDecimal1
            Case 3
                g_oSettings.TPChartValueFormat = TTChart.ITTChartSettings.DataValueFormat.PercentInDecimal2
        End Select
    End Sub

    Private Sub cboChartLabels_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChartLabels.SelectedIndexChanged
        Select Case Me.cboChartLabels.SelectedIndex
            Case 0
                g_oSettings.TPChartLabelFormat = TTChart.ITTChartSettings.LabelFormat.Bullets
            Case 1
                g_oSettings.TPChartLabelFormat = TTChart.ITTChartSettings.LabelFormat.AnswerText
        End Select
    End Sub

    Private Sub cboDefaultChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDefaultChartType.SelectedIndexChanged
        Select Case Me.cboDefaultChartType.SelectedIndex
            Case 0
                g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.Bar
            Case 1
                g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.Column
            Case 2
                g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.Pie3D
            Case 3
                g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.PieCircle
            Case 4
                g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.PieOffestCircle
            Case 5
                g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.PieRing
            Case 6
                g_oSettings.TPChartType = TTChart.ITTChartSettings.TTChartType.ResponseSummary
        End Select
    End Sub

    Private Sub cboResponseDivisor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseDivisor.SelectedIndexChanged
        Select Case Me.cboResponseDivisor.SelectedIndex
            Case 0
                g_oSettings.TPResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.Devices
            Case 1
                g_oSettings.TPResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.Responses
            Case 2
                g_oSettings.TPResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor.Participants
        End Select
    End Sub


    Private Sub chkAcceptFirstResponseOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcceptFirstResponseOnly.CheckedChanged
        g_oSettings.AcceptFirstResponseOnly = Me.chkAcceptFirstResponseOnly.Checked
    End Sub

    ''' <summary>
    ''' Empty or non-numeric text leaves the setting unchanged. A fractional
    ''' entry is rounded to even, so "2.5" gives 2.
    ''' </summary>
    Private Sub txtCountdownTime_LostFocus(sender As Object, e As EventArgs) Handles txtCountdownTime.LostFocus
        If IsNumeric(Me.txtCountdownTime.Text) Then g_oSettings.DefaultCountdownTime = CInt(Me.txtCountdownTime.Text)
    End Sub

    ''' <summary>
    ''' CDbl keeps a fractional value, so "1.5" stores 1.5, unlike the countdown time, which is
    ''' rounded to an Integer. IsNumeric and CDbl both follow the current culture's number format.
    ''' </summary>
    Private Sub txtCorrectPointValue_LostFocus(sender As Object, e As EventArgs) Handles txtCorrectPointValue.LostFocus
        If IsNumeric(Me.txtCorrectPointValue.Text) Then g_oSettings.DefaultCorrectPointValue = CDbl(Me.txtCorrectPointValue.Text)
    End Sub

    ''' <summary>
    ''' Follows the same rule as the correct value. A negative entry such as "-2" passes IsNumeric
    ''' and is stored as -2.
    ''' </summary>
    Private Sub txtIncorrectPointValue_LostFocus(sender As Object, e As EventArgs) Handles txtIncorrectPointValue.LostFocus
        If IsNumeric(Me.txtIncorrectPointValue.Text) Then g_oSettings.DefaultIncorrectPointValue = CDbl(Me.txtIncorrectPointValue.Text)
    End Sub


    Private Sub cboBulletFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBulletFormat.SelectedIndexChanged
        Select Case Me.cboBulletFormat.SelectedIndex
            Case 0
                g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.TTBulletStyle.easUpperAlpha
            Case 1
                g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.TTBulletStyle.easLowerAlpha
            Case 2
                g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.TTBulletStyle.easUpperRoman
            Case 3
                g_oSettings.DefaultBulletStyle = Turning.TTSessionLibrary.TTBulletStyle.easLowerRoman
        End Select
    End Sub

    Private Sub chkResponseGrid_CheckedChanged(sender As Object, e As EventArgs) Handles chkResponseGrid.CheckedChanged
        g_oSettings.TPResponseGrid = Me.chkResponseGrid.Checked
    End Sub

    Private Sub chkShowResults_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowResults.CheckedChanged
        g_oSettings.TPShowResults = Me.chkShowResults.Checked
    End Sub


    Private Sub cboResultsDisplay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResultsDisplay.SelectedIndexChanged
        Select Case Me.cboResultsDisplay.SelectedIndex
            Case 0
                g_oSettings.ResultsDisplay = TTChart.ITTChartSettings.ResultsDisplayType.AfterPolling
            Case 1
                g_oSettings.ResultsDisplay = TTChart.ITTChartSettings.ResultsDisplayType.DuringPolling
        End Select
    End Sub

    Private Sub chkAutoAdvanceAfterObjects_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoAdvanceAfterObjects.CheckedChanged
        g_oSettings.AutoAdvanceAfterObjects = Me.chkAutoAdvanceAfterObjects.Checked
    End Sub

    Private Sub chkAutomaticallyOpenPolling_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutomaticallyOpenPolling.CheckedChanged
        g_oSettings.AutoOpenPolling = Me.chkAutomaticallyOpenPolling.Checked
    End Sub

    Private Sub cboResponseGridType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseGridType.SelectedIndexChanged
        Select Case Me.cboResponseGridType.SelectedIndex
            Case 0
                g_oSettings.TPResponseGridType = Turning.TTSessionLibrary.TTQuestion.TTResponseGrid.AnonymousResponse
            Case 1
                g_oSettings.TPResponseGridType = Turning.TTSessionLibrary.TTQuestion.TTResponseGrid.ParticipantResponse
            Case 2
                g_oSettings.TPResponseGridType = Turning.TTSessionLibrary.TTQuestion.TTResponseGrid.ParticipantGrid
        End Select
    End Sub

    Private Sub cboResponseGridText_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseGridText.SelectedIndexChanged
        Select Case Me.cboResponseGridText.SelectedIndex
            Case 0
                g_oSettings.TPCellText = TTResponseGrids.iTTGridSettings.eCellText.DeviceIdAndName
            Case 1
                g_oSettings.TPCellText = TTResponseGrids.iTTGridSettings.eCellText.Name
            Case 2
                g_oSettings.TPCellText = TTResponseGrids.iTTGridSettings.eCellText.DeviceID
        End Select
    End Sub

    ''' <summary>
    ''' Converts the selected boxed Integer with CInt. If the selection is cleared, SelectedItem is
    ''' Nothing and CInt(Nothing) gives 0, which is then stored.
    ''' </summary>
    Private Sub cboRotationInterval_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRotationInterval.SelectedIndexChanged
        g_oSettings.TPRotationTime = CInt(Me.cboRotationInterval.SelectedItem)
    End Sub

    ''' <summary>
    ''' Follows the same CInt(SelectedItem) rule as the rotation interval: a cleared selection
    ''' stores 0.
    ''' </summary>
    Private Sub cboFontSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFontSize.SelectedIndexChanged
        g_oSettings.TPFontSize = CInt(Me.cboFontSize.SelectedItem)
    End Sub

    ''' <summary>
    ''' This handler takes no arguments and checks _ready, so a color-picker change is written back
    ''' only once _ready is True. Earlier changes are dropped rather than stored.
    ''' </summary>
    Private Sub cpStartingCell_ColorChanged() Handles cpStartingCell.ColorChanged
        If _ready Then
            g_oSettings.TPCellColor1 = Me.cpStartingCell.Color
        End If
    End Sub

    Private Sub cpFirstResponse_ColorChanged() Handles cpFirstResponse.ColorChanged
        If _ready Then
            g_oSettings.TPCellColor2 = Me.cpFirstResponse.Color
        End If
    End Sub

    Private Sub cpSecondResponse_ColorChanged() Handles cpSecondResponse.ColorChanged
        If _ready Then
            g_oSettings.TPCellColor3 = Me.cpSecondResponse.Color
        End If
    End Sub

    Private Sub cpThirdResponse_ColorChanged() Handles cpThirdResponse.ColorChanged
        If _ready Then
            g_oSettings.TPCellColor4 = Me.cpThirdResponse.Color
        End If
    End Sub

    ''' <summary>
    ''' Saves the flag, then passes the value read back from g_oSettings to
    ''' ToggleMultiResponseSettings, so the dependent controls' Enabled state matches what was
    ''' stored.
    ''' </summary>
    Private Sub chkMultipleResponses_CheckedChanged(sender As Object, e As EventArgs) Handles chkMultipleResponses.CheckedChanged
        g_oSettings.MultipleResponses = Me.chkMultipleResponses.Checked
        ToggleMultiResponseSettings(g_oSettings.MultipleResponses)
    End Sub

    ''' <summary>
    ''' Enables or disables the count label, the count list and the two check boxes together. Their
    ''' values stay as they are; only Enabled changes.
    ''' </summary>
    Private Sub ToggleMultiResponseSettings(enabled As Boolean)
        Me.lblNumResponses.Enabled = enabled
        Me.cboNumResponses.Enabled = enabled
        Me.chkAllowDuplicates.Enabled = enabled
        Me.chkAllOrNothingScoring.Enabled = enabled
    End Sub

    ''' <summary>
    ''' A cleared selection stores 0, by the same CInt(Nothing) rule as the rotation interval.
    ''' </summary>
    Private Sub cboNumResponses_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNumResponses.SelectedIndexChanged
        g_oSettings.ResponseLimit = CInt(Me.cboNumResponses.SelectedItem)
    End Sub

    Private Sub chkAllowDuplicates_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllowDuplicates.CheckedChanged
        g_oSettings.AllowDuplicates = Me.chkAllowDuplicates.Checked
    End Sub

    Private Sub chkAllOrNothingScoring_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllOrNothingScoring.CheckedChanged
        g_oSettings.AllOrNothingScoring = Me.chkAllOrNothingScoring.Checked
    End Sub

    Private Sub cboPrompt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrompt.SelectedIndexChanged
        Select Case Me.cboPrompt.SelectedIndex
            Case 0
                g_oSettings.PromptType = PPTAddInShowbar.iTTTPSettings.PromptTypes.Bevel
            Case 1
                g_oSettings.PromptType = PPTAddInShowbar.iTTTPSettings.PromptTypes.Explosion
            Case 2
                g_oSettings.PromptType = PPTAddInShowbar.iTTTPSettings.PromptTypes.None
            Case 3
                g_oSettings.PromptType = PPTAddInShowbar.iTTTPSettings.PromptTypes.Speech
            Case 4
                g_oSettings.PromptType = PPTAddInShowbar.iTTTPSettings.PromptTypes.Zoom
        End Select
    End Sub

    ''' <summary>
    ''' When the text equals the localized AnswerNow string exactly (ordinal, case-sensitive
    ''' comparison), the setting is set to Nothing instead of storing the text. Any other text,
    ''' including an empty string, is stored as typed.
    ''' </summary>
    Private Sub txtPromptText_LostFocus(sender As Object, e As EventArgs) Handles txtPromptText.LostFocus
        If String.Equals(Me.txtPromptText.Text, My.Resources.Localization.AnswerNow) Then
            g_oSettings.PromptMessage = Nothing
        Else
            g_oSettings.PromptMessage = Me.txtPromptText.Text
        End If
    End Sub

    Private Sub chkRacingWinnerBoard_CheckedChanged(sender As Object, e As EventArgs) Handles chkRacingWinnerBoard.CheckedChanged
        g_oSettings.RacingWinnerBoard = Me.chkRacingWinnerBoard.Checked
    End Sub

    Private Sub txtThreshold_LostFocus(sender As Object, e As EventArgs) Handles txtThreshold.LostFocus
        ' The text is parsed as a Double first and then rounded to even. For example, "6.5" gives
        ' 6 and "7.5" gives 8. Empty or non-numeric text leaves it unchanged.
        If IsNumeric(Me.txtThreshold.Text) Then g_oSettings.Threshhold = CInt(CDbl(Me.txtThreshold.Text))
    End Sub

    ''' <summary>
    ''' Follows the same steps as btnCountdownSound_Click, but for one image file, starting in the
    ''' user's Documents folder (SpecialFolder.Personal). The filter's display text comes from the
    ''' AllPictures resource, followed by the list of accepted extensions.
    ''' </summary>
    Private Sub btnAnimatedImage_Click(sender As Object, e As EventArgs) Handles btnAnimatedImage.Click
        Dim DIA As New OpenFileDialog
        DIA.Filter = My.Resources.Localization.AllPictures + "|*.emf;*.wmf;*.jpg;*.jpeg;*.jfif;*.jpe;*.png;*.bmp;*.dib;*.rle;*.bmz;*.gif;*.gfa;*.emz;*.wmz;*.pcz;*.tif;*.tiff;*.cdr;*.cgm;*.eps;*.pct;*.pict;*.wpg"

        DIA.Multiselect = False
        DIA.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        DIA.FilterIndex = 0
        DIA.RestoreDirectory = True
        DIA.CheckFileExists = True
        If DIA.ShowDialog = DialogResult.OK Then
            Me.txtAnimatedImage.Text = DIA.FileName
            g_oSettings.AnimatedImage = Me.txtAnimatedImage.Text
        End If
    End Sub

    ''' <summary>
    ''' These check-box handlers copy Checked straight into the matching g_oSettings flag whenever
    ''' the box changes state.
    ''' </summary>
    Private Sub chkCollapseShowbar_CheckedChanged(sender As Object, e As EventArgs) Handles chkCollapseShowbar.CheckedChanged
        g_oSettings.CollapseShowbar = Me.chkCollapseShowbar.Checked
    End Sub

    Private Sub chkDisplayShowbar_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayShowbar.CheckedChanged
        g_oSettings.DisplayShowbar = Me.chkDisplayShowbar.Checked
    End Sub

    Private Sub chkIncludePowerPointPresentation_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludePowerPointPresentation.CheckedChanged
        g_oSettings.IncludePPPresentation = Me.chkIncludePowerPointPresentation.Checked
    End Sub

    Private Sub chkSelectAddinTab_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAddinTab.CheckedChanged
        g_oSettings.SelectTurningPointTab = Me.chkSelectAddinTab.Checked
    End Sub

    Private Sub chkUseSecondaryMonitor_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseSecondaryMonitor.CheckedChanged
        g_oSettings.UseSecondaryMonitor = Me.chkUseSecondaryMonitor.Checked
    End Sub

#End Region

End Class

End Namespace
