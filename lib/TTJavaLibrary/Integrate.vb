' The report window's CSV export steps: the report's HTML tables become an .xls workbook beside
' the HTML file, and that workbook's first sheet becomes a .csv beside it (NPOI, no Java).
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Partial Public Class JavaLibrary

    ''' <summary>Writes the tables of the HTML file as one sheet of an .xls of the same name; text
    ''' outside tables becomes a row of its own. Returns the workbook's path.</summary>
    Public Shared Function IntegrateGraph(htmlPath As String) As String
        ' Drops head, style and script elements and HTML comments together with their content. The
        ' \1 backreference ends each element at the first closing tag of the same name.
        Dim html = Regex.Replace(File.ReadAllText(htmlPath), "<(head|style|script)\b[\s\S]*?</\1>|<!--[\s\S]*?-->", "", RegexOptions.IgnoreCase)
        Dim rows As New List(Of List(Of String))
        ' open holds the rows being built, innermost last. nested holds, for each open row,
        ' whether another row opened inside it, which happens with a table inside a cell.
        Dim open As New Stack(Of List(Of String)), nested As New Stack(Of Boolean)
        Dim cell As StringBuilder = Nothing, span As Integer = 1
        Dim loose As New StringBuilder
        ' Each match is a structural tag with its closing slash, name and attributes captured, any
        ' other tag, or a run of text.
        For Each m As Match In Regex.Matches(html, "<(/?)(tr|td|th|br|p|div)\b([^>]*)>|<[^>]*>|[^<]+", RegexOptions.IgnoreCase)
            Dim tag = m.Groups(2).Value.ToLower(), closing = m.Groups(1).Value = "/"
            If Not m.Value.StartsWith("<") Then
                Dim t = System.Net.WebUtility.HtmlDecode(m.Value)
                ' Text goes into the current cell or, when no row is open, into the loose text.
                ' Text inside a row but outside any cell is dropped.
                If cell IsNot Nothing Then cell.Append(t) Else If open.Count = 0 Then loose.Append(t)
                Continue For
            End If
            ' Tags other than tr, td, th, br, p and div have an empty name group and are ignored.
            If tag = "" Then Continue For
            If tag = "br" OrElse tag = "p" OrElse tag = "div" OrElse tag = "tr" Then
                ' Inside a cell, br, p and div only add a space. Outside a cell they, like tr,
                ' flush the pending loose text as a row of its own.
                If cell IsNot Nothing AndAlso tag <> "tr" Then cell.Append(" ") : Continue For
                AddLoose(rows, loose)
            End If
            ' Any td, th or tr tag, opening or closing, ends the cell being built. A cell left
            ' unclosed in the HTML therefore still ends at the next cell or row.
            If (tag = "td" OrElse tag = "th" OrElse tag = "tr") AndAlso cell IsNot Nothing AndAlso open.Count > 0 Then
                EndCell(open.Peek(), cell, span) : cell = Nothing
            End If
            If tag = "tr" AndAlso Not closing Then
                ' The enclosing row is marked as holding a nested row, so on its close it is
                ' discarded. Its cell text up to the inner table was already ended into it and is
                ' not written, while the inner rows are.
                If nested.Count > 0 Then nested.Pop() : nested.Push(True)
                open.Push(New List(Of String)) : nested.Push(False)
            ElseIf tag = "tr" AndAlso open.Count > 0 Then
                Dim row = open.Pop()
                ' A closing tr with no open row is ignored. A row marked as nested is popped
                ' without being written.
                If Not nested.Pop() Then rows.Add(row)
            ElseIf (tag = "td" OrElse tag = "th") AndAlso Not closing AndAlso open.Count > 0 Then
                cell = New StringBuilder
                Dim sm = Regex.Match(m.Groups(3).Value, "colspan\s*=\s*['""]?(\d+)", RegexOptions.IgnoreCase)
                ' A colspan of 3 yields the cell plus two empty cells in EndCell, which keeps
                ' later columns aligned.
                span = If(sm.Success, CInt(sm.Groups(1).Value), 1)
            End If
        Next
        ' Flushes text that follows the last table.
        AddLoose(rows, loose)

        Dim xlsPath = Path.ChangeExtension(htmlPath, ".xls")
        Dim wb As New HSSFWorkbook()
        ' Sheet names cannot contain []:*?/\ and are limited to 31 characters, so the file name is
        ' adjusted to fit both rules.
        Dim sheet = wb.CreateSheet(Left(Regex.Replace(Path.GetFileNameWithoutExtension(htmlPath), "[\[\]:*?/\\]", "_"), 31))
        For r = 0 To rows.Count - 1
            Dim xr = sheet.CreateRow(r)
            For c = 0 To rows(r).Count - 1
                Dim v = rows(r)(c), d As Double
                ' Parsed with invariant culture and Float style, so "3.5" and "-1e3" become
                ' numbers, while "1,234" and "12%" stay text.
                If Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
                    xr.CreateCell(c).SetCellValue(d)
                ElseIf v <> "" Then
                    xr.CreateCell(c).SetCellValue(v)
                End If
            Next
        Next
        Using fs As New FileStream(xlsPath, FileMode.Create)
            wb.Write(fs)
        End Using
        RaiseEvent LogAction("Workbook of " & rows.Count & " row(s) written: " & xlsPath)
        Return xlsPath
    End Function

    ''' <summary>Writes the first sheet of the .xls as a .csv of the same name. Returns its path.</summary>
    Public Shared Function IntegrateCSV(xlsPath As String) As String
        Dim csvPath = Path.ChangeExtension(xlsPath, ".csv")
        ' Invariant formatting keeps decimal points as periods, so numbers do not collide with the
        ' comma delimiter.
        Dim fmt As New DataFormatter(Globalization.CultureInfo.InvariantCulture)
        ' The True argument makes the encoder write a UTF-8 byte order mark at the start of the
        ' CSV.
        Using fs As New FileStream(xlsPath, FileMode.Open, FileAccess.Read), w As New StreamWriter(csvPath, False, New UTF8Encoding(True))
            Dim sheet = New HSSFWorkbook(fs).GetSheetAt(0)
            ' LastRowNum is the zero-based index of the last row. Rows that were never created
            ' still produce an empty line, so line positions match row positions.
            For r = 0 To sheet.LastRowNum
                Dim xr = sheet.GetRow(r)
                Dim fields As New List(Of String)
                If xr IsNot Nothing Then
                    ' LastCellNum is one past the last cell. Gaps come back from GetCell as
                    ' Nothing and are formatted as empty fields.
                    For c = 0 To xr.LastCellNum - 1
                        Dim v = fmt.FormatCellValue(xr.GetCell(c))
                        ' Fields containing a comma, quote or line break are quoted, with inner
                        ' quotes doubled. For example, He said "hi", becomes "He said ""hi"",".
                        fields.Add(If(v.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & v.Replace("""", """""") & """", v))
                    Next
                End If
                w.WriteLine(String.Join(",", fields))
            Next
        End Using
        Return csvPath
    End Function

    Private Shared Sub EndCell(row As List(Of String), cell As StringBuilder, span As Integer)
        row.Add(Regex.Replace(cell.ToString(), "\s+", " ").Trim())
        ' A span of 1 or less adds nothing, so only the extra columns of a colspan are filled.
        For i = 2 To span
            row.Add("")
        Next
    End Sub

    Private Shared Sub AddLoose(rows As List(Of List(Of String)), loose As StringBuilder)
        ' Whitespace is collapsed the same way cells are, and text that is only whitespace adds no
        ' row.
        Dim t = Regex.Replace(loose.ToString(), "\s+", " ").Trim()
        If t <> "" Then rows.Add(New List(Of String) From {t})
        loose.Clear()
    End Sub
End Class
