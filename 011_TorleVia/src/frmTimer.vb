''' <summary>
''' Dialog for choosing how a timer runs: a duration in hours and minutes, an end time later today,
''' or no timer. The constructor copies the shared duration and end time into working fields and
''' picks a radio button from them. Only then does it attach the duration, end-time and Set
''' handlers. The Load handler later reselects the button from local or global settings, depending
''' on bTimerSet. Choosing No Timer clears both working values and disables both inputs.
''' </summary>
Public Class frmTimer

    Private oTempDuration As TimeSpan
    Private oTempEndTime As Date
    Private bUserCommitted As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Min date for setting the end time is NOW
        dtTime.MinDate = Now
        'Max date is NOW.. all the way to the end of the day
        dtTime.MaxDate = New DateTime(Now.Year, Now.Month, Now.Day, 23, 59, 59)

        oTempDuration = oTestDuration
        oTempEndTime = oTestEndTime

        SetFormText()
        ' rdoNoTimer_CheckedChanged is wired through Handles and can fire during this call, but
        ' the duration and end-time handlers are added only afterwards, so checking those buttons
        ' here does not run them.
        SetControls()

        AddHandler rdoEndTime.CheckedChanged, AddressOf rdoEndTime_CheckedChanged
        AddHandler rdoDuration.CheckedChanged, AddressOf rdoDuration_CheckedChanged
        AddHandler btnSet.Click, AddressOf btnSet_Click
    End Sub

    Private Sub SetFormText()
        Me.Text = AKNAME
        gbSetTimer.Text = My.Resources.Localization.SetTimer
        rdoDuration.Text = My.Resources.Localization.Duration
        rdoEndTime.Text = My.Resources.Localization.EndTime
        rdoNoTimer.Text = My.Resources.Localization.NoTimer
        lblHours.Text = My.Resources.Localization.Hours
        lblMinutes.Text = My.Resources.Localization.Minutes
        btnCancel.Text = My.Resources.Localization.btnCancel
        btnSet.Text = My.Resources.Localization.SetText
    End Sub

    Private Sub SetControls()

        ' Comparing with Nothing tests against the type's default, TimeSpan.Zero or Date.MinValue,
        ' so a zero duration counts as unset.
        If oTempDuration <> Nothing Then
            rdoDuration.Checked = True
        ElseIf oTempEndTime <> Nothing Then
            rdoEndTime.Checked = True
        Else
            rdoNoTimer.Checked = True
        End If
    End Sub

    Public ReadOnly Property UserCommitted() As Boolean
        Get
            Return bUserCommitted
        End Get
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ToggleDurationEnabled(ByVal Enable As Boolean)
        lblMinutes.Enabled = Enable
        lblHours.Enabled = Enable
        txtMinutes.Enabled = Enable
        txtHours.Enabled = Enable

        If Enable Then
            ' TimeSpan.Hours leaves out whole days, so 90 minutes shows as 1 and 30, while 25
            ' hours shows as 1 and 0.
            txtHours.Text = oTempDuration.Hours
            txtMinutes.Text = oTempDuration.Minutes
        End If
    End Sub

    Private Sub ToggleEndTimeEnabled(ByVal Enable As Boolean)
        dtTime.Enabled = Enable
        If Enable Then
            'for the end time, try and set the time - if we cannot, then select no timer
            Try
                ' A value outside the picker's range throws, for example an unset end time of
                ' Date.MinValue or one earlier than when the form was built, and the form then
                ' falls back to No Timer.
                dtTime.Value = oTempEndTime
            Catch ex As Exception
                rdoNoTimer.Checked = True
            End Try
        End If
    End Sub

    Private Sub rdoNoTimer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNoTimer.CheckedChanged
        If rdoNoTimer.Checked Then
            oTempDuration = Nothing
            oTempEndTime = Nothing
            ToggleDurationEnabled(False)
            ToggleEndTimeEnabled(False)
        End If
    End Sub

    Private Sub frmTimer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmTimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so the radio choice made here replaces the one from
        ' SetControls, now with all handlers attached.
        If bTimerSet = True Then
            txtHours.Text = m_LocalSettings.Hours
            txtMinutes.Text = m_LocalSettings.Minutes
            Select Case m_LocalSettings.TimeLimit
                Case ITTTKSettings.TimeLimit.None
                    rdoNoTimer.Checked = True
                Case ITTTKSettings.TimeLimit.SetDuration
                    rdoDuration.Checked = True
                Case ITTTKSettings.TimeLimit.SetEndTime
                    rdoEndTime.Checked = True
            End Select
        Else
            txtHours.Text = g_oSettings.TKHours
            txtMinutes.Text = g_oSettings.TKMinutes
            Select Case g_oSettings.TKTimeLimit
                Case ITTTKSettings.TimeLimit.None
                    rdoNoTimer.Checked = True
                Case ITTTKSettings.TimeLimit.SetDuration
                    rdoDuration.Checked = True
                Case ITTTKSettings.TimeLimit.SetEndTime
                    rdoEndTime.Checked = True
            End Select
        End If
    End Sub

End Class
