''' <summary>
''' Dialog that gathers the options for one poll session: how participants log in, the time limit,
''' the message shown when a test is completed, and whether to prompt before showing it. The
''' constructor fills the labels and combos from m_oSession and g_oSettings, or from m_LocalSettings
''' when bTimerSet is on. Combo change handlers show or hide the controls that depend on the choice.
''' Clicking OK copies every control into m_LocalSettings through SaveSettings, and into g_oSettings
''' when remember is checked, then closes with DialogResult.OK; callers read UserCommitted
''' afterwards.
''' </summary>
Public Class frmPollMenu

    ' The button clicked verifies whether user committed to questions

    Private bUserCommitted As Boolean

    ' -- Form Subs --

    Public Sub New()
        InitializeComponent()
        SetFormText()
        InitFormControls()
        bUserCommitted = False
        ' Limits the end-time picker to the rest of today, from now until 23:59:59.
        dtTime.MinDate = Now
        dtTime.MaxDate = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 59)
    End Sub

    Private Sub SetFormText()
        Me.Text = AKNAME
        lblTestName.Text = My.Resources.Localization.QuestionListColon & " " & m_QuestionListName
        Dim sList As String = m_oSession.ParticipantList.Name
        If m_oSession.IsAnonymous Then
            sList = My.Resources.Localization.AnonymousList
        ElseIf m_oSession.IsAutoList Or sList = "" Then
            sList = My.Resources.Localization.AutoList
        End If
        ' Long names are cut to 40 characters plus "...", so a 55-character name is shown as 43
        ' characters.
        If (sList.Length > 40) Then
            sList = sList.Substring(0, 40)
            sList = sList & "..."
        End If
        lblParticipantList.Text = DisplayString(My.Resources.Localization.ParticipantListColon, sList)
        lblTimeLimit.Text = My.Resources.Localization.TimeLimitColon
        lblHours.Text = My.Resources.Localization.Hours
        lblMinutes.Text = My.Resources.Localization.Minutes
        lblTestMessage.Text = My.Resources.Localization.CompletedTestMessageColon
        lblUserID.Text = My.Resources.Localization.ParticipantLoginColon
        chkPrompt.Text = My.Resources.Localization.PromptBeforeDisplay
        chkRememberSelections.Text = My.Resources.Localization.RememberSelections
        btnOK.Text = My.Resources.Localization.OK
    End Sub

    Private Sub InitFormControls()
        ' Initialize combos

        cboUserID.Items.Clear()

        cboUserID.Items.Add(My.Resources.Localization.Off)
        cboUserID.Items.Add(My.Resources.Localization.RequiredDefaultPrevious)
        cboUserID.Items.Add(My.Resources.Localization.RequiredClearPrevious)

        ' Anonymous sessions have no participant login, so the combo is locked on the Off item at
        ' index 0.
        If m_oSession.IsAnonymous = True Then
            cboUserID.Enabled = False
            cboUserID.SelectedIndex = 0
        ElseIf (m_oSession.QuestionListSource("lmsname") = "Acuity") Then
            cboUserID.Enabled = True
            cboUserID.Items.RemoveAt(0)
            cboUserID.SelectedIndex = 1
        ElseIf m_oSession.QuestionListSource("lmsname") = "BRIRERA" Then
            cboUserID.Enabled = True
            cboUserID.Items.RemoveAt(0)
            cboUserID.SelectedIndex = 1
        Else
            cboUserID.Enabled = True
            ' The stored setting is used directly as an index, so it must follow the item order
            ' Off, default-previous, clear-previous.
            cboUserID.SelectedIndex = g_oSettings.UserIDLogin
        End If

        cboTimeLimit.Items.Clear()
        cboTimeLimit.Items.Add(My.Resources.Localization.None)
        cboTimeLimit.Items.Add(My.Resources.Localization.SetDuration)
        cboTimeLimit.Items.Add(My.Resources.Localization.SetEndTime)

        ' Restores this session's earlier choices; a saved end time already in the past is raised
        ' to the picker's minimum and written back into m_LocalSettings.
        If bTimerSet Then
            cboTimeLimit.SelectedIndex = m_LocalSettings.TimeLimit
            tbHours.Text = m_LocalSettings.Hours
            tbMinutes.Text = m_LocalSettings.Minutes
            If m_LocalSettings.EndTime <> DateTime.MinValue Then
                If m_LocalSettings.EndTime < dtTime.MinDate Then
                    m_LocalSettings.EndTime = dtTime.MinDate
                End If
                dtTime.Value = m_LocalSettings.EndTime
            End If

        Else
            ' Otherwise the global defaults are used; a past end time is clamped only in the
            ' picker, and the global value is left as it is.
            cboTimeLimit.SelectedIndex = g_oSettings.TKTimeLimit
            tbHours.Text = g_oSettings.TKHours
            tbMinutes.Text = g_oSettings.TKMinutes
            If g_oSettings.TKEndTime <> DateTime.MinValue Then
                If g_oSettings.TKEndTime < dtTime.MinDate Then
                    dtTime.Value = dtTime.MinDate
                Else
                    dtTime.Value = g_oSettings.TKEndTime
                End If
            End If

        End If

        cboTestMessage.Items.Clear()
        cboTestMessage.Items.Add(My.Resources.Localization.None)
        cboTestMessage.Items.Add(My.Resources.Localization.GradePointTotal)
        cboTestMessage.Items.Add(My.Resources.Localization.GradePercentage)
        cboTestMessage.Items.Add(My.Resources.Localization.GradePointTotalPercentage)
        cboTestMessage.Items.Add(My.Resources.Localization.Custom)
        ' The item order must match the ITTTKSettings.NXTTestComplete values, because the handlers
        ' compare SelectedIndex against those values.
        cboTestMessage.SelectedIndex = g_oSettings.TestComplete
        ' Restricts the custom message to printable ASCII characters and space.
        txtCustom.ValidCharacters = "!""#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~ "
        If g_oSettings.TestComplete = ITTTKSettings.NXTTestComplete.Custom Then
            txtCustom.Text = g_oSettings.CustomTestCompleteMessage
        End If
        chkPrompt.Checked = g_oSettings.PromptDisplayMessage
        btnOK.Focus()
    End Sub

    ' -- Public Subs --

    Public ReadOnly Property UserCommitted() As Boolean
        Get
            Return bUserCommitted
        End Get
    End Property

    ' -- form Private Subs --

    Private Sub cboTestMessage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTestMessage.SelectedIndexChanged
        CheckEnableControls(cboTestMessage.SelectedIndex)
        UpdateControlPositions()
    End Sub

    Private Sub txtCustom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustom.TextChanged
        If cboTestMessage.SelectedIndex = ITTTKSettings.NXTTestComplete.Custom Then
            ' In Custom mode OK stays disabled while the message is empty.
            btnOK.Enabled = (txtCustom.Text <> "")
        End If
    End Sub

    Private Sub cboTimeLimit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTimeLimit.SelectedIndexChanged
        ' The item indices are compared with ITTTKSettings.TimeLimit values, so the combo order
        ' must match that enum.
        Select Case cboTimeLimit.SelectedIndex
            Case ITTTKSettings.TimeLimit.SetDuration
                pnlDuration.Visible = True
                pnlEndTime.Visible = False
            Case ITTTKSettings.TimeLimit.SetEndTime
                pnlDuration.Visible = False
                pnlEndTime.Visible = True
                ' The minimum is reset to the current time each time end-time mode is chosen, so a
                ' time that passed while the form was open cannot be picked.
                dtTime.MinDate = Now
            Case Else
                pnlDuration.Visible = False
                pnlEndTime.Visible = False
        End Select
        UpdateControlPositions()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The commit flags are set before SaveSettings, which may also set them when the login
        ' window is turned off.
        bUserCommitted = True
        HasLoggedIn = True
        SaveSettings()
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        HasLoggedIn = False
        bUserCommitted = False
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnOK.KeyDown
        ' Enter or Return on the focused OK button closes with OK as well; this path sets the
        ' flags but does not call SaveSettings, so m_LocalSettings keeps its earlier values.
        If (e.KeyCode = Windows.Forms.Keys.Enter) Or (e.KeyCode = Windows.Forms.Keys.Return) Then
            HasLoggedIn = True
            bUserCommitted = True
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub frmPollMenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Also runs whenever remember is checked, so it may run more than once before the dialog
    ''' closes.
    ''' </summary>
    Sub SaveSettings()
        If g_oSettings.ShowLoginWindow = False Then
            bUserCommitted = True
            HasLoggedIn = True
        End If
        If m_oSession.QuestionListSource("lmsname") = "Acuity" Then
            ' Adds back the offset from the shortened list; picking index 1 (clear previous)
            ' stores 2.
            m_LocalSettings.UserIDLogin = cboUserID.SelectedIndex + 1
        ElseIf m_oSession.QuestionListSource("lmsname") = "BRIRERA" Then
            m_LocalSettings.UserIDLogin = cboUserID.SelectedIndex + 1
        Else
            m_LocalSettings.UserIDLogin = cboUserID.SelectedIndex
        End If

        m_LocalSettings.TimeLimit = cboTimeLimit.SelectedIndex
        ' A box whose text is not a whole number keeps the earlier value.
        Dim iValue As Integer
        If Integer.TryParse(tbHours.Text, iValue) Then m_LocalSettings.Hours = iValue
        If Integer.TryParse(tbMinutes.Text, iValue) Then m_LocalSettings.Minutes = iValue
        ' The end time is stored whatever time-limit mode is selected.
        m_LocalSettings.EndTime = dtTime.Value
        m_LocalSettings.CompletedTestMessage = cboTestMessage.SelectedIndex
        m_LocalSettings.CustomMessage = txtCustom.Text
        m_LocalSettings.PromptBeforeDisplaying = chkPrompt.Checked

        ' Save values to global settings
        If chkRememberSelections.Checked Then
            ' Anonymous sessions force Off, so they do not overwrite the remembered login mode.
            If Not m_oSession.IsAnonymous Then
                g_oSettings.UserIDLogin = m_LocalSettings.UserIDLogin
            End If
            g_oSettings.TKTimeLimit = cboTimeLimit.SelectedIndex
            ' Hours and minutes become the global defaults only in duration mode; the end time is
            ' never saved globally.
            If g_oSettings.TKTimeLimit = ITTTKSettings.TimeLimit.SetDuration Then
                If Integer.TryParse(tbHours.Text, iValue) Then g_oSettings.TKHours = iValue
                If Integer.TryParse(tbMinutes.Text, iValue) Then g_oSettings.TKMinutes = iValue
            End If
            g_oSettings.TestComplete = cboTestMessage.SelectedIndex
            g_oSettings.CustomTestCompleteMessage = txtCustom.Text
            g_oSettings.PromptDisplayMessage = chkPrompt.Checked
        End If
    End Sub

    ''' <summary>
    ''' Shows, hides and enables the custom message box and prompt checkbox for the chosen
    ''' completion message, and decides whether OK is allowed.
    ''' </summary>
    Private Sub CheckEnableControls(ByVal index As Integer)
        Select Case index
            Case ITTTKSettings.NXTTestComplete.None
                txtCustom.Enabled = False
                ' Clearing the text here means a later SaveSettings stores an empty custom
                ' message.
                txtCustom.Text = ""
                txtCustom.Visible = False
                chkPrompt.Enabled = False
                chkPrompt.Visible = False
                btnOK.Enabled = True
            Case ITTTKSettings.NXTTestComplete.Custom
                txtCustom.Enabled = True
                ' Switching to Custom reloads the remembered global message, discarding any text
                ' typed before.
                txtCustom.Text = g_oSettings.CustomTestCompleteMessage
                txtCustom.Visible = True
                chkPrompt.Enabled = True
                chkPrompt.Visible = True
                ' Places the checkbox below the text box by the text box's offset from the combo;
                ' with the text box at Top 100 and Bottom 120 and the combo Bottom at 90, Top
                ' becomes 130.
                chkPrompt.Top = (txtCustom.Bottom + txtCustom.Top) - cboTestMessage.Bottom
                If txtCustom.Text = "" Then
                    btnOK.Enabled = False
                Else
                    btnOK.Enabled = True
                End If
            Case Else
                chkPrompt.Enabled = True
                txtCustom.Enabled = False
                txtCustom.Text = ""
                txtCustom.Visible = False
                ' With the text box hidden, the checkbox moves up into its place.
                chkPrompt.Top = txtCustom.Top
                chkPrompt.Enabled = True
                chkPrompt.Visible = True
                btnOK.Enabled = True
        End Select
    End Sub

    Private Sub UpdateControlPositions()
    End Sub

    Private Sub chkRememberSelections_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRememberSelections.CheckedChanged
        If chkRememberSelections.Checked Then
            ' Checking the box saves to the global settings at once; unchecking it leaves what was
            ' already saved.
            SaveSettings()
        End If
    End Sub

    Private Sub Panel1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.SizeChanged
        ' Keeps the form height in step with Panel1's bottom edge plus a fixed margin.
        Me.Height = Panel1.Top + Panel1.Height + 149
    End Sub

End Class
