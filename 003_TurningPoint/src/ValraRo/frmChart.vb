' Shows one shared chart window for a question. ShowChart creates the window on first use, shows
' it and passes the question to UpdateData. UpdateData either shows the many-to-many panel or
' draws the normal chart, then fills the link combo with other choice questions from the same
' parent. The shared fields remember the last question and its linked question, so the link choice
' can be restored when that question is shown again. Closing the window only hides it, so the
' shared instance stays usable. Menu handlers set the data label format and the leaderboard mode.
Imports TTChart
Imports TTUI
Imports Turning.TTSessionLibrary

Namespace TurningPoint.ValraRo
Partial Public Class frmChart

    ''' <summary>
    ''' The single window used by ShowChart and HideChart; it is created on first use and never
    ''' replaced, because closing only hides it.
    ''' </summary>
    Friend Shared m_Chart As frmChart
    ''' <summary>
    ''' The question now shown. UpdateData sets it, and ShowChart then overwrites it with the
    ''' question's Base.
    ''' </summary>
    Friend Shared m_oQuestion As TTQuestion
    ''' <summary>
    ''' Together with LastLinkedQuestion, the pair UpdateData saves after each normal-chart update
    ''' so it can select the same link again for the same question.
    ''' </summary>
    Friend Shared LastQuestion As TTQuestion
    Friend Shared LastLinkedQuestion As TTQuestion

    ''' <summary>
    ''' UpdateData runs after Show, so the form already exists and is visible when the chart and
    ''' combo are filled.
    ''' </summary>
    Public Shared Sub ShowChart(ByVal oQuestion As ITTQuestion)

        If m_Chart Is Nothing Then
            m_Chart = New frmChart
        End If

        m_Chart.Show()

        m_Chart.UpdateData(oQuestion)

        m_oQuestion = oQuestion.Base

    End Sub

    ''' <summary>
    ''' Creates the window if needed so Hide always has an instance to act on.
    ''' </summary>
    Public Shared Sub HideChart()

        If m_Chart Is Nothing Then
            m_Chart = New frmChart
        End If


        m_Chart.Hide()
    End Sub

    ''' <summary>
    ''' Protected so callers go through ShowChart and the shared instance. SetFormText needs the
    ''' menu items made by InitializeComponent, so it must come after it.
    ''' </summary>
    Protected Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetFormText()

        cmsChangeDisplay.Renderer = New TPMenuRenderer()
        cmsToggle.Renderer = New TPMenuRenderer()

    End Sub

    ''' <summary>
    ''' Reads cmsToggle items by position, so items 0 to 3 must stay in this order: no decimals,
    ''' one, two, absolute count.
    ''' </summary>
    Public Sub SetFormText()


        cmsToggle.Items.Item(0).Text = Common.DisplayText("PerNoDec")
        cmsToggle.Items.Item(1).Text = Common.DisplayText("PerOneDec")
        cmsToggle.Items.Item(2).Text = Common.DisplayText("PerTwoDec")
        cmsToggle.Items.Item(3).Text = Common.DisplayText("AbsCount")

        lblEssayQuestion.Text = Common.DisplayText("EssayQuestionLabel")
        lblChartToggle.Text = Common.DisplayText("ClickToggle")

        mnuNone.Text = Common.DisplayText("PresCardForm-None")
        mnuTeamLeaderboard.Text = Common.DisplayText("TeamLeaderboard")
        mnuPartLeaderBoard.Text = Common.DisplayText("ParticipantLeaderboard")
        mnuFastestResponders.Text = Common.DisplayText("FastestResponder")

        lblComparative.Text = Common.DisplayText("CompareText")

    End Sub

#Region " Properties and Variables "

    ''' <summary>
    ''' The item type held by cboLink. The combo's DisplayMember and ValueMember name the Text and
    ''' Question properties as strings, so renaming either property breaks the binding.
    ''' </summary>
    Private Class MyComboItem
        Private sText As String
        Private oQuestion As TTQuestion

        Public Sub New(ByVal Text As String, ByVal Question As TTQuestion)
            sText = Text
            oQuestion = Question
        End Sub

        Public ReadOnly Property Text() As String
            Get
                Return sText
            End Get
        End Property

        Public ReadOnly Property Question() As TTQuestion
            Get
                Return oQuestion
            End Get
        End Property
    End Class

    Public Enum TPLeaderBoard
        None
        TeamLeaderBoard
        ParticipantLeaderBoard
        FastestResponders
    End Enum

    ''' <summary>
    ''' The current mode, set by ChooseLeaderBoard.
    ''' </summary>
    Public Property LeaderBoard As TPLeaderBoard = TPLeaderBoard.None
    ''' <summary>
    ''' Toggled by btnEditMode. While true, UpdateData leaves cboLink disabled.
    ''' </summary>
    Public Property CanEdit As Boolean = False

#End Region

    Public Sub Display()

        Select Case LeaderBoard

            Case TPLeaderBoard.FastestResponders

            Case TPLeaderBoard.ParticipantLeaderBoard

            Case TPLeaderBoard.TeamLeaderBoard

            Case Else
        End Select

    End Sub

    Public Sub ResetLinkComboIndex()
        If cboLink.Items.Count > 0 Then
            cboLink.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Moves the many-to-many panel behind the normal chart and stops its updates.
    ''' </summary>
    Public Sub M2MHide()
        pnlM2M.SendToBack()
        pnlM2M.Visible = False
        oM2MChart.StopUpdating()
    End Sub

    ''' <summary>
    ''' Init runs only when the panel is becoming visible. Later calls while it is shown only push
    ''' new data.
    ''' </summary>
    Public Sub M2MShow()
        If Not pnlM2M.Visible Then
            pnlM2M.BringToFront()
            oM2MChart.Init(DirectCast(m_oQuestion, M2MQuestion))
            pnlM2M.Visible = True
        End If
        oM2MChart.UpdateData(DirectCast(m_oQuestion, M2MQuestion))
    End Sub

    ''' <summary>
    ''' A null question resets the form to its essay-label state. A many-to-many question shows the
    ''' special panel. Any other question draws the normal chart and, for multiple choice, rebuilds
    ''' the link choices.
    ''' </summary>
    Public Sub UpdateData(ByVal oQuestion As TTQuestion)

        If Not oQuestion Is Nothing Then

            ' A new question drops the previous link, so a link never carries over to a different
            ' question.
            If m_oQuestion IsNot oQuestion Then
                oChart.LinkedQuestion = Nothing
            End If

            m_oQuestion = oQuestion

            If Not m_oQuestion.TPQuestionType = Turning.TTSessionLibrary.eQuestionType.eM2MQuestion Then
                Me.M2MHide()
                Me.oChart.UpdateData(oQuestion)

                cboLink.Enabled = False

                If m_oQuestion.BaseQuestionType = eQuestionType.eMCQuestion Then

                    If ResponseDevices.m_oResponseSource.IsPolling Then
                        ' Remove any Linked Question. Linking is not yet supported for Polling

                        oChart.LinkedQuestion = Nothing

                    Else

                        ' The first entry always means no link, so index 0 is always "(None)".
                        Dim oComboItem As MyComboItem = New MyComboItem("(None)", Nothing)
                        Dim oSelectedItem As MyComboItem = Nothing

                        cboLink.Items.Clear()

                        cboLink.Items.Add(oComboItem)

                        cboLink.DisplayMember = "Text"
                        cboLink.ValueMember = "Question"

                        ' Only multiple choice and multiple response questions from the same
                        ' parent can be linked. For example, if the parent holds Q1 (MC), Q2
                        ' (essay) and Q3 (MR) and Q1 is shown, the combo holds "(None)" and Q3.
                        For Each oQ As TTQuestion In oQuestion.Parent.Questions
                            If oQ.TPQuestionType = eQuestionType.eMCQuestion OrElse oQ.TPQuestionType = eQuestionType.eMRQuestion Then
                                If oQ IsNot m_oQuestion Then ' Can't link to yourself - loop recursive.
                                    oComboItem = New MyComboItem(ReplaceSpecialChars(oQ.Text), oQ)
                                    cboLink.Items.Add(oComboItem)

                                    ' If we previously had a linked question for this one, remember it.
                                    If m_oQuestion Is LastQuestion AndAlso oQ Is LastLinkedQuestion Then
                                        oSelectedItem = oComboItem
                                    End If

                                End If
                            End If
                        Next

                        ' With only "(None)" there is nothing to link, so the combo stays
                        ' disabled. In the example above the count is 2, so it is enabled unless
                        ' edit mode is on.
                        If cboLink.Items.Count > 1 Then

                            If oSelectedItem Is Nothing Then
                                cboLink.SelectedIndex = 0
                            Else
                                cboLink.SelectedItem = oSelectedItem
                            End If

                            If Not _CanEdit Then
                                cboLink.Enabled = True
                            End If

                        End If
                    End If
                Else
                    oChart.LinkedQuestion = Nothing
                End If

                ' Any error from Refresh is ignored, so the saved question and link below are
                ' always updated.
                Try
                    If Not Me.IsDisposed Then
                        Me.Refresh()
                    End If
                Catch
                End Try

                ' Saves the pair checked at the matching step above the next time UpdateData runs.
                LastQuestion = m_oQuestion
                LastLinkedQuestion = oChart.LinkedQuestion


            Else
                ' ME IS A M2MQUESTION
                Me.M2MShow()

            End If
        Else

            ' No question: clear the saved link state, reset the leaderboard menu to None, show
            ' the essay label on top, and disable the menus, edit and toggle controls.
            m_oQuestion = Nothing

            LastQuestion = Nothing
            LastLinkedQuestion = Nothing

            mnuTeamLeaderboard.Checked = False
            mnuFastestResponders.Checked = False
            mnuPartLeaderBoard.Checked = False
            mnuNone.Checked = True

            oChart.Visible = True
            pnlFIB.Visible = False
            pnlLeaderBoard.Visible = False

            cmsRightClick.Enabled = False
            cmsToggle.Enabled = False

            lblEssayQuestion.Visible = True

            btnEditMode.Visible = False
            lblChartToggle.Visible = False
            btnToggle.Visible = False
            btnChangeDisplay.Enabled = True

            cboLink.Enabled = False

            lblEssayQuestion.BringToFront()

        End If

    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding instead keeps m_Chart alive, so ShowChart can show it again.
    ''' </summary>
    Private Sub frmChart_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Visible = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Turns on user painting and double buffering for the form.
    ''' </summary>
    Private Sub frmChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' Gives focus to the window each time it becomes visible.
    ''' </summary>
    Private Sub frmChart_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Activate()
        End If
    End Sub

    ''' <summary>
    ''' In right-to-left layout the X position is mirrored against the chart width. For example,
    ''' width 800, button X 20 and width 100 give 680, opening to the lower left.
    ''' </summary>
    Private Sub btnToggle_Click(sender As Object, e As EventArgs) Handles btnToggle.Click
        If Me.RightToLeftLayout Then
            cmsToggle.Show(Me, New Point(oChart.Width - btnToggle.Location.X - btnToggle.Width, btnToggle.Location.Y + btnToggle.Height), ToolStripDropDownDirection.BelowLeft)
        Else
            cmsToggle.Show(Me, New Point(btnToggle.Location.X, btnToggle.Location.Y + btnToggle.Height), ToolStripDropDownDirection.BelowRight)
        End If
    End Sub

    Private Sub btnChangeDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDisplay.Click
        If Me.RightToLeftLayout Then
            cmsChangeDisplay.Show(Me, New Point(oChart.Width - btnChangeDisplay.Location.X - btnChangeDisplay.Width, btnChangeDisplay.Location.Y + btnChangeDisplay.Height), ToolStripDropDownDirection.BelowLeft)
        Else
            cmsChangeDisplay.Show(Me, New Point(btnChangeDisplay.Location.X, btnChangeDisplay.Location.Y + btnChangeDisplay.Height), ToolStripDropDownDirection.BelowRight)
        End If
    End Sub

    ''' <summary>
    ''' The buttons take the old flag value before it flips. Entering edit mode (false to true)
    ''' disables toggle and change-display and marks the edit button selected. Leaving it re-enables
    ''' them.
    ''' </summary>
    Private Sub btnEditMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditMode.Click
        btnToggle.Enabled = _CanEdit
        btnChangeDisplay.Enabled = _CanEdit
        btnEditMode.Selected = Not _CanEdit
        _CanEdit = Not _CanEdit

        ' make sure we have a question before we set CanEdit
        If Not m_oQuestion Is Nothing Then
            oChart.CanEdit = CanEdit
            oChart.Refresh()
        End If
    End Sub

    Private Sub cboLink_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLink.VisibleChanged
        ' Sync visibility of lblComparative with cboLink
        lblComparative.Visible = cboLink.Visible
    End Sub

    ''' <summary>
    ''' Acts like radio buttons: clears all four checks, checks the chosen one, saves the format to
    ''' g_oSettings and redraws the chart.
    ''' </summary>
    Private Sub ChooseDataLabelFormats(ByVal oFormat As TTChart.TTChart.DataLabelFormat)

        PercentageNoDecimalPlacesToolStripMenuItem.Checked = False
        PercentageOneDecimalPlaceToolStripMenuItem.Checked = False
        PercentageTwoDecimalPlacesToolStripMenuItem.Checked = False
        AbsoluteCountToolStripMenuItem.Checked = False

        Select Case oFormat

            Case TTChart.TTChart.DataLabelFormat.eAbsoluteCount
                AbsoluteCountToolStripMenuItem.Checked = True

            Case TTChart.TTChart.DataLabelFormat.eNoFractionDigits
                PercentageNoDecimalPlacesToolStripMenuItem.Checked = True

            Case TTChart.TTChart.DataLabelFormat.eOneFractionDigit
                PercentageOneDecimalPlaceToolStripMenuItem.Checked = True

            Case TTChart.TTChart.DataLabelFormat.eTwoFractionDigits
                PercentageTwoDecimalPlacesToolStripMenuItem.Checked = True

        End Select

        g_oSettings.AWChartValueFormat = oFormat

        oChart.Refresh()

    End Sub

    Private Sub PercentageNoDecimalPlacesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PercentageNoDecimalPlacesToolStripMenuItem.Click
        ChooseDataLabelFormats(TTChart.TTChart.DataLabelFormat.eNoFractionDigits)
    End Sub

    Private Sub PercentageOneDecimalPlaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PercentageOneDecimalPlaceToolStripMenuItem.Click
        ChooseDataLabelFormats(TTChart.TTChart.DataLabelFormat.eOneFractionDigit)
    End Sub

    Private Sub PercentageTwoDecimalPlacesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PercentageTwoDecimalPlacesToolStripMenuItem.Click
        ChooseDataLabelFormats(TTChart.TTChart.DataLabelFormat.eTwoFractionDigits)
    End Sub

    Private Sub AbsoluteCountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbsoluteCountToolStripMenuItem.Click
        ChooseDataLabelFormats(TTChart.TTChart.DataLabelFormat.eAbsoluteCount)
    End Sub


#Region "LeaderBoard"

    ''' <summary>
    ''' Clears all mode checks, then checks one and fills the chosen board. Layout is suspended so
    ''' the changes apply in one pass.
    ''' </summary>
    Private Sub ChooseLeaderBoard(ByVal NewLeaderBoard As TPLeaderBoard)

        mnuNone.Checked = False
        mnuTeamLeaderboard.Checked = False
        mnuPartLeaderBoard.Checked = False
        mnuFastestResponders.Checked = False

        btnChangeDisplay.Selected = False

        LeaderBoard = NewLeaderBoard

        Me.SuspendLayout()

        Select Case LeaderBoard

            Case TPLeaderBoard.None
                mnuNone.Checked = True

            Case TPLeaderBoard.TeamLeaderBoard
                mnuTeamLeaderboard.Checked = True
                PopulateTeamLeaderBoard()

            Case TPLeaderBoard.ParticipantLeaderBoard
                mnuPartLeaderBoard.Checked = True
                PopulateParticipantLeaderBoard()

            Case TPLeaderBoard.FastestResponders
                mnuFastestResponders.Checked = True
                PopulateFastestResponderLeaderboard()

        End Select

        Me.ResumeLayout()

    End Sub

    Friend Sub PopulateTeamLeaderBoard()
    End Sub

    Friend Sub PopulateFastestResponderLeaderboard()
    End Sub

    Friend Sub PopulateParticipantLeaderBoard()
    End Sub

#End Region

End Class
End Namespace
