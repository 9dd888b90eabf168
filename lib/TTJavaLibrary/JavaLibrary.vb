' The report exports: the export data travels as Base64 JSON and ExportReport writes the
' workbook itself (one sheet a report) with the Open XML SDK; no Java runtime is needed.
Imports System.IO
Imports System.Text
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' The CSV steps in Integrate.vb are declared as a partial part of this same class and raise its
''' LogAction event.
''' </summary>
Public Class JavaLibrary

    Public Enum OutputFormat
        Excel = 0
        Macro = 1
    End Enum

    Public Delegate Sub LogActionEventHandler(description As String)
    Public Delegate Sub LogErrorEventHandler(description As String, body As String, ex As Exception)
    ''' <summary>
    ''' Shared events: a handler attached once receives events from every later export until it is
    ''' removed. Raising an event with no handler does nothing.
    ''' </summary>
    Public Shared Event LogAction As LogActionEventHandler
    Public Shared Event LogError As LogErrorEventHandler

    ''' <summary>A Java runtime is found: java on the PATH or in JAVA_HOME's bin folder.</summary>
    Public Shared Function IsJavaInstalled() As Boolean
        Dim home = Environment.GetEnvironmentVariable("JAVA_HOME")
        ' Folders come from PATH plus JAVA_HOME\bin. Empty entries are removed, and surrounding
        ' quotes are trimmed before each check.
        Dim folders = (Environment.GetEnvironmentVariable("PATH") & If(String.IsNullOrEmpty(home), "", Path.PathSeparator & home & Path.DirectorySeparatorChar & "bin")).Split({Path.PathSeparator}, StringSplitOptions.RemoveEmptyEntries)
        ' Only checks that a file named java or java.exe exists; nothing is started.
        Return folders.Any(Function(f) File.Exists(Path.Combine(f.Trim(""""c), "java")) OrElse File.Exists(Path.Combine(f.Trim(""""c), "java.exe")))
    End Function

    Public Shared Function Base64EncodeDataObject(data As Object) As String
        ' JSON, then UTF-8 bytes, then Base64. ExportReport reverses these same steps when it
        ' reads a sheet's report.
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(data)))
    End Function

    ''' <summary>Writes a workbook of the queued sheets; response.fileData is the file as Base64.</summary>
    Public Shared Function ExportReport(reports As List(Of ExcelSheetExportData), format As OutputFormat, ByRef response As ExportResponseData) As Boolean
        Try
            RaiseEvent LogAction("Excel export of " & reports.Count & " sheet(s)")
            Using ms As New MemoryStream()
                ' Macro only changes the package type of the workbook; the sheets are built the
                ' same way.
                Dim kind = If(format = OutputFormat.Macro, SpreadsheetDocumentType.MacroEnabledWorkbook, SpreadsheetDocumentType.Workbook)
                Using doc = SpreadsheetDocument.Create(ms, kind)
                    Dim wbPart = doc.AddWorkbookPart()
                    wbPart.Workbook = New Workbook(New Sheets())
                    ' Case-insensitive, matching how Excel compares sheet names, so "Summary" and
                    ' "summary" still get distinct names.
                    Dim used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                    Dim id As UInteger = 1
                    For Each sheet In reports
                        ' A report that is not Base64 or not a JSON object throws. The catch below
                        ' then fails the whole export, leaves response unchanged and returns
                        ' False.
                        Dim data = JObject.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(sheet.report)))
                        Dim rows = BuildRows(data)
                        Dim wsPart = wbPart.AddNewPart(Of WorksheetPart)()
                        Dim sd As New SheetData()
                        For Each values In rows
                            Dim row As New Row()
                            For Each v In values
                                row.Append(MakeCell(v))
                            Next
                            sd.Append(row)
                        Next
                        wsPart.Worksheet = New Worksheet(sd)
                        ' The relationship id ties this Sheets entry to its worksheet part.
                        ' SheetId counts from 1 in queue order.
                        wbPart.Workbook.Sheets.Append(New Sheet() With {.Id = wbPart.GetIdOfPart(wsPart), .SheetId = id, .Name = SheetName(sheet.sheetName, id, used)})
                        id += 1UI
                    Next
                    ' Saved while the document is open. After the document is disposed the package
                    ' is complete in ms, which is why ToArray is called outside that Using block.
                    wbPart.Workbook.Save()
                End Using
                response = New ExportResponseData With {.fileData = Convert.ToBase64String(ms.ToArray())}
            End Using
            Return True
        Catch ex As Exception
            RaiseEvent LogError("Excel export failed", ex.Message, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Examples: "Q:1" becomes "Q_1", a blank name for sheet 3 becomes "Sheet3", and a second
    ''' "Summary" becomes "Summary_2", then "Summary_3".
    ''' </summary>
    Private Shared Function SheetName(name As String, id As UInteger, used As HashSet(Of String)) As String
        Dim s = If(name, "")
        For Each c In "[]:*?/\"
            s = s.Replace(c, "_"c)
        Next
        If s.Trim() = "" Then s = "Sheet" & id
        If s.Length > 31 Then s = s.Substring(0, 31)
        Dim baseName = s, n = 2
        While Not used.Add(s)
            ' The base name is cut so the suffix fits within 31 characters. With n = 2 it keeps 29
            ' characters plus "_2".
            s = Left(baseName, 31 - CStr(n).Length - 1) & "_" & n : n += 1
        End While
        Return s
    End Function

    Private Shared Function MakeCell(v As Object) As Cell
        If TypeOf v Is Double Then
            ' Only doubles become number cells. Everything else is an inline string, so no
            ' shared-string part is needed. Preserve keeps leading and trailing spaces.
            Return New Cell(New CellValue(CDbl(v))) With {.DataType = CellValues.Number}
        End If
        Return New Cell(New InlineString(New Text(CStr(v)) With {.Space = SpaceProcessingModeValues.Preserve})) With {.DataType = CellValues.InlineString}
    End Function

    ''' <summary>The report's values as rows: single values as name/value rows, lists and keyed sets
    ''' of records as tables with a header row (column names from the report's labels).</summary>
    Private Shared Function BuildRows(data As JObject) As List(Of List(Of Object))
        ' Example: {"reportTitle":"Quiz","totalParticipants":12,"labels":{"reportTitle":"Title"}}
        ' gives the rows ["Title","Quiz"] and ["totalParticipants",12.0].
        Dim rows As New List(Of List(Of Object))
        Dim labels = TryCast(data("labels"), JObject)
        For Each p In data.Properties()
            If p.Name = "labels" OrElse p.Value.Type = JTokenType.Null Then Continue For
            Dim records As List(Of JToken) = Nothing
            If p.Value.Type = JTokenType.Array Then
                records = p.Value.Children().ToList()
            ElseIf p.Value.Type = JTokenType.Object AndAlso p.Value.Children(Of JProperty)().All(Function(c) c.Value.Type = JTokenType.Object) AndAlso p.Value.HasValues Then
                records = p.Value.Children(Of JProperty)().Select(Function(c) c.Value).ToList()
            End If
            If records Is Nothing Then
                rows.Add(New List(Of Object) From {Label(labels, p.Name), CellText(p.Value)})
                Continue For
            End If
            ' Each table starts with a blank row and then a title row.
            rows.Add(New List(Of Object))
            rows.Add(New List(Of Object) From {Label(labels, p.Name)})
            Dim cols As New List(Of String)
            ' Columns are the union of field names across records in first-seen order. A record
            ' lacking a column gets an empty cell, because r(c) is Nothing and CellText returns
            ' "".
            For Each r In records.OfType(Of JObject)()
                For Each c In r.Properties()
                    If Not cols.Contains(c.Name) Then cols.Add(c.Name)
                Next
            Next
            ' No object records means a list of scalars or lists, such as an id list. Each item is
            ' written as a one-cell row.
            If cols.Count = 0 Then
                For Each r In records
                    rows.Add(New List(Of Object) From {CellText(r)})
                Next
                Continue For
            End If
            rows.Add(cols.Select(Function(c) CObj(Label(labels, c))).ToList())
            For Each r In records.OfType(Of JObject)()
                rows.Add(cols.Select(Function(c) CellText(r(c))).ToList())
            Next
        Next
        Return rows
    End Function

    Private Shared Function Label(labels As JObject, key As String) As String
        ' A missing labels object or key, or a label that is not a string, falls back to the key
        ' itself.
        Dim t = labels?(key)
        Return If(t IsNot Nothing AndAlso t.Type = JTokenType.String, t.ToString(), key)
    End Function

    Private Shared Function CellText(t As JToken) As Object
        If t Is Nothing Then Return ""
        Select Case t.Type
            Case JTokenType.Null, JTokenType.Undefined : Return ""
            ' Integers become doubles as well, so MakeCell writes them as number cells.
            Case JTokenType.Integer, JTokenType.Float : Return CDbl(t)
            Case JTokenType.Boolean, JTokenType.String, JTokenType.Date : Return t.ToString()
            Case JTokenType.Object
                Dim o = CType(t, JObject)
                ' An object with a text field and at most three fields reads as "bullet text",
                ' trimmed. Without a bullet it is just the text, so {"text":"Yes"} gives "Yes".
                If o("text") IsNot Nothing AndAlso o.Count <= 3 Then Return Trim(CStr(If(o("bullet"), "")) & " " & CStr(o("text")))
                Return o.ToString(Formatting.None)
            Case Else
                ' Arrays and other container tokens join their items' text with "; ", recursively,
                ' so ["a",["b","c"]] becomes "a; b; c".
                Return String.Join("; ", t.Children().Select(Function(c) CStr(CellText(c))))
        End Select
    End Function
End Class
