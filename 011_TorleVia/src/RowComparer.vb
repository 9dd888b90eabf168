''' <summary>
''' Orders DataGridView rows for a custom sort by comparing, as strings, the Tag values of one
''' column's cells; the direction is fixed at construction. ColumnIndex must be set before sorting,
''' and while it is negative or 7 every pair compares equal.
''' </summary>
Public Class RowComparer
    Implements IComparer
    Private sortOrderModifier As Integer = 1
    Private iColumnIndex As Integer = -1

    Public Sub New(ByVal sortOrder As SortOrder)

        ' A sortOrder of None leaves the modifier at 1, so it sorts like Ascending.
        If sortOrder = Windows.Forms.SortOrder.Descending Then
            sortOrderModifier = -1
        ElseIf sortOrder = Windows.Forms.SortOrder.Ascending Then
            sortOrderModifier = 1
        End If

    End Sub

    Public Property ColumnIndex() As Integer
        Get
            Return iColumnIndex
        End Get
        Set(ByVal value As Integer)
            iColumnIndex = value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements Collections.IComparer.Compare

        Dim compareResult As Integer

        If iColumnIndex = 7 Then
            Return compareResult
        ElseIf iColumnIndex < 0 Then
            Return compareResult
        End If

        Dim row1 As DataGridViewRow = CType(x, DataGridViewRow)
        Dim row2 As DataGridViewRow = CType(y, DataGridViewRow)

        ' Tags are compared, not displayed text, and a Tag that is not a String makes CType throw;
        ' with Descending, "a" against "b" gives a negative result that -1 turns positive, putting
        ' "b" first.
        compareResult = String.Compare(CType(row1.Cells(iColumnIndex).Tag, String), CType(row2.Cells(iColumnIndex).Tag, String))

        Return compareResult * sortOrderModifier

    End Function

End Class
