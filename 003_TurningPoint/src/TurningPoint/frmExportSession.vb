' Lets the user pick sessions from the active courses, optionally set a password, and export each
' chosen session to a file in an output directory. On load, the form applies the password checkbox
' state and builds a grouped, checkable list whose items carry their session objects in Tag. The
' export handler reads the checked items back from those tags and validates the directory,
' password and selection. It then calls SaveSessionFile for each session, repeating while it
' returns Retry and stopping on Cancel. SelectedSessions must be set before Load, because the list
' reads it to pre-check items.
Imports System.IO
Imports TTUI
Imports Lorvonia.Repository

Namespace TurningPoint
Public Class frmExportSession

    ''' <summary>
    ''' Sessions to pre-check when the list is built. They are read through the backing field
    ''' _SelectedSessions, so a Nothing value fails at Contains.
    ''' </summary>
    Public Property SelectedSessions() As List(Of TTSessionInfo)
    Private Const SESSION_FILE_EXTENSION As String = ".tpzx"

    Private Sub frmExportSession_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Called with Nothing arguments to apply the initial checkbox state: it shows or hides the
        ' password panel, resizes the form and sets whether Export is enabled.
        chkUsePassword_CheckedChanged(Nothing, Nothing)
        InitializeListViewSessions()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch, with one group per active course that has sessions and one
    ''' item per non-quiz session.
    ''' </summary>
    Private Sub InitializeListViewSessions()
        lvwSessions.Clear()               'Clear the Contents of ListView
        lvwSessions.Groups.Clear()        'Clear any Groups in the ListView
        lvwSessions.Columns.Clear()       'Clear the ListView Columns
        lvwSessions.View = View.Details

        ' no column headers are displayed
        lvwSessions.HeaderStyle = ColumnHeaderStyle.None

        ' add one column that will span the width of the listview
        lvwSessions.Columns.Add(My.Resources.Localization.Sessions).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)

        Dim lvi As ListViewItem
        For Each course As TTCourseInfo In Repository.ActiveCourses
            If course.SessionCount > 0 Then
                ' Regular courses are keyed by CourseID and special courses by name. The same key
                ' is used below to fetch the group again, so both branches must stay matched.
                If Not course.IsSpecialCourse Then
                    lvwSessions.Groups.Add(course.CourseID.ToString, course.Name)
                Else
                    lvwSessions.Groups.Add(course.Name, course.Name)
                End If
                For Each s As TTSessionInfo In course.ActiveSessions
                    ' Quiz sessions are never listed, so they cannot be exported from this form.
                    If s.Metadata.SessionType <> Turning.TTSessionLibrary.TTSessionType.Quiz Then
                        lvi = New ListViewItem(s.Name)
                        ' Tag holds the session itself, so btnExport_Click recovers it directly
                        ' from the checked items.
                        lvi.Tag = s
                        If Not course.IsSpecialCourse Then
                            lvi.Group = lvwSessions.Groups(course.CourseID.ToString)
                        Else
                            lvi.Group = lvwSessions.Groups(course.Name)
                        End If

                        lvwSessions.Items.Add(lvi)

                        ' Pre-checks items whose session appears in SelectedSessions, using that
                        ' type's equality.
                        If _SelectedSessions.Contains(s) Then
                            lvi.Checked = True
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For Each lvi As ListViewItem In lvwSessions.Items
            lvi.Checked = True
        Next
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim fb As New FolderBrowserDialog
        If fb.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtOutputDirectory.Text = fb.SelectedPath
        End If
    End Sub

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        Dim directoryPath As String = Trim(txtOutputDirectory.Text)
        Dim password As String = Nothing

        ' The path is trimmed first, so a path of only spaces counts as empty.
        If directoryPath = "" Then
            TTMsgBox.ShowForm(My.Resources.Localization.ChooseExportDirectory, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        ' A password is only taken when the panel is visible. Otherwise password stays Nothing
        ' when passed to the export.
        If pnlPassword.Visible Then
            ' On a mismatch, clearing both boxes also fires CheckPasswords, which disables Export
            ' until both fields hold at least 8 characters again.
            If Not txtPassword.Text = txtVerification.Text Then
                TTMsgBox.ShowForm(My.Resources.Localization.PasswordMismatch, MsgBoxStyle.OkOnly, My.Resources.Localization.PasswordMismatch_Title, Nothing, "OK")
                txtPassword.Clear()
                txtVerification.Clear()
                txtPassword.Select()
                Return
            Else
                password = txtPassword.Text
            End If
        End If

        ' Built from checked items in list order, so files are written in display order.
        Dim chosenSessions As New List(Of TTSessionInfo)
        For Each lvi As ListViewItem In lvwSessions.Items
            If lvi.Checked Then
                chosenSessions.Add(CType(lvi.Tag, TTSessionInfo))
            End If
        Next

        If chosenSessions.Count = 0 Then
            TTMsgBox.ShowForm(My.Resources.Localization.Sesions_SelectOne, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        If Not Directory.Exists(directoryPath) Then
            TTMsgBox.ShowForm(My.Resources.Localization.OutputDirectoryDNE, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        Dim result As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None

        For Each sessionInfo As TTSessionInfo In chosenSessions
            ' A Retry result, which comes from the retry dialog, repeats the same session. Any
            ' other result moves on.
            Do
                result = SaveSessionFile(sessionInfo, password)

            Loop While result = Windows.Forms.DialogResult.Retry
            ' Cancel skips the remaining sessions and also skips ClearSession for the current one.
            ' Ignore and other results continue with the next session.
            If result = Windows.Forms.DialogResult.Cancel Then
                Exit For
            Else
                result = Windows.Forms.DialogResult.None
            End If


            sessionInfo.ClearSession()
        Next

        ' Set to OK even when the loop ended through Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Returns the retry dialog's result when the session is missing or the directory is gone, and
    ''' Ignore when the user declines to overwrite. Otherwise it returns ExportSessionFile's result.
    ''' </summary>
    Private Function SaveSessionFile(ByVal sessionInfo As TTSessionInfo, ByVal password As String) As Windows.Forms.DialogResult
        If IsNothing(sessionInfo.Session) Then
            Using frm As New frmRetryDialog
                frm.Text = My.Resources.Localization.FileNotFound
                Dim message As String = Common.DisplayString(My.Resources.Localization.Session_DeletedOrMoved, sessionInfo.Name)
                Return frm.ShowDialog(message)
            End Using
        End If

        Dim sessionName As String = sessionInfo.Name
        ' Each pass replaces every occurrence of the first invalid character found. For example,
        ' "A:B/C" becomes "A_B/C" and then "A_B_C".
        While sessionName.IndexOfAny(Path.GetInvalidFileNameChars()) <> -1
            sessionName = sessionName.Replace(sessionName.Substring(sessionName.IndexOfAny(Path.GetInvalidFileNameChars()), 1), "_")
        End While

        Dim courseName As String = sessionInfo.Course.Name
        While courseName.IndexOfAny(Path.GetInvalidFileNameChars()) <> -1
            courseName = courseName.Replace(courseName.Substring(courseName.IndexOfAny(Path.GetInvalidFileNameChars()), 1), "_")
        End While

        Dim directoryPath As String = Trim(txtOutputDirectory.Text)

        ' The target is directory\course\session.tpzx. Only the output directory itself is checked
        ' for existence, not the course subfolder.
        Dim filePath As String = Path.Combine(Path.Combine(directoryPath, courseName), sessionName)
        filePath = filePath & SESSION_FILE_EXTENSION
        ' Because of AndAlso, the prompt appears only when the file already exists. Any answer
        ' other than Yes returns Ignore, so the caller moves on without retrying.
        If File.Exists(filePath) AndAlso TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.FileXExists_Overwrite, Path.GetFileName(filePath)), MsgBoxStyle.YesNo, My.Resources.Localization.FileAlreadyExists, Me, "OK") <> Windows.Forms.DialogResult.Yes Then
            ' File exists and the user does not want to overwrite it
            Return Windows.Forms.DialogResult.Ignore
        ElseIf Not Directory.Exists(directoryPath) Then
            ' Reached when the output directory has vanished since btnExport_Click checked it. The
            ' dialog's answer decides whether the caller retries.
            Dim frm As New frmRetryDialog
            frm.Text = My.Resources.Localization.UnableToSave
            Dim message As String = Common.DisplayString(My.Resources.Localization.FailedExport_CheckPermissions, sessionInfo.Name)
            Return frm.ShowDialog(message)
        End If

        Return TurningFileIO.ExportSessionFile(sessionInfo.Session, sessionInfo.Session.MetaData, password, filePath, False)
    End Function

    ''' <summary>
    ''' While a password is used, Export is enabled only when both fields hold at least 8
    ''' characters. Whether the two match is checked later, at export time.
    ''' </summary>
    Private Sub CheckPasswords(sender As System.Object, e As System.EventArgs) Handles txtVerification.TextChanged, txtPassword.TextChanged
        If chkUsePassword.Checked Then
            If txtPassword.Text.Length >= 8 AndAlso txtVerification.Text.Length >= 8 Then
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        Else
            btnExport.Enabled = True
        End If
    End Sub

    Private Sub chkUsePassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUsePassword.CheckedChanged
        If chkUsePassword.Checked Then
            pnlPassword.Visible = True
            ' The form grows so its bottom sits just below the panel plus the bottom bar. When
            ' unchecked, it shrinks so the bottom bar starts where the panel began.
            Me.ClientSize = New Size(Me.ClientSize.Width, pnlPassword.Top + pnlPassword.Height + pnlBottom.Height)
            CheckPasswords(Nothing, Nothing)
        Else
            pnlPassword.Visible = False
            Me.ClientSize = New Size(Me.ClientSize.Width, pnlPassword.Top + pnlBottom.Height)
            btnExport.Enabled = True
        End If

    End Sub
End Class
End Namespace
