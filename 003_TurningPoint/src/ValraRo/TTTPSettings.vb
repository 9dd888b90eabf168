' Shows a settings object's chart, polling, timer, response-grid, scoring and display options in
' combo boxes, check boxes, text boxes and color pickers. The constructor first fills every
' drop-down with fixed text or integer ranges. On Load the control toggles the multiple-response
' controls, then LoadSettings copies each value from the shared g_oSettings into its control. Enum
' values are turned into combo positions, so the order in which each Initialize method adds items
' must match the Select Case indexes in LoadSettings. m_Ready stays False until that whole load
' has finished.
Imports Turning.TTSessionLibrary
Imports TurningPointShowbar

Namespace ValraRo
Partial Public Class TTTPSettings
    Inherits System.Windows.Forms.UserControl

#Region "Main Form"

    ''' <summary>
    ''' False while the constructor and LoadSettings are setting control values; set to True only as
    ''' the last step of Load, after every setting has been copied into the controls.
    ''' </summary>
    Private m_Ready As Boolean = False

    ''' <summary>
    ''' The Initialize calls must follow InitializeComponent, which creates the combo boxes. They
    ''' must also run before Load, because LoadSettings sets SelectedIndex values such as 6 or 4,
    ''' and setting an index past the item count throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeChartColorsMenu()
        InitializeChartLabelsMenu()
        InitializeChartValueMenu()
        InitializeDefaultChartTypeMenu()
        InitializeResponseDivisorMenu()
        InitializeDisplayResultsMenu()
        InitializeBulletFormatMenu()
        InitializeCountdownTimerMenu()
        InitializeResponseGridTypeMenu()
        InitializeResponseGridTextMenu()
        InitializeRotationIntervalMenu()
        InitializeResponseGridFontSizeMenu()
        InitializeNumResponsesMenu()
        InitializePromptMenu()
        InitializeParticipantInfoMenus()
        InitializeParticipantCountMenus()
        InitializeScoreCalculationMenus()
        InitializeTeamDisplayCountMenu()
    End Sub
#End Region

#Region "Events"


    ''' <summary>
    ''' Clicking the bare surface of the control, outside any child control, gives focus to the
    ''' control itself.
    ''' </summary>
    Private Sub TTTPSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Three steps in order: toggle the multiple-response controls, fill every control from the
    ''' shared settings, then mark the control ready.
    ''' </summary>
    Private Sub TTTPSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Reads MultipleResponses straight from g_oSettings, so the toggle is applied before
        ' chkMultipleResponses is set in LoadSettings.
        ToggleMultiResponseSettings(g_oSettings.MultipleResponses)

        ' Passes the shared object itself, so on this path the g_oSettings assignments inside
        ' LoadSettings write back the values they just read.
        LoadSettings(g_oSettings)

        ' Set only after LoadSettings returns, so the flag is False for every control change made
        ' during the load.
        m_Ready = True
    End Sub


#End Region

#Region "Helper Functions"

    ''' <summary>
    ''' Each enum is mapped to a combo position by Select Case with no Case Else. A value outside
    ''' the listed cases leaves that combo's selection as it was, which on first load is -1, an
    ''' empty box. Integer-range combos are set through SelectedItem instead, which looks the value
    ''' up among the items. Some text values are also written back into g_oSettings; that changes
    ''' the global only when settings is a different object.
    ''' </summary>
    Private Sub LoadSettings(ByVal settings As TCSettings)

        'select the chart color type
        Select Case settings.ChartColorType
            ' Indexes 0, 1 and 2 match the order of the items added in InitializeChartColorsMenu.
            Case iTTTPSettings.TPChartColorType.ePowerPoint 'PowerPoint
                cboChartColors.SelectedIndex = 0
            Case iTTTPSettings.TPChartColorType.eDefined 'defined
                cboChartColors.SelectedIndex = 1
            Case iTTTPSettings.TPChartColorType.eCorrectIncorrect 'Correct/Incorrect
                cboChartColors.SelectedIndex = 2
        End Select

        'Setup the chart colors
        cpChartColor1.ColorIndex = settings.TPChartColors(0)
        ' The ten pickers read positions 0 through 9 in order, so TPChartColors must hold at least
        ' ten entries or this block fails partway through.
        cpChartColor2.ColorIndex = settings.TPChartColors(1)
        cpChartColor3.ColorIndex = settings.TPChartColors(2)
        cpChartColor4.ColorIndex = settings.TPChartColors(3)
        cpChartColor5.ColorIndex = settings.TPChartColors(4)
        cpChartColor6.ColorIndex = settings.TPChartColors(5)
        cpChartColor7.ColorIndex = settings.TPChartColors(6)
        cpChartColor8.ColorIndex = settings.TPChartColors(7)
        cpChartColor9.ColorIndex = settings.TPChartColors(8)
        cpChartColor10.ColorIndex = settings.TPChartColors(9)

        'Setup the defined color
        cpDefinedLabelColor.ColorIndex = settings.DefinedLabelColor

        'set the chart labels
        Select Case settings.TPChartLabelFormat
            ' AnswerText is index 0 and Bullets is index 1, the order of the AddRange array in
            ' InitializeChartLabelsMenu.
            Case TTChart.ITTChartSettings.LabelFormat.AnswerText 'AnswerText
                cboChartLabels.SelectedIndex = 0
            Case TTChart.ITTChartSettings.LabelFormat.Bullets 'Bullets
                cboChartLabels.SelectedIndex = 1
        End Select

        'Setup the Chart values
        Select Case settings.TPChartValueFormat
            Case TTChart.ITTChartSettings.DataValueFormat.ResponseCount 'response count
                cboChartValue.SelectedIndex = 0
            ' The three percent formats take indexes 1 to 3, the "0%", "0.0%" and "0.00%" items;
            ' ResponseCount takes index 0.
            Case TTChart.ITTChartSettings.DataValueFormat.P0Percent 'whole percent 
                cboChartValue.SelectedIndex = 1
            Case TTChart.ITTChartSettings.DataValueFormat.P1Percent 'whole percent + decimal
                cboChartValue.SelectedIndex = 2
            Case TTChart.ITTChartSettings.DataValueFormat.P2Percent 'whole percent + two decimals
                cboChartValue.SelectedIndex = 3
        End Select

        'Setup the Default Chart Type
        Select Case settings.TPChartType
            ' Seven cases follow the item order in InitializeDefaultChartTypeMenu. For example,
            ' Pie3D selects index 2, "3D Pie", and Pie selects index 3, "Distributed Pie".
            Case TTChart.ITTChartSettings.TTChartType.Vertical 'vertical
                cboDefaultChartType.SelectedIndex = 0
            Case TTChart.ITTChartSettings.TTChartType.Horizontal 'horizontal
                cboDefaultChartType.SelectedIndex = 1
            Case TTChart.ITTChartSettings.TTChartType.Pie3D 'pie
                cboDefaultChartType.SelectedIndex = 2
            Case TTChart.ITTChartSettings.TTChartType.Pie 'pie2
                cboDefaultChartType.SelectedIndex = 3
            Case TTChart.ITTChartSettings.TTChartType.OffsetPie 'pie3
                cboDefaultChartType.SelectedIndex = 4
            Case TTChart.ITTChartSettings.TTChartType.Doughnut 'doughnut
                cboDefaultChartType.SelectedIndex = 5
            Case TTChart.ITTChartSettings.TTChartType.ResponsesOnly 'quick response
                cboDefaultChartType.SelectedIndex = 6
        End Select

        'Setup Response Divisor
        Select Case settings.TPResponseDivisor
            ' Device, ResponseCount and Participant select "Devices", "Responses" and
            ' "Participants" at indexes 0, 1 and 2.
            Case TTChart.ITTChartSettings.TTResponseDivisor.Device 'device
                cboResponseDivisor.SelectedIndex = 0
            Case TTChart.ITTChartSettings.TTResponseDivisor.ResponseCount 'response
                cboResponseDivisor.SelectedIndex = 1
            Case TTChart.ITTChartSettings.TTResponseDivisor.Participant 'participant
                cboResponseDivisor.SelectedIndex = 2
        End Select

        chkShowResults.Checked = settings.TPShowResults

        'Setup Display Results
        Select Case settings.ResultsDisplay
            ' Only two result modes are mapped, matching the two items added in
            ' InitializeDisplayResultsMenu.
            Case TTChart.ITTChartSettings.ResultsDisplayType.eAfterPolling 'after polling
                cboResultsDisplay.SelectedIndex = 0
            Case TTChart.ITTChartSettings.ResultsDisplayType.eDuringPolling 'during polling
                cboResultsDisplay.SelectedIndex = 1
        End Select

        'Setup the only accept first response check
        chkAcceptFirstResponseOnly.Checked = settings.AcceptFirstResponseOnly

        'Setup the bullet format
        Select Case settings.DefaultBulletStyle
            ' The four styles select indexes 0 to 3 in the order the items are added in
            ' InitializeBulletFormatMenu, so reordering either list changes which label each style
            ' shows.
            Case eBulletStyle.eUppercaseNoSuffix
                cboBulletFormat.SelectedIndex = 0
            Case eBulletStyle.eLowercaseNoSuffix
                cboBulletFormat.SelectedIndex = 1
            Case eBulletStyle.eUppercaseWithSuffix
                cboBulletFormat.SelectedIndex = 2
            Case eBulletStyle.eLowercaseWithSuffix
                cboBulletFormat.SelectedIndex = 3
        End Select

        'Checks and Combos
        chkAutoAdvanceAfterObjects.Checked = settings.AutoAdvanceAfterObjects 'auto advance after objects
        chkAutomaticallyOpenPolling.Checked = settings.AutoOpenPolling 'automatically open polling
        ' The timer value is compared as a plain number from -1 to 3. Each index is that number
        ' plus one; for example, 2 selects index 3, "Clock". Any other number leaves the selection
        ' unchanged.
        Select Case CInt(settings.CountdownTimer)
            Case -1 'none
                cboCountdownTimer.SelectedIndex = 0
            Case 0 'square timer
                cboCountdownTimer.SelectedIndex = 1
            Case 1 'letter timer
                cboCountdownTimer.SelectedIndex = 2
            Case 2 'clock timer
                cboCountdownTimer.SelectedIndex = 3
            Case 3 'gemstone timer
                cboCountdownTimer.SelectedIndex = 4
        End Select

        'Text Boxes
        txtCountdownTime.Text = settings.DefaultCountdownTime
        ' The text box gets the value's string form. The write-back copies the same value into the
        ' global whenever settings is not g_oSettings.
        g_oSettings.DefaultCountdownTime = settings.DefaultCountdownTime

        txtCountdownSound.Text = settings.CountdownSound
        g_oSettings.CountdownSound = settings.CountdownSound

        'Checks and Combos
        chkResponseGrid.Checked = settings.TPResponseGrid 'response grid show table
        ' Table, Response and NonResponse map to indexes 0 to 2 of InitializeResponseGridTypeMenu.
        Select Case settings.TPResponseGridType
            Case TTQuestion.eResponseGrid.eTable 'table
                cboResponseGridType.SelectedIndex = 0
            Case TTQuestion.eResponseGrid.eResponse 'response 
                cboResponseGridType.SelectedIndex = 1
            Case TTQuestion.eResponseGrid.eNonResponse 'non-response
                cboResponseGridType.SelectedIndex = 2
        End Select
        Select Case settings.TPCellText
            ' The cell-text choices map in the order "Name and Device ID", "Name Only", "Device ID
            ' Only".
            Case TTResponseGrids.iTTGridSettings.eCellText.Name_DeviceID 'name + device id
                cboResponseGridText.SelectedIndex = 0
            Case TTResponseGrids.iTTGridSettings.eCellText.Name_Only 'just name
                cboResponseGridText.SelectedIndex = 1
            Case TTResponseGrids.iTTGridSettings.eCellText.DeviceID_Only 'just device id
                cboResponseGridText.SelectedIndex = 2
        End Select
        ' The items are Integers 2 to 10, so a rotation time of 5 selects index 3. A value not
        ' among the items matches nothing and leaves the selection unchanged.
        cboRotationInterval.SelectedItem = settings.TPRotationTime 'rotate every
        ' Font sizes 8 to 48 are listed in order, so size 12 selects index 4.
        cboFontSize.SelectedItem = settings.TPFontSize 'font size
        ' Response-grid cell pickers are set through Color, while the chart pickers above use
        ' ColorIndex.
        cpStartingCell.Color = settings.TPCellColor1
        cpFirstResponse.Color = settings.TPCellColor2
        cpSecondResponse.Color = settings.TPCellColor3
        cpThirdResponse.Color = settings.TPCellColor4

        'Checks and Combos
        chkMultipleResponses.Checked = settings.MultipleResponses 'multiple responses
        ' ResponseLimit is looked up among the Integers 2 to 10 added by
        ' InitializeNumResponsesMenu.
        cboNumResponses.SelectedItem = settings.ResponseLimit 'response limit
        chkAllowDuplicates.Checked = settings.AllowDuplicates 'allow duplicates

        'Check
        chkAllOrNothingScoring.Checked = settings.AllOrNothingScoring 'all or nothing score

        'Text Boxes
        txtCorrectPointValue.Text = settings.DefaultCorrectPointValue
        ' Same write-back pattern as the countdown fields: the text box shows the value and the
        ' global receives it.
        g_oSettings.DefaultCorrectPointValue = settings.DefaultCorrectPointValue

        txtIncorrectPointValue.Text = settings.DefaultIncorrectPointValue
        g_oSettings.DefaultIncorrectPointValue = settings.DefaultIncorrectPointValue

        'Combos
        Select Case settings.PromptType
            Case iTTTPSettings.PromptTypes.None 'none
                cboPrompt.SelectedIndex = 0
            Case iTTTPSettings.PromptTypes.Bevel 'Bevel
                cboPrompt.SelectedIndex = 1
            Case iTTTPSettings.PromptTypes.Explosion 'Explosion
                cboPrompt.SelectedIndex = 2
            Case iTTTPSettings.PromptTypes.Speech 'Speech
                cboPrompt.SelectedIndex = 3
            Case iTTTPSettings.PromptTypes.Marquis 'Marquis
                cboPrompt.SelectedIndex = 4
        End Select

        'Check
        chkDisplayCorrectRespondersOnly.Checked = settings.DisplayCorrectRespondersOnly 'display correct responders only

        'Setup the participant info and participant count
        Select Case settings.ParticipantInfo_FastestResponders
            ' Name, DeviceID and UserID map to indexes 0 to 2. The same mapping is used for the
            ' participant-scores combo below, which is filled with the same three items.
            Case iTTTPSettings.TTParticipantInfo.Name 'name
                cboParticipantInfo.SelectedIndex = 0
            Case iTTTPSettings.TTParticipantInfo.DeviceID 'Device ID
                cboParticipantInfo.SelectedIndex = 1
            Case iTTTPSettings.TTParticipantInfo.UserID 'User ID
                cboParticipantInfo.SelectedIndex = 2
        End Select
        ' The counts run from 1 to 20, so a count of 5 selects index 4.
        cboParticipantCount.SelectedItem = settings.ParticipantCount_FastestResponders 'participant count

        'Setup the participant info and participant count
        Select Case settings.ParticipantInfo_ParticipantScores
            Case iTTTPSettings.TTParticipantInfo.Name 'name
                cboParticipantInfo_ParticipantScores.SelectedIndex = 0
            Case iTTTPSettings.TTParticipantInfo.DeviceID 'Device ID
                cboParticipantInfo_ParticipantScores.SelectedIndex = 1
            Case iTTTPSettings.TTParticipantInfo.UserID 'User ID
                cboParticipantInfo_ParticipantScores.SelectedIndex = 2
        End Select
        cboParticipantCount_ParticipantScores.SelectedItem = settings.ParticipantCount_ParticipantScores 'participant count

        'Setup the Score calculation
        Select Case settings.ScoreCalculation_ParticipantScores
            ' Cumulative is index 0 and Single is index 1. The team-scores combo below uses the
            ' same pair in the same order.
            Case iTTTPSettings.TTScoreCalculation.Cumulative 'Cumulative
                cboScoreCalculation_ParticipantScores.SelectedIndex = 0
            Case iTTTPSettings.TTScoreCalculation.Single 'Single
                cboScoreCalculation_ParticipantScores.SelectedIndex = 1
        End Select

        'Setup the Team display count
        cboTeamDisplayCount.SelectedItem = settings.TeamDisplayCount

        'Check
        chkIncludeNegativePointTeams.Checked = settings.IncludeTeamsWithNegativePoints 'include teams with negative team points

        'Setup the Score calculation
        Select Case settings.ScoreCalculation_TeamScores
            ' Same two-way mapping as the participant-score calculation, applied to the
            ' team-scores combo.
            Case iTTTPSettings.TTScoreCalculation.Cumulative 'Cumulative
                cboScoreCalculation_TeamScores.SelectedIndex = 0
            Case iTTTPSettings.TTScoreCalculation.Single 'Single
                cboScoreCalculation_TeamScores.SelectedIndex = 1
        End Select

        'Check
        chkRacingWinnerBoard.Checked = settings.RacingWinnerBoard 'Racing Winner Board

        'Text Box
        txtThreshold.Text = settings.Threshhold 'Threshold
        ' Copies the threshold into the global, as with the other text-box values.
        g_oSettings.Threshhold = settings.Threshhold

        txtAnimatedImage.Text = settings.AnimatedImage
        g_oSettings.AnimatedImage = settings.AnimatedImage

        txtPromptText.Text = settings.PromptMessage
        g_oSettings.PromptMessage = settings.PromptMessage

        ' The remaining show-bar, presentation and monitor flags are plain check boxes with no
        ' mapping.
        chkCollapseShowbar.Checked = settings.CollapseShowbar
        chkDisplayShowbar.Checked = settings.DisplayShowbar

        chkIncludePowerPointPresentation.Checked = settings.IncludePPPresentation
        chkUseSecondaryMonitor.Checked = settings.UseSecondaryMonitor


    End Sub


#Region "Setup Dropdowns"

#Region "Chart Colors Dropdowns"

    Private Sub InitializeChartColorsMenu()
        ' Item positions are the indexes LoadSettings selects for ChartColorType, so keep this
        ' order in step with that Select Case.
        cboChartColors.Items.Add("PowerPoint Scheme")
        cboChartColors.Items.Add("Defined")
        cboChartColors.Items.Add("Correct/Incorrect")
    End Sub

#End Region

#Region "Chart Labels Dropdowns"

    Private Sub InitializeChartLabelsMenu()
        ' Two labels whose positions 0 and 1 are the indexes used for TPChartLabelFormat.
        cboChartLabels.Items.AddRange(New Object() {"Answer Text", "Bullets"})
    End Sub

#End Region

#Region "Chart Value Dropdowns"

    Private Sub InitializeChartValueMenu()
        cboChartValue.Items.Add("Response Count")
        ' Indexes 1 to 3 hold the percent formats with zero, one and two decimals.
        cboChartValue.Items.Add("0%")
        cboChartValue.Items.Add("0.0%")
        cboChartValue.Items.Add("0.00%")
    End Sub

#End Region

#Region "Default Chart Type Dropdowns"

    Private Sub InitializeDefaultChartTypeMenu()
        cboDefaultChartType.Items.Add("Vertical")
        cboDefaultChartType.Items.Add("Horizontal")
        ' Positions 2 to 4 are the three pie styles that LoadSettings maps from Pie3D, Pie and
        ' OffsetPie.
        cboDefaultChartType.Items.Add("3D Pie")
        cboDefaultChartType.Items.Add("Distributed Pie")
        cboDefaultChartType.Items.Add("Offset")
        cboDefaultChartType.Items.Add("Doughnut")
        cboDefaultChartType.Items.Add("Response Only")
    End Sub

#End Region

#Region "Response Divisor Dropdowns"

    Private Sub InitializeResponseDivisorMenu()
        ' Order must match the TPResponseDivisor cases in LoadSettings.
        cboResponseDivisor.Items.Add("Devices")
        cboResponseDivisor.Items.Add("Responses")
        cboResponseDivisor.Items.Add("Participants")
    End Sub

#End Region

#Region "Display Results Dropdowns"

    Private Sub InitializeDisplayResultsMenu()
        ' Index 0 is after-polling and index 1 is during-polling, as mapped from ResultsDisplay.
        cboResultsDisplay.Items.Add("After Polling")
        cboResultsDisplay.Items.Add("During Polling (2003 & 2010 Only)")
    End Sub

#End Region

#Region "Bullet Format Dropdowns"

    Private Sub InitializeBulletFormatMenu()
        ' The four labels sit at the indexes LoadSettings picks for the four bullet styles, in the
        ' order they are added.
        cboBulletFormat.Items.Add("A, B, C, D")
        cboBulletFormat.Items.Add("a, b, c, d")
        cboBulletFormat.Items.Add("1, 2, 3, 4")
        cboBulletFormat.Items.Add("0, 1, 2, 3")
    End Sub

#End Region

#Region "Countdown Timer Dropdowns"

    Private Sub InitializeCountdownTimerMenu()
        ' "None" sits at index 0, which LoadSettings selects when the timer value is -1.
        cboCountdownTimer.Items.Add("None")
        cboCountdownTimer.Items.Add("Square")
        cboCountdownTimer.Items.Add("Letter")
        cboCountdownTimer.Items.Add("Clock")
        cboCountdownTimer.Items.Add("Gemstone")
    End Sub

#End Region

#Region "Response Grid Type Dropdowns"

    Private Sub InitializeResponseGridTypeMenu()
        ' Order gives Table index 0, Response index 1 and Non-Response index 2.
        cboResponseGridType.Items.Add("Table")
        cboResponseGridType.Items.Add("Response")
        cboResponseGridType.Items.Add("Non-Response")
    End Sub

#End Region

#Region "Response Grid Text Dropdowns"

    Private Sub InitializeResponseGridTextMenu()
        ' Positions line up with the three TPCellText cases in LoadSettings.
        cboResponseGridText.Items.Add("Name and Device ID")
        cboResponseGridText.Items.Add("Name Only")
        cboResponseGridText.Items.Add("Device ID Only")
    End Sub

#End Region

#Region "Rotation Interval Dropdowns"

    Private Sub InitializeRotationIntervalMenu()
        Dim i As Integer
        ' Adds nine Integer items, 2 through 10, so index equals interval minus 2.
        For i = 2 To 10
            cboRotationInterval.Items.Add(i)
        Next i
    End Sub

#End Region

#Region "Respone Grid Font Size Dropdowns"
    Private Sub InitializeResponseGridFontSizeMenu()
        Dim i As Integer
        ' Adds 41 Integer items, 8 through 48, so index equals font size minus 8.
        For i = 8 To 48
            cboFontSize.Items.Add(i)
        Next i
    End Sub
#End Region

#Region "Num Responses Dropdowns"

    Private Sub InitializeNumResponsesMenu()
        Dim i As Integer
        ' Same 2 to 10 range as the rotation interval, with index equal to limit minus 2.
        For i = 2 To 10
            cboNumResponses.Items.Add(i)
        Next
    End Sub

#End Region

#Region "Prompt Dropdowns"

    Private Sub InitializePromptMenu()
        ' Order must match the five PromptType cases in LoadSettings, "None" at 0 through
        ' "Marquis" at 4.
        cboPrompt.Items.Add("None")
        cboPrompt.Items.Add("Bevel")
        cboPrompt.Items.Add("Explosion")
        cboPrompt.Items.Add("Speech")
        cboPrompt.Items.Add("Marquis")
    End Sub

#End Region

#Region "Setup Participant Info Dropdowns"

    ''' <summary>
    ''' Both participant-info combos get the same three items in the same order, because
    ''' LoadSettings uses one index mapping for both.
    ''' </summary>
    Private Sub InitializeParticipantInfoMenus()
        cboParticipantInfo.Items.Add("Name")
        cboParticipantInfo.Items.Add("Device ID")
        cboParticipantInfo.Items.Add("User ID")
        cboParticipantInfo_ParticipantScores.Items.Add("Name")
        cboParticipantInfo_ParticipantScores.Items.Add("Device ID")
        cboParticipantInfo_ParticipantScores.Items.Add("User ID")
    End Sub

#End Region

#Region "Setup Participant Count Dropdowns"

    Private Sub InitializeParticipantCountMenus()
        Dim i As Integer
        ' One loop fills both participant-count combos, so each holds the Integers 1 to 20 with
        ' index equal to count minus 1.
        For i = 1 To 20
            cboParticipantCount.Items.Add(i)
            cboParticipantCount_ParticipantScores.Items.Add(i)
        Next i
    End Sub

#End Region

#Region "Setup Score Calculatio Dropdowns"

    Private Sub InitializeScoreCalculationMenus()

        ' Both score-calculation combos list Cumulative then Single, matching the shared index
        ' mapping in LoadSettings.
        cboScoreCalculation_ParticipantScores.Items.Add("Cumulative")
        cboScoreCalculation_ParticipantScores.Items.Add("Single")
        cboScoreCalculation_TeamScores.Items.Add("Cumulative")
        cboScoreCalculation_TeamScores.Items.Add("Single")
    End Sub

#End Region

#Region "Team Display Count Dropdowns"

    Private Sub InitializeTeamDisplayCountMenu()
        Dim i As Integer
        ' Adds the Integers 1 to 20 that TeamDisplayCount is looked up against through
        ' SelectedItem.
        For i = 1 To 20
            cboTeamDisplayCount.Items.Add(i)
        Next i
    End Sub

#End Region

#End Region

#End Region


End Class
End Namespace
