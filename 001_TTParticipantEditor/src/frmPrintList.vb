' Lets the user pick which columns of a given DataGridView to print, then prints or previews them.
' The constructor fills a checkable list from the grid's columns whose Tag reports isHidden False,
' and stores each column's Name in the list item's Tag. On Print or Preview, ReturnGridForPrinting
' builds a separate grid holding only the checked columns plus a leading row-number column, and
' BuildHeader supplies the title text; both are handed to DataGridPrinter. The bUpdateCheckboxes
' flag keeps the check-all box and the item checks in step without their handlers re-triggering
' each other.
Imports System.Drawing.Printing

Public Class frmPrintList

    ''' <summary>
    ''' Per-column settings of the kind read from a column's Tag; only isHidden is tested in this
    ''' form.
    ''' </summary>
    Private Class ColumnInfo
        Public isReadOnly As Boolean
        Public isHidden As Boolean
    End Class

    Private mPListGrid As DataGridView
    Private mGridPrinter As DataGridPrinter
    Private mListName As String
    Private mListCreationDate As Date
    ''' <summary>
    ''' Shared and public, so other code can read the chosen orientation without holding this form
    ''' instance.
    ''' </summary>
    Public Shared Landscape As Boolean
    ''' <summary>
    ''' While False, both checkbox handlers do nothing, so a programmatic change of checks cannot
    ''' cascade back into the other handler.
    ''' </summary>
    Private bUpdateCheckboxes As Boolean

    Public Sub New(ByVal grid As DataGridView, ByVal listName As String, Optional ByVal listCreationDate As Date = Nothing)
        mPListGrid = grid
        mListName = listName
        ' An omitted date stays Nothing, i.e. the Date default, which makes BuildHeader leave out
        ' the creation part.
        mListCreationDate = listCreationDate
        InitializeComponent()
        ' The combo must be filled before SelectedIndex is set to 0, since an empty combo has no
        ' index 0; setting it raises SelectedIndexChanged, which sets Landscape to False.
        SetFormText()
        cboPageOrientation.SelectedIndex = 0
        FillList()
    End Sub

    Sub SetFormText()
        cboPageOrientation.Items.Add(My.Resources.Localization.PrintLayoutPortrait)
        cboPageOrientation.Items.Add(My.Resources.Localization.PrintLayoutLandscape)
    End Sub

    Sub FillList()

        Dim oColumnTag As Object
        Dim item As Integer = 0
        Dim m As Integer

        lvPListFields.BeginUpdate()

        Dim oItems() As ListViewItem = New ListViewItem() {}

        For m = 0 To mPListGrid.ColumnCount - 1
            oColumnTag = mPListGrid.Columns(m).Tag
            ' isHidden is read late-bound from the Tag; columns without a Tag are never listed or
            ' printed.
            If oColumnTag IsNot Nothing AndAlso oColumnTag.isHidden = False Then
                ReDim Preserve oItems(item)
                oItems(item) = New ListViewItem(mPListGrid.Columns(m).HeaderText)
                ' The column Name kept here is what ReturnGridForPrinting later uses to remove an
                ' unchecked column.
                oItems(item).Tag = mPListGrid.Columns(m).Name
                item += 1
            End If
        Next

        lvPListFields.Items.AddRange(oItems)
        lvPListFields.EndUpdate()

    End Sub

    Private Function ReturnGridForPrinting() As DataGridView

        Dim oPrintGrid As New DataGridView
        Dim dc() As DataGridViewColumn = Nothing
        Dim oColumnTag As Object
        ' Rows are snapshotted into an array so values can be read by position m and by column
        ' name.
        Dim dr(mPListGrid.Rows.Count - 1) As DataGridViewRow
        mPListGrid.Rows.CopyTo(dr, 0)
        Dim m, i As Integer

        For m = 0 To mPListGrid.Columns.Count - 1
            oColumnTag = mPListGrid.Columns(m).Tag
            If oColumnTag IsNot Nothing AndAlso oColumnTag.isHidden = False Then
                ReDim Preserve dc(i)
                ' Checkbox columns stay checkbox columns; every other column type is printed as
                ' plain text.
                If mPListGrid.Columns(m).GetType Is GetType(DataGridViewTextBoxColumn) Then
                    dc(i) = New DataGridViewTextBoxColumn
                ElseIf mPListGrid.Columns(m).GetType Is GetType(DataGridViewCheckBoxColumn) Then
                    dc(i) = New DataGridViewCheckBoxColumn
                Else
                    dc(i) = New DataGridViewTextBoxColumn
                End If
                dc(i).HeaderText = mPListGrid.Columns(m).HeaderText
                dc(i).Name = mPListGrid.Columns(m).Name
                i += 1
            End If
        Next

        oPrintGrid.Columns.AddRange(dc)
        If dr.Length > 1 Then
            oPrintGrid.Rows.Add(dr.Length - 1)
        End If

        ' Values are copied before unchecked columns are removed, because index i matches dc only
        ' while oPrintGrid still has every visible column.
        For m = 0 To dr.Length - 1
            For i = 0 To dc.Length - 1
                ' Source cells are looked up by column name, so the source grid's column order
                ' does not matter.
                oPrintGrid.Rows(m).Cells(i).Value = dr(m).Cells(dc(i).Name).Value
            Next
        Next

        'remove unchecked columns from the grid
        For m = 0 To lvPListFields.Items.Count - 1
            If Not lvPListFields.Items(m).Checked Then
                ' Removal is by the Name stored in the list item's Tag, which matches the Name
                ' given to the new column.
                oPrintGrid.Columns.Remove(lvPListFields.Items(m).Tag.ToString)
            End If
        Next

        'add the row index to the grid
        If oPrintGrid.RowCount > 0 Then
            ' The inserted column has no header text; with three rows its cells read "1", "2" and
            ' "3", and it shifts every other column one place right.
            oPrintGrid.Columns.Insert(0, New DataGridViewTextBoxColumn)
            For m = 0 To dr.Length - 1
                oPrintGrid.Rows(m).Cells(0).Value = (m + 1).ToString
            Next
        End If

        Return oPrintGrid
    End Function

    Private Function BuildHeader() As String

        Dim ret As String = mListName

        ' With a list named "A", the result reads "A, " plus the localized created text and date,
        ' then ", " plus the localized printed text with the current time.
        If mListCreationDate <> Nothing Then
            ret &= ", " & Common.DisplayString(My.Resources.Localization.CreateX, mListCreationDate.ToShortDateString & " " & mListCreationDate.ToShortTimeString)
        End If

        ret &= ", " & Common.DisplayString(My.Resources.Localization.PrintedX, Now.ToShortDateString & " " & Now.ToShortTimeString)

        Return ret
    End Function

    Private Sub frmPrintList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Checks are set with the guard off so neither handler fires during initial setup.
        bUpdateCheckboxes = False
        checkBoxCheckAll.Checked = True
        For Each item As System.Windows.Forms.ListViewItem In lvPListFields.Items
            item.Checked = True
        Next
        bUpdateCheckboxes = True
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' A fresh printer and print grid are built on each click, so checks changed since the last
        ' print take effect.
        mGridPrinter = New DataGridPrinter(ReturnGridForPrinting, BuildHeader)
        mGridPrinter.Print(PrintAction.PrintToPrinter, Nothing)
        mGridPrinter = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview is only attempted when at least one printer is installed; otherwise a localized
        ' error message is shown.
        If PrinterSettings.InstalledPrinters.Count = 0 Then
            MsgBox(My.Resources.Localization.NoPrinters, , My.Resources.Localization.ErrorMsg)
        Else
            mGridPrinter = New DataGridPrinter(ReturnGridForPrinting, BuildHeader)
            mGridPrinter.Print(PrintAction.PrintToPreview, Me)
            mGridPrinter = Nothing
        End If
    End Sub

    Private Sub cboPageOrientation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPageOrientation.SelectedIndexChanged
        ' Index 0 is the portrait entry added first in SetFormText; any other index means
        ' landscape.
        If cboPageOrientation.SelectedIndex = 0 Then
            Landscape = False
        Else
            Landscape = True
        End If
    End Sub

    Private Sub checkBoxCheckAll_CheckedChanged(sender As Object, e As EventArgs) Handles checkBoxCheckAll.CheckedChanged
        ' The guard is dropped while items are updated so each ItemChecked event skips its
        ' all-checked scan.
        If bUpdateCheckboxes Then
            bUpdateCheckboxes = False
            For i = 0 To lvPListFields.Items.Count - 1
                lvPListFields.Items(i).Checked = checkBoxCheckAll.Checked
            Next
            bUpdateCheckboxes = True
        End If
    End Sub

    Private Sub lvPListFields_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvPListFields.ItemChecked
        If bUpdateCheckboxes Then
            bUpdateCheckboxes = False
            ' The check-all box ends up checked only if no item is unchecked; an empty list counts
            ' as all checked.
            Dim allChecked As Boolean = True
            For Each item As ListViewItem In lvPListFields.Items
                If Not item.Checked Then
                    allChecked = False
                    Exit For
                End If
            Next
            checkBoxCheckAll.Checked = allChecked
            bUpdateCheckboxes = True
        End If
    End Sub

End Class
