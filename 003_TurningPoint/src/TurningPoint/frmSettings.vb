' Hosts a settings window where a list box picks one of five settings panels, shown docked in
' pnlMain, with buttons to restore defaults for the shown panel or for all of them. A selection
' maps the list index to a SettingSection, DisplaySettings turns it into a cached UserControl, and
' UpdateRestoreButton relabels the reset button from that section. In author-only accounts the
' list is cut to two items, so the SelectedSection setter and the selection handler translate
' between list index and section. Owner drawing records truncated items for tooltips, and a timed
' key sequence opens an editor after which the panels are rebuilt.
Imports Lorvonia.Repository

Namespace TurningPoint
Public Class frmSettings
#Region "Attributes"
    Private _isLoaded As Boolean = False
    ''' <summary>
    ''' Section last passed to DisplaySettings; UpdateRestoreButton and both reset paths read it,
    ''' and it holds SOFTWARE, the enum's zero value, until a section is first shown.
    ''' </summary>
    Private _currentSection As SettingSection
    ''' <summary>
    ''' The control now hosted in pnlMain, or Nothing before any section is shown; when set it is
    ''' one of the five cached controls below.
    ''' </summary>
    Private _currentSettings As UserControl = Nothing
    ''' <summary>
    ''' Each section's control is created once and reused across selections, so its state survives
    ''' switching sections; DisplaySettings recreates a field only when it is Nothing or disposed.
    ''' </summary>
    Private _softwareSettings As TTSoftwareSettings = New TTSoftwareSettings
    Private _connectionSettings As TTConnectionSettings = New TTConnectionSettings
    Private _ppSettings As TTTPSettings = New TTTPSettings
    Private _awSettings As TTTPAWSettings = New TTTPAWSettings
    Private _spSettings As TTTKSettings = New TTTKSettings
#End Region

#Region "Properties"
    ''' <summary>
    ''' A property procedure that either activates a section on the form or gets the identifier
    ''' for the currently selected section
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SelectedSection() As SettingSection
        Get
            Return _currentSection
        End Get
        Set(ByVal section As SettingSection)
            ' For full accounts the enum value equals the list index, because New adds the five
            ' items in enum order; e.g. ANYWHERE (3) selects the fourth item.
            If Not Repository.UserAccount.AuthorOnly Then
                lbxSections.SelectedIndex = section
                Return
            End If
            ' The author-only list holds only Software and PowerPoint, so POWER_POINT maps to
            ' index 1 and every other section falls back to Software at 0.
            Select Case section
                Case SettingSection.POWER_POINT
                    lbxSections.SelectedIndex = 1
                Case Else
                    lbxSections.SelectedIndex = 0
            End Select
        End Set
    End Property
#End Region
#Region "Enumeration"

    ''' <summary>
    ''' The types of sections that can be selected from a "list box"
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SettingSection As UInteger
        ''' <summary>
        ''' Values 0 to 4 follow the order in which New adds the list items, which the
        ''' SelectedSection setter and the selection handler rely on.
        ''' </summary>
        SOFTWARE
        CONNECTIONS
        POWER_POINT
        ANYWHERE
        SELF_PACED
    End Enum
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Processes occurences of the formclosed event
    ''' </summary>
    ''' <param name="sender">the standard issue sender object</param>
    ''' <param name="e">form closed event args</param>
    ''' <remarks></remarks>
    Private Sub frmSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Changes made through any of the panels are persisted once the window has closed.
        g_oSettings.Save()
    End Sub

    ''' <summary>
    ''' Processes occurences of the load event
    ''' </summary>
    ''' <param name="sender">the standard issue sender object</param>
    ''' <param name="e">load event args</param>
    ''' <remarks></remarks>
    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _isLoaded = True
    End Sub

    ''' <summary>
    ''' Adjusts the size of the form based on the shift in the scale
    ''' </summary>
    ''' <param name="factor">the factor information</param>
    ''' <param name="specified">the bounds to scale</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        ' Keeps the owner-drawn rows in step with scaling; a factor of 1.25 gives CInt(26.25) = 26
        ' pixels.
        lbxSections.ItemHeight = CInt(21 * factor.Height)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Displays the given section
    ''' </summary>
    ''' <param name="section">the section to display</param>
    ''' <remarks></remarks>
    Private Sub DisplaySettings(ByVal section As SettingSection)
        ' Removing the old control from the panel does not dispose it, so its field can be shown
        ' again later with its state intact.
        pnlMain.Controls.Remove(_currentSettings)
        _currentSettings = Nothing

        _currentSection = section

        Select Case _currentSection
            Case SettingSection.SOFTWARE
                ' A field that was disposed, as the key handler does, or set to Nothing gets a
                ' fresh instance here, which is how the rebuild after editing takes effect.
                If IsNothing(_softwareSettings) OrElse _softwareSettings.IsDisposed Then _softwareSettings = New TTSoftwareSettings
                _currentSettings = _softwareSettings
            Case SettingSection.CONNECTIONS
                If IsNothing(_connectionSettings) OrElse _connectionSettings.IsDisposed Then _connectionSettings = New TTConnectionSettings
                _currentSettings = _connectionSettings
            Case SettingSection.POWER_POINT
                If IsNothing(_ppSettings) OrElse _ppSettings.IsDisposed Then _ppSettings = New TTTPSettings
                _currentSettings = _ppSettings
            Case SettingSection.ANYWHERE
                If IsNothing(_awSettings) OrElse _awSettings.IsDisposed Then _awSettings = New TTTPAWSettings
                _currentSettings = _awSettings
            Case SettingSection.SELF_PACED
                If IsNothing(_spSettings) OrElse _spSettings.IsDisposed Then _spSettings = New TTTKSettings
                _currentSettings = _spSettings
        End Select

        ' _currentSettings stays Nothing only for a value outside the five cases, and then the
        ' panel is left empty.
        If Not IsNothing(_currentSettings) Then
            _currentSettings.Dock = DockStyle.Fill
            pnlMain.Controls.Add(_currentSettings)
        End If
    End Sub

    Private Sub UpdateRestoreButton()
        ' Must run after DisplaySettings, since it reads the section that call stored.
        Select Case _currentSection
            Case SettingSection.SOFTWARE
                btnRestoreCurrentDefaults.ButtonText = My.Resources.Localization.ResetSoftware
            Case SettingSection.CONNECTIONS
                btnRestoreCurrentDefaults.ButtonText = My.Resources.Localization.ResetConnections
            Case SettingSection.POWER_POINT
                btnRestoreCurrentDefaults.ButtonText = My.Resources.Localization.ResetPowerPoint
            Case SettingSection.ANYWHERE
                btnRestoreCurrentDefaults.ButtonText = My.Resources.Localization.ResetAnywhere
            Case SettingSection.SELF_PACED
                btnRestoreCurrentDefaults.ButtonText = My.Resources.Localization.ResetSelfPaced
        End Select
    End Sub

    ''' <summary>
    ''' Processes presses on the restore all defaults button
    ''' </summary>
    ''' <param name="sender">the standard issue sender object</param>
    ''' <param name="e">the standard issue event args</param>
    ''' <remarks></remarks>
    Private Sub btnRestoreAllDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreAllDefaults.Click
        ResetDefaults()
    End Sub

    ''' <summary>
    ''' Restores the defaults across all the preference sections
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetDefaults()
        ' Nothing changes unless the user confirms with OK in the prompt.
        If (TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ResetAllPrompt, _
                                  MsgBoxStyle.OkCancel, _
                                  My.Resources.Localization.ResetPreferences, _
                                  Me, My.Resources.Localization.Reset) = System.Windows.Forms.DialogResult.OK) Then

            ' need to set the system configuration options here
            Dim tempSection As SettingSection = _currentSection

            ' initialize all the current options
            DisplaySettings(SettingSection.SOFTWARE)
            ' Showing every section in turn recreates any control that is Nothing or disposed, so
            ' none of the five fields is Nothing when RestoreDefaults is called below, and each
            ' control has been hosted in the panel once.
            DisplaySettings(SettingSection.CONNECTIONS)
            DisplaySettings(SettingSection.POWER_POINT)
            DisplaySettings(SettingSection.ANYWHERE)
            DisplaySettings(SettingSection.SELF_PACED)

            ' display the tempsection and then call form doevents to reset
            DisplaySettings(tempSection)
            ' The section active before the reset is shown again, and pending window messages are
            ' handled before the defaults are applied.
            Application.DoEvents()

            ' load the defaults
            _softwareSettings.RestoreDefaults()
            ' Defaults are restored on all five controls, including the four not on screen, since
            ' they stay alive in their fields.
            _connectionSettings.RestoreDefaults()
            _ppSettings.RestoreDefaults()
            _awSettings.RestoreDefaults()
            _spSettings.RestoreDefaults()
        End If
    End Sub

    ''' <summary>
    ''' Closes the form
    ''' </summary>
    ''' <param name="sender">the standard issue sender object</param>
    ''' <param name="e">the standard issue event args</param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Index of the item under the mouse at the last tooltip update, -1 for none; the mouse-move
    ''' handler acts only when the pointer reaches a different item.
    ''' </summary>
    Private lastToolTipLocation As Integer = -1
    Private sectionToolTip As String
    ''' <summary>
    ''' One flag per list index (five entries, 0 to 4), set by DrawItem when an item's text had to
    ''' be cut with an ellipsis.
    ''' </summary>
    Private sectionEllipsed(4) As Boolean
    ''' <summary>
    ''' Maps each item's accessibility string, which is what the list box holds, to the text drawn
    ''' for it; SortedList.Add throws if two of those strings are equal.
    ''' </summary>
    Private displaySectionLookup As New SortedList(Of String, String)
    ''' <summary>
    ''' Builds the list of available settings sections
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.InitializeComponent()

        ' Items go in SettingSection order so a list index matches the section value in full
        ' accounts.
        Me.lbxSections.Items.Add(My.Resources.Accessibility.SoftwarePreferences)
        Me.displaySectionLookup.Add(My.Resources.Accessibility.SoftwarePreferences, My.Resources.Localization.Software)

        Me.lbxSections.Items.Add(My.Resources.Accessibility.ConnectionsPreferences)
        Me.displaySectionLookup.Add(My.Resources.Accessibility.ConnectionsPreferences, My.Resources.Localization.Connections)

        Me.lbxSections.Items.Add(My.Resources.Accessibility.PowerPointPreferences)
        Me.displaySectionLookup.Add(My.Resources.Accessibility.PowerPointPreferences, "PowerPoint")

        Me.lbxSections.Items.Add(My.Resources.Accessibility.AnywherePreferences)
        Me.displaySectionLookup.Add(My.Resources.Accessibility.AnywherePreferences, My.Resources.Localization.AnywherePolling)

        Me.lbxSections.Items.Add(My.Resources.Accessibility.SelfPacedPreferences)
        Me.displaySectionLookup.Add(My.Resources.Accessibility.SelfPacedPreferences, My.Resources.Localization.SelfPaced)

        ' Traced: removing index 1 drops Connections, leaving Software, PowerPoint, Anywhere,
        ' Self-paced; removing index 2 twice then drops Anywhere and Self-paced, leaving Software
        ' at 0 and PowerPoint at 1.
        If (Repository.UserAccount.AuthorOnly) Then
            lbxSections.Items.RemoveAt(1)
            lbxSections.Items.RemoveAt(2)
            lbxSections.Items.RemoveAt(2)
        End If
    End Sub
    Private Sub lbxSections_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lbxSections.MouseMove
        Dim idx As Integer = lbxSections.IndexFromPoint(e.Location)
        ' IndexFromPoint returns -1 when no item is under the point; the last index is remembered
        ' so the tooltip is reset only when the pointer crosses into another item or off them.
        If lastToolTipLocation <> idx Then
            If idx >= 0 AndAlso idx < lbxSections.Items.Count Then
                ' Only items DrawItem found truncated get a tooltip, showing the item's stored
                ' string; the tooltip is switched off while its text changes and on again after.
                If sectionEllipsed(idx) Then
                    tips.Active = False
                    tips.SetToolTip(lbxSections, lbxSections.Items(idx).ToString())
                    tips.Active = True
                Else
                    tips.SetToolTip(lbxSections, Nothing)
                End If
            Else
                tips.Active = False
                tips.SetToolTip(lbxSections, Nothing)
            End If

            Me.lastToolTipLocation = idx
        End If
    End Sub

    ''' <summary>
    ''' Processes changes in the currently selected item index
    ''' </summary>
    ''' <param name="sender">the standard issue sender object</param>
    ''' <param name="e">the standard issue event args</param>
    ''' <remarks></remarks>
    Private Sub lbxSections_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxSections.SelectedIndexChanged

        ' In author-only mode index 1 is PowerPoint, so it becomes 2; any other index, including
        ' -1 for no selection, becomes 0 (Software).
        Dim index As Integer = lbxSections.SelectedIndex
        If Repository.UserAccount.AuthorOnly Then
            If index = 1 Then
                index = 2
            Else
                index = 0
            End If
        End If
        ' In full mode the index equals the section value; -1 matches no case and leaves the shown
        ' panel as it is.
        Select Case index
            Case 0
                DisplaySettings(SettingSection.SOFTWARE)
                UpdateRestoreButton()
            Case 1
                DisplaySettings(SettingSection.CONNECTIONS)
                UpdateRestoreButton()
            Case 2
                DisplaySettings(SettingSection.POWER_POINT)
                UpdateRestoreButton()
            Case 3
                DisplaySettings(SettingSection.ANYWHERE)
                UpdateRestoreButton()
            Case 4
                DisplaySettings(SettingSection.SELF_PACED)
                UpdateRestoreButton()
        End Select
    End Sub

    Private Sub lbxSections_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles lbxSections.DrawItem
        If e.Index >= 0 Then
            Dim textBrush As New SolidBrush(e.ForeColor)
            ' Text is drawn inset 8 pixels from the left and 3 from the top, so the width
            ' available is the item width minus 8.
            Dim textBounds As New Rectangle(e.Bounds.X + 8, e.Bounds.Y + 3, e.Bounds.Width - 8, e.Bounds.Height - 3)
            Dim textFormat As New StringFormat()

            textFormat.Alignment = StringAlignment.Near
            textFormat.LineAlignment = StringAlignment.Center
            textFormat.Trimming = StringTrimming.EllipsisCharacter

            e.DrawBackground()

            ' The drawn text comes from the lookup, not the item; Item throws KeyNotFoundException
            ' for an item not added in New.
            Dim refText As String = displaySectionLookup.Item(lbxSections.Items(e.Index).ToString)
            ' Measuring against twice the item width lets the result exceed the available width
            ' instead of being capped by it; e.g. an item 150 wide leaves 142 for text, and a
            ' label measuring 160 is marked truncated.
            Dim textBounds2 As Drawing.SizeF = e.Graphics.MeasureString(refText, e.Font, e.Bounds.Width * 2, textFormat)

            If textBounds2.Width > textBounds.Width Then
                Me.sectionEllipsed(e.Index) = True
            Else
                Me.sectionEllipsed(e.Index) = False
            End If

            e.Graphics.DrawString(refText, e.Font, textBrush, textBounds, textFormat)
            textBrush.Dispose()
            textFormat.Dispose()
        End If
    End Sub

    Private Sub btnRestoreCurrentDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreCurrentDefaults.Click
        ' Requires a section to be shown and its control to implement iTTSettingsControl;
        ' DirectCast throws InvalidCastException for any other type.
        DirectCast(_currentSettings, iTTSettingsControl).RestoreDefaults()
    End Sub

    Private Sub frmSettings_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing runs before FormClosed, so the main form's UI and editor are reset before the
        ' settings are saved.
        g_frmMain.ResetUI()
        g_frmMain.ResetEditor()
    End Sub

    Private userSettingsStart As Date

    Private Sub frmSettings_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.U AndAlso e.Alt AndAlso e.Control Then
            ' Ctrl+Alt+U stamps the time, and Ctrl+Alt+S opens the editor only within 5 seconds of
            ' it; e.g. S pressed 3 seconds after U opens it, 6 seconds after does not. Before any
            ' Ctrl+Alt+U the field holds Date.MinValue, so the gap is far over 5 seconds.
            userSettingsStart = Now
        End If
        If e.KeyCode = Keys.S AndAlso e.Alt AndAlso e.Control Then
            If (Now - userSettingsStart).TotalSeconds < 5 Then
                Using editForm As New frmEditSettings()
                If editForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' All five controls are disposed and cleared so fresh instances are built: the
                    ' active one right here by DisplaySettings, the rest on first selection or on
                    ' a full reset.
                    Dim tempSection As SettingSection = _currentSection

                    ' need to reinitialize all the settings
                    If Not IsNothing(_softwareSettings) Then _softwareSettings.Dispose()
                    If Not IsNothing(_connectionSettings) Then _connectionSettings.Dispose()
                    If Not IsNothing(_ppSettings) Then _ppSettings.Dispose()
                    If Not IsNothing(_awSettings) Then _awSettings.Dispose()
                    If Not IsNothing(_spSettings) Then _spSettings.Dispose()
                    _softwareSettings = Nothing
                    _connectionSettings = Nothing
                    _ppSettings = Nothing
                    _awSettings = Nothing
                    _spSettings = Nothing

                    ' the display settings will create new instances and preserve the active section
                    DisplaySettings(tempSection)
                    ' Pending window messages are handled before the editor form is disposed at
                    ' End Using.
                    Application.DoEvents()
                End If
                End Using
            End If
        End If
    End Sub
End Class
End Namespace
