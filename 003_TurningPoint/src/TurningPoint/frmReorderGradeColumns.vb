' Shows a course's sessions in a grid, lets the user move one selected row up or down, and on save
' hands the grid's row order back to the course as a list of session GUIDs. LoadCourse must run
' before the grid has rows, and each row carries its session in Tag so the final order can be read
' back.
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository

Namespace TurningPoint
Public Class frmReorderGradeColumns

    Private _course As TTCourse = Nothing

    Public Sub New()
        InitializeComponent()

        ' Keeps the designer's columns, so Rows.Add fills them by position: name first, then
        ' creation date.
        dgvGradeColumns.AutoGenerateColumns = False
    End Sub

    Private Sub frmReorderGradeColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateReorderButtonsState()
    End Sub

    Public Sub LoadCourse(course As TTCourse)
        _course = course
        PopulateGradeColumnsGrid()
    End Sub

    Private Sub PopulateGradeColumnsGrid()
        dgvGradeColumns.Rows.Clear()
        For Each session As TTSessionMetaData In _course.Sessions
            dgvGradeColumns.Rows.Add(session.Name, session.DateCreated)
            ' The session goes in Tag so that saving recovers it from whichever position the row
            ' ends up in.
            dgvGradeColumns.Rows(dgvGradeColumns.RowCount - 1).Tag = session
        Next ' session
    End Sub

    Private Sub UpdateReorderButtonsState()
        ' Enable/disable up/down buttons
        If 1 = dgvGradeColumns.SelectedRows.Count Then
            ' If selected row is not the first one, enable the up button
            If 0 < dgvGradeColumns.SelectedRows.Item(0).Index Then
                btnUp.Enabled = True
            Else
                btnUp.Enabled = False
            End If

            ' If selected row is not the last one, enable the down button
            If dgvGradeColumns.SelectedRows.Item(0).Index < dgvGradeColumns.RowCount - 1 Then
                btnDown.Enabled = True
            Else
                btnDown.Enabled = False
            End If
        Else
            btnUp.Enabled = False
            btnDown.Enabled = False
        End If
    End Sub

    Private Sub dgvGradeColumns_SelectionChanged(sender As Object, e As EventArgs) Handles dgvGradeColumns.SelectionChanged
        UpdateReorderButtonsState()
    End Sub

    ''' <summary>
    ''' Sorting can change the selected row's index, so the button states are recomputed.
    ''' </summary>
    Private Sub dgvGradeColumns_Sorted(sender As Object, e As EventArgs) Handles dgvGradeColumns.Sorted
        UpdateReorderButtonsState()
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        ' Up is only enabled when exactly one row is selected, so Item(0) exists here.
        MoveGradeEntryRow(dgvGradeColumns.SelectedRows.Item(0), -1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        MoveGradeEntryRow(dgvGradeColumns.SelectedRows.Item(0), 1)
    End Sub

    Private Sub MoveGradeEntryRow(ByVal row As DataGridViewRow, ByVal displacement As Integer)
        dgvGradeColumns.MoveRow(row, displacement)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Not IsNothing(_course) Then
            Dim reorderedSessionGUIDs As New List(Of Guid)
            Dim row As DataGridViewRow = Nothing
            Dim session As TTSessionMetaData = Nothing

            ' Rows are read in their current display order, and that order becomes the course's
            ' new session order.
            For Each row In dgvGradeColumns.Rows
                session = CType(row.Tag, TTSessionMetaData)
                reorderedSessionGUIDs.Add(session.RepositoryGUID)
            Next

            _course.ReorderSessions(reorderedSessionGUIDs)
        End If

        ' OK is returned even when no course was loaded and nothing was reordered.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
