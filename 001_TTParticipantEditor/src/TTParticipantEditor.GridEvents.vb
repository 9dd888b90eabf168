' Handles the participant grid's events for the editor. Mouse clicks set the grid's selection mode
' and build the context menus from the ColumnInfo object in each column's Tag. Cell painting reads
' the DevIDCellState object in a cell's Tag and draws a red corner marker with a tooltip on
' invalid device ID, voting weight and initial point cells. Edits go through ValidateCell and set
' _bDirty, which the Save button clears after AbleToSaveParticipantList passes and SaveMe is
' raised. Other handlers add rows and fill their defaults, renumber rows, set menu states from the
' selection, and import dropped files. Much of the shared state lives in fields: _bDisplayControls
' gates menus, sorting and dragging; _bIsLocked gates adding rows with Enter; oCleanRowList and
' oCellEditor hold rows and the active editor.
#Region "Imports"
Imports System.Drawing.Drawing2D
Imports TTUI
Imports Turning.TTSessionLibrary
#End Region

Partial Public Class TTParticipantEditor
    Inherits UserControl

#Region "TtDataGridView1 Events"
    ''' <summary>
    ''' This routine handles when the user right clicks on the data grid
    ''' view.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles _
    TtDataGridView1.CellMouseDown
        Dim i As Integer
        Dim mnuItem As ToolStripMenuItem
        ' Stays False unless the cell context menu is built, where it takes the value of
        ' IsReadOnlySelected.
        Dim bIsReadOnly As Boolean = False

        'see if user is clicking in the white space
        If e.ColumnIndex = -1 AndAlso e.RowIndex = -1 Then
            ' Both indices are -1 only for the top-left corner header. CellSelect is set before
            ' SelectAll so the whole grid is selected as single cells, whatever mode an earlier
            ' row or column header click left behind.
            TtDataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
            TtDataGridView1.SelectAll()
            Exit Sub
        End If

        ' Left clicks only choose the selection mode and let the grid do the selecting: a cell or
        ' column header uses CellSelect, and a row header (ColumnIndex -1) uses FullRowSelect so
        ' the whole row is taken. Right clicks also build or show menus.
        Select Case e.Button
            Case MouseButtons.Left
                If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                    'go back to CellSelect mode after full selection
                    TtDataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
                ElseIf e.ColumnIndex >= 0 Then
                    'they clicked on a column header
                    TtDataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
                Else
                    'they clicked on a row header
                    TtDataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                End If
            Case MouseButtons.Right
                ' The view-columns submenu is cleared and rebuilt on every column header right
                ' click, so its check marks always match the current column visibility.
                If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
                    'they clicked on a column header
                    mnuRCViewColumns.DropDown.Items.Clear()
                    ' Columns with no ColumnInfo in their Tag, columns marked hidden and the
                    ' deviceid column are left out, so deviceid cannot be hidden from this menu.
                    Dim mySelectedColumn As ColumnInfo
                    For i = 0 To TtDataGridView1.Columns.Count - 1
                        mySelectedColumn = CType(TtDataGridView1.Columns(i).Tag, ColumnInfo)
                        If mySelectedColumn IsNot Nothing AndAlso mySelectedColumn.isHidden = False AndAlso TtDataGridView1.Columns(i).Name <> "deviceid" Then
                            ' Every column item, and also Show All and Hide All below, goes to the
                            ' same ToolStripMenu_Click handler, and each item is labelled with the
                            ' column's header text.
                            mnuItem = mnuRCViewColumns.DropDown.Items.Add(TtDataGridView1.Columns(i).HeaderText, Nothing, AddressOf ToolStripMenu_Click)
                            'make sure that the menu item is checked appropriately
                            If TtDataGridView1.Columns(i).Visible = True Then
                                mnuItem.Checked = True
                            Else
                                mnuItem.Checked = False

                            End If
                        End If
                    Next
                    ' The separator and the Show All and Hide All items are added whenever the
                    ' grid has at least one column, even if no column passed the filter above.
                    If TtDataGridView1.Columns.Count > 0 Then
                        mnuRCViewColumns.DropDownItems.Add(New ToolStripSeparator)
                        mnuRCViewColumns.DropDown.Items.Add(My.Resources.Localization.ShowAll, Nothing, AddressOf ToolStripMenu_Click)
                        mnuRCViewColumns.DropDown.Items.Add(My.Resources.Localization.HideAll, Nothing, AddressOf ToolStripMenu_Click)
                    End If

                    ' FullColumnSelect is allowed here only because ColumnAdded gives every column
                    ' a Programmatic sort mode. The currently selected columns are then cleared.
                    TtDataGridView1.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    For Each col As DataGridViewColumn In TtDataGridView1.SelectedColumns
                        col.Selected = False
                    Next

                    ' After the clearing above, the count is normally 0, so the right-clicked
                    ' column becomes the only selected column.
                    If TtDataGridView1.SelectedColumns.Count <= 1 Then
                        TtDataGridView1.Columns(e.ColumnIndex).Selected = True
                    End If

                ElseIf e.RowIndex >= 0 AndAlso e.ColumnIndex = -1 Then
                    'they clicked on a row header
                    TtDataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                ElseIf _bDisplayControls = True Then
                    'they clicked on a cell
                    If TtDataGridView1.SelectedCells.Count = 1 Then
                        ' When exactly one cell is selected and it is not the clicked cell, the
                        ' selection is cleared so the menu acts on the clicked cell. A selection
                        ' of several cells is kept so the menu applies to all of them. The loop
                        ' always deselects item 0 because a deselected cell leaves SelectedCells.
                        If TtDataGridView1(e.ColumnIndex, e.RowIndex).Selected = False Then
                            Do While TtDataGridView1.SelectedCells.Count <> 0
                                TtDataGridView1.SelectedCells.Item(0).Selected = False
                            Loop
                        End If
                        TtDataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect

                        TtDataGridView1(e.ColumnIndex, e.RowIndex).Selected = True
                    End If

                    ' IsReadOnlySelected is read after the selection has been adjusted, so it
                    ' describes the cells the menu will act on.
                    bIsReadOnly = IsReadOnlySelected

                    ' Add and Copy stay enabled even for read-only selections. Every item that
                    ' changes data follows the read-only state.
                    mnuRCAdd.Enabled = True
                    mnuRCClearCell.Enabled = Not bIsReadOnly
                    mnuRCClearColumn.Enabled = Not bIsReadOnly
                    mnuRCCopy.Enabled = True
                    mnuRCCut.Enabled = Not bIsReadOnly
                    mnuRCEditRename.Enabled = Not bIsReadOnly
                    mnuRCPaste.Enabled = Not bIsReadOnly
                    mnuRCRemove.Enabled = Not bIsReadOnly

                    ' Control.MousePosition is in screen coordinates, which is what
                    ' ContextMenuStrip.Show(Point) takes.
                    cmnuRCCellMenu.Show(Control.MousePosition)

                End If
        End Select
    End Sub

#End Region

#Region "DataGridView Cell Validation"
    ''' <summary>
    ''' Make the grid cell look different (red corner marker) when it is invalid
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormatInvalidCell(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        Dim WhereToDrawIt As New System.Drawing.Rectangle(e.CellBounds.X + 1, e.CellBounds.Y + 1, e.CellBounds.Width - 4, e.CellBounds.Height - 4)

        Dim pointTopRight As New PointF(e.CellBounds.Right, e.CellBounds.Top)
        Dim pointBottomRight As New PointF(e.CellBounds.Right, e.CellBounds.Bottom)
        ' The triangle's corners are the cell's bottom-right corner, its top-right corner and a
        ' point on the bottom edge 21.275 px left of the right edge. For example, with X=100 and
        ' Width=80, Right is 180, and the points are (158.725, Bottom), (180, Bottom) and (180,
        ' Top).
        Dim pointBottomLeft As New PointF(CSng(e.CellBounds.Right - 21.275), e.CellBounds.Bottom)

        Dim myPath As New GraphicsPath()
        Dim myBrush As SolidBrush
        Dim myGridBrush As SolidBrush
        Dim myPen As Pen

        ' A selected cell is filled with the selection back color so it looks like the grid's
        ' normal selected cells.
        If TtDataGridView1(e.ColumnIndex, e.RowIndex).Selected Then
            myBrush = New SolidBrush(e.CellStyle.SelectionBackColor)
        Else
            myBrush = New SolidBrush(e.CellStyle.BackColor)
        End If
        myGridBrush = New SolidBrush(TtDataGridView1.GridColor)
        Dim myRedBrush = New SolidBrush(Color.Red)
        myPen = New Pen(myGridBrush)

        Dim myLines As PointF() = New PointF() {pointBottomLeft, pointBottomRight, pointTopRight}
        ' AddLines joins the three points into an open figure. FillPath closes it, so the filled
        ' shape is the triangle.
        myPath.AddLines(myLines)

        ' The order matters: background first, then the red triangle, then grid lines and text.
        ' Filling the background later would cover the marker.
        e.Graphics.FillRectangle(myBrush, e.CellBounds)
        e.Graphics.FillPath(myRedBrush, myPath)

        ' Because the whole cell is painted here, the grid's bottom and right lines must be
        ' redrawn. They go at Bottom-1 and Right-1, the last pixel row and column inside
        ' CellBounds.
        e.Graphics.DrawLine(myPen, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
        e.Graphics.DrawLine(myPen, e.CellBounds.Right - 1, e.CellBounds.Top, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)

        If TtDataGridView1(e.ColumnIndex, e.RowIndex).Selected Then
            ' The text is drawn white on selected cells and black otherwise, offset 1 px right and
            ' 4 px down, using the style's font but not its alignment or fore colors.
            e.Graphics.DrawString(Convert.ToString(e.Value), e.CellStyle.Font, Brushes.White, e.CellBounds.X + 1, e.CellBounds.Y + 4, StringFormat.GenericDefault)
        Else
            e.Graphics.DrawString(Convert.ToString(e.Value), e.CellStyle.Font, Brushes.Black, e.CellBounds.X + 1, e.CellBounds.Y + 4, StringFormat.GenericDefault)
        End If

        ' The pens, brushes and path are disposed as soon as drawing ends, because this runs on
        ' every repaint of every invalid cell.
        myPen.Dispose()
        myRedBrush.Dispose()
        myGridBrush.Dispose()
        myBrush.Dispose()
        myPath.Dispose()

        ' Handled = True stops the grid from painting its default cell over the custom drawing.
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Checks various fields of the participant list and marks them if they are invalid.
    ''' </summary>
    Private Sub TtDataGridView1_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles TtDataGridView1.CellPainting
        ' Because this starts as Nothing, a Tag that fails the cast below leaves the cell treated
        ' as having no state.
        Dim myCellState As DevIDCellState = Nothing

        ' Header cells (index -1) are skipped. Only data cells in the three named columns below
        ' are checked.
        If e.ColumnIndex <> -1 AndAlso e.RowIndex <> -1 Then

            Dim columnName As String = TtDataGridView1.Columns(e.ColumnIndex).Name

            Select Case columnName
                Case "deviceid"
                    ' A cast exception is caught and ignored, which leaves myCellState as Nothing.
                    Try
                        myCellState = CType(TtDataGridView1(e.ColumnIndex, e.RowIndex).Tag, DevIDCellState)
                    Catch ex As Exception

                    End Try

                    If myCellState IsNot Nothing Then
                        ' The checks run in priority order: duplicate plus too many, then
                        ' duplicate, then too many, then blank. Only the first match sets the
                        ' tooltip. When none match, the tooltip is cleared so a corrected cell
                        ' loses its old message.
                        If myCellState.DuplicateDeviceID AndAlso myCellState.TooManyIDs Then
                            FormatInvalidCell(e)
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = My.Resources.Localization.DuplicateTooManyIDs
                        ElseIf myCellState.DuplicateDeviceID Then
                            FormatInvalidCell(e)
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = My.Resources.Localization.DuplicateID
                        ElseIf myCellState.TooManyIDs Then
                            FormatInvalidCell(e)
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = My.Resources.Localization.TooManyIDs
                        ElseIf myCellState.BlankDeviceID Then
                            FormatInvalidCell(e)
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = My.Resources.Localization.NoDeviceID
                        Else
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = String.Empty
                        End If
                    Else
                        ' With no state object, a deviceid cell gets a white background and is
                        ' painted by the grid as normal. The other two columns leave the style
                        ' unchanged in that case.
                        e.CellStyle.BackColor = Color.White
                    End If

                Case "votingweight"
                    Try
                        myCellState = CType(TtDataGridView1(e.ColumnIndex, e.RowIndex).Tag, DevIDCellState)
                    Catch ex As Exception

                    End Try

                    ' The marker and tooltip for voting weight depend only on the
                    ' InvalidVotingWeight flag. A valid cell is reset to white with no tooltip.
                    If myCellState IsNot Nothing Then
                        If myCellState.InvalidVotingWeight Then
                            FormatInvalidCell(e)
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = My.Resources.Localization.InvalidVotingWeight
                        Else
                            e.CellStyle.BackColor = Color.White
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = String.Empty
                        End If
                    End If

                Case "initialpoints"
                    Try
                        myCellState = CType(TtDataGridView1(e.ColumnIndex, e.RowIndex).Tag, DevIDCellState)
                    Catch ex As Exception

                    End Try

                    ' The initial points column follows the same pattern, using the
                    ' InvalidInitialPoints flag.
                    If myCellState IsNot Nothing Then
                        If myCellState.InvalidInitialPoints Then
                            FormatInvalidCell(e)
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = My.Resources.Localization.InvalidInitialPoints
                        Else
                            e.CellStyle.BackColor = Color.White
                            TtDataGridView1(e.ColumnIndex, e.RowIndex).ToolTipText = String.Empty
                        End If
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Mark the presentation has having been changed by the user
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
    TtDataGridView1.CellValueChanged

        ' CellValueChanged also fires when code sets a value, such as the defaults filled in
        ' RowsAdded, so adding a row also sets _bDirty.
        _bDirty = True

        ' Every changed cell is validated here as well as at the end of an edit in CellEndEdit.
        ValidateCell(e.ColumnIndex, e.RowIndex)

    End Sub

    ''' <summary>
    ''' Last step in changing data in a cell.  Validate the cell unless a validation is already in progress.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
    TtDataGridView1.CellEndEdit

        ' bHandlingCellValueChanged is set only around this call, so a CellEndEdit raised while
        ' ValidateCell is running skips validation instead of re-entering it.
        If bHandlingCellValueChanged = False Then

            bHandlingCellValueChanged = True

            ValidateCell(e.ColumnIndex, e.RowIndex)

            bHandlingCellValueChanged = False

        End If

    End Sub


    ''' <summary>
    ''' Whenever a column is added to the grid view control, be sure to set its 
    ''' sort mode to be programmatic instead of automatic.  This prevents the
    ''' weird sorting that happens by default.  Also make sure to give it a 
    ''' a minumum width, which will prevent some weird column header selection
    ''' issues where the column header can disappear.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_ColumnAdded(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles _
    TtDataGridView1.ColumnAdded
        ' Programmatic sort mode means clicking a header does not sort by itself;
        ' ColumnHeaderMouseClick calls SortColumn instead. The grid also refuses FullColumnSelect
        ' while any column has Automatic sort mode.
        e.Column.SortMode = DataGridViewColumnSortMode.Programmatic
        e.Column.MinimumWidth = 65
    End Sub

    ''' <summary>
    ''' Flag that the presentation has changed if our column ordering does.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles _
    TtDataGridView1.ColumnDisplayIndexChanged

        ' Dragging a column to a new position counts as an unsaved change.
        _bDirty = True

    End Sub

    ''' <summary>
    ''' Handles clicking on the column header.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles _
    TtDataGridView1.ColumnHeaderMouseClick
        ' While _bDisplayControls is False, header clicks do nothing: no menu and no sorting.
        If _bDisplayControls = True Then
            If e.Button = MouseButtons.Right Then
                ' For combo box columns only Rename and Remove are set here. The other menu items
                ' keep whatever state they had before.
                If TtDataGridView1.Columns(e.ColumnIndex).GetType() Is GetType(DataGridViewComboBoxColumn) Then
                    mnuRCEditRename.Enabled = True
                    mnuRCRemove.Enabled = True
                Else
                    Dim Col As ColumnInfo = CType(TtDataGridView1.Columns(e.ColumnIndex).Tag, ColumnInfo)
                    ' For deviceid, Rename is disabled. Remove is set twice and the second setting
                    ' wins, so it ends up disabled.
                    If TtDataGridView1.Columns(e.ColumnIndex).Name = "deviceid" Then
                        mnuRCAdd.Enabled = True
                        mnuRCClearCell.Enabled = True
                        mnuRCClearColumn.Enabled = True
                        mnuRCCopy.Enabled = True
                        mnuRCCut.Enabled = True
                        mnuRCEditRename.Enabled = False
                        mnuRCPaste.Enabled = True
                        mnuRCRemove.Enabled = True
                        mnuRCRemove.Enabled = False
                    ElseIf Col IsNot Nothing AndAlso Col.isReadOnly Then
                        mnuRCAdd.Enabled = True
                        mnuRCClearCell.Enabled = Not Col.isReadOnly
                        mnuRCClearColumn.Enabled = Not Col.isReadOnly
                        mnuRCCopy.Enabled = True
                        mnuRCCut.Enabled = Not Col.isReadOnly
                        mnuRCEditRename.Enabled = Not Col.isReadOnly
                        mnuRCPaste.Enabled = Not Col.isReadOnly
                        mnuRCRemove.Enabled = Not Col.isReadOnly
                    ElseIf TtDataGridView1.Columns(e.ColumnIndex).Name.StartsWith("COL") OrElse TtDataGridView1.Columns(e.ColumnIndex).Name.StartsWith("GRP") Then
                        mnuRCAdd.Enabled = True
                        mnuRCClearCell.Enabled = True
                        mnuRCClearColumn.Enabled = True
                        mnuRCCopy.Enabled = True
                        mnuRCCut.Enabled = True
                        mnuRCEditRename.Enabled = True
                        mnuRCPaste.Enabled = True
                        mnuRCRemove.Enabled = True
                        mnuRCRemove.Enabled = True
                    Else
                        ' Any other column gets every item except Rename.
                        mnuRCAdd.Enabled = True
                        mnuRCClearCell.Enabled = True
                        mnuRCClearColumn.Enabled = True
                        mnuRCCopy.Enabled = True
                        mnuRCCut.Enabled = True
                        mnuRCEditRename.Enabled = False
                        mnuRCPaste.Enabled = True
                        mnuRCRemove.Enabled = True
                        mnuRCRemove.Enabled = True
                    End If
                End If

                If _bDisplayControls Then
                    cmnuRCColumnMenu.Show(MousePosition)
                End If

            Else

                ' A left click sorts by that column through SortColumn, since the Programmatic
                ' sort mode stops the grid from sorting on its own.
                SortColumn(e.ColumnIndex)

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Handle the data grid view error
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles _
    TtDataGridView1.DataError
    End Sub

    ''' <summary>
    ''' Handle a file being dropped into the drop target area and import the
    ''' first of the dropped files.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
    TtDataGridView1.DragDrop

        Dim fileList() As String

        ' The FileDrop data is an array of file paths. Only the first path is imported and any
        ' other dropped files are ignored.
        fileList = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' The filter passed to Import allows only .txt and .csv files.
        Import("(*.txt,*.csv)|*.txt;*.csv", fileList(0))

    End Sub

    ''' <summary>
    ''' Handle a file being dragged over the drop target area.  Update the UI based
    ''' on if that file is valid for importing.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
        TtDataGridView1.DragEnter
        ' While controls are hidden, the drag effect is not set here.
        If _bDisplayControls = True Then
            If IsValidDrag(e) = True Then
                ' DragDropEffects.All accepts whatever drop operation the source offers.
                e.Effect = DragDropEffects.All
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub



    ''' <summary>
    ''' Handle when a cell editing control is shown in the grid view.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TtDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles _
    TtDataGridView1.EditingControlShowing
        ' The editing control gets the grid's cell menu, so a right click inside an open editor
        ' shows the same commands as a right click on a cell.
        e.Control.ContextMenuStrip = cmnuRCCellMenu
        ' TryCast gives Nothing when the editing control is not a TextBox, for example in a combo
        ' box column. The Else branch checks for that.
        Me.oCellEditor = TryCast(e.Control, TextBox)
        If TtDataGridView1.CurrentCell.OwningColumn.Name = "votingweight" Then
            'if it is a voting weight column, set the max char to 9
            Me.oCellEditor.MaxLength = 9
        Else
            If oCellEditor IsNot Nothing Then
                ' For a TextBox, a MaxLength of 0 means no length limit, which resets the limit of
                ' 9 left from a previous voting weight edit.
                Me.oCellEditor.MaxLength = 0
            End If
        End If

    End Sub

#Region "Ensuring rows are added"
    ''' <summary>
    ''' Ensures a new row is added when the user presses enter on the last row
    ''' </summary>
    Private Sub TtDataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    TtDataGridView1.KeyDown

        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Return Then
            'the user pressed the 'enter' key while in the grid view.  Lets make
            'sure that we add a row to the bottom as well
            If _bIsLocked = False Then

                'check that the last grid row added does not contain the currently selected cell to avoid infinite behavior
                If TtDataGridView1.Rows.Count > 0 Then

                    ' The last row's cells are searched for a selected one. A new row is added
                    ' only when the selection is in the last row; Enter anywhere else just does
                    ' the grid's normal move.
                    For i As Integer = 0 To TtDataGridView1.Rows(TtDataGridView1.Rows.Count - 1).Cells.Count - 1

                        If TtDataGridView1.Rows(TtDataGridView1.Rows.Count - 1).Cells(i).Selected Then

                            TtDataGridView1.Rows(TtDataGridView1.Rows.Count - 1).Cells(i).Selected = False

                            ' Rows.Add raises RowsAdded, which renumbers the rows and fills in the
                            ' new row's default voting weight and license.
                            TtDataGridView1.Rows.Add()

                            Dim currentCellLocation = TtDataGridView1.CurrentCellAddress

                            Dim newMouseArg = New MouseEventArgs(MouseButtons.Left, 1, currentCellLocation.X, currentCellLocation.Y, 0)
                            ' A left click is built for column 0 of the new last row and sent
                            ' through CellMouseDown, so the selection mode goes back to CellSelect
                            ' just as after a real cell click.
                            Dim newEventArgs = New DataGridViewCellMouseEventArgs(0, TtDataGridView1.Rows.Count - 1, currentCellLocation.X, currentCellLocation.Y, newMouseArg)

                            Call TtDataGridView1_CellMouseDown(sender, newEventArgs)

                            currentCellLocation = Nothing
                            newMouseArg = Nothing
                            newEventArgs = Nothing

                            Exit For
                        End If

                    Next

                Else
                    ' In an empty grid, Enter adds the first row.
                    TtDataGridView1.Rows.Add()
                End If
            End If

        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete and the Ctrl+C, Ctrl+X and Ctrl+V shortcuts call the clear and clipboard
            ' helpers. Unlike Enter, they are not gated by _bIsLocked here.
            ClearSelection()
        ElseIf e.KeyCode = Keys.C AndAlso e.Control Then
            Copy()
        ElseIf e.KeyCode = Keys.X AndAlso e.Control Then
            Cut()
        ElseIf e.KeyCode = Keys.V AndAlso e.Control Then
            Paste()
        End If

    End Sub

#End Region

#Region "Compact Row Ordering and Manual Row Deletion"
    ''' <summary>
    ''' When rows are added, update the row numbers and give the new rows
    ''' their default values.
    ''' </summary>
    Private Sub TtDataGridView1_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles _
    TtDataGridView1.RowsAdded

        ' All rows are renumbered first. Then only the new range, e.RowIndex to e.RowIndex +
        ' RowCount - 1, is processed. For example, 3 rows added at index 5 gives rows 5, 6 and 7.
        UpdateRowNumbers()

        For i As Integer = 0 To e.RowCount - 1

            ' Each new row object is added to oCleanRowList once. The Contains check prevents a
            ' second entry if the same row is reported again.
            If oCleanRowList.Contains(TtDataGridView1.Rows(e.RowIndex + i)) = False Then
                oCleanRowList.Add(TtDataGridView1.Rows(e.RowIndex + i))
            End If

            'give default values
            If TtDataGridView1.Columns("votingweight") IsNot Nothing AndAlso String.IsNullOrEmpty(CStr(TtDataGridView1.Rows(e.RowIndex + i).Cells("votingweight").Value)) Then
                ' A default is written only when the column exists and the cell is empty, so
                ' imported values are kept. The voting weight is stored as the string "1".
                TtDataGridView1.Rows(e.RowIndex + i).Cells("votingweight").Value = "1"
            End If
            If TtDataGridView1.Columns("activelicense") IsNot Nothing AndAlso String.IsNullOrEmpty(CStr(TtDataGridView1.Rows(e.RowIndex + i).Cells("activelicense").Value)) Then
                ' An empty license cell gets TTParticipant.INACTIVE_LICENSE.
                TtDataGridView1.Rows(e.RowIndex + i).Cells("activelicense").Value = TTParticipant.INACTIVE_LICENSE
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removing rows only renumbers the rest. oCleanRowList is not changed here.
    ''' </summary>
    Private Sub TtDataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles _
    TtDataGridView1.RowsRemoved

        UpdateRowNumbers()

    End Sub

#End Region

    ''' <summary>
    ''' Sets the main menu items from the current selection. A selection of several cells first
    ''' passes through the loop, then a selection within one column gets per-column rules.
    ''' </summary>
    Private Sub TtDataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    TtDataGridView1.SelectionChanged
        Dim iCol As Integer = -1
        ' In the loop, any deviceid cell disables Remove Column, and any read-only column also
        ' disables Cut, Paste and Clear. The loop never re-enables those items.
        If TtDataGridView1.SelectedCells.Count > 1 Then
            mnuRemoveColumn.Enabled = True
            Dim myList As New List(Of Integer)
            For Each cell As DataGridViewCell In TtDataGridView1.SelectedCells

                If TtDataGridView1.Columns(cell.ColumnIndex).Name = "deviceid" Then
                    mnuRemoveColumn.Enabled = False
                End If

                If CType(TtDataGridView1.Columns(cell.ColumnIndex).Tag, ColumnInfo).isReadOnly Then
                    mnuRemoveColumn.Enabled = False
                    mnuCut.Enabled = False
                    mnuPaste.Enabled = False
                    mnuClear.Enabled = False
                End If

                ' myList only ever holds the first column seen, so iCol stays set only if every
                ' selected cell is in that column. For example, columns 3, 3, 3 give iCol = 3,
                ' while 3, 4 give -1 and disable the group and rename items.
                If myList.Count = 0 Then
                    myList.Add(cell.ColumnIndex)
                    iCol = cell.ColumnIndex
                ElseIf myList.Contains(cell.ColumnIndex) = False Then
                    iCol = -1
                    mnuRemoveGroup.Enabled = False
                    mnuRenameColumn.Enabled = False
                    mnuEditGroup.Enabled = False
                End If
            Next
        ElseIf TtDataGridView1.SelectedCells.Count = 1 Then
            iCol = TtDataGridView1.SelectedCells.Item(0).ColumnIndex
        End If

        ' When the selection is empty or spans several columns, this block is skipped and the
        ' items keep their earlier states.
        If iCol >= 0 Then

            Dim col As ColumnInfo = CType(TtDataGridView1.Columns(iCol).Tag, ColumnInfo)

            ' The checks run in order: deviceid first, then read-only columns, then the name
            ' columns, then combo box columns, then everything else. A read-only column named
            ' lastname therefore follows the read-only rules.
            If TtDataGridView1.Columns(iCol).Name = "deviceid" Then
                mnuRemoveColumn.Enabled = False
                mnuRenameColumn.Enabled = False
                mnuEditGroup.Enabled = False
                mnuRemoveGroup.Enabled = False
                mnuCut.Enabled = True
                mnuCopy.Enabled = True
                mnuPaste.Enabled = True
                mnuClear.Enabled = True
            ElseIf col IsNot Nothing AndAlso col.isReadOnly Then
                mnuRemoveColumn.Enabled = False
                mnuRenameColumn.Enabled = False
                mnuEditGroup.Enabled = False
                mnuRemoveGroup.Enabled = False
                mnuCut.Enabled = False
                mnuCopy.Enabled = True
                mnuPaste.Enabled = False
                mnuClear.Enabled = False
            ElseIf TtDataGridView1.Columns(iCol).Name = "lastname" OrElse _
            TtDataGridView1.Columns(iCol).Name = "firstname" OrElse _
            TtDataGridView1.Columns(iCol).Name = "userid" OrElse _
            FindStandardName(TtDataGridView1.Columns(iCol).Name) = "email" Then
                ' lastname, firstname, userid and any column that FindStandardName resolves to
                ' "email" can be removed but not renamed.
                mnuRenameColumn.Enabled = False
                mnuRemoveColumn.Enabled = True
                mnuEditGroup.Enabled = False
                mnuRemoveGroup.Enabled = False
                mnuCut.Enabled = True
                mnuCopy.Enabled = True
                mnuPaste.Enabled = True
                mnuClear.Enabled = True

            ElseIf TtDataGridView1.Columns(iCol).GetType Is GetType(DataGridViewComboBoxColumn) Then
                ' Combo box columns allow editing and removing the group, but not renaming or
                ' removing the column.
                mnuRenameColumn.Enabled = False
                mnuRemoveColumn.Enabled = False
                mnuEditGroup.Enabled = True
                mnuRemoveGroup.Enabled = True
                mnuCut.Enabled = True
                mnuCopy.Enabled = True
                mnuPaste.Enabled = True
                mnuClear.Enabled = True
            Else
                ' Every other column can be renamed and removed.
                mnuRemoveColumn.Enabled = True
                mnuRenameColumn.Enabled = True
                mnuEditGroup.Enabled = False
                mnuRemoveGroup.Enabled = False
                mnuCut.Enabled = True
                mnuCopy.Enabled = True
                mnuPaste.Enabled = True
                mnuClear.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns OK without asking unless the course already exists and has at least one session. In
    ''' that case it shows an OK/Cancel prompt and returns the user's choice.
    ''' </summary>
    Private Function ShowChangesWarning() As DialogResult

        If _bIsNewCourse = False AndAlso _Course IsNot Nothing AndAlso _Course.SessionCount > 0 Then


            Return TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ChangeMadeToPList,
                                          MsgBoxStyle.OkCancel,
                                          My.Application.Info.ProductName,
                                          Nothing,
                                          My.Resources.Localization.SaveChanges)


        End If


        Return DialogResult.OK


    End Function

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click

        ' The list is checked before the warning, so a list that fails the check never reaches the
        ' prompt.
        Dim eSaveResult As SaveParticipantListResult = AbleToSaveParticipantList()

        Select Case eSaveResult
            Case SaveParticipantListResult.Success
                'Save the current Course and Sessions
                Dim result As DialogResult = ShowChangesWarning()
                ' Cancel leaves _bDirty and _bIsNewCourse unchanged, so the editor still counts as
                ' unsaved.
                If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

                ' The flags below are reset right after SaveMe is raised. After the first save,
                ' _bIsNewCourse is False, so later saves show the warning once the course has
                ' sessions.
                RaiseEvent SaveMe()

                _bIsNewCourse = False
                _bDirty = False

            ' Each failure result shows its own message and leaves _bDirty as it was. Case Else
            ' covers every other result besides the three named ones.
            Case SaveParticipantListResult.DuplicateDeviceId
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DuplicateDeviceIDsWarning,
                                        MsgBoxStyle.OkOnly,
                                        My.Resources.Localization.DuplicateDeviceIDs,
                                        Nothing,
                                        "OK")
            Case SaveParticipantListResult.TooManyIds
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.TooManyDeviceIDs,
                                       MsgBoxStyle.OkOnly,
                                       My.Resources.Localization.DeviceLimitExceeded,
                                       Nothing,
                                       "OK")

            Case Else
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidFieldsInPList,
                                       MsgBoxStyle.OkOnly,
                                       My.Resources.Localization.IncorrectValues,
                                       Nothing,
                                       "OK")
        End Select

    End Sub

End Class
