' Shows a dialog where the user checks sessions of a course, picks an export scheme and a folder,
' and writes one file per checked session. Load fills the checklist from the course's sessions,
' pre-checking the one given as SessionMetaData, and then fills the scheme combo, preferring
' DefaultSchemeGuid. Changing the combo selection keeps the selected scheme and DefaultSchemeGuid
' in step. Export runs a SessionSchemeExporter for each checked session and writes each success to
' disk. It then groups the failed session names by result code into one summary message. Course
' must be set before the form loads, because Load walks its sessions.
Imports Turning
Imports Lorvonia
Imports Turning.TTCore
Imports Turning.TTCore.TTImport

Namespace TurningPoint
Public Class frmExportSessionByScheme

    ''' <summary>
    ''' Shared, so the last folder picked is offered again by later instances of this dialog in the
    ''' same process; it starts at My Documents.
    ''' </summary>
    Private Shared defaultDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    Dim _course As Repository.TTCourse
    Public Property Course() As Repository.TTCourse
        Get
            Return _course
        End Get
        Set(ByVal value As Repository.TTCourse)
            _course = value
        End Set
    End Property

    Dim _sessionMetaData As TTSessionLibrary.TTSessionMetaData
    Public Property SessionMetaData() As TTSessionLibrary.TTSessionMetaData
        Get
            Return _sessionMetaData
        End Get
        Set(ByVal value As TTSessionLibrary.TTSessionMetaData)
            _sessionMetaData = value
        End Set
    End Property

    Dim _session As TTSessionLibrary.TTSession

    ''' <summary>
    ''' Used to preselect a scheme when the combo is filled, and overwritten on every selection
    ''' change, so a caller can read back the user's choice after the dialog closes.
    ''' </summary>
    Dim _defaultSchemeGuid As String
    Public Property DefaultSchemeGuid() As String
        Get
            Return _defaultSchemeGuid
        End Get
        Set(ByVal value As String)
            _defaultSchemeGuid = value
        End Set
    End Property

    Dim _selectedScheme As TTExportScheme

    ''' <summary>
    ''' Holds the last scaling factor passed to ScaleControl (1,1 until then), so Load can scale the
    ''' list's fixed height.
    ''' </summary>
    Dim scaleFactor As SizeF = New SizeF(1, 1)
    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

    Private Sub frmExportSessionByScheme_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lstSessions.Items.Clear()
        Me.lstSessions.DisplayMember = "Name"
        btnExport.Enabled = False
        ' Uses the reference test Is, so only the very same metadata object is pre-checked; Export
        ' starts enabled only when that happens.
        For Each session As TTSessionLibrary.TTSessionMetaData In _course.Sessions
            If _sessionMetaData Is session Then
                Me.lstSessions.Items.Add(session, True)
                btnExport.Enabled = True
            Else
                Me.lstSessions.Items.Add(session, False)
            End If
        Next
        ' Example: a factor of 1.5 gives 111 * 1.5 = 166.5, which becomes 166 when converted to
        ' the Integer height, because VB rounds halves to even.
        lstSessions.Height = 111 * scaleFactor.Height
        GetExportSchemes()
    End Sub

    Private Sub GetExportSchemes()
        Dim schemeList As New TTImport.TTSchemeList
        schemeList.LoadSchemes(TTSchemeList.eSchemeLoadType.ExportSchemes)

        cboExportScheme.Items.Clear()

        ' If several schemes share the default Id, the last one wins; setting SelectedItem raises
        ' SelectedIndexChanged, which stores the scheme.
        For Each exp As TTImport.TTExportScheme In schemeList.ExportSchemes
            cboExportScheme.Items.Add(exp)
            If exp.Id = _defaultSchemeGuid Then
                cboExportScheme.SelectedItem = exp
            End If
        Next

        ' Falls back to the first scheme when none matched the default Id.
        If IsNothing(cboExportScheme.SelectedItem) AndAlso cboExportScheme.Items.Count > 0 Then
            cboExportScheme.SelectedIndex = 0
        End If

        'If the combo box does not have any export schemes verify that the
        'the export option is disabled.
        If cboExportScheme.Items.Count = 0 Then
            ' This only disables the button; it never enables it.
            btnExport.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboExportScheme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboExportScheme.SelectedIndexChanged
        ' The export code reads the file extension from this field, so it has to follow the combo.
        _selectedScheme = Me.cboExportScheme.SelectedItem
        _defaultSchemeGuid = _selectedScheme.Id
    End Sub

#Region "Export Schemes"
    ''' <summary>
    ''' Adds a heading and one bullet per session name, but only when that result code occurred; the
    ''' string is ByRef so calls append in place. The order of the calls below sets the section
    ''' order, not the SortedList's key order.
    ''' </summary>
    Private Sub AppendFailure(ByRef failureMessage As String, ByVal failureCauses As SortedList(Of SessionSchemeExporter.ExportResult, List(Of String)), ByVal failure As SessionSchemeExporter.ExportResult, ByVal message As String)
        If failureCauses.ContainsKey(failure) Then
            failureMessage &= vbCrLf & message & vbCrLf
            For Each detail In failureCauses(failure)
                failureMessage &= "     • " & detail & vbCrLf
            Next
        End If
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim exporter As SessionSchemeExporter = Nothing
        Dim exportResult As SessionSchemeExporter.ExportResult
        Dim missingParticipantWarning As Boolean = False
        Dim fileName As String
        Dim sessionCount As Integer = 0
        Dim folderBrowserDialog As New FolderBrowserDialog()
        Dim moreSeatsNeeded As Boolean = False
        Dim requiredHeaders As String = ""

        Dim failures As New SortedList(Of SessionSchemeExporter.ExportResult, List(Of String))

        ' Cancelling here exits before any progress is shown or any file is written.
        folderBrowserDialog.SelectedPath = defaultDirectory
        If folderBrowserDialog.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        defaultDirectory = folderBrowserDialog.SelectedPath

        Dim progressId As Integer = 0

        Repository.Repository.RaiseStartProgress(My.Resources.Localization.ExportingSessions, False, False, progressId)
        ' Each item is an Object, so session.name is resolved at run time.
        For Each session In lstSessions.CheckedItems
            sessionCount = sessionCount + 1
            ' Reset on each pass so that, if construction throws, the RequiredHeaders check below
            ' sees Nothing and not the previous session's exporter.
            exporter = Nothing

            Try


                ' Example of the other branch: text "Quiz", extension "csv" and the third checked
                ' session give "Quiz_3.csv", because sessionCount counts checked sessions from 1.
                If String.IsNullOrEmpty(txtFilename.Text) = True Then
                    'If the session name contains a period which precedes the file extension the name will be truncated.
                    'Since we want the .responses.txt extension to be appended to the session name we will simply
                    'append the file extension to the session name.
                    fileName = Common.MakeFileNameSafe(session.name & "." & _selectedScheme.Extension)
                Else
                    fileName = Common.MakeFileNameSafe(txtFilename.Text & "_" & sessionCount & "." & _selectedScheme.Extension)
                End If

                exporter = New SessionSchemeExporter(Course, session, _selectedScheme)
                exportResult = exporter.ExportSession()

                ' Only a successful export is written; other results fall through to the failure
                ' grouping.
                If exportResult = SessionSchemeExporter.ExportResult.Success Then
                    If exporter.ParticipantsSkipped = True Then
                        If missingParticipantWarning = False Then
                            missingParticipantWarning = True
                        End If
                    End If
                    'If the export succeeded perform the file export.
                    Dim result As Boolean = WriteExportFile(folderBrowserDialog.SelectedPath, fileName, exporter.ExportString)
                    'If the export to file fails update the result code.
                    If result = False Then
                        ' WriteExportFile has already shown its own error box; the session is
                        ' still listed under the unknown-failure section.
                        exportResult = SessionSchemeExporter.ExportResult.UnknownFailure
                    End If
                End If
                ' Or keeps this True once any session needs seats; it is skipped when an exception
                ' is thrown earlier in the Try.
                moreSeatsNeeded = moreSeatsNeeded Or exporter.HasUnlicensed
            Catch ex As SessionSchemeExporter.ExportException
                ' Exporter failures carry their own result code, which is grouped like a returned
                ' code.
                exportResult = ex.FailureReason
            Catch ex As Exception
                Repository.TTLog.LogMessage(Repository.TTLog.LogEventType.Warning, ex.Message, ex.StackTrace)
                exportResult = SessionSchemeExporter.ExportResult.UnknownFailure
            End Try

            ' Each session with missing headers overwrites this, so the summary shows the headers
            ' of the last such session only.
            If exportResult = SessionSchemeExporter.ExportResult.MissingHeaders AndAlso exporter IsNot Nothing Then
                requiredHeaders = Join(exporter.RequiredHeaders, ", ")
            End If

            If exportResult <> SessionSchemeExporter.ExportResult.Success Then
                If Not failures.ContainsKey(exportResult) Then
                    failures.Add(exportResult, New List(Of String))
                End If
                ' Groups session names under their result code for the summary.
                failures(exportResult).Add(session.name)
            End If
        Next

        Repository.Repository.RaiseStopProgress(progressId)
        If failures.Count > 0 Then
            Dim fmsg As String = My.Resources.Localization.ExportFailure_General & vbCrLf

            AppendFailure(fmsg, failures, SessionSchemeExporter.ExportResult.SessionNotFound, My.Resources.Localization.ExportFailure_MissingSession)
            AppendFailure(fmsg, failures, SessionSchemeExporter.ExportResult.ManualNotSupported, My.Resources.Localization.ExportFailure_NoManual)
            AppendFailure(fmsg, failures, SessionSchemeExporter.ExportResult.NoParticipants, My.Resources.Localization.ExportFailure_NoParticipants)
            ' The header list is formatted into this section's text.
            AppendFailure(fmsg, failures, SessionSchemeExporter.ExportResult.MissingHeaders, Common.DisplayString(My.Resources.Localization.ExportFailure_MissingHeader, requiredHeaders))
            AppendFailure(fmsg, failures, SessionSchemeExporter.ExportResult.UnknownFailure, My.Resources.Localization.ExportFailure_Unknown)
            AppendFailure(fmsg, failures, SessionSchemeExporter.ExportResult.NotDatawise, My.Resources.Localization.ExportFailure_NotDatawise)


            TTUI.TTMsgBox.ShowForm(fmsg, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If

        If moreSeatsNeeded Then

            TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.WarningMoreSeatsNeeded, Repository.Repository.TurningPhoneNumber), MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If

        If missingParticipantWarning = True Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.Export_MissingParticipantData, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If
        ' Returns OK even when some or all sessions failed, after all messages have been shown.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The StreamWriter creates or overwrites the file. Any exception shows a message box and
    ''' returns False; True means the data was written.
    ''' </summary>
    Private Function WriteExportFile(folder As String, fileName As String, data As String) As Boolean
        Try
            Using fileToWrite As New IO.StreamWriter(folder & "\" & fileName)
                fileToWrite.Write(data)
            End Using
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.ErrorWhileExporting, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Each SetItemChecked call raises ItemCheck, which enables Export.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        For i = 0 To Me.lstSessions.Items.Count - 1
            Me.lstSessions.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnDeselectAll_Click(sender As Object, e As EventArgs) Handles btnDeselectAll.Click
        Dim i As Integer
        For i = 0 To Me.lstSessions.Items.Count - 1
            Me.lstSessions.SetItemChecked(i, False)
        Next
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the new state is applied, so CheckedItems still holds the old state.
    ''' Only unchecking the one remaining checked item disables Export. Example: with only index 2
    ''' checked, unchecking index 2 disables Export, while checking index 0 enables it.
    ''' </summary>
    Private Sub lstSessions_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstSessions.ItemCheck
        'Disable the export  button if all items in the checked list box are unchecked only
        If lstSessions.CheckedItems.Count = 1 AndAlso e.Index = lstSessions.CheckedIndices(0) AndAlso e.NewValue = CheckState.Unchecked Then
            btnExport.Enabled = False
        Else
            btnExport.Enabled = True
        End If
    End Sub
#End Region

End Class
End Namespace
