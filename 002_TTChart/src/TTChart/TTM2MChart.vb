' Draws a live chart of averaged per-period answers to a moment-to-moment question, with up to
' five colored series that can each show all participants, one team or nothing. Init resets the
' chart, fills the color combos and starts the timer. While IsPolling is set and the question is
' of type M2M_Feedback, each tick calls UpdateData, which extends every series and redraws, then
' resizes the period scrollbar. Series are identified by color name both in oM2MData and on
' oChart, so adding or removing one must update both. Tags added or removed on the chart are
' copied into the question and into the tag combo.
Imports Turning.TTSessionLibrary
Namespace TTChart

Public Class TTM2MChart
    ''' <summary>
    ''' Holds one group per color name, since AddM2MDataSet removes any group with the same name
    ''' before adding a new one.
    ''' </summary>
    Private oM2MData As New List(Of M2MDataGroup)

    ''' <summary>
    ''' Holds the running per-period averages for one set of participants. Its Data list is the
    ''' object handed to oChart.AddDataSet, and UpdateData only ever appends to it.
    ''' </summary>
    Private Class M2MDataGroup
        Public Name As String
        Public Data As List(Of Double)
        Public Participants As List(Of TTParticipant)
        Private oQuestion As M2MQuestion

        Friend Sub New(ByVal sName As String, ByVal Question As M2MQuestion, ByVal oParticipants As List(Of TTParticipant))
            Name = sName
            Participants = oParticipants
            Data = New List(Of Double)
            oQuestion = Question
        End Sub

        ''' <summary>
        ''' Works incrementally: it starts at Data.Count and fills up to HighestPeriod - 1. For
        ''' example, with 4 stored values and HighestPeriod 7, only periods 4, 5 and 6 are computed.
        ''' </summary>
        Public Sub UpdateData()
            Dim iIndex As Integer = 0
            Dim oP As TTParticipant
            Dim dValue As Double = 0
            Dim iDevCount As Integer = 0
            Dim iCount As Integer = 0
            Dim oResponse As M2MResponse

            iIndex = Data.Count
            For iIndex = iIndex To oQuestion.HighestPeriod - 1
                dValue = 0
                iDevCount = 0

                For Each oP In Participants
                    ' Looks up each participant's response by assigned device ID. Participants
                    ' with no response are skipped and are left out of the divisor.
                    oResponse = oQuestion.M2MResponses(CType(oP.AssignedDeviceID, TTDeviceID))
                    If oResponse IsNot Nothing Then
                        dValue += oResponse.ValueAtPeriod(iIndex)
                        iDevCount += 1
                    End If
                Next oP

                ' When the question has no responses, or none of this group's devices answered,
                ' the fixed value 3 is plotted instead of dividing by zero.
                If oQuestion.ResponseCount = 0 OrElse iDevCount = 0 Then
                    Data.Add(3)
                Else
                    ' For example, values 2 and 5 from two devices give 3.5.
                    Data.Add(dValue / iDevCount)
                End If
            Next
        End Sub
    End Class

    Private oTeams As Dictionary(Of String, TTTeam)
    Private oM2MQuestion As M2MQuestion
    Public Property IsPolling As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The group is filled before it reaches the chart, so a new series starts with every period up
    ''' to HighestPeriod.
    ''' </summary>
    Private Sub AddM2MDataSet(ByVal sName As String, ByVal oParticipants As List(Of TTParticipant), ByVal oColor As Color)
        Dim oM2M As New M2MDataGroup(sName, oM2MQuestion, oParticipants)
        RemoveM2MDataset(sName)
        oM2MData.Add(oM2M)
        oM2M.UpdateData()
        If oChart(sName) = False Then
            oChart.AddDataSet(sName, oM2M.Data, oColor, 5, 1)
        End If
    End Sub

    ''' <summary>
    ''' sColor is the series name. The loop runs backwards so that RemoveAt does not shift unvisited
    ''' entries.
    ''' </summary>
    Private Sub RemoveM2MDataset(ByVal sColor As String)
        oChart.RemoveDataSet(sColor)
        For iIndex As Integer = oM2MData.Count - 1 To 0 Step -1
            If oM2MData(iIndex).Name = sColor Then
                oM2MData.RemoveAt(iIndex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' When a different question arrives, Init first rebuilds the chart and combos. Every group is
    ''' then extended with any new periods, and the chart is redrawn once.
    ''' </summary>
    Public Sub UpdateData(ByVal oQuestion As M2MQuestion)
        Dim iIndex As Integer = 0

        If Not oM2MQuestion Is oQuestion Then
            Init(oQuestion)
            oM2MQuestion = oQuestion
        End If

        While iIndex < oM2MData.Count
            oM2MData(iIndex).UpdateData()
            iIndex += 1
        End While
        oChart.UpdateChart()
    End Sub

    Public Sub StopUpdating()
        oM2MTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex below raises each combo's SelectedIndexChanged handler. So Init also
    ''' decides which series exist afterwards: Blue is set to "All" and the rest to "None".
    ''' </summary>
    Public Sub Init(ByVal oQuestion As M2MQuestion)
        oChart.Reset()
        oM2MQuestion = oQuestion
        oChart.Visible = True
        oM2MTimer.Enabled = True

        oTeams = oQuestion.Parent.BuildTeams
        cboRed.Items.Clear()
        cboGreen.Items.Clear()
        cboBlue.Items.Clear()
        cboPurple.Items.Clear()
        cboMagenta.Items.Clear()
        ' "None" at index 0 and "All" at index 1 come before the team names, which the index
        ' choices further down rely on.
        cboRed.Items.Add("None")
        cboGreen.Items.Add("None")
        cboBlue.Items.Add("None")
        cboPurple.Items.Add("None")
        cboMagenta.Items.Add("None")
        cboRed.Items.Add("All")
        cboGreen.Items.Add("All")
        cboBlue.Items.Add("All")
        cboPurple.Items.Add("All")
        cboMagenta.Items.Add("All")

        For Each oT As TTTeam In oTeams.Values
            cboRed.Items.Add(oT.TeamName)
            cboGreen.Items.Add(oT.TeamName)
            cboBlue.Items.Add(oT.TeamName)
            cboPurple.Items.Add(oT.TeamName)
            cboMagenta.Items.Add(oT.TeamName)
        Next

        cboPeriods.SelectedIndex = 0
        cboBlue.SelectedIndex = 1
        cboRed.SelectedIndex = 0
        cboGreen.SelectedIndex = 0
        cboPurple.SelectedIndex = 0
        cboMagenta.SelectedIndex = 0

        cboTags.Items.Clear()
        ' Reloads the tag list from the question, so tags stored on the question reappear after
        ' Init.
        For Each oTag As M2MQuestion.M2MTag In oM2MQuestion.Tags
            cboTags.Items.Add(oTag.Name)
        Next
    End Sub

    ''' <summary>
    ''' sColor is both the series name and the argument to Color.FromName, so it must be a known
    ''' color name. A team named "All" or "None" would be taken as the keyword, and an empty
    ''' selection does nothing.
    ''' </summary>
    Private Sub HandleCombo(ByVal sColor As String, ByVal sName As String)
        If sName = "All" Then
            AddM2MDataSet(sColor, oM2MQuestion.Parent.ParticipantList.Participants, Color.FromName(sColor))
        ElseIf sName = "None" Then
            RemoveM2MDataset(sColor)
        ElseIf Not sName = "" Then
            AddM2MDataSet(sColor, oTeams(sName).Participants, Color.FromName(sColor))
        End If
    End Sub

    Private Sub cboBlue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBlue.SelectedIndexChanged
        HandleCombo("Blue", cboBlue.SelectedItem)
    End Sub

    Private Sub cboRed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRed.SelectedIndexChanged
        HandleCombo("Red", cboRed.SelectedItem)
    End Sub

    Private Sub cboGreen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboGreen.SelectedIndexChanged
        HandleCombo("Green", cboGreen.SelectedItem)
    End Sub

    Private Sub cboPurple_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPurple.SelectedIndexChanged
        HandleCombo("Purple", cboPurple.SelectedItem)
    End Sub

    Private Sub cboMagenta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMagenta.SelectedIndexChanged
        HandleCombo("Magenta", cboMagenta.SelectedItem)
    End Sub

    ''' <summary>
    ''' The timer switches itself off when polling stops or the question is not M2M_Feedback. Only
    ''' Init turns it back on.
    ''' </summary>
    Private Sub oM2MTimer_Tick(sender As Object, e As EventArgs) Handles oM2MTimer.Tick
        If oM2MQuestion IsNot Nothing AndAlso oM2MQuestion.TPQuestionType = TTQuestionType.M2M_Feedback Then
            If IsPolling Then
                UpdateData(oM2MQuestion)
                scrPeriod.Minimum = 1
                ' The last valid window start, floored at 1. For example, HighestPeriod 50 with
                ' DisplayPeriods 20 gives 30, while HighestPeriod 10 gives 1 and disables the
                ' scrollbar.
                Dim iMax As Integer = oM2MQuestion.HighestPeriod - oChart.DisplayPeriods
                If iMax < 1 Then
                    iMax = 1
                    scrPeriod.Enabled = False
                Else
                    scrPeriod.Enabled = chkFreeze.Checked
                End If
                scrPeriod.Maximum = iMax
                ' When not frozen, the view jumps to the newest window, because
                ' scrPeriod_ValueChanged passes the value to oChart.StartPeriod.
                If Not chkFreeze.Checked Then
                    scrPeriod.Value = scrPeriod.Maximum
                End If
            Else
                oM2MTimer.Enabled = False
            End If
        Else
            oM2MTimer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' An out-of-range Index is clamped to a group's last value. Because the clamped Index carries
    ''' over, later groups and the time label use it too. An empty group exits before the time label
    ''' is set.
    ''' </summary>
    Private Sub oChart_HighlightedData(Index As Integer) Handles oChart.HighlightedData
        For Each oM2MBit As M2MDataGroup In oM2MData
            If Index < 0 OrElse Index >= oM2MBit.Data.Count Then
                Index = oM2MBit.Data.Count - 1
            End If
            If Index < 0 Then
                Exit Sub
            End If

            Select Case oM2MBit.Name
                Case "Red"
                    lblRed.Text = oM2MBit.Data(Index)
                Case "Blue"
                    lblBlue.Text = oM2MBit.Data(Index)
                Case "Green"
                    lblGreen.Text = oM2MBit.Data(Index)
                Case "Purple"
                    lblPurple.Text = oM2MBit.Data(Index)
                Case "Magenta"
                    lblMagenta.Text = oM2MBit.Data(Index)
            End Select
        Next

        ' Index is shown as elapsed time, with PeriodLength treated as milliseconds.
        lblTime.Text = New TimeSpan(0, 0, 0, 0, Index * oM2MQuestion.PeriodLength).ToString
    End Sub

    ''' <summary>
    ''' Both branches jump to the latest window. The scrollbar is enabled only while the chart is
    ''' frozen.
    ''' </summary>
    Private Sub chkFreeze_CheckedChanged(sender As Object, e As EventArgs) Handles chkFreeze.CheckedChanged
        If chkFreeze.Checked Then
            oChart.Frozen = True
            scrPeriod.Value = scrPeriod.Maximum
            scrPeriod.Enabled = True
            chkFreeze.Text = "Frozen"
        Else
            oChart.Frozen = False
            scrPeriod.Value = scrPeriod.Maximum
            scrPeriod.Enabled = False
            chkFreeze.Text = "Freeze"
        End If
    End Sub

    Private Sub scrPeriod_ValueChanged(sender As Object, e As EventArgs) Handles scrPeriod.ValueChanged
        oChart.StartPeriod = scrPeriod.Value
    End Sub

    ''' <summary>
    ''' Mirrors a tag created on the chart into the combo and into the question, keyed by name.
    ''' </summary>
    Private Sub oChart_TagAdded(TagName As String, Period As Integer) Handles oChart.TagAdded
        cboTags.Items.Add(TagName)
        oM2MQuestion.AddTag(TagName, Period)
    End Sub

    Private Sub oChart_TagRemoved(TagName As String, Period As Integer) Handles oChart.TagRemoved
        cboTags.Items.Remove(TagName)
        oM2MQuestion.RemoveTag(TagName)
    End Sub

    ''' <summary>
    ''' With no tag selected, or a name that FindTag cannot match, the fields are cleared and Locate
    ''' is disabled.
    ''' </summary>
    Private Sub cboTags_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTags.SelectedIndexChanged
        Dim oTag As M2MQuestion.M2MTag = oM2MQuestion.FindTag(cboTags.SelectedItem)

        If oTag Is Nothing Then
            txtTagDescription.Text = ""
            lblTagTime.Text = "00:00:00"
            btnTagLocate.Enabled = False
        Else
            txtTagDescription.Text = oTag.Description
            lblTagTime.Text = New TimeSpan(0, 0, 0, 0, oTag.Period * oM2MQuestion.PeriodLength).ToString
            btnTagLocate.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' The edited description is saved to the tag only when the text box loses focus.
    ''' </summary>
    Private Sub txtTagDescription_LostFocus(sender As Object, e As EventArgs) Handles txtTagDescription.LostFocus
        Dim oTag As M2MQuestion.M2MTag = oM2MQuestion.FindTag(cboTags.SelectedItem)

        If Not oTag Is Nothing Then
            oTag.Description = txtTagDescription.Text
        End If
    End Sub

    ''' <summary>
    ''' Checking Freeze runs chkFreeze_CheckedChanged, which enables the scrollbar and stops
    ''' auto-follow before the tag is shown.
    ''' </summary>
    Private Sub btnTagLocate_Click(sender As Object, e As EventArgs) Handles btnTagLocate.Click
        Dim oTag As M2MQuestion.M2MTag = oM2MQuestion.FindTag(cboTags.SelectedItem)
        Dim iPeriod As Integer

        If Not oChart.Frozen Then chkFreeze.Checked = True

        ' Centers the tag in the visible window. For example, period 100 with 20 displayed periods
        ' gives a start of 90, then the value is clamped to the scrollbar range.
        iPeriod = oTag.Period - (oChart.DisplayPeriods / 2)
        If iPeriod > scrPeriod.Maximum Then
            scrPeriod.Value = scrPeriod.Maximum
        ElseIf iPeriod < scrPeriod.Minimum Then
            scrPeriod.Value = scrPeriod.Minimum
        Else
            scrPeriod.Value = iPeriod
        End If
    End Sub

    ''' <summary>
    ''' Sets the chart's window width. The tick handler uses this value when it recomputes the
    ''' scrollbar maximum.
    ''' </summary>
    Private Sub cboPeriods_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPeriods.SelectedIndexChanged
        oChart.DisplayPeriods = cboPeriods.SelectedItem
    End Sub
End Class
End Namespace
