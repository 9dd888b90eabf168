Imports System.Drawing.Printing

''' <summary>Prints a grid's visible columns and rows under a header line, over as many pages as it needs.</summary>
Public Class DataGridPrinter
    Private ReadOnly _grid As DataGridView
    Private ReadOnly _header As String
    Private _nextRow As Integer
    Private _page As Integer

    Public Sub New(grid As DataGridView, header As String)
        _grid = grid
        _header = header
    End Sub

    ''' <summary>Prints to the printer, or shows a print preview owned by owner.</summary>
    Public Sub Print(action As PrintAction, owner As IWin32Window)
        Using doc As New PrintDocument
            doc.DefaultPageSettings.Landscape = frmPrintList.Landscape
            AddHandler doc.BeginPrint, AddressOf BeginPrint
            AddHandler doc.PrintPage, AddressOf PrintPage
            If action = PrintAction.PrintToPreview Then
                Using dlg As New PrintPreviewDialog With {.Document = doc}
                    dlg.ShowDialog(owner)
                End Using
            Else
                doc.Print()
            End If
        End Using
    End Sub

    ''' <summary>Each run of the document (the preview, then its Print button) starts at the first row.</summary>
    Private Sub BeginPrint(sender As Object, e As PrintEventArgs)
        _nextRow = 0
        _page = 0
    End Sub

    Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim cols = _grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
        Dim area = e.MarginBounds
        Dim colWidth = If(cols.Count = 0, area.Width, area.Width \ cols.Count)
        ' One line a cell, cut with an ellipsis; NoClip because Mono's printer graphics drops clipped text.
        Using f As New Font("Arial", 9), bold As New Font("Arial", 9, FontStyle.Bold), cell As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip) With {.Trimming = StringTrimming.EllipsisCharacter}
            Dim lineHeight = CInt(bold.GetHeight(e.Graphics)) + 4
            Dim y = area.Top
            _page += 1
            e.Graphics.DrawString(_header & "  (" & _page & ")", bold, Brushes.Black, area.Left, y)
            y += lineHeight * 2
            For i = 0 To cols.Count - 1
                e.Graphics.DrawString(cols(i).HeaderText, bold, Brushes.Black, New RectangleF(area.Left + i * colWidth, y, colWidth, lineHeight), cell)
            Next
            y += lineHeight
            While _nextRow < _grid.Rows.Count AndAlso y + lineHeight <= area.Bottom
                Dim row = _grid.Rows(_nextRow)
                If Not row.IsNewRow Then
                    For i = 0 To cols.Count - 1
                        e.Graphics.DrawString(Convert.ToString(row.Cells(cols(i).Index).Value), f, Brushes.Black, New RectangleF(area.Left + i * colWidth, y, colWidth, lineHeight), cell)
                    Next
                    y += lineHeight
                End If
                _nextRow += 1
            End While
        End Using
        e.HasMorePages = _nextRow < _grid.Rows.Count
    End Sub
End Class
