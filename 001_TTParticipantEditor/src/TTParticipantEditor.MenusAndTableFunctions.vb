' Handles the participant-list editor's commands from the toolstrip, the right-click menu and the
' buttons, and the grid operations those commands start. Most menu handlers call shared helpers
' such as Cut, Copy, AddColumn and RemoveColumn, so the toolstrip and the context menu behave the
' same. Commands that leave the editor first call AbleToSaveParticipantList, show a message for
' each failing SaveParticipantListResult, and raise SaveMe or CloseMe only when allowed. The
' _bDirty flag is shared state: edits set it, and the save, close and cancel paths clear it once
' the user has decided about pending changes. Cleared cells pass through ValidateCell, which
' normalises the value according to the column's standard name and removes rows from oCleanRowList
' once they hold data.
Imports System.Collections.Generic
Imports Turning
Imports Turning.TTSessionLibrary
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports TTUI

Partial Public Class TTParticipantEditor
    Inherits System.Windows.Forms.UserControl

#Region "Toolstrip Menu Items"

#Region "File"

    ''' <summary>
    ''' Makes a renamed copy of the current list. An open cell edit is committed and ended first, so
    ''' the save check and FillPListFromGrid both see the value the user just typed.
    ''' </summary>
    Private Sub mnuDuplicateList_Click(sender As System.Object, e As System.EventArgs) Handles mnuDuplicateList.Click
        Dim eContext As DataGridViewDataErrorContexts
        If TtDataGridView1.IsCurrentCellInEditMode Then
            TtDataGridView1.CommitEdit(eContext)
            TtDataGridView1.EndEdit()
        End If

        ' Any answer other than No leads to ShowChangesWarning and a save attempt. Every failed
        ' save returns before the name dialog opens, so a copy is made only from a list that was
        ' saved or whose changes the user chose not to save.
        If _bDirty Then
            If TTMsgBox.ShowForm(My.Resources.Localization.SavePListChangesPrompt, MsgBoxStyle.YesNo, My.Resources.Localization.UnsavedChanges) <> DialogResult.No Then
                If ShowChangesWarning() = DialogResult.Cancel Then
                    Exit Sub
                Else
                    Dim eSaveList As SaveParticipantListResult
                    eSaveList = AbleToSaveParticipantList()
                    If (eSaveList = SaveParticipantListResult.Success) Then

                        'Close list editor and reload in dropdown, then load in selected list.
                        RaiseEvent SaveMe()
                        ' The list now counts as saved, so the flag is cleared before the copy is
                        ' started.
                        _bDirty = False

                    ElseIf (eSaveList = SaveParticipantListResult.DuplicateDeviceId) Then
                        TTMsgBox.ShowForm(My.Resources.Localization.DuplicateDeviceIDsWarning, MsgBoxStyle.OkOnly, My.Resources.Localization.DuplicateDeviceIDs)
                        Return
                    ElseIf eSaveList = SaveParticipantListResult.TooManyIds Then
                        TTMsgBox.ShowForm(My.Resources.Localization.TooManyDeviceIDs, MsgBoxStyle.OkOnly, My.Resources.Localization.DeviceLimitExceeded)
                        Return
                    Else
                        TTMsgBox.ShowForm(My.Resources.Localization.InvalidFieldsInPList, MsgBoxStyle.OkOnly, My.Resources.Localization.IncorrectValues)
                        Return
                    End If
                End If
            End If
        End If

        ' The copy is built from the current grid rows, and the new name and date are applied only
        ' when FillPListFromGrid returns a list.
        Dim oForm As New frmDuplicateName
        If oForm.ShowDialog(Me) <> DialogResult.Cancel Then
            Dim myParticipants As TTParticipantList
            myParticipants = FillPListFromGrid()
            If Not myParticipants Is Nothing Then
                ' Both flags are set so the renamed copy is treated as new, unsaved content by the
                ' later save and close paths.
                _bDirty = True
                _bIsNewCourse = True
                myParticipants.Name = Trim(oForm.txtName.Text)
                ' The name is trimmed and passed through RemoveControlChars before it is copied
                ' into the editor's name field and both name labels.
                RemoveControlChars(myParticipants.Name)
                _ParticipantListName = myParticipants.Name
                Me.lblPListName.Text = myParticipants.Name
                Me.lblPListName2.Text = myParticipants.Name
                ' The copy gets a fresh creation date. It is stored on the list and also in the
                ' field that btnPrint_Click passes to the print form.
                myParticipants.CreationDate = Now
                _ParticipantListCreationDate = Now
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates before anything else and closes only when the grid would save. Answering No to the
    ''' prompt clears _bDirty before CloseMe is raised, so the dirty state seen while CloseMe is
    ''' handled reflects the user's choice. Answering Yes leaves the flag set.
    ''' </summary>
    Private Sub mnuClose_Click(sender As System.Object, e As System.EventArgs)


        Dim eSaveList As SaveParticipantListResult
        eSaveList = AbleToSaveParticipantList()
        If (eSaveList = SaveParticipantListResult.Success) Then
            If _bDirty Then 'Determine whether prompt warning is needed.

                If TTMsgBox.ShowForm(My.Resources.Localization.SaveChangesClosePrompt, MsgBoxStyle.YesNo, My.Resources.Localization.UnsavedChanges) = DialogResult.No Then
                    _bDirty = False
                End If
            End If

            'Close list editor and reload in dropdown, then load in selected list.
            RaiseEvent CloseMe()
            Return
        ElseIf (eSaveList = SaveParticipantListResult.DuplicateDeviceId) Then
            TTMsgBox.ShowForm(My.Resources.Localization.DuplicateDeviceIDsWarning, MsgBoxStyle.OkOnly, My.Resources.Localization.DuplicateDeviceIDs)
            Return
        ElseIf eSaveList = SaveParticipantListResult.TooManyIds Then
            TTMsgBox.ShowForm(My.Resources.Localization.TooManyDeviceIDs, MsgBoxStyle.OkOnly, My.Resources.Localization.DeviceLimitExceeded)
            Return
        End If

        ' Reached for every result other than Success, DuplicateDeviceId or TooManyIds.
        TTMsgBox.ShowForm(My.Resources.Localization.InvalidFieldsInPList, MsgBoxStyle.OkOnly, My.Resources.Localization.IncorrectValues)
    End Sub

    ''' <summary>
    ''' Serves both print buttons. Ending an open edit first pushes the typed text into the grid, so
    ''' the printed list includes it.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As System.EventArgs) Handles btnPrint.Click, btnPrint2.Click         'Print
        If TtDataGridView1.IsCurrentCellInEditMode Then TtDataGridView1.EndEdit()
        Dim PrintForm As New frmPrintList(Me.TtDataGridView1, _ParticipantListName, _ParticipantListCreationDate)
        PrintForm.ShowDialog(Me)
    End Sub

#End Region

#Region "Edit"
    ''' <summary>
    ''' The Edit menu handlers call the same helpers as the context-menu items further down, so both
    ''' menus act identically.
    ''' </summary>
    Private Sub mnuCut_Click(sender As System.Object, e As System.EventArgs) Handles mnuCut.Click
        Cut()
    End Sub
    Private Sub mnuCopy_Click(sender As System.Object, e As System.EventArgs) Handles mnuCopy.Click
        Copy()
    End Sub
    Private Sub mnuPaste_Click(sender As System.Object, e As System.EventArgs) Handles mnuPaste.Click
        Paste()
    End Sub
    Private Sub mnuClear_Click(sender As System.Object, e As System.EventArgs) Handles mnuClear.Click
        ClearSelection()
    End Sub
    Private Sub mnuSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuSelectAll.Click
        TtDataGridView1.SelectAll()
    End Sub
    Private Sub mnuFind_Click(sender As System.Object, e As System.EventArgs) Handles mnuFind.Click
        Find()
    End Sub
#End Region

#Region "Import"
    ''' <summary>
    ''' Import receives an open-file filter string. Both menu imports pass Nothing as the second
    ''' argument.
    ''' </summary>
    Private Sub mnuImportCSV_Click(sender As System.Object, e As System.EventArgs) Handles mnuImportCSV.Click
        Import("(*.csv)|*.csv", Nothing)
    End Sub
    Private Sub mnuImportTXT_Click(sender As System.Object, e As System.EventArgs) Handles mnuImportTXT.Click
        Import("(*.txt)|*.txt", Nothing)
    End Sub
    Private Sub mnuImportTemplate_Click(sender As System.Object, e As System.EventArgs) Handles mnuImportTemplate.Click
        ImportTemplate()
    End Sub
#End Region

#Region "Export"

    Private Sub mnuExportCSV_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportCSV.Click
        ExportCSV()
    End Sub
    Private Sub mnuExportHTML_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportHTML.Click
        ExportHTML()
    End Sub
    Private Sub mnuExportTemplate_Click(sender As System.Object, e As System.EventArgs) Handles mnuExportTemplate.Click
        ExportTemplate()
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Each click adds exactly one row.
    ''' </summary>
    Private Sub mnuAddRow_Click(sender As System.Object, e As System.EventArgs) Handles mnuAddRow.Click
        AddRow(1)
    End Sub
    Private Sub mnuRemoveRow_Click(sender As System.Object, e As System.EventArgs) Handles mnuRemoveRow.Click
        RemoveRow()
    End Sub
    Private Sub mnuAddColumn_Click(sender As System.Object, e As System.EventArgs) Handles mnuAddColumn.Click
        AddColumn()
    End Sub
    Private Sub mnuRemoveColumn_Click(sender As System.Object, e As System.EventArgs) Handles mnuRemoveColumn.Click
        RemoveColumn()
    End Sub
    ''' <summary>
    ''' Renames the column of the first selected cell and does nothing when no cell is selected.
    ''' </summary>
    Private Sub mnuRenameColumn_Click(sender As System.Object, e As System.EventArgs) Handles mnuRenameColumn.Click
        If TtDataGridView1.SelectedCells.Count > 0 Then
            RenameColumn(TtDataGridView1.SelectedCells(0).ColumnIndex)
        End If
    End Sub

    Private Sub mnuAddGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuAddGroup.Click
        AddGroup()
    End Sub

    Private Sub mnuEditGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditGroup.Click
        EditGroup()
    End Sub

    ''' <summary>
    ''' Group columns are removed through the same RemoveColumn path as ordinary columns.
    ''' </summary>
    Private Sub mnuRemoveGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuRemoveGroup.Click
        RemoveColumn()
    End Sub

#End Region

#End Region

    Private Sub btnOpen_Click(sender As Object, e As System.EventArgs)
    End Sub

    ' Save all changes before closing the editor.
    Private Sub btnSaveClose_Click(sender As Object, e As System.EventArgs) Handles btnSaveClose.Click, btnSaveClose2.Click
        ' Validation comes before the change warning, so an invalid grid never reaches the
        ' warning. On Success, a dirty list shows the warning and Cancel keeps the editor open.
        ' Otherwise CloseMe is raised and both flags are reset.
        Dim eSaveResult As SaveParticipantListResult
        eSaveResult = AbleToSaveParticipantList()
        If (eSaveResult = SaveParticipantListResult.Success) Then
            'Close list editor and reload in dropdown, then load in selected list.
            If _bDirty Then
                If ShowChangesWarning() = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            RaiseEvent CloseMe()
            _bIsNewCourse = False
            _bDirty = False
            Return
        ElseIf eSaveResult = SaveParticipantListResult.DuplicateDeviceId Then
            ' Each failure branch only shows a message and leaves the editor open with its edits
            ' in place.
            TTMsgBox.ShowForm(My.Resources.Localization.DuplicateDeviceIDsWarning, MsgBoxStyle.OkOnly, My.Resources.Localization.DuplicateDeviceIDs)
        ElseIf eSaveResult = SaveParticipantListResult.TooManyIds Then
            TTMsgBox.ShowForm(My.Resources.Localization.TooManyDeviceIDs, MsgBoxStyle.OkOnly, My.Resources.Localization.DeviceLimitExceeded)
            Return
        Else
            TTMsgBox.ShowForm(My.Resources.Localization.InvalidFieldsInPList, MsgBoxStyle.OkOnly, My.Resources.Localization.IncorrectValues)
        End If
    End Sub

    ' Close out of the editor, skipping any potential saves.
    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click, btnCancel2.Click
        If _bDirty Then
            Dim bCancelProcess As Boolean
            ' bCancelProcess is True for any answer other than Yes, so closing the prompt also
            ' keeps the editor open.
            bCancelProcess = (TTMsgBox.ShowForm(My.Resources.Localization.DiscardChangesPrompt, MsgBoxStyle.YesNo, My.Resources.Localization.UnsavedChanges) <> DialogResult.Yes)
            If bCancelProcess Then
                Return
            End If
            ' Clearing the flag before CloseMe means the discarded edits no longer count as
            ' pending for whoever handles the event.
            _bDirty = False
        End If
        ' Close the list, skipping over any saving steps.
        ' Don't load in anything into the dropdown - just return to what was previously loaded.
        RaiseEvent CloseMe()
    End Sub

#Region "Context Menu Items"

    ''' <summary>
    ''' The right-click handlers below reuse the Edit and Grid helpers, so the context menu and the
    ''' toolstrip stay consistent.
    ''' </summary>
    Private Sub mnuRCCut_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCCut.Click
        Cut()
    End Sub
    Private Sub mnuRCCopy_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCCopy.Click
        Copy()
    End Sub
    Private Sub mnuRCPaste_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCPaste.Click
        Paste()
    End Sub
    Private Sub mnuRCClearCell_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCClearCell.Click
        ClearSelection()
    End Sub
    Private Sub mnuRCSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCSelectAll.Click
        TtDataGridView1.SelectAll()
    End Sub


    Private Sub mnuRCAdd_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCAdd.Click
        AddColumn()
    End Sub
    Private Sub mnuRCRemove_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCRemove.Click
        RemoveColumn()
    End Sub

    Private Sub mnuRCEditRename_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCEditRename.Click
        If TtDataGridView1.SelectedCells.Count > 0 Then
            ' Group columns are combo-box columns, so this item opens the group editor for them
            ' and the plain rename dialog for every other column type.
            If (TtDataGridView1.Columns(TtDataGridView1.SelectedCells(0).ColumnIndex).GetType() Is GetType(DataGridViewComboBoxColumn)) Then
                EditGroup()
            Else
                RenameColumn(TtDataGridView1.SelectedCells(0).ColumnIndex)
            End If
        End If
    End Sub
    Private Sub mnuRCClearColumn_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCClearColumn.Click
        ClearSelection()
    End Sub

    Private Sub mnuRCSort_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCSort.Click
        SortColumn(-1)
    End Sub

    Private Sub mnuRCViewColumns_Click(sender As System.Object, e As System.EventArgs) Handles mnuRCViewColumns.Click
    End Sub
#End Region

    ''' <summary>
    ''' One handler serves every column-visibility menu item and tells them apart by their text. The
    ''' localized Show All and Hide All texts are tested first and exit early. Any other text
    ''' toggles each column whose header matches it.
    ''' </summary>
    Private Sub ToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim selectedCell As Integer
        Dim item As ToolStripMenuItem
        Dim columnI As ColumnInfo
        item = DirectCast(sender, ToolStripMenuItem)

        If item.Text = My.Resources.Localization.ShowAll Then
            For selectedCell = 0 To TtDataGridView1.Columns.Count - 1
                columnI = DirectCast(TtDataGridView1.Columns(selectedCell).Tag, ColumnInfo)
                ' Show All reveals a column only if it has a ColumnInfo tag whose isHidden is
                ' false. Untagged columns and flagged columns keep their current visibility.
                If (Not columnI Is Nothing) AndAlso Not columnI.isHidden Then
                    TtDataGridView1.Columns.Item(selectedCell).Visible = True
                End If
            Next
            Exit Sub
        End If

        If item.Text = My.Resources.Localization.HideAll Then
            For selectedCell = 0 To TtDataGridView1.Columns.Count - 1
                ' The deviceid column is skipped, so Hide All always leaves it visible.
                If TtDataGridView1.Columns.Item(selectedCell).Name <> "deviceid" Then
                    TtDataGridView1.Columns.Item(selectedCell).Visible = False
                End If
            Next
            Exit Sub
        End If

        For selectedCell = 0 To TtDataGridView1.Columns.Count - 1
            ' Both sides are upper-cased, so an item "email" matches a header "Email". The item's
            ' check mark is flipped together with the column's visibility, for every column whose
            ' header matches.
            If item.Text.ToUpper = TtDataGridView1.Columns.Item(selectedCell).HeaderText.ToUpper Then
                If item.Checked = True Then
                    item.Checked = False
                    TtDataGridView1.Columns.Item(selectedCell).Visible = False
                Else
                    item.Checked = True
                    TtDataGridView1.Columns.Item(selectedCell).Visible = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the selection (if in cell edit mode) or deletes selected cells
    ''' </summary>
    Private Sub ClearSelection()
        ' Nothing is cleared while _bDisplayControls is false.
        If _bDisplayControls Then
            If Not TtDataGridView1.EditingControl Is Nothing Then
                Try
                    ' While a text-box editor is open, only text inside it is removed. With no
                    ' selection, one character after the caret is selected and deleted, like the
                    ' Delete key. Any other editor type makes the cast throw, and the catch falls
                    ' through to clearing whole cells.
                    Dim textBox As DataGridViewTextBoxEditingControl = DirectCast(TtDataGridView1.EditingControl, System.Windows.Forms.DataGridViewTextBoxEditingControl)
                    If textBox.SelectedText = String.Empty Then
                        textBox.SelectionLength = 1
                    End If
                    textBox.SelectedText = String.Empty
                    Exit Sub
                Catch
                End Try
            End If
            ' Whole-cell clearing is skipped entirely when the selection includes a read-only
            ' cell.
            If Not IsReadOnlySelected Then
                Dim iCellCounter, iSelectionCount As Integer
                TtDataGridView1.SuspendLayout()
                ' iSelectionCount holds the last index, taken once before the loop, and layout is
                ' suspended so the grid redraws once at the end.
                iSelectionCount = TtDataGridView1.SelectedCells.Count - 1
                iCellCounter = 0
                While iCellCounter <= iSelectionCount
                    ' Cells with a negative column index are skipped. Each cleared cell then goes
                    ' through ValidateCell, so column rules and clean-row tracking still apply.
                    If TtDataGridView1.SelectedCells(iCellCounter).ColumnIndex >= 0 Then
                        TtDataGridView1.SelectedCells(iCellCounter).Value = Nothing
                        ValidateCell(TtDataGridView1.SelectedCells(iCellCounter).ColumnIndex, TtDataGridView1.SelectedCells(iCellCounter).RowIndex)
                    End If
                    iCellCounter += 1
                End While
                TtDataGridView1.ResumeLayout()
            End If
        End If
    End Sub


#Region "TableFunctions"
    ''' <summary>
    ''' Index -1 on either axis means a header cell, so nothing is done. The column's Name picks the
    ''' rule. deviceid is normalised and checked for duplicates within the cell and across the
    ''' column. votingweight and initialpoints have their own checks. Any other column is trimmed.
    ''' </summary>
    Private Sub ValidateCell(ByVal iColumnIndex As Integer, pRowIndex As Integer)
        If iColumnIndex <> -1 AndAlso pRowIndex <> -1 Then
            Dim sColName As String = TtDataGridView1.Columns(iColumnIndex).Name
            Select Case sColName
                Case "deviceid"
                    HasDuplicateIDsCell(iColumnIndex, pRowIndex)
                    HasDuplicateIDsColumn(iColumnIndex, False)
                Case "votingweight"
                    HasInvalidVoteWeight(iColumnIndex, pRowIndex)
                Case "initialpoints"
                    HasInvalidInitialPoints(iColumnIndex, pRowIndex)
                Case Else
                    Me.TtDataGridView1.Item(iColumnIndex, pRowIndex).Value = Trim(CStr(TtDataGridView1.Item(iColumnIndex, pRowIndex).Value))
            End Select

            'Remove the clean row tracking since we modified it.
            If Not TtDataGridView1.Item(iColumnIndex, pRowIndex).Value Is Nothing AndAlso TtDataGridView1.Columns(iColumnIndex).Name <> "SESSIONS" Then
                ' The edited cell holds a value and is not in the SESSIONS column, so the row is
                ' no longer clean.
                If oCleanRowList.Contains(TtDataGridView1.Rows(pRowIndex)) Then
                    oCleanRowList.Remove(TtDataGridView1.Rows(pRowIndex))
                End If
            Else
                ' The edited cell is empty or in SESSIONS, so the whole row is scanned instead.
                ' The row leaves the clean list at the first other non-SESSIONS cell holding a
                ' value. A row whose only data is in SESSIONS stays clean.
                For deleteCellCounter As Integer = 0 To TtDataGridView1.ColumnCount - 1
                    'Remove the clean row tracking since we modified it.
                    If Not TtDataGridView1.Item(deleteCellCounter, pRowIndex).Value Is Nothing AndAlso TtDataGridView1.Columns(deleteCellCounter).Name <> "SESSIONS" AndAlso oCleanRowList.Contains(TtDataGridView1.Rows(pRowIndex)) Then
                        oCleanRowList.Remove(TtDataGridView1.Rows(pRowIndex))
                        Exit For
                    End If
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Normalises a device-ID cell in place and reports whether the cell repeated an ID. Example:
    ''' "ab 12; AB12;;cd" is upper-cased and trimmed, and its spaces are removed, giving
    ''' "AB12;AB12;;CD". Splitting on ";" keeps "AB12", marks the second "AB12" as a duplicate,
    ''' skips the empty entry and keeps "CD". The cell becomes "AB12;CD" and the function returns
    ''' True.
    ''' </summary>
    Private Function HasDuplicateIDsCell(iColumnIndex As Integer, pRowIndex As Integer) As Boolean
        Dim sOldValue As String = String.Empty
        Dim sNewValue As String = String.Empty

        Dim bHasDuplicates As Boolean = False
        If TtDataGridView1.Rows(pRowIndex).Cells(iColumnIndex).Value IsNot Nothing Then
            sOldValue = UCase(Trim(CStr(TtDataGridView1.Item(iColumnIndex, pRowIndex).Value)))
            sOldValue = Replace(sOldValue, Space(1), "")
            'Replace Cell Value
            If Not sOldValue.Equals(TtDataGridView1.Item(iColumnIndex, pRowIndex).Value) Then TtDataGridView1.Item(iColumnIndex, pRowIndex).Value = sOldValue
            If (TtDataGridView1.Rows(pRowIndex).Cells(iColumnIndex).Value IsNot Nothing) Then
                ' A single ID without ";" is only normalised, and the result stays False.
                If (TtDataGridView1.Rows(pRowIndex).Cells(iColumnIndex).Value.ToString.Contains(";")) Then
                    Dim sIDs As String() = Split(TtDataGridView1.Rows(pRowIndex).Cells(iColumnIndex).Value.ToString, ";")
                    Dim sIDList As New List(Of String)
                    Dim iCount As Integer = 0
                    Do While iCount < sIDs.Length
                        If (Trim(sIDs(iCount)) <> String.Empty) Then
                            ' An exact comparison is enough here because every entry is already
                            ' upper-case and free of spaces.
                            If Not sIDList.Contains(sIDs(iCount)) Then
                                sIDList.Add(sIDs(iCount))
                                sNewValue = sNewValue & sIDs(iCount) & ";"
                            Else
                                bHasDuplicates = True
                            End If
                        End If
                        iCount += 1
                    Loop
                    ' Removes the separator left after the last kept ID.
                    If (sNewValue.EndsWith(";")) Then
                        sNewValue = sNewValue.Substring(0, sNewValue.Length - 1)
                    End If
                    If Not sNewValue.Equals(TtDataGridView1.Rows(pRowIndex).Cells(iColumnIndex).Value) Then TtDataGridView1.Rows(pRowIndex).Cells(iColumnIndex).Value = sNewValue
                End If
            End If
        End If
        Return bHasDuplicates
    End Function

    ''' <summary>
    ''' Asks for a header name. A recognised name is mapped to its standard name, rejected if that
    ''' name is reserved, and otherwise added with the localized display header from
    ''' TTParticipantHeader. An unrecognised name is added as typed with an empty standard name.
    ''' Closing the dialog without OK returns False with no message.
    ''' </summary>
    Private Function AddColumn() As Boolean
        Dim newIndex As Integer
        Dim sHeaderName As String
        Dim sStandardHeader As String
        newIndex = -1
        Dim oForm As New frmHeaderName
        oForm.OriginalHeaderName = String.Empty
        oForm.ShowDialog(Me)
        If oForm.DialogResult = DialogResult.OK Then
            sHeaderName = oForm.HeaderName
            RemoveControlChars(sHeaderName)

            sStandardHeader = FindStandardName(sHeaderName)
            If sStandardHeader IsNot Nothing Then
                Dim sStandardName As String = FindStandardName(sHeaderName)
                If IsReservedHeader(sStandardName) Then
                    ' The message quotes the name exactly as the user typed it, not the standard
                    ' form.
                    TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.ReservedColumnName, oForm.HeaderName), MsgBoxStyle.OkOnly, My.Resources.Localization.ReserverdNameTitle)
                    Return False
                Else
                    newIndex = AddTextBoxColumn(TTParticipantHeader.LookupDisplayHeader(sStandardName), False, False, sStandardName)
                End If
            Else
                newIndex = AddTextBoxColumn(sHeaderName, False, False, "")
            End If
        Else
            Return False
        End If

        ' AddTextBoxColumn returns -1 when no column was added, which is reported to the user as a
        ' header that already exists.
        If newIndex <> -1 Then
            Return (True)
        Else
            TTMsgBox.ShowForm(My.Resources.Localization.HeaderExists, MsgBoxStyle.OkOnly, My.Resources.Localization.HeaderAlreadyExists)
            Return (False)
        End If

    End Function


    ''' <summary>
    ''' Only Match is upper-cased, so an entry matches only if it is stored in upper case. Otherwise
    ''' the comparison is exact, so spacing variants need their own entries. Match is passed ByVal,
    ''' so the caller's string is left unchanged.
    ''' </summary>
    Private Shared Function ExistsInArray(Data As String(), Match As String) As Boolean
        Match = Match.ToUpper()
        Dim iCount As Integer
        For iCount = 0 To Data.Length - 1
            If Data(iCount) = Match Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the 'standard' (lowercase, no spaces) name to use for the header.
    ''' Used when adding headers (either manually or via import)
    ''' </summary>
    ''' <returns>Standard header name, or Nothing if the header is not recognized</returns>
    Public Shared Function FindStandardName(HeaderName As String) As String
        ' The arrays are checked in this order, and the first one containing the name decides the
        ' result.
        If ExistsInArray(DeviceIdArray, HeaderName) Then Return ("deviceid")
        If ExistsInArray(FirstNameArray, HeaderName) Then Return ("firstname")
        If ExistsInArray(LastNameArray, HeaderName) Then Return ("lastname")
        If ExistsInArray(UserIdArray, HeaderName) Then Return ("userid")
        If ExistsInArray(VotingWeightArray, HeaderName) Then Return ("votingweight")
        If ExistsInArray(EmailArray, HeaderName) Then Return ("email")
        If ExistsInArray(LicenseStatusArray, HeaderName) Then Return ("activelicense")
        If ExistsInArray(LmsIdArray, HeaderName) Then Return ("lmsid")
        If ExistsInArray(LmsUsernameArray, HeaderName) Then Return ("lmsusername")
        If ExistsInArray(TurningIdArray, HeaderName) Then Return ("turningid")
        If ExistsInArray(InitialPointsArray, HeaderName) Then Return ("initialpoints")
        Return (Nothing)
    End Function

    ''' <summary>
    ''' A header counts as reserved when it appears in the license-status, turning-ID or LMS-ID
    ''' arrays. AddColumn uses this to refuse those names.
    ''' </summary>
    Public Shared Function IsReservedHeader(HeaderName As String) As Boolean
        If ExistsInArray(LicenseStatusArray, HeaderName) _
       OrElse ExistsInArray(TurningIdArray, HeaderName) _
       OrElse ExistsInArray(LmsIdArray, HeaderName) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Add a group column to the participant grid
    ''' </summary>
    ''' <returns>True if successful, False otherwise</returns>
    Private Function AddGroup() As Boolean

        ' A group whose name maps to any standard header is refused, so a demographic column never
        ' takes a standard column's name.
        Dim oForm As New frmGroups
        oForm.Text = My.Resources.Localization.AddDemographic
        oForm.ShowDialog(Me)
        If oForm.DialogResult = DialogResult.OK Then
            RemoveControlChars(oForm.HeaderName)
            Dim sStandardHeader As String
            sStandardHeader = FindStandardName(oForm.HeaderName)
            If sStandardHeader IsNot Nothing Then
                TTMsgBox.ShowForm(My.Resources.Localization.NonDemographicHeaderMessage, MsgBoxStyle.OkOnly, My.Resources.Localization.InvalidDemographicName)
                Return (False)
            End If
            ' AddComboBoxColumn returns -1 when no column was added, which is reported as an
            ' existing header.
            Dim iIndex As Integer = AddComboBoxColumn(oForm.HeaderName, oForm.Options, oForm.IsTeam)
            If iIndex <> -1 Then
                Return (True)
            Else
                TTMsgBox.ShowForm(My.Resources.Localization.HeaderExists, MsgBoxStyle.OkOnly, My.Resources.Localization.HeaderAlreadyExists)
                Return (False)
            End If
        Else
            Return (False)
        End If
    End Function
    ''' <summary>
    ''' Edit the group column selected,
    ''' </summary>
    Private Sub EditGroup()

        ' The first selected cell's column must be a combo-box column carrying a ColumnInfo tag.
        ' DirectCast throws InvalidCastException for any other column type.
        Dim oForm As New frmGroups

        If TtDataGridView1.SelectedCells.Count <= 0 Then
            Exit Sub
        End If
        Dim iIndex As Integer = TtDataGridView1.SelectedCells(0).ColumnIndex
        Dim col As DataGridViewComboBoxColumn = DirectCast(TtDataGridView1.Columns(iIndex), DataGridViewComboBoxColumn)
        Dim lInfo As ColumnInfo = DirectCast(TtDataGridView1.Columns(iIndex).Tag, ColumnInfo)
        ' The dialog is filled from the tag. CheckIfExists is set to False so the dialog does not
        ' reject the column's own current name.
        oForm.HeaderName = lInfo.HeaderName
        oForm.IsTeam = lInfo.IsTeam
        oForm.Options = lInfo.Choices
        oForm.CheckIfExists = False
        oForm.Text = My.Resources.Localization.EditDemographic
        oForm.ShowDialog(Me)
        If oForm.DialogResult = DialogResult.OK Then
            lInfo.HeaderName = oForm.HeaderName
            RemoveControlChars(lInfo.HeaderName)
            If FindStandardName(lInfo.HeaderName) IsNot Nothing Then
                TTMsgBox.ShowForm(My.Resources.Localization.NonDemographicHeaderMessage, MsgBoxStyle.OkOnly, My.Resources.Localization.InvalidDemographicName)
                Exit Sub
            End If

            ' If "COLGroupName" exists, or another column is already named "GRPGroupName", display a warning and do not apply the changes.
            If (Me.TtDataGridView1.Columns.Contains("COL" + lInfo.HeaderName.ToUpper()) OrElse (Me.TtDataGridView1.Columns.Contains("GRP" + lInfo.HeaderName.ToUpper()) AndAlso (Me.TtDataGridView1.Columns.Item("GRP" + lInfo.HeaderName.ToUpper()).Index <> iIndex))) Then
                ' Example: renaming to "Age" fails when COLAGE exists, or when GRPAGE belongs to a
                ' different column. Keeping the current name passes, because GRPAGE then has the
                ' index iIndex.
                TTMsgBox.ShowForm(My.Resources.Localization.HeaderExists, MsgBoxStyle.OkOnly, My.Resources.Localization.HeaderAlreadyExists)
                Return
            End If

            ' The team flag and choices are copied only after every check has passed, and the tag
            ' is then stored back on the column.
            lInfo.IsTeam = oForm.IsTeam
            lInfo.Choices = oForm.Options

            TtDataGridView1.Columns(iIndex).Tag = lInfo
            'If the group is a team, update the header name to include "Team:"
            If lInfo.IsTeam Then
                col.HeaderText = DisplayString(My.Resources.Localization.TeamDescriptor, lInfo.HeaderName)
            Else
                col.HeaderText = lInfo.HeaderName

            End If
            ' The item list is rebuilt with a blank first entry so a cell can stay empty.
            col.Items.Clear()
            col.Items.Add("")
            For count As Integer = 0 To lInfo.Choices.Count - 1
                col.Items.Add(lInfo.Choices(count))
            Next
            ' Any cell whose value is no longer an exact match among the new choices is reset to
            ' an empty string, so no cell keeps a value missing from the dropdown.
            For iCellCounter As Integer = 0 To Me.TtDataGridView1.Rows.Count - 1
                Dim displayvalue As String = CStr(Me.TtDataGridView1.Rows(iCellCounter).Cells(iIndex).Value)
                If Not lInfo.Choices.Contains(displayvalue) Then
                    Me.TtDataGridView1.Rows(iCellCounter).Cells(iIndex).Value = String.Empty
                End If
            Next

            ' The list is marked dirty only when the edit was actually applied.
            _bDirty = True
        End If
    End Sub

#End Region


End Class
