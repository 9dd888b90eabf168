' Shows a scrollable settings page whose controls edit the shared g_oSettings object directly. The
' constructor fills every drop-down list in a fixed order. On Load, LoadSettings copies
' g_oSettings into the controls and then sets _ready. After that, each control's change event
' writes its value straight back into g_oSettings, so there is no separate save step.
' RestoreDefaults runs the same LoadSettings with a freshly constructed TCSettings. Each combo box
' is translated by position in both directions, so the order of items added in the Initialize
' methods must match the index numbers used in LoadSettings and in the SelectedIndexChanged
' handlers.
Imports DataValueFormat = TTChart.ITTChartSettings.DataValueFormat, LabelFormat = TTChart.ITTChartSettings.LabelFormat, TTChartType = TTChart.ITTChartSettings.TTChartType, TTResponseDivisor = TTChart.ITTChartSettings.TTResponseDivisor
Imports Turning
Imports TurningPoint_Anywhere

Namespace TurningPoint
Partial Friend Class TTTPAWSettings

    Implements iTTSettingsControl

    ''' <summary>
    ''' Stays False until the first LoadSettings call in Load has finished, and is never reset. Only
    ''' the colour-picker handlers check it, so setting the pickers' initial colours does not write
    ''' back into g_oSettings. The combo box and check box handlers ignore it.
    ''' </summary>
    Private _ready As Boolean = False

#Region "ctor"

    ''' <summary>
    ''' The item lists must exist before Load runs, because LoadSettings selects entries by index or
    ''' by item value. An empty list would make SelectedIndex assignments fail and SelectedItem
    ''' assignments find nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeChartLabelsMenu()
        InitializeChartValueMenu()
        InitializeDefaultChartTypeMenu()
        InitializeResponseDivisorMenu()
        InitializeParticipantInfoMenus()
        InitializeParticipantCountMenus()
        InitializeScoreCalculationMenus()
        InitializeTeamDisplayCountMenu()
        InitializeQuickPollAnswersMenu()
        InitializeResponseGridFontSizeMenu()
        InitializeQuickPollFontMenus()
        InitializeBulletFormatMenu()
        InitializeRotationIntervalMenu()
    End Sub

#End Region

#Region "Page Actions"

    ''' <summary>
    ''' Clicking empty page area gives focus to the page itself. Focus leaves whichever child had
    ''' it, and a text box losing focus this way raises the LostFocus handlers below, which are the
    ''' only place typed numbers are committed.
    ''' </summary>
    Private Sub TTTPAWSettings_Click(sender As Object, e As EventArgs) Handles Me.Click

        Focus()

    End Sub

    ''' <summary>
    ''' Order matters here. The controls are filled from g_oSettings first, and only then is _ready
    ''' set. Colour changes made during loading are therefore ignored, and later user edits are
    ''' stored.
    ''' </summary>
    Private Sub TTTPAWSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadSettings(g_oSettings)
        _ready = True
    End Sub

    ''' <summary>
    ''' Pushes every value from the given settings object into its control. Enum values are mapped
    ''' to combo positions, numbers are matched by item, and flags and colours are assigned
    ''' directly. The combo and check box change handlers do not check _ready, so any selection this
    ''' method changes is also written into g_oSettings through those handlers. Text boxes have no
    ''' change handler, so their three values are copied into g_oSettings explicitly further down.
    ''' That matters when settings is a defaults object rather than g_oSettings itself.
    ''' </summary>
    Private Sub LoadSettings(settings As TCSettings)
        'Chart Colors
        cpChartColor1.Color = settings.AWChartColors(0)
        ' Ten pickers map one-to-one onto AWChartColors positions 0 to 9, so the array must hold
        ' at least ten entries. Picker 1 takes position 0, and the colour handlers below write
        ' back to the same positions.
        cpChartColor2.Color = settings.AWChartColors(1)
        cpChartColor3.Color = settings.AWChartColors(2)
        cpChartColor4.Color = settings.AWChartColors(3)
        cpChartColor5.Color = settings.AWChartColors(4)
        cpChartColor6.Color = settings.AWChartColors(5)
        cpChartColor7.Color = settings.AWChartColors(6)
        cpChartColor8.Color = settings.AWChartColors(7)
        cpChartColor9.Color = settings.AWChartColors(8)
        cpChartColor10.Color = settings.AWChartColors(9)

        ' None of these Select Case blocks has a Case Else. A value not listed leaves the combo on
        ' whatever it showed before, and no change event is raised.
        Select Case settings.AWChartLabelFormat
            Case LabelFormat.AnswerText
                cboChartLabels.SelectedIndex = 0
            Case LabelFormat.Bullets
                cboChartLabels.SelectedIndex = 1
        End Select

        ' The four positions here must line up with the four items added in
        ' InitializeChartValueMenu. For example, OneP selects index 2, and index 2 maps back to
        ' OneP in cboChartValue_SelectedIndexChanged.
        Select Case settings.AWChartValueFormat
            Case DataValueFormat.ResponseCount
                cboChartValue.SelectedIndex = 0
            Case DataValueFormat.ZeroP
                cboChartValue.SelectedIndex = 1
            Case DataValueFormat.OneP
                cboChartValue.SelectedIndex = 2
            Case DataValueFormat.TwoP
                cboChartValue.SelectedIndex = 3
        End Select

        Select Case settings.AWChartType
            Case TTChartType.TwoD
                cboDefaultChartType.SelectedIndex = 0
            Case TTChartType.ThreeD
                cboDefaultChartType.SelectedIndex = 1
        End Select

        Select Case settings.AWResponseDivisor
            Case TTResponseDivisor.Devices
                cboResponseDivisor.SelectedIndex = 0
            Case TTResponseDivisor.Responses
                cboResponseDivisor.SelectedIndex = 1
            Case TTResponseDivisor.Participants
                cboResponseDivisor.SelectedIndex = 2
        End Select

        chkShowResults.Checked = settings.AWShowResults

        'fastest responders
        chkDisplayCorrectRespondersOnly.Checked = settings.DisplayCorrectRespondersOnly
        ' Index 2 corresponds to TTParticipantInfo.SchoolID. InitializeParticipantInfoMenus puts
        ' the UserId resource at that position, so that label is what the user sees for SchoolID.
        Select Case settings.ParticipantInfo_FastestResponders
            Case iTTTPAWSettings.TTParticipantInfo.Name
                cboParticipantInfo.SelectedIndex = 0
            Case iTTTPAWSettings.TTParticipantInfo.DeviceID
                cboParticipantInfo.SelectedIndex = 1
            Case iTTTPAWSettings.TTParticipantInfo.SchoolID
                cboParticipantInfo.SelectedIndex = 2
        End Select
        ' The count is matched against the Integer items 1 to 20 by value. A stored count outside
        ' that range matches no item, and the combo is not moved to a valid entry.
        cboParticipantCount.SelectedItem = settings.ParticipantCount_FastestResponders

        'participant scores
        Select Case settings.ParticipantInfo_ParticipantScores
            Case iTTTPAWSettings.TTParticipantInfo.Name
                cboParticipantInfo_ParticipantScores.SelectedIndex = 0
            Case iTTTPAWSettings.TTParticipantInfo.DeviceID
                cboParticipantInfo_ParticipantScores.SelectedIndex = 1
            Case iTTTPAWSettings.TTParticipantInfo.SchoolID
                cboParticipantInfo_ParticipantScores.SelectedIndex = 2
        End Select
        cboParticipantCount_ParticipantScores.SelectedItem = settings.ParticipantCount_ParticipantScores
        Select Case settings.ScoreCalculation_ParticipantScores
            Case iTTTPAWSettings.TTScoreCalculation.Cumulative
                cboScoreCalculation_ParticipantScores.SelectedIndex = 0
            Case iTTTPAWSettings.TTScoreCalculation.SingleScore
                cboScoreCalculation_ParticipantScores.SelectedIndex = 1
        End Select

        'team scores
        cboTeamDisplayCount.SelectedItem = settings.TeamDisplayCount
        ' The check box is labelled for negative-point teams, but it carries
        ' IncludeTeamPointsLessThanOne. Its handler writes back to that same property.
        chkIncludeNegativePointTeams.Checked = settings.IncludeTeamPointsLessThanOne
        chkIncludeNonResponders.Checked = settings.IncludeNonResponders
        Select Case settings.ScoreCalculation_TeamScores
            Case iTTTPAWSettings.TTScoreCalculation.Cumulative
                cboScoreCalculation_TeamScores.SelectedIndex = 0
            Case iTTTPAWSettings.TTScoreCalculation.SingleScore
                cboScoreCalculation_TeamScores.SelectedIndex = 1
        End Select

        chkAcceptFirstResponseOnly.Checked = settings.AcceptFirstResponseOnly

        'countdown timer
        chkCountdownTimer.Checked = settings.AWCountdownTimer
        ' Assigning the number to Text converts it to a string. The text box only commits on
        ' LostFocus, which does not fire here.
        txtCountdownTime.Text = settings.DefaultCountdownTime
        ' The value is copied explicitly because nothing else would carry it into g_oSettings.
        ' When settings is g_oSettings this is a self-assignment. When RestoreDefaults passes a
        ' defaults object, it is how the default countdown time reaches the shared settings.
        g_oSettings.DefaultCountdownTime = settings.DefaultCountdownTime

        chkIncludeScreenshots.Checked = settings.IncludeScreenshots

        ' The same explicit copy applies to both point values, for the same reason as the
        ' countdown time. Neither text box has a change event that would do it.
        txtCorrectPointValue.Text = settings.DefaultCorrectPointValue
        g_oSettings.DefaultCorrectPointValue = settings.DefaultCorrectPointValue
        txtIncorrectPointValue.Text = settings.DefaultIncorrectPointValue
        g_oSettings.DefaultIncorrectPointValue = settings.DefaultIncorrectPointValue
        ' The answer count is matched by value against the Integer items 2 to 10. A count of 4
        ' selects the third entry.
        cboQuickPollAnswers.SelectedItem = settings.DefaultAnswersCount
        ' The font family is matched against the list from TCSettings.GetFontFamilies. The font
        ' size is turned into text before matching, so it only selects an entry whose item equals
        ' that string form.
        cboQuickPollFontFamily.SelectedItem = settings.QuickPollFontFamily
        'set font size selection
        cboQuickPollFontSize.SelectedItem = settings.QuickPollFontSize.ToString

        ' Positions follow the four literal labels added in InitializeBulletFormatMenu: upper-case
        ' letters at 0, lower-case at 1, numbers at 2, and zero-based numbers at 3.
        Select Case settings.DefaultBulletStyle
            Case TTSessionLibrary.TTBulletStyle.UpperCaseLetter
                cboBulletFormat.SelectedIndex = 0
            Case TTSessionLibrary.TTBulletStyle.LowerCaseLetter
                cboBulletFormat.SelectedIndex = 1
            Case TTSessionLibrary.TTBulletStyle.Number
                cboBulletFormat.SelectedIndex = 2
            Case TTSessionLibrary.TTBulletStyle.NumberZero
                cboBulletFormat.SelectedIndex = 3
        End Select

        chkResponseGrid.Checked = settings.AWResponseGrid
        chkShowQuestionList.Checked = settings.ShowQuestionList
        chkShowPresentationWindow.Checked = settings.ShowPresentationWindow

        ' The response-grid type and cell-text combos each use three positions. These must agree
        ' with their handlers, cboDefaultType_SelectedIndexChanged and
        ' cboResponseGridText_SelectedIndexChanged.
        Select Case settings.TPAWResponseGridType
            Case TTSessionLibrary.TTQuestion.TTResponseGrid.Points
                cboDefaultType.SelectedIndex = 0
            Case TTSessionLibrary.TTQuestion.TTResponseGrid.NumberResponses
                cboDefaultType.SelectedIndex = 1
            Case TTSessionLibrary.TTQuestion.TTResponseGrid.PercentResponses
                cboDefaultType.SelectedIndex = 2
        End Select

        Select Case settings.TPAWCellText
            Case TTResponseGrids.iTTGridSettings.eCellText.none
                cboResponseGridText.SelectedIndex = 0
            Case TTResponseGrids.iTTGridSettings.eCellText.number
                cboResponseGridText.SelectedIndex = 1
            Case TTResponseGrids.iTTGridSettings.eCellText.percent
                cboResponseGridText.SelectedIndex = 2
        End Select
        ' Font size is matched against the Integer items 8 to 48, and rotation time against 2 to
        ' 10. Values outside those ranges select nothing.
        cboResponseGridFontSize.SelectedItem = settings.TPAWFontSize
        cboRotationInterval.SelectedItem = settings.TPAWRotationTime
        ' The four response-grid cell colours go to TPAWCellColor1 through TPAWCellColor4 in
        ' order: starting cell, then first, second and third response.
        cpStartingCell.Color = settings.TPAWCellColor1
        cpFirstResponse.Color = settings.TPAWCellColor2
        cpSecondResponse.Color = settings.TPAWCellColor3
        cpThirdResponse.Color = settings.TPAWCellColor4
    End Sub

    ''' <summary>
    ''' Reverses the mapping used in LoadSettings. An index of -1 or anything above 2 matches no
    ''' case and leaves the setting unchanged.
    ''' </summary>
    Private Sub cboDefaultType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDefaultType.SelectedIndexChanged
        Select Case cboDefaultType.SelectedIndex
            Case 0
                g_oSettings.TPAWResponseGridType = TTSessionLibrary.TTQuestion.TTResponseGrid.Points
            Case 1
                g_oSettings.TPAWResponseGridType = TTSessionLibrary.TTQuestion.TTResponseGrid.NumberResponses
            Case 2
                g_oSettings.TPAWResponseGridType = TTSessionLibrary.TTQuestion.TTResponseGrid.PercentResponses
        End Select

    End Sub

    Private Sub cboResponseGridText_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseGridText.SelectedIndexChanged
        Select Case cboResponseGridText.SelectedIndex
            Case 0
                g_oSettings.TPAWCellText = TTResponseGrids.iTTGridSettings.eCellText.none
            Case 1
                g_oSettings.TPAWCellText = TTResponseGrids.iTTGridSettings.eCellText.number
            Case 2
                g_oSettings.TPAWCellText = TTResponseGrids.iTTGridSettings.eCellText.percent
        End Select
    End Sub

    ''' <summary>
    ''' SelectedItem is an Object holding the boxed Integer added in InitializeRotationIntervalMenu.
    ''' The assignment relies on implicit conversion to the setting's type.
    ''' </summary>
    Private Sub cboRotationInterval_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRotationInterval.SelectedIndexChanged
        g_oSettings.TPAWRotationTime = cboRotationInterval.SelectedItem
    End Sub

    Private Sub cboResponseGridFontSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseGridFontSize.SelectedIndexChanged
        g_oSettings.TPAWFontSize = cboResponseGridFontSize.SelectedItem
    End Sub

    ''' <summary>
    ''' Gated by _ready so the initial colour set in LoadSettings is not echoed back. After Load,
    ''' including during RestoreDefaults, every colour change is stored.
    ''' </summary>
    Private Sub cpStartingCell_ColorChanged() Handles cpStartingCell.ColorChanged
        If _ready Then
            g_oSettings.TPAWCellColor1 = cpStartingCell.Color
        End If
    End Sub

    Private Sub cpFirstResponse_ColorChanged() Handles cpFirstResponse.ColorChanged
        If _ready Then
            g_oSettings.TPAWCellColor2 = cpFirstResponse.Color
        End If
    End Sub

    Private Sub cpSecondResponse_ColorChanged() Handles cpSecondResponse.ColorChanged
        If _ready Then
            g_oSettings.TPAWCellColor3 = cpSecondResponse.Color
        End If
    End Sub

    Private Sub cpThirdResponse_ColorChanged() Handles cpThirdResponse.ColorChanged
        If _ready Then
            g_oSettings.TPAWCellColor4 = cpThirdResponse.Color
        End If
    End Sub
#End Region

#Region "Initialize Menus"

    ''' <summary>
    ''' Item order defines the index mapping. AnswerText is at 0 and Bullets at 1, matching
    ''' LoadSettings and cboChartLabels_SelectedIndexChanged.
    ''' </summary>
    Private Sub InitializeChartLabelsMenu()
        cboChartLabels.Items.AddRange({My.Resources.Localization.AnswerText, My.Resources.Localization.Bullets})
    End Sub

    ''' <summary>
    ''' Four entries in fixed order, mapped to ResponseCount, ZeroP, OneP and TwoP at indexes 0 to 3
    ''' by the handler and by LoadSettings.
    ''' </summary>
    Private Sub InitializeChartValueMenu()
        cboChartValue.Items.Add(My.Resources.Localization.ResponseCount)
        cboChartValue.Items.Add(My.Resources.Localization._0Percent)
        cboChartValue.Items.Add(My.Resources.Localization._00Percent)
        cboChartValue.Items.Add(My.Resources.Localization._000Percent)
    End Sub

    Private Sub InitializeDefaultChartTypeMenu()
        ' 2D at index 0 and 3D at index 1, matching TTChartType.TwoD and TTChartType.ThreeD.
        cboDefaultChartType.Items.Add(My.Resources.Localization.BarChart2D)
        cboDefaultChartType.Items.Add(My.Resources.Localization.BarChart3d)
    End Sub

    Private Sub InitializeResponseDivisorMenu()
        ' Devices at 0, Responses at 1 and Participants at 2. Both directions of the
        ' TTResponseDivisor mapping depend on this order.
        cboResponseDivisor.Items.Add(My.Resources.Localization.Devices)
        cboResponseDivisor.Items.Add(My.Resources.Localization.Responses)
        cboResponseDivisor.Items.Add(My.Resources.Localization.Participants)
    End Sub

    ''' <summary>
    '''  sets the participant info (name, device id) top fastest responders and participant scores
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeParticipantInfoMenus()
        ' Both participant-info combos get identical lists in the same order, so both use one
        ' index mapping: 0 Name, 1 DeviceID, 2 SchoolID.
        cboParticipantInfo.Items.Add(My.Resources.Localization.Name)
        cboParticipantInfo.Items.Add(My.Resources.Localization.DeviceID)
        cboParticipantInfo.Items.Add(My.Resources.Localization.UserId)

        cboParticipantInfo_ParticipantScores.Items.Add(My.Resources.Localization.Name)
        cboParticipantInfo_ParticipantScores.Items.Add(My.Resources.Localization.DeviceID)
        cboParticipantInfo_ParticipantScores.Items.Add(My.Resources.Localization.UserId)
    End Sub

    ''' <summary>
    ''' sets 1 to 20 for participants to display for fastest responders and participant scores
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeParticipantCountMenus()
        ' Both count combos are filled in one loop, so they always hold the same 20 Integer items.
        ' Index 0 holds 1, and index 19 holds 20.
        For i As Integer = 1 To 20
            cboParticipantCount.Items.Add(i)
            cboParticipantCount_ParticipantScores.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' sets the score calculation drop down menus for participant and team scores
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeScoreCalculationMenus()
        'participant scores
        cboScoreCalculation_ParticipantScores.Items.Add(My.Resources.Localization.Cumulative)
        ' Cumulative at 0 and SingleScore at 1, for both the participant and team combos.
        cboScoreCalculation_ParticipantScores.Items.Add(My.Resources.Localization.SingleScore)

        'team scores
        cboScoreCalculation_TeamScores.Items.Add(My.Resources.Localization.Cumulative)
        cboScoreCalculation_TeamScores.Items.Add(My.Resources.Localization.SingleScore)
    End Sub

    ''' <summary>
    '''  sets 1 to 20 for teams to display for team scores
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeTeamDisplayCountMenu()
        ' The items are boxed Integers, so LoadSettings and the handler exchange plain numbers
        ' rather than indexes.
        For i As Integer = 1 To 20
            cboTeamDisplayCount.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' sets the number of answers for quick polls (2-10)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeQuickPollAnswersMenu()
        ' Nine entries, from 2 at index 0 to 10 at index 8.
        For i As Integer = 2 To 10
            cboQuickPollAnswers.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' sets the rotation time between 2-10 seconds
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeRotationIntervalMenu()
        ' Nine entries, from 2 to 10. The handler stores the selected number itself, not its
        ' index.
        For i As Integer = 2 To 10
            cboRotationInterval.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' sets the font size from 8-48
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeResponseGridFontSizeMenu()
        ' Forty-one Integer entries, from 8 at index 0 to 48 at index 40.
        For i As Integer = 8 To 48
            cboResponseGridFontSize.Items.Add(i)
        Next
    End Sub

    ''' <summary>
    ''' sets the font size and family for quick poll
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeQuickPollFontMenus()
        ' Both lists come from shared TCSettings functions. LoadSettings matches the stored family
        ' and the stored size, as text, against exactly these items.
        cboQuickPollFontFamily.Items.AddRange(TCSettings.GetFontFamilies)
        cboQuickPollFontSize.Items.AddRange(TCSettings.GetFontSizes)
    End Sub

    ''' <summary>
    ''' menu for bullet format
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeBulletFormatMenu()
        ' These labels are literal strings rather than localization resources. Only their position
        ' matters to the handler.
        cboBulletFormat.Items.AddRange({"A, B, C, D", "a, b, c, d", "1, 2, 3, 4", "0, 1, 2, 3"})
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' All ten chart-colour handlers follow one pattern. Picker N writes to AWChartColors(N - 1),
    ''' and only once _ready is True.
    ''' </summary>
    Private Sub cpChartColor1_ColorChanged() Handles cpChartColor1.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(0) = cpChartColor1.Color
        End If
    End Sub

    Private Sub cpChartColor2_ColorChanged() Handles cpChartColor2.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(1) = cpChartColor2.Color
        End If
    End Sub

    Private Sub cpChartColor3_ColorChanged() Handles cpChartColor3.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(2) = cpChartColor3.Color
        End If
    End Sub

    Private Sub cpChartColor4_ColorChanged() Handles cpChartColor4.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(3) = cpChartColor4.Color
        End If
    End Sub

    Private Sub cpChartColor5_ColorChanged() Handles cpChartColor5.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(4) = cpChartColor5.Color
        End If
    End Sub

    Private Sub cpChartColor6_ColorChanged() Handles cpChartColor6.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(5) = cpChartColor6.Color
        End If
    End Sub

    Private Sub cpChartColor7_ColorChanged() Handles cpChartColor7.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(6) = cpChartColor7.Color
        End If
    End Sub

    Private Sub cpChartColor8_ColorChanged() Handles cpChartColor8.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(7) = cpChartColor8.Color
        End If
    End Sub

    Private Sub cpChartColor9_ColorChanged() Handles cpChartColor9.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(8) = cpChartColor9.Color
        End If
    End Sub

    Private Sub cpChartColor10_ColorChanged() Handles cpChartColor10.ColorChanged
        If _ready Then
            g_oSettings.AWChartColors(9) = cpChartColor10.Color
        End If
    End Sub


    ''' <summary>
    ''' Index 0 stores the plain response count. Indexes 1 to 3 store ZeroP, OneP and TwoP, in the
    ''' same order the menu items were added.
    ''' </summary>
    Private Sub cboChartValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChartValue.SelectedIndexChanged

        Select Case cboChartValue.SelectedIndex
            Case 0

                g_oSettings.AWChartValueFormat = DataValueFormat.ResponseCount
            Case 1

                g_oSettings.AWChartValueFormat = DataValueFormat.ZeroP
            Case 2

                g_oSettings.AWChartValueFormat = DataValueFormat.OneP
            Case 3

                g_oSettings.AWChartValueFormat = DataValueFormat.TwoP
        End Select

    End Sub

    Private Sub cboChartLabels_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboChartLabels.SelectedIndexChanged

        Select Case cboChartLabels.SelectedIndex
            Case 0
                g_oSettings.AWChartLabelFormat = LabelFormat.AnswerText
            Case 1
                g_oSettings.AWChartLabelFormat = LabelFormat.Bullets
        End Select
    End Sub

    ''' <summary>
    ''' Two positions only, mapping to TwoD and ThreeD.
    ''' </summary>
    Private Sub cboDefaultChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDefaultChartType.SelectedIndexChanged
        Select Case cboDefaultChartType.SelectedIndex
            Case 0

                g_oSettings.AWChartType = TTChartType.TwoD
            Case 1

                g_oSettings.AWChartType = TTChartType.ThreeD
        End Select
    End Sub

    Private Sub cboResponseDivisor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResponseDivisor.SelectedIndexChanged

        ' The three positions are Devices, Responses and Participants.
        Select Case cboResponseDivisor.SelectedIndex
            Case 0

                g_oSettings.AWResponseDivisor = TTResponseDivisor.Devices
            Case 1

                g_oSettings.AWResponseDivisor = TTResponseDivisor.Responses
            Case 2

                g_oSettings.AWResponseDivisor = TTResponseDivisor.Participants
        End Select
    End Sub

    ''' <summary>
    ''' The check box handlers copy Checked straight into g_oSettings. When LoadSettings changes a
    ''' box's state, the same write happens.
    ''' </summary>
    Private Sub chkShowResults_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowResults.CheckedChanged

        g_oSettings.AWShowResults = chkShowResults.Checked

    End Sub

    Private Sub chkDisplayCorrectRespondersOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayCorrectRespondersOnly.CheckedChanged
        g_oSettings.DisplayCorrectRespondersOnly = chkDisplayCorrectRespondersOnly.Checked
    End Sub

    Private Sub cboParticipantInfo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParticipantInfo.SelectedIndexChanged
        ' Shares the 0 Name, 1 DeviceID, 2 SchoolID mapping with the participant-scores combo
        ' below.
        Select Case cboParticipantInfo.SelectedIndex
            Case 0
                g_oSettings.ParticipantInfo_FastestResponders = iTTTPAWSettings.TTParticipantInfo.Name
            Case 1
                g_oSettings.ParticipantInfo_FastestResponders = iTTTPAWSettings.TTParticipantInfo.DeviceID
            Case 2
                g_oSettings.ParticipantInfo_FastestResponders = iTTTPAWSettings.TTParticipantInfo.SchoolID
        End Select
    End Sub

    Private Sub cboParticipantCount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParticipantCount.SelectedIndexChanged
        ' Stores the selected Integer item for fastest responders. The value is the count itself,
        ' from 1 to 20.
        g_oSettings.ParticipantCount_FastestResponders = cboParticipantCount.SelectedItem
    End Sub

    Private Sub cboParticipantInfo_ParticipantScores_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParticipantInfo_ParticipantScores.SelectedIndexChanged
        Select Case cboParticipantInfo_ParticipantScores.SelectedIndex
            Case 0
                g_oSettings.ParticipantInfo_ParticipantScores = iTTTPAWSettings.TTParticipantInfo.Name
            Case 1
                g_oSettings.ParticipantInfo_ParticipantScores = iTTTPAWSettings.TTParticipantInfo.DeviceID
            Case 2
                g_oSettings.ParticipantInfo_ParticipantScores = iTTTPAWSettings.TTParticipantInfo.SchoolID
        End Select
    End Sub

    Private Sub cboParticipantCount_ParticipantScores_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParticipantCount_ParticipantScores.SelectedIndexChanged
        ' The participant-scores count works the same way, drawing on its own copy of the 1 to 20
        ' list.
        g_oSettings.ParticipantCount_ParticipantScores = cboParticipantCount_ParticipantScores.SelectedItem
    End Sub

    Private Sub cboScoreCalculation_ParticipantScores_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboScoreCalculation_ParticipantScores.SelectedIndexChanged
        Select Case cboScoreCalculation_ParticipantScores.SelectedIndex
            Case 0
                g_oSettings.ScoreCalculation_ParticipantScores = iTTTPAWSettings.TTScoreCalculation.Cumulative
            Case 1
                g_oSettings.ScoreCalculation_ParticipantScores = iTTTPAWSettings.TTScoreCalculation.SingleScore
        End Select
    End Sub

    Private Sub cboTeamDisplayCount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTeamDisplayCount.SelectedIndexChanged
        ' The team count is drawn from the 1 to 20 list built in InitializeTeamDisplayCountMenu.
        g_oSettings.TeamDisplayCount = cboTeamDisplayCount.SelectedItem
    End Sub

    Private Sub chkIncludeNegativePointTeams_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeNegativePointTeams.CheckedChanged
        g_oSettings.IncludeTeamPointsLessThanOne = chkIncludeNegativePointTeams.Checked
    End Sub

    Private Sub cboScoreCalculation_TeamScores_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboScoreCalculation_TeamScores.SelectedIndexChanged
        ' Same two-entry mapping as the participant-score calculation: 0 Cumulative, 1
        ' SingleScore.
        Select Case cboScoreCalculation_TeamScores.SelectedIndex
            Case 0
                g_oSettings.ScoreCalculation_TeamScores = iTTTPAWSettings.TTScoreCalculation.Cumulative
            Case 1
                g_oSettings.ScoreCalculation_TeamScores = iTTTPAWSettings.TTScoreCalculation.SingleScore
        End Select
    End Sub

    Private Sub chkAcceptFirstResponseOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcceptFirstResponseOnly.CheckedChanged
        g_oSettings.AcceptFirstResponseOnly = chkAcceptFirstResponseOnly.Checked
    End Sub

    Private Sub chkCountdownTimer_CheckedChanged(sender As Object, e As EventArgs) Handles chkCountdownTimer.CheckedChanged
        g_oSettings.AWCountdownTimer = chkCountdownTimer.Checked
    End Sub

    ''' <summary>
    ''' Only numeric text is stored, and anything else leaves the setting as it was. CInt rounds
    ''' half to even, so 12.5 stores 12 and 13.5 stores 14.
    ''' </summary>
    Private Sub txtCountdownTime_LostFocus(sender As Object, e As EventArgs) Handles txtCountdownTime.LostFocus
        If IsNumeric(txtCountdownTime.Text) Then g_oSettings.DefaultCountdownTime = CInt(txtCountdownTime.Text)
    End Sub

    Private Sub txtCorrectPointValue_LostFocus(sender As Object, e As EventArgs) Handles txtCorrectPointValue.LostFocus
        ' CDbl keeps fractions, so 2.5 stores 2.5. Non-numeric text is ignored without any
        ' message.
        If IsNumeric(txtCorrectPointValue.Text) Then g_oSettings.DefaultCorrectPointValue = CDbl(txtCorrectPointValue.Text)
    End Sub

    Private Sub txtIncorrectPointValue_LostFocus(sender As Object, e As EventArgs) Handles txtIncorrectPointValue.LostFocus
        ' The incorrect-answer points are committed the same way on LostFocus. A negative entry
        ' such as -1 passes IsNumeric and is stored.
        If IsNumeric(txtIncorrectPointValue.Text) Then g_oSettings.DefaultIncorrectPointValue = CDbl(txtIncorrectPointValue.Text)
    End Sub

    Private Sub cboQuickPollAnswers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboQuickPollAnswers.SelectedIndexChanged
        ' Stores the selected Integer answer count, from 2 to 10.
        g_oSettings.DefaultAnswersCount = cboQuickPollAnswers.SelectedItem
    End Sub

    Private Sub cboQuickPollFontFamily_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboQuickPollFontFamily.SelectedIndexChanged
        g_oSettings.QuickPollFontFamily = cboQuickPollFontFamily.SelectedItem
    End Sub

    Private Sub cboQuickPollFontSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboQuickPollFontSize.SelectedIndexChanged
        ' The selected item is whatever type TCSettings.GetFontSizes supplied. The assignment
        ' relies on implicit conversion into QuickPollFontSize.
        g_oSettings.QuickPollFontSize = cboQuickPollFontSize.SelectedItem
    End Sub

    Private Sub cboBulletFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBulletFormat.SelectedIndexChanged
        ' Reverses the bullet-style mapping in LoadSettings. Index 0 means upper-case letters and
        ' index 3 means zero-based numbers.
        Select Case cboBulletFormat.SelectedIndex
            Case 0
                g_oSettings.DefaultBulletStyle = TTSessionLibrary.TTBulletStyle.UpperCaseLetter
            Case 1
                g_oSettings.DefaultBulletStyle = TTSessionLibrary.TTBulletStyle.LowerCaseLetter
            Case 2
                g_oSettings.DefaultBulletStyle = TTSessionLibrary.TTBulletStyle.Number
            Case 3
                g_oSettings.DefaultBulletStyle = TTSessionLibrary.TTBulletStyle.NumberZero
        End Select
    End Sub

    Private Sub chkResponseGrid_CheckedChanged(sender As Object, e As EventArgs) Handles chkResponseGrid.CheckedChanged
        ' The remaining check boxes each mirror one Boolean setting and are written whenever their
        ' state changes.
        g_oSettings.AWResponseGrid = chkResponseGrid.Checked
    End Sub

    Private Sub chkShowQuestionList_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowQuestionList.CheckedChanged
        g_oSettings.ShowQuestionList = chkShowQuestionList.Checked
    End Sub

    Private Sub chkShowPresentationWindow_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowPresentationWindow.CheckedChanged
        g_oSettings.ShowPresentationWindow = chkShowPresentationWindow.Checked
    End Sub

    Private Sub chkIncludeScreenshots_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeScreenshots.CheckedChanged
        g_oSettings.IncludeScreenshots = chkIncludeScreenshots.Checked
    End Sub
#End Region

#Region "iTTSettingsControl Implementations"

    ''' <summary>
    ''' A new TCSettings is passed to LoadSettings, which moves every control to that object's
    ''' values. The change handlers, the colour handlers (since _ready is already True), and the
    ''' explicit text-box copies inside LoadSettings carry those values into g_oSettings.
    ''' </summary>
    Public Sub RestoreDefaults() Implements iTTSettingsControl.RestoreDefaults
        Dim defaultSettings As New TCSettings
        LoadSettings(defaultSettings)
    End Sub

    ''' <summary>
    ''' Overrides the position the scrollable page scrolls to when a child control becomes active.
    ''' </summary>
    Protected Overrides Function ScrollToControl(activeControl As Control) As Point
        'Stop control from scrolling back to top
        If TypeOf activeControl Is TTUI.TTGroupBox Then
            Return AutoScrollPosition

        End If
        Return MyBase.ScrollToControl(activeControl)
    End Function

#End Region

    ''' <summary>
    ''' Mirrors the check box into IncludeNonResponders. LoadSettings sets it together with the
    ''' other team-score options.
    ''' </summary>
    Private Sub chkIncludeNonResponders_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeNonResponders.CheckedChanged
        g_oSettings.IncludeNonResponders = chkIncludeNonResponders.Checked
    End Sub

End Class
End Namespace
