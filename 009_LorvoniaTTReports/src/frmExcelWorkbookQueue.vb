' Keeps a queue of report sheets that the user can reorder, rename and remove, then exports them
' together as one Excel workbook. Sheets enter through AddSheet, which renames duplicates, into a
' binding list that feeds the grid through ReportExportInfoBindingSource; the grid's row events
' then renumber rows and refresh the buttons. Renaming is checked twice: keystrokes are blocked by
' a binary search of the sorted invalid-character array, and the finished value is checked again
' in CellValidating. Export runs the Java library call on a BackgroundWorker while the UI thread
' pumps messages, and a successful export clears the queue and hides the form. Destroy must be
' called to detach the static logging handlers that the constructor attaches.
Imports System.ComponentModel

Public Class frmExcelWorkbookQueue

#Region "Fields"

  ''' <summary>
  ''' Single source of truth for the queue. The grid shows it through the binding source, so adding
  ''' to or removing from this list adds or removes grid rows.
  ''' </summary>
  Private _sheets As New BindingList(Of Turning.TTJavaLibrary.ExcelSheetExportData)()
  Private _defaultFileName As String

  ''' <summary>
  ''' Declared WithEvents so that assigning the grid's text editor here hooks its KeyPress to the
  ''' character filter, and setting it to Nothing unhooks it.
  ''' </summary>
  Private WithEvents _currentCellEditingControl As DataGridViewTextBoxEditingControl
  Const XLSX_EXTENSION = ".xlsx"
  Const XLSM_EXTENSION = ".xlsm"
  ''' <summary>
  ''' Array.BinarySearch in IsValidSheetNameCharacter only works on a sorted array, which is why the
  ''' constructor sorts it. CellValidating also passes it to IndexOfAny, where order does not
  ''' matter.
  ''' </summary>
  Private Shared _invalidSheetNameCharacters As Char() = New Char() {"*", "[", "]", "\", ":", "/", "?"}

  ' SendKeys code for the delete key
  Const DELETE_SHORTCUT = "{DELETE}"

#End Region

#Region "Constructor"

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    ReportExportInfoBindingSource.DataSource = _sheets
    ' Must run before any keystroke is filtered. Without the sort, BinarySearch could miss an
    ' invalid character and let it through.
    Array.Sort(_invalidSheetNameCharacters)

    ' Log debug messages
    AddHandler Turning.TTJavaLibrary.JavaLibrary.LogAction, New TTJavaLibrary.JavaLibrary.LogActionEventHandler(AddressOf LogAction)
    ' These are static events, so they hold a reference to this form until Destroy removes the
    ' handlers.
    AddHandler Turning.TTJavaLibrary.JavaLibrary.LogError, New TTJavaLibrary.JavaLibrary.LogErrorEventHandler(AddressOf LogError)

  End Sub

  Public Sub Destroy()

    ' SSTWO-3395: Unbind events when form is no longer needed
    RemoveHandler Turning.TTJavaLibrary.JavaLibrary.LogAction, AddressOf LogAction
    RemoveHandler Turning.TTJavaLibrary.JavaLibrary.LogError, AddressOf LogError

  End Sub

  Private Sub LogAction(description As String)
    Lorvonia.Repository.TTLog.LogMessage(Lorvonia.Repository.TTLog.LogEventType.Action, description, Nothing)
  End Sub

  ''' <summary>
  ''' When an exception is given, text built from it is logged in place of body, so body is ignored
  ''' in that case.
  ''' </summary>
  Private Sub LogError(description As String, body As String, ex As System.Exception)
    If ex IsNot Nothing Then
      Lorvonia.Repository.TTLog.LogMessage(Repository.TTLog.LogEventType.Exception, description, TTUI.TTExceptionForm.RecursiveExceptionText(ex, 3))
    Else
      Lorvonia.Repository.TTLog.LogMessage(Repository.TTLog.LogEventType.Exception, description, body)
    End If
  End Sub

#End Region

#Region "Properties"

  Public Property DefaultFileName As String
    Get
      Return _defaultFileName
    End Get
    Set(ByVal value As String)
      _defaultFileName = value
    End Set
  End Property

  Public ReadOnly Property SheetCount As Integer
    Get
      Return _sheets.Count
    End Get
  End Property

#End Region

#Region "Public Methods"

  Private Sub frmExcelWorkbookQueue_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' Sets the starting enabled state before any row is selected.
    UpdateButtonsState()

  End Sub

  Private Sub dgvWorkbookQueue_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvWorkbookQueue.RowsAdded

    ' Column 0 holds the 1-based position, so every add or remove renumbers the whole grid.
    UpdateRowNumbers()

  End Sub

  Private Sub dgvWorkbookQueue_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvWorkbookQueue.RowsRemoved

    UpdateRowNumbers()

  End Sub

  Private Sub dgvWorkbookQueue_SelectionChanged(sender As Object, e As EventArgs) Handles dgvWorkbookQueue.SelectionChanged

    UpdateButtonsState()

  End Sub

  Public Sub Clear()
    _sheets.Clear()
  End Sub

  ''' <summary>
  ''' Renames the passed object in place before queueing it, so the caller's object ends up carrying
  ''' the unique name.
  ''' </summary>
  Public Sub AddSheet(sheet As Turning.TTJavaLibrary.ExcelSheetExportData)

    HandleDuplicateSheetName(sheet)
    _sheets.Add(sheet)
    UpdateButtonsState()

  End Sub

  ' SSTWO-2033
  ' Duplicate report names are not permitted in a workbook
  ' so if we try to add a duplicate with the auto updated name
  ' then report name can up with "ExcelReport (2) (2)"
  Public Sub HandleDuplicateSheetName(sheet As Turning.TTJavaLibrary.ExcelSheetExportData)

    ' Loops until the name is unused, bumping a trailing "(n)" counter each time instead of
    ' appending a new suffix. Example: adding "ExcelReport" when it already exists gives
    ' "ExcelReport (2)". If that also exists, the text "(2)" between the last parentheses is
    ' passed to IsNumeric, which accepts parenthesised numbers. The base then drops the space
    ' before "(", the counter becomes 3, and the result is "ExcelReport (3)".
    Dim newSheetName As String = sheet.Name
    Do While IsDuplicateSheetName(newSheetName)

      ' See if we can extract a previous update
      Dim baseName As String
      Dim i As Integer
      Dim openParan As Integer = newSheetName.LastIndexOf("(")
      Dim closeParan As Integer = newSheetName.LastIndexOf(")")
      If openParan >= 0 AndAlso closeParan >= 0 AndAlso IsNumeric(newSheetName.Substring(openParan, (closeParan - openParan) + 1)) Then
        ' Math.Max guards the case where "(" is the first character, which would otherwise give a
        ' length of -1.
        baseName = newSheetName.Substring(0, Math.Max(openParan - 1, 0))
        i = Integer.Parse(newSheetName.Substring(openParan + 1, closeParan - openParan - 1))
        i = i + 1
      Else
        baseName = newSheetName
        i = 2
      End If

      newSheetName = baseName & " (" & i & ")"
    Loop

    sheet.Name = newSheetName

  End Sub

#End Region

#Region "Event Handlers"

  Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
    RemoveSelectedSheets()
  End Sub

  Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
    RemoveSelectedSheets()
  End Sub

  Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
    EditSelectedSheet()
  End Sub

  Private Sub QueueRightClickContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles QueueRightClickContextMenuStrip.Opening
    ' Rename works on a single row only, while Remove works on any non-empty selection.
    RemoveToolStripMenuItem.Enabled = (dgvWorkbookQueue.SelectedRows.Count > 0)
    RenameToolStripMenuItem.Enabled = (dgvWorkbookQueue.SelectedRows.Count = 1)
  End Sub

  Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub frmExcelWorkbookQueue_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    ' Cancelling the close and hiding instead keeps this instance and its queue alive between
    ' uses. Both btnClose and a successful export reach here through Close.
    e.Cancel = True
    Me.Hide()
  End Sub

  Private Sub btnExportWorkbook_Click(sender As Object, e As EventArgs) Handles btnExportWorkbook.Click
    ExportExcelWorkbookQueue()
  End Sub

  Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
    ' Uses SelectedRows(0) without checking; UpdateButtonsState enables the Up and Down buttons
    ' only when exactly one row is selected.
    dgvWorkbookQueue.MoveRow(dgvWorkbookQueue.SelectedRows(0), -1)
  End Sub

  Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
    dgvWorkbookQueue.MoveRow(dgvWorkbookQueue.SelectedRows(0), +1)
  End Sub

  Private Sub dgvWorkbookQueue_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvWorkbookQueue.CellMouseDown
    ' Select right clicked row
    If (e.Button = MouseButtons.Right) AndAlso e.RowIndex >= 0 Then
      Dim row As DataGridViewRow = dgvWorkbookQueue.Rows(e.RowIndex)
      ' Moves the current cell and the selection to the right-clicked row so that the context menu
      ' acts on it. Any exception leaves the selection as it was.
      If Not row.Selected AndAlso (row IsNot dgvWorkbookQueue.CurrentRow) Then
        Try
          dgvWorkbookQueue.CurrentCell = row.Cells(1)
          dgvWorkbookQueue.ClearSelection()
          row.Selected = True
        Catch ex As Exception
          ' Do Nothing
        End Try
      End If
    End If
  End Sub

  Private Sub dgvWorkbookQueue_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvWorkbookQueue.CellMouseDoubleClick

    ' Only a left double-click starts a rename; EditSelectedSheet itself also ignores the click
    ' when Ctrl is held.
    If e.Button = MouseButtons.Left Then
      EditSelectedSheet()
    End If

  End Sub

  Private Sub dgvWorkbookQueue_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvWorkbookQueue.EditingControlShowing

    ' Attach custom keypress handler
    _currentCellEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)

  End Sub

  Private Sub dgvWorkbookQueue_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWorkbookQueue.CellEndEdit

    ' Detach custom keypress handler
    _currentCellEditingControl = Nothing

  End Sub

  Private Sub currentCellEditingControl_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _currentCellEditingControl.KeyPress

    If Not IsValidSheetNameCharacter(e.KeyChar) Then
      e.Handled = True
    End If

  End Sub

  Private Sub dgvWorkbookQueue_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvWorkbookQueue.CellValidating

    Dim originalValue As Object = dgvWorkbookQueue.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
    Dim currentValue As Object = e.FormattedValue
    ' Skips all checks when the value is unchanged, so the row's own name is never flagged as a
    ' duplicate of itself.
    If currentValue <> originalValue Then
      If String.IsNullOrEmpty(currentValue) Then
        ' An empty name is not rejected; the edit is reverted to the old value instead.
        dgvWorkbookQueue.CancelEdit()
      Else
        ' Setting e.Cancel keeps the editor open until the user types an acceptable name. The
        ' character check covers pasted text that bypassed the KeyPress filter, and
        ' IsValidSheetName also shows the duplicate-name alert.
        If CStr(currentValue).IndexOfAny(_invalidSheetNameCharacters) >= 0 OrElse Not IsValidSheetName(e.FormattedValue) Then
          e.Cancel = True
        End If
      End If
    End If

  End Sub

#End Region

#Region "Private Methods"

  Private Function IsValidSheetNameCharacter(character As Char) As Boolean

    Dim isValid As Boolean = False
    ' A negative BinarySearch result means the character is not in the invalid set.
    If Array.BinarySearch(_invalidSheetNameCharacters, character) < 0 Then
      isValid = True
    End If
    Return isValid

  End Function

  Private Function IsValidSheetName(sheetName As [Object]) As Boolean

    ' Bug SSTWO-2842: Check for duplicate name
    Dim isValid As Boolean = True
    If IsDuplicateSheetName(sheetName) Then
      isValid = False
      TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DuplicateReportNameAlertMessage, MsgBoxStyle.OkOnly, My.Resources.Localization.DuplicateReportNameAlertTitle, Nothing, "OK")
    End If
    Return isValid

  End Function

  Private Function IsDuplicateSheetName(sheetName As String)

    Dim isDuplicate As Boolean = False
    ' Compares with = against every queued sheet, including the one being edited.
    For Each sheet As Turning.TTJavaLibrary.ExcelSheetExportData In _sheets
      If sheet.Name = sheetName Then
        isDuplicate = True
        Exit For
      End If
    Next

    Return isDuplicate

  End Function

  Private Sub UpdateButtonsState()

    ' Disable up/down if no selection or not one row selected
    If (dgvWorkbookQueue.SelectedRows.Count = 1) Then

      ' Up if not the first row
      If (dgvWorkbookQueue.SelectedRows.Item(0).Index > 0) Then
        btnUp.Enabled = True
      Else
        btnUp.Enabled = False
      End If

      ' Down if not the last row
      If (dgvWorkbookQueue.SelectedRows.Item(0).Index < (dgvWorkbookQueue.RowCount - 1)) Then
        btnDown.Enabled = True
      Else
        btnDown.Enabled = False
      End If

    Else
      btnUp.Enabled = False
      btnDown.Enabled = False
    End If

    ' Disable export/remove if no rows
    btnExportWorkbook.Enabled = (_sheets.Count > 0)
    ' Remove depends on the grid selection, while Export depends only on whether the queue has
    ' sheets.
    btnRemove.Enabled = (dgvWorkbookQueue.SelectedRows.Count > 0)

  End Sub

  Private Sub UpdateRowNumbers()

    ' Update row numbers
    For i = 0 To dgvWorkbookQueue.RowCount - 1
      dgvWorkbookQueue.Rows(i).Cells(0).Value = i + 1
    Next

  End Sub

  Private Sub RemoveSelectedSheets()

    ' Bug SSTWO-1853 Undoing the CancelEdit
    ' Solution was to set focus and send the delete key to the grid
    dgvWorkbookQueue.Focus()
    ' Removal relies on the grid's own Delete key handling, which removes the selected bound rows
    ' from _sheets; no list item is removed directly here.
    SendKeys.Send(DELETE_SHORTCUT)

    ' Necessary to process all keypress events
    System.Windows.Forms.Application.DoEvents()
    ' Runs after DoEvents so that the button state reflects the rows the Delete key has already
    ' removed.
    UpdateButtonsState()

  End Sub

  Private Sub EditSelectedSheet()

    ' Ctrl is excluded so that Ctrl+double-click can change a multi-row selection without starting
    ' an edit.
    If dgvWorkbookQueue.SelectedCells.Count > 0 AndAlso Control.ModifierKeys <> Keys.Control Then
      ' Column 1 is the editable sheet name column, and editing always targets the current row.
      dgvWorkbookQueue.CurrentCell = dgvWorkbookQueue.CurrentRow.Cells(1)
      ' BeginEdit(True) selects all of the cell's text. The row highlight is cleared only when
      ' editing actually began.
      If dgvWorkbookQueue.BeginEdit(True) Then
        dgvWorkbookQueue.ClearSelection()
      End If
    End If

  End Sub

#Region "Export"

  Private Sub ExportExcelWorkbookQueue()

    If Not Turning.TTJavaLibrary.JavaLibrary.IsJavaInstalled() Then
      TTUI.frmJavaDownload.Display(Common.DisplayString(My.Resources.Localization.JavaRequired, "Excel", "Java") & " " & Common.DisplayString(My.Resources.Localization.DownloadJava, "Java"))
      Exit Sub
    End If

    ' SSTWO-3337
    ' Workbooks can only have one file type
    ' If we have a report that contains a macro then the whole file is considered a macro
    ' This is consistent with the Java implementation, no exceptions.
    Dim fileExt As String = XLSX_EXTENSION
    Dim format As Turning.TTJavaLibrary.JavaLibrary.OutputFormat = TTJavaLibrary.JavaLibrary.OutputFormat.Excel
    ' A single sheet needing macros switches the whole workbook to .xlsm and the Macro format.
    ' Otherwise it stays .xlsx and Excel.
    For Each sheet As TTJavaLibrary.ExcelSheetExportData In _sheets
      If sheet.RequiresMacros Then
        fileExt = XLSM_EXTENSION
        format = TTJavaLibrary.JavaLibrary.OutputFormat.Macro
        Exit For
      End If
    Next

    ' Export to excel
    Dim excelSaveFileDialog As New SaveFileDialog()
    ' Builds a one-entry filter such as "XLSX (*.xlsx)|*.xlsx" from the chosen extension.
    excelSaveFileDialog.Filter = fileExt.Replace(".", String.Empty).ToUpper & " (*" & fileExt & ")|*" & fileExt
    excelSaveFileDialog.FileName = IO.Path.Combine(excelSaveFileDialog.InitialDirectory, _defaultFileName & fileExt)

    If excelSaveFileDialog.ShowDialog = DialogResult.OK Then

      ' Start the progress dialog because the java call can take time to execute
      Dim frmProgress As TTUI.frmProgress = TTUI.frmProgress.GetForm()
      Dim progressHandle As Integer = frmProgress.StartProgress(My.Resources.Localization.XlsxExportProgressTitle, False, False, False)

      ' Execute export process on a background thread
      Dim backWorker As New BackgroundWorker
      AddHandler backWorker.DoWork, AddressOf DoExport
      AddHandler backWorker.RunWorkerCompleted, AddressOf ExportCompleted
      ' The path and format are packed into an object array, and DoExport unpacks them by index in
      ' the same order.
      backWorker.RunWorkerAsync(New Object() {excelSaveFileDialog.FileName, format})

      ' Update the UI
      ' We still want to complete the rest of the event processing but not start any new events
      Me.Enabled = False
      ' Blocks here while still pumping messages. The BackgroundWorker's completed handler runs on
      ' the UI thread inside this loop, so it has finished by the time IsBusy reads False.
      ' Disabling the form stops new user actions in the meantime.
      While backWorker.IsBusy = True
        Threading.Thread.Sleep(100)
        System.Windows.Forms.Application.DoEvents()
      End While
      frmProgress.StopProgress(progressHandle)
      Me.Enabled = True

      ' Open up report (the queue is emptied only after a successful export)
      If _sheets.Count = 0 Then
        Common.OpenReportExport(excelSaveFileDialog.FileName)
      End If

      backWorker.Dispose()

    End If

  End Sub

  Private Sub DoExport(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

    ' Send export java request
    Dim startTime As DateTime = Now
    Dim filePath As String = CStr(e.Argument(0))
    Dim outputFormat As Turning.TTJavaLibrary.JavaLibrary.OutputFormat = CType(e.Argument(1), Turning.TTJavaLibrary.JavaLibrary.OutputFormat)
    Dim reportList As New List(Of Turning.TTJavaLibrary.ExcelSheetExportData)
    Dim response As TTJavaLibrary.ExportResponseData = Nothing
    ' Copies the queue into a plain list, the form the Java library call accepts.
    reportList.AddRange(_sheets)
    ' The file is written only when ExportReport returns True. A False return, a write failure or
    ' a bad Base64 string all leave the result False, which ExportCompleted reports as an error.
    If TTJavaLibrary.JavaLibrary.ExportReport(reportList, outputFormat, response) Then

      ' response was populated if we got here
      Try
        ' binary file data stored as base64String
        IO.File.WriteAllBytes(filePath, Convert.FromBase64String(response.fileData))
        e.Result = True
      Catch ex As Exception
        LogError("Excel workbook file write failed", Nothing, ex)
        e.Result = False
      End Try

      ' Analytics failures are logged but do not change the result, so they never turn a written
      ' file into a failed export.
      If e.Result = True Then
        Try
          ' Save report analytic on successful export
          SendExportAnalytics(Now - startTime)
        Catch ex As Exception
          LogError("Excel workbook export analytics failed", Nothing, ex)
        End Try
      End If

    Else
      e.Result = False
    End If

  End Sub

  Private Sub ExportCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)

    ' Both the absence of a thrown error and a True result are required. Close only hides the form
    ' through the FormClosing handler.
    If IsNothing(e.Error) AndAlso e.Result = True Then
      _sheets.Clear()
      Me.Close()
    Else
      TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ExportError, MsgBoxStyle.OkOnly, "", Nothing, "OK")
    End If

  End Sub

  Private Sub SendExportAnalytics(generationTime As TimeSpan)

    ' Declared outside the loop, so a sheet whose type matches no case reuses the previous sheet's
    ' value. For the first sheet it keeps the enum default.
    Dim reportType As Repository.Analytics.ReportType
    For Each sheet As Turning.TTJavaLibrary.ExcelSheetExportData In _sheets

      Select Case sheet.reportType
        Case TTJavaLibrary.TTBaseReportExportData.ReportType.Detail
          reportType = Repository.Analytics.ReportType.ResultsQuestionDetail

        Case TTJavaLibrary.TTBaseReportExportData.ReportType.Summary
          reportType = Repository.Analytics.ReportType.ResultsQuestionSummary

        Case TTJavaLibrary.TTBaseReportExportData.ReportType.Extended_Summary
          reportType = Repository.Analytics.ReportType.ResultsQuestionExtendedSummary

        Case TTJavaLibrary.TTBaseReportExportData.ReportType.SessionDetail
          reportType = Repository.Analytics.ReportType.Session

        Case TTJavaLibrary.TTBaseReportExportData.ReportType.SessionAssessment
          ' SessionAssessment sheets are split by their actual report type: attendance reports are
          ' recorded as SLTSessionDetail, and all others as Assessment.
          If (sheet.actualReportType = TTBaseReport.ReportTypes.ATTENDANCE) Then
            reportType = Repository.Analytics.ReportType.SLTSessionDetail
          Else
            reportType = Repository.Analytics.ReportType.Assessment
          End If

        Case TTJavaLibrary.TTBaseReportExportData.ReportType.Participant
          reportType = Repository.Analytics.ReportType.Participant

        Case TTJavaLibrary.TTBaseReportExportData.ReportType.Student_Event
          reportType = Repository.Analytics.ReportType.StudentEvent

        Case TTJavaLibrary.TTBaseReportExportData.ReportType.Student_Group
          reportType = Repository.Analytics.ReportType.StudentGroup

      End Select

      ' Send Analytics
      Repository.Analytics.AddReport(reportType, Repository.Analytics.OutputType.Excel, CInt(generationTime.TotalMilliseconds), sheet.Session.ParticipantCount, sheet.Session.QuestionCount)

    Next

  End Sub

#End Region

#End Region

End Class
