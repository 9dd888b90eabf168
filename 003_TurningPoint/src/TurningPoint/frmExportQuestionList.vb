' Lets the user pick question lists from a checked list, choose an output folder and export each
' checked file there. btnExport_Click checks the folder first. It then walks the checked items and
' passes each item's Tag, a full source path, to SaveQListFile. The call is repeated while it
' returns Retry, and the loop stops at Cancel. SaveQListFile rebuilds the file's repository
' subfolder under the output folder and asks before overwriting. It then either copies the file or
' reloads it and saves it marked read-only. The ItemChecked handler keeps the read-only option
' locked while a PowerPoint file is checked.
Imports TTUI
Namespace TurningPoint
Public Class frmExportQuestionList

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Cancel is the starting result; only btnExport_Click changes it to OK.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        ' Checking each item raises ItemChecked, so the read-only option is re-evaluated as items
        ' are checked.
        For i As Integer = 0 To lvwQuestionLists.Items.Count - 1
            lvwQuestionLists.Items(i).Checked = True
        Next
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim FolderBrowserDialog1 As New FolderBrowserDialog
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtOutputDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim iCountCheckedItems As Integer = 0
        If Trim(Me.txtOutputDirectory.Text) <> "" Then
            ' Missing folders and a bare "/" path are rejected before any file is touched; both
            ' cases show a message and leave the form open.
            If IO.Directory.Exists(Trim(Me.txtOutputDirectory.Text)) AndAlso Trim(Me.txtOutputDirectory.Text) <> "/" Then
                Dim dialogResult As DialogResult = System.Windows.Forms.DialogResult.None

                For i As Integer = 0 To lvwQuestionLists.Items.Count - 1
                    If lvwQuestionLists.Items.Item(i).Checked = True Then
                        iCountCheckedItems = iCountCheckedItems + 1
                        ' OK is set as soon as one item is attempted, whatever that item's
                        ' outcome, so the form closes with OK once this handler returns.
                        Me.DialogResult = Windows.Forms.DialogResult.OK

                        ' Retry from SaveQListFile repeats the same file and Cancel ends the whole
                        ' export. OK, Ignore or any other result moves on to the next checked
                        ' item.
                        Do
                            dialogResult = SaveQListFile(CStr(lvwQuestionLists.Items(i).Tag))
                        Loop While (dialogResult = System.Windows.Forms.DialogResult.Retry)

                        If dialogResult = System.Windows.Forms.DialogResult.Cancel Then
                            Exit For
                        End If

                        dialogResult = System.Windows.Forms.DialogResult.None
                    End If
                Next
            Else
                TTMsgBox.ShowForm(My.Resources.Localization.OutputDirectoryDNE, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Exit Sub
            End If
        Else
            TTMsgBox.ShowForm(My.Resources.Localization.ChooseExportDirectory, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Exit Sub
        End If
        ' The count covers items attempted, not items written, so a run where every file was
        ' skipped or failed still ends with OK.
        If iCountCheckedItems > 0 Then
            'This form will close and save automatically
            Me.DialogResult = Windows.Forms.DialogResult.OK

            Return

        Else
            TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_NoItems, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            Return
        End If
    End Sub

    ''' <summary>
    ''' Returns OK after a successful write and Ignore when the user declines to overwrite. In every
    ''' other case it returns whatever the retry dialog returns, whether the source file is missing
    ''' or creating the folder, deleting or writing failed.
    ''' </summary>
    Private Function SaveQListFile(fileName As String) As System.Windows.Forms.DialogResult
        Dim fileAvailableForCopy As Boolean = False
        Dim selectedFile As String = IO.Path.GetFileName(fileName)
        If IO.File.Exists(fileName) Then
            Dim subDirectory As String = IO.Path.GetDirectoryName(fileName)
            If Not subDirectory.EndsWith(IO.Path.DirectorySeparatorChar) Then
                subDirectory = subDirectory + IO.Path.DirectorySeparatorChar
            End If
            ' Stripping the repository's question list directory leaves the path relative to it.
            ' For example, a source in <QuestionListDirectory>Math\ gives "Math\", which becomes
            ' "<output>\Math\" below, so the export mirrors the repository's subfolders.
            subDirectory = Replace(subDirectory, Lorvonia.Repository.Repository.QuestionListDirectory, "")

            If Trim(Me.txtOutputDirectory.Text).EndsWith("\") Then
                subDirectory = Trim(Me.txtOutputDirectory.Text) & subDirectory

            Else
                subDirectory = Trim(Me.txtOutputDirectory.Text) & "\" & subDirectory

            End If

            Try
                If Not (IO.Directory.Exists(subDirectory)) Then
                    IO.Directory.CreateDirectory(subDirectory)
                End If

                If IO.File.Exists(subDirectory & "\" & selectedFile) Then

                    ' On Yes the existing file is deleted first, since File.Copy without an
                    ' overwrite flag throws when the target exists.
                    If TTUI.TTMsgBox.ShowForm(Common.DisplayString(My.Resources.Localization.FileExists_OverwritePrompt, subDirectory + selectedFile), MsgBoxStyle.YesNo, "", Nothing, "OK") = System.Windows.Forms.DialogResult.Yes Then
                        fileAvailableForCopy = True
                        'Delete it before overwriting
                        IO.File.Delete(subDirectory & "\" & selectedFile)
                    Else
                        Return System.Windows.Forms.DialogResult.Ignore
                    End If
                Else
                    fileAvailableForCopy = True
                End If

            Catch ex As Exception
                Dim retryDialog As New TurningPoint.frmRetryDialog
                retryDialog.Text = My.Resources.Localization.UnableToSave
                Dim retryString As String = Common.DisplayString(My.Resources.Localization.FailedExport_CheckPermissions, selectedFile)

                Return retryDialog.ShowDialog(retryString)

            End Try
            If fileAvailableForCopy Then
                Try
                    ' A read-only export loads the list through the repository, sets IsReadOnly
                    ' and saves it to the target path; otherwise the source file is copied
                    ' unchanged.
                    If Me.chkReadOnly.Checked Then
                        Dim questionList As Turning.TTSessionLibrary.TTSession = Lorvonia.Repository.Repository.LoadQuestionListFile(fileName, Lorvonia.Repository.Repository.WorkingQuestionListPath, True)
                        questionList.IsReadOnly = True
                        Lorvonia.Repository.Repository.SaveQuestionListFile(questionList, subDirectory + "\" + selectedFile)
                    Else
                        IO.File.Copy(fileName, subDirectory & "\" & selectedFile)
                    End If

                Catch ex As Exception
                    Dim retryDialog As New TurningPoint.frmRetryDialog
                    retryDialog.Text = My.Resources.Localization.UnableToSave
                    Dim retryString As String = Common.DisplayString(My.Resources.Localization.FailedExport_CheckPermissions, selectedFile)

                    Return retryDialog.ShowDialog(retryString)

                End Try
            End If

        Else
            Dim retryDialog As New TurningPoint.frmRetryDialog
            retryDialog.Text = My.Resources.Localization.FileNotFound
            Dim retryString As String = Common.DisplayString(My.Resources.Localization.QuestionList_CannotFindFile, selectedFile)

            Return retryDialog.ShowDialog(retryString)

        End If

        Return Windows.Forms.DialogResult.OK

    End Function

    ''' <summary>
    ''' The read-only option re-saves through the repository, so it is unchecked and locked while
    ''' any checked entry ends in .ppt or .pptx. It is re-enabled, but left unchecked, once none do.
    ''' </summary>
    Private Sub lvwQuestionLists_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwQuestionLists.ItemChecked
        Dim isPPT As Boolean = False
        For Each lvi As ListViewItem In lvwQuestionLists.CheckedItems
            If lvi.Text.EndsWith(".ppt", StringComparison.CurrentCultureIgnoreCase) OrElse lvi.Text.EndsWith(".pptx", StringComparison.CurrentCultureIgnoreCase) Then
                isPPT = True
                Exit For
            End If
        Next
        If isPPT Then
            Me.chkReadOnly.Checked = False
            Me.chkReadOnly.Enabled = False
        Else
            Me.chkReadOnly.Enabled = True
        End If
    End Sub
End Class
End Namespace
