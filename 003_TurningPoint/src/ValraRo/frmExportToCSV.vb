' Exports either a course grid or participant grade reports to comma-separated files, and which
' one depends on the constructor that built the form. The course constructor stores a DataGridView
' and summary strings, then waits for the Export button. The participant constructor hides the
' column-choice radio buttons, collapses the form and starts the export at once. Both paths ask
' for a file name with a SaveFileDialog, store its folder in the shared settings object
' g_oSettings, and write rows through one StreamWriter. Fields are not quoted, so text values have
' their commas replaced by spaces to keep each row's field count intact.
Imports System.IO
Imports Lorvonia
Imports Lorvonia.tt_csv
Imports Lorvonia.TTSessionLibrary
Imports Lorvonia.TTSessionLibrary.TTFileBackupManager

Namespace ValraRo
Public Class frmExportToCSV
    ''' <summary>
    ''' Set once by a constructor and read by btnExport_Click to choose between the grid export and
    ''' the participant export.
    ''' </summary>
    Private Enum CSVExportType
        CourseReport = 1
        ParticipantReport = 2
    End Enum

    ''' <summary>
    ''' Format string passed to Format for points, so 7.5 is written as 7.50.
    ''' </summary>
    Protected Const DOUBLE_FORMAT_TWO_DECIMALS As String = "0.00"

#Region " Instance Variables "
    ''' <summary>
    ''' In CourseReport mode this grid supplies the header texts, cell values, column and row
    ''' visibility, and row Tags.
    ''' </summary>
    Private _grd As DataGridView
    Private _pListName As String
    Private _DateCreated As String
    ''' <summary>
    ''' The summary values are kept as strings and written as they are, after comma replacement, on
    ''' the first line of the course export.
    ''' </summary>
    Private _NumberOfColumns As String
    Private _NumberOfParticipants As String
    Private _MaxPoints As String
    Private _AvgScore As String
    ''' <summary>
    ''' When zero, rows whose first cell contains "unassigned" in any case get no cell values in the
    ''' export; _RemovedCount does the same for "removed".
    ''' </summary>
    Private _UnassignedCount As Integer
    Private _RemovedCount As Integer
    Private _ExportType As CSVExportType

    'participant export related variables
    Private _Course As Repository.TTCourse
    ''' <summary>
    ''' Nothing means every participant in the course master list is exported; otherwise only this
    ''' one is.
    ''' </summary>
    Private _Participant As TTParticipant
    ''' <summary>
    ''' ExtendedInfo adds device, user info and group fields to each participant's summary line.
    ''' </summary>
    Private _PartInfo As TTReports.TTParticipantReport.ParticipantInfoType
    ''' <summary>
    ''' Selects whether session rows carry a date column, a name column, or both (ExtendedInfo).
    ''' </summary>
    Private _SessionDetails As TTReports.TTParticipantReport.SessionDetailsType
    Private _ShowPerformancePoints As Boolean
    Private _ShowAttendancePoints As Boolean
    Private _ShowBenchmark As Boolean
    Private _ShowPerformanceScale As Boolean
    ''' <summary>
    ''' Used as the save dialog's initial folder; both constructors set it to an empty string.
    ''' </summary>
    Private _SavePath As String
#End Region


    ''' <summary>
    ''' Course-report constructor: captures the grid and its summary values and leaves the export to
    ''' the Export button, which is where the rdoCurrentView choice gets read.
    ''' </summary>
    Public Sub New(ByVal pGrid As DataGridView, ByVal plistName As String, ByVal pDateCreated As String, ByVal pNumberOfColumns As String, ByVal pNumberOfParticipants As String, ByVal pMaxPoints As String, ByVal pAvgScore As String, ByVal pUnassigned As Integer, ByVal pRemoved As Integer, ByRef pSettings As TCSettings)

        ' THIS CALL IS REQUIRED BY THE WINDOWS FORM DESIGNER.
        InitializeComponent()
        ' ADD ANY INITIALIZATION AFTER THE INITIALIZECOMPONENT() CALL.

        Me._grd = pGrid
        Me._pListName = plistName
        Me._DateCreated = pDateCreated
        Me._NumberOfColumns = pNumberOfColumns
        Me._NumberOfParticipants = pNumberOfParticipants
        Me._MaxPoints = pMaxPoints
        Me._AvgScore = pAvgScore
        Me._UnassignedCount = pUnassigned
        Me._RemovedCount = pRemoved
        ' Stores the caller's settings object in g_oSettings; both exports later update it with
        ' the chosen folder.
        g_oSettings = pSettings
        Me._SavePath = ""
        Me._ExportType = CSVExportType.CourseReport
    End Sub

    ''' <summary>
    ''' Participant-report constructor: runs the export straight away, so the save dialog appears
    ''' while the form is still being constructed, before it is shown.
    ''' </summary>
    Public Sub New(ByVal pCourse As Repository.TTCourse, ByVal pSelectedParticipant As TTParticipant, ByVal pPartInfo As TTReports.TTParticipantReport.ParticipantInfoType, ByVal pSessionDetails As TTReports.TTParticipantReport.SessionDetailsType, ByVal pShowPerformancePoints As Boolean, ByVal pShowAttendancePoints As Boolean, ByVal pShowBenchmark As Boolean, ByVal pShowPerformanceScale As Boolean, ByRef pSettings As TCSettings)

        ' THIS CALL IS REQUIRED BY THE WINDOWS FORM DESIGNER.
        InitializeComponent()
        ' ADD ANY INITIALIZATION AFTER THE INITIALIZECOMPONENT() CALL.

        Me._Course = pCourse
        Me._Participant = pSelectedParticipant
        Me._PartInfo = pPartInfo
        Me._SessionDetails = pSessionDetails
        Me._ShowPerformancePoints = pShowPerformancePoints
        Me._ShowAttendancePoints = pShowAttendancePoints
        Me._ShowBenchmark = pShowBenchmark
        Me._ShowPerformanceScale = pShowPerformanceScale
        g_oSettings = pSettings
        Me._SavePath = ""
        Me._ExportType = CSVExportType.ParticipantReport

        'hide unused form element
        Me.rdoAllColumns.Visible = False
        Me.rdoCurrentView.Visible = False

        'resize form
        Me.Height = 0

        ' A cancelled dialog here just returns; btnExport can run the export again.
        ExportParticipantReport()
    End Sub

    ''' <summary>
    ''' Dispatches on the mode fixed at construction; each click repeats the export with a fresh
    ''' save dialog.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Select Case _ExportType
            Case CSVExportType.CourseReport
                ExportCourseReport()
            Case CSVExportType.ParticipantReport
                ExportParticipantReport()
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult ends the form when it was opened with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Writes the course grid as CSV: a summary line, a header row, then one line per grid row,
    ''' with four participant fields in front of the header and tagged rows. With rdoCurrentView
    ''' checked only visible columns are written; otherwise every column from index 1 is. Column 0
    ''' is never written as a column. On success the form closes; an exception shows a retry message
    ''' and leaves it open.
    ''' </summary>
    Private Sub ExportCourseReport()
        Try
            Dim SaveFile As SaveFileDialog = New SaveFileDialog()

            SaveFile.InitialDirectory = _SavePath
            ' The default name is the list name plus _sessions.csv, so a list named Week1 suggests
            ' Week1_sessions.csv.
            SaveFile.FileName = _pListName & "_sessions.csv"
            SaveFile.Filter = "csv Files (*.csv)|*.csv"

            Dim strName As String
            ' Any result other than Cancel counts as accepted; cancelling writes nothing and
            ' leaves the settings untouched.
            If SaveFile.ShowDialog <> DialogResult.Cancel Then
                strName = SaveFile.FileName
            Else
                Exit Sub
            End If

            'save export path to backup settings
            g_oSettings.RMExportPath = IO.Path.GetDirectoryName(SaveFile.FileName)

            Dim i, j As Integer
            Dim rowString As String
            Dim bRowAdded As Boolean
            Dim p_partic As TTParticipant

            rowString = ""

            ' The Using block closes the file even when a row throws, so the Catch below runs with
            ' the writer already disposed.
            Using tw As StreamWriter = New StreamWriter(strName)

            'enter list info
            rowString = _pListName.Replace(","c, " "c) & ","c & _NumberOfColumns.Replace(","c, " "c) & ","c
            rowString &= _NumberOfParticipants.Replace(","c, " "c) & ","c & _MaxPoints.Replace(","c, " "c) & ","c & _AvgScore.Replace(","c, " "c)
            tw.WriteLine(rowString)
            bRowAdded = False
            rowString = ""

            ' For the visible-column header, a visible column gets a comma only when
            ' VisibleColOffset lands on a visible column. With five columns where 3 and 4 are
            ' hidden, VisibleColOffset(2) checks index 3, finds it hidden and returns 4, also
            ' hidden, so column 2 is written without a comma.
            If rdoCurrentView.Checked Then
                For j = 1 To _grd.ColumnCount - 1
                    If _grd.Columns(j).Visible Then
                        If j < _grd.ColumnCount - 1 Then
                            If _grd.Columns(VisibleColOffset(j)).Visible Then
                                rowString = rowString + _grd.Columns(j).HeaderText.Replace(","c, " "c) & ","c
                            Else
                                rowString = rowString + _grd.Columns(j).HeaderText.Replace(","c, " "c)
                            End If
                        Else
                            rowString = rowString + _grd.Columns(j).HeaderText.Replace(","c, " "c)
                        End If
                    End If
                Next
            Else
                ' All-columns header: every column from 1 on, comma-separated, with the last one
                ' written without a trailing comma.
                For j = 1 To _grd.ColumnCount - 1
                    If j < _grd.ColumnCount - 1 Then
                        rowString = rowString + _grd.Columns(j).HeaderText.Replace(","c, " "c) & ","c
                    Else
                        rowString = rowString + _grd.Columns(j).HeaderText.Replace(","c, " "c)
                    End If
                Next
            End If

            ' Puts the DeviceID, LastName, FirstName and UserID headers in front, matching what
            ' InsertParticipantInfo adds to each tagged data row.
            InsertParticipantInfoHeaders(rowString)
            tw.WriteLine(rowString)

            p_partic = Nothing

            ' Each grid row produces one output line; in current view a hidden row keeps an empty
            ' rowString and is written as an empty line.
            For i = 0 To _grd.Rows.Count - 1
                rowString = ""

                ' Only rows tagged with a TTParticipant get the four participant fields; other
                ' rows start directly with their cell values.
                If TypeOf _grd.Rows(i).Tag Is TTParticipant Then
                    p_partic = CType(_grd.Rows(i).Tag, TTParticipant)
                Else
                    p_partic = Nothing
                End If

                If rdoCurrentView.Checked Then
                    If _grd.Rows(i).Visible Then
                        ' Rows whose ColName cell is exactly Unassigned Devices or Removed
                        ' Participants are written as that label alone, with none of their cell
                        ' values.
                        If _grd.Rows(i).Cells("ColName").Value = "Unassigned Devices" Then
                            rowString = "Unassigned Devices"
                        ElseIf _grd.Rows(i).Cells("ColName").Value = "Removed Participants" Then
                            rowString = "Removed Participants"
                        Else
                            For j = 1 To _grd.ColumnCount - 1
                                If _grd.Columns(j).Visible Then
                                    bRowAdded = False
                                    ' When the matching count is zero, rows whose first cell
                                    ' contains "unassigned" or "removed" get no cell values, but
                                    ' the line itself is still written.
                                    If LCase(_grd.Rows(i).Cells(0).Value.ToString()).Contains("unassigned") And _UnassignedCount = 0 Then
                                        bRowAdded = False
                                    ElseIf LCase(_grd.Rows(i).Cells(0).Value.ToString()).Contains("removed") And _RemovedCount = 0 Then
                                        bRowAdded = False
                                    Else
                                        bRowAdded = True
                                    End If

                                    If bRowAdded Then
                                        ' AddRow appends the cell and chooses its separator with
                                        ' the same visibility rule as the header.
                                        AddRow(i, j, rowString)
                                    End If
                                End If
                            Next
                        End If
                        ' Participant fields are added after the cells are built, so they come
                        ' before the cell values in the line.
                        If Not IsNothing(p_partic) Then
                            InsertParticipantInfo(p_partic, rowString)
                        End If
                    End If
                Else
                    If _grd.Rows(i).Cells("ColName").Value = "Unassigned Devices" Then
                        rowString = "Unassigned Devices"
                    ElseIf _grd.Rows(i).Cells("ColName").Value = "Removed Participants" Then
                        rowString = "Removed Participants"
                    Else
                        For j = 1 To _grd.ColumnCount - 1
                            bRowAdded = False
                            If LCase(_grd.Rows(i).Cells(0).Value.ToString()).Contains("unassigned") And _UnassignedCount = 0 Then
                                bRowAdded = False
                            ElseIf LCase(_grd.Rows(i).Cells(0).Value.ToString()).Contains("removed") And _RemovedCount = 0 Then
                                bRowAdded = False
                            Else
                                bRowAdded = True
                            End If

                            If bRowAdded Then
                                If j < _grd.ColumnCount - 1 Then
                                    ' A null cell becomes a single space so the field still takes
                                    ' up its column.
                                    If _grd.Rows(i).Cells(j).Value IsNot Nothing Then
                                        rowString = rowString + _grd.Rows(i).Cells(j).Value.ToString().Replace(","c, " "c) & ","c
                                    Else
                                        rowString = rowString + " ,"
                                    End If
                                Else
                                    If _grd.Rows(i).Cells(j).Value IsNot Nothing Then
                                        rowString = rowString + _grd.Rows(i).Cells(j).Value.ToString().Replace(","c, " "c)
                                    Else
                                        rowString = rowString + " "
                                    End If
                                End If
                            End If
                        Next
                    End If
                    If Not IsNothing(p_partic) Then
                        InsertParticipantInfo(p_partic, rowString)
                    End If
                End If
                tw.WriteLine(rowString)
            Next

            End Using
            ' The form closes only after the Using block has flushed and closed the file.
            Me.Close()
        Catch ex As Exception
            ' Any failure, including a path that cannot be written, ends up here; the form stays
            ' open so the export can be retried.
            TTUI.TTMsgBox.ShowForm("An error occurred while exporting list """ + _pListName + """.  Please re-try your export.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End Try
    End Sub

    ''' <summary>
    ''' Builds four header texts from resources, each followed by a comma, and places them in front
    ''' of the given header row.
    ''' </summary>
    Private Sub InsertParticipantInfoHeaders(ByRef HeaderRowString As String)
        Dim sTempString As String = Nothing

        sTempString = My.Resources.Resources.CSVExportDeviceIDHeader + ","
        sTempString = sTempString + My.Resources.Resources.CSVExportLastName + ","
        sTempString = sTempString + My.Resources.Resources.CSVExportFirstName + ","
        sTempString = sTempString + My.Resources.Resources.CSVExportUserID + ","

        HeaderRowString = sTempString + HeaderRowString
    End Sub

    ''' <summary>
    ''' Adds the participant's device IDs, last name, first name and user info, each followed by a
    ''' comma, to the front of a data row.
    ''' </summary>
    Private Sub InsertParticipantInfo(ByVal participant As TTParticipant, ByRef RowString As String)
        Dim sDeviceID As String = Nothing
        Dim sFirstName As String = Nothing
        Dim sLastName As String = Nothing
        Dim sUserID As String = Nothing

        ' With a non-empty participant ID, all devices are joined with semicolons (two devices
        ' give A;B) so they stay in one CSV field; otherwise the single AssignedDeviceID is used.
        If Not String.IsNullOrEmpty(participant.ID) Then
            sDeviceID = Join(participant.Devices.ToArray, ";")
        Else
            sDeviceID = participant.AssignedDeviceID
        End If
        ' Null values become empty strings so the Replace calls below have a string to work on and
        ' the field comes out empty.
        If String.IsNullOrEmpty(sDeviceID) Then
            sDeviceID = String.Empty
        End If
        sLastName = participant.LastName
        If String.IsNullOrEmpty(sLastName) Then
            sLastName = String.Empty
        End If
        sFirstName = participant.FirstName
        If String.IsNullOrEmpty(sFirstName) Then
            sFirstName = String.Empty
        End If
        sUserID = participant.Userinfo
        If String.IsNullOrEmpty(sUserID) Then
            sUserID = String.Empty
        End If

        'insert info into this row
        RowString = sDeviceID + "," & sLastName.Replace(","c, " "c) + "," & sFirstName.Replace(","c, " "c) + "," & sUserID.Replace(","c, " "c) + "," & RowString
    End Sub

    ''' <summary>
    ''' Appends one cell of a visible column for the current-view export. A comma follows only when
    ''' the column is not the last and VisibleColOffset points at a visible column; a null value is
    ''' written as a space.
    ''' </summary>
    Private Sub AddRow(ByRef iRow As Integer, ByRef iCol As Integer, ByRef RowString As String)
        If iCol < _grd.ColumnCount - 1 Then
            If _grd.Columns(VisibleColOffset(iCol)).Visible Then
                If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                    RowString = RowString & _grd.Rows(iRow).Cells(iCol).Value.ToString().Replace(","c, " "c) & ","c
                Else
                    RowString = RowString & " ,"
                End If
            Else
                If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                    RowString = RowString & _grd.Rows(iRow).Cells(iCol).Value.ToString().Replace(","c, " "c)
                Else
                    RowString = RowString & " "
                End If
            End If
        Else
            If _grd.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
                RowString = RowString & _grd.Rows(iRow).Cells(iCol).Value.ToString().Replace(","c, " "c)
            Else
                RowString = RowString & " "
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the first visible column after cIdx, searching up to the next-to-last
    ''' column. If none is found, the For loop leaves i one past its bound, which is the last column
    ''' index, so callers then test that column's own visibility. When cIdx+1 exceeds Count-2 the
    ''' body does not run and cIdx+1 is returned.
    ''' </summary>
    Private Function VisibleColOffset(ByVal cIdx As Integer) As Integer
        Dim i As Integer

        'search thru remaining columns quitting when we find 1st visible
        For i = cIdx + 1 To _grd.Columns.Count - 2
            If _grd.Columns(i).Visible Then
                Exit For
            End If
        Next
        Return i
    End Function

    ''' <summary>
    ''' Writes the participant report to one file through AddParticipantToExport, either for the
    ''' chosen participant or for each master-list participant in turn.
    ''' </summary>
    Private Sub ExportParticipantReport()

        Try
            Dim SaveFile As SaveFileDialog = New SaveFileDialog()

            SaveFile.InitialDirectory = _SavePath
            ' The default file name is the course name plus _participants.csv.
            SaveFile.FileName = _Course.Name & "_participants.csv"
            SaveFile.Filter = "csv Files (*.csv)|*.csv"

            Dim strName As String
            If SaveFile.ShowDialog <> DialogResult.Cancel Then
                strName = SaveFile.FileName
            Else
                Exit Sub
            End If

            'save export path to backup settings
            g_oSettings.RMExportPath = IO.Path.GetDirectoryName(SaveFile.FileName)

            Using tw As StreamWriter = New StreamWriter(strName)

            'does user want to output all participants?
            If IsNothing(_Participant) Then
                For Each p As TTParticipant In _Course.MasterList.Participants
                    AddParticipantToExport(p, tw)
                Next p
            Else
                AddParticipantToExport(_Participant, tw)
            End If

            End Using

        Catch ex As Exception
            ' Errors show a retry message that names the course.
            TTUI.TTMsgBox.ShowForm("An error occurred while exporting participants for list """ + _Course.Name + """.  Please re-try your export.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End Try
    End Sub

    ''' <summary>
    ''' Writes one participant's block: a summary line, a session header, one line per non-excluded
    ''' session and a totals line. The summary line's total comes from GetTotalPointsEarned and
    ''' GetSessionCount, while the session loop keeps its own running sums for the totals line.
    ''' </summary>
    Private Sub AddParticipantToExport(ByVal oPart As TTParticipant, ByRef tw As StreamWriter)
        'first report on participant info and session info
        Dim str As String = ""
        Dim oGE As TTGradeEntry
        Dim dOverallPercentage As Double

        'Report on participant info e.g. participant/devices/user id/groups
        If Not String.IsNullOrEmpty(oPart.DisplayName) Then
            str &= oPart.DisplayName.Replace(","c, " "c) & ","c
        End If

        ' Extended info adds devices, user info and groups; a missing value still leaves an empty,
        ' comma-terminated field.
        If _PartInfo = TTReports.TTParticipantReport.ParticipantInfoType.ExtendedInfo Then
            If oPart.DeviceCount > 0 Then
                str &= Join(oPart.Devices.ToArray, "; ") & ","c
            Else
                str &= ","
            End If

            If Not String.IsNullOrEmpty(oPart.Userinfo) Then
                str &= oPart.Userinfo.Replace(","c, " "c) & ","c
            Else
                str &= ","
            End If

            Dim groups As List(Of String) = oPart.GetGroups
            If groups.Count > 0 Then
                str &= Join(groups.ToArray, "; ") & ","c
            Else
                str &= ","
            End If
        End If

        ' The session count compares scored sessions with all sessions minus excluded and manual
        ' ones; 8 sessions with 1 excluded, 1 manual and 5 scored give 5 of 6.
        str &= GetSessionCount(oPart) & " of " & (_Course.SessionCount - _Course.ExcludedSessionCount - _Course.ManualSessionCount) & ","c
        Dim dTotalPointsEarned As Double = GetTotalPointsEarned(oPart)
        str &= Format(dTotalPointsEarned, DOUBLE_FORMAT_TWO_DECIMALS) & " of " & Format(_Course.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","c
        ' Ratio of earned points to course total points: 45 of 60 gives 0.75, FormatPercent shows
        ' it as a percent, and the performance scale receives 75.
        dOverallPercentage = (dTotalPointsEarned / _Course.TotalPoints)
        str &= FormatPercent(dOverallPercentage) & ","c

        If _ShowPerformanceScale Then
            str &= _Course.GetPerformance(dOverallPercentage * 100) & ","
        End If

        ' The benchmark is the last field and is added without a trailing comma.
        If _ShowBenchmark Then
            str &= CalculateBenchmark(dOverallPercentage)
        End If

        'output participant stuff
        tw.WriteLine(str)

        str = ""

        'write fields in report header
        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.DateAndNameInfo Or _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.ExtendedInfo Then
            str &= "Date,"
        End If
        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.SessionNameInfo Or _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.ExtendedInfo Then
            str &= "Session Name,"
        End If
        If _ShowPerformancePoints Then
            str &= "Performance Points,"
        End If
        If _ShowAttendancePoints Then
            str &= "Attendance Points,"
        End If
        str &= "Total Points Possible,"
        str &= "Percentage"

        tw.WriteLine(str)

        'now list sessions
        Dim dEarnedPoints As Double = 0
        Dim dTotalPoints As Double = 0
        Dim dEarnedAttendancePoints As Double = 0

        For Each oMD As TTSessionMetaData In _Course.Sessions
            If Not oMD.IsExcluded Then
                str = ""
                ' GradeEntry may return Nothing when the participant has no entry for this
                ' session, and every use below checks for that.
                oGE = oMD.GradeEntry(oPart.ID)

                If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.DateAndNameInfo Or _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.ExtendedInfo Then
                    str &= Format(oMD.DateCreated, "d") & ","
                End If

                If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.SessionNameInfo Or _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.ExtendedInfo Then
                    str &= oMD.Name.Replace(","c, " "c) & ","
                End If

                'keep track for totals later
                If Not IsNothing(oGE) Then dEarnedPoints += oGE.Score

                ' Points go into the running totals whether or not HasScore is set, but are shown
                ' only when it is; otherwise the field reads a dash.
                If _ShowPerformancePoints Then
                    If Not IsNothing(oGE) AndAlso oGE.HasScore Then
                        str &= Format(oGE.Score, DOUBLE_FORMAT_TWO_DECIMALS) & ","
                    Else
                        str &= "- ,"
                    End If
                End If

                'keep track for totals later
                If Not IsNothing(oGE) Then dEarnedAttendancePoints += oGE.AttendancePoints

                If _ShowAttendancePoints Then
                    If Not IsNothing(oGE) AndAlso oGE.HasScore Then
                        str &= Format(oGE.AttendancePoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
                    Else
                        str &= "- ,"
                    End If
                End If

                str &= Format(oMD.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
                ' The per-session percentage is score plus attendance over the session total, so 8
                ' + 2 out of 10 gives 1.0; with no grade entry it is 0.
                dOverallPercentage = If(IsNothing(oGE), 0.0, (oGE.Score + oGE.AttendancePoints) / oMD.TotalPoints)
                str &= FormatPercent(dOverallPercentage) & ","

                ' Session rows keep a trailing comma after the percentage, unlike the header.
                tw.WriteLine(str)
            End If
        Next

        ' The totals row starts with one empty field for each date or name column in the header.
        str = ""
        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.DateAndNameInfo Or _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.ExtendedInfo Then
            str &= ","
        End If
        Dim startPercentageColumn As Integer = 1

        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.ExtendedInfo Then
            startPercentageColumn = 2
        End If

        If _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.SessionNameInfo Or _SessionDetails = TTReports.TTParticipantReport.SessionDetailsType.ExtendedInfo Then
            str &= ","
        End If

        ' The totals row repeats the points columns, filled with the sums gathered in the session
        ' loop.
        If _ShowPerformancePoints Then
            str &= Format(dEarnedPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
        End If

        If _ShowAttendancePoints Then
            str &= Format(dEarnedAttendancePoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
        End If

        str &= Format(_Course.TotalPoints, DOUBLE_FORMAT_TWO_DECIMALS) & ","
        ' The overall percentage uses the course total, so earned 40 plus attendance 5 out of 60
        ' gives 0.75.
        dOverallPercentage = (dEarnedPoints + dEarnedAttendancePoints) / _Course.TotalPoints
        str &= FormatPercent(dOverallPercentage)
        tw.WriteLine(str)
    End Sub

    ''' <summary>
    ''' Counts non-excluded sessions where the participant has a grade entry with HasScore set; this
    ''' feeds the "n of m" field.
    ''' </summary>
    Private Function GetSessionCount(ByVal participant As TTParticipant) As Integer
        Dim iSesCnt As Integer = 0
        Dim oGE As TTGradeEntry

        'get total number of sessions that 'this' participant has taken
        For Each oMD As TTSessionMetaData In _Course.Sessions
            If Not oMD.IsExcluded Then
                oGE = oMD.GradeEntry(participant.ID)
                If Not IsNothing(oGE) Then
                    If oGE.HasScore Then
                        iSesCnt += 1
                    End If
                End If
            End If
        Next

        Return iSesCnt
    End Function

    ''' <summary>
    ''' Sums score and attendance points over non-excluded sessions, including entries without
    ''' HasScore, to give the summary line's earned total and percentage.
    ''' </summary>
    Private Function GetTotalPointsEarned(ByVal participant As TTParticipant) As Double
        Dim dPtsEarned As Double = 0
        Dim oGE As TTGradeEntry

        For Each oMD As TTSessionMetaData In _Course.Sessions
            If Not oMD.IsExcluded Then
                oGE = oMD.GradeEntry(participant.ID)
                If Not IsNothing(oGE) Then
                    dPtsEarned += oGE.Score + oGE.AttendancePoints
                End If
            End If
        Next
        Return dPtsEarned
    End Function

    ''' <summary>
    ''' Returns the gap between the percentage and the course benchmark in percentage points: 0.75
    ''' against a benchmark of 70 gives +5.00%, and against 80 gives -5.00%. A gap of exactly zero
    ''' also gets a plus sign.
    ''' </summary>
    Private Function CalculateBenchmark(ByVal percentage As Double) As String
        Dim strResult As String
        Dim benchmarkDifference As Double = (percentage * 100) - _Course.Benchmark

        If benchmarkDifference >= 0 Then
            strResult = "+"
        Else
            strResult = ""
        End If

        strResult &= Format(benchmarkDifference, DOUBLE_FORMAT_TWO_DECIMALS) & "%"

        Return strResult
    End Function

End Class
End Namespace
