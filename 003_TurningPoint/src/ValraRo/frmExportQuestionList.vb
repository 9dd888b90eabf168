' Lets the user copy checked question-list files into a chosen output folder, rebuilding each
' file's subfolder path beneath that folder. The export click handler checks the folder, then
' walks the checked list items and passes each item's Tag, the source file path, to SaveQListFile.
' SaveQListFile reports back through a DialogResult. Retry makes the handler call it again for the
' same file, Cancel stops the remaining items, and OK or Ignore move on. The form's own
' DialogResult tells the caller whether any export was attempted.
Option Strict Off
Option Explicit On 
Namespace ValraRo
Public Class frmExportQuestionList

#Region "Constructor"

    Public Sub New()
        InitializeComponent()

        ' The default result is Cancel, so the caller sees Cancel unless the export handler later
        ' sets OK.
        Me.DialogResult = DialogResult.Cancel

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Cancel Button Pressed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Make all selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        ' Checks every row. With an empty list the loop body never runs.
        For i As Integer = 0 To lvwQuestionLists.Items.Count - 1
            lvwQuestionLists.Items(i).Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Show Browse Dialog
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim browser As New FolderBrowserDialog
        ' The text box changes only when the user confirms a folder, so cancelling keeps the
        ' previous entry.
        If browser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtOutputDirectory.Text = browser.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Export Button Pressed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnShare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        Dim itemCount As Integer = 0

        ' The path is trimmed here and everywhere it is used later, so surrounding spaces never
        ' reach the file system calls.
        If Trim(txtOutputDirectory.Text) = "" Then
            TTUI.TTMsgBox.ShowForm("Please choose an export directory before continuing.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        ElseIf Not IO.Directory.Exists(Trim(txtOutputDirectory.Text)) Then
            TTUI.TTMsgBox.ShowForm("The output directory does not exist.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
            Exit Sub
        End If

        Dim saveResult As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
        For i As Integer = 0 To lvwQuestionLists.Items.Count - 1
            If lvwQuestionLists.Items(i).Checked = True Then
                itemCount += 1
                ' The form result becomes OK as soon as a checked item is reached, even if that
                ' item's save is then cancelled.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                ' Repeats the same file while the user asks to retry. Cancel ends the whole
                ' export, while OK or Ignore continue with the next checked item.
                Do
                    saveResult = SaveQListFile(lvwQuestionLists.Items(i).Tag)
                Loop While saveResult = System.Windows.Forms.DialogResult.Retry
                If saveResult = Windows.Forms.DialogResult.Cancel Then
                    Exit For
                Else
                    saveResult = Windows.Forms.DialogResult.None
                End If
            End If
        Next

        ' itemCount counts only the checked items reached before any Cancel, so cancelling the
        ' first item still gives OK here.
        If itemCount > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            TTUI.TTMsgBox.ShowForm("No items checked.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
        End If

    End Sub

    Private Function SaveQListFile(ByVal fileName As String) As System.Windows.Forms.DialogResult

        Dim overWriteFile As Boolean = False

        ' Get file name
        Dim saveFileName As String = IO.Path.GetFileName(fileName)

        ' Make sure file exists
        If IO.File.Exists(fileName) Then

            ' Directory for the file
            Dim dirName As String = IO.Path.GetDirectoryName(fileName)
            ' The trailing separator lets the directory match the question list directory before
            ' it is stripped. For example, with a question list directory of C:\Lists\, a source
            ' file in C:\Lists\Math\, and an output folder of D:\Out, dirName goes from
            ' C:\Lists\Math\ to Math\ and then to D:\Out\Math\.
            If Not dirName.EndsWith("\") Then
                dirName &= "\"
            End If
            ' Remove question list directory
            dirName = Replace(dirName, Lorvonia.Repository.Repository.QuestionListDirectory, "")
            ' Combine with save directory
            If Trim(txtOutputDirectory.Text).EndsWith("\") Then
                dirName = Trim(txtOutputDirectory.Text) & dirName
            Else
                dirName = Trim(txtOutputDirectory.Text) & "\" & dirName
            End If

            ' Create directory if needed
            If Not IO.Directory.Exists(dirName) Then
                Try
                    ' A failure here becomes the retry dialog's result, which the caller uses to
                    ' retry the file, cancel the export or continue.
                    IO.Directory.CreateDirectory(dirName)
                Catch ex As Exception
                    Using retryDialog As New frmRetryDialog
                        Return retryDialog.ShowDialog("Failed to export '" & saveFileName & "'." & vbCrLf & vbCrLf & "Please make sure you have permission to write to the specified directory and try again.")
                    End Using
                End Try
            End If

            ' Check if file exists
            If IO.File.Exists(dirName & "\" & saveFileName) Then
                If TTUI.TTMsgBox.ShowForm("File " & dirName & saveFileName & " already exists. Would you like to overwrite?", MsgBoxStyle.YesNo, "TurningPoint", Nothing, "OK") = System.Windows.Forms.DialogResult.Yes Then
                    overWriteFile = True
                    ' The copy below overwrites the existing file, which is kept if the copy fails.
                Else
                    ' Declining the overwrite returns Ignore, which the caller treats like
                    ' success, and it moves to the next item.
                    Return System.Windows.Forms.DialogResult.Ignore
                End If
            Else
                ' Write a copy of the file
                overWriteFile = True
            End If

            If overWriteFile = True Then
                Try
                    ' The third argument allows replacing an existing target, which the user has
                    ' already approved above.
                    IO.File.Copy(fileName, dirName & "\" & saveFileName, True)
                Catch ex As Exception
                    Dim errorMessage As String
                    errorMessage = "Failed to export '" & saveFileName & "'." & vbCrLf & vbCrLf & "Please make sure you have permission to write to the specified directory and try again."

                    Using retryDialog As New frmRetryDialog
                        Return retryDialog.ShowDialog(errorMessage)
                    End Using
                End Try
            End If

        Else
            ' A missing source file also goes through the retry dialog, so the user can retry
            ' after restoring the file.
            Dim errorMessage As String
            errorMessage = "Cannot find '" & saveFileName & "'. This question list may have been deleted or moved."
            Using retryDialog As New frmRetryDialog
                Return retryDialog.ShowDialog(errorMessage)
            End Using
        End If

        ' Reached only after the copy has succeeded.
        Return DialogResult.OK

    End Function

#End Region

End Class
End Namespace
