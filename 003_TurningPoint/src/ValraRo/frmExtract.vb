' A modal dialog that copies chosen items from a session into a user-picked folder. The caller
' sets Session, SessionName, PowerPointFiles and ScreenShotsPath before showing it, and Load
' enables the PowerPoint and screenshot options only when that data is present. OK checks the path
' and the selection, then ExtractItems copies the PowerPoint files, saves a question list file and
' copies screenshots renamed by question number. The caller sees OK only after extraction finishes
' without an exception.
Imports System.Windows.Forms
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace ValraRo
Public Class frmExtract

#Region "Constructor"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

#End Region

#Region "Properties"

    Public Property Session As TTSession

    Public Property SessionName As String = ""

    Public Property PowerPointFiles As New List(Of String)

    Public Property ScreenShotsPath As String = ""

#End Region

#Region "Events"

    Private Sub frmExtract_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The options are enabled from whatever the caller supplied, so the properties must be set
        ' before the form is shown.
        If PowerPointFiles.Count > 0 Then
            chkPPT.Enabled = True
        Else
            chkPPT.Enabled = False
        End If

        If ScreenShotsPath <> "" Then
            chkScreenshots.Enabled = True
        Else
            chkScreenshots.Enabled = False
        End If
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click

        ' A new dialog starts with an empty SelectedPath, so the text box is only updated on OK.
        Me.ofdFolderBrowserDialog = New FolderBrowserDialog()
        If ofdFolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtOutputDirectory.Text = ofdFolderBrowserDialog.SelectedPath
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' Each failed check shows a message and leaves DialogResult unchanged, so the form stays
        ' open for another try.
        If Trim(txtOutputDirectory.Text) <> "" Then
            If Not chkPPT.Checked AndAlso Not chkQuestionList.Checked AndAlso Not chkScreenshots.Checked Then
                TTUI.TTMsgBox.ShowForm("Please select something to extract", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            Else
                If System.IO.Directory.Exists(Trim(txtOutputDirectory.Text)) Then
                    ExtractItems()
                    ' Setting DialogResult on a modal form closes it. If ExtractItems throws, this
                    ' line is skipped and the form stays open.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    TTUI.TTMsgBox.ShowForm("Directory does not exist.", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
                End If
            End If
        Else
            TTUI.TTMsgBox.ShowForm("Please enter extract path", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

#End Region

#Region "Methods"


    Private Function ExtractItems() As Boolean

        Dim outputPath As String = Trim(txtOutputDirectory.Text)

        ' The path is checked again here because this method re-reads the text box instead of
        ' taking the value btnOK_Click already checked.
        If System.IO.Directory.Exists(outputPath) Then
            If chkPPT.Checked Then
                Dim x As Integer = 0
                Dim h As Integer = 0
                ' Each file is copied under its name after the last backslash, so "C:\a\deck.pptx"
                ' gives h = 4 and "deck.pptx". A failed copy is swallowed, so the remaining files
                ' are still tried.
                While x < PowerPointFiles.Count
                    Try
                        h = PowerPointFiles.Item(x).LastIndexOf("\")
                        Dim filename As String = PowerPointFiles.Item(x).Substring(h + 1)
                        Dim newLocation As String = outputPath & "\" & filename
                        ' Copy overwrites existing files, so two sources with the same name leave
                        ' only the later one.
                        System.IO.File.Copy(PowerPointFiles.Item(x), newLocation, True)
                    Catch ex As Exception

                    End Try
                    x = x + 1
                End While
            End If

            If chkQuestionList.Checked Then
                ' The question list is built from the session and the repository's working path,
                ' then saved as SessionName with the ".tpqx" extension.
                Dim questionListSession As TTSession = _Session.ExtractQuestionList(Repository.WorkingQuestionListPath)
                Repository.SaveQuestionListFile(questionListSession, outputPath & "\" & _SessionName & ".tpqx")
            End If

            If chkScreenshots.Checked AndAlso _ScreenShotsPath <> "" Then

                Try
                    ' The screenshot folder is named after the session when there is one.
                    ' Otherwise it takes the last folder name of ScreenShotsPath.
                    If _SessionName <> "" Then
                        outputPath = outputPath & "\" & _SessionName & "_Screenshots"
                    Else
                        outputPath = outputPath & "\" & _ScreenShotsPath.Substring(_ScreenShotsPath.LastIndexOf("\") + 1)
                    End If
                    System.IO.Directory.CreateDirectory(outputPath)
                Catch ex As Exception
                    Throw
                End Try

                ' Replacing the source prefix with the target path recreates each subfolder under
                ' the new folder.
                For Each dirPath As String In System.IO.Directory.GetDirectories(_ScreenShotsPath, "*", IO.SearchOption.AllDirectories)
                    System.IO.Directory.CreateDirectory(dirPath.Replace(_ScreenShotsPath, outputPath))
                Next

                For Each newPath As String In System.IO.Directory.GetFiles(_ScreenShotsPath, "*", IO.SearchOption.AllDirectories)
                    Try
                        Dim fileName As String = newPath.Substring(newPath.LastIndexOf("\") + 1)
                        Dim extenstion As String = fileName.Substring(fileName.IndexOf("."))
                        fileName = fileName.Substring(0, fileName.IndexOf("."))
                        Dim questionID As New Guid(fileName)
                        Dim questionObj As TTQuestion
                        questionObj = _Session.FindQuestionByID(questionID)
                        ' A file whose name before the first dot is not a GUID, or whose question
                        ' is not found, throws and is skipped. An existing target is
                        ' overwritten. Index 0 with "abc.png" gives "Question 1.png".
                        ' Files from subfolders land in the top folder.
                        System.IO.File.Copy(newPath, outputPath & "\" & "Question " & CStr(questionObj.Index + 1) & extenstion, True)
                    Catch ex As Exception

                    End Try
                Next
            End If
        End If
        ' The result is always True, and btnOK_Click does not read it.
        Return True
    End Function

#End Region

End Class
End Namespace
