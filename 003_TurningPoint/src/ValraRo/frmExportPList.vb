Imports Turning
Imports TTUI

Namespace ValraRo
Public Class frmExportPList

    Private m_SelectedCourse As Repository.TTCourseInfo
    ''' <summary>
    ''' Get or Set the selected course
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SelectedCourse() As Repository.TTCourseInfo
        Get
            Return m_SelectedCourse
        End Get
        Set(ByVal value As Repository.TTCourseInfo)
            m_SelectedCourse = value
        End Set
    End Property

    Private Const kPListExtension As String = ".tplx"

    Private Sub frmExportPList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeLVWPLists()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub InitializeLVWPLists()
        Dim curItem As ListViewItem
        Dim colHeader As ColumnHeader

        ' Clear drops the designer's column as well as the items, so the single column is rebuilt
        ' below and its header hidden.
        lvwPLists.Clear()
        lvwPLists.Groups.Clear()
        lvwPLists.Columns.Clear()

        lvwPLists.View = View.Details
        lvwPLists.HeaderStyle = ColumnHeaderStyle.None

        colHeader = lvwPLists.Columns.Add("ParticipantLists")
        colHeader.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        '
        ' Add all the participant lists except those in special courses
        '
        For Each ttci As Repository.TTCourseInfo In Repository.Repository.ActiveCourses
            If Not ttci.IsSpecialCourse Then
                curItem = New ListViewItem(ttci.Name)
                ' The course info is kept in Tag so the export handler can cast it straight back
                ' instead of looking it up by name.
                curItem.Tag = ttci
                lvwPLists.Items.Add(curItem)
                ' Is compares references, so only the same instance as SelectedCourse starts
                ' checked; a separately loaded object for the same course stays unchecked.
                If ttci Is m_SelectedCourse Then
                    curItem.Checked = True
                End If
            End If
        Next
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For Each item As ListViewItem In lvwPLists.Items
            item.Checked = True
        Next
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Using myForm As New FolderBrowserDialog()

            If myForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtOutputDirectory.Text = myForm.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Export the checked participant lists to the chosen directory
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim ttci As Repository.TTCourseInfo
        Dim ttExportList As New List(Of Repository.TTCourseInfo)
        Dim dr As DialogResult

        Dim strOutputDirectory As String = Trim(txtOutputDirectory.Text)
        '
        ' Alert the user if they didn't select a valid output directory
        '
        If strOutputDirectory = "" Then
            TTUI.TTMsgBox.ShowForm("Please choose an export directory before continuing.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        End If
        '
        ' Process everything that was checked.
        '
        For Each lvwItem As ListViewItem In lvwPLists.Items
            If lvwItem.Checked Then
                ttExportList.Add(CType(lvwItem.Tag, Repository.TTCourseInfo))
            End If
        Next
        If ttExportList.Count = 0 Then
            TTUI.TTMsgBox.ShowForm("Please select at least one participant list.", _
                MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        End If
        '
        ' Make sure the output directory exists.
        '
        If Not IO.Directory.Exists(strOutputDirectory) Then
            TTUI.TTMsgBox.ShowForm("The output directory does not exist.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        End If

        dr = DialogResult.None
        ' Each list is retried for as long as the retry dialog returns Retry. Cancel stops the
        ' remaining lists, while OK, Ignore and any other result move on to the next one.
        For Each ttci In ttExportList
            Do
                dr = SavePListFile(ttci)
            Loop While dr = DialogResult.Retry
            If dr = DialogResult.Cancel Then Exit For 'Cancel this loop only after cancel for 1 file
            dr = DialogResult.None      'reset for next file
        Next
        ' The dialog closes with OK even when the loop stopped early on Cancel, so OK does not
        ' mean every checked list was saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Save one participant list to the output directory.
    ''' </summary>
    ''' <param name="courseInfo">Current course to export</param>
    ''' <returns>The result of the retry dialog on failure, Ignore when the file is not overwritten, otherwise OK</returns>
    ''' <remarks></remarks>
    Private Function SavePListFile(ByVal courseInfo As Repository.TTCourseInfo) As System.Windows.Forms.DialogResult
        Dim ttc As Repository.TTCourse = courseInfo.OpenCourse
        Dim sFilePath As String
        '
        ' If pList wasn't opened the rest of the code cannot run -- avoid null reference exception
        '
        If IsNothing(ttc) Then
            ' Returning the retry dialog's result lets the caller call this function again, which
            ' reopens the course from the start.
            Dim msgRetry As String = "Cannot find '" & courseInfo.Name & "'. This participant list may have been deleted or moved."
            Using retry As New frmRetryDialog
                Return retry.ShowDialog(msgRetry)
            End Using
        End If

        ' The file is named after the opened course plus the extension, e.g. a course named
        ' "Biology 101" becomes "Biology 101.tplx" in the chosen folder.
        sFilePath = System.IO.Path.Combine(Trim(txtOutputDirectory.Text), ttc.Name) & kPListExtension

        If System.IO.File.Exists(sFilePath) Then
            ' Any answer other than Yes skips only this list; Ignore lets the caller go on with
            ' the next one.
            If TTUI.TTMsgBox.ShowForm( _
                "File " & IO.Path.GetFileName(sFilePath) & " already exists. Would you like to overwrite it?", _
                MsgBoxStyle.YesNo, _
                "", _
                Me, _
                "OK" _
                ) <> DialogResult.Yes Then
                Return Windows.Forms.DialogResult.Ignore
            End If
        End If


        ' A failed save is handled like a missing list: the user's choice is returned, and Retry
        ' repeats the whole function, asking about overwriting again if the file exists by then.
        If Not ttc.MasterList.SaveFile(sFilePath, False) Then
            Dim msgRetry As String = "Failed to export '" & ttc.Name & "'." & vbCrLf & vbCrLf & _
                "Please make sure you have permission to write to the specified directory and try again."
            Using retry As New frmRetryDialog
                Return retry.ShowDialog(msgRetry)
            End Using
        End If

        Return Windows.Forms.DialogResult.OK

    End Function

End Class
End Namespace
