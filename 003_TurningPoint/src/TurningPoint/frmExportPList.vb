' Writes the chosen participant lists to .tplx files in a folder the user picks. On load it fills
' a checkbox list view with the active courses, leaving out special and learner courses and
' pre-checking SelectedCourse. Export checks the folder text and the selection, asks once for a
' password when the account uses encryption, then calls SavePListFile for each checked course. It
' repeats a course while that call returns Retry and stops the batch on Cancel. SavePListFile
' opens the course, builds a file name from it, asks before overwriting, and reports failures
' through a retry dialog whose result drives that loop.
Imports System.IO
Imports Lorvonia.Repository
Imports TTUI

Namespace TurningPoint
Public Class frmExportPList

#Region "Properties"

    ''' <summary>
    ''' The course to be checked in the list when frmExportPList is first initialized
    ''' </summary>
    Public Property SelectedCourse As TTCourseInfo

    ''' <summary>
    ''' The file extension for Participant Lists
    ''' </summary>
    Const P_LIST_EXTENSION As String = ".tplx"

#End Region

#Region "Form Load and Closing Events"

    Private Sub frmExportPList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeListViewPLists()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
#End Region

    Private Sub InitializeListViewPLists()
        lvwPLists.Clear()
        lvwPLists.Groups.Clear()
        lvwPLists.Columns.Clear()
        lvwPLists.View = View.Details
        lvwPLists.HeaderStyle = ColumnHeaderStyle.None
        ' A single column sized to its header text; the header itself is hidden by HeaderStyle
        ' None.
        lvwPLists.Columns.Add(My.Resources.Localization.ParticipantLists).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)

        For Each p In Repository.ActiveCourses
            If p.IsSpecialCourse OrElse p.CourseType = TTCourseInfo.TTCourseType.Learner Then Continue For

            Dim lvw As New ListViewItem(p.Name)
            ' The course object rides in Tag so export can recover it from the checked items.
            lvw.Tag = p

            lvwPLists.Items.Add(lvw)

            ' This is a reference comparison, so a course is pre-checked only when SelectedCourse
            ' is the same instance held in ActiveCourses.
            If p Is SelectedCourse Then
                lvw.Checked = True
            End If

        Next
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        For Each p As ListViewItem In lvwPLists.Items
            p.Checked = True
        Next
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim fbd As New FolderBrowserDialog
        If fbd.ShowDialog = DialogResult.OK Then
            txtOutputDirectory.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' Trimming makes a whitespace-only entry count as empty; SavePListFile trims the same
        ' textbox again when it builds each path.
        Dim outputDirectory As String = Trim(txtOutputDirectory.Text)

        If outputDirectory = "" Then
            TTMsgBox.ShowForm(My.Resources.Localization.ChooseExportDirectory, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        'Place all checked participant lists into a collection
        Dim courseList As New List(Of TTCourseInfo)
        For Each p As ListViewItem In lvwPLists.Items
            If p.Checked Then courseList.Add(p.Tag)
        Next

        If courseList.Count = 0 Then
            TTMsgBox.ShowForm(My.Resources.Localization.PList_SelectOne, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        If Not Directory.Exists(outputDirectory) Then
            TTMsgBox.ShowForm(My.Resources.Localization.OutputDirectoryDNE, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If

        Dim result As DialogResult = DialogResult.None
        Dim password As String = Nothing

        'Ask for Password if Encryption is being used
        If Repository.UserAccount.UsesEncryption Then
            Dim frm As New frmCreatePassword
            ' Any result but Cancel accepts the password, and one password is used for every file;
            ' Cancel ends the export before any file is written.
            If frm.ShowDialog <> DialogResult.Cancel Then
                password = frm.Password
            Else
                Return
            End If
        End If

        For Each cInfo As TTCourseInfo In courseList
            ' Retry runs the save again for the same course; OK or Ignore lets the loop move on to
            ' the next course.
            Do
                result = SavePListFile(cInfo, password)
            Loop While result = Windows.Forms.DialogResult.Retry

            If result = Windows.Forms.DialogResult.Cancel Then
                Exit For
            Else
                result = Windows.Forms.DialogResult.None
            End If
        Next

        ' Set to OK both when every course was handled and when a Cancel stopped the loop early.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Function SavePListFile(courseInfo As TTCourseInfo, password As String) As DialogResult
        Dim course As TTCourse = courseInfo.OpenCourse
        ' A course that cannot be opened is reported through the retry dialog, and its result goes
        ' straight back to the export loop.
        If IsNothing(course) Then
            Dim frm As New frmRetryDialog
            frm.Text = My.Resources.Localization.FileNotFound
            Dim retryText As String = Common.DisplayString(My.Resources.Localization.PList_MovedOrDeleted, courseInfo.Name)
            Return frm.ShowDialog(retryText)
        End If

        Dim safeName As String = course.Name

        ' Each pass swaps every copy of the first invalid character found, so "A:B/C" becomes
        ' "A_B/C" and then "A_B_C".
        While safeName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) <> -1
            safeName = safeName.Replace(safeName.Substring(safeName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars), 1), "_")
        End While

        Dim filePath As String = Path.Combine(Trim(txtOutputDirectory.Text), safeName) & P_LIST_EXTENSION

        If File.Exists(filePath) Then
            If TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.FileXExists_Overwrite, Path.GetFileName(filePath)), MsgBoxStyle.YesNo, My.Resources.Localization.FileAlreadyExists, Me, "OK") <> System.Windows.Forms.DialogResult.Yes Then
                ' Declining to overwrite returns Ignore, so the caller skips this course without
                ' retrying or cancelling.
                Return System.Windows.Forms.DialogResult.Ignore
            End If
        End If

        ' The password is Nothing when encryption is off.
        If TurningFileIO.SaveParticipantListFileWithPassword(course.MasterList, filePath, password, False) = False Then
            Dim frm As New frmRetryDialog
            frm.Text = My.Resources.Localization.UnableToSave
            Dim retryText As String = Common.DisplayString(My.Resources.Localization.FailedExport_CheckPermissions, course.Name)
            Return frm.ShowDialog(retryText)
        End If
        Return System.Windows.Forms.DialogResult.OK
    End Function

End Class
End Namespace
