' Provides a find-and-replace dialog that works directly on a DataGridView passed in by the
' caller, along with two ArrayLists of earlier search and replacement texts. Load copies both
' lists into the combo boxes and starts with the replace controls hidden; the two tab buttons show
' or hide them through ToggleControls. Find Next and Replace step from the selected cell through
' FindOrReplaceValue and wrap to the top, while Find All and Replace All scan every cell in one
' pass. Each button adds new text to its combo box and to the shared list, so the caller sees the
' longer history. Replacing only touches columns whose Tag object reports isReadOnly and isHidden
' as False.
Imports System.Windows.Forms


Public Class frmFind
    ''' <summary>
    ''' The grid being searched; the constructor replaces this new instance with the caller's grid,
    ''' so every search acts on the caller's cells.
    ''' </summary>
    Dim PLGridView As New DataGridView
    ''' <summary>
    ''' After construction these hold the caller's own ArrayList objects, because assigning a
    ''' reference-type variable does not copy the list.
    ''' </summary>
    Private m_SearchList As New ArrayList
    Private m_ReplaceList As New ArrayList

    ''' <summary>
    ''' Both lists arrive as references to ArrayList objects whether the parameter says ByRef or
    ''' ByVal, so entries added by the buttons land in the caller's lists.
    ''' </summary>
    Public Sub New(ByRef Grid As DataGridView, ByRef SearchList As ArrayList, ByVal ReplaceList As ArrayList)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_SearchList = SearchList
        m_ReplaceList = ReplaceList
        PLGridView = Grid

    End Sub

    Private Sub frmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboFind.Focus()
        Dim iSearch As Integer = 0
        ' Entries are added in list order, so the combo box shows them in the same sequence as the
        ' shared list.
        If m_SearchList.Count > 0 Then
            For iSearch = 0 To m_SearchList.Count - 1
                cboFind.Items.Add(m_SearchList(iSearch))
            Next

        End If

        If m_ReplaceList.Count > 0 Then
            For iSearch = 0 To m_ReplaceList.Count - 1
                cboReplace.Items.Add(m_ReplaceList(iSearch))
            Next
        End If
        ' Opens in find-only mode; the replace controls stay hidden until the replace tab button
        ' is pressed.
        ToggleControls(False)
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        If PLGridView.Rows.Count >= 1 Then
            If cboFind.Text <> String.Empty Then
                Me.FindOrReplaceValue(cboFind.Text, False)
                ' Contains compares exactly against the combo items, so "Smith" and "smith" are
                ' remembered as two separate entries.
                If cboFind.Items.Contains(cboFind.Text) = False Then
                    cboFind.Items.Add(cboFind.Text)
                    m_SearchList.Add(cboFind.Text)
                End If
            End If
        End If

    End Sub

    Private Sub btnFindAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindAll.Click
        If PLGridView.Rows.Count >= 1 Then
            If cboFind.Text <> String.Empty Then
                Dim rowCtr As Integer = 0
                Dim colCtr As Integer = 0
                For rowCtr = 0 To PLGridView.RowCount - 1
                    For colCtr = 0 To PLGridView.ColumnCount - 1
                        ' A cell is selected when its text contains the search text, ignoring
                        ' case, so "jo" selects both "John" and "Major". Checkbox cells and empty
                        ' cells never match, and every other cell is deselected, which leaves only
                        ' the matches selected.
                        If (PLGridView(colCtr, rowCtr).GetType IsNot GetType(DataGridViewCheckBoxCell)) AndAlso PLGridView(colCtr, rowCtr).Value <> String.Empty AndAlso (PLGridView(colCtr, rowCtr).Value.ToString.ToUpper.Contains(cboFind.Text.ToUpper)) Then
                            PLGridView(colCtr, rowCtr).Selected = True
                        Else
                            PLGridView(colCtr, rowCtr).Selected = False
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    Private Sub btnReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        If PLGridView.Rows.Count >= 1 Then
            If cboFind.Text <> String.Empty Then
                ' Replace needs both texts to be non-empty. With an empty replacement the button
                ' does nothing, so it cannot be used to delete the matched part.
                If cboReplace.Text <> String.Empty Then
                    Me.FindOrReplaceValue(cboFind.Text, True)
                    If cboFind.Items.Contains(cboFind.Text) = False Then
                        cboFind.Items.Add(cboFind.Text)
                        m_SearchList.Add(cboFind.Text)
                    End If
                    If cboReplace.Items.Contains(cboReplace.Text) = False Then
                        cboReplace.Items.Add(cboReplace.Text)
                        m_ReplaceList.Add(cboReplace.Text)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        If PLGridView.Rows.Count >= 1 Then
            If cboFind.Text <> String.Empty Then
                If cboReplace.Text <> String.Empty Then
                    Dim rowCtr As Integer = 0
                    Dim colCtr As Integer = 0
                    Dim col As Object
                    For rowCtr = 0 To PLGridView.RowCount - 1
                        For colCtr = 0 To PLGridView.ColumnCount - 1
                            ' Tag is read late-bound. A column with no Tag, or whose Tag reports
                            ' read-only or hidden, is skipped, so its cells keep their text.
                            col = PLGridView.Columns(colCtr).Tag
                            If col IsNot Nothing AndAlso col.isReadOnly = False AndAlso col.isHidden = False Then
                                If (PLGridView(colCtr, rowCtr).GetType IsNot GetType(DataGridViewCheckBoxCell)) AndAlso PLGridView(colCtr, rowCtr).Value <> String.Empty AndAlso (PLGridView(colCtr, rowCtr).Value.ToString.ToUpper.Contains(cboFind.Text.ToUpper)) Then
                                    ' Replace with start 1, count -1 and CompareMethod.Text swaps
                                    ' every occurrence and ignores case. For example, "ann-ANN"
                                    ' with find "ann" and replacement "Jo" becomes "Jo-Jo".
                                    PLGridView(colCtr, rowCtr).Value = Replace(PLGridView(colCtr, rowCtr).Value.ToString, cboFind.Text, cboReplace.Text, 1, -1, CompareMethod.Text)
                                End If
                            End If
                        Next
                    Next
                    If cboFind.Items.Contains(cboFind.Text) = False Then
                        cboFind.Items.Add(cboFind.Text)
                        m_SearchList.Add(cboFind.Text)
                    End If
                    If cboReplace.Items.Contains(cboReplace.Text) = False Then
                        cboReplace.Items.Add(cboReplace.Text)
                        m_ReplaceList.Add(cboReplace.Text)
                    End If
                End If
            End If
            ' Runs whenever the grid has rows, even when a text box was empty, and marks cell
            ' (0,0) as selected.
            PLGridView(0, 0).Selected = True
        End If
    End Sub

    Private Sub btnTabFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabFind.Click
        Me.ToggleControls(False)
    End Sub

    Private Sub btnTabReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabReplace.Click
        Me.ToggleControls(True)
    End Sub

    ''' <summary>
    ''' Moves the selection to the next cell containing sVal, ignoring case; when Replace is True it
    ''' first rewrites that cell if its column is editable and visible. With a selected cell it
    ''' scans forward to the end of the grid and then wraps to rows 0 through the start row; with
    ''' nothing selected it scans from cell (0,0). It stops at the first match in a visible column,
    ''' so each click handles one cell.
    ''' </summary>
    Private Sub FindOrReplaceValue(ByVal sVal As String, ByVal Replace As Boolean)
        Dim iStartRow As Integer
        Dim iStartColumn As Integer
        Dim iStartColumnHdr As Integer
        Dim rowCounter As Integer
        Dim colCounter As Integer
        Dim col As Object
        If PLGridView.SelectedCells.Count > 0 Then
            ' SelectedCells(0) is taken as the current position; when several cells are selected,
            ' this is whichever cell the grid lists first.
            iStartRow = PLGridView.SelectedCells(0).RowIndex
            iStartColumn = PLGridView.SelectedCells(0).ColumnIndex
            iStartColumnHdr = PLGridView.SelectedCells(0).ColumnIndex

            ' Switching the selection mode away and back clears the grid's current selection
            ' before the start cell is selected again; the same pair is repeated before each match
            ' is selected.
            PLGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            PLGridView.SelectionMode = DataGridViewSelectionMode.CellSelect

            PLGridView(iStartColumn, iStartRow).Selected = True
            For rowCounter = iStartRow To PLGridView.RowCount - 1
                ' Find skips the current cell so that repeated Find Next moves on, while Replace
                ' starts on it so that the match already found is the one replaced. For example,
                ' from column 2 of row 5, Find scans columns 3 onward and Replace scans from
                ' column 2.
                If Not Replace Then
                    iStartColumn = iStartColumn + 1
                End If
                For colCounter = iStartColumn To PLGridView.ColumnCount - 1
                    col = PLGridView.Columns(colCounter).Tag
                    If PLGridView(colCounter, rowCounter).GetType IsNot GetType(DataGridViewCheckBoxCell) AndAlso PLGridView(colCounter, rowCounter).Value <> String.Empty AndAlso (PLGridView(colCounter, rowCounter).Value.ToString.ToUpper.Contains(sVal.ToUpper)) Then

                        PLGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        PLGridView.SelectionMode = DataGridViewSelectionMode.CellSelect
                        If Replace AndAlso col IsNot Nothing AndAlso col.isReadOnly = False AndAlso col.isHidden = False Then
                            ' Replace, like Replace All, swaps only the matched part. For a cell
                            ' "Smith Jr" with find "smith" and replacement "Smyth", both give
                            ' "Smyth Jr". Strings is named because the Replace argument hides the function.
                            PLGridView(colCounter, rowCounter).Value = Strings.Replace(PLGridView(colCounter, rowCounter).Value.ToString, sVal, cboReplace.Text, 1, -1, CompareMethod.Text)
                        End If
                        ' A match in a column with no Tag, or in a hidden column, is not selected
                        ' and the scan goes on, even though the earlier selection has already been
                        ' cleared.
                        If col IsNot Nothing AndAlso col.isHidden = False Then
                            PLGridView(colCounter, rowCounter).Selected = True
                            ' Scrolls only when the row or column is off screen, and brings it to
                            ' the first displayed position.
                            If Not PLGridView.Rows(rowCounter).Displayed Then
                                PLGridView.FirstDisplayedScrollingRowIndex = rowCounter
                            End If
                            If Not PLGridView.Columns(colCounter).Displayed Then
                                PLGridView.FirstDisplayedScrollingColumnIndex = colCounter
                            End If
                            Exit Sub

                        End If
                    End If
                Next
                ' Later rows start at column 0. Replace uses 0 directly, while Find uses -1
                ' because the increment at the top of the row loop turns it into 0.
                iStartColumn = If(Replace, 0, -1)
            Next

            ' The wrap-around pass covers rows 0 through the start row inclusive, so the start row
            ' is scanned again from column 0. This pass is skipped when the start row is 0.
            If Not iStartRow <= 0 Then
                For rowCounter = 0 To iStartRow

                    For colCounter = 0 To PLGridView.ColumnCount - 1
                        col = PLGridView.Columns(colCounter).Tag

                        If PLGridView(colCounter, rowCounter).GetType IsNot GetType(DataGridViewCheckBoxCell) AndAlso PLGridView(colCounter, rowCounter).Value <> String.Empty AndAlso (PLGridView(colCounter, rowCounter).Value.ToString.ToUpper.Contains(sVal.ToUpper)) Then
                            PLGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                            PLGridView.SelectionMode = DataGridViewSelectionMode.CellSelect
                            If Replace AndAlso col IsNot Nothing AndAlso col.isReadOnly = False AndAlso col.isHidden = False Then
                                PLGridView(colCounter, rowCounter).Value = Strings.Replace(PLGridView(colCounter, rowCounter).Value.ToString, sVal, cboReplace.Text, 1, -1, CompareMethod.Text)
                            End If
                            If col IsNot Nothing AndAlso col.isHidden = False Then
                                PLGridView(colCounter, rowCounter).Selected = True
                                If Not PLGridView.Rows(rowCounter).Displayed Then
                                    PLGridView.FirstDisplayedScrollingRowIndex = rowCounter
                                End If
                                If Not PLGridView.Columns(colCounter).Displayed Then
                                    PLGridView.FirstDisplayedScrollingColumnIndex = colCounter
                                End If
                                Exit Sub

                            End If

                        End If
                    Next
                Next


            End If
        Else
            PLGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            PLGridView.SelectionMode = DataGridViewSelectionMode.CellSelect

            ' Without a selection, the search starts at the top-left cell.
            PLGridView(0, 0).Selected = True

            For rowCounter = 0 To PLGridView.RowCount - 1

                For colCounter = 0 To PLGridView.ColumnCount - 1
                    col = PLGridView.Columns(colCounter).Tag

                    ' This branch matches only when the whole cell text equals sVal, ignoring
                    ' case, and it checks the column type rather than the cell type. "Ann" matches
                    ' "ann" but not "Annie", and a replace sets the whole value to the replacement
                    ' text.
                    If PLGridView.Columns(colCounter).GetType IsNot GetType(DataGridViewCheckBoxColumn) AndAlso PLGridView(colCounter, rowCounter).Value <> String.Empty AndAlso PLGridView(colCounter, rowCounter).Value.ToString.ToUpper = sVal.ToUpper Then
                        PLGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        PLGridView.SelectionMode = DataGridViewSelectionMode.CellSelect
                        If Replace AndAlso col IsNot Nothing AndAlso col.isReadOnly = False AndAlso col.isHidden = False Then
                            PLGridView(colCounter, rowCounter).Value = cboReplace.Text
                        End If
                        If col IsNot Nothing AndAlso col.isHidden = False Then
                            PLGridView(colCounter, rowCounter).Selected = True
                            If Not PLGridView.Rows(rowCounter).Displayed Then
                                PLGridView.FirstDisplayedScrollingRowIndex = rowCounter
                            End If
                            If Not PLGridView.Columns(colCounter).Displayed Then
                                PLGridView.FirstDisplayedScrollingColumnIndex = colCounter
                            End If
                            Exit Sub
                        End If

                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' True shows the replace label, combo box and buttons and marks the replace tab button; False
    ''' hides them all. Layout is suspended so the visibility changes are applied in one layout pass
    ''' before the repaint.
    ''' </summary>
    Private Sub ToggleControls(ByVal bShowReplace As Boolean)
        Me.SuspendLayout()
        If bShowReplace Then
            lblReplace.Visible = True
            cboReplace.Visible = True
            btnReplace.Visible = True
            btnReplaceAll.Visible = True
            btnTabReplace.Selected = True
        Else
            lblReplace.Visible = False
            cboReplace.Visible = False
            btnReplace.Visible = False
            btnReplaceAll.Visible = False
            btnTabReplace.Selected = False
        End If
        Me.ResumeLayout()
        Me.Refresh()
    End Sub
End Class
