' A settings panel that shows the values of a TCSettings object in combo boxes, check boxes, text
' boxes and color pickers, and writes the user's edits back into the shared g_oSettings object
' through change handlers. The constructor fills the combo item lists first. The Load handler then
' calls LoadSettings to select entries by position or by value, and finally sets m_Ready. The
' color-picker handlers check m_Ready, so colors set during loading are not written back. The
' combo handlers map positions back to enum values in the same order that LoadSettings uses, so
' the item order, LoadSettings and the handlers must stay in step.
Option Explicit On

Imports Turning
Imports TTResponseGrids

Namespace ValraRo
Partial Public Class TTTPAWSettings
    Inherits System.Windows.Forms.UserControl
    Implements iTTSettingsControl

    ''' <summary>
    ''' Stays False until LoadSettings has finished. The four ColorChanged handlers return early
    ''' while it is False, so assigning picker colors during loading does not write into
    ''' g_oSettings.
    ''' </summary>
    Private m_Ready As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The item lists must exist before Load runs. LoadSettings selects by SelectedIndex and
        ' SelectedItem, and setting SelectedIndex to 1 on an empty combo throws
        ' ArgumentOutOfRangeException.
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
        InitializeNumberOfResponsesMenu()
        InitializeRotationIntervalMenu()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Clicking the bare panel takes focus away from whichever child control held it.
    ''' </summary>
    Private Sub TTTPAWSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Me.Focus()
    End Sub

    Private Sub TTTPAWSettings_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Shows or hides the multi-response controls from the stored flag before the individual
        ' values are loaded.
        ToggleMultiResponseSettings(g_oSettings.QuickPollMultipleResponses)
        LoadSettings(g_oSettings)
        ' Set last so that the color handlers only react to changes made after loading.
        m_Ready = True
    End Sub

#Region "Load Settings"
    ''' <summary>
    ''' Each Select Case turns a stored enum into a combo position that must match the order the
    ''' items were added. An enum value with no matching Case leaves that combo's selection as it
    ''' was.
    ''' </summary>
    Private Sub LoadSettings(ByVal settings As TCSettings)

        ' Reads AWChartColors by indexes 0 through 9, so the array needs at least ten entries or
        ' an IndexOutOfRangeException is raised.
        cpChartColor1.Color = settings.AWChartColors(0)
        cpChartColor2.Color = settings.AWChartColors(1)
        cpChartColor3.Color = settings.AWChartColors(2)
        cpChartColor4.Color = settings.AWChartColors(3)
        cpChartColor5.Color = settings.AWChartColors(4)
        cpChartColor6.Color = settings.AWChartColors(5)
        cpChartColor7.Color = settings.AWChartColors(6)
        cpChartColor8.Color = settings.AWChartColors(7)
        cpChartColor9.Color = settings.AWChartColors(8)
        cpChartColor10.Color = settings.AWChartColors(9)

        ' InitializeChartLabelsMenu adds "Answer Text" and then "Bullets", so AnswerText maps to
        ' position 0 and Bullets to position 1.
        Select Case settings.AWChartLabelFormat
            Case TTChart.ITTChartSettings.LabelFormat.AnswerText
                cboChartLabels.SelectedIndex = 0
            Case TTChart.ITTChartSettings.LabelFormat.Bullets
                cboChartLabels.SelectedIndex = 1
        End Select

        Select Case settings.AWChartValueFormat
            Case TTChart.ITTChartSettings.DataValueFormat.Number
                cboChartValue.SelectedIndex = 0
            Case TTChart.ITTChartSettings.DataValueFormat.Percent
                cboChartValue.SelectedIndex = 1
            Case TTChart.ITTChartSettings.DataValueFormat.PercentParticipants
                cboChartValue.SelectedIndex = 2
            Case TTChart.ITTChartSettings.DataValueFormat.PercentResponses
                cboChartValue.SelectedIndex = 3
        End Select

        Select Case settings.AWChartType
            Case TTChart.ITTChartSettings.TTChartType.HorizontalBar
                cboDefaultChartType.SelectedIndex = 0
            Case TTChart.ITTChartSettings.TTChartType.VerticalBar
                cboDefaultChartType.SelectedIndex = 1
        End Select

        Select Case settings.AWResponseDivisor
            Case TTChart.ITTChartSettings.TTResponseDivisor.OneResponse
                cboResponseDivisor.SelectedIndex = 0
            Case TTChart.ITTChartSettings.TTResponseDivisor.MostResponses
                cboResponseDivisor.SelectedIndex = 1
            Case TTChart.ITTChartSettings.TTResponseDivisor.AllResponses
                cboResponseDivisor.SelectedIndex = 2
        End Select

        chkShowResults.Checked = settings.AWShowResults
        chkDisplayCorrectRespondersOnly.Checked = settings.DisplayCorrectRespondersOnly

        Select Case settings.ParticipantInfo_FastestResponders
            Case DraleZa_Anywhere.iTTTPAWSettings.TTParticipantInfo.None
                cboParticipantInfo.SelectedIndex = 0
            Case DraleZa_Anywhere.iTTTPAWSettings.TTParticipantInfo.IDAndName
                cboParticipantInfo.SelectedIndex = 1
            Case DraleZa_Anywhere.iTTTPAWSettings.TTParticipantInfo.ResponseID
                cboParticipantInfo.SelectedIndex = 2
        End Select

        ' SelectedItem finds its entry by comparing against the list objects, so the item type
        ' must match the setting's type: an Integer 5 does not match a String "5".
        cboParticipantCount.SelectedItem = settings.ParticipantCount_FastestResponders

        Select Case settings.ParticipantInfo_ParticipantScores
            Case DraleZa_Anywhere.iTTTPAWSettings.TTParticipantInfo.None
                cboParticipantInfo_ParticipantScores.SelectedIndex = 0
            Case DraleZa_Anywhere.iTTTPAWSettings.TTParticipantInfo.IDAndName
                cboParticipantInfo_ParticipantScores.SelectedIndex = 1
            Case DraleZa_Anywhere.iTTTPAWSettings.TTParticipantInfo.ResponseID
                cboParticipantInfo_ParticipantScores.SelectedIndex = 2
        End Select

        cboParticipantCount_ParticipantScores.SelectedItem = settings.ParticipantCount_ParticipantScores

        Select Case settings.ScoreCalculation_ParticipantScores
            Case DraleZa_Anywhere.iTTTPAWSettings.TTScoreCalculation.Cumulative
                cboScoreCalculation_ParticipantScores.SelectedIndex = 0
            Case DraleZa_Anywhere.iTTTPAWSettings.TTScoreCalculation.PerSession
                cboScoreCalculation_ParticipantScores.SelectedIndex = 1
        End Select

        cboTeamDisplayCount.SelectedItem = settings.TeamDisplayCount
        chkIncludeNegativePointTeams.Checked = settings.IncludeTeamPointsLessThanOne

        Select Case settings.ScoreCalculation_TeamScores
            Case DraleZa_Anywhere.iTTTPAWSettings.TTScoreCalculation.Cumulative
                cboScoreCalculation_TeamScores.SelectedIndex = 0
            Case DraleZa_Anywhere.iTTTPAWSettings.TTScoreCalculation.PerSession
                cboScoreCalculation_TeamScores.SelectedIndex = 1
        End Select

        chkAcceptFirstResponseOnly.Checked = settings.AcceptFirstResponseOnly
        chkCountdownTimer.Checked = settings.CountdownTimer
        ' Each default value is shown in its text box and also copied into g_oSettings, which
        ' keeps the shared object in step with whatever settings object was passed in.
        txtCountdownTime.Text = CStr(settings.DefaultCountdownTime)
        g_oSettings.DefaultCountdownTime = settings.DefaultCountdownTime
        chkIncludeScreenshots.Checked = settings.IncludeScreenshots
        txtCorrectPointValue.Text = CStr(settings.DefaultCorrectPointValue)
        g_oSettings.DefaultCorrectPointValue = settings.DefaultCorrectPointValue
        txtIncorrectPointValue.Text = CStr(settings.DefaultIncorrectPointValue)
        g_oSettings.DefaultIncorrectPointValue = settings.DefaultIncorrectPointValue
        cboQuickPollAnswers.SelectedItem = settings.DefaultAnswersCount
        cboQuickPollFontFamily.SelectedItem = settings.QuickPollFontFamily
        ' The font size is converted to a String before matching, so this combo's items are
        ' compared in string form, unlike the count combos above.
        cboQuickPollFontSize.SelectedItem = settings.QuickPollFontSize.ToString()

        Select Case settings.DefaultBulletStyle
            Case TTSessionLibrary.eBulletStyle.DisplayBullets
                cboBulletFormat.SelectedIndex = 0
            Case TTSessionLibrary.eBulletStyle.NoBullets_Indent
                cboBulletFormat.SelectedIndex = 1
            Case TTSessionLibrary.eBulletStyle.NoBullets_NoIndent
                cboBulletFormat.SelectedIndex = 2
            Case TTSessionLibrary.eBulletStyle.OptionalBullets
                cboBulletFormat.SelectedIndex = 3
        End Select

        chkResponseGrid.Checked = settings.AWResponseGrid
        chkQPMultipleResponses.Checked = settings.QuickPollMultipleResponses
        cboNumberOfResponses.SelectedItem = settings.DefaultResponseLimit
        chkAllowDuplicates.Checked = settings.DefaultAllowDuplicates
        chkAllOrNothingScoring.Checked = settings.AllOrNothingScoring
        chkShowQuestionList.Checked = settings.ShowQuestionList
        chkShowPresentationWindow.Checked = settings.ShowPresentationWindow

        ' Positions 0, 1 and 2 are Horizontal, Rotating and Vertical, the inverse of
        ' cboDefaultType_SelectedIndexChanged. The combo change handlers have no m_Ready check, so
        ' setting these selections here also runs them and writes the value just read back into
        ' g_oSettings.
        Select Case settings.TPAWResponseGridType
            Case TTSessionLibrary.TTQuestion.eResponseGrid.Horizontal
                cboDefaultType.SelectedIndex = 0
            Case TTSessionLibrary.TTQuestion.eResponseGrid.Rotating
                cboDefaultType.SelectedIndex = 1
            Case TTSessionLibrary.TTQuestion.eResponseGrid.Vertical
                cboDefaultType.SelectedIndex = 2
        End Select

        Select Case settings.TPAWCellText
            Case TTResponseGrids.iTTGridSettings.eCellText.Color
                cboResponseGridText.SelectedIndex = 0
            Case TTResponseGrids.iTTGridSettings.eCellText.PollNumbers
                cboResponseGridText.SelectedIndex = 1
            Case TTResponseGrids.iTTGridSettings.eCellText.PollText
                cboResponseGridText.SelectedIndex = 2
        End Select


        ' The four cell colors are assigned while m_Ready is still False, so their ColorChanged
        ' handlers return without touching g_oSettings.
        cboResponseGridFontSize.SelectedItem = settings.TPAWFontSize
        cboRotationInterval.SelectedItem = settings.TPAWRotationTime
        cpStartingCell.Color = settings.TPAWCellColor1
        cpFirstResponse.Color = settings.TPAWCellColor2
        cpSecondResponse.Color = settings.TPAWCellColor3
        cpThirdResponse.Color = settings.TPAWCellColor4

    End Sub
#End Region

    ''' <summary>
    ''' On OK, only the panel's BackColor changes, and nothing is stored in g_oSettings here. sender
    ''' is typed Object, so BackColor is resolved by late binding at run time, and the sender must
    ''' expose that property.
    ''' </summary>
    Private Sub pnlCellColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim l_oColors As New ColorDialog()
        If l_oColors.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sender.BackColor = l_oColors.Color
        End If
    End Sub

    ''' <summary>
    ''' Draws a black border and centres the panel's RGB components as bold text. For example, a
    ''' BackColor of 255,128,0 shows "255, 128, 0". The text is white when TTStyle.IsDarkBackground
    ''' reports a dark color, otherwise black.
    ''' </summary>
    Private Sub pnlCellColor_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim l_oBrush As Color = Color.Black
        Dim l_oStringFormat As New StringFormat()
        l_oStringFormat.Alignment = StringAlignment.Center
        l_oStringFormat.LineAlignment = StringAlignment.Center

        If TTUI.TTStyle.IsDarkBackground(sender.BackColor) Then
            l_oBrush = Color.White
        End If

        ' The sender is cast to Panel for its client area and font, so the handler only works for
        ' Panel senders.
        Dim l_oRect As Rectangle = CType(sender, System.Windows.Forms.Panel).ClientRectangle
        ControlPaint.DrawBorder(e.Graphics, l_oRect, Color.Black, ButtonBorderStyle.Solid)
        ' The Using block disposes the font and brush. The StringFormat was created outside it and
        ' is disposed separately afterwards.
        Using l_oFont As New Font(CType(sender, System.Windows.Forms.Panel).Font.FontFamily, CType(sender, System.Windows.Forms.Panel).Font.Size, FontStyle.Bold), _
              l_oTextBrush As New System.Drawing.SolidBrush(l_oBrush)
            e.Graphics.DrawString(sender.BackColor.R & ", " & sender.BackColor.G & ", " & sender.BackColor.B, _
                                  l_oFont, _
                                  l_oTextBrush, _
                                  l_oRect, _
                                  l_oStringFormat)
        End Using
        l_oStringFormat.Dispose()
    End Sub



    ''' <summary>
    ''' Position 0 gives Horizontal, 1 gives Rotating and 2 gives Vertical, mirroring LoadSettings.
    ''' SelectedIndex -1 (no selection) matches no Case and leaves the setting unchanged.
    ''' </summary>
    Private Sub cboDefaultType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDefaultType.SelectedIndexChanged
        Select Case cboDefaultType.SelectedIndex
            Case 0
                g_oSettings.TPAWResponseGridType = TTSessionLibrary.TTQuestion.eResponseGrid.Horizontal
            Case 1
                g_oSettings.TPAWResponseGridType = TTSessionLibrary.TTQuestion.eResponseGrid.Rotating
            Case 2
                g_oSettings.TPAWResponseGridType = TTSessionLibrary.TTQuestion.eResponseGrid.Vertical
        End Select
    End Sub

    ''' <summary>
    ''' Positions 0, 1 and 2 give Color, PollNumbers and PollText, the same order LoadSettings uses
    ''' for cboResponseGridText.
    ''' </summary>
    Private Sub cboResponseGridText_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResponseGridText.SelectedIndexChanged
        Select Case cboResponseGridText.SelectedIndex
            Case 0
                g_oSettings.TPAWCellText = iTTGridSettings.eCellText.Color
            Case 1
                g_oSettings.TPAWCellText = iTTGridSettings.eCellText.PollNumbers
            Case 2
                g_oSettings.TPAWCellText = iTTGridSettings.eCellText.PollText
        End Select
    End Sub

    Private Sub cboRotationInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRotationInterval.SelectedIndexChanged
        ' CInt converts the selected item. With no selection SelectedItem is Nothing and
        ' CInt(Nothing) yields 0, so the rotation time would become 0.
        g_oSettings.TPAWRotationTime = CInt(cboRotationInterval.SelectedItem)
    End Sub

    Private Sub cboResponseGridFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResponseGridFontSize.SelectedIndexChanged
        ' Same conversion as the rotation interval: the items must be convertible to Integer, and
        ' an empty selection stores 0.
        g_oSettings.TPAWFontSize = CInt(cboResponseGridFontSize.SelectedItem)
    End Sub

    ''' <summary>
    ''' The m_Ready guard is what separates the user picking a color from LoadSettings assigning the
    ''' stored one.
    ''' </summary>
    Private Sub cpStartingCell_ColorChanged() Handles cpStartingCell.ColorChanged
        If Not m_Ready Then Return
        g_oSettings.TPAWCellColor1 = cpStartingCell.Color
    End Sub

    ''' <summary>
    ''' Same pattern as the starting cell: the second grid color picker maps to TPAWCellColor2 once
    ''' loading is done.
    ''' </summary>
    Private Sub cpFirstResponse_ColorChanged() Handles cpFirstResponse.ColorChanged
        If Not m_Ready Then Return
        g_oSettings.TPAWCellColor2 = cpFirstResponse.Color
    End Sub

    Private Sub cpSecondResponse_ColorChanged() Handles cpSecondResponse.ColorChanged
        If Not m_Ready Then Return
        g_oSettings.TPAWCellColor3 = cpSecondResponse.Color
    End Sub

    Private Sub cpThirdResponse_ColorChanged() Handles cpThirdResponse.ColorChanged
        If Not m_Ready Then Return
        g_oSettings.TPAWCellColor4 = cpThirdResponse.Color
    End Sub

    ''' <summary>
    ''' The order of these two items sets the positions that LoadSettings uses for
    ''' AWChartLabelFormat: "Answer Text" is 0 and "Bullets" is 1.
    ''' </summary>
    Private Sub InitializeChartLabelsMenu()
        cboChartLabels.Items.AddRange(New Object() {"Answer Text", "Bullets"})
    End Sub

End Class
End Namespace
