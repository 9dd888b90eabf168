' Shows a course gradebook in a DataGridView. Each participant gets one row, and each session gets
' two editable columns: score "s<n>" and attendance "sa<n>". Fixed total, percent, benchmark and
' scale columns follow. ShowCourse rebuilds the whole grid from _Course and fills lookup tables
' that map participant IDs (or device IDs) to rows and session GUIDs to columns;
' UpdateParticipant, UpdateSession, RemoveParticipant and SelectSession depend on those lookups.
' Each session cell's Tag holds its TTGradeEntry, so edits pass through RecordPoints into override
' calls on the entry and then into UpdateParticipantTotals. Selection changes drive the header
' labels and the side pane, while a custom SortCompare keeps live, unassigned and removed rows in
' separate groups under bold section rows.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary
Imports TTUI
Imports DraleZaShowbar
Imports System.ComponentModel

Namespace ValraRo
Partial Friend Class frmResultsManager
    Inherits Form
    Implements iTTPhoenixChild

    ''' <summary>
    ''' Icon drawn at the right of a name cell that carries error text; see
    ''' gradesTable_CellPainting.
    ''' </summary>
    Private m_ErrOverlay As Image = My.Resources.error_overlay
    ''' <summary>
    ''' Course shown by the grid, assigned by ShowCourse; that method must run before any method
    ''' that reads sessions, totals or lists from it.
    ''' </summary>
    Friend _Course As TTCourse
    ''' <summary>
    ''' Text box of the cell being edited, captured in EditingControlShowing so its KeyPress can
    ''' filter input; WithEvents rebinds the handler whenever the reference changes.
    ''' </summary>
    Private WithEvents oCellEditor As TextBox
    ''' <summary>
    ''' Background for session columns whose session is excluded from totals; UpdateSession switches
    ''' it back to white when exclusion is lifted.
    ''' </summary>
    Private kExcludedColor As Color = Color.LightGray
    ''' <summary>
    ''' Background of the read-only columns created through AddColumn.
    ''' </summary>
    Private kTotalColor As Color = Color.FromArgb(242, 241, 224)
    ''' <summary>
    ''' Section header rows (unassigned, removed) use this dark background with white bold text.
    ''' </summary>
    Private kSectionColor As Color = Color.FromArgb(255, 30, 30, 30)
    Private kSectionHighlightColor As Color = Color.Black
    ''' <summary>
    ''' Background of the name column.
    ''' </summary>
    Private kNameColor As Color = Color.FromArgb(242, 241, 224)
    ''' <summary>
    ''' Selection background applied to the whole grid in ShowCourse.
    ''' </summary>
    Private kHightLightColor As Color = Color.FromArgb(251, 219, 192)
    ''' <summary>
    ''' Benchmark cell colors: a zero or positive difference uses the green, a difference below the
    ''' benchmark uses the salmon.
    ''' </summary>
    Private kPositiveColor As Color = Color.LightGreen
    Private kNegativeColor As Color = Color.Salmon
    ''' <summary>
    ''' Maps a participant's ID to its row, or the assigned device ID when the participant has no
    ''' ID. Keys must be unique, because AddParticipant uses Add, which throws on a duplicate key.
    ''' </summary>
    Friend oRowLookup As New SortedList(Of String, DataGridViewRow)
    ''' <summary>
    ''' Session score columns keyed by the session's RepositoryGUID.
    ''' </summary>
    Private oColumnLookup As New SortedList(Of Guid, DataGridViewColumn)
    ''' <summary>
    ''' Attendance columns, keyed the same way as oColumnLookup.
    ''' </summary>
    Private oColumnLookup_Att As New SortedList(Of Guid, DataGridViewColumn)
    ''' <summary>
    ''' Header row for unassigned devices; it is Nothing until ShowCourse creates it, which
    ''' UpdateUnassignedState checks.
    ''' </summary>
    Private oUnassigned As DataGridViewRow
    ''' <summary>
    ''' Session picked through a full column selection; it is cleared on each selection change and
    ''' read by the session export menu.
    ''' </summary>
    Private oSelectedSession As TTSessionMetaData = Nothing
    ''' <summary>
    ''' Raised by CloseResultsManager after saving so the host can close this child.
    ''' </summary>
    Public Event CloseMe() Implements iTTPhoenixChild.CloseMe
    Public Event ShowAltForm(ByVal uiElement As Control, ByVal CloneScoreData As Boolean) Implements iTTPhoenixChild.ShowAltForm
    Public Event ShowSubForm(ByVal uiElement As Control) Implements iTTPhoenixChild.ShowSubForm
    Public Event StatusChange(ByVal State As iTTPhoenixChild.eTTStateType) Implements iTTPhoenixChild.StatusChange

    ''' <summary>
    ''' Applies the pane's check boxes to column visibility and copies each choice into the shared
    ''' settings object.
    ''' </summary>
    Public Sub UpdateColumnsShown()
        oRMGrid.Columns("colAttendance").Visible = oRMPane.chkAttendance.Checked
        oRMGrid.Columns("colPerformance").Visible = oRMPane.chkPerformance.Checked
        oRMGrid.Columns("colAttendancePossible").Visible = oRMPane.chkAttendancePossible.Checked
        oRMGrid.Columns("colPerformancePossible").Visible = oRMPane.chkPerformancePossible.Checked
        oRMGrid.Columns("colBenchmark").Visible = oRMPane.chkBenchmark.Checked
        oRMGrid.Columns("colIndex").Visible = oRMPane.chkPerformance.Checked
        oRMGrid.Columns("colPossible").Visible = oRMPane.chkPossible.Checked
        oRMGrid.Columns("colIndex").Visible = oRMPane.chkPerformanceIndex.Checked

        Common.g_oSettings.ShowAttendanceColumn = oRMPane.chkAttendance.Checked
        Common.g_oSettings.ShowPerformanceColumn = oRMPane.chkPerformance.Checked

        Common.g_oSettings.ShowAttendancePossibleColumn = oRMPane.chkAttendancePossible.Checked
        Common.g_oSettings.ShowPerformancePossibleColumn = oRMPane.chkPerformancePossible.Checked

        Common.g_oSettings.ShowAttendanceColumnPerSession = oRMPane.chkAttendancePerSession.Checked
        Common.g_oSettings.ShowPerformanceColumnPerSession = oRMPane.chkPerformancePerSession.Checked

        Common.g_oSettings.ShowPossibleColumn = oRMPane.chkPossible.Checked
        Common.g_oSettings.ShowBenchmarkColumns = oRMPane.chkBenchmark.Checked
        Common.g_oSettings.ShowPerformanceIndexColumn = oRMPane.chkPerformanceIndex.Checked

        Dim I As Integer
        ' Column 0 is the name column, and the per-session columns follow it, named "s<n>" and
        ' "sa<n>". The "sa" test must come first because attendance names also start with "s".
        ' Trailing total columns begin with "col" and match neither prefix.
        For I = 1 To oRMGrid.Columns.Count() - 5
            If oRMGrid.Columns(I).Name.StartsWith("sa") Then
                ' An indeterminate box leaves each per-session column as it is, so per-column
                ' visibility set elsewhere survives.
                If oRMPane.chkAttendancePerSession.CheckState <> CheckState.Indeterminate Then
                    oRMGrid.Columns(I).Visible = oRMPane.chkAttendancePerSession.Checked
                End If
            ElseIf oRMGrid.Columns(I).Name.StartsWith("s") Then
                If oRMPane.chkPerformancePerSession.CheckState <> CheckState.Indeterminate Then
                    oRMGrid.Columns(I).Visible = oRMPane.chkPerformancePerSession.Checked
                End If
            End If
        Next

        ' Hiding columns can leave the selection on an invisible cell; these steps move it to
        ' something visible.
        If (oRMGrid.SelectedColumns.Count > 0) Then
            If oRMGrid.SelectedColumns(0).Visible = False Then
                ' Falls back to the name column, which this method never hides.
                oRMGrid.Columns(0).Selected = True
            End If
        ElseIf oRMGrid.SelectedRows.Count = 0 Then
            ' In cell mode, a hidden selected cell is replaced by selecting its whole row, which
            ' SelectionChanged then reports as a participant selection.
            If oRMGrid.SelectedCells.Count > 0 AndAlso oRMGrid.SelectedCells(0).Visible = False Then
                I = oRMGrid.SelectedCells(0).RowIndex
                oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                oRMGrid.Rows(I).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the course and refreshes its info, then always allows the close.
    ''' </summary>
    Public Function RequestClose() As Boolean Implements iTTPhoenixChild.RequestClose
        _Course.SaveAll()
        _Course.UpdateInfo()
        Return True
    End Function

    Public Sub StateChange(ByVal StateChange As iTTPhoenixChild.eTTStateType) Implements iTTPhoenixChild.StateChange
    End Sub

    ''' <summary>
    ''' Only the course-wide headers change; the pane is left as it was.
    ''' </summary>
    Private Sub EmptyGradeEntrySelected(ByVal oParticipant As TTParticipant, ByVal oSession As TTSessionMetaData)
        ShowCourseHeaders()
    End Sub

    ''' <summary>
    ''' The selected cell's column Tag is its session, so the headers show that session before the
    ''' pane shows the grade.
    ''' </summary>
    Private Sub GradeEntrySelected(ByVal oGradeEntry As TTGradeEntry)
        ShowSessionHeaders(CType(oRMGrid.SelectedCells(0).OwningColumn.Tag, TTSessionMetaData))
        oRMPane.ShowGradeEntry(oGradeEntry)
    End Sub

    Private Sub ParticipantSelected(ByVal oParticipant As TTParticipant)
        ' Participants whose parent is the course's unassigned list are shown as devices rather
        ' than people.
        If oParticipant.Parent Is _Course.Unassigned Then
            oRMPane.ShowUnassignedDevice(oParticipant)
        Else
            oRMPane.ShowParticipant(oParticipant)
        End If
        ShowCourseHeaders()
    End Sub

    ''' <summary>
    ''' Removes the row using the same key AddParticipant chose: the ID first, then the assigned
    ''' device ID. If neither key is present, nothing happens.
    ''' </summary>
    Public Sub RemoveParticipant(ByVal oParticipant As TTParticipant)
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
    End Sub

    ''' <summary>
    ''' Fills the header labels with one session's figures.
    ''' </summary>
    Private Sub ShowSessionHeaders(ByVal oSession As TTSessionMetaData)
        lblDateCreated.Text = Common.DisplayString( _
        "Date Created: {1}", oSession.DateCreated.ToShortDateString())

        lblMaxPoints.Text = Common.DisplayString( _
        "Maximum Points: {1}", oSession.TotalPoints)

        ' Discussion sessions hide the question count.
        If oSession.SessionType = eSessionType.Discussion Then
            lblMainCount.Visible = False
        Else
            lblMainCount.Visible = True
            lblMainCount.Text = Common.DisplayString( _
            "Number of Questions: {1}", oSession.QuestionCount)
        End If

        ' The session average is scaled by 100 here, so 0.8125 shows as 81.25%, while
        ' ShowCourseHeaders shows the course average unscaled.
        lblAvgScore.Text = Common.DisplayString( _
        "Average Score: {1}%", FormatNumber(oSession.AverageScore * 100.0, 2))

        ' Polled sessions report their responders; manual sessions report the whole master list.
        If oSession.IsManual = False Then
            lblParticipants.Text = Common.DisplayString( _
            "Number of Responders: {1}", oSession.ActiveParticipantsCount)
        Else
            lblParticipants.Text = Common.DisplayString( _
            "Number of Participants: {1}", _Course.MasterList.Count)
        End If

        lblSession.Text = oSession.Name
    End Sub

    ''' <summary>
    ''' Remembers the session for the export menu, then updates the headers and the pane.
    ''' </summary>
    Public Sub SessionSelected(ByVal oSession As TTSessionMetaData)
        oSelectedSession = oSession

        ShowSessionHeaders(oSession)
        oRMPane.ShowSession(oSession)
    End Sub
  
    ''' <summary>
    ''' Course-wide header values, used whenever no single session is selected.
    ''' </summary>
    Private Sub ShowCourseHeaders()
        lblDateCreated.Text = Common.DisplayString( _
        "Date Created: {1}", _Course.DateCreated.ToShortDateString())

        lblMaxPoints.Text = Common.DisplayString( _
        "Maximum Points: {1}", _Course.TotalPoints)

        lblMainCount.Text = Common.DisplayString( _
        "Number of Columns: {1}", _Course.SessionCount)

        lblAvgScore.Text = Common.DisplayString( _
        "Average Score: {1}", FormatNumber(_Course.AverageScore, 2) & "%")

        lblParticipants.Text = Common.DisplayString( _
        "Number of Participants: {1}", _Course.MasterList.Count)

        ' Re-shows the count label that ShowSessionHeaders hides for discussion sessions.
        lblMainCount.Visible = True
    End Sub

    Private Sub CourseSelected()
        ShowCourseHeaders()
        oRMPane.ShowCourse(_Course)
    End Sub

    ''' <summary>
    ''' Adds a column and returns it through the function name. Programmatic sort mode stops the
    ''' grid from sorting on its own; header clicks are handled in CellMouseDown and ordering in
    ''' SortCompare. The Tag carries the column's session, or Nothing for total columns.
    ''' </summary>
    Private Function AddColumn(ByVal Name As String _
                               , ByVal Text As String _
                               , ByVal Align As DataGridViewContentAlignment _
                               , Optional ByVal colWidth As Integer = 100 _
                               , Optional ByVal bReadOnly As Boolean = True _
                               , Optional ByVal oTag As Object = Nothing) As DataGridViewColumn
        oRMGrid.Columns.Add(Name, Text)
        AddColumn = oRMGrid.Columns(Name)
        AddColumn.SortMode = DataGridViewColumnSortMode.Programmatic
        AddColumn.ReadOnly = bReadOnly
        ' Read-only columns are the totals and get the total color and a centered header.
        If bReadOnly Then
            AddColumn.DefaultCellStyle.BackColor = kTotalColor
            AddColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomCenter
        End If
        AddColumn.Width = colWidth
        AddColumn.DefaultCellStyle.Alignment = Align
        AddColumn.Tag = oTag
    End Function

    ''' <summary>
    ''' Refreshes an existing row's name and session cells from the participant's grade entries,
    ''' then its totals. Unlike AddParticipant, it creates no grade entries.
    ''' </summary>
    Private Sub UpdateRow(ByVal oParticipant As TTParticipant, ByVal oRow As DataGridViewRow)
        oRow.Tag = oParticipant

        ' Only participants with an ID get a lookup key here; device-only rows must already be
        ' registered by AddParticipant.
        If oParticipant.ID <> "" Then
            If oRowLookup.ContainsKey(oParticipant.ID) = False Then
                oRowLookup.Add(oParticipant.ID, oRow)
            End If

            oRow.Cells("colName").Value = oParticipant.DisplayName
        Else
            oRow.Cells("colName").Value = oParticipant.AssignedDeviceID
        End If

        ' Sessions are numbered from 1 in _Course.Sessions order, matching the column names
        ' created in ShowCourse.
        Dim iSessionIndex As Integer = 0
        For Each oSession As TTSessionMetaData In _Course.Sessions
            Dim oGrade As TTGradeEntry
            iSessionIndex += 1

            ' Participants without an ID are unassigned devices, whose grades are found by device
            ' ID.
            If oParticipant.ID <> "" Then
                oGrade = oSession.GradeEntry(oParticipant.ID)
            Else
                oGrade = oSession.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If

            ' Both cells of a session keep the grade entry in Tag so that RecordPoints and the
            ' painting code can reach it.
            oRow.Cells("s" & iSessionIndex).Tag = oGrade
            oRow.Cells("sa" & iSessionIndex).Tag = oGrade

            ' A missing grade shows "-"; ValueType is set to String first so the text is accepted
            ' in a cell that may otherwise hold numbers.
            If oGrade Is Nothing Then
                oRow.Cells("s" & iSessionIndex).ValueType = "-".GetType
                oRow.Cells("s" & iSessionIndex).Value = "-"
                oRow.Cells("sa" & iSessionIndex).ValueType = "-".GetType
                oRow.Cells("sa" & iSessionIndex).Value = "-"
            ElseIf oGrade.AssignedDevice = "" Then
                If oGrade.IsOverriden Then
                    oRow.Cells("s" & iSessionIndex).Value = oGrade.Score
                Else
                    oRow.Cells("s" & iSessionIndex).ValueType = "-".GetType
                    oRow.Cells("s" & iSessionIndex).Value = "-"
                End If

                If oGrade.IsAttendanceOverriden Then
                    oRow.Cells("sa" & iSessionIndex).Value = oGrade.AttendancePoints
                Else
                    'Attendance only gets points if participant is checked in.
                    oRow.Cells("sa" & iSessionIndex).Value = 0
                End If
            ElseIf oGrade.ParticipantID = "" Then
                oRow.Cells("s" & iSessionIndex).Value = oGrade.Score
                'Grade is unassigned so mark the attendance as "-". It will get points if checked in.
                oRow.Cells("sa" & iSessionIndex).ValueType = "-".GetType
                oRow.Cells("sa" & iSessionIndex).Value = "-"

            Else
                oRow.Cells("s" & iSessionIndex).Value = oGrade.Score
                oRow.Cells("sa" & iSessionIndex).Value = oGrade.AttendancePoints
            End If
        Next

        UpdateParticipantTotals(oRow)
    End Sub

    ''' <summary>
    ''' Creates a row at Position, or appends it when Position is negative or past the end,
    ''' registers it in oRowLookup and fills its session cells. IsLive rows also get their totals;
    ''' other rows (unassigned or removed) are grayed out and read-only with empty totals. The same
    ''' ID or device ID must not be added twice, because SortedList.Add throws on duplicates.
    ''' </summary>
    Friend Function AddParticipant(ByVal oParticipant As TTParticipant _
                                   , ByVal IsLive As Boolean _
                                   , Optional ByVal Position As Integer = -1) As DataGridViewRow


        Dim dScore As Double = 0.0
        Dim dAttPoints As Double = 0.0

        If Position < 0 OrElse Position >= oRMGrid.Rows.Count Then
            oRMGrid.Rows.Add()
            AddParticipant = oRMGrid.Rows(oRMGrid.Rows.Count - 1)
        Else
            oRMGrid.Rows.Insert(Position, 1)
            AddParticipant = oRMGrid.Rows(Position)
        End If

        AddParticipant.Tag = oParticipant

        ' The lookup key is the ID when present, otherwise the device ID; UpdateParticipant and
        ' RemoveParticipant make the same choice.
        If oParticipant.ID <> "" Then
            oRowLookup.Add(oParticipant.ID, AddParticipant)
            AddParticipant.Cells("colName").Value = oParticipant.DisplayName
        Else
            oRowLookup.Add(oParticipant.AssignedDeviceID, AddParticipant)
            AddParticipant.Cells("colName").Value = oParticipant.AssignedDeviceID
        End If

        Dim iSessionIndex As Integer = 0
        For Each oSession As TTSessionMetaData In _Course.Sessions
            Dim oGrade As TTGradeEntry
            iSessionIndex += 1

            If oParticipant.ID <> "" Then
                oGrade = oSession.GradeEntry(oParticipant.ID)

                ' A master-list participant missing from a session gets a new grade entry so the
                ' cell can be edited.
                If oGrade Is Nothing AndAlso oParticipant.Parent Is _Course.MasterList Then
                    Dim WasDirty As Boolean = False

                    ' The session's dirty flag is restored afterwards, so creating the entry alone
                    ' does not mark the session as changed.
                    WasDirty = oSession.IsDirty
                    oGrade = oSession.AddGradeEntry(oParticipant)

                    If WasDirty = False Then
                        oSession.MakeClean()
                    End If
                End If
            Else
                oGrade = oSession.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If

            AddParticipant.Cells("s" & iSessionIndex).Tag = oGrade
            AddParticipant.Cells("sa" & iSessionIndex).Tag = oGrade

            If oGrade Is Nothing Then
                AddParticipant.Cells("s" & iSessionIndex).ValueType = "-".GetType
                AddParticipant.Cells("s" & iSessionIndex).Value = "-"
                AddParticipant.Cells("sa" & iSessionIndex).ValueType = "-".GetType
                AddParticipant.Cells("sa" & iSessionIndex).Value = "-"
            Else
                ' Same branches as UpdateRow, except that a device-less grade shows its attendance
                ' points directly here.
                If oGrade.AssignedDevice = "" Then
                    If oGrade.IsOverriden Then
                        AddParticipant.Cells("s" & iSessionIndex).Value = oGrade.Score
                    Else
                        AddParticipant.Cells("s" & iSessionIndex).ValueType = "-".GetType
                        AddParticipant.Cells("s" & iSessionIndex).Value = "-"
                    End If

                    AddParticipant.Cells("sa" & iSessionIndex).Value = oGrade.AttendancePoints
                ElseIf oGrade.ParticipantID = "" Then
                    AddParticipant.Cells("s" & iSessionIndex).Value = oGrade.Score
                    AddParticipant.Cells("sa" & iSessionIndex).ValueType = "-".GetType
                    AddParticipant.Cells("sa" & iSessionIndex).Value = "-"
                Else
                    AddParticipant.Cells("s" & iSessionIndex).Value = oGrade.Score
                    AddParticipant.Cells("sa" & iSessionIndex).Value = oGrade.AttendancePoints
                End If

                ' Excluded sessions still show their cells but add nothing to the running totals.
                If oSession.IsExcluded = False Then
                    dScore += oGrade.Score
                    dAttPoints += oGrade.AttendancePoints
                End If
            End If
        Next

        If IsLive Then
            Dim dPercent As Double

            ' Percent is taken of the course's total points, attendance included: a score of 40
            ' plus attendance of 10 out of 200 gives 25%. A zero total yields 0% instead of
            ' dividing by zero.
            If (_Course.TotalPoints > 0) Then
                dPercent = ((dScore + dAttPoints) / _Course.TotalPoints * 100.0)
            Else
                dPercent = 0
            End If

            AddParticipant.Cells("colPerformance").Value = dScore
            AddParticipant.Cells("colAttendance").Value = dAttPoints
            AddParticipant.Cells("colPerformancePossible").Value = _Course.TotalPoints - _Course.MaxAttendancePoints
            AddParticipant.Cells("colAttendancePossible").Value = _Course.MaxAttendancePoints
            AddParticipant.Cells("colTotal").Value = dScore + dAttPoints
            AddParticipant.Cells("colPossible").Value = _Course.TotalPoints

            ' With a benchmark of 70, the 25% above gives -45.00% on a salmon background; exactly
            ' meeting the benchmark counts as positive and shows "+0.00%".
            Dim oBenchmark As Double = dPercent - _Course.Benchmark
            If oBenchmark >= 0 Then
                AddParticipant.Cells("colBenchmark").Value = "+" + FormatNumber(oBenchmark, 2) + "%"
                AddParticipant.Cells("colBenchmark").Style.BackColor = kPositiveColor
            Else
                AddParticipant.Cells("colBenchmark").Value = FormatNumber(oBenchmark, 2) + "%"
                AddParticipant.Cells("colBenchmark").Style.BackColor = kNegativeColor
            End If
            AddParticipant.Cells("colIndex").Value = _Course.GetPerformance(dPercent)

            AddParticipant.Cells("colPercent").Value = FormatNumber(dPercent, 2) & "%"
        Else
            ' Non-live rows are gray and cannot be edited.
            AddParticipant.DefaultCellStyle.BackColor = Color.LightGray
            AddParticipant.ReadOnly = True
        End If

        ' The unassigned header's visibility follows the course's unassigned count after every
        ' add.
        UpdateUnassignedState()

    End Function

    ''' <summary>
    ''' Shows the unassigned section header only while the course has unassigned participants; does
    ''' nothing before ShowCourse has created the header.
    ''' </summary>
    Friend Sub UpdateUnassignedState()
        If oUnassigned Is Nothing = False Then
            If _Course.Unassigned.Count > 0 Then
                oUnassigned.Visible = True
            Else
                oUnassigned.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes one row's total columns from the grade entries, summed over non-excluded
    ''' sessions. A Nothing row is ignored; otherwise the row's Tag must be a participant.
    ''' </summary>
    Public Sub UpdateParticipantTotals(ByVal oRow As DataGridViewRow)
        Dim dScore As Double = 0.0
        Dim dAttPoints As Double = 0.0

        Dim dBenchmark As Double
        If oRow Is Nothing Then Return
        Dim oParticipant As TTParticipant = CType(oRow.Tag, TTParticipant)

        Dim iSessionIndex As Integer = 0
        For Each oSession As TTSessionMetaData In _Course.Sessions
            Dim oGrade As TTGradeEntry

            iSessionIndex += 1
            If oParticipant.ID <> "" Then
                oGrade = oSession.GradeEntry(oParticipant.ID)
            Else
                oGrade = oSession.FindUnassignedGradeEntry(oParticipant.AssignedDeviceID)
            End If

            If Not (oGrade Is Nothing) AndAlso Not (oSession.IsExcluded) Then
                dScore += oGrade.Score
                dAttPoints += oGrade.AttendancePoints
            End If
        Next

        Dim dPercent As Double

        ' Same percent formula and zero-total rule as AddParticipant.
        If (_Course.TotalPoints > 0) Then
            dPercent = ((dScore + dAttPoints) / _Course.TotalPoints * 100.0)
        Else
            dPercent = 0
        End If

        oRow.Cells("colPerformance").Value = dScore
        oRow.Cells("colAttendance").Value = dAttPoints
        ' Possible performance is total points minus the course's maximum attendance points, so
        ' 200 total with 20 attendance gives 180.
        oRow.Cells("colPerformancePossible").Value = _Course.TotalPoints - _Course.MaxAttendancePoints
        oRow.Cells("colAttendancePossible").Value = _Course.MaxAttendancePoints
        oRow.Cells("colTotal").Value = dScore + dAttPoints
        oRow.Cells("colPossible").Value = _Course.TotalPoints

        dBenchmark = dPercent - _Course.Benchmark
        If dBenchmark >= 0 Then
            oRow.Cells("colBenchmark").Value = "+" + FormatNumber(dBenchmark, 2) + "%"
            oRow.Cells("colBenchmark").Style.BackColor = kPositiveColor
        Else
            oRow.Cells("colBenchmark").Value = FormatNumber(dBenchmark, 2) + "%"
            oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
        End If
        ' The scale value is whatever the course maps the percent to.
        oRow.Cells("colIndex").Value = _Course.GetPerformance(dPercent)
        oRow.Cells("colPercent").Value = FormatNumber(dPercent, 2) & "%"
    End Sub

    ''' <summary>
    ''' Looks the row up by participant ID only, so this overload suits participants that have one;
    ''' a missing key throws.
    ''' </summary>
    Public Sub UpdateParticipantTotals(ByVal oParticipant As TTParticipant)
        UpdateParticipantTotals(oRowLookup(oParticipant.ID))
    End Sub

    ''' <summary>
    ''' Chooses the row key the same way AddParticipant does.
    ''' </summary>
    Public Sub UpdateParticipant(ByVal oParticipant As TTParticipant)
        If oParticipant.ID = "" Then
            UpdateRow(oParticipant, oRowLookup(oParticipant.AssignedDeviceID))
        Else
            UpdateRow(oParticipant, oRowLookup(oParticipant.ID))

        End If
    End Sub

    ''' <summary>
    ''' Refreshes the name cell from DisplayName; the row must be registered under the participant's
    ''' ID.
    ''' </summary>
    Public Sub UpdateName(ByVal oParticipant As TTParticipant)
        Dim sName As String

        sName = oParticipant.LastName & ", " & oParticipant.FirstName

        Dim oRow As DataGridViewRow
        oRow = oRowLookup(oParticipant.ID)
        oRow.Cells("colName").Value = oParticipant.DisplayName
    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid for oCourse. It clears columns, rows and all lookups, then adds the
    ''' name column, two columns per session, the total columns, live participants, the unassigned
    ''' section and the removed section. It finishes by sorting by name. Any row or column reference
    ''' held from before is stale afterwards.
    ''' </summary>
    Public Sub ShowCourse(ByVal oCourse As TTCourse)
        Dim iSessionIndex As Integer = 0
        Dim dScore As Double = 0.0
        Dim dAttPoints As Double = 0.0

        ' Setting Checked may raise chkRemoved_CheckedChanged, which then runs against the old
        ' grid and old _Course, since both are replaced only afterwards.
        chkRemoved.Checked = Common.g_oSettings.ShowRemovedList

        _Course = oCourse

        'Set up the grid

        oRMGrid.Columns.Clear()
        oRMGrid.Rows.Clear()
        oColumnLookup.Clear()
        oColumnLookup_Att.Clear()
        oRowLookup.Clear()

        oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' Layout is suspended during the rebuild and resumed at the end.
        oRMGrid.SuspendLayout()

        oRMGrid.DefaultCellStyle.SelectionBackColor = kHightLightColor
        oRMGrid.DefaultCellStyle.SelectionForeColor = Color.FromArgb(40, 40, 40)
        oRMGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

        oRMGrid.Columns.Add("colName", "Name")
        oRMGrid.Columns("colName").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomLeft
        oRMGrid.Columns("colName").DefaultCellStyle.BackColor = kNameColor
        oRMGrid.Columns("colName").ReadOnly = True
        oRMGrid.Columns("colName").SortMode = DataGridViewColumnSortMode.Programmatic
        ' The name column stays frozen so it remains visible while session columns scroll.
        oRMGrid.Columns("colName").Frozen = True
        oRMGrid.Columns("colName").Width = 150

        'Ensure in sync with db
        oCourse.Refresh(False)

        ' Add session columns
        For Each oSession As TTSessionMetaData In oCourse.Sessions
            Dim oColumn As DataGridViewColumn
            Dim sSessionName As String

            iSessionIndex += 1

            ' The loop variable is replaced by the indexed session, so columns follow the course's
            ' index order.
            oSession = oCourse.Session(iSessionIndex - 1)
            sSessionName = oSession.Name

            oColumn = AddColumn("s" & iSessionIndex _
                                , sSessionName _
                                , DataGridViewContentAlignment.MiddleRight _
                                , 100, False, oSession)

            ' Keyed by RepositoryGUID, which UpdateSession, SelectSession and
            ' btnManualColumn_Click use to find the columns again.
            oColumnLookup.Add(oSession.RepositoryGUID, oColumn)

            If oSession.IsExcluded Then
                oColumn.DefaultCellStyle.BackColor = kExcludedColor
            End If

            ' The attendance twin carries the same session in its Tag, so selecting it also counts
            ' as a session selection.
            oColumn = AddColumn("sa" & iSessionIndex _
                                , "ATT: " & sSessionName _
                                , DataGridViewContentAlignment.MiddleRight _
                                , 100, False, oSession)

            oColumnLookup_Att.Add(oSession.RepositoryGUID, oColumn)

            If oSession.IsExcluded Then
                oColumn.DefaultCellStyle.BackColor = kExcludedColor
            End If
        Next


        With Me
            AddColumn("colPerformance", "Total Performance", DataGridViewContentAlignment.MiddleRight, 125, True)
            AddColumn("colPerformancePossible", "Possible Performance", DataGridViewContentAlignment.MiddleRight, 138, True)
            AddColumn("colAttendance", "Total Attendance", DataGridViewContentAlignment.MiddleRight, 120, True)
            AddColumn("colAttendancePossible", "Possible Attendance", DataGridViewContentAlignment.MiddleRight, 140, True)
            AddColumn("colTotal", "Total Points", DataGridViewContentAlignment.MiddleRight, 100, True)
            AddColumn("colPossible", "Total Points Possible", DataGridViewContentAlignment.MiddleRight, 140, True)
            AddColumn("colPercent", "Percent", DataGridViewContentAlignment.MiddleRight, 100, True)
            AddColumn("colBenchmark", "Benchmark Performance", DataGridViewContentAlignment.MiddleRight, 156, True)
            AddColumn("colIndex", "Performance Scale", DataGridViewContentAlignment.MiddleCenter, 130, True)
        End With

        ' Master-list participants are added first, as live rows with totals.
        For Each oParticipant As TTParticipant In oCourse.MasterList.Participants
            AddParticipant(oParticipant, True)
        Next

        ' Section header rows have no Tag; GetRowType and chkRemoved_CheckedChanged recognise them
        ' by the text in the name cell, so that text must stay in step.
        oRMGrid.Rows.Add()
        oUnassigned = oRMGrid.Rows(oRMGrid.Rows.Count - 1)
        oUnassigned.ReadOnly = True

        oUnassigned.Cells("colName").Value = "Unassigned Devices"
        oUnassigned.DefaultCellStyle.BackColor = kSectionColor
        oUnassigned.DefaultCellStyle.ForeColor = Color.White
        oUnassigned.DefaultCellStyle.SelectionBackColor = kSectionHighlightColor
        oUnassigned.DefaultCellStyle.SelectionForeColor = Color.White
        oUnassigned.DefaultCellStyle.Font = New Font(oRMGrid.DefaultCellStyle.Font.FontFamily _
                                                          , oRMGrid.DefaultCellStyle.Font.Size _
                                                          , FontStyle.Bold)
        oUnassigned.ReadOnly = True

        ' Unassigned devices follow their header as inactive rows; the header is hidden when there
        ' are none.
        If oCourse.Unassigned.Count > 0 Then
            oUnassigned.Visible = True
            For Each oParticipant In oCourse.Unassigned.Participants
                AddParticipant(oParticipant, False)
            Next

        Else
            oUnassigned.Visible = False
        End If

        'Add the removed list
        oRMGrid.Rows.Add()
        Dim oRR As DataGridViewRow = oRMGrid.Rows(oRMGrid.Rows.Count - 1)
        oRR.Cells("colName").Value = "Removed Participants"
        oRR.DefaultCellStyle.BackColor = kSectionColor
        oRR.DefaultCellStyle.ForeColor = Color.White
        oRR.DefaultCellStyle.SelectionBackColor = kSectionHighlightColor
        oRR.DefaultCellStyle.SelectionForeColor = Color.White
        oRR.DefaultCellStyle.Font = New Font(oRMGrid.DefaultCellStyle.Font.FontFamily _
                                                           , oRMGrid.DefaultCellStyle.Font.Size _
                                                           , FontStyle.Bold)
        oRR.ReadOnly = True
        oRR.Visible = Common.g_oSettings.ShowRemovedList
        ' A removed participant whose ID is already in the grid is skipped, which also keeps
        ' oRowLookup.Add from throwing on a duplicate key.
        For Each oParticipant In oCourse.RemovedList.Participants
            If oRowLookup.ContainsKey(oParticipant.ID) = False Then
                oRR = AddParticipant(oParticipant, False)
                oRR.Visible = Common.g_oSettings.ShowRemovedList
            End If
        Next

        ' Sorting by name regroups the rows; SortCompare places each section header above its
        ' rows.
        oRMGrid.Sort(oRMGrid.Columns("colName"), System.ComponentModel.ListSortDirection.Ascending)

        lblCourse.Text = _Course.Name

        ' Visibility is reapplied because the columns were just recreated.
        UpdateColumnsShown()

        ' The headers and the pane start on the whole course.
        CourseSelected()
        oRMGrid.ResumeLayout()
    End Sub
   
    ''' <summary>
    ''' Recomputes the benchmark and scale cells after the course benchmark changes. It reads each
    ''' row's percent back from its formatted text instead of from the grade entries.
    ''' </summary>
    Friend Sub BenchmarkChanged()
        Dim dBench As Double
        Dim dPercent As Double = 0.0
        For Each oRow As DataGridViewRow In oRMGrid.Rows
            If Not (oRow.Tag Is Nothing) Then
                Dim oParticipant As TTParticipant = CType(oRow.Tag, TTParticipant)

                Try
                    ' The % sign is removed and the text converted; "82.50%" with a benchmark of
                    ' 75 gives "+7.50%". Rows with an empty percent cell, such as inactive ones,
                    ' make the conversion throw and fall back to 0.
                    dPercent = CType(oRow.Cells("colPercent").Value.ToString.Replace("%", ""), Double)
                Catch
                    dPercent = 0
                End Try

                dBench = dPercent - _Course.Benchmark
                If dBench >= 0 Then
                    oRow.Cells("colBenchmark").Value = "+" + FormatNumber(dBench, 2) + "%"
                    oRow.Cells("colBenchmark").Style.BackColor = kPositiveColor
                Else
                    oRow.Cells("colBenchmark").Value = FormatNumber(dBench, 2) + "%"
                    oRow.Cells("colBenchmark").Style.BackColor = kNegativeColor
                End If
                oRow.Cells("colIndex").Value = _Course.GetPerformance(dPercent)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Saves, then raises CloseMe for the host.
    ''' </summary>
    Public Sub CloseResultsManager()
        Save()

        RaiseEvent CloseMe()

    End Sub

    ''' <summary>
    ''' Saves the course behind a progress display; the token from StartProgress identifies which
    ''' progress run to stop.
    ''' </summary>
    Private Sub Save()
        Dim pFrm As frmProgress = frmProgress.GetForm()
        Dim iToken As Integer

        iToken = pFrm.StartProgress("Saving Results...", True, False)

        _Course.SaveAll()
        pFrm.StopProgress(iToken)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        CloseResultsManager()
    End Sub

    ''' <summary>
    ''' Ranks a row for sorting: section 0, live 1, unassigned header 2, unassigned device 3,
    ''' removed header 4, removed participant 5. Header rows have no Tag and are told apart by their
    ''' name text. Data rows are ranked by which course list is the participant's parent, and
    ''' anything else is treated as an unassigned device.
    ''' </summary>
    Private Function GetRowType(ByVal oRow As DataGridViewRow) As Integer
        Const kRowType_Section As Integer = 0
        Const kRowType_Live As Integer = 1
        Const kRowType_Unassigned As Integer = 2
        Const kRowType_UnassignedData As Integer = 3
        Const kRowType_Removed As Integer = 4
        Const kRowType_RemovedData As Integer = 5

        If oRow.Tag Is Nothing Then
            If oRow.Cells("colName").Value = "Removed Participants" Then
                Return kRowType_Removed
            ElseIf oRow.Cells("colName").Value = "Unassigned Devices" Then
                Return kRowType_Unassigned
            End If

            Return kRowType_Section
        ElseIf oRow.Tag.Parent Is _Course.MasterList Then
            Return kRowType_Live
        ElseIf oRow.Tag.Parent Is _Course.RemovedList Then
            Return kRowType_RemovedData
        End If

        Return kRowType_UnassignedData

    End Function

    ''' <summary>
    ''' Edits are recorded both when editing ends and when a value changes, so RecordPoints must
    ''' tolerate being called twice for one edit.
    ''' </summary>
    Private Sub oRMGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles oRMGrid.CellEndEdit
        RecordPoints(oRMGrid(e.ColumnIndex, e.RowIndex))
    End Sub

    Private Sub oRMGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles oRMGrid.CellValueChanged
        ' Header cells (row -1) carry no grade.
        If e.RowIndex < 0 Then Return
        RecordPoints(oRMGrid(e.ColumnIndex, e.RowIndex))
    End Sub

    ''' <summary>
    ''' Orders rows by group first (GetRowType), then by the clicked column. Marking the event
    ''' handled makes the grid use this result.
    ''' </summary>
    Private Sub oRMGrid_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles oRMGrid.SortCompare
        Dim dNum1 As Double
        Dim dNum2 As Double
        Dim oRow1 As DataGridViewRow
        Dim oRow2 As DataGridViewRow
        Dim iRowType1 As Integer
        Dim iRowType2 As Integer

        If e.RowIndex1 = e.RowIndex2 Then
            e.SortResult = 0
            Exit Sub
        End If

        ' If a row cannot be fetched, the pair is treated as equal.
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
        ElseIf iRowType1 = 3 Then
            e.SortResult = StrComp(CStr(oRow1.Tag.assigneddeviceid) _
                                      , CStr(oRow2.Tag.assigneddeviceid))
        Else
            e.SortResult = 0
        End If


        ' For a descending sort the group result is negated; the column tie-breaks below are
        ' computed after this step and are not negated.
        If oRMGrid.SortOrder = SortOrder.Descending Then
            e.SortResult = e.SortResult * -1
        End If

        If e.SortResult = 0 Then
            Try
                ' Names compare as text.
                If e.Column.Name = "colName" Then
                    e.SortResult = StrComp(CType(e.CellValue1, String) _
                                           , CType(e.CellValue2, String))
                ElseIf e.Column.Name = "colIndex" Then
                    dNum1 = CDbl(Replace(CStr(oRow1.Cells("colPercent").Value), "%", ""))
                    dNum2 = CDbl(Replace(CStr(oRow2.Cells("colPercent").Value), "%", ""))

                    If dNum1 > dNum2 Then
                        e.SortResult = -1
                    ElseIf dNum1 < dNum2 Then
                        e.SortResult = 1
                    Else
                        e.SortResult = StrComp(CStr(oRow1.Cells("colName").Value) _
                                               , CStr(oRow2.Cells("colName").Value))
                    End If
                Else
                    'If we have an unentered grade the minus sign will be present.
                    'All numeric grades should sort above the minus.
                    If CStr(e.CellValue1) = "-" Then
                        If CStr(e.CellValue2) = "-" Then
                            'Equal
                            e.SortResult = StrComp(CStr(oRow1.Cells("colName").Value) _
                                                           , CStr(oRow2.Cells("colName").Value))
                        Else
                            e.SortResult = 1
                        End If
                    ElseIf CStr(e.CellValue2) = "-" Then
                        e.SortResult = -1
                    Else
                        'Strip off percent sign (added with format) and convert
                        dNum1 = CDbl(Replace(CStr(e.CellValue1), "%", ""))
                        dNum2 = CDbl(Replace(CStr(e.CellValue2), "%", ""))

                        If dNum1 > dNum2 Then
                            e.SortResult = -1
                        ElseIf dNum1 < dNum2 Then
                            e.SortResult = 1
                        Else
                            e.SortResult = StrComp(CStr(oRow1.Cells("colName").Value) _
                                                   , CStr(oRow2.Cells("colName").Value))
                        End If
                    End If
                End If
            Catch
                e.SortResult = 0

            End Try
        End If

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Custom painting for grid cells: an error icon in name cells, a heavy separator between
    ''' session pairs, and a corner mark on overridden grades.
    ''' </summary>
    Private Sub gradesTable_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles oRMGrid.CellPainting
        Dim isEditing As Boolean = False

        ' Name cells with error text are painted normally, then get m_ErrOverlay 6 pixels in from
        ' the right edge and 5 pixels down from the top.
        If e.ColumnIndex = 0 And e.RowIndex > -1 Then
            Dim oP As TTParticipant = CType(oRMGrid.Rows(e.RowIndex).Tag, TTParticipant)

            If e.ErrorText Is Nothing = False And e.ErrorText <> "" Then
                e.Paint(e.CellBounds, e.PaintParts)

                Dim iconBounds As Rectangle = e.CellBounds

                iconBounds.X += iconBounds.Width - m_ErrOverlay.Width - 6
                iconBounds.Y += 5
                iconBounds.Width = m_ErrOverlay.Width
                iconBounds.Height = m_ErrOverlay.Height

                e.Graphics.DrawImage(m_ErrOverlay _
                                     , iconBounds)

                ' Handled stops the grid from painting over the icon.
                e.Handled = True
            End If
        End If

        If e.ColumnIndex > 0 AndAlso e.RowIndex > -1 Then
            Dim oCell As DataGridViewCell
            Dim oGrade As TTGradeEntry
            Dim oSession As TTSessionMetaData
            Dim oPart As TTParticipant

            ' Non-attendance columns get a 2-pixel black line on their left edge and attendance
            ' columns get one on their right, so each session's score and attendance pair is
            ' framed as a block.
            If Not (oRMGrid.Columns(e.ColumnIndex).Name.StartsWith("sa")) Then
                e.Paint(e.ClipBounds, e.PaintParts)

                Dim topBorder As Pen = New Pen(System.Drawing.Color.Black)
                topBorder.Width = 2.0F

                e.Graphics.DrawLine(topBorder, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height)

                topBorder.Dispose()
                e.Handled = True
            Else
                e.Paint(e.ClipBounds, e.PaintParts)

                Dim topBorder As Pen = New Pen(System.Drawing.Color.Black)
                topBorder.Width = 2.0F

                e.Graphics.DrawLine(topBorder, e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y, e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y + e.CellBounds.Height)

                topBorder.Dispose()
                e.Handled = True
            End If


            ' Total columns have no session in their Tag, but their cells have no grade either, so
            ' the AndAlso checks stop before oSession is read.
            oPart = CType(oRMGrid.Rows(e.RowIndex).Tag, TTParticipant)
            oSession = CType(oRMGrid.Columns(e.ColumnIndex).Tag, TTSessionMetaData)
            oCell = oRMGrid(e.ColumnIndex, e.RowIndex)
            If Not oPart Is Nothing Then
                oGrade = CType(oCell.Tag, TTGradeEntry)

                ' Each cell checks the override flag that matches its kind: attendance for "sa"
                ' columns, score otherwise. Discussion sessions never get the mark.
                If oCell.OwningColumn.Name.StartsWith("sa") Then
                    If Not oGrade Is Nothing AndAlso oGrade.IsAttendanceOverriden AndAlso oSession.SessionType <> eSessionType.Discussion Then
                        isEditing = True
                    End If
                Else
                    If Not oGrade Is Nothing AndAlso oGrade.IsOverriden AndAlso oSession.SessionType <> eSessionType.Discussion Then
                        isEditing = True
                    End If
                End If

                If isEditing Then
                    ' The mark is a 10-pixel triangle in the cell's top-left corner.
                    Dim x As Integer = e.CellBounds.X
                    Dim y As Integer = e.CellBounds.Y

                    Dim CellTopRight As New Point(x + 10, y)
                    Dim CellBottomRight As New Point(x, y + 10)
                    Dim CellTopLeft As New Point(x, y)

                    Dim EditedPoints As Point() = {CellTopRight, CellBottomRight, CellTopLeft}

                    e.Paint(e.CellBounds, e.PaintParts)

                    If Not oCell Is Nothing AndAlso oCell.ColumnIndex = e.ColumnIndex AndAlso oCell.RowIndex = e.RowIndex Then

                        e.Graphics.FillPolygon(Brushes.Black, EditedPoints)
                    Else
                        e.Graphics.FillPolygon(Brushes.DarkGray, EditedPoints)

                    End If

                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only text box editors are captured; other editor types leave oCellEditor as Nothing.
    ''' </summary>
    Private Sub oRMGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles oRMGrid.EditingControlShowing
        oCellEditor = TryCast(e.Control, TextBox)
    End Sub

    ''' <summary>
    ''' Allows digits, backspace, the decimal point and minus; any other key is swallowed by setting
    ''' Handled. Strings such as "1-2" can still be typed and are then handled by the fallbacks in
    ''' RecordPoints.
    ''' </summary>
    Private Sub oCellEditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles oCellEditor.KeyPress
        If e.KeyChar >= "0" AndAlso e.KeyChar <= "9" Then

        ElseIf e.KeyChar = Chr(8) _
        OrElse (e.KeyChar = ".") _
        OrElse (e.KeyChar = "-") Then
            'handle backspace
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes an edited cell back to its grade entry and refreshes the row's totals; cells without
    ''' a grade in Tag are ignored. Writing oCell.Value here raises CellValueChanged again, and the
    ''' re-entrant call finds the value equal to the entry and sets no further override.
    ''' </summary>
    Private Sub RecordPoints(ByVal oCell As DataGridViewCell)
        If oCell.Tag Is Nothing Then Exit Sub

        Dim oGradeEntry As TTGradeEntry

        If oCell.OwningColumn.Name.StartsWith("sa") Then
            oGradeEntry = CType(oCell.Tag, TTGradeEntry)

            Try
                ' An emptied attendance cell removes the override and shows the computed points
                ' again.
                If (oCell.ValueType.Name = "Object") AndAlso (CStr(oCell.Value) = "") Then
                    oGradeEntry.UnsetOverrideAttendancePoints()
                    oCell.Value = oGradeEntry.AttendancePoints
                End If

                ' A numeric entry that differs from the current points becomes an attendance
                ' override; the cell is then set to what the entry reports.
                If oCell.ValueType Is 0.0.GetType OrElse oCell.ValueType.Name = "Object" Then
                    Dim dPoints As Double = CDbl(oCell.Value)

                    If dPoints <> oGradeEntry.AttendancePoints Then
                        oGradeEntry.OverrideAttendancePoints(dPoints)
                        oCell.Value = oGradeEntry.AttendancePoints
                    End If

                    UpdateParticipantTotals(oCell.OwningRow)

                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ' Reached when conversion failed or the cell holds text: unassigned grades show "-",
            ' and others are reset to the entry's attendance points.
            If oGradeEntry.ParticipantID = "" Then
                If oCell.Value <> "-" Then
                    oCell.Value = "-"
                End If
            Else
                oCell.Value = oGradeEntry.AttendancePoints
            End If


            UpdateParticipantTotals(oCell.OwningRow)
        Else
            oGradeEntry = CType(oCell.Tag, TTGradeEntry)

            ' Clearing a score cell or entering "-" removes the score override; the cell then
            ' shows "-" for grades with no device, or the device's score otherwise.
            If IsDBNull(oCell.Value) OrElse CStr(oCell.Value) = "-" Then
                oGradeEntry.UnsetPointOverride()
                If oGradeEntry.AssignedDevice = "" Then
                    oCell.Value = "-"
                Else
                    oCell.Value = oGradeEntry.Score
                End If
            ElseIf CStr(oCell.Value) = "" Then
                oGradeEntry.UnsetPointOverride()
                If oGradeEntry.AssignedDevice = "" Then
                    oCell.Value = "-"
                Else
                    oCell.Value = oGradeEntry.Score
                End If

            Else
                Try
                    ' Any other value that differs from the score becomes an override. A 0 on a
                    ' grade with no device is also stored, since it could compare equal to the
                    ' current score and would otherwise never become an override.
                    If oCell.Value <> oGradeEntry.Score OrElse (oCell.Value = 0 AndAlso String.IsNullOrEmpty(oGradeEntry.AssignedDevice)) Then
                        oGradeEntry.SetPointOverride(oCell.Value)
                        oCell.Value = oGradeEntry.Score
                    End If
                Catch ex As Exception
                    ' Values that cannot be compared or set revert to the same display as a
                    ' cleared cell.
                    If oGradeEntry.AssignedDevice = "" Then
                        oCell.Value = "-"
                    Else
                        oCell.Value = oGradeEntry.Score
                    End If
                End Try
            End If

            UpdateParticipantTotals(oCell.OwningRow)
        End If

    End Sub

    ''' <summary>
    ''' Turns the selection into a course, session, participant or grade view depending on the
    ''' grid's selection mode. It then restores the scroll position so the view does not jump.
    ''' </summary>
    Private Sub oRMGrid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles oRMGrid.SelectionChanged
        Static iScrollRow As Integer
        Static iScrollColumn As Integer

        iScrollRow = oRMGrid.FirstDisplayedScrollingRowIndex
        iScrollColumn = oRMGrid.FirstDisplayedScrollingColumnIndex
        ' Only a session column selection sets it again, through SessionSelected.
        oSelectedSession = Nothing

        Select Case oRMGrid.SelectionMode
            Case DataGridViewSelectionMode.FullColumnSelect
                If oRMGrid.SelectedColumns.Count < 1 Then
                    CourseSelected()
                ElseIf oRMGrid.SelectedColumns(0).Tag Is Nothing Then
                    CourseSelected()
                Else
                    SessionSelected(CType(oRMGrid.SelectedColumns(0).Tag, TTSessionMetaData))
                End If

            Case DataGridViewSelectionMode.FullRowSelect
                If oRMGrid.SelectedRows.Count < 1 Then
                    CourseSelected()
                ElseIf oRMGrid.SelectedRows(0).Tag Is Nothing Then
                    CourseSelected()
                Else
                    ParticipantSelected(CType(oRMGrid.SelectedRows(0).Tag, TTParticipant))
                End If

            Case DataGridViewSelectionMode.CellSelect
                If oRMGrid.SelectedCells.Count < 1 Then
                    CourseSelected()
                ElseIf oRMGrid.SelectedCells(0).Tag Is Nothing AndAlso oRMGrid.SelectedCells(0).OwningColumn.Tag Is Nothing Then
                    Dim oRow As DataGridViewRow = oRMGrid.SelectedCells(0).OwningRow
                    oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    oRow.Selected = True
                Else
                    ' Otherwise the cell's grade is passed on; it can be Nothing for a session
                    ' cell without an entry.
                    GradeEntrySelected(CType(oRMGrid.SelectedCells(0).Tag, TTGradeEntry))
                End If
        End Select
        ' Restores the scroll indices captured before the handlers ran, if they are still in
        ' range.
        If iScrollRow < oRMGrid.RowCount AndAlso iScrollRow >= 0 Then
            oRMGrid.FirstDisplayedScrollingRowIndex = iScrollRow
        End If
        If iScrollColumn < oRMGrid.ColumnCount AndAlso iScrollColumn >= 0 Then
            oRMGrid.FirstDisplayedScrollingColumnIndex = iScrollColumn
        End If
    End Sub

    ''' <summary>
    ''' Sets the selection mode from where the mouse went down: a header click selects whole columns
    ''' and a body click selects cells. A header click also drives sorting.
    ''' </summary>
    Private Sub oRMGrid_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles oRMGrid.CellMouseDown
        ' Static state persists across clicks: the last header clicked and whether the next sort
        ' of it is descending.
        Static bReverse As Boolean = False
        Static oLastSort As DataGridViewColumn

        Dim oCell As DataGridViewCell

        Select Case e.Button
            Case MouseButtons.Left
                If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then

                    ' The first click on a new header only records it; each later click on the
                    ' same header sorts, alternating ascending and descending. Three clicks on
                    ' "Total Points" give no sort, then ascending, then descending.
                    If oLastSort Is oRMGrid.Columns(e.ColumnIndex) Then

                        If bReverse = False Then
                            oRMGrid.Sort(oLastSort, System.ComponentModel.ListSortDirection.Ascending)
                            bReverse = True
                        Else
                            oRMGrid.Sort(oLastSort, System.ComponentModel.ListSortDirection.Descending)
                            bReverse = False
                        End If
                    Else
                        oLastSort = oRMGrid.Columns(e.ColumnIndex)
                        bReverse = False
                    End If

                    If e.ColumnIndex >= 0 Then
                        oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    End If
                Else
                    If e.ColumnIndex >= 0 Then oCell = oRMGrid(e.ColumnIndex, e.RowIndex)

                    oRMGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Stores the choice, then shows or hides the removed section header and every removed
    ''' participant's row.
    ''' </summary>
    Private Sub chkRemoved_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemoved.CheckedChanged
        Common.g_oSettings.ShowRemovedList = chkRemoved.Checked

        For Each oRow As DataGridViewRow In oRMGrid.Rows
            If oRow.Tag Is Nothing Then
                If oRow.Cells("colName").Value = "Removed Participants" Then
                    oRow.Visible = Common.g_oSettings.ShowRemovedList
                End If
            ElseIf oRow.Tag.parent Is _Course.RemovedList Then
                oRow.Visible = Common.g_oSettings.ShowRemovedList
            End If
        Next
    End Sub


    ''' <summary>
    ''' Refreshes one session's two columns after the session changed: background from its exclusion
    ''' state, cell values from each row's grade entry, and totals for rows that changed.
    ''' bForceTotalUpdate recomputes every total even when no cell changed, which matters when only
    ''' exclusion changed. The session must already have columns, since the lookups throw on an
    ''' unknown GUID.
    ''' </summary>
    Public Sub UpdateSession(ByVal oMeta As TTSessionMetaData, Optional ByVal bForceTotalUpdate As Boolean = False)
        Dim bNeedsUpdating As Boolean
        Dim oPoint As TTGradeEntry
        Dim oPart As TTParticipant
        Dim oColumn As DataGridViewColumn = oColumnLookup(oMeta.RepositoryGUID)
        Dim oColumn_Att As DataGridViewColumn = oColumnLookup_Att(oMeta.RepositoryGUID)

        If oMeta.IsExcluded Then
            oColumn.DefaultCellStyle.BackColor = kExcludedColor
            oColumn_Att.DefaultCellStyle.BackColor = kExcludedColor
        Else
            oColumn.DefaultCellStyle.BackColor = Color.White
            oColumn_Att.DefaultCellStyle.BackColor = Color.White
        End If

        For Each oRow As DataGridViewRow In _
        oRMGrid.Rows


            ' Section rows have no Tag and are skipped.
            If Not (oRow.Tag Is Nothing) Then
                oPart = CType(oRow.Tag, TTParticipant)
                bNeedsUpdating = bForceTotalUpdate
                oPoint = CType(oRow.Cells(oColumn.Index).Tag, TTGradeEntry)

                If Not (oPoint Is Nothing) Then
                    ' Only cells currently holding a number are compared, so "-" cells keep their
                    ' text.
                    If oRow.Cells(oColumn.Index).Value.GetType.Name = "Double" _
                    AndAlso oPoint.Score <> oRow.Cells(oColumn.Index).Value Then

                        oRow.Cells(oColumn.Index).Value = oPoint.Score
                        bNeedsUpdating = True
                    End If

                    If oRow.Cells(oColumn_Att.Index).Value.GetType.Name = "Double" _
                    AndAlso oPoint.AttendancePoints <> oRow.Cells(oColumn_Att.Index).Value Then

                        oRow.Cells(oColumn_Att.Index).Value = oPoint.AttendancePoints
                        bNeedsUpdating = True
                    End If
                End If

                If bNeedsUpdating Then
                    UpdateParticipantTotals(oRow)
                End If
            End If
        Next
        ' Leaves the headers showing this session.
        ShowSessionHeaders(oMeta)
    End Sub
 
    ''' <summary>
    ''' The pane receives this form only after the designer controls exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.oRMPane.Setup(Me)
    End Sub

    ''' <summary>
    ''' Adds a manual session through a dialog and places it right after the selected session
    ''' column, or first when the name column is selected. With no column selected it stays at the
    ''' end. A selected session at index 2 gives an insert index of 3.
    ''' </summary>
    Private Sub btnManualColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManualColumn.Click
        Dim iIndex As Integer = -1
        Dim oSession As TTSessionMetaData

        If oRMGrid.SelectedColumns.Count > 0 Then
            If oRMGrid.SelectedColumns(0).Name = "colName" Then
                iIndex = 0
            Else
                oSession = CType(oRMGrid.SelectedColumns(0).Tag, TTSessionMetaData)

                If oSession Is Nothing = False Then
                    iIndex = _Course.SessionIndex(oSession) + 1
                End If
            End If
        End If

        Dim oInfo As TTSessionInfo
        Dim sName As String = "Manual"
        Dim sNotes As String = ""
        Dim nQuestionNumbers As Double = 1.0
        Dim oStartDate As DateTime = Now

        ' Dialog defaults: one question, the course's default attendance points and the current
        ' time.
        Dim nPoints As Double = _Course.DefAttendancePoints

        Using oFrm As New frmAddManualSession
            If oFrm.Display(True, sName, sNotes, nQuestionNumbers, nPoints, oStartDate) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End Using

        ' AddManual appends the session, so it starts at SessionCount - 1 and is moved from there.
        oInfo = _Course.Info.AddManual(sName, sNotes, nQuestionNumbers, nPoints, oStartDate)

        If iIndex > -1 Then
            _Course.MoveSession(_Course.SessionCount - 1, iIndex)
        End If

        ' The grid is rebuilt so the new column exists, then the column is selected through its
        ' lookup.
        ShowCourse(_Course)

        oRMGrid.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
        oColumnLookup(oInfo.RepositoryID).Selected = True
    End Sub

    ''' <summary>
    ''' Selects a session's score or attendance column by GUID; unknown IDs are ignored. DoEvents
    ''' processes pending messages between clearing the selection and switching to column mode.
    ''' </summary>
    Public Sub SelectSession(ByVal Id As Guid, ByVal Attendance As Boolean)
        If Attendance = False Then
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

    Private Sub oRMGrid_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles oRMGrid.RowPrePaint

    End Sub

    Private Sub oRMGrid_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles oRMGrid.Scroll
    End Sub

    Public Sub ShowingAgain()

    End Sub


    ''' <summary>
    ''' Saves before the sync dialog and rebuilds afterwards so the grid shows the course as the
    ''' dialog left it.
    ''' </summary>
    Private Sub btnIntegration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIntegration.Click
        Save()
        Dim oFrm As New TTLMS.frmLMS("Sync", _Course)
        oFrm.ShowDialog(Me)
        ShowCourse(_Course)
    End Sub

    ''' <summary>
    ''' Exports the session recorded by SessionSelected; cmnuData_Opening enables this item only
    ''' when one is set. The scheme chosen in the dialog becomes the new default.
    ''' </summary>
    Private Sub SessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SessionToolStripMenuItem.Click
        Dim oFrm As New frmExportSessionByScheme
        oFrm.Course = Me._Course
        oFrm.SessionMetaData = oSelectedSession
        oFrm.DefaultSchemeGuid = Common.g_oSettings.ExportSchemeId
        oFrm.ShowDialog(Me)
        Common.g_oSettings.ExportSchemeId = oFrm.DefaultSchemeGuid
    End Sub

    ''' <summary>
    ''' Exports the grid together with the current header label texts, which show either the course
    ''' or the last selected session.
    ''' </summary>
    Private Sub OverviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverviewToolStripMenuItem.Click
        Dim oSubmit = New frmExportToCSV(Me.oRMGrid, Me.lblCourse.Text, Me.lblDateCreated.Text, Me.lblMainCount.Text, Me.lblParticipants.Text, Me.lblMaxPoints.Text, Me.lblAvgScore.Text, _Course.Unassigned.Count, _Course.RemovedList.Count, Common.g_oSettings)
        oSubmit.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens participant reports, preselecting a participant only when a tagged row is selected in
    ''' full-row mode.
    ''' </summary>
    Private Sub ParticipantToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParticipantToolStripMenuItem.Click
        Dim oFrm As New frmStudentReportOptions
        oFrm.Course = _Course
        If Me.oRMGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect AndAlso oRMGrid.SelectedRows.Count > 0 AndAlso Not IsNothing(oRMGrid.SelectedRows(0).Tag) Then
            oFrm.SelectedParticipant = CType(oRMGrid.SelectedRows(0).Tag, Turning.TTSessionLibrary.TTParticipant)
        End If
        ' A points option is checked if either its total column or its per-session columns are
        ' shown.
        oFrm.chkPerformancePoints.Checked = Not (Me.oRMPane.chkPerformance.Checked = False AndAlso Me.oRMPane.chkPerformancePerSession.Checked = False)
        oFrm.chkAttendancePoints.Checked = Not (Me.oRMPane.chkAttendance.Checked = False AndAlso Me.oRMPane.chkAttendancePerSession.Checked = False)
        oFrm.chkBenchmark.Checked = Me.oRMPane.chkBenchmark.Checked
        oFrm.chkPerformanceScale.Checked = Me.oRMPane.chkPerformanceIndex.Checked
        oFrm.ShowDialog()
    End Sub

    Private Sub btnOverview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverview.Click
        ShowCourse(_Course)
    End Sub

    ''' <summary>
    ''' Enables participant reports only when the master list has participants, and session export
    ''' only when a session is selected.
    ''' </summary>
    Private Sub cmnuData_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuData.Opening
        If Me._Course.MasterList.Count = 0 Then
            Me.ParticipantToolStripMenuItem.Enabled = False
        Else
            Me.ParticipantToolStripMenuItem.Enabled = True
        End If

        If Not IsNothing(Me.oSelectedSession) Then
            Me.SessionToolStripMenuItem.Enabled = True
        Else
            Me.SessionToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens help on the results topic.
    ''' </summary>
    Public Sub DisplayHelp() Implements iTTPhoenixChild.DisplayHelp
        Call TTUserControls.frmHelp.DisplayHelp(TTUserControls.frmHelp.eHelpType.Results)
    End Sub

End Class
End Namespace
