' Previews a delimited text file in a grid and, on confirmation, replaces the contents of a
' participant grid supplied by the caller with the parsed data. The constructor normalizes line
' endings and runs a first parse. After that, changes to the delimiter, text qualifier, starting
' row, starting column or header option call UpdateGrid, which rebuilds the preview through
' ParseFile, ParseLine and the header helpers and then refills the menus that list preview
' columns. The mAllowUpdate flag is shared by all of these: menu builders clear it while they set
' a selection, so the change events this fires do not start a reparse. Import copies the preview's
' columns and cells into the output grid, assigns standard field names where headers match, and
' makes sure a device ID column is displayed first.
Imports TTUI
Imports TTParticipantEditor.TTParticipantEditor

Class frmImportDelimitedParticipantList
    Inherits TTForm
    Private mFileName As String
    ''' <summary>
    ''' Whole file text, normalized in the constructor so that every line ends in a single line
    ''' feed.
    ''' </summary>
    Private mFileContent As String
    Private mOutputDataGridView As TTDataGridView
    ''' <summary>
    ''' Number of lines, not counting the empty element that follows the final line feed; it sets
    ''' how many items the starting row menu offers.
    ''' </summary>
    Private mRowCount As Integer = 0
    ''' <summary>
    ''' Width of the preview: the field count of the file's header row in header mode, otherwise the
    ''' widest parsed row; it drives the starting column menu.
    ''' </summary>
    Private mColumnCount As Integer = 0
    ''' <summary>
    ''' Zero-based index of the first line to read, equal to the starting row menu's SelectedIndex.
    ''' </summary>
    Private mStartingRow As Integer = 0
    ''' <summary>
    ''' Zero-based count of leading fields dropped from every line; reset to 0 whenever the
    ''' delimiter, qualifier, starting row or header option changes.
    ''' </summary>
    Private mStartingCol As Integer = 0
    Private mDelimiter As String
    ''' <summary>
    ''' Text qualifier character, or an empty string when the localized none entry is chosen;
    ''' delimiters between an odd number of qualifiers are not split on.
    ''' </summary>
    Private mQualifier As String
    ''' <summary>
    ''' While False, UpdateGrid does nothing and the menu builders skip setting a selection; the
    ''' builders turn it off around their own SelectedIndex assignments so the change handlers they
    ''' fire cannot start a reparse.
    ''' </summary>
    Private mAllowUpdate As Boolean = False
    ''' <summary>
    ''' Uppercased header names already used in the current header row, so ValidateHeaderName can
    ''' make each header unique without regard to case.
    ''' </summary>
    Private mHeaderList As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Indices of combo box columns in the grid most recently filled by CopyColumns; ParseFile uses
    ''' them to match group values to that column's items.
    ''' </summary>
    Dim oGroupColList As List(Of Integer) = New List(Of Integer)

    Public Sub New(ByVal fileName As String, ByRef fileContent As String, ByVal outputDataGridView As TTDataGridView)
        mFileContent = fileContent
        mFileName = fileName
        mOutputDataGridView = outputDataGridView

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mFileContent = mFileContent.Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf)
        If Not mFileContent.EndsWith(ControlChars.Lf) Then
            mFileContent &= ControlChars.Lf
        End If

        ' Fires the qualifier handler while mAllowUpdate is still False, so mQualifier is set
        ' without a reparse.
        cboTextQualifier.SelectedIndex = 0
        ' Parsing is enabled only now that the qualifier is set; the grid is built once before the
        ' menus that depend on its row and column counts.
        mAllowUpdate = True
        UpdateGrid()
        PopulateStartingRowMenu()
        ' This must run after PopulateStartingRowMenu. Selecting the first row fires
        ' cboStartingRow_SelectedIndexChanged, which rebuilds this menu while mAllowUpdate is
        ' False and so leaves it with no selection.
        PopulateStartingColumnMenu()
        PopulateDeviceIdHeaderMenu()
        Me.PopulateUserIdHeaderMenu()
    End Sub

    ''' <summary>
    ''' Rebuilds the preview from scratch with the current settings, showing a wait cursor on this
    ''' form and on the output grid meanwhile; it returns without work while mAllowUpdate is False.
    ''' </summary>
    Private Sub UpdateGrid()
        If mAllowUpdate Then
            Me.Cursor = Cursors.WaitCursor
            mOutputDataGridView.Cursor = Cursors.WaitCursor

            gridViewImportPreview.Rows.Clear()
            gridViewImportPreview.Columns.Clear()

            ParseFile()
            DisableColumnSorting()
            ' The device ID and user ID menus list preview headers, so they are refilled after
            ' every parse, which also returns their selections to the none entry.
            PopulateDeviceIdHeaderMenu()
            Me.PopulateUserIdHeaderMenu()

            Me.Cursor = Cursors.Default
            mOutputDataGridView.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Splits the file into lines, sets up the preview columns either from the file's header line
    ''' or from the output grid's columns, then adds one preview row per remaining line, starting at
    ''' mStartingRow. Any exception is shown in a message box and ends the parse, leaving the rows
    ''' already added in place.
    ''' </summary>
    Private Sub ParseFile()
        Dim i As Integer = mStartingRow
        Try
            Dim lines() As String = Split(mFileContent, ControlChars.Lf)
            Dim sGroupName As String
            Dim oGroupColumn As DataGridViewComboBoxColumn

            ' Split yields one more element than there are lines because of the final LF; for
            ' example a, LF, b, LF splits into three elements and gives 2 rows.
            mRowCount = lines.Length - 1
            mColumnCount = 0

            If Not cbxContainsHeaders.Checked Then
                ' Without a header row the preview takes the output grid's columns, so the file's
                ' fields are placed against them by position.
                AddHeadersFromParticipantList()
            Else
                'Create Headers
                AddHeadersFromFile(lines(i))
                ' The header line is consumed, so data starts on the line after the chosen
                ' starting row.
                i += 1
            End If

            'Display Data
            For j = i To mRowCount - 1

                Dim cols As List(Of String) = New List(Of String)
                ParseLine(lines(j), cols)
                ' Each row is cut to the fields from mStartingCol on and to at most the preview's
                ' column count. For example, with 5 parsed fields, mStartingCol 1 and 3 columns,
                ' iCount is 4 and fields 1 to 3 are kept; with 2 fields iCount is 1 and only field
                ' 1 is kept; with 1 field the row is empty.
                Dim iCount As Integer = cols.Count - mStartingCol
                If iCount <= 0 Then
                    cols = New List(Of String)
                ElseIf iCount < gridViewImportPreview.ColumnCount Then
                    cols = cols.GetRange(mStartingCol, iCount)
                Else
                    cols = cols.GetRange(mStartingCol, gridViewImportPreview.ColumnCount)
                End If

                ' For each group column that this row reaches, a value that matches an item of the
                ' combo box except in case is replaced by the item's own spelling; an unmatched
                ' value is left as parsed.
                For r As Integer = 0 To oGroupColList.Count - 1
                    If cols.Count > oGroupColList(r) Then
                        sGroupName = cols(oGroupColList(r))
                        oGroupColumn = CType(gridViewImportPreview.Columns(oGroupColList(r)), DataGridViewComboBoxColumn)

                        For f As Integer = 0 To oGroupColumn.Items.Count - 1
                            If sGroupName.ToUpper = oGroupColumn.Items(f).ToString.ToUpper Then
                                cols(oGroupColList(r)) = oGroupColumn.Items(f).ToString
                                Exit For
                            End If
                        Next
                    End If
                Next

                gridViewImportPreview.Rows.Add(cols.ToArray)
            Next j
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(ex.Message, MsgBoxStyle.Critical, My.Resources.Localization.ErrorMsg, Me, "OK")
        End Try
    End Sub

    ''' <summary>
    ''' Splits one line into trimmed fields appended to cols. It searches for the next delimiter or
    ''' qualifier character, counts qualifiers seen, and ends a field only at a delimiter met after
    ''' an even number of qualifiers, so delimiters inside qualified text stay in the field. All
    ''' qualifier characters are then removed from the field.
    ''' </summary>
    Private Sub ParseLine(ByRef line As String, ByRef cols As List(Of String))
        Dim val As String
        Dim indexOfAnyString As Integer = -1
        Dim startIndex As Integer = 0
        Dim lookupStartIndex As Integer = 0
        Dim qualifierCount As Integer = 0
        Dim delimQual() As Char = (mDelimiter + mQualifier).ToCharArray
        Do
            ' For example, with comma and double quote, the line "Smith, J",42 gives the fields
            ' Smith, J and 42: the comma after Smith is passed over because one qualifier has been
            ' seen, while the comma after the closing quote splits.
            indexOfAnyString = line.IndexOfAny(delimQual, lookupStartIndex)
            If indexOfAnyString > -1 Then
                If line(indexOfAnyString) = mQualifier Then
                    qualifierCount = qualifierCount + 1
                ElseIf line(indexOfAnyString) = mDelimiter Then
                    If qualifierCount Mod 2 = 0 Then
                        val = line.Substring(startIndex, indexOfAnyString - startIndex)
                        If Not mQualifier = String.Empty Then
                            val = val.Replace(mQualifier, "")
                        End If

                        cols.Add(val.Trim)
                        startIndex = indexOfAnyString + 1
                    End If
                End If
            Else
                ' No further delimiter or qualifier: the rest of the line becomes the last field,
                ' so an empty line still yields one empty field.
                val = line.Substring(startIndex)
                If Not mQualifier = String.Empty Then
                    val = val.Replace(mQualifier, "")
                End If

                'Replace tabs with spaces because otherwise the grid splits the display and pushes text to the next column
                val = val.Replace(ControlChars.Tab, " ")

                cols.Add(val.Trim)
                Exit Do
            End If
            ' The search resumes after the character just found, while startIndex only moves past
            ' delimiters that split.
            lookupStartIndex = indexOfAnyString + 1
        Loop Until indexOfAnyString = -1

        ' In header mode the width comes from the header row instead, so only rows parsed without
        ' headers widen mColumnCount.
        If (Not cbxContainsHeaders.Checked) AndAlso cols.Count > mColumnCount Then
            mColumnCount = cols.Count
        End If
    End Sub

    ''' <summary>
    ''' Clones the output grid's columns into the preview in display order, then gives preview
    ''' column r the header text and name of the output column displayed at position r, so preview
    ''' columns follow the order the user sees.
    ''' </summary>
    Private Sub AddHeadersFromParticipantList()
        CopyColumns(mOutputDataGridView, gridViewImportPreview)
        For r As Integer = 0 To mOutputDataGridView.ColumnCount - 1
            For u As Integer = 0 To mOutputDataGridView.ColumnCount - 1
                If r = mOutputDataGridView.Columns(u).DisplayIndex Then
                    gridViewImportPreview.Columns(r).HeaderText = mOutputDataGridView.Columns(u).HeaderText
                    gridViewImportPreview.Columns(r).Name = mOutputDataGridView.Columns(u).Name
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds the preview's columns from the header line, skipping the first mStartingCol fields.
    ''' Each kept header is made unique, an empty one uses the localized unnamed column text, and
    ''' column names get a COL prefix.
    ''' </summary>
    Private Sub AddHeadersFromFile(ByVal headerRow As String)
        Dim cols As List(Of String) = New List(Of String)
        ParseLine(headerRow, cols)

        ' The used-name list belongs to this header row only; clearing it lets a new parse reuse
        ' names.
        mHeaderList.Clear()
        For j = mStartingCol To cols.Count - 1
            If cols(j) <> String.Empty Then
                cols(j) = ValidateHeaderName(cols(j))
            Else
                cols(j) = ValidateHeaderName(My.Resources.Localization.UnnamedColumn)
            End If
        Next

        ' For example, 6 header fields with mStartingCol 2 give 4 columns holding fields 2 to 5.
        mColumnCount = cols.Count - mStartingCol
        gridViewImportPreview.ColumnCount = mColumnCount
        For j = 0 To mColumnCount - 1
            gridViewImportPreview.Columns(j).HeaderText = cols(j + mStartingCol)
            gridViewImportPreview.Columns(j).Name = "COL" & cols(j + mStartingCol)
        Next
    End Sub

    ''' <summary>
    ''' Returns sName, or sName followed by a counter in parentheses, whichever first differs,
    ''' ignoring case, from every name already used in this header row, and records it. For example,
    ''' after Name is used, NAME becomes NAME (1); a third header, name, becomes name (2).
    ''' </summary>
    Private Function ValidateHeaderName(ByVal sName As String) As String
        Dim sGeneratedName As String = sName
        Dim bIsDuplicate As Boolean = False
        Dim iCounter As Integer = 0

        Do
            bIsDuplicate = False
            If iCounter > 0 Then
                sGeneratedName = sName & " (" & iCounter & ")"
            End If
            If mHeaderList.Contains(sGeneratedName.ToUpper) Then
                bIsDuplicate = True
            End If

            iCounter = iCounter + 1
        Loop Until bIsDuplicate = False

        mHeaderList.Add(sGeneratedName.ToUpper)
        Return sGeneratedName
    End Function

    ''' <summary>
    ''' Turns off header-click sorting so preview rows keep file order, which ImportData copies by
    ''' row index.
    ''' </summary>
    Private Sub DisableColumnSorting()
        For Each column As DataGridViewColumn In gridViewImportPreview.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' Lists 1-based line numbers 1 to mRowCount, so an item's index equals the zero-based line
    ''' index stored in mStartingRow. Only the constructor calls it, so the list reflects the file
    ''' as loaded.
    ''' </summary>
    Private Sub PopulateStartingRowMenu()
        cboStartingRow.Items.Clear()
        For f As Integer = 1 To mRowCount
            cboStartingRow.Items.Add(f)
        Next

        If mAllowUpdate Then
            mAllowUpdate = False
            If cboStartingRow.Items.Count > 0 Then
                cboStartingRow.SelectedIndex = mStartingRow
            End If
            mAllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Lists 1-based column numbers up to mColumnCount, so it must run after the parse that sets
    ''' that count; it then reselects mStartingCol with updates switched off so the change handler
    ''' does not reparse.
    ''' </summary>
    Private Sub PopulateStartingColumnMenu()
        cboStartingCol.Items.Clear()
        For g = 1 To mColumnCount
            cboStartingCol.Items.Add(g)
        Next

        If mAllowUpdate Then
            mAllowUpdate = False
            If cboStartingCol.Items.Count > 0 Then
                cboStartingCol.SelectedIndex = mStartingCol
            End If
            mAllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Item 0 is the localized none entry and item k is preview column k minus 1, the mapping
    ''' ImportData relies on when it subtracts one from SelectedIndex.
    ''' </summary>
    Private Sub PopulateDeviceIdHeaderMenu()
        cboDeviceIdHeader.Items.Clear()
        cboDeviceIdHeader.Items.Add(My.Resources.Localization.BracketedNone)

        For g As Integer = 0 To gridViewImportPreview.ColumnCount - 1
            cboDeviceIdHeader.Items.Add(gridViewImportPreview.Columns(g).HeaderText)
        Next

        ' With updates allowed, the selection returns to the none entry after each rebuild,
        ' whether or not the file has headers.
        If mAllowUpdate Then
            mAllowUpdate = False
            If cbxContainsHeaders.Checked Then

                cboDeviceIdHeader.SelectedIndex = 0
            Else
                cboDeviceIdHeader.SelectedIndex = 0
            End If
            mAllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Built the same way as the device ID menu, with the same index mapping.
    ''' </summary>
    Private Sub PopulateUserIdHeaderMenu()
        cboUserIdHeader.Items.Clear()
        cboUserIdHeader.Items.Add(My.Resources.Localization.BracketedNone)

        For g As Integer = 0 To gridViewImportPreview.ColumnCount - 1
            cboUserIdHeader.Items.Add(gridViewImportPreview.Columns(g).HeaderText)
        Next

        If mAllowUpdate Then
            mAllowUpdate = False
            If cbxContainsHeaders.Checked Then
                cboUserIdHeader.SelectedIndex = 0
            Else
                cboUserIdHeader.SelectedIndex = 0
            End If
            mAllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the output grid's columns and rows with the preview's. In header mode the columns
    ''' chosen as device ID and user ID get those standard names, other headers are mapped through
    ''' FindStandardName, and repeated names get a count suffix. Combo box cells with values not
    ''' among the column's items are blanked, and a device ID column is added or moved to display
    ''' first before the grid is validated.
    ''' </summary>
    Private Sub ImportData()
        Dim sTempVal As String
        Dim sFieldName As String
        Dim oFieldList As SortedList(Of String, Integer)
        Dim oColInfo As ColumnInfo

        ' Index 0 is the none entry, so two equal indices above 0 mean both IDs point at the same
        ' column.
        If Me.cboDeviceIdHeader.SelectedIndex > 0 AndAlso Me.cboDeviceIdHeader.SelectedIndex = Me.cboUserIdHeader.SelectedIndex Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeviceIdUserIdSameColumnWarning,
                                   MsgBoxStyle.OkOnly, My.Resources.Localization.InvalidSelection, Nothing, "OK")
        Else
            mOutputDataGridView.Cursor = Cursors.WaitCursor
            ' The grid stays hidden while its columns and cells are rebuilt and is shown again at
            ' the end.
            mOutputDataGridView.Visible = False

            'Reset Grid
            mOutputDataGridView.Rows.Clear()
            mOutputDataGridView.Columns.Clear()
            mOutputDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            mOutputDataGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            gridViewImportPreview.ColumnHeadersVisible = True
            mOutputDataGridView.SelectionMode = DataGridViewSelectionMode.CellSelect

            ' This also resets oGroupColList to the output grid's combo box columns.
            CopyColumns(gridViewImportPreview, mOutputDataGridView)

            ' Without headers the preview columns already carry the output grid's names, so they
            ' are copied back as they are, each with fresh column settings.
            If Not cbxContainsHeaders.Checked Then
                For r As Integer = 0 To gridViewImportPreview.ColumnCount - 1
                    mOutputDataGridView.Columns(r).HeaderText = gridViewImportPreview.Columns(r).HeaderText
                    mOutputDataGridView.Columns(r).Name = gridViewImportPreview.Columns(r).Name

                    oColInfo = New ColumnInfo
                    oColInfo.isGroup = False
                    oColInfo.isHidden = False
                    oColInfo.isReadOnly = False
                    mOutputDataGridView.Columns(r).Tag = oColInfo
                Next
            Else
                'Configure headers
                sFieldName = Nothing
                sTempVal = Nothing
                ' Counts uses per uppercased field name, so a later column that maps to a name
                ' already used is renamed with the count instead of taking that name.
                oFieldList = New SortedList(Of String, Integer)

                'Force the device ID and user ID headers first
                If Me.cboDeviceIdHeader.SelectedIndex > 0 Then
                    sTempVal = "deviceid"
                    oFieldList.Add(sTempVal.ToUpper, 1)
                    mOutputDataGridView.Columns(Me.cboDeviceIdHeader.SelectedIndex - 1).HeaderText = Turning.TTSessionLibrary.TTParticipantHeader.LookupDisplayHeader(sTempVal)
                    mOutputDataGridView.Columns(Me.cboDeviceIdHeader.SelectedIndex - 1).Name = sTempVal

                    oColInfo = New ColumnInfo
                    oColInfo.isGroup = False
                    oColInfo.isHidden = False
                    oColInfo.isReadOnly = False
                    mOutputDataGridView.Columns(Me.cboDeviceIdHeader.SelectedIndex - 1).Tag = oColInfo
                End If
                If Me.cboUserIdHeader.SelectedIndex > 0 Then
                    sTempVal = "userid"
                    oFieldList.Add(sTempVal.ToUpper, 1)
                    mOutputDataGridView.Columns(Me.cboUserIdHeader.SelectedIndex - 1).HeaderText = Turning.TTSessionLibrary.TTParticipantHeader.LookupDisplayHeader(sTempVal)
                    mOutputDataGridView.Columns(Me.cboUserIdHeader.SelectedIndex - 1).Name = sTempVal
                    oColInfo = New ColumnInfo
                    oColInfo.isGroup = False
                    oColInfo.isHidden = False
                    oColInfo.isReadOnly = False
                    mOutputDataGridView.Columns(Me.cboUserIdHeader.SelectedIndex - 1).Tag = oColInfo
                End If

                For r As Integer = 0 To gridViewImportPreview.ColumnCount - 1
                    ' Columns picked as device ID or user ID keep the names set above; with no
                    ' pick, SelectedIndex minus 1 is -1 and matches no column.
                    If r <> Me.cboUserIdHeader.SelectedIndex - 1 AndAlso r <> Me.cboDeviceIdHeader.SelectedIndex - 1 Then
                        sTempVal = gridViewImportPreview.Columns(r).HeaderText
                        sFieldName = FindStandardName(sTempVal)
                        'If it matches a known field name, add it to the list of column headers
                        If Not sFieldName Is Nothing Then
                            ' A second column mapping to the same standard field keeps its own
                            ' header with the count appended, for example X (2) for a header X,
                            ' and is then treated as a custom column.
                            If oFieldList.ContainsKey(sFieldName.ToUpper) Then
                                oFieldList(sFieldName.ToUpper) += 1
                                sTempVal = sTempVal & " (" & oFieldList(sFieldName.ToUpper) & ")"
                                sFieldName = Nothing
                            Else
                                oFieldList.Add(sFieldName.ToUpper, 1)
                            End If
                        Else
                            If oFieldList.ContainsKey(sTempVal.ToUpper) Then
                                oFieldList(sTempVal.ToUpper) += 1
                                sTempVal = sTempVal & " (" & oFieldList(sTempVal.ToUpper) & ")"
                            Else
                                oFieldList.Add(sTempVal.ToUpper, 1)
                            End If
                        End If

                        If sFieldName Is Nothing Then
                            mOutputDataGridView.Columns(r).HeaderText = sTempVal
                            ' Custom columns are named COL plus the uppercased header text.
                            mOutputDataGridView.Columns(r).Name = "COL" & sTempVal.ToUpper
                        Else
                            mOutputDataGridView.Columns(r).HeaderText = Turning.TTSessionLibrary.TTParticipantHeader.LookupDisplayHeader(sFieldName)
                            mOutputDataGridView.Columns(r).Name = sFieldName
                        End If
                    End If

                    ' Every column, the ID columns included, gets a new ColumnInfo marking it as
                    ' not a group, not hidden and not read-only.
                    oColInfo = New ColumnInfo
                    oColInfo.isGroup = False
                    oColInfo.isHidden = False
                    oColInfo.isReadOnly = False
                    mOutputDataGridView.Columns(r).Tag = oColInfo
                Next
            End If

            'Copy Rows
            If gridViewImportPreview.RowCount > 0 Then
                mOutputDataGridView.RowCount = gridViewImportPreview.RowCount + 1       'just add one row because the grid doesn't like setting rows collection here to the final size

                ' Duplicate ID checking is suspended during the bulk cell copy and turned back on
                ' after it.
                mOutputDataGridView.SuppressHasDuplicateIDsColumnCheck = True
                For r As Integer = 0 To gridViewImportPreview.RowCount - 1
                    For c As Integer = 0 To gridViewImportPreview.ColumnCount - 1
                        ' Empty values and values not among the combo box column's items are
                        ' blanked in the preview before they are copied.
                        If mOutputDataGridView.Columns(c).CellType.Name = "DataGridViewComboBoxCell" Then
                            If IsNothing(Me.gridViewImportPreview(c, r).Value) Then
                                Me.gridViewImportPreview(c, r).Value = String.Empty
                            ElseIf Not CType(mOutputDataGridView.Columns(c), DataGridViewComboBoxColumn).Items.Contains(Me.gridViewImportPreview(c, r).Value) Then
                                Me.gridViewImportPreview(c, r).Value = String.Empty
                            End If
                        End If

                        mOutputDataGridView(c, r).Value = gridViewImportPreview(c, r).Value
                    Next
                Next
                mOutputDataGridView.SuppressHasDuplicateIDsColumnCheck = False
            End If

            ' The output always ends with a column named deviceid: a blank one is inserted at
            ' position 0 when no column was mapped to it, otherwise the mapped column is moved to
            ' display first.
            If Not mOutputDataGridView.Columns.Contains("deviceid") Then
                Dim oDeviceIdColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
                oDeviceIdColumn.HeaderText = Turning.TTSessionLibrary.TTParticipantHeader.LookupDisplayHeader("deviceid")
                oDeviceIdColumn.Name = "deviceid"
                oDeviceIdColumn.CellTemplate.Style.BackColor = Color.White
                oColInfo = New ColumnInfo
                oColInfo.isGroup = False
                oColInfo.isHidden = False
                oColInfo.isReadOnly = False
                oDeviceIdColumn.Tag = oColInfo
                mOutputDataGridView.Columns.Insert(0, oDeviceIdColumn)
            ElseIf mOutputDataGridView.Columns("deviceid").DisplayIndex <> 0 Then
                mOutputDataGridView.Columns("deviceid").DisplayIndex = 0
            End If

            Common.ValidateGrid()

            mOutputDataGridView.Visible = True
            mOutputDataGridView.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Clones every source column into destination in the source's display order, found by scanning
    ''' for the column whose DisplayIndex is g, and records the destination index of each combo box
    ''' clone in oGroupColList after clearing it.
    ''' </summary>
    Private Sub CopyColumns(ByRef source As DataGridView, ByRef destination As DataGridView)
        Dim column As DataGridViewColumn
        oGroupColList.Clear()

        For g As Integer = 0 To source.ColumnCount - 1
            For u As Integer = 0 To source.ColumnCount - 1
                If g = source.Columns(u).DisplayIndex Then
                    column = New DataGridViewColumn
                    column = source.Columns(u).Clone
                    destination.Columns.Add(column)
                    If TypeOf column Is DataGridViewComboBoxColumn Then
                        oGroupColList.Add(destination.Columns.Count - 1)
                    End If

                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Handling DataError, even with an empty body, keeps the grid from showing its default error
    ''' dialog for preview cell errors.
    ''' </summary>
    Private Sub gridViewImportPreview_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles gridViewImportPreview.DataError

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being cleared as well as the one being set; testing the
    ''' sender's checked state, late bound, runs the work once, for the newly chosen button.
    ''' </summary>
    Private Sub DelimiterRadioBtnChanged(sender As Object, e As EventArgs) Handles radioBtnTab.CheckedChanged, radioBtnOther.CheckedChanged, radioBtnComma.CheckedChanged
        If sender.checked Then
            If Me.radioBtnTab.Checked Then
                mDelimiter = ControlChars.Tab
            ElseIf Me.radioBtnComma.Checked Then
                mDelimiter = ","
            Else
                mDelimiter = Me.txtOther.Text
            End If

            ' Choosing Other with no text yet only enables and focuses the text box; the reparse
            ' waits for txtOther_TextChanged.
            If Me.radioBtnOther.Checked AndAlso Me.txtOther.Text = String.Empty Then
                Me.txtOther.Enabled = True
                Me.txtOther.Focus()
            Else
                ' A new delimiter changes the field count, so the start column is reset before the
                ' reparse and the column menu is rebuilt from the new count.
                mStartingCol = 0
                UpdateGrid()
                PopulateStartingColumnMenu()
            End If
        End If
    End Sub

    Private Sub cboStartingRow_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStartingRow.SelectedIndexChanged
        ' The item index equals the zero-based line index. The start column resets because the new
        ' header or first line may have a different field count.
        mStartingRow = cboStartingRow.SelectedIndex
        mStartingCol = 0
        UpdateGrid()
        PopulateStartingColumnMenu()
    End Sub

    Private Sub cboStartingCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStartingCol.SelectedIndexChanged
        ' Only the parse is redone; the column menu keeps its items and current selection.
        mStartingCol = cboStartingCol.SelectedIndex
        UpdateGrid()
    End Sub

    Private Sub txtOther_TextChanged(sender As Object, e As EventArgs) Handles txtOther.TextChanged
        If Me.radioBtnOther.Checked AndAlso Me.txtOther.Text <> String.Empty Then
            ' Typing in the Other box reparses on each change once it holds text, but only while
            ' Other is selected.
            mDelimiter = Me.txtOther.Text
            mStartingCol = 0
            UpdateGrid()
            PopulateStartingColumnMenu()
        End If
    End Sub

    Private Sub cboTextQualifier_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTextQualifier.SelectedIndexChanged
        ' The localized none entry maps to an empty qualifier, which ParseLine treats as no
        ' qualifier.
        If cboTextQualifier.Text = My.Resources.Localization.BracketedNone Then
            mQualifier = String.Empty
        Else
            mQualifier = cboTextQualifier.Text
        End If
        mStartingCol = 0
        UpdateGrid()
        PopulateStartingColumnMenu()
    End Sub

    Private Sub cbxContainsHeaders_CheckedChanged(sender As Object, e As EventArgs) Handles cbxContainsHeaders.CheckedChanged
        mStartingCol = 0
        ' Header mode builds preview columns without CopyColumns, so the combo box indices from
        ' the participant-list columns are cleared here rather than applied to file columns.
        oGroupColList.Clear()
        UpdateGrid()
        PopulateStartingColumnMenu()

        ' The ID menus only matter for headers read from the file, so they are enabled only in
        ' header mode.
        If cbxContainsHeaders.Checked Then
            cboDeviceIdHeader.Enabled = True
            Me.cboUserIdHeader.Enabled = True
        Else
            cboDeviceIdHeader.Enabled = False
            Me.cboUserIdHeader.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' Rejects the same header chosen for device ID and user ID by comparing menu text;
        ' header-mode preview headers are unique without regard to case, so equal text means the
        ' same column.
        If Me.cbxContainsHeaders.Checked AndAlso
                Me.cboUserIdHeader.Text <> My.Resources.Localization.BracketedNone AndAlso
                Me.cboDeviceIdHeader.Text = Me.cboUserIdHeader.Text Then
            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.XandYcannotBeSameField,
                                                        Turning.TTSessionLibrary.TTParticipantHeader.LookupDisplayHeader("deviceid"),
                                                        Turning.TTSessionLibrary.TTParticipantHeader.LookupDisplayHeader(("userid"))),
                                   MsgBoxStyle.Critical, My.Resources.Localization.InvalidSelection, Me, "OK")
        Else
            ' Any answer other than No goes ahead, and the form closes after the import.
            If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ImportingOverwriteWarning, MsgBoxStyle.YesNo, My.Resources.Localization.Warning, Me, "OK") <> DialogResult.No Then
                gridViewImportPreview.Visible = False
                gridViewImportPreview.SelectAll()

                ' With no output grid nothing is imported, but the form still closes.
                If IsNothing(mOutputDataGridView) = False Then
                    ImportData()
                End If

                Me.Close()
            End If
        End If
    End Sub

End Class
