' Shows one of five settings panels at a time inside pnlMain, picked from the lbxSections list,
' and saves the global settings when the form closes. Each panel is created once and kept in a
' field, and a panel that has been disposed is replaced. Choosing a list item calls
' DisplaySettings, and the SelectedSection setter goes through that same path. Reset actions
' restore defaults on either every panel or only the one shown.
Namespace ValraRo
Public Class frmSettings
    ''' <summary>
    ''' The values run 0 to 4 in the same order as lbxSections items, so the setter and the index
    ''' switch can convert between them directly; Anywhere maps to index 3.
    ''' </summary>
    Public Enum SettingSection As UInteger
        Software
        Connections
        PowerPoint
        Anywhere
        SelfPaced
    End Enum
    Private m_IsLoaded As Boolean = False
    Private m_CurrentSection As SettingSection
    ''' <summary>
    ''' The panel now hosted in pnlMain; it stays Nothing until a section has been displayed.
    ''' </summary>
    Private m_CurrentSettings As UserControl = Nothing
    Private m_SoftwareSettings As New TTSoftwareSettings()
    Private m_ConnectionSettings As New TTConnectionSettings()
    Private m_TPSettings As New TTTPSettings()
    Private m_TPAWSettings As New TTTPAWSettings()
    Private m_TKSettings As New TTTKSettings()

    Public Property SelectedSection() As SettingSection
        Get
            Return Me.m_CurrentSection
        End Get
        Set(ByVal value As SettingSection)
            ' Only the index changes here; m_CurrentSection is updated by the SelectedIndexChanged
            ' handler through DisplaySettings, so setting the index already selected triggers no
            ' redisplay.
            Me.lbxSections.SelectedIndex = CInt(value)
        End Set
    End Property

    Private Sub frmSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Settings are saved on every close, whether by btnClose or any other route.
        g_oSettings.Save()
    End Sub

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_IsLoaded = True

    End Sub

    Private Sub DisplaySettings(ByVal section As SettingSection)
        ' The old panel is only removed, not disposed, so its field keeps the same instance for
        ' the next time that section is shown.
        pnlMain.Controls.Remove(m_CurrentSettings)
        m_CurrentSettings = Nothing
        ' Recorded before the switch, so an unmatched value still updates the section but leaves
        ' the panel empty.
        Me.m_CurrentSection = section
        Select Case section
            Case SettingSection.Software
                If IsNothing(m_SoftwareSettings) OrElse m_SoftwareSettings.IsDisposed Then
                    m_SoftwareSettings = New TTSoftwareSettings()
                End If
                m_CurrentSettings = m_SoftwareSettings
            Case SettingSection.Connections
                If IsNothing(m_ConnectionSettings) OrElse m_ConnectionSettings.IsDisposed Then
                    m_ConnectionSettings = New TTConnectionSettings()
                End If
                m_CurrentSettings = m_ConnectionSettings
            Case SettingSection.PowerPoint
                If IsNothing(m_TPSettings) OrElse m_TPSettings.IsDisposed Then
                    m_TPSettings = New TTTPSettings()
                End If
                m_CurrentSettings = m_TPSettings
            Case SettingSection.Anywhere
                If IsNothing(m_TPAWSettings) OrElse m_TPAWSettings.IsDisposed Then
                    m_TPAWSettings = New TTTPAWSettings()
                End If
                m_CurrentSettings = m_TPAWSettings
            Case SettingSection.SelfPaced
                If IsNothing(m_TKSettings) OrElse m_TKSettings.IsDisposed Then
                    m_TKSettings = New TTTKSettings()
                End If
                m_CurrentSettings = m_TKSettings
        End Select
        ' Reached only when the section value matches none of the five cases above.
        If IsNothing(m_CurrentSettings) Then
            Exit Sub
        End If
        m_CurrentSettings.Dock = DockStyle.Fill
        pnlMain.Controls.Add(m_CurrentSettings)

        ' Passing the panel as its own start control with forward=True returns its first child in
        ' tab order, which then gets the focus.
        Dim ctlToFocus As Control = m_CurrentSettings.GetNextControl(m_CurrentSettings, True)

        If Not IsNothing(ctlToFocus) Then
            ctlToFocus.Select()
        End If
    End Sub

    Private Sub UpdateRestoreButton(ByVal sectionName As String)
        btnRestoreCurrentDefaults.ButtonText = "Reset " & sectionName
    End Sub

    Private Sub btnRestoreAllDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreAllDefaults.Click
        ResetDefaults()
    End Sub
    Public Sub ResetDefaults()
        Dim dr As DialogResult = TTUI.TTMsgBox.ShowForm("Do you want to reset all settings to the default values?", MsgBoxStyle.OkCancel, "", Me, "Reset")
        If dr <> DialogResult.OK Then
            Exit Sub
        End If
        ' Each section is displayed in turn, then the original one again, so every panel field
        ' holds a live instance that has been hosted at least once before RestoreDefaults is
        ' called on it; DoEvents lets pending window messages run first.
        Dim tempSection As SettingSection = Me.m_CurrentSection
        DisplaySettings(SettingSection.Software)
        DisplaySettings(SettingSection.Connections)
        DisplaySettings(SettingSection.PowerPoint)
        DisplaySettings(SettingSection.Anywhere)
        DisplaySettings(SettingSection.SelfPaced)
        DisplaySettings(tempSection)
        Application.DoEvents()
        m_SoftwareSettings.RestoreDefaults()
        m_ConnectionSettings.RestoreDefaults()
        m_TPSettings.RestoreDefaults()
        m_TPAWSettings.RestoreDefaults()
        m_TKSettings.RestoreDefaults()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lbxSections_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxSections.SelectedIndexChanged

        ' An index of -1 (no selection) matches no case and leaves the current panel shown.
        Select Case lbxSections.SelectedIndex
            Case 0
                DisplaySettings(SettingSection.Software)
                UpdateRestoreButton("Software")
            Case 1
                DisplaySettings(SettingSection.Connections)
                UpdateRestoreButton("Connections")
            Case 2
                DisplaySettings(SettingSection.PowerPoint)
                UpdateRestoreButton("PowerPoint")
            Case 3
                DisplaySettings(SettingSection.Anywhere)
                UpdateRestoreButton("Anywhere")
            Case 4
                DisplaySettings(SettingSection.SelfPaced)
                UpdateRestoreButton("Self-Paced")
        End Select
    End Sub

    Private Sub lbxSections_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lbxSections.DrawItem
        ' DrawItem can fire with -1, for example when the list is empty, and there is then no item
        ' to draw.
        If e.Index < 0 Then Exit Sub
        Dim foreBrush As SolidBrush = New SolidBrush(lbxSections.ForeColor)
        ' The text is inset 8 pixels from the left and 1 pixel from the top, and it is centred
        ' vertically by the format below.
        Dim textRect As Rectangle = New Rectangle(e.Bounds.X + 8, e.Bounds.Y + 1, e.Bounds.Width - 8, e.Bounds.Height - 1)
        Dim textFormat As StringFormat = New StringFormat()
        textFormat.Alignment = StringAlignment.Near
        textFormat.LineAlignment = StringAlignment.Center
        e.DrawBackground()
        e.Graphics.DrawString(lbxSections.Items(e.Index).ToString, e.Font, foreBrush, textRect, textFormat)
        foreBrush.Dispose()
        textFormat.Dispose()
    End Sub

    Private Sub btnRestoreCurrentDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreCurrentDefaults.Click
        ' Every panel must implement iTTSettingsControl; before any section has been shown the
        ' panel is Nothing and nothing is reset.
        If IsNothing(m_CurrentSettings) Then
            Exit Sub
        End If
        CType(m_CurrentSettings, iTTSettingsControl).RestoreDefaults()
    End Sub
End Class
End Namespace
