' Handles the editing commands of the participant grid TtDataGridView1: removing and renaming
' columns, sorting, adding and removing rows, importing files and templates, find, and clipboard
' copy, cut and paste. Most commands change the grid in place and then set _bDirty to record
' unsaved changes, and ImportTemplate reads that flag to offer a save first. A column is
' identified by its Name: standard columns use lowercase names such as "deviceid", while custom
' columns carry a "COL" prefix plus the upper-cased header, and RenameColumn relies on that scheme
' to detect duplicates. Multi-cell paste maps tab- and line-separated text onto visible columns in
' display order, starting at the top-left of the selection.
Imports System.IO
Imports Microsoft.Win32
Imports Turning.TTSessionLibrary
Imports System.ComponentModel

Partial Public Class TTParticipantEditor
    Inherits UserControl

    ''' <summary>
    ''' Gathers each distinct column that holds a selected cell, lists their headers in a Yes/No
    ''' warning, and on Yes removes them. A column named "deviceid" is never removed, even though
    ''' its header still appears in the warning and _bDirty is still set.
    ''' </summary>
    Private Sub RemoveColumn()
        Dim deleteList As New List(Of DataGridViewColumn)
        Dim displayHeaderList As New List(Of String)

        If TtDataGridView1.SelectedCells.Count > 0 Then
            Dim oCell As DataGridViewCell
            For Each oCell In TtDataGridView1.SelectedCells
                ' Several selected cells can share one column, so the Contains check keeps each
                ' column once, both for the header list and for the removal loop.
                If deleteList.Contains(TtDataGridView1.Columns(oCell.ColumnIndex)) = False Then
                    deleteList.Add(TtDataGridView1.Columns(oCell.ColumnIndex))
                    displayHeaderList.Add(TtDataGridView1.Columns(oCell.ColumnIndex).HeaderText)
                End If
            Next
            If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.DeleteColumnWarning, Join(displayHeaderList.ToArray, My.Resources.Localization.ListSeperator)), MsgBoxStyle.YesNo, My.Resources.Localization.DeleteColumn, Nothing, "OK") = DialogResult.Yes Then
                For i As Integer = 0 To deleteList.Count - 1
                    If Not deleteList(i).Name = "deviceid" Then
                        deleteList(i).Selected = False
                        TtDataGridView1.Columns.Remove(deleteList(i))
                    End If
                Next
                _bDirty = True
            End If
        End If

        deleteList.Clear()
        deleteList = Nothing
        displayHeaderList.Clear()
        displayHeaderList = Nothing

    End Sub

    ''' <summary>
    ''' Only custom columns, whose Name starts with "COL", can be renamed; standard columns and
    ''' index -1 are ignored. A new header that FindStandardName recognises turns the column into
    ''' that standard column, with the standard Name and its localized display header. Any other
    ''' header keeps the column custom. A name already used by another column is refused with a
    ''' message, and the grid is left unchanged.
    ''' </summary>
    Private Sub RenameColumn(ByVal iColIndex As Integer)

        If Not iColIndex = -1 Then

            If TtDataGridView1.Columns(iColIndex) IsNot Nothing AndAlso TtDataGridView1.Columns(iColIndex).Name.StartsWith("COL") Then
                Dim frm As New frmHeaderName
                Dim temporaryHeaderName As String
                Dim origHeaderName As String
                Dim i As Integer
                origHeaderName = TtDataGridView1.Columns(iColIndex).HeaderText
                frm.OriginalHeaderName = origHeaderName
                frm.Text = My.Resources.Localization.RenameHeader
                frm.ShowDialog(Me)

                If frm.DialogResult = DialogResult.OK Then
                    temporaryHeaderName = frm.HeaderName
                    RemoveControlChars(temporaryHeaderName)


                    If Not FindStandardName(temporaryHeaderName) Is Nothing Then    'if this is a standard header

                        Dim sStandardColName As String = FindStandardName(temporaryHeaderName)

                        'if the standard header already exists, don't allow the rename
                        If TtDataGridView1.Columns.Contains(sStandardColName) Then
                            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.HeaderExists, vbOKOnly, My.Resources.Localization.HeaderAlreadyExists, Nothing, "OK")
                            Exit Sub
                        End If

                        'if this is the votingweight column, test each row to make sure that any entry in the
                        'voting weight column cell are not invalid and if so, mark them as an error
                        If (sStandardColName = "votingweight") Then
                            For i = 0 To TtDataGridView1.Rows.Count - 1
                                ' Every row's existing value is checked under the votingweight
                                ' rules before the column takes the standard name, so values typed
                                ' under the custom header get flagged.
                                HasInvalidVoteWeight(iColIndex, i)
                            Next
                        End If

                        'if this is the initialpoints column, test each row to make sure that any entry in the
                        'initial points column cell are not invalid and if so, mark them as an error
                        If (sStandardColName = "initialpoints") Then
                            For i = 0 To TtDataGridView1.Rows.Count - 1
                                ' Same check as above, using the initialpoints rules.
                                HasInvalidInitialPoints(iColIndex, i)
                            Next
                        End If

                        'since the standard header does not already exist, change the column name to the standard name
                        TtDataGridView1.Columns(iColIndex).Name = sStandardColName

                        'change the display name to the translated display name for the standard name
                        TtDataGridView1.Columns(iColIndex).HeaderText = TTParticipantHeader.LookupDisplayHeader(sStandardColName)

                        'force the column header to redraw
                        TtDataGridView1.InvalidateColumn(iColIndex)
                    Else 'this is a custom column 
                        'if the custom name already exists
                        If TtDataGridView1.Columns.Contains("GRP" + temporaryHeaderName.ToUpper) OrElse (TtDataGridView1.Columns.Contains("COL" + temporaryHeaderName.ToUpper) AndAlso TtDataGridView1.Columns("COL" + temporaryHeaderName.ToUpper).Index <> iColIndex) Then
                            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.HeaderExists, vbOKOnly, My.Resources.Localization.HeaderAlreadyExists, Nothing, "OK")
                            Exit Sub
                        End If
                        ' To get here, no "GRP" column and no other "COL" column may use the
                        ' upper-cased name; for example "Team" gives Name "COLTEAM". Because of
                        ' the upper-casing, "team" and "Team" collide across columns, but renaming
                        ' a column to another case of its own name passes, since the match has the
                        ' same index.
                        TtDataGridView1.Columns(iColIndex).Name = "COL" + temporaryHeaderName.ToUpper 'make header name the same as the custom display name so we don't get ambiguous custom names 
                        TtDataGridView1.Columns(iColIndex).HeaderText = temporaryHeaderName 'must reset display name

                        'force the column header to redraw
                        TtDataGridView1.InvalidateColumn(iColIndex)
                    End If

                    ' Only a completed rename marks the editor dirty; the refusal paths exit
                    ' before this line.
                    _bDirty = True

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Without an index, a sort happens only when exactly one whole column is selected; otherwise
    ''' the given index is used. Sorting again by a column already sorted ascending gives
    ''' descending; every other case sorts ascending and clears the previous column's glyph. When no
    ''' column is found, nothing is sorted, but _bDirty is still set and the rows are renumbered.
    ''' </summary>
    Private Sub SortColumn(Optional ByVal iColumnIndex As Integer = -1)
        Dim SortingColumn As DataGridViewColumn = Nothing
        Dim PreviousSortedColumn As DataGridViewColumn = Nothing
        If iColumnIndex = -1 Then

            If TtDataGridView1.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 1 Then
                SortingColumn = TtDataGridView1.SelectedColumns(0)
            End If
        Else
            If TtDataGridView1.Columns(iColumnIndex) IsNot Nothing Then
                SortingColumn = TtDataGridView1.Columns(iColumnIndex)
            End If
        End If

        If TtDataGridView1.SortedColumn IsNot Nothing Then
            PreviousSortedColumn = TtDataGridView1.SortedColumn
        End If

        Dim Direction As System.ComponentModel.ListSortDirection
        ' For example, if column B is sorted ascending, sorting B again gives descending, and
        ' sorting column C gives ascending on C and removes B's arrow.
        If PreviousSortedColumn IsNot Nothing Then
            ' If PreviousSortedColumn is Nothing, then the DataGridView is not sorted. 
            If PreviousSortedColumn Is SortingColumn AndAlso TtDataGridView1.SortOrder = Windows.Forms.SortOrder.Ascending Then
                Direction = System.ComponentModel.ListSortDirection.Descending
            Else
                ' Sort the selected column.
                Direction = System.ComponentModel.ListSortDirection.Ascending
                PreviousSortedColumn.HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.None
            End If
        Else
            Direction = System.ComponentModel.ListSortDirection.Ascending
        End If

        ' If a column to sort by was found then sort the TtDataGridView by it.
        If SortingColumn IsNot Nothing Then
            TtDataGridView1.Sort(SortingColumn, Direction)
            If Direction = System.ComponentModel.ListSortDirection.Ascending Then
                SortingColumn.HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.Ascending
            Else
                SortingColumn.HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.Descending
            End If
        End If

        ' Row header numbers are positional, so they must be rewritten after Sort reorders the
        ' rows.
        _bDirty = True
        UpdateRowNumbers()
    End Sub

    ''' <summary>
    ''' When all selected cells lie on one row below the last index, exactly one row is inserted
    ''' directly beneath it, and iNumRows is ignored. In every other case iNumRows rows are
    ''' appended. A grid with no columns is left unchanged.
    ''' </summary>
    Public Sub AddRow(Optional ByVal iNumRows As Integer = 1)
        Dim bMulti As Boolean = False
        Dim i As Integer
        Dim iCurrentRowIndex As Integer = -1

        If TtDataGridView1.Columns.Count > 0 Then
            If TtDataGridView1.SelectedCells.Count = 0 Then
                bMulti = True
            Else
                ' The loop stops at the first cell on a different row, because any spread over two
                ' rows means appending instead of inserting.
                For i = 0 To TtDataGridView1.SelectedCells.Count - 1
                    If iCurrentRowIndex <> -1 Then
                        If iCurrentRowIndex <> TtDataGridView1.SelectedCells(i).RowIndex Then
                            bMulti = True
                            Exit For 'only select one row at a time
                        End If
                    Else
                        iCurrentRowIndex = TtDataGridView1.SelectedCells(i).RowIndex
                    End If
                Next i
            End If

            ' With 10 rows, a selection on row 3 inserts a row at index 4, while a selection on
            ' row 9 (Rows.Count - 1), on rows 2 and 5, or no selection at all appends rows at the
            ' end.
            If iCurrentRowIndex >= TtDataGridView1.Rows.Count - 1 OrElse bMulti Then
                TtDataGridView1.Rows.Add(iNumRows)
            Else
                TtDataGridView1.Rows.Insert(iCurrentRowIndex + 1)
            End If
            _bDirty = True
        End If

    End Sub

    ''' <summary>
    ''' Creates the four standard text columns, using localized headers and the lowercase standard
    ''' names that other methods check, such as "deviceid".
    ''' </summary>
    Private Sub AddDefaultColumns()
        AddTextBoxColumn(My.Resources.Localization.DeviceIds, False, False, "deviceid")
        AddTextBoxColumn(My.Resources.Localization.LastName, False, False, "lastname")
        AddTextBoxColumn(My.Resources.Localization.FirstName, False, False, "firstname")
        AddTextBoxColumn(My.Resources.Localization.UserIds, False, False, "userid")
    End Sub

    ''' <summary>
    ''' Removes each distinct row that holds a selected cell, but skips the new-row placeholder
    ''' (IsNewRow). A removed row is also taken out of oCleanRowList, so that list holds no rows
    ''' that have left the grid. ValidateGrid then runs again on the rows that remain.
    ''' </summary>
    Private Sub RemoveRow()
        Dim rowList As List(Of DataGridViewRow) = Nothing
        If TtDataGridView1.SelectedCells.Count > 0 Then
            If rowList Is Nothing Then rowList = New List(Of DataGridViewRow)
            Dim oCell As DataGridViewCell
            For Each oCell In TtDataGridView1.SelectedCells
                If Not rowList.Contains(TtDataGridView1.Rows(oCell.RowIndex)) Then
                    rowList.Add(TtDataGridView1.Rows(oCell.RowIndex))
                End If
            Next
            For i As Integer = 0 To rowList.Count - 1
                If Not rowList(i).IsNewRow Then
                    'remove from clean rows
                    If oCleanRowList.Contains(rowList(i)) Then oCleanRowList.Remove(rowList(i))
                    TtDataGridView1.Rows.Remove(rowList(i))
                End If
            Next

            ValidateGrid()
            _bDirty = True
        End If
    End Sub


    ''' <summary>
    ''' Writes each row's 1-based position into its header cell, so row index 0 shows "1"; callers
    ''' must run it again after rows move.
    ''' </summary>
    Private Sub UpdateRowNumbers()
        For i As Integer = 0 To TtDataGridView1.Rows.Count - 1
            TtDataGridView1.Rows(i).HeaderCell.Value = CStr(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' With no fileName, the open dialog picks the file, and a Nothing result means the user
    ''' cancelled or the file could not be opened, so the method stops. If LoadFile fails, nothing
    ''' is imported. Otherwise the import dialog gets the bare file name, the loaded text and the
    ''' grid itself.
    ''' </summary>
    Private Sub Import(ByVal filter As String, Optional ByVal fileName As String = Nothing)
        Dim ImportString As String = Nothing
        Dim sFileName As String = Nothing
        Dim frmImport As frmImportDelimitedParticipantList

        'display the file open dialog
        If IsNothing(fileName) Then
            DisplayOpenDelimitedFileDialog(filter, sFileName)
            If IsNothing(sFileName) Then 'the used canceled or there was an error while opening file
                Exit Sub
            End If
        Else
            sFileName = fileName
        End If


        'try to load the file, if it fails, exit sub
        If Not LoadFile(sFileName, ImportString) Then
            Exit Sub
        End If

        'import the data
        frmImport = New frmImportDelimitedParticipantList(Path.GetFileName(sFileName), ImportString, TtDataGridView1)
        frmImport.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' When there are unsaved changes, Yes raises SaveMe for the host to save, and No goes on
    ''' without saving. Only .tptx files are offered. sFileName starts as String.Empty, so both
    ''' Nothing and empty count as no file chosen. A template that opens sets _bDirty, because the
    ''' loaded content is not yet saved.
    ''' </summary>
    Private Sub ImportTemplate()
        Dim sFileName As String
        Dim sFilter As String

        'if there are unsaved changes, prompt the user
        If _bDirty Then
            If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.SaveChangesPrompt, vbYesNo, "", Nothing, "OK") = DialogResult.Yes Then 'save before opening the template
                RaiseEvent SaveMe()
            End If
        End If

        sFilter = "(*.tptx)|*.tptx"
        sFileName = String.Empty

        DisplayOpenDelimitedFileDialog(sFilter, sFileName)
        If Not sFileName Is Nothing AndAlso Not sFileName = String.Empty AndAlso OpenAndDisplayTemplate(sFileName, "") Then
            _bDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Any open find window is closed before a new one is created, so at most one exists.
    ''' m_SearchList and m_ReplaceList are passed to each new window, so they outlive it.
    ''' </summary>
    Private Sub Find()
        If Not ofrmFind Is Nothing Then
            ofrmFind.Close()
            ofrmFind = Nothing
        End If
        ofrmFind = New frmFind(TtDataGridView1, m_SearchList, m_ReplaceList)
        ofrmFind.Show(Me)
    End Sub

    ''' <summary>
    ''' While a cell is being edited, only the text selected in its text-box editor is copied. The
    ''' cast fails for any other editor type; the exception is swallowed, and the method falls back
    ''' to copying all selected cells. Passing True to SetDataObject keeps the data on the clipboard
    ''' after the application exits.
    ''' </summary>
    Private Sub Copy()
        If _bDisplayControls Then
            If TtDataGridView1.EditingControl IsNot Nothing Then
                Try
                    CType(TtDataGridView1.EditingControl, DataGridViewTextBoxEditingControl).Copy()
                    Exit Sub
                Catch ex As Exception : End Try
            End If

            If TtDataGridView1.GetClipboardContent IsNot Nothing Then
                Clipboard.SetDataObject(TtDataGridView1.GetClipboardContent, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like Copy but needs no read-only cell in the selection. On the grid path it then
    ''' clears the value of every selected cell. The editing-control path exits after cutting only
    ''' the editor's text, so no cell is cleared there.
    ''' </summary>
    Private Sub Cut()
        If _bDisplayControls AndAlso Not IsReadOnlySelected Then
            If TtDataGridView1.EditingControl IsNot Nothing Then
                Try
                    CType(TtDataGridView1.EditingControl, DataGridViewTextBoxEditingControl).Cut()
                    Exit Sub
                Catch ex As Exception

                End Try
            End If
            If TtDataGridView1.GetClipboardContent IsNot Nothing Then
                Clipboard.SetDataObject(TtDataGridView1.GetClipboardContent, True)
            End If
            ' Every selected cell is cleared after the copy.
            For i As Integer = 0 To TtDataGridView1.SelectedCells.Count - 1
                TtDataGridView1(TtDataGridView1.SelectedCells(i).ColumnIndex, TtDataGridView1.SelectedCells(i).RowIndex).Value = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' When a text-box editor is active, the clipboard text is flattened to one line and pasted
    ''' into the editor. Otherwise an anchor cell is chosen and the text is written into the grid,
    ''' either as one value into every selected cell or as a tab- and line-separated block.
    ''' </summary>
    Private Sub Paste()
        Dim r As Char() = vbNewLine.ToCharArray
        Dim c As Char() = vbTab.ToCharArray


        Dim iRowIndex As Integer = -1
        Dim idataObject As IDataObject = Clipboard.GetDataObject

        Dim s As String
        Dim sRowStrings As String()
        Dim sColStrings As String()
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iColIndex As Integer = -1

        If _bDisplayControls AndAlso Not IsReadOnlySelected Then
            If TtDataGridView1.EditingControl IsNot Nothing Then
                Try
                    If idataObject.GetDataPresent(DataFormats.UnicodeText) Then
                        s = CStr(idataObject.GetData(DataFormats.Text))
                    Else
                        Exit Sub
                    End If

                    'remove any carriage returns from the text.
                    s = Replace(s, vbTab, "")
                    s = Replace(s, vbLf, "")
                    s = Replace(s, vbNewLine, "")
                    s = Replace(s, vbVerticalTab, "")
                    s = Replace(s, vbCr, "")
                    ' Tabs and line breaks are stripped so multi-cell clipboard data lands as one
                    ' string inside the single cell being edited.
                    CType(TtDataGridView1.EditingControl, DataGridViewTextBoxEditingControl).Paste(s)
                    Exit Sub
                Catch
                End Try
            End If

            If TtDataGridView1.IsCurrentCellInEditMode Then
                ' Any pending edit is committed first, so the grid writes below are not
                ' overwritten by the editor's value.
                TtDataGridView1.EndEdit()
            End If

            If TtDataGridView1.SelectedCells.Count < 1 Then
                If TtDataGridView1.RowCount = 0 Then
                    TtDataGridView1.Rows.Add()
                End If
                ' With no selection, pasting starts at the first cell, and an empty grid first
                ' gets a row so that cell exists.
                TtDataGridView1(0, 0).Selected = True
                iRowIndex = TtDataGridView1.SelectedCells(0).RowIndex
                iColIndex = TtDataGridView1.SelectedCells(0).ColumnIndex
            ElseIf TtDataGridView1.SelectedCells.Count = 1 Then
                iRowIndex = TtDataGridView1.SelectedCells(0).RowIndex
                iColIndex = TtDataGridView1.SelectedCells(0).ColumnIndex
            Else
                If TtDataGridView1.SelectedCells.Count > 1 Then
                    iRowIndex = TtDataGridView1.SelectedCells(0).RowIndex
                    iColIndex = TtDataGridView1.SelectedCells(0).ColumnIndex
                    ' The anchor takes the smallest row and the smallest column separately, so it
                    ' may not be a selected cell; for example, cells (row 2, col 3) and (row 4,
                    ' col 1) give anchor row 2, col 1.
                    For i = 0 To TtDataGridView1.SelectedCells.Count - 1
                        If iRowIndex > TtDataGridView1.SelectedCells(i).RowIndex Then

                            iRowIndex = TtDataGridView1.SelectedCells(i).RowIndex
                        End If
                        If iColIndex > TtDataGridView1.SelectedCells(i).ColumnIndex Then

                            iColIndex = TtDataGridView1.SelectedCells(i).ColumnIndex
                        End If
                    Next i
                Else
                    iRowIndex = TtDataGridView1.SelectedCells(0).RowIndex
                    iColIndex = TtDataGridView1.SelectedCells(0).ColumnIndex
                End If
            End If

            'not in edit mode, paste the selected range.
            If idataObject.GetDataPresent(DataFormats.UnicodeText) Then
                s = CStr(idataObject.GetData(DataFormats.Text))
                ' The text is split on both CR and LF characters with RemoveEmptyEntries, so "a"
                ' CrLf "b" CrLf yields {"a", "b"}, and blank lines in the pasted data are dropped.
                sRowStrings = s.Split(r, StringSplitOptions.RemoveEmptyEntries)

                If Not sRowStrings.Length <= 0 AndAlso sRowStrings(sRowStrings.Length - 1) = vbLf Then 'if the last row is a linefeed, don't insert it.
                    'since the string got split by both line feed and carriage return, the last element is a line feed 
                    ReDim Preserve sRowStrings(0 To sRowStrings.Length - 2)
                End If

                ' Enough rows are added for the pasted block; for example, anchor row 8, 5 lines
                ' and 10 rows adds 8 + 5 - 10 = 3 rows.
                If TtDataGridView1.RowCount >= iRowIndex + sRowStrings.Length Then
                Else
                    TtDataGridView1.Rows.Add(iRowIndex + sRowStrings.Length - TtDataGridView1.RowCount)
                End If

                Dim iStartingCol As Integer
                Dim ordinalList As New List(Of Integer) 'get the order in which the columns were dragged when pasting important

                ' A single value with no tab is written into every selected cell, not only the
                ' anchor. A combo box cell takes only an item that matches case-insensitively,
                ' stored in the item's own spelling, and keeps its value when nothing matches.
                If sRowStrings.Length = 1 AndAlso Not sRowStrings(0).Contains(vbTab) AndAlso Not sRowStrings(0).Contains(vbNewLine) Then 'paste in the selected cells

                    For i = 0 To TtDataGridView1.SelectedCells.Count - 1

                        If TtDataGridView1.SelectedCells(i).GetType() Is GetType(DataGridViewComboBoxCell) Then

                            Dim col As DataGridViewComboBoxColumn = TtDataGridView1.Columns(TtDataGridView1.SelectedCells(i).ColumnIndex)
                            For k = 0 To col.Items.Count - 1
                                If (col.Items(k).ToString.ToUpper = sRowStrings(0).ToUpper) Then
                                    TtDataGridView1.SelectedCells(i).Value = col.Items(k).ToString()
                                    ValidateCell(TtDataGridView1.SelectedCells(i).ColumnIndex, TtDataGridView1.SelectedCells(i).RowIndex)
                                End If
                            Next
                        Else
                            TtDataGridView1.SelectedCells(i).Value = sRowStrings(0)
                            ValidateCell(TtDataGridView1.SelectedCells(i).ColumnIndex, TtDataGridView1.SelectedCells(i).RowIndex)
                        End If
                    Next
                Else 'import the data 
                    ' Builds ordinalList, the grid indexes of the visible columns in display
                    ' order. Hidden columns are skipped, because Exit For leaves only the inner
                    ' search. For example, A (display 0), hidden B (display 1) and C (display 2)
                    ' give {A, C}, and an anchor on C gives iStartingCol 1.
                    iStartingCol = 0
                    For j = 0 To TtDataGridView1.Columns.Count - 1
                        For k = 0 To TtDataGridView1.Columns.Count - 1
                            If TtDataGridView1.Columns.Item(k).DisplayIndex = j Then
                                If Not TtDataGridView1.Columns.Item(k).Visible Then
                                    Exit For 'done
                                Else
                                    ordinalList.Add(k)
                                    If k = iColIndex Then
                                        iStartingCol = ordinalList.Count - 1
                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                    Next

                    ' Field j of each line goes to the column at ordinalList(iStartingCol + j),
                    ' and fields past the last visible column are dropped. "SESSIONS" and
                    ' read-only columns are skipped but still use up a field position, so later
                    ' fields keep their alignment. Each target column's Tag must hold a
                    ' ColumnInfo.
                    For i = 0 To sRowStrings.Length - 1 'for each row of the pasted data

                        sColStrings = sRowStrings(i).Split(c)
                        For j = 0 To sColStrings.Length - 1
                            If ordinalList.Count > iStartingCol + j Then
                                Dim iTempIndex As Integer = ordinalList(iStartingCol + j)
                                sColStrings(j) = Replace(sColStrings(j), vbLf, "")
                                If Not TtDataGridView1.Columns(iTempIndex).Name = "SESSIONS" AndAlso Not CType(TtDataGridView1.Columns(iTempIndex).Tag, ColumnInfo).isReadOnly Then
                                    If TtDataGridView1(iTempIndex, iRowIndex + i).GetType() Is GetType(DataGridViewComboBoxCell) Then
                                        Try
                                            Dim col As DataGridViewComboBoxColumn = TtDataGridView1.Columns(iTempIndex)
                                            For k = 0 To col.Items.Count - 1
                                                If (col.Items(k).ToString.ToUpper = sColStrings(j).ToUpper) Then
                                                    ' When the target is the new-row placeholder, a real
                                                    ' row is added first, so the value is stored in a
                                                    ' committed row.
                                                    If TtDataGridView1.Rows(iRowIndex + i).IsNewRow Then
                                                        TtDataGridView1.Rows.Add()
                                                    End If
                                                    TtDataGridView1.Rows(iRowIndex + i).Cells(iTempIndex).Value = col.Items(k).ToString()
                                                End If
                                            Next
                                        Catch ex As Exception

                                        End Try
                                    Else

                                        If TtDataGridView1.Rows(iRowIndex + i).IsNewRow Then
                                            TtDataGridView1.Rows.Add()
                                        End If
                                        TtDataGridView1.Rows(iRowIndex + i).Cells(iTempIndex).Value = sColStrings(j)
                                    End If
                                    ' Each written cell is selected, so the pasted block is
                                    ' highlighted; cells that were selected before stay selected.
                                    TtDataGridView1(iTempIndex, iRowIndex + i).Selected = True
                                End If

                            End If
                        Next
                    Next i
                End If
            End If
        End If
    End Sub

End Class
