' Moves participant data between the editor's data grid and a TTParticipantList, and supports
' adding columns and exporting the grid. FillGridFromPList rebuilds every column and row from a
' list through AddTextBoxColumn and AddComboBoxColumn, which store a ColumnInfo in each column's
' Tag. FillPListFromGrid later reads those Tags, the column names and the on-screen column order
' back into a new list. LookupDisplayHeader and LookupInternalHeader translate between internal
' header keys and localized captions so standard columns survive the round trip. _bDirty is set by
' the column adders and cleared after a fill, and rows in oCleanRowList are left out when the grid
' is read back.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports CefSharp
Imports CefSharp.WinForms

Partial Public Class TTParticipantEditor
    Inherits System.Windows.Forms.UserControl


#Region "Participant List methods"

#Region "General helper methods"

    ''' <summary>
    ''' Builds a new list in two passes: first one header per grid column in on-screen order, then
    ''' one participant per row that is neither the new-row placeholder nor in oCleanRowList.
    ''' HeaderNames links each grid column index to the header key its cells are stored under. An
    ''' empty entry means that column's cells are not copied.
    ''' </summary>
    Private Function FillPListFromGrid() As TTParticipantList
        Dim oPList As New TTParticipantList
        Dim oParticipant As TTParticipant = Nothing
        Dim iCol As Integer, iRow As Integer, iChoice As Integer
        Dim oColInfo As ColumnInfo
        Dim oHeader As TTParticipantHeader = Nothing
        Dim sCellValue As String
        Dim HeaderNames() As String
        Dim ColumnIndexesInDisplayOrder As New List(Of Integer)
        Dim DisplayIndex As Integer, ColumnIndex As Integer

        ' The LmsUrl comes from the course's master list only when a course is connected; a
        ' stand-alone list keeps whatever default the new list has.
        oPList.Name = ParticipantListName
        If _Course IsNot Nothing Then
            ' Connected a Course Roster
            oPList.LmsUrl = _Course.MasterList.LmsUrl
        Else
            ' Working from a stand-alone PList
        End If

        ' loop through the columns picking out only the ones needed
        ReDim HeaderNames(TtDataGridView1.Columns.Count - 1)

        ' Sort columns by DisplayIndex (which sometimes will not be a numeric sequence at this point)
        For DisplayIndex = 0 To TtDataGridView1.Columns.Count - 1
            ' Maps display positions to column indexes: ColumnIndexesInDisplayOrder ends up holding
            ' column indexes in on-screen order. A display index that no column has is skipped,
            ' and Exit For keeps the first match, so gaps in the DisplayIndex sequence add
            ' nothing.
            For ColumnIndex = 0 To TtDataGridView1.Columns.Count - 1
                ' Column indexes and display indexes differ once the user drags columns, so
                ' headers are created in the order the user sees, not the order the columns were
                ' added.
                If TtDataGridView1.Columns(ColumnIndex).DisplayIndex = DisplayIndex Then
                    ColumnIndexesInDisplayOrder.Add(ColumnIndex)
                    Exit For
                End If
            Next
        Next

        ' Order matters and display index is used as the sorting tool
        For DisplayIndex = 0 To ColumnIndexesInDisplayOrder.Count - 1
            ' The Tag is Nothing for any column not created by AddTextBoxColumn or
            ' AddComboBoxColumn; the hidden and read-only flags below are copied only when it is
            ' set.
            oColInfo = TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).Tag
            ' Reset on each pass so that a column adding no header, such as SESSIONS, does not
            ' reuse the previous column's header and falls through to the deviceid or empty
            ' branches below.
            oHeader = Nothing

            ' Sessions don't need a header
            If TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).Name = "SESSIONS" Then
                ' Don't add a new header
            Else

                ' This is an exact type comparison, so a class derived from
                ' DataGridViewComboBoxColumn would take the name-based branches instead.
                If TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).GetType Is GetType(System.Windows.Forms.DataGridViewComboBoxColumn) Then
                    ' Combo boxes have extra considerations
                    oColInfo = TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).Tag
                    If oColInfo IsNot Nothing Then
                        ' The header is named from ColumnInfo.HeaderName, the raw name without the
                        ' "GRP" prefix and without the team wording that AddComboBoxColumn puts
                        ' into HeaderText.
                        oHeader = oPList.AddGroupHeader(oColInfo.HeaderName, oColInfo.IsTeam)
                        For iChoice = 0 To oColInfo.Choices.Count - 1
                            ' Only ColumnInfo.Choices is copied, so the blank first item that
                            ' AddComboBoxColumn adds to the column's Items does not become a
                            ' choice in the list.
                            oHeader.AddChoice(oColInfo.Choices(iChoice))
                        Next
                    End If
                ElseIf TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).Name.StartsWith("COL") Then
                    ' Column without Tag info and users column name becomes the Header's HeaderName
                    ' Noting that COL was added to the column name to keep unique when adding columns in the editor
                    oHeader = oPList.AddHeader(TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).HeaderText)
                Else
                    ' Hard code names don't have user-defined column names so just use the Name
                    oHeader = oPList.AddHeader(TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).Name)
                End If
            End If

            ' A column that added no header (SESSIONS, or a combo column with no Tag) still keeps
            ' its values if its caption translates to "deviceid"; otherwise its entry stays empty
            ' and its cells are skipped.
            If oHeader IsNot Nothing Then
                ' Set the GUI info to the List.header info
                If oColInfo IsNot Nothing Then
                    If oColInfo.isHidden Then oHeader.IsHidden = True
                    If oColInfo.isReadOnly Then oHeader.IsReadOnly = True
                End If
                ' Stored by grid column index rather than display position, because the row loop
                ' below walks cells by column index.
                HeaderNames(ColumnIndexesInDisplayOrder(DisplayIndex)) = oHeader.Name
            ElseIf LookupInternalHeader(TtDataGridView1.Columns(ColumnIndexesInDisplayOrder(DisplayIndex)).HeaderText) = "deviceid" Then
                HeaderNames(ColumnIndexesInDisplayOrder(DisplayIndex)) = "deviceid"
            Else
                ' ID column has no header related to it
                HeaderNames(ColumnIndexesInDisplayOrder(DisplayIndex)) = String.Empty
            End If
        Next

        ' Marks whether the current row holds any value that justifies keeping a participant
        ' without an ID.
        Dim bHasData As Boolean = False

        ' Now cycle through the rows and build up the participant list
        For iRow = 0 To TtDataGridView1.RowCount - 1
            ' Rows held in oCleanRowList are left out of the returned list entirely, not written
            ' as empty participants.
            If TtDataGridView1.Rows(iRow).IsNewRow OrElse oCleanRowList.Contains(TtDataGridView1.Rows(iRow)) Then
                ' Ignore this row as it is the New Row pseudo row of the data grid or an unchanged row that already exists in the participantlist
            Else
                bHasData = False
                oParticipant = oPList.AddParticipant()
                ' The row Tag holds the participant ID that FillGridFromPList stored, so rows
                ' typed in by the user may carry a Nothing ID.
                oParticipant.ID = TtDataGridView1.Rows(iRow).Tag

                ' Add the participant values
                For iCol = 0 To TtDataGridView1.ColumnCount - 1
                    If Not HeaderNames(iCol) = String.Empty Then
                        ' Every non-skipped cell is written, including Nothing values, so a
                        ' cleared cell overwrites the header value with Nothing.
                        sCellValue = TtDataGridView1.Item(iCol, iRow).Value
                        oParticipant.Header(HeaderNames(iCol)) = sCellValue

                        If Not bHasData Then
                            If sCellValue IsNot Nothing AndAlso sCellValue.Length > 0 Then
                                Select Case HeaderNames(iCol)
                                    ' These three fields do not count as data because
                                    ' AddTextBoxColumn fills them into every row with defaults
                                    ' ("1", "0" and the inactive license value), so a row holding
                                    ' only defaults would otherwise be kept.
                                    Case "activelicense", "votingweight", "initialpoints"
                                        ' Optional fields that don't create  a new record if present
                                    Case Else
                                        bHasData = True
                                End Select
                            End If
                        End If
                    End If
                Next

                ' A blank row is dropped only when it also has no ID. For example, a loaded
                ' participant whose cells were all cleared is still returned, keeping its ID.
                If Not bHasData Then
                    If oParticipant.ID Is Nothing OrElse oParticipant.ID.Length = 0 Then
                        oParticipant.Remove()
                    End If
                End If
            End If
        Next

        Return oPList
    End Function

    ''' <summary>
    ''' Maps an internal header key to its localized caption. Any other key comes back unchanged, so
    ''' user-defined header names pass straight through; for example, "email" becomes the EMail
    ''' resource text.
    ''' </summary>
    Private Function LookupDisplayHeader(ByVal sHeaderLookup As String) As String
        Select Case sHeaderLookup
            Case "deviceid"
                sHeaderLookup = My.Resources.Localization.DeviceIds
            Case "lastname"
                sHeaderLookup = My.Resources.Localization.LastName
            Case "firstname"
                sHeaderLookup = My.Resources.Localization.FirstName
            Case "userid"
                sHeaderLookup = My.Resources.Localization.UserIds
            Case "initialpoints"
                sHeaderLookup = My.Resources.Localization.InitialPoints
            Case "votingweight"
                sHeaderLookup = My.Resources.Localization.VotingWeight
            Case "email"
                sHeaderLookup = My.Resources.Localization.EMail
            Case "activelicense"
                sHeaderLookup = My.Resources.Localization.LicenseStatus
            Case "licenseexpiration"
                sHeaderLookup = My.Resources.Localization.Expiration
        End Select

        Return sHeaderLookup
    End Function

    ''' <summary>
    ''' Reverse of LookupDisplayHeader for the captions listed here. Any other text, including the
    ''' EMail and Expiration captions that LookupDisplayHeader produces, comes back as given.
    ''' Because the cases are resource strings, the first case whose text matches wins.
    ''' </summary>
    Private Function LookupInternalHeader(ByVal sHeaderLookup As String) As String
        Select Case sHeaderLookup
            Case My.Resources.Localization.DeviceIds
                sHeaderLookup = "deviceid"
            Case My.Resources.Localization.LastName
                sHeaderLookup = "lastname"
            Case My.Resources.Localization.FirstName
                sHeaderLookup = "firstname"
            Case My.Resources.Localization.UserIds
                sHeaderLookup = "userid"
            Case My.Resources.Localization.InitialPoints
                sHeaderLookup = "initialpoints"
            Case My.Resources.Localization.VotingWeight
                sHeaderLookup = "votingweight"
            Case My.Resources.Localization.LicenseStatus
                sHeaderLookup = "activelicense"
        End Select
        Return sHeaderLookup
    End Function

#End Region

#Region "Editor helper methods"

#Region "Adding Column helper methods"

    ''' <summary>
    ''' Adds a text column after the column of the selected cells, or at the end when nothing is
    ''' selected or the selection spans several columns. It returns -1 when the name is already
    ''' taken. A non-empty StandardName becomes the column Name as given; otherwise the name is
    ''' "COL" plus the upper-cased ColumnName.
    ''' </summary>
    Private Function AddTextBoxColumn(ByVal ColumnName As String, ByVal isHidden As Boolean, isReadOnly As Boolean, Optional StandardName As String = "") As Integer
        Dim bAddAtEnd As Boolean = False
        Dim iCol As Integer
        Dim oTextBoxColumn As DataGridViewTextBoxColumn
        Dim iColIndex As Integer = -1
        Dim oColInfo As ColumnInfo

        TtDataGridView1.SuspendLayout()
        If TtDataGridView1.SelectedCells.Count = 0 Then
            bAddAtEnd = True
        Else
            ' For example, selected cells all in column 2 insert the new column at index 3, while
            ' cells in columns 2 and 4 cause an append.
            For iCol = 0 To TtDataGridView1.SelectedCells.Count - 1
                If iColIndex = -1 Then
                    iColIndex = TtDataGridView1.SelectedCells(iCol).ColumnIndex
                ElseIf iColIndex <> TtDataGridView1.SelectedCells(iCol).ColumnIndex Then
                    bAddAtEnd = True
                    Exit For
                End If
            Next
        End If

        oTextBoxColumn = New DataGridViewTextBoxColumn
        If StandardName = "" Then
            ' The "COL" prefix tells FillPListFromGrid to take the header name from HeaderText; a
            ' standard name is read back from Name itself.
            oTextBoxColumn.Name = "COL" & ColumnName.ToUpper
        Else
            oTextBoxColumn.Name = StandardName
        End If

        ' Both the "COL" and "GRP" forms are checked, so a text column and a group column can
        ' never share a name. For example, "Section" is refused if COLSECTION or GRPSECTION
        ' exists.
        If TtDataGridView1.Columns(oTextBoxColumn.Name) IsNot Nothing OrElse
            TtDataGridView1.Columns("GRP" & ColumnName.ToUpper) IsNot Nothing Then
            ' Column name exists
            Return -1
        Else
            oTextBoxColumn.HeaderText = ColumnName
            ' With Programmatic, clicking the header does not sort the column on its own.
            oTextBoxColumn.SortMode = DataGridViewColumnSortMode.Programmatic
            oTextBoxColumn.CellTemplate.Style.BackColor = Color.White

            If bAddAtEnd Then
                iColIndex = TtDataGridView1.Columns.Add(oTextBoxColumn)
            Else
                TtDataGridView1.Columns.Insert(iColIndex + 1, oTextBoxColumn)
            End If

            ' Add any default values to the rows
            If oTextBoxColumn.Name = "votingweight" Then
                For iCol = 0 To TtDataGridView1.RowCount - 1
                    TtDataGridView1.Item(oTextBoxColumn.Index, iCol).Value = "1"
                Next
            ElseIf oTextBoxColumn.Name = "initialpoints" Then
                For iCol = 0 To TtDataGridView1.RowCount - 1
                    TtDataGridView1.Item(oTextBoxColumn.Index, iCol).Value = "0"
                Next
            ElseIf oTextBoxColumn.Name = "activelicense" Then
                For iCol = 0 To TtDataGridView1.RowCount - 1
                    TtDataGridView1.Item(oTextBoxColumn.Index, iCol).Value = TTParticipant.INACTIVE_LICENSE
                Next
            End If

            If isReadOnly Then
                oTextBoxColumn.ReadOnly = True
            End If

            If isHidden Then
                oTextBoxColumn.Visible = False
            End If

            ' The ColumnInfo in the Tag is what FillPListFromGrid, ExportCSV and ExportHTML read.
            ' The exports skip a column that has no Tag or whose Tag is marked hidden.
            oColInfo = New ColumnInfo
            oColInfo.isGroup = False
            oColInfo.isHidden = isHidden
            oColInfo.isReadOnly = isReadOnly
            oTextBoxColumn.Tag = oColInfo

            ' Marks an unsaved change; FillGridFromPList clears the flag after loading, so columns
            ' it adds while filling do not leave the grid dirty.
            _bDirty = True
            TtDataGridView1.ResumeLayout()
            Return iColIndex
        End If
    End Function

    ''' <summary>
    ''' Adds a drop-down column for a group or team, named "GRP" plus the upper-cased name, with a
    ''' blank first item so a selection can be cleared. It returns -1 on a name clash with either a
    ''' "GRP" or a "COL" column. Placement follows the same selection rule as AddTextBoxColumn.
    ''' </summary>
    Private Function AddComboBoxColumn(ByVal ColumnName As String, ByVal oChoiceList As List(Of String), ByVal isTeam As Boolean) As Integer
        Dim bAddAtEnd As Boolean = False
        Dim iColIndex As Integer = -1
        Dim iCol As Integer, iRow As Integer
        Dim oComboBoxColumn As DataGridViewComboBoxColumn
        Dim oColInfo As New ColumnInfo

        TtDataGridView1.SuspendLayout()
        oComboBoxColumn = New DataGridViewComboBoxColumn
        oComboBoxColumn.Name = "GRP" & ColumnName.ToUpper

        If TtDataGridView1.Columns(oComboBoxColumn.Name) IsNot Nothing OrElse
            TtDataGridView1.Columns("COL" & ColumnName.ToUpper) IsNot Nothing Then
            ' treat team and grp names the same so return false on duplicates with either
            Return -1
        Else
            If isTeam Then
                ' Team columns show a caption built from the TeamDescriptor resource.
                ' ColumnInfo.HeaderName keeps the plain name, so the decorated caption never
                ' becomes the header name.
                oComboBoxColumn.HeaderText = Common.DisplayString(My.Resources.Localization.TeamDescriptor, ColumnName)
            Else
                oComboBoxColumn.HeaderText = ColumnName
            End If

            oComboBoxColumn.SortMode = DataGridViewColumnSortMode.Programmatic
            oComboBoxColumn.CellTemplate.Style.BackColor = Color.White
            oComboBoxColumn.FlatStyle = FlatStyle.Flat

            oComboBoxColumn.AutoComplete = True

            ' Add an empty option to be able to deselect an option
            oComboBoxColumn.Items.Add("")
            ' Then add the passed in options
            For iRow = 0 To oChoiceList.Count - 1
                ' Items ends up as the blank entry plus the choices, while Choices holds only the
                ' choices. FillGridFromPList relies on Items(0) being the blank entry for missing
                ' values.
                oComboBoxColumn.Items.Add(oChoiceList(iRow))
                oColInfo.Choices.Add(oChoiceList(iRow))
            Next

            oColInfo.isGroup = True
            oColInfo.HeaderName = ColumnName
            oColInfo.IsTeam = isTeam
            oColInfo.isHidden = False
            oColInfo.isReadOnly = False
            oComboBoxColumn.Tag = oColInfo

            ' Add column at end if more than one column is selected in different column positions
            If TtDataGridView1.SelectedCells.Count = 0 Then
                bAddAtEnd = True
            Else
                For iCol = 0 To TtDataGridView1.SelectedCells.Count - 1
                    If iColIndex = -1 Then
                        iColIndex = TtDataGridView1.SelectedCells(iCol).ColumnIndex
                    ElseIf iColIndex <> TtDataGridView1.SelectedCells(iCol).ColumnIndex Then
                        bAddAtEnd = True
                        Exit For
                    End If
                Next
            End If

            If bAddAtEnd Then
                iColIndex = TtDataGridView1.Columns.Add(oComboBoxColumn)
            Else
                TtDataGridView1.Columns.Insert(iColIndex + 1, oComboBoxColumn)
            End If

            _bDirty = True
            TtDataGridView1.ResumeLayout()
            Return iColIndex
        End If
    End Function

    ''' <summary>
    ''' Returns an empty string without a course. With a course, it returns the OutOf resource text
    ''' filled with the participant's active grade entry count and the course's session count, for
    ''' example 3 and 10.
    ''' </summary>
    Private Function ActiveSessionCount(ByVal sID As String) As String
        If _Course Is Nothing Then
            Return ""       ' The LoadParticipants in the Editor (Data Grid View) Method only
        Else
            ' This form most often used with courses (active sessions count kept)
            Return Common.DisplayString(My.Resources.Localization.OutOf,
                                        _Course.ActiveGradeEntries(_Course.FindParticipant(sID)).Count,
                                        _Course.SessionCount)
        End If
    End Function

#End Region

    ''' <summary>
    ''' A locked list blocks adding, removing, duplicating, importing and template export, and shows
    ''' the warning label and icon. Cell editing itself is not switched off here.
    ''' </summary>
    Private Sub ToggleLockedControls(isLocked As Boolean)
        TtDataGridView1.AllowUserToAddRows = Not isLocked
        TtDataGridView1.AllowUserToDeleteRows = Not isLocked
        mnuAddRow.Enabled = Not isLocked
        mnuRemoveRow.Enabled = Not isLocked
        mnuDuplicateList.Enabled = Not isLocked
        mnuImport.Enabled = Not isLocked
        mnuImportCSV.Enabled = Not isLocked
        mnuImportTemplate.Enabled = Not isLocked
        mnuImportTXT.Enabled = Not isLocked

        lblWarning.Visible = isLocked
        pbCaution.Visible = isLocked
        lblWarning2.Visible = isLocked

        mnuExportTemplate.Enabled = Not isLocked
    End Sub

#Region "Open and Save Participant List"

    ''' <summary>
    ''' Rebuilds the grid from scratch, hidden while filling. After the clear there are no cells to
    ''' select, so every column-add call appends and grid column i matches header i. The row loop
    ''' depends on that match, except where an add call refuses a duplicate name and leaves fewer
    ''' columns.
    ''' </summary>
    Private Sub FillGridFromPList(ByRef oPList As TTParticipantList)
        Dim sComboBoxChoices As New List(Of String)
        Dim iColumn As Integer
        Dim iChoice As Integer
        Dim iRow As Integer
        Dim oDgvRows() As DataGridViewRow
        Dim oDgvRow As DataGridViewRow
        Dim oComboBoxCell As DataGridViewComboBoxCell

        TtDataGridView1.Rows.Clear()
        TtDataGridView1.Columns.Clear()
        TtDataGridView1.Visible = False

        If oPList IsNot Nothing Then
            ' Set the grid top be locked if the TTParticipantList.IsLocked is set
            _bIsLocked = oPList.IsLocked
            Call ToggleLockedControls(_bIsLocked)

            For iColumn = 0 To oPList.HeaderCount - 1
                sComboBoxChoices.Clear()

                ' In the new UI, activelicense is always a hidden text column, whatever the
                ' header's own IsHidden says.
                If oPList.Headers(iColumn).Name = "activelicense" AndAlso TTUI.TTStyle.IsNewUI Then
                    ' Always display active license column as a textbox in the new UI
                    Call AddTextBoxColumn(LookupDisplayHeader(oPList.Headers(iColumn).Name),
                                          True, oPList.Headers(iColumn).IsReadOnly,
                                          oPList.Headers(iColumn).Name)
                    Continue For
                End If

                If oPList.Headers(iColumn).Group Then
                    ' When DisplayControls is False, a group header becomes a plain "COL" text
                    ' column with no choices. FillPListFromGrid then reads it back as an ordinary
                    ' header.
                    If DisplayControls Then
                        For iChoice = 0 To oPList.Headers(iColumn).ChoiceCount - 1
                            sComboBoxChoices.Add(oPList.Headers(iColumn).Choice(iChoice))
                        Next
                        If oPList.Headers(iColumn).Team Then
                            Call AddComboBoxColumn(oPList.Headers(iColumn).Name, sComboBoxChoices, True)
                        Else
                            Call AddComboBoxColumn(oPList.Headers(iColumn).Name, sComboBoxChoices, False)
                        End If

                    Else
                        Call AddTextBoxColumn(LookupDisplayHeader(oPList.Headers(iColumn).Name),
                                              oPList.Headers(iColumn).IsHidden, oPList.Headers(iColumn).IsReadOnly,
                                              "")
                    End If

                ElseIf oPList.Headers(iColumn).Standard Then
                    ' Standard headers keep their internal key as the column Name while showing
                    ' the localized caption, so FillPListFromGrid can read the key back from Name.
                    Call AddTextBoxColumn(LookupDisplayHeader(oPList.Headers(iColumn).Name),
                                              oPList.Headers(iColumn).IsHidden, oPList.Headers(iColumn).IsReadOnly,
                                              oPList.Headers(iColumn).Name)

                Else
                    Call AddTextBoxColumn(oPList.Headers(iColumn).Name,
                                          oPList.Headers(iColumn).IsHidden, oPList.Headers(iColumn).IsReadOnly,
                                          "")
                End If

            Next

            ' Fill all participants
            If oPList.Count > 0 Then
                ' Rows are collected in an array and added with one AddRange call instead of being
                ' added one by one.
                ReDim oDgvRows(oPList.Count - 1)

                For iRow = 0 To oPList.Count - 1
                    oDgvRow = New DataGridViewRow
                    ' CreateCells builds one cell per current column from each column's cell
                    ' template, so drop-down columns give combo box cells.
                    oDgvRow.CreateCells(TtDataGridView1)
                    ' The ID goes into the row Tag, where FillPListFromGrid reads it back.
                    oDgvRow.Tag = oPList.Participants(iRow).ID

                    For iColumn = 0 To oPList.HeaderCount - 1
                        ' Guards against a header that produced no column because its name clashed
                        ' with one already added.
                        If iColumn < oDgvRow.Cells.Count Then
                            If oDgvRow.Cells(iColumn).GetType Is GetType(System.Windows.Forms.DataGridViewComboBoxCell) Then
                                oComboBoxCell = oDgvRow.Cells(iColumn)
                                ' Combo cells read the header value by position. A missing value
                                ' selects Items(0), the blank entry, rather than leaving a value
                                ' the drop-down does not hold.
                                If oPList.Participants(iRow).Header(iColumn) Is Nothing Then
                                    oComboBoxCell.Value = oComboBoxCell.Items(0)
                                Else
                                    oComboBoxCell.Value = oPList.Participants(iRow).Header(iColumn)
                                End If
                            Else
                                ' Text cells read the value by header name rather than by
                                ' position.
                                oDgvRow.Cells(iColumn).Value = oPList.Participants(iRow).Header(oPList.Headers(iColumn).Name)
                            End If
                        End If
                        ' This runs once per header but stores the same row object each time; only
                        ' the last assignment matters.
                        oDgvRows(iRow) = oDgvRow
                    Next
                Next

                TtDataGridView1.Rows.AddRange(oDgvRows)
            End If
        End If

        TtDataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        Call UpdateRowNumbers()
        TtDataGridView1.Visible = True

        ' Capture a clean image of the grid
        oCleanRowList.Clear()

        ' the record set has been opened in order to fill the grid
        _bDirty = False
    End Sub

#End Region

#Region "Import from Access"

    ''' <summary>
    ''' The caller's fileName changes only when the user confirms. A cancel, or any exception (which
    ''' is swallowed), leaves it as it was.
    ''' </summary>
    Private Sub DisplayOpenDelimitedFileDialog(ByVal filter As String, ByRef fileName As String)
        Dim ofdOpen As New OpenFileDialog
        Try
            ' Starts in the user's Documents folder; RestoreDirectory puts the process's working
            ' folder back after the dialog closes.
            ofdOpen.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            ofdOpen.Filter = filter
            ofdOpen.FilterIndex = 0
            ofdOpen.RestoreDirectory = True
            ofdOpen.CheckFileExists = True
            If ofdOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
                fileName = ofdOpen.FileName
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Prepares DataGridView for connection to Access Roster.
    ''' Does not connect or load records.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RestoreGrid()
        TtDataGridView1.Rows.Clear()
        TtDataGridView1.Columns.Clear()
        TtDataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        ' Fill makes the columns share the grid width instead of sizing to their content.
        TtDataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ' remove all rows, except for new row
        If TtDataGridView1.AllowUserToAddRows Then
            Dim dgvr As DataGridViewRow
            For Each dgvr In TtDataGridView1.Rows
                TtDataGridView1.Rows.Remove(dgvr)
            Next
        Else
            ' Setting RowCount to 0 is allowed only when the grid has no new-row placeholder,
            ' which is why it sits in this branch.
            TtDataGridView1.RowCount = 0
        End If

        ' Set the number of columns to zero after removing values
        TtDataGridView1.ColumnCount = 0
    End Sub

#End Region

#Region "Export CSV"

    ''' <summary>
    ''' Writes the visible, tagged columns to a UTF-8 file the user picks, with a header line of
    ''' captions. Values containing a comma are wrapped in double quotes, and only the final
    ''' separator is trimmed from each line. For example, values Smith, Doe, Jr and an empty cell
    ''' give Smith,"Doe, Jr", with one comma left for the empty value.
    ''' </summary>
    Private Sub ExportCSV()
        Dim sline As New Text.StringBuilder
        Dim sCSVLine As String = String.Empty
        Dim iRow As Integer = 0, iCol As Integer = 0
        Dim oColInfo As ColumnInfo

        '1. Identify file to export to.
        Dim sdFileSave As New SaveFileDialog
        sdFileSave.Filter = "CSV File (*.csv)|*.csv"
        ' Any result other than Cancel, such as OK, goes ahead with the export.
        If sdFileSave.ShowDialog <> Windows.Forms.DialogResult.Cancel Then

            '3. add in headers
            sCSVLine = String.Empty
            For iCol = 0 To TtDataGridView1.ColumnCount - 1
                oColInfo = TtDataGridView1.Columns(iCol).Tag
                If oColInfo IsNot Nothing AndAlso Not oColInfo.isHidden Then
                    sCSVLine &= TtDataGridView1.Columns(iCol).HeaderText & ","
                End If
            Next

            If sCSVLine.EndsWith(",") Then
                sCSVLine = sCSVLine.Substring(0, sCSVLine.Length - 1)
            End If
            sline.Append(sCSVLine)
            sline.AppendLine()

            For iRow = 0 To TtDataGridView1.RowCount - 1
                sCSVLine = String.Empty
                For iCol = 0 To TtDataGridView1.ColumnCount - 1
                    oColInfo = TtDataGridView1.Columns(iCol).Tag
                    If oColInfo IsNot Nothing AndAlso Not oColInfo.isHidden Then
                        If TtDataGridView1.Item(iCol, iRow).Value Is Nothing Then
                            sCSVLine &= ","
                        Else
                            If TtDataGridView1.Item(iCol, iRow).Value.ToString.Contains(",") Then
                                sCSVLine = sCSVLine & """" & TtDataGridView1.Item(iCol, iRow).Value & """"c & ","
                            Else
                                sCSVLine = sCSVLine & TtDataGridView1.Item(iCol, iRow).Value & ","
                            End If
                        End If
                    End If
                Next
                If sCSVLine.EndsWith(",") Then
                    sCSVLine = sCSVLine.Substring(0, sCSVLine.Length - 1)
                End If
                sline.Append(sCSVLine)
                sline.AppendLine()
            Next

            'C. write the stringbuilder to the file and save it.
            Dim swFile As IO.StreamWriter
            ' False makes the writer overwrite an existing file instead of appending to it.
            swFile = New IO.StreamWriter(sdFileSave.FileName, False, System.Text.Encoding.UTF8)
            swFile.Write(sline.ToString)
            swFile.Flush()
            swFile.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the same visible, tagged columns as an HTML table, with the list name as the title.
    ''' Cell values are HTML-encoded, and empty cells get a non-breaking space so the bordered cell
    ''' still appears.
    ''' </summary>
    Private Sub ExportHTML()
        Dim sline As New System.Text.StringBuilder
        Dim iRow As Integer = 0, iCol As Integer = 0
        Dim oColInfo As ColumnInfo

        '1. Identify file to export to.
        Dim sdFileSave As New SaveFileDialog
        sdFileSave.Filter = "HTML File (*.html)|*.html"
        If sdFileSave.ShowDialog <> Windows.Forms.DialogResult.Cancel Then

            sline.AppendLine("<html>")
            sline.AppendLine("<title>" & _ParticipantListName & "</title>")
            sline.AppendLine("<table border=""1"">")

            '3. add in headers
            sline.AppendLine("<tr>")
            For iCol = 0 To TtDataGridView1.ColumnCount - 1
                oColInfo = TtDataGridView1.Columns(iCol).Tag
                If oColInfo IsNot Nothing AndAlso Not oColInfo.isHidden Then
                    sline.AppendLine("<td><b>" & TtDataGridView1.Columns(iCol).HeaderText & "</b></td>")
                End If
            Next
            sline.AppendLine("</tr>")

            For iRow = 0 To TtDataGridView1.RowCount - 1
                sline.AppendLine("<tr>")
                For iCol = 0 To TtDataGridView1.ColumnCount - 1
                    oColInfo = TtDataGridView1.Columns(iCol).Tag
                    If oColInfo IsNot Nothing AndAlso Not oColInfo.isHidden Then
                        If TtDataGridView1.Item(iCol, iRow).Value Is Nothing Then
                            sline.AppendLine("<td>&nbsp;</td>")
                        Else
                            sline.AppendLine("<td>" & System.Web.HttpUtility.HtmlEncode(TtDataGridView1.Item(iCol, iRow).Value) & "</td>")
                        End If
                    End If
                Next
                sline.AppendLine("</tr>")
            Next

            sline.AppendLine("</table>")
            sline.AppendLine("</html>")

            'C. write the stringbuilder to the file and save it.
            Dim swFile As New IO.StreamWriter(sdFileSave.FileName)
            swFile.Write(sline.ToString)
            swFile.Flush()
            swFile.Close()
        End If
    End Sub

#End Region

#Region "Export Template"

    Private Sub ExportTemplate()
        ' try to send the current participant list as a template
        SaveParticipantList("", True)
    End Sub

    ''' <summary>
    ''' Takes the text after the last backslash and drops everything from the last dot; for example,
    ''' C:\Lists\Period2.csv gives Period2. A name with no dot makes Remove throw, and the full
    ''' input is returned unchanged.
    ''' </summary>
    Private Function GetPListNameFromFilename(ByVal sFilename As String) As String
        Dim sNewName As String = sFilename
        Try
            sNewName = sNewName.Substring(sNewName.LastIndexOf("\") + 1)
            sNewName = sNewName.Remove(sNewName.LastIndexOf("."))
        Catch ex As Exception
            Return sFilename
        End Try
        Return sNewName
    End Function

#End Region

#End Region

#End Region
End Class
