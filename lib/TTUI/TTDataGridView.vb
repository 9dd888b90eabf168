''' <summary>
''' A DataGridView whose rows can be moved: MoveRow shifts a row up or down, and with
''' AllowRowDragging the user drags a row to a new place. SuppressHasDuplicateIDsColumnCheck is a
''' flag that the grid's owner sets while it fills the grid, to skip its duplicate-ID check.
''' </summary>
Public Class TTDataGridView
    Inherits DataGridView

    Public Property AllowRowDragging As Boolean
    Public Property SuppressHasDuplicateIDsColumnCheck As Boolean

    Private _dragRow As Integer = -1

    Public Sub New()
        DoubleBuffered = True
    End Sub

    ''' <summary>Moves the row by displacement places (negative: up), within the grid; keeps it selected.</summary>
    Public Sub MoveRow(row As DataGridViewRow, displacement As Integer)
        If row Is Nothing OrElse row.DataGridView IsNot Me OrElse row.IsNewRow Then Return
        Dim last As Integer = Rows.Count - 1 - If(AllowUserToAddRows, 1, 0)
        Dim target As Integer = Math.Max(0, Math.Min(last, row.Index + displacement))
        If target = row.Index Then Return
        If DataSource IsNot Nothing Then
            Dim bs = TryCast(DataSource, BindingSource)
            Dim list As IList = If(bs IsNot Nothing, bs.List, TryCast(DataSource, IList))
            If list Is Nothing Then Return
            Dim item As Object = list(row.Index)
            list.RemoveAt(row.Index) : list.Insert(target, item)
            If bs IsNot Nothing Then bs.ResetBindings(False)
        Else
            Rows.Remove(row) : Rows.Insert(target, row)
        End If
        ClearSelection()
        Rows(target).Selected = True
        If Rows(target).Cells.Count > 0 Then
            Dim col = Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) c.Visible)
            If col IsNot Nothing Then CurrentCell = Rows(target).Cells(col.Index)
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        _dragRow = If(AllowRowDragging AndAlso e.Button = MouseButtons.Left, HitTest(e.X, e.Y).RowIndex, -1)
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _dragRow >= 0 AndAlso e.Button = MouseButtons.Left Then
            DoDragDrop(Rows(_dragRow), DragDropEffects.Move)
            _dragRow = -1
        End If
    End Sub

    Protected Overrides Sub OnDragOver(e As DragEventArgs)
        MyBase.OnDragOver(e)
        If AllowRowDragging AndAlso e.Data.GetDataPresent(GetType(DataGridViewRow)) Then e.Effect = DragDropEffects.Move
    End Sub

    Protected Overrides Sub OnDragDrop(e As DragEventArgs)
        MyBase.OnDragDrop(e)
        If Not AllowRowDragging OrElse Not e.Data.GetDataPresent(GetType(DataGridViewRow)) Then Return
        Dim row = DirectCast(e.Data.GetData(GetType(DataGridViewRow)), DataGridViewRow)
        Dim p As Point = PointToClient(New Point(e.X, e.Y))
        Dim target As Integer = HitTest(p.X, p.Y).RowIndex
        If target >= 0 Then MoveRow(row, target - row.Index)
    End Sub
End Class
