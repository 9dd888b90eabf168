' Lets the user pick sessions from the active courses and export each one to its own file under a
' chosen directory. On load, a checkbox list is built with one group per course, and each item
' carries its session info in Tag. The session set through SelectedSession is pre-checked, so that
' property must be assigned before the form loads. Export gathers the checked sessions, checks the
' inputs, and calls SaveSessionFile once per session, repeating a call while it returns Retry and
' stopping on Cancel.
Imports Lorvonia.Repository
Imports System.IO

Namespace ValraRo
Public Class frmExportSession

    Private m_SelectedSession As TTSessionInfo
    ''' <summary>
    ''' Appended to the session name to form the exported file name.
    ''' </summary>
    Private Const kSessionFileExtension As String = ".tpzx"

    Public Property SelectedSession As TTSessionInfo
        Get
            Return m_SelectedSession
        End Get
        Set(ByVal value As TTSessionInfo)
            m_SelectedSession = value
        End Set
    End Property

    Private Sub frmExportSession_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeLVWSessions()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub InitializeLVWSessions()
        lvwSessions.Clear()
        lvwSessions.Groups.Clear()
        lvwSessions.Columns.Clear()
        lvwSessions.View = Windows.Forms.View.Details
        lvwSessions.HeaderStyle = Windows.Forms.ColumnHeaderStyle.None

        Dim lvwItem As ListViewItem
        ' A single headerless column in Details view shows the session names, while the groups
        ' supply the course headings.
        Dim colHeader As ColumnHeader = lvwSessions.Columns.Add("Sessions")
        colHeader.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)

        For Each course As TTCourseInfo In Lorvonia.Repository.Repository.ActiveCourses
            If course.SessionCount > 0 Then
                If Not course.IsSpecialCourse Then
                    ' Ordinary courses are keyed by their CourseID string and special courses by
                    ' their name; the same key is used below to find the group for each item.
                    lvwSessions.Groups.Add(course.CourseID.ToString, course.Name)
                Else
                    lvwSessions.Groups.Add(course.Name, course.Name)
                End If

                For Each sessionInfo As TTSessionInfo In course.ActiveSessions
                    ' Sessions of the DeletedItemsLegacy type are left out of the list entirely.
                    If sessionInfo.SessionType <> TTSessionType.DeletedItemsLegacy Then
                        lvwItem = New ListViewItem(sessionInfo.Name)
                        lvwItem.Tag = sessionInfo
                        If Not course.IsSpecialCourse Then
                            lvwItem.Group = lvwSessions.Groups(course.CourseID.ToString)
                        Else
                            lvwItem.Group = lvwSessions.Groups(course.Name)
                        End If
                        lvwSessions.Items.Add(lvwItem)

                        ' This is a reference comparison, so only the exact object instance
                        ' assigned to SelectedSession gets pre-checked.
                        If sessionInfo Is m_SelectedSession Then
                            lvwItem.Checked = True
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim item As ListViewItem
        For Each item In lvwSessions.Items
            item.Checked = True
        Next
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtOutputDirectory.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Each check that follows shows a message and exits, leaving the dialog open so the user
        ' can correct the input.
        Dim strOutputDir As String = Trim(txtOutputDirectory.Text)

        If strOutputDir = "" Then
            TTUI.TTMsgBox.ShowForm("Please choose an export directory before continuing.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub
        End If

        Dim result As DialogResult
        Dim sessionList As New List(Of TTSessionInfo)
        For Each lvwItem As ListViewItem In lvwSessions.Items
            If lvwItem.Checked Then
                ' Tag always holds a TTSessionInfo because InitializeLVWSessions sets it on every
                ' item it adds.
                sessionList.Add(DirectCast(lvwItem.Tag, TTSessionInfo))
            End If
        Next

        If sessionList.Count = 0 Then
            TTUI.TTMsgBox.ShowForm("Please select at least one session.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub
        End If

        If Not Directory.Exists(strOutputDir) Then
            TTUI.TTMsgBox.ShowForm("The output directory does not exist.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Exit Sub
        End If

        result = Windows.Forms.DialogResult.None
        ' Retry repeats the same session. OK or Ignore (a declined overwrite) moves on to the next
        ' session. Cancel abandons all remaining sessions.
        For Each sessionInfo As TTSessionInfo In sessionList
            Do
                result = SaveSessionFile(sessionInfo)
            Loop Until result <> Windows.Forms.DialogResult.Retry

            If result = Windows.Forms.DialogResult.Cancel Then
                Exit For
            End If
            result = Windows.Forms.DialogResult.None
        Next

        ' Set even when the loop was cancelled part way, so the form closes with OK either way.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Function SaveSessionFile(ByVal sessionInfo As TTSessionInfo) As DialogResult
        ' A session whose data cannot be loaded is reported through the retry dialog, and that
        ' dialog's answer drives the caller's loop.
        If IsNothing(sessionInfo.Session) Then
            Dim strError As String = "Cannot find '" & sessionInfo.Name & "'. This session may have been deleted or moved."
            Using dlg As New frmRetryDialog
                Return dlg.ShowDialog(strError)
            End Using
        End If

        ' The target is the output directory, then a subfolder named after the course, then the
        ' session name plus the extension. For example, "C:\Out", course "Math" and session "Quiz
        ' 1" give "C:\Out\Math\Quiz 1.tpzx".
        Dim strOutputDir As String = Trim(txtOutputDirectory.Text)
        Dim strSessionDir As String = Path.Combine(strOutputDir, sessionInfo.Course.Name)
        Dim strFilePath As String = Path.Combine(strSessionDir, sessionInfo.Name) & kSessionFileExtension

        If File.Exists(strFilePath) Then
            Dim strPrompt As String = "File " & Path.GetFileName(strFilePath) & " already exists. " & _
                                        "Would you like to overwrite it?"
            ' Any answer other than Yes returns Ignore, so the caller skips this session without
            ' retrying.
            Select Case TTUI.TTMsgBox.ShowForm(strPrompt, MsgBoxStyle.YesNo, "", Me, "OK")
                Case Windows.Forms.DialogResult.Yes
                    ' Keep going...
                Case Else
                    Return Windows.Forms.DialogResult.Ignore
            End Select
        End If

        ' The output directory is checked again here, and either a missing directory or a failed
        ' save leads to the retry dialog.
        If Not Directory.Exists(strOutputDir) OrElse Not Lorvonia.Repository.Repository.SaveSessionFile(sessionInfo.Session, sessionInfo.Session.MetaData, strFilePath, False) Then
            Dim dlg As New frmRetryDialog
            Dim strError As String = "Failed to export '" & sessionInfo.Name & "'." & vbCrLf & vbCrLf & _
                                    "Please make sure you have permission to write to the specified directory and try again."
            Return dlg.ShowDialog(strError)
        End If

        ' OK tells the caller to continue with the next session.
        Return Windows.Forms.DialogResult.OK
    End Function

End Class
End Namespace
