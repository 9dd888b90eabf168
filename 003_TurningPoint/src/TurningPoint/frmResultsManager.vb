#Region "Imports"

Imports System.Drawing.Drawing2D
Imports Turning
Imports Lorvonia.Repository
Imports Repository = Lorvonia.Repository


#End Region

Namespace TurningPoint
Friend Class frmResultsManager
    Implements TTUI.iTTPhoenixChild

#Region "Members"
    ''' <summary>
    ''' Course being displayed, set by ShowCourse; the methods that read it assume ShowCourse has
    ''' already run at least once.
    ''' </summary>
    Friend _Course As Repository.TTCourse

#Region "Form Player"
    ''' <summary>
    ''' Text box of the cell currently being edited, captured in oRMGrid_EditingControlShowing so
    ''' its KeyPress and LostFocus handlers attach to whichever editor is active.
    ''' </summary>
    Dim WithEvents oCellEditor As TextBox
    ''' <summary>
    ''' False until the first SelectionChanged event; that first event only clears the selection, so
    ''' the grid opens with nothing selected.
    ''' </summary>
    Dim _firstSelection As Boolean = False

#End Region
    ''' <summary>
    ''' Session whose score column gets selected when the form next becomes visible; set by
    ''' ShowCourse and cleared after use in frmResultsManager_VisibleChanged.
    ''' </summary>
    Private originSession As Turning.TTSessionLibrary.TTSessionMetaData = Nothing

#Region "Colors"
    ''' <summary>
    ''' Background for both columns of an excluded session; UpdateSession sets it back to white when
    ''' the exclusion is lifted.
    ''' </summary>
    Private kExcludedColor As Color = Color.LightGray
    ''' <summary>
    ''' Background of read-only columns created through AddColumn, which are the total columns.
    ''' </summary>
    Private kTotalColor As Color = Color.FromArgb(242, 241, 224)
    ''' <summary>
    ''' Background of the two section header rows (unassigned devices and removed participants),
    ''' drawn with white bold text; kSectionHighlightColor replaces it while such a row is selected.
    ''' </summary>
    Private kSectionColor As Color = Color.FromArgb(255, 30, 30, 30)
    Private kSectionHighlightColor As Color = Color.Black
    Private kNameColor As Color = Color.FromArgb(242, 241, 224)
    ''' <summary>
    ''' Selection background for every cell, applied in ShowCourse.
    ''' </summary>
    Private kHightLightColor As Color = Color.FromArgb(251, 219, 192)
    ''' <summary>
    ''' Benchmark cell background when performance is at or above the course benchmark;
    ''' kNegativeColor covers results below it and masked totals.
    ''' </summary>
    Private kPositiveColor As Color = Color.LightGreen
    Private kNegativeColor As Color = Color.Salmon
#End Region
    ''' <summary>
    ''' Maps a participant ID to its row; device-only participants, whose ID is empty, are keyed by
    ''' AssignedDeviceID instead. SortedList.Add throws on a duplicate key, so one key can never
    ''' have two rows.
    ''' </summary>
    Friend oRowLookup As New SortedList(Of String, DataGridViewRow)
    ''' <summary>
    ''' Maps a session's RepositoryGUID to its score column ("s"n).
    ''' </summary>
    Private oColumnLookup As New SortedList(Of Guid, DataGridViewColumn)
    ''' <summary>
    ''' Maps a session's RepositoryGUID to its participation column ("sa"n); it is filled in the
    ''' same loop as oColumnLookup, one entry per session.
    ''' </summary>
    Private oColumnLookup_Att As New SortedList(Of Guid, DataGridViewColumn)
    ''' <summary>
    ''' Header row of the unassigned device section, created in ShowCourse and visible only while
    ''' the course has unassigned devices.
    ''' </summary>
    Private oUnassigned As DataGridViewRow
    ''' <summary>
    ''' Auto-scaling factor stored by ScaleControl, (1,1) until scaling happens; column widths and
    ''' the size of the status dot are multiplied by it.
    ''' </summary>
    Private ScaleFactor As New SizeF(1, 1)
    ''' <summary>
    ''' Session whose column is selected. SessionSelected sets it and every SelectionChanged resets
    ''' it first, so it is Nothing unless a single session column is selected. It is passed to the
    ''' session export and grade upload dialogs.
    ''' </summary>
    Private oSelectedSession As Turning.TTSessionLibrary.TTSessionMetaData = Nothing
    ''' <summary>
    ''' Which point total column (participation, performance or total) is selected as a whole
    ''' column, or None; it is passed on to grade upload.
    ''' </summary>
    Private totalColumnSelected As Lorvonia.Repository.GradebookServer.TotalColumnEnum = Lorvonia.Repository.GradebookServer.TotalColumnEnum.None
    ''' <summary>
    ''' True when the course's unlicensed roster count fits within the account's seat count. In that
    ''' case UpdateParticipantTotals shows totals on every row instead of masking unlicensed
    ''' participants with '*'.
    ''' </summary>
    Private showAllParticipantTotals As Boolean = False

#End Region


#Region "iStateParent"
    Public Event CloseMe() Implements TTUI.iTTPhoenixChild.CloseMe
    Public Event ShowAltForm(newForm As Form) Implements TTUI.iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(newForm As Form) Implements TTUI.iTTPhoenixChild.ShowSubForm
    Public Event StatusChange(StateChange As TTUI.iTTPhoenixChild.eTTStateType, text As String) Implements TTUI.iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' Raises events when watched grade entries change. Only entries that AddParticipant registers
    ''' for live rows are watched, and watching is switched off while ShowCourse rebuilds the grid.
    ''' </summary>
    Public WithEvents gradeChangeWatcher As New GradeChangeWatcher

    ''' <summary>
    ''' Called by WinForms auto-scaling. The header height grows by the horizontal factor, and the
    ''' factor is stored because columns created later by AddColumn and ShowCourse read it for their
    ''' widths.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        oRMGrid.ColumnHeadersHeight *= factor.Width
        ScaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

#End Region

#Region "iResultsManager"

    ''' <summary>
    ''' Applies the pane's check boxes to the total columns and the per-session columns, and copies
    ''' each choice into the shared settings. Per-session columns keep their current visibility
    ''' while their check box is indeterminate. Afterwards the selection is moved off any column or
    ''' cell that has just become hidden.
    ''' </summary>
    Public Sub UpdateColumnsShown()
        oRMGrid.Columns("colParticipation").Visible = oRMPane.chkParticipation.Checked
        oRMGrid.Columns("colPerformance").Visible = oRMPane.chkPerformance.Checked
        oRMGrid.Columns("colParticipationPossible").Visible = oRMPane.chkParticipationPossible.Checked
        oRMGrid.Columns("colPerformancePossible").Visible = oRMPane.chkPerformancePossible.Checked
        oRMGrid.Columns("colBenchmark").Visible = oRMPane.chkBenchmark.Checked
        oRMGrid.Columns("colIndex").Visible = oRMPane.chkPerformance.Checked
        oRMGrid.Columns("colPossible").Visible = oRMPane.chkPossible.Checked
        oRMGrid.Columns("colIndex").Visible = oRMPane.chkPerformanceIndex.Checked

        Common.g_oSettings.ShowParticipationColumn = oRMPane.chkParticipation.Checked
        Common.g_oSettings.ShowPerformanceColumn = oRMPane.chkPerformance.Checked
        Common.g_oSettings.ShowParticipationPossibleColumn = oRMPane.chkParticipationPossible.Checked
        Common.g_oSettings.ShowPerformancePossibleColumn = oRMPane.chkPerformancePossible.Checked
        Common.g_oSettings.ShowParticipationColumnPerSession = oRMPane.chkParticipationPerSession.Checked
        Common.g_oSettings.ShowPerformanceColumnPerSession = oRMPane.chkPerformancePerSession.Checked
        Common.g_oSettings.ShowPossibleColumn = oRMPane.chkPossible.Checked
        Common.g_oSettings.ShowBenchmarkColumns = oRMPane.chkBenchmark.Checked
        Common.g_oSettings.ShowPerformanceIndexColumn = oRMPane.chkPerformanceIndex.Checked

        Dim i As Integer

        ' Starts at 1 to skip colName. Participation columns ("sa"n) are tested first because
        ' their names also start with "s". The total columns start with "col" and match neither
        ' test.
        For i = 1 To oRMGrid.Columns.Count - 5
            If oRMGrid.Columns(i).Name.StartsWith("sa") Then
                If oRMPane.chkParticipationPerSession.CheckState <> CheckState.Indeterminate Then
                    oRMGrid.Columns(i).Visible = oRMPane.chkParticipationPerSession.Checked
                End If
            ElseIf oRMGrid.Columns(i).Name.StartsWith("s") Then
                If oRMPane.chkPerformancePerSession.CheckState <> CheckState.Indeterminate Then
                    oRMGrid.Columns(i).Visible = oRMPane.chkPerformancePerSession.Checked
                End If
            End If
        Next

        ' A selected column that is now hidden is replaced by selecting colName.
        If oRMGrid.SelectedColumns.Count > 0 Then
            If oRMGrid.SelectedColumns(0).Visible = False Then
                oRMGrid.Columns(0).Selected = True
            End If
        ElseIf oRMGrid.SelectedRows.Count = 0 AndAlso oRMGrid.SelectedCells.Count > 0 Then
            ' Adjust selections to be on a visible column or row
            If oRMGrid.SelectedCells(0).Visible = False Then
                ' A selected cell that is now hidden is replaced by selecting its whole row,
                ' switching to row selection first.
                Dim row As Integer = oRMGrid.SelectedCells(0).RowIndex
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                oRMGrid.Rows(row).Selected = True
            End If
        End If
        oRMGrid.Refresh()
        ' Lowering and then restoring the offset leaves the scroll position the same while making
        ' the grid apply it again after columns were shown or hidden.
        If oRMGrid.HorizontalScrollingOffset > 1 Then
            oRMGrid.HorizontalScrollingOffset -= 1
            oRMGrid.HorizontalScrollingOffset += 1
        End If
    End Sub


    ''' <summary>
    ''' Saves the course and its info and stops the watcher before the host closes this child. It
    ''' never refuses the close and always returns True.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements TTUI.iTTPhoenixChild.RequestClose
        _Course.SaveAll()
        _Course.UpdateInfo()

        gradeChangeWatcher.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Copies another results manager's selection into this grid. Rows are matched through
    ''' oRowLookup by participant ID, falling back to device ID for device-only rows, and columns
    ''' are matched by name, so both grids must use the same column names. The selection mode is
    ''' switched first so the grid accepts a row, column or single-cell selection. If no row
    ''' matches, nothing is selected.
    ''' </summary>
    Public Sub CopySelection(ByVal rm As frmResultsManager2)
        If rm.oRMGrid.SelectedRows.Count = 1 Then
            'Something is selected, and it was a row.
            Dim selected As DataGridViewCell = rm.oRMGrid.SelectedCells(0)
            Dim newRow As DataGridViewRow = Nothing
            If oRowLookup.ContainsKey(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).ID) Then
                newRow = oRowLookup(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).ID)
            ElseIf oRowLookup.ContainsKey(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).AssignedDeviceID) Then
                newRow = oRowLookup(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).AssignedDeviceID)
            End If
            If newRow IsNot Nothing Then
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                newRow.Selected = True
            End If
        ElseIf rm.oRMGrid.SelectedColumns.Count = 1 Then
            'A column is selected.
            oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
            oRMGrid.Columns(rm.oRMGrid.SelectedColumns(0).Name).Selected = True
        ElseIf rm.oRMGrid.SelectedCells.Count = 1 Then
            'Individual cell was selected.
            Dim selected As DataGridViewCell = rm.oRMGrid.SelectedCells(0)
            Dim newRow As DataGridViewRow = Nothing
            If oRowLookup.ContainsKey(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).ID) Then
                newRow = oRowLookup(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).ID)
            ElseIf oRowLookup.ContainsKey(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).AssignedDeviceID) Then
                newRow = oRowLookup(CType(selected.OwningRow.Tag, Turning.TTSessionLibrary.TTParticipant).AssignedDeviceID)
            End If
            If newRow IsNot Nothing Then
                oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                newRow.Cells(selected.OwningColumn.Name).Selected = True
            End If
        End If
    End Sub

#End Region

#Region "iTTState"
    Public Sub StateChange(StateChange As TTUI.iTTPhoenixChild.eTTStateType) Implements TTUI.iTTPhoenixChild.StateChange
    End Sub
#End Region

#Region "oDirector"

#Region "Set views and state"
    ''' <summary>
    ''' An empty grade cell shows only the course-level header figures.
    ''' </summary>
    Private Sub EmptyGradeEntrySelected(oParticipant As Turning.TTSessionLibrary.TTParticipant, oSession As Turning.TTSessionLibrary.TTSessionMetaData)
        ShowCourseHeaders()
    End Sub

    ''' <summary>
    ''' Header figures come from the session stored in the selected cell's column Tag, while the
    ''' pane shows the grade entry itself.
    ''' </summary>
    Private Sub GradeEntrySelected(oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry)
        ShowSessionHeaders(CType(oRMGrid.SelectedCells(0).OwningColumn.Tag, Turning.TTSessionLibrary.TTSessionMetaData))
        oRMPane.ShowGradeEntry(oGradeEntry)
    End Sub

    ''' <summary>
    ''' Device-only participants in the course's unassigned list get the device view in the pane and
    ''' everyone else gets the participant view. In both cases the headers go back to course
    ''' figures.
    ''' </summary>
    Private Sub ParticipantSelected(ByVal oParticipant As Turning.TTSessionLibrary.TTParticipant)
        If oParticipant.Parent Is _Course.Unassigned Then
            oRMPane.ShowUnassignedDevice(oParticipant)
        Else
            oRMPane.ShowParticipant(oParticipant)
        End If
        ShowCourseHeaders()
    End Sub

    ''' <summary>
    ''' Removes a participant's row and lookup entry, trying the ID first and then the device ID; if
    ''' neither is a key, nothing is removed. The delete-all button then follows whether any removed
    ''' participants remain.
    ''' </summary>
    Public Sub RemoveParticipant(oParticipant As Turning.TTSessionLibrary.TTParticipant)
        Dim oRow As DataGridViewRow
        If oRowLookup.ContainsKey(oParticipant.ID) Then
            oRow = oRowLookup(oParticipant.ID)
            oRMGrid.Rows.Remove(oRow)
            oRowLookup.Remove(oParticipant.ID)
        ElseIf oRowLookup.ContainsKey(oParticipant.AssignedDeviceID) Then
            oRow = oRowLookup(oParticipant.AssignedDeviceID)
            oRMGrid.Rows.Remove(oRow)
            oRowLookup.Remove(oParticipant.AssignedDeviceID)
        End If
        If _Course.RemovedList.Count > 0 Then
            btnDeleteAll.Enabled = True
        Else
            btnDeleteAll.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the header labels from one session. The session's AverageScore is a fraction and is
    ''' shown multiplied by 100, so 0.756 becomes 75.60, while ShowCourseHeaders shows the course
    ''' average unscaled. Manual sessions hide the question count, and their participant count is
    ''' the whole roster rather than the number of active responders.
    ''' </summary>
    Private Sub ShowSessionHeaders(oSession As Turning.TTSessionLibrary.TTSessionMetaData)
        'Update Header information
        lblDateCreated.Text = Common.DisplayString(My.Resources.Localization.DateCreatedX, oSession.DateCreated.ToShortDateString)
        lblMaxPoints.Text = Common.DisplayString(My.Resources.Localization.MaxiumumPointsX, oSession.TotalPoints)
        If oSession.SessionType = Turning.TTSessionLibrary.TTSessionType.Manual Then
            lblMainCount.Visible = False
        Else
            lblMainCount.Visible = True
            lblMainCount.Text = Common.DisplayString(My.Resources.Localization.NumQuestionsX, oSession.QuestionCount)
        End If
        lblAvgScore.Text = Common.DisplayString(My.Resources.Localization.AverageScoreX, FormatNumber(oSession.AverageScore * 100, 2))
        If Not oSession.IsManual Then
            lblParticipants.Text = Common.DisplayString(My.Resources.Localization.NumRespondersX, oSession.ActiveParticipantsCount)
        Else
            lblParticipants.Text = Common.DisplayString(My.Resources.Localization.NumParticipantsX, _Course.MasterList.Count)
        End If
        lblSession.Text = oSession.Name
    End Sub

    ''' <summary>
    ''' Remembers the session for export and grade posting, then shows its headers and its pane
    ''' view.
    ''' </summary>
    Public Sub SessionSelected(oSession As Turning.TTSessionLibrary.TTSessionMetaData)
        oSelectedSession = oSession
        ShowSessionHeaders(oSession)
        oRMPane.ShowSession(oSession)
    End Sub

    ''' <summary>
    ''' Shows course-level header figures. The count label is shown again here because
    ''' ShowSessionHeaders hides it for manual sessions.
    ''' </summary>
    Private Sub ShowCourseHeaders()
        'Update Header information
        lblDateCreated.Text = Common.DisplayString(My.Resources.Localization.DateCreatedX, _Course.DateCreated.ToShortDateString)
        lblMaxPoints.Text = Common.DisplayString(My.Resources.Localization.MaxiumumPointsX, _Course.TotalPoints)
        lblMainCount.Text = Common.DisplayString(My.Resources.Localization.NumColumnsX, _Course.SessionCount)
        lblAvgScore.Text = Common.DisplayString(My.Resources.Localization.AverageScoreX, FormatNumber(_Course.AverageScore, 2))
        lblParticipants.Text = Common.DisplayString(My.Resources.Localization.NumParticipantsX, _Course.MasterList.Count)
        lblMainCount.Visible = True
    End Sub

    Private Sub CourseSelected()
        ShowCourseHeaders()
        oRMPane.ShowCourse(_Course)
    End Sub

#End Region

#Region "Create and Populate Data Table"

    ''' <summary>
    ''' Adds a text column and styles it. A width of 0 means the default, 100 pixels times the
    ''' horizontal scale factor. Read-only columns get the totals background and a centred header.
    ''' Sorting is programmatic, so rows are only sorted by the oRMGrid.Sort calls in ShowCourse and
    ''' oRMGrid_CellMouseDown. oTag holds session metadata for session columns and is Nothing for
    ''' totals; SelectionChanged and CellPainting use that to tell the two apart.
    ''' </summary>
    Private Function AddColumn(ByVal ColumnName As String, ByVal ColumnHeader As String, ByVal Align As DataGridViewContentAlignment, Optional colWidth As Integer = 0, Optional bReadOnly As Boolean = True, Optional oTag As Object = Nothing) As DataGridViewColumn

        If colWidth = 0 Then colWidth = CInt(ScaleFactor.Width * 100)

        oRMGrid.Columns.Add(ColumnName, ColumnHeader)
        Dim oColumn As DataGridViewColumn = oRMGrid.Columns(ColumnName)

        oColumn.SortMode = DataGridViewColumnSortMode.Programmatic
        oColumn.ReadOnly = bReadOnly
        If bReadOnly Then
            oColumn.DefaultCellStyle.BackColor = kTotalColor
            oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End If
        oColumn.Width = colWidth
        oColumn.DefaultCellStyle.Alignment = Align
        oColumn.DefaultCellStyle.Padding = New Padding(8, 1, 8, 1)
        oColumn.Tag = oTag
        Return oColumn

    End Function

    ''' <summary>
    ''' Refreshes an existing row for a participant: its tag, name, both cells of each session, and
    ''' then its totals. Unlike AddParticipant, it adds a lookup key only when the key is missing
    ''' and never creates grade entries.
    ''' </summary>
    Private Sub UpdateRow(ByVal oParticipant As Turning.TTSessionLibrary.TTParticipant, ByVal oRow As DataGridViewRow)

        Dim oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry
        Dim i As Integer
        Dim sName As String

        oRow.Tag = oParticipant

        ' A device-only row (empty ID) shows its device ID, followed by a display name in
        ' parentheses when the master list holds a participant under that device ID.
        If oParticipant.ID <> "" Then
            If Not oRowLookup.ContainsKey(oParticipant.ID) Then oRowLookup.Add(oParticipant.ID, oRow)
            oRow.Cells("colName").Value = oParticipant.DisplayName
        Else
            sName = oParticipant.AssignedDeviceID
            If _Course.MasterList.Participants(oParticipant.AssignedDeviceID) IsNot Nothing Then _
                sName &= " (" & _Course.MasterList.Participants(oParticipant.AssignedDeviceID).DisplayName & ")"
            oRow.Cells("colName").Value = sName
        End If

        i = 0
        ' Sessions are numbered from 1 in course order, matching the s/sa column names ShowCourse
        ' created, so the session list must not change between ShowCourse and this call.
        For Each oSession In _Course.Sessions
            i += 1
            If oParticipant.ID <> "" Then
                oGradeEntry = oSession.GradeEntry(oParticipant.ID)
            Else
                oGradeEntry = oSession.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If

            'Store grade entries in the tag of perfomance and participant cell for fast lookup.  Used on
            'when sorting the table rows which can have many requests per grade entry when a user clicks on a column
            oRow.Cells("s" & i).Tag = oGradeEntry
            oRow.Cells("sa" & i).Tag = oGradeEntry
            UpdateGradeEntryCells(oGradeEntry, oRow.Cells("s" & i), oRow.Cells("sa" & i))
        Next
        UpdateParticipantTotals(oRow)
    End Sub

    ''' <summary>
    ''' Chooses what a session's score cell and participation cell show. With no entry, both show
    ''' '-'; with a hidden grade, both show '*'; in both cases the cells become read-only. An entry
    ''' without an assigned device shows its score only when overridden (otherwise '-') and its
    ''' participation only when overridden (otherwise 0). An entry with a device but no participant
    ''' shows its score and '-' for participation, and one with both shows score and participation
    ''' points.
    ''' </summary>
    Private Sub UpdateGradeEntryCells(oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry, sessionCell As DataGridViewCell, metadataCell As DataGridViewCell)
        If oGradeEntry Is Nothing Then
            sessionCell.ReadOnly = True
            metadataCell.ReadOnly = True
            ' The value type is switched to String so the cell holds placeholder text rather than
            ' a number; CellValueChanged, RecordPoints and SortCompare all test for these
            ' placeholders.
            sessionCell.ValueType = "-".GetType
            sessionCell.Value = "-"
            metadataCell.ValueType = "-".GetType
            metadataCell.Value = "-"
        ElseIf Not oGradeEntry.DoShowGrade Then
            sessionCell.ReadOnly = True
            metadataCell.ReadOnly = True
            sessionCell.ValueType = "*".GetType
            sessionCell.Value = "*"
            metadataCell.ValueType = "*".GetType
            metadataCell.Value = "*"
        ElseIf oGradeEntry.AssignedDevice = "" Then
            'Remote/Attached to 
            'No assigned device
            'if there is an override score, and if ParticipationPoints has been set
            'to 0 due a session going from remote to attached
            If oGradeEntry.IsOverriden Then
                sessionCell.Value = oGradeEntry.Score
            Else
                sessionCell.ValueType = "-".GetType
                sessionCell.Value = "-"
            End If
            If (oGradeEntry.IsParticipationOverriden) Then
                metadataCell.Value = oGradeEntry.ParticipationPoints
            Else
                metadataCell.Value = 0
            End If
        ElseIf oGradeEntry.ParticipantID = "" Then
            'Remote
            'Unassigned
            sessionCell.Value = oGradeEntry.Score
            metadataCell.ValueType = "-".GetType
            metadataCell.Value = "-"
        Else
            ' Remote/Attached to 
            ' Assigned to something
            sessionCell.Value = oGradeEntry.Score
            metadataCell.Value = oGradeEntry.ParticipationPoints
        End If
    End Sub

    ''' <summary>
    ''' Adds a row for a participant at Position, or at the end when Position is out of range
    ''' (including the default -1), and registers it in oRowLookup under its ID or device ID; a key
    ''' already present makes Add throw. Live rows register their entries with the watcher and get
    ''' totals. Other rows, meaning unassigned devices and removed participants, are greyed out and
    ''' read-only and get no totals. Returns the new row.
    ''' </summary>
    Friend Function AddParticipant(ByVal oParticipant As Turning.TTSessionLibrary.TTParticipant, ByVal IsLive As Boolean, Optional Position As Integer = -1) As DataGridViewRow

        Dim oRow As DataGridViewRow
        Dim oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry
        Dim i As Integer
        Dim sName As String
        Dim iPoints As Double = 0
        Dim iParticipationPoints As Double = 0

        If Position < 0 OrElse Position >= oRMGrid.Rows.Count Then
            oRMGrid.Rows.Add()
            oRow = oRMGrid.Rows(oRMGrid.Rows.Count - 1)
        Else
            oRMGrid.Rows.Insert(Position, 1)
            oRow = oRMGrid.Rows(Position)
        End If

        oRow.Tag = oParticipant

        If oParticipant.ID <> "" Then
            oRowLookup.Add(oParticipant.ID, oRow)
            oRow.Cells("colName").Value = oParticipant.DisplayName
        Else
            oRowLookup.Add(oParticipant.AssignedDeviceID, oRow)
            sName = oParticipant.AssignedDeviceID
            If _Course.MasterList.Participants(oParticipant.AssignedDeviceID) IsNot Nothing Then _
                sName &= " (" & _Course.MasterList.Participants(oParticipant.AssignedDeviceID).DisplayName & ")"
            oRow.Cells("colName").Value = sName
        End If

        'Add Session data
        i = 0
        For Each oSession In _Course.Sessions
            i += 1
            If oParticipant.ID <> "" Then
                oGradeEntry = oSession.GradeEntry(oParticipant.ID)
                If oGradeEntry Is Nothing Then
                    ' A missing entry is created only for roster participants; removed
                    ' participants keep '-' in that session's cells.
                    If oParticipant.Parent Is _Course.MasterList Then
                        ' wasDirty holds IsDirty from before the entry was added. If the session
                        ' was not dirty, MakeClean restores that, so creating the missing entry
                        ' alone doesn't mark the session for saving.
                        Dim wasDirty As Boolean = oSession.IsDirty
                        ' wasDirty holds IsDirty from before the entry was added. If the session
                        ' was not dirty, MakeClean restores that, so creating the missing entry
                        ' alone doesn't mark the session for saving.
                        oGradeEntry = oSession.AddGradeEntry(oParticipant)
                        If Not wasDirty Then oSession.MakeClean()
                    End If
                End If
            Else
                oGradeEntry = oSession.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If

            'Store grade entries in the tag of perfomance and participant cell for fast lookup.  Used on
            'when sorting the table rows which can have many requests per grade entry when a user clicks on a column
            oRow.Cells("s" & i).Tag = oGradeEntry
            oRow.Cells("sa" & i).Tag = oGradeEntry
            ' Only the entries of live rows are watched, so changes to unassigned or removed rows
            ' raise no watcher events.
            If oGradeEntry IsNot Nothing AndAlso IsLive Then
                gradeChangeWatcher.AddGradeEntry(oGradeEntry)
                If Not oSession.IsExcluded Then
                    iPoints += oGradeEntry.Score
                    iParticipationPoints += oGradeEntry.ParticipationPoints
                End If
            End If
            UpdateGradeEntryCells(oGradeEntry, oRow.Cells("s" & i), oRow.Cells("sa" & i))
        Next

        'Update Totals
        If IsLive Then
            UpdateParticipantTotals(oRow)
        Else
            oRow.DefaultCellStyle.BackColor = System.Drawing.Color.LightGray
            oRow.ReadOnly = True
        End If

        ' Keeps the unassigned header's visibility in step after each added row.
        UpdateUnassignedState()

        Return oRow
    End Function

    ''' <summary>
    ''' Shows the unassigned header only while the course has unassigned devices. It does nothing
    ''' until ShowCourse has created that row.
    ''' </summary>
    Friend Sub UpdateUnassignedState()
        If oUnassigned IsNot Nothing Then
            If _Course.Unassigned.Count > 0 Then
                oUnassigned.Visible = True
            Else
                oUnassigned.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes a row's totals from the grade entries of every non-excluded session, looked up by
    ''' ID or device ID. Performance percent is (score + participation) / course TotalPoints × 100,
    ''' or 0 when TotalPoints is 0. For example, scores of 40, participation of 10 and TotalPoints
    ''' of 100 give 50.00%. With a benchmark of 60 the benchmark cell then reads -10.00% in
    ''' kNegativeColor, and with 45 it reads +5.00% in kPositiveColor. Rows without a Tag return
    ''' early.
    ''' </summary>
    Public Sub UpdateParticipantTotals(oRow As DataGridViewRow)

        Dim oParticipant As Turning.TTSessionLibrary.TTParticipant
        Dim iPoints As Double = 0
        Dim iParticipationPoints As Double = 0
        Dim oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry
        Dim dPerformance As Double
        Dim dBench As Double

        If oRow Is Nothing Then Exit Sub
        oParticipant = oRow.Tag
        For Each oSession In _Course.Sessions
            If Not String.IsNullOrEmpty(oParticipant.ID) Then
                oGradeEntry = oSession.GradeEntry(oParticipant.ID)
            Else
                oGradeEntry = oSession.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If

            If oGradeEntry IsNot Nothing AndAlso Not oSession.IsExcluded Then
                iPoints += oGradeEntry.Score
                iParticipationPoints += oGradeEntry.ParticipationPoints
            End If
        Next

        If _Course.TotalPoints > 0 Then
            dPerformance = (iPoints + iParticipationPoints) / _Course.TotalPoints * 100
        Else
            dPerformance = 0
        End If

        ' Totals are shown for every row when the seats cover all unlicensed participants.
        ' Otherwise they are shown only for licensed participants and device-only rows, and the
        ' remaining rows get '*'.
        If showAllParticipantTotals OrElse oParticipant.IsParticipantLicensed OrElse String.IsNullOrEmpty(oParticipant.ID) Then
            oRow.Cells("colPerformance").Value = iPoints
            oRow.Cells("colPerformance").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colParticipation").Value = iParticipationPoints
            oRow.Cells("colParticipation").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colTotal").Value = iPoints + iParticipationPoints
            oRow.Cells("colTotal").Style.Format = Common.RM_POINT_DISPLAY
            dBench = dPerformance - _Course.Benchmark
            If dBench >= 0 Then
                oRow.Cells("colBenchmark").Value = "+" & FormatNumber(dBench, 2) & "%"
                oRow.Cells("colBenchmark").Style.BackColor = kPositiveColor
            Else
                oRow.Cells("colBenchmark").Value = FormatNumber(dBench, 2) & "%"
                oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
            End If
            oRow.Cells("colIndex").Value = _Course.GetPerformance(dPerformance)
            ' colPercent stores formatted text; BenchmarkChanged and the colIndex sort parse it
            ' back by removing the percent sign.
            oRow.Cells("colPercent").Value = FormatNumber(dPerformance, 2) & "%"
        Else
            oRow.Cells("colPerformance").Value = "*"
            oRow.Cells("colPerformance").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colParticipation").Value = "*"
            oRow.Cells("colParticipation").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colTotal").Value = "*"
            oRow.Cells("colTotal").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colBenchmark").Value = "*"
            oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
            oRow.Cells("colIndex").Value = "*"
            oRow.Cells("colIndex").Style.Format = Common.RM_POINT_DISPLAY
            oRow.Cells("colPercent").Value = "*"
        End If
        ' The possible figures are course-wide and are written on every row, masked or not. For
        ' example, TotalPoints of 100 with 20 maximum participation points gives 80 possible
        ' performance points.
        oRow.Cells("colPerformancePossible").Value = _Course.TotalPoints - _Course.MaxParticipationPoints
        oRow.Cells("colParticipationPossible").Value = _Course.MaxParticipationPoints
        oRow.Cells("colPossible").Value = _Course.TotalPoints
    End Sub

    ''' <summary>
    ''' The participant's ID must be a key in oRowLookup, because the SortedList indexer throws
    ''' KeyNotFoundException otherwise; device-only participants need the row overload.
    ''' </summary>
    Public Sub UpdateParticipantTotals(oParticipant As Turning.TTSessionLibrary.TTParticipant)
        UpdateParticipantTotals(oRowLookup(oParticipant.ID))
    End Sub

    ''' <summary>
    ''' Refreshes an existing row through UpdateRow, finding it by device ID for device-only
    ''' participants and by ID otherwise; the key must already be in oRowLookup.
    ''' </summary>
    Public Sub UpdateParticipant(oParticipant As Turning.TTSessionLibrary.TTParticipant)
        ' Update the participant data
        With oParticipant
            If oParticipant.ID = "" Then
                UpdateRow(oParticipant, oRowLookup(oParticipant.AssignedDeviceID))
            Else
                UpdateRow(oParticipant, oRowLookup(oParticipant.ID))
            End If
        End With
    End Sub

    Public Sub MakeAllSessionsDirty()
        For Each session In _Course.Sessions
            session.MakeDirty()
        Next
    End Sub

    ''' <summary>
    ''' Changes only the name cell; the participant's ID must be a key in oRowLookup.
    ''' </summary>
    Public Sub UpdateName(oParticipant As Turning.TTSessionLibrary.TTParticipant)
        oRowLookup(oParticipant.ID).Cells("colName").Value = oParticipant.DisplayName
    End Sub
#End Region


    ''' <summary>
    ''' Rebuilds the grid for a course. It clears columns, rows and the three lookups, then adds
    ''' colName, a score and a participation column per session, and the total columns. Rows follow
    ''' for roster participants, the unassigned section and the removed section; the rows are then
    ''' sorted by name and column visibility is reapplied. When session is given, its column is
    ''' selected the next time the form becomes visible.
    ''' </summary>
    Public Sub ShowCourse(course As Repository.TTCourse, Optional session As Turning.TTSessionLibrary.TTSessionMetaData = Nothing)

        Dim oMeta As Turning.TTSessionLibrary.TTSessionMetaData
        Dim oParticipant As Turning.TTSessionLibrary.TTParticipant
        Dim ctr As Integer = 0
        Dim oColumn As DataGridViewColumn
        Dim sName As String

        originSession = session

        If Common.g_oSettings.ShowRemovedList Then
            chkRemoved.Checked = True
        Else
            chkRemoved.Checked = False
        End If

        _Course = course
        ' The watcher is disabled and cleared so no change events arrive for rows that are about
        ' to be removed; AddParticipant registers live entries again.
        gradeChangeWatcher.Enabled = False
        gradeChangeWatcher.Clear()


        'Remove any rows
        oRMGrid.Columns.Clear()
        oRMGrid.Rows.Clear()
        oColumnLookup.Clear()
        oColumnLookup_Att.Clear()
        oRowLookup.Clear()

        oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' Layout is suspended for the whole rebuild and resumed as the last step.
        oRMGrid.SuspendLayout()
        oRMGrid.CellBorderStyle = DataGridViewCellBorderStyle.None
        oRMGrid.AdvancedCellBorderStyle.All = DataGridViewAdvancedCellBorderStyle.None
        oRMGrid.DefaultCellStyle.SelectionBackColor = kHightLightColor
        oRMGrid.DefaultCellStyle.SelectionForeColor = Color.FromArgb(40, 40, 40)
        oRMGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'Add participant header
        oRMGrid.Columns.Add("colName", My.Resources.Localization.Name)
        oRMGrid.Columns("colName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        oRMGrid.Columns("colName").DefaultCellStyle.BackColor = kNameColor
        oRMGrid.Columns("colName").ReadOnly = True
        oRMGrid.Columns("colName").SortMode = DataGridViewColumnSortMode.Programmatic
        ' Frozen so participant names stay in view while scrolling sideways through the session
        ' columns.
        oRMGrid.Columns("colName").Frozen = True
        oRMGrid.Columns("colName").Width = 200

        course.Refresh(False)

        'Add Data Table
        For Each oMeta In course.Sessions
            oMeta.AllocateInstructorSeats(course.MasterList, Lorvonia.Repository.Repository.UserAccount.SeatCount)
            ctr += 1
            oMeta = course.Session(ctr - 1)
            sName = oMeta.Name
            Dim colGrade As DataGridViewColumn
            ' The score column "s"n and participation column "sa"n both carry the session metadata
            ' as Tag and are registered under its RepositoryGUID; a GUID repeated within the
            ' course would make Add throw.
            colGrade = AddColumn("s" & ctr, sName, DataGridViewContentAlignment.MiddleCenter, CInt(ScaleFactor.Width * 100), False, oMeta)
            colGrade.DefaultCellStyle.Format = Common.RM_POINT_DISPLAY
            oColumnLookup.Add(oMeta.RepositoryGUID, colGrade)
            If oMeta.IsExcluded Then
                colGrade.DefaultCellStyle.BackColor = kExcludedColor
            End If

            colGrade = AddColumn("sa" & ctr, "PART: " & sName, DataGridViewContentAlignment.MiddleCenter, CInt(ScaleFactor.Width * 100), False, oMeta)
            colGrade.DefaultCellStyle.Format = Common.RM_POINT_DISPLAY
            oColumnLookup_Att.Add(oMeta.RepositoryGUID, colGrade)
            If oMeta.IsExcluded Then
                colGrade.DefaultCellStyle.BackColor = kExcludedColor
            End If
        Next

        ' The total columns are read-only by AddColumn's default. Their names all start with
        ' "col", so UpdateColumnsShown's per-session loop leaves them alone.
        AddColumn("colPerformance", My.Resources.Localization.RM_TotalPerformance, DataGridViewContentAlignment.MiddleRight, CInt(ScaleFactor.Width * 125))
        AddColumn("colPerformancePossible", My.Resources.Localization.RM_PossiblePerformance, DataGridViewContentAlignment.MiddleRight, CInt(ScaleFactor.Width * 138))
        AddColumn("colParticipation", My.Resources.Localization.RM_TotalParticipation, DataGridViewContentAlignment.MiddleRight, CInt(ScaleFactor.Width * 120))
        AddColumn("colParticipationPossible", My.Resources.Localization.RM_PossibleParticipation, DataGridViewContentAlignment.MiddleRight, CInt(ScaleFactor.Width * 140))
        AddColumn("colTotal", My.Resources.Localization.RM_TotalPoints, DataGridViewContentAlignment.MiddleRight)
        AddColumn("colPossible", My.Resources.Localization.RM_TotalPointsPossible, DataGridViewContentAlignment.MiddleRight, CInt(ScaleFactor.Width * 140))
        oColumn = AddColumn("colPercent", My.Resources.Localization.RM_Percent, DataGridViewContentAlignment.MiddleRight)
        oColumn = AddColumn("colBenchmark", My.Resources.Localization.RM_BenchmarkPerformance, DataGridViewContentAlignment.MiddleRight, CInt(ScaleFactor.Width * 156))
        AddColumn("colIndex", My.Resources.Localization.RM_PerformanceScale, DataGridViewContentAlignment.MiddleCenter, CInt(ScaleFactor.Width * 130))

        ' Computed before any AddParticipant call because UpdateParticipantTotals reads it for
        ' each live row. For example, 30 unlicensed participants with 25 seats means only licensed
        ' and device-only rows show totals.
        showAllParticipantTotals = (course.UnlicensedRosterCount <= Repository.Repository.UserAccount.SeatCount)

        For Each oParticipant In course.MasterList.Participants
            AddParticipant(oParticipant, True)
        Next

        ' Untagged section header row. GetRowType recognises it by its localized caption, and
        ' SortCompare keeps the unassigned devices below it.
        oRMGrid.Rows.Add()
        oUnassigned = oRMGrid.Rows(oRMGrid.Rows.Count - 1)
        oUnassigned.ReadOnly = True
        oUnassigned.Cells("colName").Value = My.Resources.Localization.UnassignedDevices

        oUnassigned.DefaultCellStyle.BackColor = kSectionColor
        oUnassigned.DefaultCellStyle.ForeColor = Color.White
        oUnassigned.DefaultCellStyle.SelectionBackColor = kSectionHighlightColor
        oUnassigned.DefaultCellStyle.SelectionForeColor = Color.White
        oUnassigned.DefaultCellStyle.Font = New Drawing.Font(oRMGrid.DefaultCellStyle.Font.FontFamily, oRMGrid.DefaultCellStyle.Font.Size, FontStyle.Bold)
        oUnassigned.ReadOnly = True

        ' Unassigned devices are added as non-live rows, so they are greyed out and not watched.
        If course.Unassigned.Count > 0 Then
            oUnassigned.Visible = True
            For Each oParticipant In course.Unassigned.Participants
                AddParticipant(oParticipant, False)
            Next
        Else
            oUnassigned.Visible = False
        End If

        'Show Removed
        oRMGrid.Rows.Add()
        ' Removed-participants header, also untagged and recognised by its caption. Its
        ' visibility, like that of the removed rows, follows the ShowRemovedList setting.
        Dim keepRow As DataGridViewRow = oRMGrid.Rows(oRMGrid.Rows.Count - 1)
        keepRow.Cells("colName").Value = My.Resources.Localization.RemovedParticipants

        keepRow.DefaultCellStyle.BackColor = kSectionColor
        keepRow.DefaultCellStyle.ForeColor = Color.White
        keepRow.DefaultCellStyle.SelectionBackColor = kSectionHighlightColor
        keepRow.DefaultCellStyle.SelectionForeColor = Color.White
        keepRow.DefaultCellStyle.Font = New Drawing.Font(oRMGrid.DefaultCellStyle.Font.FontFamily, oRMGrid.DefaultCellStyle.Font.Size, FontStyle.Bold)
        keepRow.ReadOnly = True
        keepRow.Visible = Common.g_oSettings.ShowRemovedList

        For Each oParticipant In course.RemovedList.Participants
            ' A removed participant whose ID already has a row is skipped, since oRowLookup.Add
            ' would throw on the duplicate key.
            If Not oRowLookup.ContainsKey(oParticipant.ID) Then
                Dim removedRow = AddParticipant(oParticipant, False)
                removedRow.Visible = Common.g_oSettings.ShowRemovedList
            End If
        Next

        ' Sorting by name goes through oRMGrid_SortCompare. It keeps roster participants first,
        ' then the unassigned header and devices, then the removed header and participants.
        oRMGrid.Sort(oRMGrid.Columns("colName"), System.ComponentModel.ListSortDirection.Ascending)
        lblCourse.Text = _Course.Name

        ' Delete-all is available only when removed participants exist and the roster isn't
        ' locked.
        If _Course IsNot Nothing AndAlso _Course.RemovedList.Count > 0 AndAlso Not _Course.MasterList.IsLocked Then
            btnDeleteAll.Enabled = True
        Else
            btnDeleteAll.Enabled = False
        End If
        btnDeleteAll.Visible = chkRemoved.Checked

        ' Courses that support the post-grades action get a drop-down menu on the integration
        ' button. Without one, a click runs the roster update directly (see btnIntegration_Click).
        If course.IsActionSupported(Repository.TTCourse.Actions.PostGradesApi) Then
            btnIntegration.DropDownContextMenuStrip = cmnuIntegrations
            btnIntegration.DisplayMenuArrow = TTUI.Common.MenuArrow.Down
        Else
            btnIntegration.DropDownContextMenuStrip = Nothing
            btnIntegration.DisplayMenuArrow = TTUI.Common.MenuArrow.None
        End If

        ' Column visibility is applied only after all columns exist. The selection is then cleared
        ' so the course overview is what shows first.
        UpdateColumnsShown()
        gradeChangeWatcher.Enabled = True
        oRMGrid.ClearSelection()
        oRMGrid.CurrentCell = Nothing
        CourseSelected()
        oRMGrid.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Recomputes each participant row's benchmark difference and performance index after the
    ''' course benchmark changes. It reads the percent back from colPercent rather than summing
    ''' points again; a percent that can't be parsed, such as '*', is taken as 0. For example,
    ''' 72.50% with a benchmark of 70 gives +2.50%.
    ''' </summary>
    Friend Sub BenchmarkChanged()

        Dim oRow As DataGridViewRow
        Dim dPerformance As Double = 0
        Dim dBenchmark As Double
        For Each oRow In oRMGrid.Rows
            If oRow.Tag IsNot Nothing Then
                Try
                    dPerformance = CDbl(oRow.Cells("colPercent").Value.ToString.Replace("%", ""))
                Catch
                    dPerformance = 0
                End Try
                dBenchmark = dPerformance - _Course.Benchmark
                If dBenchmark >= 0 Then
                    oRow.Cells("colBenchmark").Value = "+" & FormatNumber(dBenchmark, 2) & "%"
                    oRow.Cells("colBenchmark").Style.BackColor = kPositiveColor
                Else
                    oRow.Cells("colBenchmark").Value = FormatNumber(dBenchmark, 2) & "%"
                    oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
                End If
                oRow.Cells("colIndex").Value = _Course.GetPerformance(dPerformance)
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Saves with a progress indicator shown, then asks the host to close this child.
    ''' </summary>
    Public Sub CloseResultsManager()
        Save()
        RaiseEvent CloseMe()
    End Sub


    ''' <summary>
    ''' Saves the course while a progress indicator is shown, and stops the indicator using the
    ''' index that StartProgress returned.
    ''' </summary>
    Private Sub Save()
        Dim oProgress As TTUI.frmProgress = TTUI.frmProgress.GetForm
        Dim lProgressIndex As Integer = oProgress.StartProgress(My.Resources.Localization.SavingResults, True, False, False)
        _Course.SaveAll()

        oProgress.StopProgress(lProgressIndex)
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        CloseResultsManager()
    End Sub

    ''' <summary>
    ''' Ranks a row by section for sorting: 0 for an untagged row of unknown kind, 1 roster
    ''' participant, 2 unassigned header, 3 unassigned device, 4 removed header, 5 removed
    ''' participant. Header rows have no Tag and are recognised by their localized captions.
    ''' </summary>
    Private Function GetRowType(oRow As DataGridViewRow) As Integer

        If oRow.Tag Is Nothing Then
            If oRow.Cells("colName").Value = My.Resources.Localization.RemovedParticipants Then
                GetRowType = 4
            ElseIf oRow.Cells("colName").Value = My.Resources.Localization.UnassignedDevices Then
                GetRowType = 2
            Else
                GetRowType = 0
            End If
        Else
            If oRow.Tag.Parent Is _Course.MasterList Then
                GetRowType = 1
            ElseIf oRow.Tag.Parent Is _Course.RemovedList Then
                GetRowType = 5
            Else
                GetRowType = 3
            End If
        End If

        Return GetRowType

    End Function

#Region "Grid Panel Event Handlers"

    ''' <summary>
    ''' Both the end of an edit and a value change send the cell to RecordPoints, which turns typed
    ''' values into overrides.
    ''' </summary>
    Private Sub oRMGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles oRMGrid.CellEndEdit
        RecordPoints(oRMGrid.Item(e.ColumnIndex, e.RowIndex))
    End Sub

    ''' <summary>
    ''' Header cells (RowIndex -1) are ignored. So are the placeholders '-' and '*' that
    ''' UpdateGradeEntryCells and RecordPoints write, so writing a placeholder never counts as an
    ''' edit.
    ''' </summary>
    Private Sub oRMGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles oRMGrid.CellValueChanged
        Dim oCell As DataGridViewCell
        If e.RowIndex < 0 Then Exit Sub
        oCell = oRMGrid.Item(e.ColumnIndex, e.RowIndex)
        If oCell.Value IsNot Nothing AndAlso oCell.Value.ToString <> "-" AndAlso oCell.Value.ToString <> "*" Then
            RecordPoints(oCell)
        End If
    End Sub

    ''' <summary>
    ''' Custom comparison used for every sort. Rows are grouped by GetRowType first, unassigned
    ''' devices are ordered among themselves by device ID, and within a group the sorted column's
    ''' cells decide.
    ''' </summary>
    Private Sub oRMGrid_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles oRMGrid.SortCompare
        Dim oRow1 As DataGridViewRow
        Dim oRow2 As DataGridViewRow
        Dim dGrade1 As Double
        Dim dGrade2 As Double
        Dim iRowType1 As Integer
        Dim iRowType2 As Integer

        If e.RowIndex1 = e.RowIndex2 Then
            e.SortResult = 0
            Exit Sub
        End If
        Try
            oRow1 = oRMGrid.Rows(e.RowIndex1)
            oRow2 = oRMGrid.Rows(e.RowIndex2)
        Catch
            e.SortResult = 0
            e.Handled = True
            Exit Sub
        End Try
        iRowType1 = GetRowType(oRow1)
        iRowType2 = GetRowType(oRow2)
        If iRowType1 > iRowType2 Then
            e.SortResult = 1
        ElseIf iRowType1 < iRowType2 Then
            e.SortResult = -1
        Else
            If iRowType1 = 3 Then
                e.SortResult = StrComp(oRow1.Tag.assigneddeviceid, oRow2.Tag.assigneddeviceid)
            Else
                e.SortResult = 0
            End If
        End If
        ' The grid itself negates SortResult for a descending sort, so negating the group result
        ' here in advance keeps the sections in the same order in both directions.
        If oRMGrid.SortOrder = Windows.Forms.SortOrder.Descending Then e.SortResult *= -1
        If e.SortResult = 0 Then
            Try
                ' Names compare as case-insensitive text, and colIndex rows compare by their
                ' stored percent rather than the index text. Numeric columns put the larger value
                ' first (-1), so an ascending sort lists the highest first, with '-' cells after
                ' all numbers. Ties fall back to name order. A value that can't be converted, such
                ' as '*', leaves the pair unordered (0).
                If e.Column.Name = "colName" Then
                    e.SortResult = StrComp(e.CellValue1, e.CellValue2, CompareMethod.Text)
                ElseIf e.Column.Name = "colIndex" Then
                    dGrade1 = CDbl(Replace(CStr(oRow1.Cells("colPercent").Value), "%", ""))
                    dGrade2 = CDbl(Replace(CStr(oRow2.Cells("colPercent").Value), "%", ""))
                    If dGrade1 > dGrade2 Then
                        e.SortResult = -1
                    ElseIf dGrade1 < dGrade2 Then
                        e.SortResult = 1
                    Else
                        e.SortResult = StrComp(oRow1.Cells("colName").Value, oRow2.Cells("colName").Value)
                    End If
                ElseIf CStr(e.CellValue1) = "-" Then
                    'oRow1 is a subject that missed the test
                    If CStr(e.CellValue2) = "-" Then
                        e.SortResult = StrComp(oRow1.Cells("colName").Value, oRow2.Cells("colName").Value)
                    Else
                        e.SortResult = 1
                    End If
                ElseIf CStr(e.CellValue2) = "-" Then
                    e.SortResult = -1
                Else

                    dGrade1 = CDbl(Replace(e.CellValue1, "%", ""))
                    dGrade2 = CDbl(Replace(e.CellValue2, "%", ""))

                    If dGrade1 > dGrade2 Then
                        e.SortResult = -1
                    ElseIf dGrade1 < dGrade2 Then
                        e.SortResult = 1
                    Else
                        e.SortResult = StrComp(oRow1.Cells("colName").Value, oRow2.Cells("colName").Value)
                    End If
                End If
            Catch
                e.SortResult = 0
            End Try
        End If
        e.Handled = True
    End Sub

#End Region

#Region "Actual Callers used to process or paint lines and cells"
    ''' <summary>
    ''' Paints each cell normally, adds gray lines along its top and bottom, and marks the painting
    ''' as handled so the grid draws nothing more. Name cells with error text get the error overlay
    ''' at their right edge. Session headers with a last upload and updateable scores get a status
    ''' dot. Overridden points in non-manual sessions get a small corner triangle. Every column
    ''' after the name gets a vertical line on its left: gray before participation columns and black
    ''' before the others, so each session's pair reads as one group.
    ''' </summary>
    Private Sub oRMGrid_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles oRMGrid.CellPainting
        Dim bIsOverridePoints As Boolean
        ' Static, so the pens and the brush are created once and reused for every painted cell.
        Static gridPen As New Pen(Color.Gray)
        Static headerPen As New Pen(Color.Black)
        Static statusBrush As New SolidBrush(Color.FromArgb(&HFFDB524B))
        e.Paint(e.ClipBounds, e.PaintParts)
        ' Custom rendering

        ' The bottom and right-side are not filled in at all by the default
        ' painting code so we'll erase anywhere in the 0-th row or 0-th column

        e.Graphics.DrawLine(gridPen, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height, e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y + e.CellBounds.Height)

        e.Graphics.DrawLine(gridPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y)


        e.Handled = True

        If (e.ColumnIndex = 0) And (e.RowIndex > -1) Then
            ' If the cell contains an Error, mark it with a star
            If (Not e.ErrorText Is Nothing) And (e.ErrorText <> "") Then
                e.Paint(e.CellBounds, e.PaintParts)
                Dim iconBounds As Rectangle = e.CellBounds
                iconBounds.X += iconBounds.Width - ResultManagerCommon.m_ErrOverlay.Width - 6
                iconBounds.Y += 5
                iconBounds.Width = ResultManagerCommon.m_ErrOverlay.Width
                iconBounds.Height = ResultManagerCommon.m_ErrOverlay.Height
                e.Graphics.DrawImage(ResultManagerCommon.m_ErrOverlay, iconBounds)
            End If

            Dim _student As Turning.TTSessionLibrary.TTParticipant = oRMGrid.Rows(e.RowIndex).Tag

        ElseIf (e.ColumnIndex > 0) AndAlso (e.RowIndex = -1) Then
            If Not oRMGrid.Columns(e.ColumnIndex).Name.StartsWith("sa") Then
                e.Graphics.DrawLine(headerPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
            Else
                e.Graphics.DrawLine(gridPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
            End If

            Dim oMeta As Turning.TTSessionLibrary.TTSessionMetaData = oRMGrid.Columns(e.ColumnIndex).Tag
            If oMeta IsNot Nothing Then
                If oMeta.LastUpload.HasValue AndAlso oMeta.UpdateableScores > 0 Then
                    AddStatusDot(e.CellBounds, e.Graphics, statusBrush, 7)
                End If
            End If
        ElseIf (e.ColumnIndex > 0) AndAlso (e.RowIndex > -1) Then
            ' Display Adjustment Icon if This Score has been Overridden.
            ' Dont display Override icon on average session columns
            Dim _student As Turning.TTSessionLibrary.TTParticipant = oRMGrid.Rows(e.RowIndex).Tag
            Dim _meta As Turning.TTSessionLibrary.TTSessionMetaData = oRMGrid.Columns(e.ColumnIndex).Tag
            Dim oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry = Nothing
            Dim oCell As DataGridViewCell
            If _student IsNot Nothing Then
                oCell = oRMGrid(e.ColumnIndex, e.RowIndex)
                oGradeEntry = CType(oCell.Tag, Turning.TTSessionLibrary.TTGradeEntry)
                If oGradeEntry IsNot Nothing AndAlso oGradeEntry.DoShowGrade Then
                    If oCell.OwningColumn.Name.StartsWith("sa") Then
                        ' Participation cells check the participation override and score cells the
                        ' score override; cells of manual sessions never get the marker.
                        If oGradeEntry.IsParticipationOverriden And _meta.SessionType <> Turning.TTSessionLibrary.TTSessionType.Manual Then
                            bIsOverridePoints = True
                        End If
                    ElseIf oGradeEntry.IsOverriden And _meta.SessionType <> Turning.TTSessionLibrary.TTSessionType.Manual Then
                        bIsOverridePoints = True
                    End If
                End If

                If bIsOverridePoints Then
                    ' If the current cell is already selected or in edit mode
                    ' don't draw anything on it.  Otherwise, it interferes with the mouse when clicking
                    ' into the cell and it goes into edittext mode on the second click
                    ' OR it puts a tinny green corner at the top right which is not very visible
                    ' depending on the background color of the row

                    If oRMGrid.CurrentCell IsNot oCell OrElse Not oRMGrid.IsCurrentCellInEditMode Then
                        Dim x As Integer = e.CellBounds.X
                        Dim y As Integer = e.CellBounds.Y

                        ' A triangle with corners at the cell's top-left point and 10 pixels to
                        ' the right of it and below it.
                        Dim ptList() As Point = {New Point(x + 10, y), New Point(x, y + 10), New Point(x, y)}
                        If oCell IsNot Nothing AndAlso oCell.ColumnIndex = e.ColumnIndex AndAlso _
                            oCell.RowIndex = e.RowIndex Then
                            e.Graphics.FillPolygon(Brushes.Black, ptList)
                        Else
                            e.Graphics.FillPolygon(Brushes.DarkGray, ptList)
                        End If
                    End If
                End If
            End If

            If Not oRMGrid.Columns(e.ColumnIndex).Name.StartsWith("sa") Then
                e.Graphics.DrawLine(headerPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
            Else
                e.Graphics.DrawLine(gridPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills a circle of size × scale pixels, set (size + 4) × scale in from the cell's right edge
    ''' and centred vertically. At scale 1 with size 7, for example, the dot is 7 pixels wide and
    ''' its left edge is 11 pixels from the right. Both sides use the horizontal factor so the dot
    ''' stays round.
    ''' </summary>
    Private Sub AddStatusDot(source As Rectangle, graphics As Graphics, brush As Brush, size As Integer)
        Dim statusBounds As New Rectangle(source.X + source.Width - (size + 4) * ScaleFactor.Width, _
                                           source.Y + (source.Height / 2) - (size / 2) * ScaleFactor.Height, _
                                           size * ScaleFactor.Width, size * ScaleFactor.Width)

        graphics.SmoothingMode = SmoothingMode.HighQuality
        graphics.FillEllipse(brush, statusBounds)

    End Sub

    ''' <summary>
    ''' Captures the editor so the KeyPress and LostFocus handlers follow it; TryCast gives Nothing
    ''' when the editor isn't a TextBox, which detaches them.
    ''' </summary>
    Private Sub oRMGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles oRMGrid.EditingControlShowing
        oCellEditor = TryCast(e.Control, TextBox)
    End Sub

    ''' <summary>
    ''' TTUI.TTNumericBox.NumbersOnly filters the key with limits of -1,000,000 and 1,000,000. Keys
    ''' it reports as handled are swallowed, and the rest go on to the form's OnKeyPress.
    ''' </summary>
    Private Sub oCellEditor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles oCellEditor.KeyPress
        e.Handled = TTUI.TTNumericBox.NumbersOnly(oCellEditor, e.KeyChar, -1000000, 1000000, True)
        If Not e.Handled Then Call MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' Normalises the editor text on leaving: a parseable number is written back in its plain form,
    ''' and anything else becomes empty, which RecordPoints treats as removing the override.
    ''' </summary>
    Private Sub oCellEditor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles oCellEditor.LostFocus
        Dim dPoints As Double
        If Double.TryParse(oCellEditor.Text, dPoints) Then
            oCellEditor.Text = dPoints
        Else
            oCellEditor.Text = ""
        End If
    End Sub
#End Region

#Region "Update Grade of Grade Change"

    ''' <summary>
    ''' Turns an edited cell into a change on the grade entry in its Tag. It then rewrites the cell
    ''' from the entry and refreshes the row's totals and the session headers. Participation cells
    ''' set or clear a participation override, and score cells set or clear a point override. A cell
    ''' without an entry only refreshes its row's totals.
    ''' </summary>
    Private Sub RecordPoints(oCell As DataGridViewCell)
        Dim oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry

        ' Should never happen
        ' Make sure it doesn't
        If oCell.Tag Is Nothing Then
            If oCell.OwningRow.Tag IsNot Nothing Then
                ' Row is for a participant
                ' Just update total participation
                UpdateParticipantTotals(oCell.OwningRow)
            End If
        ElseIf oCell.OwningColumn.Name.StartsWith("sa") Then
            ' Update Participation Grade.
            oGradeEntry = CType(oCell.Tag, Turning.TTSessionLibrary.TTGradeEntry)
            Try

                'Special condition for when all the scores pushed to LMS were overridden, the Participation Points
                'will be set to 0 again.
                If oCell.ValueType IsNot Nothing AndAlso oCell.ValueType.Name = "Object" AndAlso CStr(oCell.Value) = "" Then
                    oGradeEntry.UnsetOverrideParticipationPoints()
                    oCell.Value = oGradeEntry.ParticipationPoints
                End If

                ' Accepts a Double-typed cell or an untyped one. For example, typing 3 over 2
                ' participation points sets an override of 3, while typing 2 leaves the entry
                ' unchanged. Non-numeric text makes CDbl throw, and the catch falls through to the
                ' restore below.
                If oCell.ValueType Is (0.0).GetType OrElse oCell.ValueType IsNot Nothing AndAlso oCell.ValueType.Name = "Object" Then
                    'Special condition for average Participation always return a value type, unless it has been modified
                    'to something other then a valid double
                    Dim pointsEntered As Double = CDbl(oCell.Value)
                    If pointsEntered <> oGradeEntry.ParticipationPoints Then
                        oGradeEntry.OverrideParticipationPoints(CDbl(oCell.Value))
                        oCell.Value = oGradeEntry.ParticipationPoints
                    Else
                        oCell.Value = oGradeEntry.ParticipationPoints
                    End If
                    UpdateParticipantTotals(oCell.OwningRow)
                    ShowSessionHeaders(oGradeEntry.Parent)
                    Exit Sub
                End If
            Catch ex As Exception
                ' Do nothing 
            End Try

            ' The restore used when the input couldn't be applied: '-' for an entry with no
            ' participant, otherwise the entry's current participation points.
            If oGradeEntry.ParticipantID = "" Then
                If oCell.Value <> "-" Then
                    oCell.Value = "-"
                End If
            Else
                oCell.Value = oGradeEntry.ParticipationPoints
            End If
            UpdateParticipantTotals(oCell.OwningRow)
            ShowSessionHeaders(oGradeEntry.Parent)
        Else
            oGradeEntry = CType(oCell.Tag, Turning.TTSessionLibrary.TTGradeEntry)
            ' DBNull, '-' and empty text all mean revert. The point override is removed and the
            ' cell shows the entry's score, or '-' when no device is assigned.
            If IsDBNull(oCell.Value) OrElse CStr(oCell.Value) = "-" Then
                ' Reverting back to original score
                oGradeEntry.UnsetPointOverride()
                If oGradeEntry.AssignedDevice = "" Then
                    oCell.Value = "-"
                Else
                    oCell.Value = oGradeEntry.Score
                End If
            ElseIf CStr(oCell.Value) = "" Then
                ' Reverting back to original score
                oGradeEntry.UnsetPointOverride()
                If oGradeEntry.AssignedDevice = "" Then
                    oCell.Value = "-"
                Else
                    oCell.Value = oGradeEntry.Score
                End If
            Else
                Try
                    ' An override is set when the value differs from the score, and also for 0 on
                    ' an entry with no device. Such an entry shows '-' with a score of 0, so
                    ' typing 0 equals the score; without the second test no override would be
                    ' recorded. If conversion fails, the cell is restored as in the revert case.
                    If oCell.Value <> oGradeEntry.Score OrElse (oCell.Value = 0 AndAlso String.IsNullOrEmpty(oGradeEntry.AssignedDevice)) Then
                        oGradeEntry.SetPointOverride(CDbl(oCell.Value))
                        oCell.Value = oGradeEntry.Score
                    End If
                Catch ex As Exception
                    If oGradeEntry.AssignedDevice = "" Then
                        oCell.Value = "-"
                    Else
                        oCell.Value = oGradeEntry.Score
                    End If
                End Try
            End If
            UpdateParticipantTotals(oCell.OwningRow)
            ShowSessionHeaders(oGradeEntry.Parent)
        End If
    End Sub

   
    ''' <summary>
    ''' Handler for the shared UploadStatusChanged event. It repaints the session's score header so
    ''' its status dot matches the new upload state, and ignores sessions not shown in this grid.
    ''' </summary>
    Private Sub Metadata_UploadStatusChanged(metadata As Turning.TTSessionLibrary.TTSessionMetaData)
        If oColumnLookup.ContainsKey(metadata.RepositoryGUID) Then
            Dim column = oColumnLookup(metadata.RepositoryGUID)
            If column IsNot Nothing Then
                oRMGrid.InvalidateCell(column.HeaderCell)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the selection to what the pane and headers describe, and records the selected session
    ''' or total column. The scroll position is saved first and restored last so selection changes
    ''' don't scroll the grid.
    ''' </summary>
    Private Sub oRMGrid_SelectionChanged(sender As Object, e As EventArgs) Handles oRMGrid.SelectionChanged
        Static cellY As Integer
        Static cellX As Integer
        If Not _firstSelection Then
            _firstSelection = True
            oRMGrid.ClearSelection()
            Exit Sub
        End If
        cellY = oRMGrid.FirstDisplayedScrollingRowIndex
        cellX = oRMGrid.FirstDisplayedScrollingColumnIndex

        ' Reset on every change; only a selected session column or point total column sets them
        ' again below.
        oSelectedSession = Nothing
        totalColumnSelected = Lorvonia.Repository.GradebookServer.TotalColumnEnum.None

        Select Case oRMGrid.SelectionMode
            'Session
            Case DataGridViewSelectionMode.FullColumnSelect
                If oRMGrid.SelectedColumns.Count < 1 Then
                    'Course
                    CourseSelected()
                Else
                    ' Columns without a Tag are the name and total columns. The three point totals
                    ' are remembered for grade upload, and any of these columns shows the course
                    ' overview.
                    If oRMGrid.SelectedColumns(0).Tag Is Nothing Then
                        Select Case oRMGrid.SelectedColumns(0).Name
                            Case Is = "colParticipation"
                                totalColumnSelected = Lorvonia.Repository.GradebookServer.TotalColumnEnum.colParticipation
                            Case Is = "colPerformance"
                                totalColumnSelected = Lorvonia.Repository.GradebookServer.TotalColumnEnum.colPerformance
                            Case Is = "colTotal"
                                totalColumnSelected = Lorvonia.Repository.GradebookServer.TotalColumnEnum.colTotal
                        End Select
                        CourseSelected()
                    Else
                        SessionSelected(CType(oRMGrid.SelectedColumns(0).Tag, Turning.TTSessionLibrary.TTSessionMetaData))
                    End If
                End If

                'Participant 
            Case DataGridViewSelectionMode.FullRowSelect
                If oRMGrid.SelectedRows.Count < 1 Then
                    'Course
                    CourseSelected()
                ElseIf oRMGrid.SelectedRows(0).Tag Is Nothing Then
                    'Course
                    CourseSelected()
                Else
                    ParticipantSelected(CType(oRMGrid.SelectedRows(0).Tag, Turning.TTSessionLibrary.TTParticipant))
                End If

                'Grade Entry
            Case DataGridViewSelectionMode.CellSelect
                If oRMGrid.SelectedCells.Count < 1 Then
                    'Course
                    CourseSelected()
                ElseIf (oRMGrid.SelectedCells(0).Tag Is Nothing AndAlso oRMGrid.SelectedCells(0).OwningColumn.Tag Is Nothing) Then
                    Dim r As DataGridViewRow = oRMGrid.SelectedCells(0).OwningRow
                    oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    r.Selected = True
                Else
                    GradeEntrySelected(CType(oRMGrid.SelectedCells(0).Tag, Turning.TTSessionLibrary.TTGradeEntry))
                End If
        End Select
        ' The saved indexes are restored only while they are still valid for the grid.
        If cellY < oRMGrid.RowCount AndAlso cellY >= 0 Then
            oRMGrid.FirstDisplayedScrollingRowIndex = cellY
        End If
        If cellX < oRMGrid.ColumnCount AndAlso cellX >= 0 Then
            oRMGrid.FirstDisplayedScrollingColumnIndex = cellX
        End If

    End Sub

    ''' <summary>
    ''' A left click on a column header switches to full-column selection and drives sorting, and a
    ''' click anywhere else returns to cell selection. The first click on a header only records that
    ''' column, and each further click on it sorts, alternating ascending and descending. For
    ''' example, clicking A three times records A, sorts ascending, then sorts descending; clicking
    ''' B next only records B.
    ''' </summary>
    Private Sub oRMGrid_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles oRMGrid.CellMouseDown
        Static lastColumnClick As DataGridViewColumn

        Static bSortedIsAscending As Boolean = False

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
                    If lastColumnClick Is oRMGrid.Columns(e.ColumnIndex) Then
                        If Not bSortedIsAscending Then
                            oRMGrid.Sort(lastColumnClick, System.ComponentModel.ListSortDirection.Ascending)
                            bSortedIsAscending = True
                        Else
                            oRMGrid.Sort(lastColumnClick, System.ComponentModel.ListSortDirection.Descending)
                            bSortedIsAscending = False
                        End If
                    Else
                        lastColumnClick = oRMGrid.Columns(e.ColumnIndex)
                        bSortedIsAscending = False
                    End If

                    ' If you want to select a column by clicking on the header
                    ' better do it when the mouse is released.  If it is selected when the mouse down
                    ' happens, the mouse is prevented from starting a column drag/drop by the selection process
                    If e.ColumnIndex >= 0 Then oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                Else
                    oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                End If
        End Select

    End Sub

#End Region


    ''' <summary>
    ''' Saves the setting and shows or hides the removed header (untagged, recognised by its
    ''' caption) and the removed participants. If the first selected cell or row has become hidden,
    ''' the course overview is shown instead.
    ''' </summary>
    Private Sub chkRemoved_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemoved.CheckedChanged
        Dim row As DataGridViewRow
        Common.g_oSettings.ShowRemovedList = chkRemoved.Checked

        For Each row In oRMGrid.Rows
            If row.Tag Is Nothing Then
                If row.Cells("colName").Value = My.Resources.Localization.RemovedParticipants Then
                    row.Visible = Common.g_oSettings.ShowRemovedList
                End If
            ElseIf row.Tag.parent Is _Course.RemovedList Then
                row.Visible = Common.g_oSettings.ShowRemovedList
            End If
        Next
        oRMGrid.Update()

        If oRMGrid.SelectedCells.Count > 0 Then
            If oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect Then
                If Not oRMGrid.SelectedCells(0).Visible Then
                    btnOverview_Click(Nothing, Nothing)
                End If
            ElseIf oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                If Not oRMGrid.SelectedRows(0).Visible Then
                    btnOverview_Click(Nothing, Nothing)
                End If
            End If
        End If
        btnDeleteAll.Visible = chkRemoved.Checked
    End Sub


#Region "Update presentation of grade data"
    ''' <summary>
    ''' Refreshes one session's columns after that session changed. Backgrounds follow the exclusion
    ''' flag, and each participant cell that still holds a number different from its entry is
    ''' rewritten; placeholder cells ('-', '*') are left alone. A row's totals are recomputed only
    ''' when one of its cells changed or bForceTotalUpdate is True. The session must be in both
    ''' column lookups.
    ''' </summary>
    Public Sub UpdateSession(oMeta As Turning.TTSessionLibrary.TTSessionMetaData, Optional bForceTotalUpdate As Boolean = False)
        Dim row As DataGridViewRow
        Dim colGrade As DataGridViewColumn = oColumnLookup(oMeta.RepositoryGUID)
        Dim colAtt As DataGridViewColumn = oColumnLookup_Att(oMeta.RepositoryGUID)
        Dim bTotalUpdate As Boolean
        Dim oGradeEntry As Turning.TTSessionLibrary.TTGradeEntry

        If oMeta.IsExcluded Then
            colGrade.DefaultCellStyle.BackColor = kExcludedColor
            colAtt.DefaultCellStyle.BackColor = kExcludedColor
        Else
            colGrade.DefaultCellStyle.BackColor = Color.White
            colAtt.DefaultCellStyle.BackColor = Color.White
        End If

        For Each row In oRMGrid.Rows
            If row.Tag IsNot Nothing Then
                bTotalUpdate = bForceTotalUpdate
                oGradeEntry = CType(row.Cells(colGrade.Index).Tag, Turning.TTSessionLibrary.TTGradeEntry)

                If oGradeEntry IsNot Nothing Then
                    If row.Cells(colGrade.Index).Value.GetType.Name = "Double" AndAlso oGradeEntry.Score <> row.Cells(colGrade.Index).Value Then
                        row.Cells(colGrade.Index).Value = oGradeEntry.Score
                        bTotalUpdate = True
                    End If
                    If row.Cells(colAtt.Index).Value.GetType.Name = "Double" AndAlso oGradeEntry.ParticipationPoints <> row.Cells(colAtt.Index).Value Then
                        row.Cells(colAtt.Index).Value = oGradeEntry.ParticipationPoints
                        bTotalUpdate = True
                    End If

                End If
                If bTotalUpdate Then
                    UpdateParticipantTotals(row)
                End If
            End If
        Next
        ShowSessionHeaders(oMeta)
    End Sub
#End Region

    ''' <summary>
    ''' Designer setup, then the side pane is bound to this form and a handler is attached to the
    ''' shared upload event; frmResultsManager_Closed detaches it again.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        oRMPane.Setup(Me)

        AddHandler Turning.TTSessionLibrary.TTSessionMetaData.UploadStatusChanged, AddressOf Metadata_UploadStatusChanged

        tips.SetToolTip(btnIntegration, btnIntegration.ButtonText)
        tips.SetToolTip(btnData, btnData.ButtonText)
        tips.SetToolTip(btnOverview, btnOverview.ButtonText)
        tips.SetToolTip(btnManualColumn, btnManualColumn.ButtonText)
    End Sub

    ''' <summary>
    ''' Adds a manual session through a dialog. With colName selected, the new session becomes the
    ''' first one; with a session column selected, it goes right after that session; otherwise it
    ''' stays last. The grid is then rebuilt and the new score column selected. For example,
    ''' selecting the session at index 2 gives index 3.
    ''' </summary>
    Private Sub AddManualColumn()


        Dim index As Integer = -1
        If oRMGrid.SelectedColumns.Count > 0 Then
            If oRMGrid.SelectedColumns(0).Name = "colName" Then
                index = 0
            Else
                'Inserts new column after selected one.
                Dim oSessionMetaData As Turning.TTSessionLibrary.TTSessionMetaData = CType(oRMGrid.SelectedColumns(0).Tag, Turning.TTSessionLibrary.TTSessionMetaData)
                If oSessionMetaData IsNot Nothing Then
                    index = _Course.SessionIndex(oSessionMetaData) + 1
                End If
            End If
        End If

        Dim newColumn As Repository.TTSessionInfo
        Dim sTitle As String = My.Resources.Localization.Manual
        Dim sDescription As String = ""
        Dim dPointsPossible As Double = "1"
        Dim dtDate As Date = Now
        Dim parValue = _Course.DefParticipationPoints 'participation points.
        Using manualDialog As New frmAddManualSession()
        With manualDialog
            If .Display(True, sTitle, sDescription, dPointsPossible, parValue, dtDate) <> DialogResult.Cancel Then
                newColumn = _Course.Info.AddManual(sTitle, sDescription, dPointsPossible, parValue, dtDate)
                'Insert manual column after a column if selected.
                If index > -1 Then
                    ' Moves the session at the end of the list to the chosen index.
                    _Course.MoveSession(_Course.SessionCount - 1, index)
                End If
                'Refresh screen
                ShowCourse(_Course)

                'force selection
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                ' Found through oColumnLookup, which ShowCourse has just refilled keyed by each
                ' session's GUID.
                oColumnLookup(newColumn.RepositoryID).Selected = True
            End If
        End With
        End Using
    End Sub
#Region "Data Synchronization"
    ''' <summary>
    ''' Selects a session's score column, or its participation column when Participation is True; an
    ''' unknown ID leaves the selection unchanged. Pending events are processed between clearing the
    ''' selection and selecting the column.
    ''' </summary>
    Public Sub SelectSession(Id As Guid, Participation As Boolean)
        If Participation = False Then
            If oColumnLookup.ContainsKey(Id) Then
                oRMGrid.ClearSelection()
                Application.DoEvents()
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                oColumnLookup(Id).Selected = True
            End If
        ElseIf oColumnLookup_Att.ContainsKey(Id) Then
            oRMGrid.ClearSelection()
            Application.DoEvents()
            oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
            oColumnLookup_Att(Id).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' When the host shows this child again, only a view trace is logged.
    ''' </summary>
    Public Sub ShowingAgain() Implements TTUI.iTTPhoenixChild.ShowingAgain
        Repository.TTLog.LogTrace(Repository.TTLog.LogEventType.View)
    End Sub
#End Region

    ''' <summary>
    ''' Opens the session export with the selected session, which is Nothing when none is selected,
    ''' and the stored default scheme. The scheme chosen in the dialog is then saved as the new
    ''' default.
    ''' </summary>
    Private Sub SessionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SessionToolStripMenuItem.Click
        With New frmExportSessionByScheme()
            .Course = _Course
            .SessionMetaData = oSelectedSession
            .DefaultSchemeGuid = Common.g_oSettings.ExportSchemeId

            .ShowDialog(Me)

            'Save the default scheme id
            Common.g_oSettings.ExportSchemeId = .DefaultSchemeGuid
        End With

    End Sub

    ''' <summary>
    ''' Exports the grid along with the current header texts, which describe the selected session
    ''' when one is selected and the course otherwise.
    ''' </summary>
    Private Sub OverviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OverviewToolStripMenuItem.Click
        With New frmExportToCSV(oRMGrid, _Course, lblCourse.Text, lblDateCreated.Text, lblMainCount.Text, lblParticipants.Text,
                               lblMaxPoints.Text, lblAvgScore.Text, _Course.Unassigned.Count, _Course.RemovedList.Count, Common.g_oSettings)
            .ShowDialog()

        End With
    End Sub

    ''' <summary>
    ''' Preselects a participant only when a tagged row is selected in row mode. The report options
    ''' mirror the pane: performance is ticked when either the total or the per-session performance
    ''' columns are shown, and participation likewise.
    ''' </summary>
    Private Sub ParticipantToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParticipantToolStripMenuItem.Click
        With New frmStudentReportOptions()
            .Course = _Course
            If (oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect AndAlso oRMGrid.SelectedRows.Count > 0 _
                AndAlso Not IsNothing(oRMGrid.SelectedRows(0).Tag)) Then
                .SelectedParticipant = oRMGrid.SelectedRows(0).Tag
            End If
            .chkPerformancePoints.Checked = oRMPane.chkPerformance.Checked OrElse oRMPane.chkPerformancePerSession.Checked
            .chkParticipationPoints.Checked = oRMPane.chkParticipation.Checked OrElse oRMPane.chkParticipationPerSession.Checked
            .chkBenchmark.Checked = oRMPane.chkBenchmark.Checked
            .chkPerformanceScale.Checked = oRMPane.chkPerformanceIndex.Checked
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Clears the selection and shows the course overview; chkRemoved_CheckedChanged also calls it
    ''' when the selection becomes hidden.
    ''' </summary>
    Private Sub btnOverview_Click(sender As Object, e As EventArgs) Handles btnOverview.Click
        oRMGrid.ClearSelection()
        CourseSelected()
    End Sub

#Region "DataMenu"
    ''' <summary>
    ''' The participant report needs at least one roster participant, and the session report needs
    ''' at least one session.
    ''' </summary>
    Private Sub cmnuData_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuData.Opening
        'Disable participant report if no participants exist
        If _Course.MasterList.Count.Equals(0) Then
            ParticipantToolStripMenuItem.Enabled = False
        Else
            ParticipantToolStripMenuItem.Enabled = True
        End If
        'Disable session report when no sessions exist
        If _Course.SessionCount > 0 Then
            SessionToolStripMenuItem.Enabled = True
        Else
            SessionToolStripMenuItem.Enabled = False
        End If
    End Sub
#End Region

    Public Sub DisplayHelp() Implements TTUI.iTTPhoenixChild.DisplayHelp
        TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.ResultManagerHelp)
    End Sub

    ''' <summary>
    ''' After confirmation, deletes every removed participant together with their grade entries,
    ''' then rebuilds the grid. Entries that had a device are first detached from it, and an
    ''' unassigned participant is added for that device if none exists yet. The loop always takes
    ''' the first removed participant and relies on Remove taking it out of RemovedList.
    ''' </summary>
    Private Sub btnDeleteAll_Click(sender As Object, e As EventArgs) Handles btnDeleteAll.Click
        Dim removed As TTSessionLibrary.TTParticipant
        Dim grade As TTSessionLibrary.TTGradeEntry
        Dim oGradeEntry As TTSessionLibrary.TTGradeEntry

        Dim iResp = TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.DeleteAllRemovedWarning, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteAllRemoved, Nothing, My.Resources.Localization._Delete)

        If iResp = DialogResult.Cancel Then
            Exit Sub
        End If

        Do While _Course.RemovedList.Count > 0
            removed = _Course.RemovedList.Participants(0)
            For Each grade In _Course.GradeEntries(removed)
                If Not String.IsNullOrEmpty(grade.AssignedDevice) Then
                    oGradeEntry = grade.Parent.UnassignDevice(grade)
                    If _Course.Unassigned.Participants(grade.AssignedDevice) Is Nothing Then
                        _Course.Unassigned.AddParticipant.AssignDeviceID(oGradeEntry.AssignedDevice)
                    End If
                End If
                grade.Parent.RemoveGradeEntry(grade)
            Next
            removed.Remove()
        Loop
        ShowCourse(_Course)
    End Sub
  
    Private Sub AddManualColumnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddManualColumnToolStripMenuItem.Click
        AddManualColumn()
    End Sub

    Private Sub ReorderGradeColumnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReorderGradeColumnsToolStripMenuItem.Click
        ReorderGradeColumns()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid after any result other than Cancel, so the columns follow the new session
    ''' order; the dialog is closed and disposed either way.
    ''' </summary>
    Private Sub ReorderGradeColumns()
        Dim reorderWindow As New frmReorderGradeColumns()
        reorderWindow.LoadCourse(_Course)

        If reorderWindow.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            'Reload the manager grid with the new order
            ShowCourse(_Course)
        End If
        reorderWindow.Close()
        reorderWindow.Dispose()
    End Sub

    ''' <summary>
    ''' Reordering needs at least two sessions.
    ''' </summary>
    Private Sub cmnuColumns_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuColumns.Opening
        If _Course.SessionCount > 1 Then
            ReorderGradeColumnsToolStripMenuItem.Enabled = True
        Else
            ReorderGradeColumnsToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the pane header's tooltip equal to its text.
    ''' </summary>
    Private Sub lblPaneHeader_TextChanged(sender As Object, e As EventArgs) Handles lblPaneHeader.TextChanged
        tips.SetToolTip(pnlPaneHeader, lblPaneHeader.Text)
    End Sub


    ''' <summary>
    ''' Reports no help link; help is shown through DisplayHelp instead.
    ''' </summary>
    Public ReadOnly Property HasHelpLink As Boolean Implements TTUI.iTTPhoenixChild.HasHelpLink
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property HelpLink As String Implements TTUI.iTTPhoenixChild.HelpLink
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property HelpLinkText As String Implements TTUI.iTTPhoenixChild.HelpLinkText
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' When a drop-down menu is attached (see ShowCourse), the update is reached through mnuUpdate
    ''' instead.
    ''' </summary>
    Private Sub btnIntegration_Click(sender As Object, e As EventArgs) Handles btnIntegration.Click
        'Only update participant list if there is no dropdown menu.
        If btnIntegration.DropDownContextMenuStrip Is Nothing Then
            UpdateParticipantList()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the course roster from its LMS, and does nothing at all for an offline login. A
    ''' hidden LMS course is saved and updated in place; a warning appears when its unlicensed
    ''' participants exceed the seat count, and then a success message. Other courses use the manual
    ''' account update dialog when the manual device lookup property is True, or the LMS update
    ''' dialog otherwise. The grid is rebuilt afterwards, except when the manual dialog isn't
    ''' confirmed.
    ''' </summary>
    Private Sub UpdateParticipantList()
        Dim screenError As Integer
        Dim affectedParticipantsList As List(Of TTSessionLibrary.TTParticipant)
        If Not Repository.Repository.isOfflineLogin Then
            If _Course.Info.CourseType = Repository.TTCourseInfo.TTCourseType.LMSCourse_Hidden Then
                'Update participant list.
                Save()
                screenError = 0
                If _Course.Info.Update(screenError, False, False) Then
                    affectedParticipantsList = New List(Of TTSessionLibrary.TTParticipant)
                    For Each participant As TTSessionLibrary.TTParticipant In _Course.MasterList.Participants
                        If Not participant.IsLicensed Then affectedParticipantsList.Add(participant)
                    Next
                    ' With 10 seats, for example, 12 unlicensed roster participants bring up the
                    ' notification, while 10 do not.
                    If affectedParticipantsList.Count > Repository.Repository.UserAccount.SeatCount Then
                        Dim unlicensedText As String = Nothing
                        If Repository.Repository.UserAccount.HasValidLicense Then unlicensedText = My.Resources.Localization.UnlicensedParticipantsAlternateWarning
                        With New TTLMS.frmUnlicensedParticipantsNotification(affectedParticipantsList, unlicensedText, False)
                            .ShowDialog(Me)
                        End With
                    End If
                    TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.Update_Participant_Success, screenError), MsgBoxStyle.OkOnly, My.Resources.Localization.Update_Completed, Me, "OK")
                End If
                'Refresh screen.
                ShowCourse(_Course)
            Else
                If _Course.LMSProperty(Lorvonia.Repository.TTCourse.kUseManualDeviceLookup) IsNot Nothing AndAlso CType(_Course.LMSProperty(Lorvonia.Repository.TTCourse.kUseManualDeviceLookup), Boolean) Then
                    Dim updateDialog = New TTLMS.frmManualAccountUpdate(_Course)
                    updateDialog.LMSUrl = CStr(_Course.LMSProperty(Lorvonia.Repository.TTCourse.kManualDeviceLookupUrl))
                    Dim dr As DialogResult = updateDialog.ShowDialog()
                    If (dr = Windows.Forms.DialogResult.OK) Then
                        _Course.LMSProperty(Lorvonia.Repository.TTCourse.kManualDeviceLookupUrl) = updateDialog.LMSUrl
                        Save()
                        ShowCourse(_Course)
                    End If
                Else
                    Save()
                    Call New TTLMS.frmLMS(TTLMS.frmLMS.LMSActionType.Update, _Course, Common.g_oSettings).ShowDialog(Me)
                    ShowCourse(_Course)
                End If
            End If
        End If
    End Sub

    Private Sub mnuUpdate_Click(sender As Object, e As EventArgs) Handles mnuUpdate.Click
        UpdateParticipantList()
    End Sub

    ''' <summary>
    ''' Saves, then uploads grades for the selected session or total column as last recorded by
    ''' oRMGrid_SelectionChanged. The participants are those EnforceLicensing returns, and no dialog
    ''' opens when that list is empty or Nothing. After an OK result, task status is shown if any
    ''' tasks exist.
    ''' </summary>
    Private Sub mnuPostGrades_Click(sender As Object, e As EventArgs) Handles mnuPostGrades.Click
        Save()
        Dim gradedParticipants As List(Of TTSessionLibrary.TTParticipant)
        Dim column As TTSessionLibrary.TTSessionMetaData = oSelectedSession
        Dim total As Repository.GradebookServer.TotalColumnEnum = totalColumnSelected
        gradedParticipants = TTLMS.TurningGradeUpload.EnforceLicensing(_Course.MasterList, False)
        If gradedParticipants IsNot Nothing AndAlso gradedParticipants.Count > 0 Then
            With New frmGradeUpload()
                .ShowCourse(_Course.Info, gradedParticipants, column, total)
                If .ShowDialog = Windows.Forms.DialogResult.OK AndAlso Repository.TurningTasks.GetAllTasks.Count > 0 Then
                    frmTaskStatus.ShowTaskStatus(Repository.ITurningTask.TaskState.Completed)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The integrations menu doesn't open for an offline login.
    ''' </summary>
    Private Sub cmnuIntegrations_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmnuIntegrations.Opening
        If Repository.Repository.isOfflineLogin Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Selects the origin session's score column the first time the form becomes visible after
    ''' ShowCourse. It then forgets that session, so later visibility changes keep the user's
    ''' selection.
    ''' </summary>
    Private Sub frmResultsManager_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If originSession IsNot Nothing AndAlso oColumnLookup.ContainsKey(originSession.RepositoryGUID) Then
            oRMGrid.ClearSelection()
            oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
            oColumnLookup(originSession.RepositoryGUID).Selected = True
            originSession = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Repaints the participant's name cell; participantId must be a key in oRowLookup.
    ''' </summary>
    Private Sub GradeChangeWatcher_ParticipantScoreChanges(participantId As String, changes As Integer) Handles gradeChangeWatcher.ParticipantScoreChanges

        Dim row = Me.oRowLookup(participantId)
        oRMGrid.InvalidateCell(row.Cells(0))

    End Sub

    ''' <summary>
    ''' Recomputes the session's updatable scores and marks upload totals dirty. When the session
    ''' moves between having none and having some, the course's count of updatable sessions is
    ''' refreshed as well. Both of the session's header cells are repainted so CellPainting redraws
    ''' the status dot. Unknown session IDs are ignored.
    ''' </summary>
    Private Sub GradeChangeWatcher_SessionScoreChanges(sessionId As Guid, changes As Integer) Handles gradeChangeWatcher.SessionScoreChanges
        Dim sessionInfo = _Course.FindSession(sessionId)

        If sessionInfo IsNot Nothing Then
            Dim hasHadUpdatableScores As Boolean = sessionInfo.UpdateableScores > 0
            _Course.CalculateUpdatableScores(sessionInfo)
            _Course.Info.DirtyTotalUploads()
            ' Does this change the amount of updatable sessions?
            If hasHadUpdatableScores <> sessionInfo.UpdateableScores > 0 Then
                _Course.CountUpdatableSessions()
                Repository.TTCourseInfo.FixUpdateCount(_Course.CourseID)
            End If
            If oColumnLookup.ContainsKey(sessionId) Then
                oRMGrid.InvalidateCell(oColumnLookup(sessionId).HeaderCell)
            End If
            If oColumnLookup_Att.ContainsKey(sessionId) Then
                oRMGrid.InvalidateCell(oColumnLookup_Att(sessionId).HeaderCell)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites one participant's score and participation cells for a session from the grade entry
    ''' in the score cell's Tag, then repaints them. participantId must be a key in oRowLookup, and
    ''' sessionId must be in both column lookups.
    ''' </summary>
    Private Sub gradeChangeWatcher_GradeEntryChanges(sessionId As Guid, participantId As String) Handles gradeChangeWatcher.GradeEntryChanges
        Dim row = oRowLookup(participantId)

        If row IsNot Nothing Then
            Dim gradeCell As DataGridViewCell = row.Cells(oColumnLookup(sessionId).Index)
            Dim participationCell As DataGridViewCell = row.Cells(oColumnLookup_Att(sessionId).Index)

            UpdateGradeEntryCells(CType(gradeCell.Tag, TTSessionLibrary.TTGradeEntry), gradeCell, participationCell)
            oRMGrid.InvalidateCell(gradeCell)
            oRMGrid.InvalidateCell(participationCell)
        End If
    End Sub

    ''' <summary>
    ''' Stops the watcher and detaches the handler from the shared UploadStatusChanged event, which
    ''' would otherwise keep a reference to this form after it closes.
    ''' </summary>
    Private Sub frmResultsManager_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        gradeChangeWatcher.Enabled = False
        RemoveHandler Turning.TTSessionLibrary.TTSessionMetaData.UploadStatusChanged, AddressOf Metadata_UploadStatusChanged
    End Sub
End Class
End Namespace
