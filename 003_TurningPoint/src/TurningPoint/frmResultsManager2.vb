' Presents one course as an editable grade grid. It has a frozen name column and a frozen total
' column, then a score column and a participation column for each session, then five computed
' total columns. Rows are grouped into roster participants, an unassigned-devices section and a
' removed-participants section. ShowCourse rebuilds the whole grid and the lookup tables that map
' participant IDs or device IDs to rows, and session GUIDs to columns, and most other members find
' their rows and columns through those tables. Edits typed into session cells pass through
' CellValueChanged into RecordPoints, while the grade change watcher pushes outside changes back
' into cells and headers. Sorting, header painting and click hit-testing share the sort icons and
' the last-sort state.
Imports TurningControls.TurningIcon
Imports TurningControls
Imports TTUI.Common
Imports Lorvonia.Repository
Imports Lorvonia.Repository.GradebookServer
Imports Turning.TTSessionLibrary
Imports System.ComponentModel

Namespace TurningPoint
Friend Class frmResultsManager2
    Implements TTUI.iTTPhoenixChild, TTUserControls.iHelpLink

    ''' <summary>
    ''' Course shown by the grid; set by ShowCourse and read throughout, so members that use it have
    ''' nothing to work on until ShowCourse has run.
    ''' </summary>
    Friend _Course As TTCourse
    ''' <summary>
    ''' Text box of the cell being edited, captured in EditingControlShowing; declared WithEvents so
    ''' reassigning it moves the KeyPress and LostFocus handlers to the new editor.
    ''' </summary>
    Private WithEvents oCellEditor As TextBox
    ''' <summary>
    ''' Becomes True on the first SelectionChanged, which is cancelled by clearing the selection so
    ''' the grid opens with nothing selected.
    ''' </summary>
    Private _firstSelection As Boolean = False
    ''' <summary>
    ''' Session passed to ShowCourse; VisibleChanged selects its score column once and then clears
    ''' this field.
    ''' </summary>
    Private originSession As TTSessionMetaData = Nothing

    '--------------Constants----------------------------------------------------------------------
    Private kExcludedColor As Color = Branding.AlertCautionBackground
    ''' <summary>
    ''' Excluded session columns and the unassigned and removed rows share the same caution
    ''' background.
    ''' </summary>
    Private kUnassignedColor As Color = Branding.AlertCautionBackground
    Private kTotalColor As Color = Branding.LightGrey
    ''' <summary>
    ''' Section header rows use this near-black colour with white bold text and turn black when
    ''' selected.
    ''' </summary>
    Private kSectionColor As Color = Color.FromArgb(255, 30, 30, 30)
    Private kSectionHighlightColor As Color = Color.Black
    Private kNameColor As Color = Branding.LightGrey
    Private kSelectedNameColor As Color = Branding.Primary
    Private kHightLightColor As Color = Branding.LightPrimary
    Private kPositiveColor As Color = Color.LightGreen
    Private kNegativeColor As Color = Color.Salmon

    '--------------Variables----------------------------------------------------------------------
    Friend oRowLookup As SortedList(Of String, DataGridViewRow) = New SortedList(Of String, DataGridViewRow)
    ''' <summary>
    ''' Maps a session's RepositoryGUID to its score column ("s" plus position). oRowLookup, above,
    ''' is keyed by participant ID, or by device ID for rows with no participant ID, as registered
    ''' in SetNameColumn.
    ''' </summary>
    Friend oColumnLookup As SortedList(Of Guid, DataGridViewColumn) = New SortedList(Of Guid, DataGridViewColumn)
    ''' <summary>
    ''' Same keys, mapped to each session's participation column ("sa" plus position).
    ''' ShowSessionHeaders and UpdateSession index both tables without checking, so every session
    ''' shown must be in both.
    ''' </summary>
    Friend oColumnLookup_Att As SortedList(Of Guid, DataGridViewColumn) = New SortedList(Of Guid, DataGridViewColumn)
    ''' <summary>
    ''' Section header rows built by ShowCourse. Their indexes split the grid: roster rows above
    ''' oUnassigned, unassigned-device rows between the two headers, removed participants below
    ''' oRemoved. Double-click and Enter dispatch on these indexes.
    ''' </summary>
    Friend oUnassigned As DataGridViewRow
    Friend oRemoved As DataGridViewRow
    ''' <summary>
    ''' Last factor passed to ScaleControl; it multiplies default column widths, header height and
    ''' the status-dot geometry.
    ''' </summary>
    Private ScaleFactor As SizeF = New SizeF(1, 1)

    Private oSelectedSession As TTSessionMetaData = Nothing
    ''' <summary>
    ''' Which total column is selected; reset on every selection change and set from the column name
    ''' in SelectionChanged.
    ''' </summary>
    Private totalColumnSelected As Lorvonia.Repository.GradebookServer.TotalColumnEnum = Lorvonia.Repository.GradebookServer.TotalColumnEnum.None
    ''' <summary>
    ''' True while the constructor loads the checkbox states from settings, so their CheckedChanged
    ''' events don't run UpdateColumnsShown before the grid has any columns.
    ''' </summary>
    Private suppressColumnChanges As Boolean = False
    ''' <summary>
    ''' Header icons. Index 0 is drawn on unsorted columns and its size drives the hit-tests. Index
    ''' 1 marks the column last sorted ascending and index 2 the one sorted descending. All three
    ''' are rebuilt when the form is rescaled.
    ''' </summary>
    Private sortImage() As Image = Nothing
    ''' <summary>
    ''' Measured width of the name column's header label. It is written while the header is painted
    ''' and read by IsNameDisplayClick, and stays 0 until that header is first painted.
    ''' </summary>
    Private nameDisplayWidth As Integer = 0
    ''' <summary>
    ''' Set by ShowCourse when the unlicensed roster fits in the account's seats; when False,
    ''' UpdateParticipantTotals hides the totals of unlicensed roster participants behind "*".
    ''' </summary>
    Private showAllParticipantTotals As Boolean = False


    '----------------------------------------------------------------------------------------------
    'Phoenix window routines and events
    Public Event CloseMe As TTUI.iTTPhoenixChild.CloseMeEventHandler Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm As TTUI.iTTPhoenixChild.ShowAltFormEventHandler Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm As TTUI.iTTPhoenixChild.ShowSubFormEventHandler Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange As TTUI.iTTPhoenixChild.StatusChangeEventHandler Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' No help link is offered; both implemented interfaces receive the same False and empty values
    ''' from these three properties.
    ''' </summary>
    Public ReadOnly Property HasHelpLink As Boolean Implements TTUserControls.iHelpLink.HasHelpLink, TTUI.iTTPhoenixChild.HasHelpLink
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property HelpLink As String Implements TTUserControls.iHelpLink.HelpLink, TTUI.iTTPhoenixChild.HelpLink
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property HelpLinkText As String Implements TTUserControls.iHelpLink.HelpLinkText, TTUI.iTTPhoenixChild.HelpLinkText
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Tracks the grade entries of roster rows, which AddParticipant registers, and raises the
    ''' score-change events handled near the end of the class. ShowCourse disables it while
    ''' rebuilding, and CellValueChanged records edits only while it is enabled.
    ''' </summary>
    Public WithEvents gradeChangeWatcher As GradeChangeWatcher = New GradeChangeWatcher

    Public Sub New()
        InitializeComponent()

        ' Restores the saved column-visibility options. ShowCourse later applies them through
        ' UpdateColumnsShown, once the columns exist.
        suppressColumnChanges = True
        chkBenchmark.Checked = Common.g_oSettings.ShowBenchmarkColumns
        chkParticipation.Checked = Common.g_oSettings.ShowParticipationColumn
        chkParticipationPerSession.Checked = Common.g_oSettings.ShowParticipationColumnPerSession
        chkPerformance.Checked = Common.g_oSettings.ShowPerformanceColumn
        chkPerformancePerSession.Checked = Common.g_oSettings.ShowPerformanceColumnPerSession
        chkPerformanceIndex.Checked = Common.g_oSettings.ShowPerformanceIndexColumn
        suppressColumnChanges = False

        ' Shared event raised for any session's upload status; the handler repaints only headers
        ' of sessions that have a column in this grid.
        AddHandler TTSessionMetaData.UploadStatusChanged, AddressOf Metadata_UploadStatusChanged

        'Get Icons
        ReDim sortImage(2)
        ' Icons are built at the initial scale of 1 and lightened; ScaleControl replaces them when
        ' the form is scaled.
        sortImage(0) = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.ColapseArrow, Me.ScaleFactor.Width)
        sortImage(0) = TurningControls.DrawingCommon.LightenImage(sortImage(0))
        sortImage(1) = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.ButtonRightArrow, Me.ScaleFactor.Width)
        sortImage(1) = TurningControls.DrawingCommon.LightenImage(sortImage(1))
        sortImage(2) = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.AreaChart, Me.ScaleFactor.Width)
        sortImage(2) = TurningControls.DrawingCommon.LightenImage(sortImage(2))
        ' Applies the saved expanded or collapsed state of the options pane.
        ShowHidePane()
    End Sub

    ''' <summary>
    ''' Scales the header height by the horizontal factor and rebuilds the icons at the new width
    ''' factor before the base class scales child controls. Header painting and the click hit-tests
    ''' both read the icon size, so they stay consistent at any scale.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        Me.oRMGrid.ColumnHeadersHeight = Me.oRMGrid.ColumnHeadersHeight * factor.Width
        ScaleFactor = factor
        ReDim sortImage(2)
        sortImage(0) = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.ColapseArrow, Me.ScaleFactor.Width)
        sortImage(0) = TurningControls.DrawingCommon.LightenImage(sortImage(0))
        sortImage(1) = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.ButtonRightArrow, Me.ScaleFactor.Width)
        sortImage(1) = TurningControls.DrawingCommon.LightenImage(sortImage(1))
        sortImage(2) = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.AreaChart, Me.ScaleFactor.Width)
        sortImage(2) = TurningControls.DrawingCommon.LightenImage(sortImage(2))
        MyBase.ScaleControl(factor, specified)
    End Sub

    ''' <summary>
    ''' Applies the six visibility checkboxes to the grid, saves them to settings, then repairs a
    ''' selection that has become hidden.
    ''' </summary>
    Public Sub UpdateColumnsShown()
        oRMGrid.Columns("colParticipation").Visible = chkParticipation.Checked
        oRMGrid.Columns("colPerformance").Visible = chkPerformance.Checked
        oRMGrid.Columns("colBenchmark").Visible = chkBenchmark.Checked
        oRMGrid.Columns("colIndex").Visible = chkPerformance.Checked
        oRMGrid.Columns("colIndex").Visible = chkPerformanceIndex.Checked

        Common.g_oSettings.ShowParticipationColumn = chkParticipation.Checked
        Common.g_oSettings.ShowPerformanceColumn = chkPerformance.Checked
        Common.g_oSettings.ShowParticipationColumnPerSession = chkParticipationPerSession.Checked
        Common.g_oSettings.ShowPerformanceColumnPerSession = chkPerformancePerSession.Checked
        Common.g_oSettings.ShowBenchmarkColumns = chkBenchmark.Checked
        Common.g_oSettings.ShowPerformanceIndexColumn = chkPerformanceIndex.Checked

        Dim i As Integer
        ' Indexes 1 to Count-5 cover colTotal and the session columns and leave out the five
        ' trailing total columns. For example, with 3 sessions there are 2+6+5 = 13 columns and i
        ' runs from 1 to 8. "sa" is tested first because every participation column name also
        ' starts with "s".
        For i = 1 To (oRMGrid.Columns.Count - 5)
            If (oRMGrid.Columns(i).Name.StartsWith("sa")) Then
                ' An indeterminate per-session checkbox leaves the session columns as they are.
                If (Me.chkParticipationPerSession.CheckState <> CheckState.Indeterminate) Then
                    oRMGrid.Columns(i).Visible = Me.chkParticipationPerSession.Checked
                End If
            ElseIf (oRMGrid.Columns(i).Name.StartsWith("s")) Then
                If (Me.chkPerformancePerSession.CheckState <> CheckState.Indeterminate) Then
                    oRMGrid.Columns(i).Visible = Me.chkPerformancePerSession.Checked
                End If
            End If
        Next

        ' A hidden selected column moves the selection to the name column; a single hidden
        ' selected cell is replaced by selecting its whole row.
        If (oRMGrid.SelectedColumns.Count > 0) Then
            If (Not oRMGrid.SelectedColumns(0).Visible) Then
                oRMGrid.Columns(0).Selected = True
            End If
        ElseIf (oRMGrid.SelectedRows.Count = 0) Then
            If (oRMGrid.SelectedCells.Count > 0) Then
                If (Not oRMGrid.SelectedCells(0).Visible) Then
                    Dim row = oRMGrid.SelectedCells(0).RowIndex
                    oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    oRMGrid.Rows(row).Selected = True
                End If
            End If
        End If

        oRMGrid.Refresh()
        ' Moving the scroll offset one pixel and back ends at the same position while making the
        ' grid process a horizontal scroll after the visibility changes.
        If (oRMGrid.HorizontalScrollingOffset > 1) Then
            oRMGrid.HorizontalScrollingOffset = oRMGrid.HorizontalScrollingOffset - 1
            oRMGrid.HorizontalScrollingOffset = oRMGrid.HorizontalScrollingOffset + 1
        End If
    End Sub

    ''' <summary>
    ''' Saves the course and refreshes its info, then stops the watcher; it always agrees to close.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        Me._Course.SaveAll()
        Me._Course.UpdateInfo()
        Me.gradeChangeWatcher.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Mirrors the selection of a frmResultsManager grid onto this grid. Rows are matched through
    ''' the participant in the row Tag, by ID first and then by device ID, so the two grids may
    ''' order rows differently. Columns are matched by name. A selection with no matching row is
    ''' ignored.
    ''' </summary>
    Public Sub CopySelection(rm As frmResultsManager)
        If rm.oRMGrid.SelectedRows.Count = 1 Then
            Dim selectedCell As DataGridViewCell = rm.oRMGrid.SelectedCells(0)
            Dim row As DataGridViewRow = Nothing
            If (oRowLookup.ContainsKey(CType(selectedCell.OwningRow.Tag, TTParticipant).ID)) Then
                row = oRowLookup(CType(selectedCell.OwningRow.Tag, TTParticipant).ID)
            ElseIf (oRowLookup.ContainsKey(CType(selectedCell.OwningRow.Tag, TTParticipant).AssignedDeviceID)) Then
                row = oRowLookup(CType(selectedCell.OwningRow.Tag, TTParticipant).AssignedDeviceID)
            End If
            If (row IsNot Nothing) Then
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                row.Selected = True
            End If
        Else
            ' Without a single selected row, a single selected column or a single cell is copied,
            ' switching this grid to the matching selection mode first.
            If rm.oRMGrid.SelectedColumns.Count = 1 Then
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                oRMGrid.Columns(rm.oRMGrid.SelectedColumns(0).Name).Selected = True
            ElseIf rm.oRMGrid.SelectedCells.Count = 1 Then
                Dim selectedCell As DataGridViewCell = rm.oRMGrid.SelectedCells(0)
                Dim row As DataGridViewRow = Nothing
                If (oRowLookup.ContainsKey(CType(selectedCell.OwningRow.Tag, TTParticipant).ID)) Then
                    row = oRowLookup(CType(selectedCell.OwningRow.Tag, TTParticipant).ID)
                ElseIf (oRowLookup.ContainsKey(CType(selectedCell.OwningRow.Tag, TTParticipant).AssignedDeviceID)) Then
                    row = oRowLookup(CType(selectedCell.OwningRow.Tag, TTParticipant).AssignedDeviceID)
                End If
                If (row IsNot Nothing) Then
                    oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                    row.Cells(selectedCell.OwningColumn.Name).Selected = True
                End If
            End If
        End If

    End Sub

    Public Sub StateChange(StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange

    End Sub

    ''' <summary>
    ''' These selection handlers refresh the course-wide labels; a selected grade entry also
    ''' repaints the headers of its session.
    ''' </summary>
    Private Sub EmptyGradeEntrySelected(oParticipant As TTParticipant, oSession As TTSessionMetaData)
        ShowCourseHeaders()
    End Sub

    Private Sub GradeEntrySelected(oGradeEntry As TTGradeEntry)
        ' The selected cell's column Tag is the session for "s" and "sa" columns.
        ShowSessionHeaders(oRMGrid.SelectedCells(0).OwningColumn.Tag)
    End Sub

    Private Sub ParticipantSelected(oParticipant As TTParticipant)
        ShowCourseHeaders()
    End Sub

    ''' <summary>
    ''' Removes the row under whichever key SetNameColumn registered, participant ID first and then
    ''' device ID. The delete-all button follows whether the course still has removed participants.
    ''' </summary>
    Public Sub RemoveParticipant(oParticipant As TTParticipant)
        If oRowLookup.ContainsKey(oParticipant.ID) Then
            Dim oRow As DataGridViewRow = oRowLookup(oParticipant.ID)
            oRMGrid.Rows.Remove(oRow)
            oRowLookup.Remove(oParticipant.ID)
        ElseIf (oRowLookup.ContainsKey(oParticipant.AssignedDeviceID)) Then
            Dim oRow As DataGridViewRow = oRowLookup(oParticipant.AssignedDeviceID)
            oRMGrid.Rows.Remove(oRow)
            oRowLookup.Remove(oParticipant.AssignedDeviceID)
        End If
        If (_Course.RemovedList.Count > 0) Then
            btnDeleteAll.Enabled = True
        Else
            btnDeleteAll.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Invalidates the three total headers and both of the session's headers so CellPainting
    ''' redraws their point captions and status dot, then refreshes the course labels. The session
    ''' must have columns in both lookup tables.
    ''' </summary>
    Private Sub ShowSessionHeaders(oSession As TTSessionMetaData)
        oRMGrid.InvalidateCell(oRMGrid.Columns("colTotal").HeaderCell)
        oRMGrid.InvalidateCell(oRMGrid.Columns("colParticipation").HeaderCell)
        oRMGrid.InvalidateCell(oRMGrid.Columns("colPerformance").HeaderCell)
        Dim oColumn As DataGridViewColumn = oColumnLookup(oSession.RepositoryGUID)
        oRMGrid.InvalidateCell(oColumn.HeaderCell)
        oColumn = oColumnLookup_Att(oSession.RepositoryGUID)
        oRMGrid.InvalidateCell(oColumn.HeaderCell)
        ShowCourseHeaders()
    End Sub

    Public Sub SessionSelected(oSession As TTSessionMetaData)
        oSelectedSession = oSession
        ShowSessionHeaders(oSession)
    End Sub

    Private Sub ShowCourseHeaders()

        ' Total points, average score to two decimals and roster size.
        lblTotalPoints.Text = Common.DisplayString(My.Resources.Localization.TotalPointsX, _Course.TotalPoints)
        lblAverageScore.Text = Common.DisplayString(My.Resources.Localization.AverageScoreX, FormatNumber(_Course.AverageScore, 2))
        lblParticipants.Text = Common.DisplayString(My.Resources.Localization.ParticipantsX, _Course.MasterList.Count)
    End Sub

    Private Sub CourseSelected()
        ShowCourseHeaders()
    End Sub

    ''' <summary>
    ''' Adds a column that is later found by name. Programmatic sort mode stops header clicks from
    ''' sorting on their own, so sorting happens only through the icon hit-test in CellMouseDown. A
    ''' width of 0 means 100 scaled pixels, e.g. 150 at a factor of 1.5. Read-only columns are the
    ''' computed totals and get the grey total background and a centred header.
    ''' </summary>
    Private Function AddColumn(ColumnName As String, ColumnHeader As String, Align As DataGridViewContentAlignment, Optional colWidth As Integer = 0, Optional bReadOnly As Boolean = True, Optional oTag As Object = Nothing) As DataGridViewColumn
        If (colWidth = 0) Then
            colWidth = ScaleFactor.Width * 100
        End If
        oRMGrid.Columns.Add(ColumnName, ColumnHeader)
        Dim oColumn As DataGridViewColumn = oRMGrid.Columns(ColumnName)
        oColumn.SortMode = DataGridViewColumnSortMode.Programmatic
        oColumn.ReadOnly = bReadOnly
        If (bReadOnly) Then
            oColumn.DefaultCellStyle.BackColor = kTotalColor
            oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        End If
        oColumn.Width = colWidth
        oColumn.DefaultCellStyle.Alignment = Align
        ' Horizontal padding of 8 keeps values away from the separator lines drawn in
        ' CellPainting.
        oColumn.DefaultCellStyle.Padding = New Padding(8, 1, 8, 1)
        oColumn.Tag = oTag
        Return oColumn
    End Function

    ''' <summary>
    ''' Registers the row in oRowLookup and writes its name cell. Participants with an ID are keyed
    ''' by ID and shown in the name order chosen by the flip setting. Rows without an ID are keyed
    ''' by device ID; when a roster participant owns that device, the name shows the device ID
    ''' followed by that participant's display name in parentheses. Existing keys are kept, so
    ''' calling this again on a row only rewrites the name.
    ''' </summary>
    Private Sub SetNameColumn(oParticipant As TTParticipant, oRow As DataGridViewRow)
        If (oParticipant.ID <> "") Then
            If Not oRowLookup.ContainsKey(oParticipant.ID) Then
                oRowLookup.Add(oParticipant.ID, oRow)
            End If
            If (Common.g_oSettings.FlipNameDisplay) Then
                oRow.Cells("colName").Value = oParticipant.FlippedDisplayName
            Else
                oRow.Cells("colName").Value = oParticipant.DisplayName
            End If
        Else
            Dim sName As String = oParticipant.AssignedDeviceID
            If Not oRowLookup.ContainsKey(sName) Then
                oRowLookup.Add(sName, oRow)
            End If
            If _Course.MasterList.Participants(oParticipant.AssignedDeviceID) IsNot Nothing Then
                sName &= " (" & _Course.MasterList.Participants(oParticipant.AssignedDeviceID).DisplayName & ")"
            End If
            oRow.Cells("colName").Value = sName
        End If
    End Sub

    ''' <summary>
    ''' Refreshes an existing row. For each session position x, counted from 1 to match the "s" and
    ''' "sa" names built in ShowCourse, it re-reads the grade entry by participant ID, or the
    ''' device's unassigned entry for rows without an ID, rewrites both cells and then recalculates
    ''' the row totals.
    ''' </summary>
    Private Sub UpdateRow(oParticipant As TTParticipant, oRow As DataGridViewRow)
        Dim oGradeEntry As TTGradeEntry
        oRow.Tag = oParticipant
        SetNameColumn(oParticipant, oRow)
        Dim x As Integer = 0
        For Each oMeta As TTSessionMetaData In _Course.Sessions
            x += 1
            If (oParticipant.ID <> "") Then
                oGradeEntry = oMeta.GradeEntry(oParticipant.ID)
            Else
                oGradeEntry = oMeta.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If
            oRow.Cells("s" & x).Tag = oGradeEntry
            oRow.Cells("sa" & x).Tag = oGradeEntry
            UpdateGradeEntryCells(oGradeEntry, oRow.Cells("s" & x), oRow.Cells("sa" & x))
        Next
        UpdateParticipantTotals(oRow)
    End Sub

    ''' <summary>
    ''' Chooses what a session's two cells show. With no entry, both show "-" and are read-only; a
    ''' hidden grade shows "*" in both, also read-only. An entry with no assigned device shows its
    ''' score only when overridden, else "-", and its participation only when overridden, else 0. An
    ''' entry with no participant ID shows its score and "-" for participation. Otherwise both
    ''' values are shown. Placeholder cells get a String value type, while RecordPoints parses
    ''' participation cells only when the value type is Double or Object.
    ''' </summary>
    Private Sub UpdateGradeEntryCells(oGradeEntry As TTGradeEntry, sessionCell As DataGridViewCell, metadataCell As DataGridViewCell)
        If oGradeEntry Is Nothing Then
            sessionCell.ReadOnly = True
            metadataCell.ReadOnly = True
            sessionCell.ValueType = ("-").GetType
            sessionCell.Value = "-"
            metadataCell.ValueType = ("-").GetType
            metadataCell.Value = "-"
        Else
            If Not oGradeEntry.DoShowGrade Then
                sessionCell.ReadOnly = True
                metadataCell.ReadOnly = True
                sessionCell.ValueType = ("*").GetType
                sessionCell.Value = "*"
                metadataCell.ValueType = ("*").GetType
                metadataCell.Value = "*"
            ElseIf oGradeEntry.AssignedDevice = "" Then
                If (oGradeEntry.IsOverriden) Then
                    sessionCell.Value = oGradeEntry.Score
                Else
                    sessionCell.ValueType = ("-").GetType
                    sessionCell.Value = "-"
                End If
                If oGradeEntry.IsParticipationOverriden Then
                    metadataCell.Value = oGradeEntry.ParticipationPoints
                Else
                    metadataCell.Value = 0
                End If
            ElseIf (oGradeEntry.ParticipantID = "") Then
                sessionCell.Value = oGradeEntry.Score
                metadataCell.ValueType = ("-").GetType
                metadataCell.Value = "-"
            Else
                sessionCell.Value = oGradeEntry.Score
                metadataCell.Value = oGradeEntry.ParticipationPoints
            End If
        End If
    End Sub


    ''' <summary>
    ''' Adds a row at Position, or at the end when Position is negative or past the last row, and
    ''' fills each session's pair of cells. Live rows (roster participants) register their grade
    ''' entries with the watcher and get computed totals. Other rows, unassigned devices and removed
    ''' participants, are tinted and made read-only. The new row is returned so callers can adjust
    ''' it.
    ''' </summary>
    Friend Function AddParticipant(oParticipant As TTParticipant, IsLive As Boolean, Optional Position As Integer = -1) As DataGridViewRow
        Dim oGradeEntry As TTGradeEntry = Nothing
        Dim oRow As DataGridViewRow
        Dim totalScore As Double = 0
        Dim totalParticipation As Double = 0

        If Position < 0 OrElse Position >= oRMGrid.Rows.Count Then
            oRMGrid.Rows.Add()
            oRow = oRMGrid.Rows.Item(oRMGrid.Rows.Count - 1)
        Else
            oRMGrid.Rows.Insert(Position, 1)
            oRow = oRMGrid.Rows.Item(Position)
        End If
        oRow.Tag = oParticipant
        SetNameColumn(oParticipant, oRow)
        Dim x As Integer = 0
        For Each oMeta As TTSessionMetaData In _Course.Sessions
            x += 1
            If (oParticipant.ID <> "") Then
                oGradeEntry = oMeta.GradeEntry(oParticipant.ID)
                ' A roster participant missing from a session gets a grade entry created here. If
                ' the session was clean before, its clean state is restored, so building the grid
                ' doesn't mark sessions as changed.
                If oGradeEntry Is Nothing AndAlso oParticipant.Parent Is _Course.MasterList Then
                    ' Add the grade entry
                    Dim bIsDirty As Boolean = oMeta.IsDirty
                    oGradeEntry = oMeta.AddGradeEntry(oParticipant)
                    If Not bIsDirty Then
                        oMeta.MakeClean()
                    End If
                End If
            Else
                ' Rows without a participant ID are unassigned devices and use that session's
                ' unassigned entry for the device.
                oGradeEntry = oMeta.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If
            oRow.Cells("s" & x).Tag = oGradeEntry
            oRow.Cells("sa" & x).Tag = oGradeEntry
            If oGradeEntry IsNot Nothing Then
                If IsLive Then
                    gradeChangeWatcher.AddGradeEntry(oGradeEntry)
                    If (Not oMeta.IsExcluded) Then
                        totalScore += oGradeEntry.Score
                        totalParticipation += oGradeEntry.ParticipationPoints
                    End If
                End If
            End If
            UpdateGradeEntryCells(oGradeEntry, oRow.Cells("s" & x), oRow.Cells("sa" & x))
        Next
        If (IsLive) Then
            UpdateParticipantTotals(oRow)
        Else
            oRow.DefaultCellStyle.BackColor = kUnassignedColor
            oRow.ReadOnly = True
        End If
        ' oUnassigned is still Nothing while ShowCourse adds the roster rows, so this call does
        ' nothing until the unassigned header exists.
        UpdateUnassignedState()
        Return oRow
    End Function

    ''' <summary>
    ''' The unassigned-devices header is visible only while the course has unassigned participants.
    ''' </summary>
    Friend Sub UpdateUnassignedState()
        If oUnassigned Is Nothing Then
            Exit Sub
        End If

        If _Course.Unassigned.Count > 0 Then
            oUnassigned.Visible = True
        Else
            oUnassigned.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Recomputes a row's five total cells by summing score and participation over the sessions
    ''' that are not excluded. Percent is (score + participation) / course total points × 100, or 0
    ''' when total points is 0. For example, score 40 and participation 5 out of 60 give 75%, and
    ''' with a benchmark of 70 the benchmark cell reads "+5.00%" in green. A null row is ignored.
    ''' </summary>
    Public Sub UpdateParticipantTotals(oRow As DataGridViewRow)
        Dim totalScore As Double = 0, totalParticipation As Double = 0
        Dim oGradeEntry As TTGradeEntry
        If oRow Is Nothing Then
            Exit Sub
        End If
        ' The row Tag must hold the participant; the callers here pass only rows whose Tag is set.
        Dim oParticipant As TTParticipant = oRow.Tag

        For Each oMeta As TTSessionMetaData In _Course.Sessions
            If String.IsNullOrEmpty(oParticipant.ID) Then
                oGradeEntry = oMeta.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            Else
                oGradeEntry = oMeta.GradeEntry(oParticipant.ID)
            End If
            If oGradeEntry IsNot Nothing Then
                If Not oMeta.IsExcluded Then
                    totalScore += oGradeEntry.Score
                    totalParticipation += oGradeEntry.ParticipationPoints
                End If
            End If
        Next
        Dim dTotalPoints As Double
        If _Course.TotalPoints > 0 Then
            dTotalPoints = (totalScore + totalParticipation) / _Course.TotalPoints * 100
        Else
            dTotalPoints = 0
        End If
        ' Totals are shown when every unlicensed roster participant fits in the seats, when this
        ' participant is licensed, or for device-only rows. Otherwise each total cell shows "*"
        ' and the benchmark cell gets the negative colour.
        If showAllParticipantTotals OrElse oParticipant.IsParticipantLicensed OrElse String.IsNullOrEmpty(oParticipant.ID) Then
            oRow.Cells("colPerformance").Value = totalScore
            oRow.Cells("colPerformance").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colParticipation").Value = totalParticipation
            oRow.Cells("colParticipation").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colTotal").Value = totalScore + totalParticipation
            oRow.Cells("colTotal").Style.Format = Common.RM_POINT_DISPLAY
            ' Benchmark
            Dim benchmark As Double = dTotalPoints - _Course.Benchmark
            ' A result of exactly zero counts as meeting the benchmark and gets the "+" sign and
            ' green background.
            If benchmark >= 0 Then
                oRow.Cells("colBenchmark").Value = "+" & FormatNumber(benchmark, 2) & "%"
                oRow.Cells("colBenchmark").Style.BackColor = kPositiveColor
            Else
                oRow.Cells("colBenchmark").Value = FormatNumber(benchmark, 2) & "%"
                oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
            End If
            ' The performance-scale value comes from the course for this percentage.
            oRow.Cells("colIndex").Value = _Course.GetPerformance(dTotalPoints)
            oRow.Cells("colIndex").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colPercent").Value = FormatNumber(dTotalPoints, 2) & "%"
        Else
            oRow.Cells("colPerformance").Value = "*"
            oRow.Cells("colPerformance").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colParticipation").Value = "*"
            oRow.Cells("colParticipation").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colTotal").Value = "*"
            oRow.Cells("colTotal").Style.Format = Common.RM_POINT_DISPLAY
            ' Benchmark
            oRow.Cells("colBenchmark").Value = "*"
            oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
            oRow.Cells("colIndex").Value = "*"
            oRow.Cells("colIndex").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colPercent").Value = "*"

        End If
    End Sub

    ''' <summary>
    ''' Looks the row up by participant ID only, so it suits participants with an ID and not
    ''' device-only rows.
    ''' </summary>
    Public Sub UpdateParticipantTotals(oParticipant As TTParticipant)
        UpdateParticipantTotals(oRowLookup(oParticipant.ID))
    End Sub

    ''' <summary>
    ''' Device-only participants are found by device ID and the others by ID; the participant must
    ''' already have a row.
    ''' </summary>
    Public Sub UpdateParticipant(oParticipant As TTParticipant)
        If (oParticipant.ID = "") Then
            UpdateRow(oParticipant, oRowLookup(oParticipant.AssignedDeviceID))
        Else
            UpdateRow(oParticipant, oRowLookup(oParticipant.ID))
        End If
    End Sub

    Public Sub MakeAllSessionsDirty()
        For Each oMeta In _Course.Sessions
            oMeta.MakeDirty()
        Next
    End Sub

    ''' <summary>
    ''' Rewrites only the name cell, following the flip setting; the participant must have a row
    ''' keyed by its ID.
    ''' </summary>
    Public Sub UpdateName(oParticipant As TTParticipant)
        If (Common.g_oSettings.FlipNameDisplay) Then
            oRowLookup(oParticipant.ID).Cells("colName").Value = oParticipant.FlippedDisplayName
        Else
            oRowLookup(oParticipant.ID).Cells("colName").Value = oParticipant.DisplayName
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the whole grid for a course. It resets the lookups and selection, styles the grid,
    ''' then adds the name and total columns, a score and a participation column per session, and
    ''' the five total columns. It then adds the roster rows, the unassigned section and the removed
    ''' section, sorts by name and sets the buttons. The optional session is selected once the form
    ''' becomes visible.
    ''' </summary>
    Public Sub ShowCourse(course As TTCourse, Optional ByVal session As TTSessionMetaData = Nothing)
        Dim oMeta As TTSessionMetaData
        Dim oRow As DataGridViewRow
        Dim i As Integer = 0

        originSession = session
        chkRemoved.Checked = Common.g_oSettings.ShowRemovedList
        _Course = course

        ' The watcher stays off during the rebuild, so values written into cells while rows are
        ' filled don't reach RecordPoints as edits; it is re-enabled at the end.
        gradeChangeWatcher.Enabled = False
        gradeChangeWatcher.Clear()
        oRMGrid.Columns.Clear()
        oRMGrid.Rows.Clear()
        oColumnLookup.Clear()
        oColumnLookup_Att.Clear()
        oRowLookup.Clear()
        oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect

        ' Layout is suspended until the end so that each column and row addition doesn't re-lay
        ' out the grid.
        oRMGrid.SuspendLayout()
        oRMGrid.CellBorderStyle = DataGridViewCellBorderStyle.None
        oRMGrid.AdvancedCellBorderStyle.All = DataGridViewAdvancedCellBorderStyle.None

        oRMGrid.DefaultCellStyle.SelectionBackColor = kHightLightColor

        oRMGrid.DefaultCellStyle.SelectionForeColor = Color.FromArgb(40, 40, 40)
        oRMGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The large bottom padding leaves room under the session name for the points caption and
        ' sort icon painted in CellPainting.
        oRMGrid.ColumnHeadersDefaultCellStyle.Padding = New Padding(3, 3, 3, 20 * ScaleFactor.Height)
        oRMGrid.ColumnHeadersDefaultCellStyle.BackColor = Branding.Primary
        oRMGrid.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        oRMGrid.ColumnHeadersDefaultCellStyle.SelectionBackColor = Branding.MediumPrimary
        oRMGrid.ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.White
        oRMGrid.ColumnHeadersHeight = 40 * ScaleFactor.Height

        oRMGrid.Columns.Add("colName", My.Resources.Localization.Name)
        oRMGrid.Columns("colName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        oRMGrid.Columns("colName").DefaultCellStyle.BackColor = kNameColor
        oRMGrid.Columns("colName").DefaultCellStyle.SelectionBackColor = kSelectedNameColor
        oRMGrid.Columns("colName").DefaultCellStyle.SelectionForeColor = Color.White
        oRMGrid.Columns("colName").ReadOnly = True
        oRMGrid.Columns("colName").SortMode = DataGridViewColumnSortMode.Programmatic
        ' Name and total stay in view while scrolling sideways. They are columns 0 and 1, which
        ' CellPainting and UpdateColumnsShown rely on.
        oRMGrid.Columns("colName").Frozen = True
        oRMGrid.Columns("colName").Width = 200 * ScaleFactor.Width
        Dim oColumn As DataGridViewColumn
        oColumn = AddColumn("colTotal", My.Resources.Localization.RM_TotalPoints, DataGridViewContentAlignment.MiddleRight)
        oColumn.Frozen = True
        course.Refresh(False)
        For Each oMeta In course.Sessions
            ' Each session allocates instructor seats for the roster from the account's seat count
            ' before its columns are built.
            oMeta.AllocateInstructorSeats(course.MasterList, Repository.UserAccount.SeatCount)
            Dim sName As String
            ' Columns are numbered from 1, so the session at position i-1 gets "s"&i and "sa"&i,
            ' the same names UpdateRow and AddParticipant rebuild with their own counters.
            i = i + 1
            oMeta = course.Session(i - 1)
            sName = oMeta.Name

            ' Session columns are editable and tagged with the session. SelectionChanged,
            ' CellPainting and the info dialogs use that Tag to tell session columns from total
            ' columns.
            oColumn = AddColumn("s" & i, sName, DataGridViewContentAlignment.MiddleCenter, ScaleFactor.Width * 100, False, oMeta)
            oColumn.DefaultCellStyle.Format = Common.RM_POINT_DISPLAY
            oColumnLookup.Add(oMeta.RepositoryGUID, oColumn)
            If oMeta.IsExcluded Then
                oColumn.DefaultCellStyle.BackColor = kExcludedColor
            End If

            oColumn = AddColumn("sa" & i, "PART: " & sName, DataGridViewContentAlignment.MiddleCenter, ScaleFactor.Width * 100, False, oMeta)
            oColumn.DefaultCellStyle.Format = Common.RM_POINT_DISPLAY
            oColumnLookup_Att.Add(oMeta.RepositoryGUID, oColumn)
            If oMeta.IsExcluded Then
                oColumn.DefaultCellStyle.BackColor = kExcludedColor
            End If

        Next
        ' Five trailing total columns, all read-only; UpdateColumnsShown counts on exactly five of
        ' them after the session columns.
        AddColumn("colPerformance", My.Resources.Localization.RM_TotalPerformance, DataGridViewContentAlignment.MiddleRight, ScaleFactor.Width * 125)

        AddColumn("colParticipation", My.Resources.Localization.RM_TotalParticipation, DataGridViewContentAlignment.MiddleRight, ScaleFactor.Width * 120)
        oColumn = AddColumn("colPercent", My.Resources.Localization.RM_Percent, DataGridViewContentAlignment.MiddleRight)

        oColumn = AddColumn("colBenchmark", My.Resources.Localization.RM_BenchmarkPerformance, DataGridViewContentAlignment.MiddleRight, ScaleFactor.Width * 156)
        AddColumn("colIndex", My.Resources.Localization.RM_PerformanceScale, DataGridViewContentAlignment.MiddleCenter, ScaleFactor.Width * 130)
        ' Decided before any row is added, since UpdateParticipantTotals reads it for every row.
        showAllParticipantTotals = ((course.UnlicensedRosterCount <= Repository.UserAccount.SeatCount))
        Dim oParticipant As TTParticipant
        For Each oParticipant In course.MasterList.Participants
            AddParticipant(oParticipant, True)
        Next

        ' The unassigned header row has no Tag; GetRowType recognises it by its text and the
        ' dispatch code by its index.
        oRMGrid.Rows.Add()
        oUnassigned = oRMGrid.Rows.Item(oRMGrid.Rows.Count - 1)
        oUnassigned.ReadOnly = True
        oUnassigned.Cells("colName").Value = My.Resources.Localization.UnassignedDevices
        oUnassigned.DefaultCellStyle.BackColor = kSectionColor
        oUnassigned.DefaultCellStyle.ForeColor = Color.White
        oUnassigned.DefaultCellStyle.SelectionBackColor = kSectionHighlightColor
        oUnassigned.DefaultCellStyle.SelectionForeColor = Color.White
        oUnassigned.DefaultCellStyle.Font = New Font(oRMGrid.DefaultCellStyle.Font.FontFamily, oRMGrid.DefaultCellStyle.Font.Size, FontStyle.Bold)
        oUnassigned.ReadOnly = True
        If (course.Unassigned.Count > 0) Then
            oUnassigned.Visible = True
            ' Unassigned device rows are added as non-live rows after the header; the later sort
            ' keeps them grouped under it.
            For Each oParticipant In course.Unassigned.Participants
                AddParticipant(oParticipant, False)
            Next
        Else
            oUnassigned.Visible = False
        End If

        oRMGrid.Rows.Add()
        oRemoved = oRMGrid.Rows.Item(oRMGrid.Rows.Count - 1)
        oRemoved.Cells("colName").Value = My.Resources.Localization.RemovedParticipants
        oRemoved.DefaultCellStyle.BackColor = kSectionColor
        oRemoved.DefaultCellStyle.ForeColor = Color.White
        oRemoved.DefaultCellStyle.SelectionBackColor = kSectionHighlightColor
        oRemoved.DefaultCellStyle.SelectionForeColor = Color.White
        oRemoved.DefaultCellStyle.Font = New Font(oRMGrid.DefaultCellStyle.Font.FontFamily, oRMGrid.DefaultCellStyle.Font.Size, FontStyle.Bold)
        oRemoved.ReadOnly = True
        oRemoved.Visible = Common.g_oSettings.ShowRemovedList
        ' A removed participant is added only when its ID has no row yet, so a participant who
        ' already has a row isn't listed twice. Removed rows follow the saved show-removed
        ' setting.
        For Each oParticipant In course.RemovedList.Participants
            If Not oRowLookup.ContainsKey(oParticipant.ID) Then
                oRow = AddParticipant(oParticipant, False)
                oRow.Visible = Common.g_oSettings.ShowRemovedList
            End If
        Next
        ' Sorting by name also orders the sections through SortCompare, so each section's rows
        ' follow its header.
        oRMGrid.Sort(oRMGrid.Columns("colName"), ListSortDirection.Ascending)
        lblCourse.Text = _Course.Name
        ' Delete-all needs at least one removed participant and an unlocked roster.
        If Not _Course Is Nothing AndAlso _Course.RemovedList.Count > 0 AndAlso Not _Course.MasterList.IsLocked Then
            btnDeleteAll.Enabled = True
        Else
            btnDeleteAll.Enabled = False
        End If
        btnDeleteAll.Visible = chkRemoved.Checked

        ' Master courses get both the update and upload buttons, special courses only update, and
        ' other courses get both only when IsLMSCourse is set.
        Select Case course.Info.CourseType
            Case TTCourseInfo.TTCourseType.MASTER_COURSE
                Me.btnUpdate.Visible = True
                Me.btnUpload.Visible = True
            Case TTCourseInfo.TTCourseType.SPECIAL_COURSE
                Me.btnUpdate.Visible = True
                Me.btnUpload.Visible = False
            Case Else
                If (course.IsLMSCourse) Then
                    Me.btnUpdate.Visible = True
                    Me.btnUpload.Visible = True
                Else
                    Me.btnUpdate.Visible = False
                    Me.btnUpload.Visible = False
                End If
        End Select
        ' Applying visibility after the rows exist also writes the options back to settings.
        UpdateColumnsShown()
        gradeChangeWatcher.Enabled = True
        ' The grid starts with no selection and no current cell, showing the course-wide labels.
        oRMGrid.ClearSelection()
        oRMGrid.CurrentCell = Nothing
        CourseSelected()
        Me.oRMGrid.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Re-derives the benchmark and performance-scale cells of each participant row from the
    ''' percent text already in colPercent, without re-summing grades. Text that doesn't convert,
    ''' such as "*", counts as 0. For example, "82.50%" with a benchmark of 80 gives "+2.50%" in
    ''' green.
    ''' </summary>
    Friend Sub BenchmarkChanged()
        Dim oRow As DataGridViewRow
        Dim dParticipantPoints As Double = 0, dTotalPoints As Double
        For Each oRow In oRMGrid.Rows
            If oRow.Tag IsNot Nothing Then
                Try
                    dParticipantPoints = CType(oRow.Cells("colPercent").Value.ToString.Replace("%", ""), Double)
                Catch
                    dParticipantPoints = 0
                End Try
                dTotalPoints = dParticipantPoints - _Course.Benchmark
                If (dTotalPoints >= 0) Then
                    oRow.Cells("colBenchmark").Value = "+" & FormatNumber(dTotalPoints, 2) & "%"
                    oRow.Cells("colBenchmark").Style.BackColor = kPositiveColor
                Else
                    oRow.Cells("colBenchmark").Value = FormatNumber(dTotalPoints, 2) & "%"
                    oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
                End If
                oRow.Cells("colIndex").Value = _Course.GetPerformance(dParticipantPoints)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves before raising CloseMe, so the host closes a form whose results are already saved.
    ''' </summary>
    Public Sub CloseResultsManager()
        Save()
        RaiseEvent CloseMe()
    End Sub

    ''' <summary>
    ''' Wraps SaveAll in a progress indicator.
    ''' </summary>
    Private Sub Save()
        Dim prgForm As TTUI.frmProgress = TTUI.frmProgress.GetForm()
        Dim prgHandle As Integer = prgForm.StartProgress(My.Resources.Localization.SavingResults, True, False, False)
        _Course.SaveAll()
        prgForm.StopProgress(prgHandle)
    End Sub
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        CloseResultsManager()
    End Sub

    ''' <summary>
    ''' Ranks a row by section for sorting: 0 for an untagged unknown row, 1 roster, 2 unassigned
    ''' header, 3 unassigned device, 4 removed header, 5 removed participant. Header rows are
    ''' recognised by their localized text, which must match what ShowCourse wrote.
    ''' </summary>
    Private Function GetRowType(oRow As DataGridViewRow) As Integer
        If (oRow.Tag Is Nothing) Then
            If (oRow.Cells("colName").Value = My.Resources.Localization.RemovedParticipants) Then
                Return 4
            ElseIf (oRow.Cells("colName").Value = My.Resources.Localization.UnassignedDevices) Then
                Return 2
            Else
                Return 0
            End If
        ElseIf (oRow.Tag.Parent Is _Course.MasterList) Then
            Return 1
        ElseIf (oRow.Tag.Parent Is _Course.RemovedList) Then
            Return 5
        Else
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Comparison used for every programmatic sort. Rows are ordered first by section rank. That
    ''' result is negated for descending sorts because the grid itself negates handler results when
    ''' sorting descending, so the sections keep the same order in both directions. Within a
    ''' section, the sorted column decides. Handled must be set or the grid uses its own comparison.
    ''' </summary>
    Private Sub oRMGrid_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles oRMGrid.SortCompare
        If e.RowIndex1 = e.RowIndex2 Then
            e.SortResult = 0
        Else
            Dim row1, row2 As DataGridViewRow
            Try
                row1 = oRMGrid.Rows(e.RowIndex1)
                row2 = oRMGrid.Rows(e.RowIndex2)
            Catch
                ' A row index that can't be read compares equal.
                e.SortResult = 0
                e.Handled = True
                Exit Sub
            End Try
            Dim rowTypeCompare = GetRowType(row1) - GetRowType(row2)
            If (rowTypeCompare > 0) Then
                e.SortResult = 1
            ElseIf (rowTypeCompare < 0) Then
                e.SortResult = -1
            Else
                e.SortResult = 0
            End If
            If (oRMGrid.SortOrder = SortOrder.Descending) Then
                e.SortResult = e.SortResult * -1
            End If
            ' Only rows in the same section reach the column comparison.
            If (e.SortResult = 0) Then
                Try
                    ' Names compare without regard to case and follow the sort direction.
                    If (e.Column.Name = "colName") Then
                        e.SortResult = StrComp(e.CellValue1, e.CellValue2, CompareMethod.Text)
                    ElseIf (e.Column.Name = "colIndex") Then
                        ' colIndex holds scale values, so it sorts by the number behind
                        ' colPercent. A larger value returns -1, putting higher percentages first
                        ' in an ascending sort. Ties fall back to a binary name comparison that is
                        ' negated ahead of time, so names stay A to Z in either direction.
                        Dim val1 As Double = CType(Replace(row1.Cells("colPercent").Value, "%", ""), Double)
                        Dim val2 As Double = CType(Replace(row2.Cells("colPercent").Value, "%", ""), Double)
                        If (val1 > val2) Then
                            e.SortResult = -1
                        ElseIf (val1 < val2) Then
                            e.SortResult = 1
                        Else
                            e.SortResult = StrComp(row1.Cells("colName").Value, row2.Cells("colName").Value, CompareMethod.Binary)
                            If (oRMGrid.SortOrder = SortOrder.Descending) Then
                                e.SortResult = e.SortResult * -1
                            End If
                        End If
                    ElseIf (CType(e.CellValue1, String) = "-") Then
                        ' A "-" placeholder sorts after any value in an ascending sort, and two
                        ' placeholders compare by name.
                        If (CType(e.CellValue2, String) = "-") Then
                            e.SortResult = StrComp(row1.Cells("colName").Value, row2.Cells("colName").Value, CompareMethod.Binary)
                        Else
                            e.SortResult = 1
                        End If
                    ElseIf (CType(e.CellValue2, String) = "-") Then
                        e.SortResult = -1
                    Else
                        ' Values compare as numbers with "%" removed, highest first, with the same
                        ' name tie-break. Text such as "*" fails conversion and the catch makes
                        ' the pair compare equal.
                        Dim val1 As Double = CType(Replace(e.CellValue1, "%", ""), Double)
                        Dim val2 As Double = CType(Replace(e.CellValue2, "%", ""), Double)
                        If (val1 > val2) Then
                            e.SortResult = -1
                        ElseIf (val1 < val2) Then
                            e.SortResult = 1
                        Else
                            e.SortResult = StrComp(row1.Cells("colName").Value, row2.Cells("colName").Value, CompareMethod.Binary)
                            If (oRMGrid.SortOrder = SortOrder.Descending) Then
                                e.SortResult = e.SortResult * -1
                            End If
                        End If
                    End If
                Catch
                    e.SortResult = 0
                End Try
            End If
        End If
        ' Every comparison, including the equal-index case, is marked handled.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Paints each cell itself. The default paint runs first, then grey lines are drawn above and
    ''' below the cell, and Handled stops the grid from painting over them. Header cells add a
    ''' points caption at the bottom, the sort icon at the bottom right and, for a session with a
    ''' previous upload and updatable scores, a status dot. Body cells add column separators, an
    ''' error icon on names and a corner marker on overridden grades.
    ''' </summary>
    Private Sub oRMGrid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles oRMGrid.CellPainting
        Dim excluded As Boolean = False

        ' The static pens and brush are created on the first paint and reused by every later
        ' paint.
        Static dotPen As Pen = New Pen(Color.Gray)
        Static ro_cp180_lineSeparator_Light As Pen = New Pen(Color.Black)
        Static ro_cp180_statusDot_Light As SolidBrush = New SolidBrush(Color.FromArgb(&HFFDB514B))

        e.Paint(e.ClipBounds, e.PaintParts)

        e.Graphics.DrawLine(dotPen, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height, e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y + e.CellBounds.Height)
        e.Graphics.DrawLine(dotPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y)

        e.Handled = True
        If e.ColumnIndex > -1 AndAlso e.RowIndex = -1 Then
            Dim oMeta As TTSessionMetaData = oRMGrid.Columns(e.ColumnIndex).Tag
            Dim oColumn As DataGridViewColumn = oRMGrid.Columns(e.ColumnIndex)

            ' Caption area: one font height at the bottom of the header, 2 px in from the left,
            ' ending short of the sort icon.
            Dim rcHeader As Rectangle = New Rectangle(e.CellBounds.Left + 2, e.CellBounds.Bottom - oColumn.InheritedStyle.Font.Height - 2, e.CellBounds.Width - 5 - sortImage(0).Width, oColumn.InheritedStyle.Font.Height)
            Dim oText As SolidBrush = New SolidBrush(IIf(oColumn.Selected, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor))

            Dim sText As String = ""
            ' Column 1 is colTotal, with black separators on both sides and the course's total
            ' points as its caption.
            If e.ColumnIndex = 1 Then
                e.Graphics.DrawLine(ro_cp180_lineSeparator_Light, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
                e.Graphics.DrawLine(ro_cp180_lineSeparator_Light, e.CellBounds.X + e.CellBounds.Width - 1, e.CellBounds.Y, e.CellBounds.X + e.CellBounds.Width - 1, e.CellBounds.Y + e.CellBounds.Height)
                sText = Common.DisplayString(My.Resources.Localization.PointsX, _Course.TotalPoints)
            ElseIf e.ColumnIndex = 0 Then
                ' Column 0 shows which name order is active. Its measured width is kept for
                ' IsNameDisplayClick, which flips the order when this label is clicked.
                If (Common.g_oSettings.FlipNameDisplay) Then
                    sText = My.Resources.Localization.NameDisplay_FN_LN
                Else
                    sText = My.Resources.Localization.NameDisplay_LN_FN
                End If
                nameDisplayWidth = e.Graphics.MeasureString(sText, oColumn.InheritedStyle.Font).Width
            Else
                ' Score columns and the other total columns get a black left separator and their
                ' maximum points. Participation columns get a grey separator and the session's
                ' participation points, so each session's pair reads as one group.
                If (Not oColumn.Name.StartsWith("sa")) Then
                    e.Graphics.DrawLine(ro_cp180_lineSeparator_Light, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
                    If Not oMeta Is Nothing Then
                        sText = Common.DisplayString(My.Resources.Localization.PointsX, oMeta.Points.ToString(Common.RM_POINT_DISPLAY))
                    ElseIf oColumn.Name = "colParticipation" Then
                        sText = Common.DisplayString(My.Resources.Localization.PointsX, _Course.MaxParticipationPoints.ToString(Common.RM_POINT_DISPLAY))
                    ElseIf oColumn.Name = "colPerformance" Then
                        sText = Common.DisplayString(My.Resources.Localization.PointsX, _Course.MaxPerformancePoints.ToString(Common.RM_POINT_DISPLAY))
                    End If
                Else
                    e.Graphics.DrawLine(dotPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
                    If Not oMeta Is Nothing Then
                        sText = Common.DisplayString(My.Resources.Localization.PointsX, oMeta.ParticipationPoints.ToString(Common.RM_POINT_DISPLAY))
                    End If
                End If
            End If
            e.Graphics.DrawString(sText, oColumn.InheritedStyle.Font, oText, rcHeader, Branding.ImageButtonStringBottomFormat)
            oText.Dispose()
            ' The default icon is drawn unless this column was the last one sorted through its
            ' header icon; then the ascending or descending icon is shown.
            Dim bmpHeader As Image = sortImage(0)
            If lastSortColumn Is oColumn Then
                If lastSortAscending Then
                    bmpHeader = sortImage(1)
                Else
                    bmpHeader = sortImage(2)
                End If
            End If
            ' The icon sits at the bottom right, inset 3 px, which is the same box IsSortClick
            ' hit-tests.
            e.Graphics.DrawImage(bmpHeader, New Point(e.CellBounds.Right - bmpHeader.Width - 3, e.CellBounds.Bottom - bmpHeader.Height - 3))
            If Not oMeta Is Nothing Then
                If oMeta.LastUpload.HasValue AndAlso oMeta.UpdateableScores > 0 Then
                    AddStatusDot(e.CellBounds, e.Graphics, ro_cp180_statusDot_Light, 7)
                End If
            End If

        Else
            If e.ColumnIndex = 0 And e.RowIndex > -1 Then

                ' A name cell with non-empty ErrorText is painted again with the error overlay
                ' near its top right, 6 px from the right edge and 5 px down.
                If e.ErrorText IsNot Nothing And e.ErrorText <> "" Then
                    e.Paint(e.CellBounds, e.PaintParts)
                    Dim m_rectPosition As Rectangle = e.CellBounds
                    m_rectPosition.X = m_rectPosition.X + (m_rectPosition.Width - ResultManagerCommon.m_ErrOverlay.Width) - 6
                    m_rectPosition.Y = m_rectPosition.Y + 5
                    m_rectPosition.Width = ResultManagerCommon.m_ErrOverlay.Width
                    m_rectPosition.Height = ResultManagerCommon.m_ErrOverlay.Height
                    e.Graphics.DrawImage(ResultManagerCommon.m_ErrOverlay, m_rectPosition)
                End If
                Dim oParticipant As TTParticipant = oRMGrid.Rows(e.RowIndex).Tag
            ElseIf e.ColumnIndex = 1 Then
                e.Graphics.DrawLine(ro_cp180_lineSeparator_Light, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
                e.Graphics.DrawLine(ro_cp180_lineSeparator_Light, e.CellBounds.X + e.CellBounds.Width - 1, e.CellBounds.Y, e.CellBounds.X + e.CellBounds.Width - 1, e.CellBounds.Y + e.CellBounds.Height)

            ElseIf e.ColumnIndex > 0 AndAlso e.RowIndex > -1 Then
                Dim oParticipant As TTParticipant = oRMGrid.Rows(e.RowIndex).Tag
                Dim oSession As TTSessionMetaData = oRMGrid.Columns(e.ColumnIndex).Tag
                Dim oCell As DataGridViewCell = oRMGrid(e.ColumnIndex, e.RowIndex)
                If oParticipant IsNot Nothing Then
                    Dim oGradeEntry As TTGradeEntry = Nothing
                    oGradeEntry = oCell.Tag
                    ' An overridden score, or an overridden participation value in an "sa" column,
                    ' is marked only for visible grades and not in internal-assessment sessions.
                    If oGradeEntry IsNot Nothing AndAlso oGradeEntry.DoShowGrade Then
                        If oCell.OwningColumn.Name.StartsWith("sa") Then
                            If oGradeEntry.IsParticipationOverriden And Not oSession.SessionType = TTSessionInfo.eSessionType.INTERNAL_ASSESSMENT Then excluded = True
                        Else
                            If oGradeEntry.IsOverriden And Not oSession.SessionType = TTSessionInfo.eSessionType.INTERNAL_ASSESSMENT Then excluded = True
                        End If
                    End If
                    If (excluded) Then
                        ' The marker is a small triangle in the cell's top-left corner, left out
                        ' while this cell is being edited.
                        If oRMGrid.CurrentCell IsNot oCell OrElse Not oRMGrid.IsCurrentCellInEditMode Then
                            Dim x As Integer = e.CellBounds.X
                            Dim y As Integer = e.CellBounds.Y
                            Dim points() As Point = {New Point(x + 10, y), New Point(x, y + 10), New Point(x, y)}
                            If oCell IsNot Nothing AndAlso oCell.ColumnIndex = e.ColumnIndex AndAlso oCell.RowIndex = e.RowIndex Then
                                e.Graphics.FillPolygon(Brushes.Black, points)
                            Else
                                e.Graphics.FillPolygon(Brushes.DarkGray, points)
                            End If
                        End If
                    End If
                End If
                ' Same separator rule as the headers: black before score and total columns, grey
                ' before participation columns.
                If Not oRMGrid.Columns(e.ColumnIndex).Name.StartsWith("sa") Then
                    e.Graphics.DrawLine(ro_cp180_lineSeparator_Light, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
                Else
                    e.Graphics.DrawLine(dotPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills a circle dotSize scaled pixels wide near the top right of the header. For example,
    ''' dotSize 7 at scale 1 gives a 7×7 dot whose left edge is 11 px from the right edge, centred a
    ''' quarter of the way down.
    ''' </summary>
    Private Sub AddStatusDot(source As Rectangle, gr As Graphics, dotBrush As Brush, dotSize As Integer)

        Dim m_rectPosition As Rectangle = New Rectangle(source.X + source.Width - (dotSize + 4) * ScaleFactor.Width,
                                                        source.Y + source.Height * 0.25 - (dotSize / 2) * ScaleFactor.Height,
                                                        dotSize * ScaleFactor.Width,
                                                        dotSize * ScaleFactor.Width)
        gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr.FillEllipse(dotBrush, m_rectPosition)
    End Sub

    ''' <summary>
    ''' Only repaints the header; CellPainting decides again whether the status dot is drawn.
    ''' </summary>
    Private Sub Metadata_UploadStatusChanged(metadata As TTSessionMetaData)
        If oColumnLookup.ContainsKey(metadata.RepositoryGUID) Then
            Dim column As DataGridViewColumn = oColumnLookup(metadata.RepositoryGUID)
            If column IsNot Nothing Then
                oRMGrid.InvalidateCell(column.HeaderCell)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Routes a selection change to the handler for the current selection mode and restores the
    ''' scroll position, which a selection change can move.
    ''' </summary>
    Private Sub oRMGrid_SelectionChanged(sender As Object, e As EventArgs) Handles oRMGrid.SelectionChanged
        ' The first selection change is cancelled so the form opens with nothing selected.
        If _firstSelection = False Then
            _firstSelection = True
            oRMGrid.ClearSelection()
            Exit Sub
        End If

        ' Static locals keep their values between calls, though both are overwritten here before
        ' use.
        Static nRow As Integer
        Static nCol As Integer
        nRow = oRMGrid.FirstDisplayedScrollingRowIndex
        nCol = oRMGrid.FirstDisplayedScrollingColumnIndex

        oSelectedSession = Nothing
        totalColumnSelected = TotalColumnEnum.None
        Select Case oRMGrid.SelectionMode
            Case DataGridViewSelectionMode.FullColumnSelect
                If oRMGrid.SelectedColumns.Count < 1 Then
                    CourseSelected()
                Else
                    ' Untagged columns are totals: selecting one only records which total it is. A
                    ' tagged column selects its session.
                    If (oRMGrid.SelectedColumns(0).Tag Is Nothing) Then
                        Select Case oRMGrid.SelectedColumns(0).Name
                            Case "colParticipation"
                                totalColumnSelected = TotalColumnEnum.ParticipantParticipants
                            Case "colPerformance"
                                totalColumnSelected = TotalColumnEnum.ParticipantPerformance
                            Case "colTotal"
                                totalColumnSelected = TotalColumnEnum.ParticipantTotals
                        End Select
                        CourseSelected()
                    Else
                        SessionSelected(oRMGrid.SelectedColumns(0).Tag)
                    End If
                End If
            Case DataGridViewSelectionMode.FullRowSelect
                If oRMGrid.SelectedRows.Count < 1 Then
                    CourseSelected()
                Else
                    If oRMGrid.SelectedRows(0).Tag Is Nothing Then
                        CourseSelected()
                    Else
                        ParticipantSelected(oRMGrid.SelectedRows(0).Tag)
                    End If
                End If
            Case DataGridViewSelectionMode.CellSelect
                If oRMGrid.SelectedCells.Count < 1 Then
                    CourseSelected()
                Else
                    ' A cell with no grade entry in a non-session column, such as a name or total
                    ' cell, becomes a whole-row selection; selecting the row raises this event
                    ' again in row mode.
                    If (oRMGrid.SelectedCells(0).Tag Is Nothing) AndAlso (oRMGrid.SelectedCells(0).OwningColumn.Tag Is Nothing) Then
                        Dim row As DataGridViewRow = oRMGrid.SelectedCells(0).OwningRow
                        oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        row.Selected = True
                    Else
                        GradeEntrySelected(oRMGrid.SelectedCells(0).Tag)
                    End If
                End If
        End Select
        ' Restores the scroll position saved above, when it is still in range.
        If (nRow < oRMGrid.RowCount) AndAlso (nRow >= 0) Then
            oRMGrid.FirstDisplayedScrollingRowIndex = nRow
        End If
        If (nCol < oRMGrid.ColumnCount) AndAlso (nCol >= 0) Then
            oRMGrid.FirstDisplayedScrollingColumnIndex = nCol
        End If

    End Sub

    ''' <summary>
    ''' wasSortClick is True after a mouse-down on a header's sort icon or name-order label, and
    ''' CellDoubleClick ignores the double-click while it is set. lastSortColumn and
    ''' lastSortAscending record the last header sort for the icons and FlipNameDisplay.
    ''' </summary>
    Dim wasSortClick As Boolean = False
    Dim lastSortColumn As DataGridViewColumn
    Dim lastSortAscending As Boolean = False
    ''' <summary>
    ''' Tests whether the mouse is over the header's sort icon. The display rectangle is in grid
    ''' coordinates while e.Location is relative to the cell, so the icon box is shifted back by the
    ''' cell's left and top. For example, a header 100 wide and 40 tall with a 16 px icon gives a
    ''' hit box from x 81 to 96 and y 21 to 36.
    ''' </summary>
    Private Function IsSortClick(e As DataGridViewCellMouseEventArgs) As Boolean
        Dim corner As Rectangle = oRMGrid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
        corner.X = corner.Right - sortImage(0).Width - 3 - corner.Left
        corner.Y = corner.Bottom - sortImage(0).Height - 3 - corner.Top
        corner.Width = sortImage(0).Width
        corner.Height = sortImage(0).Height
        wasSortClick = corner.Contains(e.Location)
        Return wasSortClick
    End Function

    ''' <summary>
    ''' Hit-tests the name-order label in the column 0 header. The label is nameDisplayWidth wide,
    ''' centred in the area left of the icon, and sits in the same bottom band as the icon. For
    ''' example, a 200 px column with a 16 px icon leaves an area 179 wide, so a 100 px label starts
    ''' at (179-100)/2+3, rounded to 42.
    ''' </summary>
    Private Function IsNameDisplayClick(e As DataGridViewCellMouseEventArgs) As Boolean
        Dim nameRect As Rectangle

        Dim nameDisplayClick As Boolean = False
        If e.ColumnIndex = 0 Then
            nameRect = oRMGrid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            nameRect.Y = nameRect.Bottom - sortImage(0).Height - 3 - nameRect.Top
            nameRect.Width = nameRect.Right - sortImage(0).Width - 5 - nameRect.Left

            nameRect.X = (nameRect.Width - nameDisplayWidth) / 2 + 3
            nameRect.Width = nameDisplayWidth

            nameRect.Height = sortImage(0).Height
            nameDisplayClick = nameRect.Contains(e.Location)
        End If
        Return nameDisplayClick
    End Function

    ''' <summary>
    ''' A left click on a header icon sorts that column; a new column starts ascending and later
    ''' clicks on the same column toggle direction. A click on the name-order label flips the names
    ''' and counts as a sort click, so the double-click handler ignores it. Left clicks on headers
    ''' switch to column selection and clicks in the body switch to cell selection. Right clicks
    ''' also select the clicked column or cell, so the context menu acts on it.
    ''' </summary>
    Private Sub oRMGrid_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles oRMGrid.CellMouseDown
        wasSortClick = False
        Select Case e.Button
            Case MouseButtons.Left
                If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
                    If (IsSortClick(e)) Then
                        If lastSortColumn IsNot oRMGrid.Columns(e.ColumnIndex) Then
                            lastSortAscending = False
                        End If
                        lastSortColumn = oRMGrid.Columns.Item(e.ColumnIndex)
                        If Not lastSortAscending Then
                            oRMGrid.Sort(lastSortColumn, ListSortDirection.Ascending)
                            lastSortAscending = True
                        Else
                            oRMGrid.Sort(lastSortColumn, ListSortDirection.Descending)
                            lastSortAscending = False
                        End If
                    ElseIf IsNameDisplayClick(e) Then
                        FlipNameDisplay()
                        wasSortClick = True
                    End If
                    If e.ColumnIndex >= 0 Then
                        oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    End If
                Else
                    oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                End If
            Case MouseButtons.Right
                If e.RowIndex = -1 Then
                    If e.ColumnIndex >= 0 Then
                        oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                        oRMGrid.Columns(e.ColumnIndex).Selected = True
                    End If
                Else
                    oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                    oRMGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shows or hides the removed header and rows and saves the choice. If the selected cell or row
    ''' is now hidden, the selection is cleared back to the course overview.
    ''' </summary>
    Private Sub chkRemoved_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemoved.CheckedChanged
        Common.g_oSettings.ShowRemovedList = chkRemoved.Checked
        For Each oRow As DataGridViewRow In oRMGrid.Rows
            If (oRow.Tag Is Nothing) Then
                If (oRow.Cells("colName").Value = My.Resources.Localization.RemovedParticipants) Then
                    oRow.Visible = Common.g_oSettings.ShowRemovedList
                End If
            Else
                If (oRow.Tag.parent Is _Course.RemovedList) Then
                    oRow.Visible = Common.g_oSettings.ShowRemovedList
                End If
            End If
        Next
        oRMGrid.Update()
        If oRMGrid.SelectedCells.Count > 0 Then
            If oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect Then
                If (Not oRMGrid.SelectedCells(0).Visible) Then
                    btnOverview_Click(Nothing, Nothing)
                End If
            ElseIf oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                If (Not oRMGrid.SelectedRows(0).Visible) Then
                    btnOverview_Click(Nothing, Nothing)
                End If
            End If
        End If
        btnDeleteAll.Visible = chkRemoved.Checked
    End Sub

    ''' <summary>
    ''' Refreshes one session's columns after its data changed. It recolours them for exclusion and
    ''' copies changed score and participation values into cells that hold numbers; placeholder
    ''' cells are skipped because their values aren't Doubles. Totals are recomputed only for rows
    ''' that changed, or for every participant row when bForceTotalUpdate is set.
    ''' </summary>
    Public Sub UpdateSession(oMeta As TTSessionMetaData, Optional ByVal bForceTotalUpdate As Boolean = False)
        Dim oColumn As DataGridViewColumn = oColumnLookup(oMeta.RepositoryGUID)
        Dim oColumnAtt As DataGridViewColumn = oColumnLookup_Att(oMeta.RepositoryGUID)
        If (oMeta.IsExcluded) Then
            oColumn.DefaultCellStyle.BackColor = kExcludedColor
            oColumnAtt.DefaultCellStyle.BackColor = kExcludedColor
        Else
            oColumn.DefaultCellStyle.BackColor = Color.White
            oColumnAtt.DefaultCellStyle.BackColor = Color.White
        End If
        Dim oRow As DataGridViewRow
        Dim bCellChanged As Boolean
        Dim oGradeEntry As TTGradeEntry
        For Each oRow In oRMGrid.Rows
            If Not (oRow.Tag Is Nothing) Then
                bCellChanged = bForceTotalUpdate
                oGradeEntry = oRow.Cells(oColumn.Index).Tag
                If Not (oGradeEntry Is Nothing) Then
                    If (oRow.Cells(oColumn.Index).Value.GetType().Name = "Double") AndAlso (oGradeEntry.Score <> oRow.Cells(oColumn.Index).Value) Then
                        oRow.Cells(oColumn.Index).Value = oGradeEntry.Score
                        bCellChanged = True
                    End If
                    If (oRow.Cells(oColumnAtt.Index).Value.GetType().Name = "Double") AndAlso (oGradeEntry.ParticipationPoints <> oRow.Cells(oColumnAtt.Index).Value) Then
                        oRow.Cells(oColumnAtt.Index).Value = oGradeEntry.ParticipationPoints
                        bCellChanged = True
                    End If
                End If
                If bCellChanged Then
                    UpdateParticipantTotals(oRow)
                End If
            End If
        Next
        ShowSessionHeaders(oMeta)
    End Sub

    ''' <summary>
    ''' Inserts a manual session through a dialog. The new session goes right after a selected
    ''' session column, first when the name column is selected, and last otherwise. It is added at
    ''' the end and then moved to that position, after which the grid is rebuilt and the new score
    ''' column selected.
    ''' </summary>
    Private Sub AddManualColumn()
        Dim nLocation As Integer = -1
        If oRMGrid.SelectedColumns.Count > 0 Then
            If oRMGrid.SelectedColumns(0).Name = "colName" Then
                nLocation = 0
            Else
                Dim oSession As TTSessionMetaData = CType(oRMGrid.SelectedColumns(0).Tag, TTSessionMetaData)
                If Not oSession Is Nothing Then
                    ' SessionIndex counts from 0, so adding 1 places the new session after the
                    ' selected one.
                    nLocation = _Course.SessionIndex(oSession) + 1
                End If
            End If
        End If
        Dim src As String = My.Resources.Localization.Manual
        Dim note As String = ""
        Dim maxPoints As Double = "1"
        Dim sDate As Date = Now
        Dim participationPoints As Double = _Course.DefParticipationPoints
        Dim oFrm As New frmAddManualSession
        If oFrm.Display(True, src, note, maxPoints, participationPoints, sDate) <> DialogResult.Cancel Then
            Dim oSession As TTSessionInfo = _Course.Info.AddManual(src, note, maxPoints, participationPoints, sDate)
            If nLocation > -1 Then
                _Course.MoveSession(_Course.SessionCount - 1, nLocation)
            End If
            ShowCourse(_Course)
            oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
            oColumnLookup(oSession.RepositoryID).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Selects a session's score or participation column. Application.DoEvents lets messages queued
    ''' by clearing the selection run before the mode switch. An unknown ID leaves the selection
    ''' unchanged.
    ''' </summary>
    Public Sub SelectSession(Id As Guid, Participation As Boolean)
        If Not Participation Then
            If oColumnLookup.ContainsKey(Id) Then
                oRMGrid.ClearSelection()
                Application.DoEvents()
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                oColumnLookup(Id).Selected = True
            End If
        Else
            If oColumnLookup_Att.ContainsKey(Id) Then
                oRMGrid.ClearSelection()
                Application.DoEvents()
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                oColumnLookup_Att(Id).Selected = True
            End If
        End If
    End Sub

    Public Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain
        TTLog.LogTrace(TTLog.LogEventType.NAVIGATE)
    End Sub

    ''' <summary>
    ''' Opens the per-session export for the selected session and keeps the scheme chosen in the
    ''' dialog as the new default.
    ''' </summary>
    Private Sub SessionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SessionToolStripMenuItem.Click
        Dim oFrm As New frmExportSessionByScheme
        oFrm.Course = _Course
        oFrm.SessionMetaData = oSelectedSession
        oFrm.DefaultSchemeGuid = Common.g_oSettings.ExportSchemeId
        oFrm.ShowDialog(Me)
        Common.g_oSettings.ExportSchemeId = oFrm.DefaultSchemeGuid
    End Sub
    ''' <summary>
    ''' The CSV export receives the grid and the current header label texts, so it reflects what is
    ''' on screen.
    ''' </summary>
    Private Sub OverviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OverviewToolStripMenuItem.Click
        Dim oFrm As New frmExportToCSV(oRMGrid, _Course, _
                                           lblCourse.Text,
                                           Common.DisplayString(My.Resources.Localization.DateCreatedX, _Course.DateCreated.ToShortDateString()),
                                           Common.DisplayString(My.Resources.Localization.NumColumnsX, _Course.SessionCount),
                                           lblParticipants.Text,
                                           lblTotalPoints.Text,
                                           lblAverageScore.Text, _
                                           _Course.Unassigned.Count, _
                                           _Course.RemovedList.Count,
                                           Common.g_oSettings)

        oFrm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Report options start from the column settings; a participant is preselected only when a
    ''' single participant row is selected in row mode.
    ''' </summary>
    Private Sub ParticipantToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParticipantToolStripMenuItem.Click
        Dim oFrm As New frmStudentReportOptions
        oFrm.Course = _Course
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect) AndAlso (oRMGrid.SelectedRows.Count > 0) AndAlso (Not IsNothing(oRMGrid.SelectedRows(0).Tag)) Then
            oFrm.SelectedParticipant = CType(oRMGrid.SelectedRows(0).Tag, TTParticipant)
        End If
        oFrm.chkPerformancePoints.Checked = Common.g_oSettings.ShowPerformanceColumn OrElse Common.g_oSettings.ShowPerformanceColumnPerSession
        oFrm.chkParticipationPoints.Checked = Common.g_oSettings.ShowParticipationColumn OrElse Common.g_oSettings.ShowParticipationColumnPerSession
        oFrm.chkBenchmark.Checked = Common.g_oSettings.ShowBenchmarkColumns
        oFrm.chkPerformanceScale.Checked = Common.g_oSettings.ShowPerformanceIndexColumn
        oFrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Clears the selection and returns to the course-wide labels; chkRemoved_CheckedChanged calls
    ''' it directly with no sender.
    ''' </summary>
    Private Sub btnOverview_Click(sender As Object, e As EventArgs)
        oRMGrid.ClearSelection()
        CourseSelected()
    End Sub

    ''' <summary>
    ''' Participant reports need a non-empty roster and session export needs at least one session.
    ''' </summary>
    Private Sub cmnuData_Opening(sender As Object, e As CancelEventArgs) Handles cmnuData.Opening
        If _Course.MasterList.Count = 0 Then
            ParticipantToolStripMenuItem.Enabled = False
        Else
            ParticipantToolStripMenuItem.Enabled = True
        End If
        If _Course.SessionCount > 0 Then
            SessionToolStripMenuItem.Enabled = True
        Else
            SessionToolStripMenuItem.Enabled = False
        End If
    End Sub

    Public Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp
        TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.INSTRUCTOR_RESULTS_MANAGER)
    End Sub

    ''' <summary>
    ''' After confirmation, empties the removed list one participant at a time. For each of the
    ''' participant's grade entries, an assigned device is first moved to an unassigned entry, and
    ''' an unassigned participant is added for that device if none exists; the entry is then removed
    ''' from its session. The loop relies on Remove taking the participant out of RemovedList. The
    ''' grid is rebuilt at the end.
    ''' </summary>
    Private Sub btnDeleteAll_Click(sender As Object, e As EventArgs) Handles btnDeleteAll.Click
        If TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.DeleteAllRemovedWarning, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteAllRemoved, Nothing, My.Resources.Localization._Delete) = DialogResult.Cancel Then Exit Sub
        While _Course.RemovedList.Count > 0
            Dim objParticipant As TTParticipant = _Course.RemovedList.Participants(0)
            For Each objGradeEntry As TTGradeEntry In _Course.GradeEntries(objParticipant)
                Dim objUnassignedGradeEntry As TTGradeEntry
                If Not String.IsNullOrEmpty(objGradeEntry.AssignedDevice) Then
                    objUnassignedGradeEntry = objGradeEntry.Parent.UnassignDevice(objGradeEntry)
                    ' if there is no unassigned participant add one
                    If _Course.Unassigned.Participants(objGradeEntry.AssignedDevice) Is Nothing Then
                        _Course.Unassigned.AddParticipant().AssignDeviceID(objUnassignedGradeEntry.AssignedDevice)
                    End If
                End If
                objGradeEntry.Parent.RemoveGradeEntry(objGradeEntry)
            Next
            objParticipant.Remove()
        End While
        ShowCourse(_Course)
    End Sub

    Private Sub AddManualColumnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddManualColumnToolStripMenuItem.Click
        AddManualColumn()
    End Sub

    Private Sub ReorderGradeColumnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReorderGradeColumnsToolStripMenuItem.Click
        ReorderGradeColumns()
    End Sub

    ''' <summary>
    ''' Rebuilds only when the dialog isn't cancelled; the dialog is disposed either way.
    ''' </summary>
    Private Sub ReorderGradeColumns()
        Dim frm As frmReorderGradeColumns = New frmReorderGradeColumns()
        frm.LoadCourse(_Course)
        If frm.ShowDialog(Me) <> DialogResult.Cancel Then
            ShowCourse(_Course)
        End If
        frm.Close()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Reordering needs at least two sessions.
    ''' </summary>
    Private Sub cmnuColumns_Opening(sender As Object, e As CancelEventArgs) Handles cmnuColumns.Opening
        If (_Course.SessionCount > 1) Then
            ReorderGradeColumnsToolStripMenuItem.Enabled = True
        Else
            ReorderGradeColumnsToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub lblPaneHeader_TextChanged(sender As Object, e As EventArgs) Handles lblPaneHeader.TextChanged
        tips.SetToolTip(pnlPaneHeader, lblPaneHeader.Text)
    End Sub

    ''' <summary>
    ''' Refreshes the roster, and does nothing when logged in offline. Master courses save, update
    ''' the course info, warn when unlicensed participants exceed the seats, report the number of
    ''' changes, and rebuild the grid whether or not the update succeeded. Other courses use the
    ''' manual device-lookup dialog when the course's LMS property turns it on, keeping the URL it
    ''' returns and saving and rebuilding only on OK. Otherwise they save and open the LMS dialog,
    ''' then rebuild.
    ''' </summary>
    Private Sub UpdateParticipantList()
        If Repository.isOfflineLogin Then Return

        If Lorvonia.Repository.TTCourseInfo.TTCourseType.MASTER_COURSE = _Course.Info.CourseType Then
            Save()
            Dim nChanges As Integer = 0
            If (_Course.Info.Update(nChanges, False, False)) Then
                Dim oParticipantList As New List(Of TTParticipant)
                For Each oParticipant As TTParticipant In _Course.MasterList.Participants
                    If Not oParticipant.IsLicensed Then
                        oParticipantList.Add(oParticipant)
                    End If
                Next
                If oParticipantList.Count > Repository.UserAccount.SeatCount Then
                    Dim sAccountType As String = Nothing
                    If Repository.UserAccount.HasValidLicense Then
                        sAccountType = My.Resources.Localization.UnlicensedParticipantsAlternateWarning
                    End If
                    Dim Frmx As New TTLMS.frmUnlicensedParticipantsNotification(oParticipantList, sAccountType, False)
                    Frmx.ShowDialog(Me)
                End If

                TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.Update_Participant_Success, nChanges), MsgBoxStyle.OkOnly, My.Resources.Localization.Update_Completed, Me, "OK")
            End If
            ShowCourse(_Course)
        Else
            If _Course.LMSProperty(TTCourse.kUseManualDeviceLookup) IsNot Nothing AndAlso CBool(_Course.LMSProperty(TTCourse.kUseManualDeviceLookup)) Then
                Dim Frm As TTLMS.frmManualAccountUpdate = New TTLMS.frmManualAccountUpdate(_Course)
                Frm.LMSUrl = _Course.LMSProperty(TTCourse.kManualDeviceLookupUrl)
                If Frm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    _Course.LMSProperty(TTCourse.kManualDeviceLookupUrl) = Frm.LMSUrl
                    Me.Save()
                    Me.ShowCourse(Me._Course)
                End If
            Else
                Save()
                Dim Frm As TTLMS.frmLMS = New TTLMS.frmLMS(TTLMS.frmLMS.LMSActionType.REGULAR, _Course, Common.g_oSettings)
                Frm.ShowDialog(Me)
                Me.ShowCourse(Me._Course)
            End If
        End If
    End Sub
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        UpdateParticipantList()
    End Sub

    ''' <summary>
    ''' Saves, then uploads grades. A standard course whose open course is LMS-linked uses the LMS
    ''' upload dialog. Special courses stop here. Other courses upload the participants returned by
    ''' EnforceLicensing, showing task status when tasks are queued after a confirmed upload. Except
    ''' for special courses, updatable scores are recalculated afterwards whether or not the upload
    ''' went ahead.
    ''' </summary>
    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        Save()

        If Me._Course.Info.CourseType = TTCourseInfo.TTCourseType.STANDARD_COURSE AndAlso Me._Course.Info.OpenCourse IsNot Nothing AndAlso Me._Course.Info.OpenCourse.IsLMSCourse Then
            Dim Frm As TTLMS.frmLMS = New TTLMS.frmLMS(TTLMS.frmLMS.LMSActionType.GRADE_UPLOAD, Me._Course, Common.g_oSettings)
            Frm.ShowDialog(Me)
        Else
            If Me._Course.Info.IsSpecialCourse Then
                Exit Sub
            End If
            Dim NewParticpantList As List(Of TTParticipant) = TTLMS.TurningGradeUpload.EnforceLicensing(Me._Course.MasterList, False)
            If NewParticpantList IsNot Nothing AndAlso NewParticpantList.Count > 0 Then
                Dim dlg As frmGradeUpload = New frmGradeUpload
                dlg.ShowCourse(Me._Course.Info, NewParticpantList, Nothing, -1)
                If dlg.ShowDialog() = DialogResult.OK Then

                    If TurningTasks.GetAllTasks.Count > 0 Then
                        frmTaskStatus.ShowTaskStatus(ITurningTask.TaskState.ShowResultsManager)
                    End If
                End If
            End If
        End If
        ' if upload was canceled, just recalc
        ' if upload was completed, must recalc the score anyway
        Me._Course.CalculateAllUpdatableScores()
        TTCourseInfo.FixUpdateCount(Me._Course.CourseID)
    End Sub

    ''' <summary>
    ''' Selects the session passed to ShowCourse on the next visibility change; clearing
    ''' originSession keeps later visibility changes from selecting it again.
    ''' </summary>
    Private Sub frmResultsManager2_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If originSession IsNot Nothing AndAlso oColumnLookup.ContainsKey(originSession.RepositoryGUID) Then
            oRMGrid.ClearSelection()
            oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
            oColumnLookup(originSession.RepositoryGUID).Selected = True
            originSession = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Repaints the participant's name cell; the participant must have a row.
    ''' </summary>
    Private Sub GradeChangeWatcher_ParticipantScoreChanges(participantId As String, changes As Integer) Handles gradeChangeWatcher.ParticipantScoreChanges
        Dim row As DataGridViewRow = oRowLookup(participantId)
        oRMGrid.InvalidateCell(row.Cells(0))
    End Sub

    ''' <summary>
    ''' Recalculates the session's updatable scores, and for an included session marks total uploads
    ''' dirty. The course's updatable-session count is recomputed only when the session crosses
    ''' between having and not having updatable scores, e.g. from 0 to 2 but not from 2 to 3. Both
    ''' headers are repainted so the status dot follows.
    ''' </summary>
    Private Sub GradeChangeWatcher_SessionScoreChanges(sessionId As Guid, changes As Integer) Handles gradeChangeWatcher.SessionScoreChanges
        Dim meta As TTSessionMetaData = _Course.FindSession(sessionId)
        Dim prevUpdatableScores As Boolean = (meta.UpdateableScores > 0)
        _Course.CalculateUpdatableScores(meta)
        If Not meta.IsExcluded Then
            _Course.Info.DirtyTotalUploads()
        End If
        If prevUpdatableScores <> (meta.UpdateableScores > 0) Then
            _Course.CountUpdatableSessions()
            TTCourseInfo.FixUpdateCount(_Course.CourseID)
        End If
        If oColumnLookup.ContainsKey(sessionId) Then
            oRMGrid.InvalidateCell(oColumnLookup(sessionId).HeaderCell)
        End If
        If oColumnLookup_Att.ContainsKey(sessionId) Then
            oRMGrid.InvalidateCell(oColumnLookup_Att(sessionId).HeaderCell)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the session's two cells from the grade entry in the score cell's Tag and repaints
    ''' them.
    ''' </summary>
    Private Sub gradeChangeWatcher_GradeEntryChanges(sessionId As Guid, participantId As String) Handles gradeChangeWatcher.GradeEntryChanges
        Dim row As DataGridViewRow = oRowLookup(participantId)
        If row IsNot Nothing Then
            Dim cell1 As DataGridViewCell = row.Cells(oColumnLookup(sessionId).Index)
            Dim cell2 As DataGridViewCell = row.Cells(oColumnLookup_Att(sessionId).Index)
            UpdateGradeEntryCells(cell1.Tag, cell1, cell2)
            oRMGrid.InvalidateCell(cell1)
            oRMGrid.InvalidateCell(cell2)
        End If
    End Sub

    ''' <summary>
    ''' Stops the watcher once the form has closed.
    ''' </summary>
    Private Sub frmResultsManager2_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        gradeChangeWatcher.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens the menu directly below the button.
    ''' </summary>
    Private Sub btnExportCSV_Click(sender As Object, e As EventArgs) Handles btnExportCSV.Click
        btnExportCSV.ContextMenuStrip.Show(btnExportCSV.PointToScreen(New Point(0, btnExportCSV.Height)))
    End Sub

    Private Sub btnColumns_Click(sender As Object, e As EventArgs) Handles btnColumns.Click
        btnColumns.ContextMenuStrip.Show(btnColumns.PointToScreen(New Point(0, btnColumns.Height)))
    End Sub

    Private Sub lblPaneHeader_Click(sender As Object, e As EventArgs) Handles lblPaneHeader.Click

    End Sub

    ''' <summary>
    ''' Shared by all six visibility checkboxes.
    ''' </summary>
    Private Sub ColumnCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles chkBenchmark.CheckedChanged, chkParticipation.CheckedChanged, chkParticipationPerSession.CheckedChanged, chkPerformance.CheckedChanged, chkPerformancePerSession.CheckedChanged, chkPerformanceIndex.CheckedChanged
        If Not suppressColumnChanges Then
            UpdateColumnsShown()
        End If
    End Sub

    Private Sub btnShowHide_Click(sender As Object, e As EventArgs) Handles btnShowHide.Click
        Common.g_oSettings.resultsManagerPanelExpanded = Not Common.g_oSettings.resultsManagerPanelExpanded
        ShowHidePane()
    End Sub

    ''' <summary>
    ''' Collapsed, the right panel shrinks to the width of the toggle button; expanded, it also
    ''' includes the options panel. The button's accessible name doubles as its tooltip.
    ''' </summary>
    Private Sub ShowHidePane()
        pnlPaneHeader.Visible = Common.g_oSettings.resultsManagerPanelExpanded
        pnlOptions.Visible = Common.g_oSettings.resultsManagerPanelExpanded
        pnlOptions.BringToFront()

        If Not Common.g_oSettings.resultsManagerPanelExpanded Then
            pnlRight.Width = btnShowHide.Width
            btnShowHide.AccessibleName = My.Resources.Localization.mnuExpand_Header
            btnShowHide.Icon = TurningIconEnum.Previous
        Else
            pnlRight.Width = btnShowHide.Width + pnlOptions.Width
            btnShowHide.AccessibleName = My.Resources.Localization.mnuCollapse_Header
            btnShowHide.Icon = TurningIconEnum.NextArrow
        End If
        tips.SetToolTip(btnShowHide, btnShowHide.AccessibleName)
    End Sub

    ''' <summary>
    ''' Reuses the double-click logic, passing the menu item as sender so that a grade cell opens
    ''' the grade-entry dialog instead of starting in-place editing. Column selection passes header
    ''' row -1 and row selection passes the name column.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.Click
        If oRMGrid.SelectedCells.Count > 0 Then
            If oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect Then
                oRMGrid_CellDoubleClick(EditToolStripMenuItem, New DataGridViewCellEventArgs(oRMGrid.SelectedCells(0).ColumnIndex, oRMGrid.SelectedCells(0).RowIndex))
            ElseIf oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect Then
                oRMGrid_CellDoubleClick(EditToolStripMenuItem, New DataGridViewCellEventArgs(oRMGrid.SelectedColumns(0).Index, -1))
            ElseIf oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                oRMGrid_CellDoubleClick(EditToolStripMenuItem, New DataGridViewCellEventArgs(0, oRMGrid.SelectedRows(0).Index))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts on a double-click according to the selection mode, unless the preceding mouse-down was
    ''' a sort or name-order click. Rows are dispatched by position relative to the two section
    ''' header rows, which works because sorting keeps the sections in order.
    ''' </summary>
    Private Sub oRMGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles oRMGrid.CellDoubleClick
        If (wasSortClick = False) Then
            If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect) Then
                ShowSessionInfo(e.ColumnIndex)
            ElseIf (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect) Then
                If (e.RowIndex > -1) AndAlso (e.RowIndex < oUnassigned.Index) Then
                    ShowParticipantInfo(e.RowIndex)
                ElseIf (e.RowIndex > oUnassigned.Index) AndAlso (e.RowIndex < oRemoved.Index) Then
                    ShowUnassignedInfo(e.RowIndex)
                ElseIf (e.RowIndex > oRemoved.Index) Then
                    ShowRemovedParticipantInfo(e.RowIndex)
                End If
            ElseIf (oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect) Then
                If (e.RowIndex > -1) AndAlso (e.RowIndex < oUnassigned.Index) Then
                    If sender Is EditToolStripMenuItem Then
                        ShowGradeInfo(e.ColumnIndex, e.RowIndex)
                    Else
                        ' Double-clicking a roster grade cell edits it in place; BeginEdit(True)
                        ' selects the cell's existing text.
                        oRMGrid.CurrentCell = oRMGrid.Rows(e.RowIndex).Cells(e.ColumnIndex)
                        oRMGrid.BeginEdit(True)
                    End If
                ElseIf (e.RowIndex > oUnassigned.Index) AndAlso (e.RowIndex < oRemoved.Index) Then
                    ShowUnassignedEntry(e.ColumnIndex, e.RowIndex)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter follows the double-click dispatch, except that a grade cell opens the grade-entry
    ''' dialog instead of editing in place.
    ''' </summary>
    Private Sub oRMGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles oRMGrid.KeyDown
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect) AndAlso (oRMGrid.SelectedRows.Count = 1) Then
            Dim row As DataGridViewRow = oRMGrid.SelectedRows(0)
            If (e.KeyCode = Keys.Enter) OrElse (e.KeyCode = Keys.Return) Then
                If (row.Index > -1) AndAlso (row.Index < oUnassigned.Index) Then
                    ShowParticipantInfo(row.Index)
                ElseIf (row.Index > oUnassigned.Index) AndAlso (row.Index < oRemoved.Index) Then
                    ShowUnassignedInfo(row.Index)
                ElseIf (row.Index > oRemoved.Index) Then
                    ShowRemovedParticipantInfo(row.Index)
                End If
            End If
        ElseIf (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect) AndAlso (oRMGrid.SelectedColumns.Count = 1) Then
            If (e.KeyCode = Keys.Enter) OrElse (e.KeyCode = Keys.Return) Then
                ShowSessionInfo(oRMGrid.SelectedColumns(0).Index)
            End If
        ElseIf (oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect) AndAlso (oRMGrid.SelectedCells.Count = 1) Then
            If (e.KeyCode = Keys.Enter) OrElse (e.KeyCode = Keys.Return) Then
                If (oRMGrid.SelectedCells(0).RowIndex > -1) AndAlso (oRMGrid.SelectedCells(0).RowIndex < oUnassigned.Index) Then
                    ShowGradeInfo(oRMGrid.SelectedCells(0).ColumnIndex, oRMGrid.SelectedCells(0).RowIndex)
                ElseIf (oRMGrid.SelectedCells(0).RowIndex > oUnassigned.Index) AndAlso (oRMGrid.SelectedCells(0).RowIndex < oRemoved.Index) Then
                    ShowUnassignedEntry(oRMGrid.SelectedCells(0).ColumnIndex, oRMGrid.SelectedCells(0).RowIndex)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each info dialog opens only when the current selection, in the right mode, still matches the
    ''' requested index.
    ''' </summary>
    Private Sub ShowParticipantInfo(index As Integer)
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect) AndAlso (oRMGrid.SelectedRows.Count = 1) AndAlso (oRMGrid.SelectedRows(0).Index = index) Then
            Dim infoForm As frmParticipantInfo = New frmParticipantInfo
            infoForm.ShowParticipant(oRMGrid.SelectedRows(0).Tag, _Course, Me)
            infoForm.ShowDialog()
        End If
    End Sub

    Private Sub ShowRemovedParticipantInfo(index As Integer)
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect) AndAlso (oRMGrid.SelectedRows.Count = 1) AndAlso (oRMGrid.SelectedRows(0).Index = index) Then
            Dim infoForm As frmRemovedParticipantInfo = New frmRemovedParticipantInfo
            infoForm.ShowParticipant(oRMGrid.SelectedRows(0).Tag, _Course, Me)
            infoForm.ShowDialog()
        End If
    End Sub

    Private Sub ShowUnassignedInfo(index As Integer)
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect) AndAlso (oRMGrid.SelectedRows.Count = 1) AndAlso (oRMGrid.SelectedRows(0).Index = index) Then
            Dim infoForm As frmUnassignedInfo = New frmUnassignedInfo
            infoForm.ShowUnassigned(oRMGrid.SelectedRows(0).Tag, _Course, Me)
            infoForm.ShowDialog()
        End If
    End Sub

    Private Sub ShowSessionInfo(index As Integer)
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect) AndAlso (oRMGrid.SelectedColumns.Count = 1) AndAlso (oRMGrid.SelectedColumns(0).Index = index) AndAlso (oRMGrid.SelectedColumns(0).Tag IsNot Nothing) Then
            Dim infoForm As frmSessionInfo = New frmSessionInfo
            infoForm.ShowSession(oRMGrid.SelectedColumns(0).Tag, _Course, Me)
            infoForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Also requires the selected cell to hold a grade entry.
    ''' </summary>
    Friend Sub ShowGradeInfo(columnIndex As Integer, rowIndex As Integer)
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect) AndAlso (oRMGrid.SelectedCells.Count = 1) AndAlso (oRMGrid.SelectedCells(0).ColumnIndex = columnIndex) AndAlso (oRMGrid.SelectedCells(0).RowIndex = rowIndex) AndAlso (oRMGrid.SelectedCells(0).Tag IsNot Nothing) Then
            Dim infoForm As frmGradeEntryInfo = New frmGradeEntryInfo
            infoForm.ShowGrade(oRMGrid.SelectedCells(0).Tag, _Course, Me)
            infoForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows the unassigned entry. The dialog can name a grid cell to show next, which then opens
    ''' in the grade-entry dialog when it is the selected cell.
    ''' </summary>
    Private Sub ShowUnassignedEntry(columnIndex As Integer, rowIndex As Integer)
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect) AndAlso (oRMGrid.SelectedCells.Count = 1) AndAlso (oRMGrid.SelectedCells(0).ColumnIndex = columnIndex) AndAlso (oRMGrid.SelectedCells(0).RowIndex = rowIndex) Then
            Dim infoForm As frmUnassignedEntryInfo = New frmUnassignedEntryInfo
            infoForm.ShowGrade(oRMGrid.SelectedCells(0).Tag, _Course, Me)
            infoForm.ShowDialog()
            If (infoForm.showCell IsNot Nothing) Then
                ShowGradeInfo(infoForm.showCell.ColumnIndex, infoForm.showCell.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new benchmark is applied only on OK, with an empty value taken as 0, and then the
    ''' benchmark cells are refreshed.
    ''' </summary>
    Private Sub btnBenchmark_Click(sender As Object, e As EventArgs) Handles btnBenchmark.Click
        Dim Frm As New frmBenchmark
        Frm.txtBenchmark.Text = _Course.Benchmark
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _Course.Benchmark = Frm.txtBenchmark.Value.GetValueOrDefault()
            BenchmarkChanged()
        End If

    End Sub

    ''' <summary>
    ''' The dialog returns the ranges to store, and the scale cells are derived again.
    ''' </summary>
    Private Sub btnPerformanceScale_Click(sender As Object, e As EventArgs) Handles btnPerformanceScale.Click
        Dim Frm As New frmPerformanceScale
        _Course.Ranges = Frm.Display(_Course.Ranges)
        BenchmarkChanged()

    End Sub

    ''' <summary>
    ''' The threshold is a fraction on the course but a percentage in the dialog, so 0.75 shows as
    ''' 75 and an entered 75 is stored as 0.75. Empty inputs become 0.
    ''' </summary>
    Private Sub btnParticipationPoints_Click(sender As Object, e As EventArgs) Handles btnParticipationPoints.Click
        Dim Frm As New frmParticipation
        Frm.txtPoints.Text = _Course.DefParticipationPoints
        Frm.txtThreshold.Text = _Course.DefParticipationThreshold * 100
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _Course.DefParticipationPoints = Frm.txtPoints.Value.GetValueOrDefault()
            _Course.DefParticipationThreshold = Frm.txtThreshold.Value.GetValueOrDefault() / 100
        End If
    End Sub

    ''' <summary>
    ''' TryCast gives Nothing for editors that aren't text boxes, which also unhooks the handlers
    ''' from the previous editor.
    ''' </summary>
    Private Sub oRMGrid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles oRMGrid.EditingControlShowing
        oCellEditor = TryCast(e.Control, TextBox)
    End Sub

    ''' <summary>
    ''' Lets through only numeric input between -1,000,000 and 1,000,000; keys that are not filtered
    ''' go to the form's OnKeyPress.
    ''' </summary>
    Private Sub oCellEditor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles oCellEditor.KeyPress
        e.Handled = TTUI.TTNumericBox.NumbersOnly(oCellEditor, e.KeyChar, -1000000, 1000000, True)
        If (Not e.Handled) Then
            MyBase.OnKeyPress(e)
        End If
    End Sub

    ''' <summary>
    ''' When the editor loses focus, a number is rewritten in its parsed form and anything else is
    ''' cleared; RecordPoints treats empty text as removing the override.
    ''' </summary>
    Private Sub oCellEditor_LostFocus(sender As Object, e As EventArgs) Handles oCellEditor.LostFocus
        Dim parsed As Double
        If (Double.TryParse(oCellEditor.Text, parsed)) Then
            oCellEditor.Text = parsed
        Else
            oCellEditor.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Records a committed value, skipping header rows, the "-" and "*" placeholders, and any write
    ''' made while the watcher is off during ShowCourse.
    ''' </summary>
    Private Sub oRMGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles oRMGrid.CellValueChanged
        If (e.RowIndex >= 0) Then
            Dim cell As DataGridViewCell = oRMGrid(e.ColumnIndex, e.RowIndex)
            If (cell.Value Is Nothing) OrElse ((cell.Value.ToString() <> "-") AndAlso (cell.Value.ToString() <> "*")) Then
                If (gradeChangeWatcher.Enabled) Then
                    RecordPoints(cell)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns an edited cell value into a grade-entry change and writes the entry's resulting value
    ''' back into the cell. A cell with no grade entry only refreshes its row's totals. In
    ''' participation cells, empty text clears the override and a number different from the current
    ''' points sets one. In score cells, "-", DBNull or empty text clears the override and a
    ''' different number sets one. Each path recalculates totals and repaints the session's headers.
    ''' </summary>
    Private Sub RecordPoints(oCell As DataGridViewCell)
        If (oCell.Tag Is Nothing) Then
            If (oCell.OwningRow.Tag IsNot Nothing) Then
                UpdateParticipantTotals(oCell.OwningRow)
            End If
        Else
            Dim oGradeEntry As TTGradeEntry
            If oCell.OwningColumn.Name.StartsWith("sa") Then
                oGradeEntry = oCell.Tag
                Try
                    ' An empty participation edit arrives with value type Object; clearing it
                    ' restores the computed points.
                    If oCell.ValueType.Name = "Object" AndAlso CType(oCell.Value, String) = "" Then
                        oGradeEntry.UnsetOverrideParticipationPoints()
                        oCell.Value = oGradeEntry.ParticipationPoints
                    End If
                    ' Value types other than Double or Object fall through to the fallback below.
                    If (oCell.ValueType Is (0R).GetType) OrElse oCell.ValueType.Name = "Object" Then
                        Dim value As Double = CType(oCell.Value, Double)
                        If value <> oGradeEntry.ParticipationPoints Then
                            oGradeEntry.OverrideParticipationPoints(value)
                            oCell.Value = oGradeEntry.ParticipationPoints
                        Else
                            oCell.Value = oGradeEntry.ParticipationPoints
                        End If
                        UpdateParticipantTotals(oCell.OwningRow)
                        ShowSessionHeaders(oGradeEntry.Parent)
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                ' Fallback when the value couldn't be applied: a device-only entry shows "-" and
                ' any other shows its current points.
                If (oGradeEntry.ParticipantID = "") Then
                    If oCell.Value <> "-" Then
                        oCell.Value = "-"
                    End If
                Else
                    oCell.Value = oGradeEntry.ParticipationPoints
                End If
                UpdateParticipantTotals(oCell.OwningRow)
                ShowSessionHeaders(oGradeEntry.Parent)
                Exit Sub
            Else
                oGradeEntry = oCell.Tag
                ' A cleared score shows "-" for an entry with no device, otherwise the device's
                ' computed score.
                If IsDBNull(oCell.Value) OrElse (CType(oCell.Value, String) = "-") Then
                    oGradeEntry.UnsetPointOverride()
                    If (oGradeEntry.AssignedDevice = "") Then
                        oCell.Value = "-"
                    Else
                        oCell.Value = oGradeEntry.Score
                    End If
                ElseIf (CType(oCell.Value, String) = "") Then
                    oGradeEntry.UnsetPointOverride()
                    If (oGradeEntry.AssignedDevice = "") Then
                        oCell.Value = "-"
                    Else
                        oCell.Value = oGradeEntry.Score
                    End If
                Else
                    Try
                        ' A value equal to the score isn't stored, except 0 for an entry with no
                        ' device, which is still recorded as an override. A value that doesn't
                        ' convert restores the previous display.
                        If oCell.Value <> oGradeEntry.Score OrElse (oCell.Value = 0 AndAlso String.IsNullOrEmpty(oGradeEntry.AssignedDevice)) Then
                            oGradeEntry.SetPointOverride(CType(oCell.Value, Double))
                            oCell.Value = oGradeEntry.Score
                        End If
                    Catch ex As Exception
                        If (oGradeEntry.AssignedDevice = "") Then
                            oCell.Value = "-"
                        Else
                            oCell.Value = oGradeEntry.Score
                        End If
                    End Try
                End If
                UpdateParticipantTotals(oCell.OwningRow)
                ShowSessionHeaders(oGradeEntry.Parent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancels the edit menu on section header rows and on columns that have no session.
    ''' </summary>
    Private Sub cmnuEdit_Opening(sender As Object, e As CancelEventArgs) Handles cmnuEdit.Opening
        If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect) AndAlso (oRMGrid.SelectedRows.Count = 1) Then
            If (oRMGrid.SelectedRows(0).Tag Is Nothing) Then
                e.Cancel = True
            End If
        ElseIf (oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect) AndAlso (oRMGrid.SelectedCells.Count = 1) Then
            If (oRMGrid.SelectedCells(0).OwningRow.Tag Is Nothing) Then
                e.Cancel = True
            End If
        ElseIf (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect) AndAlso (oRMGrid.SelectedColumns.Count = 1) Then
            If (oRMGrid.SelectedColumns(0).Tag Is Nothing) Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the course label clear of the button panel with equal side margins; for example, a
    ''' label at left 10 and buttons at 500 give a width of 480.
    ''' </summary>
    Private Sub pnlButtons_LocationChanged(sender As Object, e As EventArgs) Handles pnlButtons.LocationChanged
        lblCourse.Width = pnlButtons.Left - (lblCourse.Left * 2)
    End Sub

    ''' <summary>
    ''' Toggles the name order, rewrites participant name cells and re-sorts when the name column is
    ''' the current sort, keeping its direction. It then repaints the name header so its label and
    ''' measured width update.
    ''' </summary>
    Private Sub FlipNameDisplay()
        Common.g_oSettings.FlipNameDisplay = Not Common.g_oSettings.FlipNameDisplay
        For Each oRow As DataGridViewRow In oRMGrid.Rows
            Dim p = TryCast(oRow.Tag, TTParticipant)
            If (p IsNot Nothing) Then
                SetNameColumn(p, oRow)
            End If
        Next

        If (lastSortColumn Is oRMGrid.Columns("colName")) Then

            If (Not lastSortAscending) Then
                oRMGrid.Sort(lastSortColumn, ListSortDirection.Descending)
            Else
                oRMGrid.Sort(lastSortColumn, ListSortDirection.Ascending)
            End If
        End If
        oRMGrid.InvalidateCell(0, -1)
    End Sub
End Class
End Namespace
