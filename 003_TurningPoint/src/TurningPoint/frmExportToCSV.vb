' Implements a dialog that writes either a course report or a participant report to a CSV file.
' The grid constructor stores a DataGridView and summary strings and waits for the Export button.
' The participant constructor hides the column options and exports at once, from inside the
' constructor. Course export writes a summary row and a header row, then one row per grid row
' whose participant is in the course's licensed list, with identity columns placed before the grid
' cells. Participant export writes, per participant, a summary row, a session header, one row per
' non-excluded session and a totals row. Commas in values are replaced with spaces rather than
' quoted, and g_oSettings is both read and updated with the user's choices and export folder.
Imports Turning
Imports Lorvonia
Imports Turning.TTSessionLibrary
Imports Lorvonia.Repository
Imports TTUI

Namespace TurningPoint
Public Class frmExportToCSV

    ''' <summary>
    ''' Set once by the constructor that was used; btnExport_Click uses it to choose the export
    ''' routine.
    ''' </summary>
    Private Enum CSVExportType
        CourseReport = 1
        ParticipantReport = 2
    End Enum

    ''' <summary>
    ''' Grid read by the course export. Column 0 is never written; its text is only checked for
    ''' "unassigned"/"removed". Only the course constructor sets this field.
    ''' </summary>
    Private _grd As DataGridView
    ''' <summary>
    ''' These summary values become the first row of the course CSV, each with commas replaced by
    ''' spaces.
    ''' </summary>
    Private _pListName As String
    Private _DateCreated As String
    Private _NumberOfColumns As String
    Private _NumberOfParticipants As String
    Private _MaxPoints As String
    Private _AvgScore As String
    ''' <summary>
    ''' When a count is zero, rows whose first cell contains "unassigned" or "removed" add no grid
    ''' cells.
    ''' </summary>
    Private _UnassignedCount As Integer
    Private _RemovedCount As Integer

    Private _ExportType As CSVExportType
    Private _Course As TTCourse
    ''' <summary>
    ''' Nothing means every participant in the course master list is exported, each with its own
    ''' block of rows.
    ''' </summary>
    Private _Participant As TTParticipant
    ''' <summary>
    ''' Full adds device, user info and group columns to each participant's summary row.
    ''' </summary>
    Private _PartInfo As TTReports.TTParticipantReport.ParticipantInfoType
    ''' <summary>
    ''' Chooses whether the session table has a date column, a name column, or both.
    ''' </summary>
    Private _SessionDetails As TTReports.TTParticipantReport.SessionDetailsType
    Private _ShowPerformancePoints As Boolean
    Private _ShowParticipationPoints As Boolean
    Private _ShowBenchmark As Boolean
    Private _ShowPerformanceScale As Boolean


    ''' <summary>
    ''' Set to empty by both constructors and used as the save dialog's initial directory.
    ''' </summary>
    Private _SavePath As String
    ''' <summary>
    ''' For example, 7.5 is written as "7.50" and 50 as "50.00".
    ''' </summary>
    Protected Const DOUBLE_FORMAT_TWO_DECIMALS As String = "0.00"

    ''' <summary>
    ''' Course report constructor. It only stores values and sets up the checkboxes; nothing is
    ''' written until Export is clicked.
    ''' </summary>
    Public Sub New(ByVal pGrid As DataGridView, _
                   ByVal pCourse As TTCourse, _
                   ByVal plistName As String, _
                   ByVal pDateCreated As String, _
                   ByVal pNumberOfColumns As String, _
                   ByVal pNumberOfParticipants As String, _
                   ByVal pMaxPoints As String, _
                   ByVal pAvgScore As String, _
                   ByVal pUnassigned As Integer, _
                   ByVal pRemoved As Integer, _
                   ByRef pSettings As TCSettings)
        InitializeComponent()
        _grd = pGrid
        _Course = pCourse
        _pListName = plistName
        _DateCreated = pDateCreated
        _NumberOfColumns = pNumberOfColumns
        _NumberOfParticipants = pNumberOfParticipants
        _MaxPoints = pMaxPoints
        _AvgScore = pAvgScore
        _UnassignedCount = pUnassigned
        _RemovedCount = pRemoved
        ' Export code reads name order and checkbox defaults from g_oSettings, and writes choices
        ' and the export folder back to it.
        g_oSettings = pSettings
        _SavePath = ""

        chkIncludeEmail.Checked = g_oSettings.IncludeEmailInCSV

        'you can only include lmsid if the course has automatic discovery turned on
        'or if there are actually lmsids present because the user has turned off automatic discovery
        'but one of their participants has had an lmsid associated with their account in a previous
        'session (in which automatic discovery was enabled).
        If (pCourse.MasterList.HeaderExists("lmsid")) Then
            ' The LMS checkbox is shown only when the master list has an "lmsid" header, and it
            ' then takes the saved preference.
            chkIncludeLMSId.Visible = True
            chkIncludeLMSId.Checked = g_oSettings.IncludeLmsIdInCSV
        Else
            ' Forcing Checked to False means neither the header row nor the data rows get an LMS
            ' column. The form then shrinks by the gap between the Export button and this
            ' checkbox.
            chkIncludeLMSId.Visible = False
            chkIncludeLMSId.Checked = False
            'whack the extra height we added
            Me.Height = Me.Height - btnExport.Top + chkIncludeLMSId.Top
        End If

        _ExportType = CSVExportType.CourseReport
    End Sub

    ''' <summary>
    ''' Participant report constructor. It hides the grid-only options, sets the height to zero and
    ''' runs the export before the caller receives the form.
    ''' </summary>
    Public Sub New(ByVal pCourse As TTCourse, _
                   ByVal pSelectedParticipant As TTParticipant, _
                   ByVal pPartInfo As TTReports.TTParticipantReport.ParticipantInfoType, _
                   ByVal pSessionDetails As TTReports.TTParticipantReport.SessionDetailsType, _
                   ByVal pShowPerformancePoints As Boolean, _
                   ByVal pShowParticipationPoints As Boolean, _
                   ByVal pShowBenchmark As Boolean, _
                   ByVal pShowPerformanceScale As Boolean, _
                   ByRef pSettings As TCSettings)
        InitializeComponent()
        _Course = pCourse
        _Participant = pSelectedParticipant
        _PartInfo = pPartInfo
        _SessionDetails = pSessionDetails
        _ShowPerformancePoints = pShowPerformancePoints
        _ShowParticipationPoints = pShowParticipationPoints
        _ShowBenchmark = pShowBenchmark
        _ShowPerformanceScale = pShowPerformanceScale
        g_oSettings = pSettings
        _SavePath = ""

        _ExportType = CSVExportType.ParticipantReport

        ' These radio buttons only affect the grid-based course export, so they are hidden here.
        rdoAllColumns.Visible = False
        rdoCurrentView.Visible = False
        Me.Height = 0

        ' The save dialog opens while the form is still being constructed. Cancelling it simply
        ' returns without writing a file.
        ExportParticipantReport()

    End Sub

    ''' <summary>
    ''' Saves the checkbox choices before exporting. The LMS choice is saved only when its checkbox
    ''' is visible, so a forced-off hidden box does not overwrite the stored preference.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        g_oSettings.IncludeEmailInCSV = chkIncludeEmail.Checked
        If (chkIncludeLMSId.Visible) Then
            g_oSettings.IncludeLmsIdInCSV = chkIncludeLMSId.Checked
        End If

        Select Case _ExportType
            Case CSVExportType.CourseReport
                ExportCourseReport()
            Case CSVExportType.ParticipantReport
                ExportParticipantReport()
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult closes a modally shown form without exporting.
        Me.DialogResult = DialogResult.Cancel
    End Sub

#Region "Export Report Functions"

#Region "Export Course Report"

    ''' <summary>
    ''' Writes the grid to CSV. It warns if there are too few licensed seats, asks for a file,
    ''' writes a summary row and a header row, then writes one row per grid row. A row is either a
    ''' section label or licensed participant data. Any exception shows an error naming the list,
    ''' and the dialog stays open.
    ''' </summary>
    Private Sub ExportCourseReport()
        Try
            ' The keys are participant IDs or device IDs, as the ContainsKey checks below show.
            ' Rows whose participant is missing from this list produce no output.
            Dim currentLicenseList As SortedList(Of String, TTParticipant) = _Course.CreateLicensedList()

            'If there aren't enough seats to fit all their data points, give them a chance to call support
            If (currentLicenseList.Count < (_Course.MasterList.Count + _Course.Unassigned.Count + _Course.RemovedList.Count)) Then
                ' For example, 30 licensed entries against 28 master, 3 unassigned and 1 removed
                ' (32 in total) raises the warning. OK continues, and the unlicensed participants'
                ' rows are then dropped.
                Select Case TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.WarningMoreSeatsNeeded, Lorvonia.Repository.Repository.TurningPhoneNumber), MsgBoxStyle.OkCancel, "", Nothing, "OK")
                    Case Windows.Forms.DialogResult.Cancel
                        'user decided to not export
                        Exit Sub
                End Select
            End If

            Dim strFileName As String
            Dim sfdSaveFile As New SaveFileDialog()

            sfdSaveFile.InitialDirectory = _SavePath
            ' The default file name is the list name followed by "_sessions.csv".
            sfdSaveFile.FileName = _pListName & "_sessions.csv"
            sfdSaveFile.Filter = My.Resources.Localization.CSVFiles & "(*.csv)|*.csv"
            ' Any result other than Cancel is treated as confirmation.
            If sfdSaveFile.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                strFileName = sfdSaveFile.FileName
            Else
                Exit Sub
            End If
            ' The chosen folder is saved in settings; this dialog still opens at _SavePath next
            ' time.
            g_oSettings.RMExportPath = System.IO.Path.GetDirectoryName(sfdSaveFile.FileName)

            Dim strRowData As String = ""

            'Fill Report Info
            Using tw As New IO.StreamWriter(strFileName, False, New System.Text.UTF8Encoding(True))

            ' The summary row holds five fields: list name, column count, participant count, max
            ' points and average score.
            strRowData = _pListName.Replace(",", " ") & ","
            strRowData &= _NumberOfColumns.Replace(",", " ") & ","
            strRowData &= _NumberOfParticipants.Replace(",", " ") & ","
            strRowData &= _MaxPoints.Replace(",", " ") & ","
            strRowData &= _AvgScore.Replace(",", " ")
            tw.WriteLine(strRowData)

            'Var to identify Participant Info
            Dim iRow, iCol As Integer
            Dim bViewable As Boolean = False

            'Fill Column Header Data
            strRowData = ""
            ' In current-view mode the header uses only visible columns after column 0. A comma is
            ' added only when VisibleColOffset finds the next column visible, so the row does not
            ' end with a separator.
            If rdoCurrentView.Checked Then
                For iCol = 1 To (_grd.ColumnCount - 1)
                    If _grd.Columns(iCol).Visible = True Then
                        If iCol < _grd.ColumnCount - 1 Then
                            ' Example with columns 0 to 4: for iCol 2, with column 3 hidden and
                            ' column 4 visible, VisibleColOffset returns 4. Column 4 is visible,
                            ' so a comma follows.
                            If _grd.Columns(VisibleColOffset(iCol)).Visible = True Then
                                strRowData &= _grd.Columns(iCol).HeaderText.Replace(",", " ") & ","
                            Else
                                strRowData &= _grd.Columns(iCol).HeaderText.Replace(",", " ")
                            End If
                        Else
                            strRowData &= _grd.Columns(iCol).HeaderText.Replace(",", " ")
                        End If

                    End If
                Next
            Else
                ' In all-columns mode every column after 0 is written, whatever its visibility,
                ' with a comma after each one except the last.
                For iCol = 1 To (_grd.ColumnCount - 1)
                    If iCol < _grd.ColumnCount - 1 Then
                        strRowData &= _grd.Columns(iCol).HeaderText.Replace(",", " ") & ","
                    Else
                        strRowData &= _grd.Columns(iCol).HeaderText.Replace(",", " ")
                    End If
                Next
            End If

            ' Identity headers are placed before the grid headers. Each ends with a comma, so they
            ' join the grid headers cleanly.
            InsertParticipantInfoHeaders(strRowData)

            tw.WriteLine(strRowData)

            'iterate through the grid and write all the values to the csv
            Dim uTTParticipant As TTParticipant = Nothing
            For iRow = 0 To _grd.Rows.Count - 1
                strRowData = ""
                'get the participant that corresponds to this row
                If (TypeOf _grd.Rows(iRow).Tag Is TTParticipant) Then
                    uTTParticipant = CType(_grd.Rows(iRow).Tag, TTParticipant)
                    If String.IsNullOrEmpty(uTTParticipant.ID) AndAlso Not currentLicenseList.ContainsKey(uTTParticipant.AssignedDeviceID) Then
                        uTTParticipant = Nothing
                    ElseIf Not String.IsNullOrEmpty(uTTParticipant.ID) AndAlso Not currentLicenseList.ContainsKey(uTTParticipant.ID) Then
                        uTTParticipant = Nothing
                    End If
                Else
                    uTTParticipant = Nothing
                End If
                ' In current-view mode hidden rows are skipped completely, leaving strRowData
                ' empty.
                If rdoCurrentView.Checked Then
                    If _grd.Rows(iRow).Visible Then
                        ' Section label rows are matched against the localized text in the ColName
                        ' cell. They are written as a single field that marks where unassigned or
                        ' removed entries begin.
                        If (_grd.Rows(iRow).Cells("ColName").Value = My.Resources.Localization.UnassignedDevices) Then
                            strRowData = My.Resources.Localization.UnassignedDevices
                        ElseIf (_grd.Rows(iRow).Cells("ColName").Value = My.Resources.Localization.RemovedParticipants) Then
                            strRowData = My.Resources.Localization.RemovedParticipants
                        ElseIf (uTTParticipant IsNot Nothing) Then
                            For iCol = 1 To (_grd.ColumnCount - 1)
                                If _grd.Columns(iCol).Visible Then
                                    bViewable = False
                                    ' The first cell is lowercased before the check. When the
                                    ' matching count is zero, no grid cells are added, but the
                                    ' identity columns are still added after the loop.
                                    If (LCase(_grd.Rows(iRow).Cells(0).Value.ToString()).Contains("unassigned") And _UnassignedCount = 0) Then
                                        bViewable = False
                                    ElseIf (LCase(_grd.Rows(iRow).Cells(0).Value.ToString()).Contains("removed") And _RemovedCount = 0) Then
                                        bViewable = False
                                    Else
                                        bViewable = True
                                    End If
                                    If bViewable Then
                                        ' AddRow applies the same comma rule as the current-view
                                        ' header, so data fields stay aligned with the header
                                        ' fields.
                                        AddRow(iRow, iCol, strRowData)
                                    End If
                                End If
                            Next
                            ' Identity fields are inserted at the front only after the grid cells
                            ' are collected, matching the header order.
                            InsertParticipantInfo(uTTParticipant, strRowData)
                        End If
                    End If
                Else
                    ' This mirrors the current-view branch, but every row and column is included.
                    ' An empty cell becomes a single space, so the field still exists.
                    If (_grd.Rows(iRow).Cells("ColName").Value = My.Resources.Localization.UnassignedDevices) Then
                        strRowData = My.Resources.Localization.UnassignedDevices
                    ElseIf (_grd.Rows(iRow).Cells("ColName").Value = My.Resources.Localization.RemovedParticipants) Then
                        strRowData = My.Resources.Localization.RemovedParticipants
                    ElseIf (uTTParticipant IsNot Nothing) Then
                        For iCol = 1 To (_grd.ColumnCount - 1)
                            bViewable = False
                            If (LCase(_grd.Rows(iRow).Cells(0).Value.ToString()).Contains("unassigned") And _UnassignedCount = 0) Then
                                bViewable = False
                            ElseIf (LCase(_grd.Rows(iRow).Cells(0).Value.ToString()).Contains("removed") And _RemovedCount = 0) Then
                                bViewable = False
                            Else
                                bViewable = True
                            End If
                            If bViewable Then
                                If iCol < _grd.ColumnCount - 1 Then
                                    If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                                        strRowData &= _grd.Rows(iRow).Cells(iCol).Value.ToString.Replace(",", " ") & ","
                                    Else
                                        strRowData &= " ,"
                                    End If
                                Else
                                    If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                                        strRowData &= _grd.Rows(iRow).Cells(iCol).Value.ToString.Replace(",", " ")
                                    Else
                                        strRowData &= " "
                                    End If
                                End If
                            End If
                        Next
                        InsertParticipantInfo(uTTParticipant, strRowData)
                    End If
                End If
                'if nothing has been added to the string, don't print out a blank line
                If (Not String.IsNullOrEmpty(strRowData)) Then
                    ' Rows that produced nothing, such as hidden rows, unlicensed participants and
                    ' untagged rows, leave no blank line.
                    tw.WriteLine(strRowData)
                End If
            Next

            End Using
            ' The form closes only after the Using block has flushed and closed the file. On an
            ' exception, the Catch runs instead and the form stays open.
            Me.Close()

        Catch ex As Exception
            ' Every failure, including a file that cannot be opened, produces this same message
            ' naming the list.
            TTMsgBox.ShowForm(TurningPoint.Common.DisplayString(My.Resources.Localization.ExportingListErrorMessage, _pListName), MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End Try
    End Sub

    ''' <summary>
    ''' Places the identity header fields before the given header row. The order is device ID, last
    ''' and first name (swapped when FlipNameDisplay is set), user ID, then optional email and LMS
    ''' ID. It must match InsertParticipantInfo field for field.
    ''' </summary>
    Private Sub InsertParticipantInfoHeaders(ByRef HeaderRowString As String)
        Dim strParticipantHeaders As String = Nothing
        strParticipantHeaders = My.Resources.Localization.CSVExportDeviceIDHeader & ","
        If Not g_oSettings.FlipNameDisplay Then
            strParticipantHeaders &= My.Resources.Localization.CSVExportLastName & ","
            strParticipantHeaders &= My.Resources.Localization.CSVExportFirstName & ","
        Else
            strParticipantHeaders &= My.Resources.Localization.CSVExportFirstName & ","
            strParticipantHeaders &= My.Resources.Localization.CSVExportLastName & ","
        End If
        strParticipantHeaders &= My.Resources.Localization.CSVExportUserID & ","
        If (chkIncludeEmail.Checked) Then
            strParticipantHeaders &= My.Resources.Localization.CSVExportEmail & ","
        End If
        If (chkIncludeLMSId.Checked) Then
            strParticipantHeaders &= My.Resources.Localization.CSVExportLmsId & ","
        End If
        HeaderRowString = strParticipantHeaders & HeaderRowString

    End Sub

    ''' <summary>
    ''' Places the participant's identity fields before RowString, in the same order as
    ''' InsertParticipantInfoHeaders. If(x, String.Empty) turns Nothing into an empty field. The
    ''' optional email and LMS fields carry their own trailing comma, so leaving them out removes
    ''' the column entirely.
    ''' </summary>
    Private Sub InsertParticipantInfo(ByVal participant As TTParticipant, ByRef RowString As String)
        Dim strParticipantInfo As String = Nothing
        Dim strParticipantDeviceID As String = Nothing
        Dim strParticipantLastName As String = Nothing
        Dim strParticipantFirstName As String = Nothing
        Dim strParticipantUserID As String = Nothing
        Dim strParticipantEmail As String = Nothing
        Dim strParticipantLmsId As String = Nothing

        If Not String.IsNullOrEmpty(participant.ID) Then
            ' A participant with an ID may own several devices. Joining them with ";" keeps them
            ' in one CSV field. Without an ID, the single assigned device is used.
            strParticipantDeviceID = Join(participant.Devices.ToArray(), ";")
        Else
            strParticipantDeviceID = participant.AssignedDeviceID
        End If
        If String.IsNullOrEmpty(strParticipantDeviceID) Then
            strParticipantDeviceID = String.Empty
        End If

        strParticipantLastName = If(participant.LastName, String.Empty).Replace(",", " ")
        If String.IsNullOrEmpty(strParticipantLastName) Then
            strParticipantLastName = String.Empty
        End If

        strParticipantFirstName = If(participant.FirstName, String.Empty).Replace(",", " ")
        If String.IsNullOrEmpty(strParticipantFirstName) Then
            strParticipantFirstName = String.Empty
        End If

        strParticipantUserID = If(participant.Userinfo, String.Empty).Replace(",", " ")
        If String.IsNullOrEmpty(strParticipantUserID) Then
            strParticipantUserID = String.Empty
        End If

        ' The checkbox state is read here as well as in the header method, so both agree as long
        ' as it does not change during the export.
        If (chkIncludeEmail.Checked) Then
            strParticipantEmail = If(participant.Email, String.Empty).Replace(",", " ")
            If String.IsNullOrEmpty(strParticipantEmail) Then
                strParticipantEmail = String.Empty
            End If
            strParticipantEmail &= ","
        End If

        If (chkIncludeLMSId.Checked) Then
            strParticipantLmsId = participant.LmsId
            If String.IsNullOrEmpty(strParticipantLmsId) Then
                strParticipantLmsId = String.Empty
            End If
            strParticipantLmsId &= ","
        End If

        If Not g_oSettings.FlipNameDisplay Then
            ' Email and LMS values already end with a comma (or are Nothing), so nothing is added
            ' between them.
            RowString = strParticipantDeviceID & "," & strParticipantLastName & "," & strParticipantFirstName & "," & strParticipantUserID & "," & strParticipantEmail & strParticipantLmsId & RowString
        Else
            RowString = strParticipantDeviceID & "," & strParticipantFirstName & "," & strParticipantLastName & "," & strParticipantUserID & "," & strParticipantEmail & strParticipantLmsId & RowString
        End If

    End Sub

    ''' <summary>
    ''' Appends one cell to RowString. A comma follows only if this is not the last column and the
    ''' next column found by VisibleColOffset is visible. A null cell is written as a space.
    ''' </summary>
    Private Sub AddRow(ByRef iRow As Integer, ByRef iCol As Integer, ByRef RowString As String)
        If iCol < _grd.ColumnCount - 1 Then

            If _grd.Columns(VisibleColOffset(iCol)).Visible = True Then
                If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                    RowString &= _grd.Rows(iRow).Cells(iCol).Value.ToString.Replace(",", " ") & ","
                Else
                    RowString &= " ,"
                End If

            Else
                If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                    RowString &= _grd.Rows(iRow).Cells(iCol).Value.ToString.Replace(",", " ")
                Else
                    RowString &= " "
                End If

            End If
        Else
            If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                RowString &= _grd.Rows(iRow).Cells(iCol).Value.ToString.Replace(",", " ")
            Else
                RowString &= " "
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the first visible column index after cIdx, searching up to ColumnCount-2. If none is
    ''' found, the loop ends at ColumnCount-1, so the caller then tests the last column. When cIdx
    ''' is ColumnCount-2 the loop does not run and the result is ColumnCount-1.
    ''' </summary>
    Private Function VisibleColOffset(ByVal cIdx As Integer) As Integer
        'check to see if the next column is visible
        Dim iIdx As Integer

        For iIdx = cIdx + 1 To _grd.Columns.Count - 2
            If _grd.Columns(iIdx).Visible = True Then Exit For
        Next
        Return iIdx
    End Function

#End Region

#Region "Export Participant Report"

    ''' <summary>
    ''' Asks for a file named after the course and writes one block per participant with a UTF-8
    ''' writer that emits a byte order mark. Unlike the course export, it does not close the form.
    ''' </summary>
    Private Sub ExportParticipantReport()
        Try
            Dim strFileName As String
            Dim sfdSaveFile As New SaveFileDialog()

            sfdSaveFile.InitialDirectory = _SavePath
            sfdSaveFile.FileName = _Course.Name & "_participants.csv"
            sfdSaveFile.Filter = "csv Files (*.csv)|*.csv"
            If sfdSaveFile.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                strFileName = sfdSaveFile.FileName
            Else
                Exit Sub
            End If
            g_oSettings.RMExportPath = System.IO.Path.GetDirectoryName(sfdSaveFile.FileName)

            'Fill Report Info
            Dim tw As New IO.StreamWriter(strFileName, False, New System.Text.UTF8Encoding(True))

            ' The inner Finally closes the file even if a participant's rows fail partway. The
            ' outer Catch then shows the error message naming the course.
            Try
                ' With no selected participant, every participant in the master list is exported
                ' one after another in the same file.
                If IsNothing(_Participant) Then
                    For Each oPart As TTParticipant In _Course.MasterList.Participants
                        AddParticipantToExport(oPart, tw)
                    Next
                Else
                    AddParticipantToExport(_Participant, tw)
                End If
            Finally
                tw.Close()
            End Try
        Catch ex As Exception
            TTMsgBox.ShowForm(Common.DisplayString( _
                    My.Resources.Localization.ErrorExportingParticipants, _
                    _Course.Name), MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End Try
    End Sub

    ''' <summary>
    ''' Writes one participant's block: a summary row, the session header row, one row per
    ''' non-excluded session and a totals row. The header and session rows include the same optional
    ''' columns in the same order.
    ''' </summary>
    Private Sub AddParticipantToExport(ByVal oPart As TTParticipant, ByRef tw As Global.System.IO.StreamWriter)
        Dim RowString As String = ""

        Dim strParticipantName As String
        If g_oSettings.FlipNameDisplay = False Then
            strParticipantName = oPart.DisplayName
        Else
            strParticipantName = oPart.FlippedDisplayName
        End If
        ' If the name is empty, no name field is written, not even an empty one. The rest of that
        ' summary row shifts left by one field.
        If Not String.IsNullOrEmpty(strParticipantName) Then
            RowString &= strParticipantName.Replace(",", " ") & ","
        End If

        Dim iPoints As Double
        Dim Percentage As Double
        Dim GradeEntry As TTGradeEntry
        Dim Score As Double
        Dim ParticipationPoints As Double
        ' Full mode adds three fields: devices joined with "; ", user info, and groups joined with
        ' "; ". Each is written as an empty field when missing.
        If _PartInfo = TTReports.TTParticipantReport.ParticipantInfoType.Full Then
            ''add the device list
            If oPart.DeviceCount > 0 Then
                RowString &= String.Join("; ", oPart.Devices.ToArray()) & ","
            Else
                RowString &= ","
            End If
            ''add the user info
            If Not String.IsNullOrEmpty(oPart.Userinfo) Then
                RowString &= oPart.Userinfo.Replace(",", " ") & ","
            Else
                RowString &= ","
            End If
            ''add the groups
            Dim grouplist As List(Of String) = oPart.GetGroups()
            If grouplist.Count > 0 Then
                RowString &= String.Join("; ", grouplist.ToArray()) & ","
            Else
                RowString &= ","
            End If
        End If
        ' Example: 12 sessions, 2 excluded and 1 manual give a denominator of 9. The numerator
        ' counts non-excluded sessions where the grade entry has a score.
        RowString &= DisplayString( _
            My.Resources.Localization.XofX, _
            GetSessionCount(oPart), _
            _Course.SessionCount - _Course.ExcludedSessionCount - _Course.ManualSessionCount) & ","
        'next full-width line = Total Score out of total possible (points earned out of total earned)
        iPoints = GetTotalPointsEarned(oPart)
        ' iPoints sums score plus participation over non-excluded sessions. For example, 42.5
        ' earned of 50 is written as "42.50" and "50.00".
        RowString &= DisplayString( _
            My.Resources.Localization.XofX, _
            Format(iPoints, DOUBLE_FORMAT_TWO_DECIMALS), _
            Format(_Course.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS)) & ","

        'next full-width line - overall percentage, benchmark
        Percentage = iPoints / _Course.TotalPoints
        ' Dividing a Double by zero does not throw, and this override replaces the result with 0.
        ' Example: 42.5 / 50 = 0.85, which FormatPercent writes as 85.00%.
        If _Course.TotalPoints = 0 Then
            Percentage = 0.0
        End If
        RowString &= FormatPercent(Percentage, 2) & ","
        If _ShowPerformanceScale Then
            ' GetPerformance is given the 0–100 scale, for example 85 rather than 0.85.
            RowString &= _Course.GetPerformance(Percentage * 100) & ","
        End If
        If _ShowBenchmark Then
            ' The benchmark is the last field and has no trailing comma.
            RowString &= CalculateBenchmark(Percentage)
        End If
        tw.WriteLine(RowString)

        ' The session header lists date and name (as chosen), optional performance and
        ' participation columns, then total possible and percentage.
        RowString = ""
        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.DateOnly OrElse _
            _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.Both Then
            RowString &= My.Resources.Localization._Date & ","
        End If
        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.SessionNameOnly OrElse
            _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.Both Then
            RowString &= My.Resources.Localization.SessionName & ","
        End If
        If _ShowPerformancePoints Then
            RowString &= My.Resources.Localization.PerformancePoints & ","
        End If
        If _ShowParticipationPoints Then
            RowString &= My.Resources.Localization.ParticipationPoints & ","
        End If
        RowString &= My.Resources.Localization.TotalPointsPossible & ","
        RowString &= My.Resources.Localization.Percentage
        tw.WriteLine(RowString)

        Dim iTotalPoints As Double = 0.0
        Dim iTotalParticipation As Double = 0.0
        ' Sessions are listed in course order. Excluded sessions add neither a row nor any points.
        For Each sesMd As TTSessionLibrary.TTSessionMetaData In _Course.Sessions
            If sesMd.IsExcluded = False Then
                'reset row string to blank
                RowString = ""
                ' With no grade entry for this participant, score and participation both count as
                ' 0.
                GradeEntry = sesMd.GradeEntry(oPart.ID)
                If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.DateOnly OrElse _
                    _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.Both Then
                    RowString &= Format(sesMd.DateCreated, "d") & ","
                End If
                If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.SessionNameOnly OrElse _
                    _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.Both Then
                    RowString &= sesMd.Name.Replace(",", " ") & ","
                End If
                ' The score is added to the total whenever an entry exists. The displayed cell
                ' shows "- " when the entry has no score.
                Score = If(GradeEntry IsNot Nothing, GradeEntry.Score, 0.0)
                iTotalPoints = iTotalPoints + Score
                If _ShowPerformancePoints Then
                    If GradeEntry IsNot Nothing AndAlso GradeEntry.HasScore Then
                        RowString &= Format(Score, DOUBLE_FORMAT_TWO_DECIMALS) & ","
                    Else
                        RowString &= "- ,"
                    End If
                End If
                ParticipationPoints = If(GradeEntry IsNot Nothing, GradeEntry.ParticipationPoints, 0.0)
                iTotalParticipation = iTotalParticipation + ParticipationPoints
                If _ShowParticipationPoints Then
                    If GradeEntry IsNot Nothing AndAlso GradeEntry.HasScore Then
                        RowString &= Format(ParticipationPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
                    Else
                        RowString &= "- ,"
                    End If
                End If
                RowString &= Format(sesMd.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
                'total percentage
                Percentage = (Score + ParticipationPoints) / sesMd.TotalPoints
                If sesMd.TotalPoints = 0 Then
                    Percentage = 0.0
                End If
                RowString &= FormatPercent(Percentage, 2) & ","
                tw.WriteLine(RowString)
            End If
        Next
        ''add the totals row
        RowString = ""
        ' Empty fields stand in for the date and name columns, so the totals line up under their
        ' headers.
        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.DateOnly OrElse _
            _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.Both Then RowString &= ","
        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.SessionNameOnly OrElse _
            _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.Both Then RowString &= ","
        If _ShowPerformancePoints Then
            RowString &= Format(iTotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
        End If
        If _ShowParticipationPoints Then
            RowString &= Format(iTotalParticipation, DOUBLE_FORMAT_TWO_DECIMALS) & ","
        End If
        RowString &= Format(_Course.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
        ' This uses the same sum of score plus participation over non-excluded sessions as
        ' GetTotalPointsEarned, so it matches the summary row's percentage.
        Percentage = (iTotalPoints + iTotalParticipation) / _Course.TotalPoints
        If _Course.TotalPoints = 0 Then
            Percentage = 0.0
        End If
        RowString &= FormatPercent(Percentage, 2)
        tw.WriteLine(RowString)
    End Sub

#End Region

#Region "Private Helper Functions"

    ''' <summary>
    ''' Counts non-excluded sessions where this participant's grade entry exists and has a score.
    ''' This is the "X" in the sessions "X of Y" field.
    ''' </summary>
    Private Function GetSessionCount(ByVal participant As TTParticipant) As Integer
        Dim iCount As Integer = 0
        Dim GradeEntry As TTGradeEntry
        For Each s As TTSessionLibrary.TTSessionMetaData In _Course.Sessions
            If s.IsExcluded = False Then
                GradeEntry = s.GradeEntry(participant.ID)
                If Not IsNothing(GradeEntry) AndAlso GradeEntry.HasScore Then iCount = iCount + 1
            End If
        Next
        Return iCount
    End Function

    ''' <summary>
    ''' Adds score and participation points from every non-excluded session where the participant
    ''' has a grade entry, even if it has no score.
    ''' </summary>
    Private Function GetTotalPointsEarned(ByVal participant As TTParticipant) As Double
        Dim iPoints As Double = 0
        Dim GradeEntry As TTGradeEntry
        For Each s As TTSessionLibrary.TTSessionMetaData In _Course.Sessions
            If s.IsExcluded = False Then
                GradeEntry = s.GradeEntry(participant.ID)
                If Not IsNothing(GradeEntry) Then iPoints = iPoints + GradeEntry.Score + GradeEntry.ParticipationPoints
            End If
        Next
        Return iPoints
    End Function

    ''' <summary>
    ''' Example with a benchmark of 80: 0.85 gives "+5.00%", 0.72 gives "-8.00%", and exactly 0.80
    ''' gives "+0.00%".
    ''' </summary>
    Private Function CalculateBenchmark(ByVal percentage As Double) As String
        Dim benchmark As Double = percentage * 100 - _Course.Benchmark
        Dim strBenchmark As String
        If benchmark >= 0 Then
            strBenchmark = "+"
        Else
            strBenchmark = ""
        End If

        Return strBenchmark & Format(benchmark, DOUBLE_FORMAT_TWO_DECIMALS) & "%"
    End Function

#End Region

#End Region

End Class
End Namespace
