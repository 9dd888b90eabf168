' Copies a session's material into a folder the user picks: attached presentation files, a
' question list file built from the session, and screenshot images renamed by question. The caller
' sets Session, SessionName, PowerPointFiles and ScreenShotsPath before showing the form, and Load
' uses them to enable the matching checkboxes. OK checks the folder and the chosen options, then
' ExtractItems does the copying and the form closes with OK. On other paths the result stays
' Cancel, as set in the constructor.
Imports System.IO
Imports Turning
Imports Lorvonia
Imports System.Windows.Forms

Namespace TurningPoint
Partial Public Class frmExtract
    Inherits TTUI.TTForm

    Public Property Session() As TTSessionLibrary.TTSession
        Get
            Return m_Session
        End Get
        Set(ByVal value As TTSessionLibrary.TTSession)
            m_Session = value
        End Set
    End Property
    Private m_Session As TTSessionLibrary.TTSession

    Public Property SessionName() As String
        Get
            Return m_SessionName
        End Get
        Set(ByVal value As String)
            m_SessionName = value
        End Set
    End Property
    Private m_SessionName As String = ""
    Public Property PowerPointFiles() As List(Of String)
        Get
            Return m_PowerPointFiles
        End Get
        Set(ByVal value As List(Of String))
            m_PowerPointFiles = value
        End Set
    End Property
    Private m_PowerPointFiles As New List(Of String)
    Public Property ScreenShotsPath() As String
        Get
            Return m_ScreenShotsPath
        End Get
        Set(ByVal value As String)
            m_ScreenShotsPath = value
        End Set
    End Property
    Private m_ScreenShotsPath As String = ""

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmExtract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_PowerPointFiles.Count > 0 Then
            chkPPT.Enabled = True
        Else
            chkPPT.Enabled = False
        End If

        If m_ScreenShotsPath <> "" Then
            chkScreenshots.Enabled = True
        Else
            chkScreenshots.Enabled = False
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ofdFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        If ofdFolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtOutputDirectory.Text = ofdFolderBrowserDialog.SelectedPath
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank or whitespace-only path shows a prompt, and this handler sets no result on that
        ' path.
        If Trim(txtOutputDirectory.Text) <> "" Then
            If chkPPT.Checked = False AndAlso chkQuestionList.Checked = False AndAlso chkScreenshots.Checked = False Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.SelectExtractOption, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Exit Sub
            End If
            If IO.Directory.Exists(Trim(txtOutputDirectory.Text)) Then
                ExtractItems()
                ' Setting a result closes the modal form with OK.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DirectoryDNE, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            End If
        Else
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.EnterExtractPath, MsgBoxStyle.OkOnly, "", Nothing, "OK")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Function ExtractItems() As Boolean
        Dim i As Integer
        Dim outputDir As String = Trim(txtOutputDirectory.Text)
        If IO.Directory.Exists(outputDir) Then
            'copy ppt files 
            If chkPPT.Checked Then
                'copy out the attached powerpoint
                Dim fileName As String
                ' Each file is copied under its own name after cleanup, overwriting any file of
                ' the same name. A failure on one file is swallowed and the loop moves on.
                For i = 0 To PowerPointFiles.Count - 1 Step 1
                    Try
                        fileName = Path.GetFileName(PowerPointFiles(i))
                        ' Each pass finds the first invalid character and replaces every
                        ' occurrence of it with an underscore, until none remain. For example,
                        ' "a:b?c.ppt" becomes "a_b?c.ppt", then "a_b_c.ppt".
                        While fileName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) <> -1
                            fileName = fileName.Replace(fileName.Substring(fileName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars), 1), "_")
                        End While
                        fileName = Path.Combine(outputdir, fileName)
                        IO.File.Copy(PowerPointFiles(i), fileName, True)
                    Catch ex As Exception

                    End Try
                Next
            End If
            ' The same cleanup is applied to the session name, which names the question list file
            ' and the screenshot folder. This permanently changes the stored m_SessionName.
            While m_SessionName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) <> -1
                m_SessionName = m_SessionName.Replace(m_SessionName.Substring(m_SessionName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars), 1), "_")
            End While

            'write out question list 
            If chkQuestionList.Checked Then
                'save out modified question list
                Repository.Repository.SaveQuestionListFile(m_Session.ExtractQuestionList(Repository.Repository.WorkingQuestionListPath), Path.Combine(outputdir, m_SessionName & ".tpqx"))
            End If

            'copy screen shots
            If chkScreenshots.Checked Then
                If m_ScreenShotsPath <> "" Then
                    Try
                        ' Screenshots go into a "<session>_Screenshots" subfolder. If the name is
                        ' empty, the subfolder is named after the last segment of the source path.
                        If m_SessionName <> "" Then
                            outputDir = Path.Combine(outputDir, m_SessionName & "_Screenshots")
                        Else
                            outputDir = Path.Combine(outputDir, Path.GetFileName(m_ScreenShotsPath))
                        End If
                        ' CreateDirectory does nothing if the folder exists. Errors are swallowed,
                        ' so later copies fail one by one instead.
                        IO.Directory.CreateDirectory(outputDir)
                    Catch ex As Exception

                    End Try

                    'copy the screenshot directory structure
                    For Each directoryPath As String In IO.Directory.GetDirectories(m_ScreenShotsPath, "*", IO.SearchOption.AllDirectories)
                        ' Mirrors each source subfolder by replacing the source root text with the
                        ' screenshot output folder.
                        IO.Directory.CreateDirectory(directoryPath.Replace(m_ScreenShotsPath, outputdir))
                    Next

                    'rename and copy over screen shots
                    Dim question As TTSessionLibrary.TTQuestion
                    Dim id As Guid
                    Dim strID As String
                    Dim strExt As String
                    ' Files from all subfolders are copied flat into the screenshot folder, not
                    ' into the mirrored subfolders. Each name must be "<guid>.<ext>". A file with
                    ' no dot, a non-GUID name or an unknown question throws and is skipped.
                    For Each sourceFilePath As String In IO.Directory.GetFiles(m_ScreenShotsPath, "*", IO.SearchOption.AllDirectories)
                        Try
                            strID = Path.GetFileName(sourceFilePath)
                            ' The extension keeps its dot. With no dot, LastIndexOf returns -1 and
                            ' Substring throws.
                            strExt = strID.Substring(strID.LastIndexOf("."))
                            strID = strID.Substring(0, strID.LastIndexOf("."))
                            id = New Guid(strID)
                            question = m_Session.FindQuestionByID(id)
                            ' The target is "Question " plus Index plus one, so a question with
                            ' Index 2 and a ".png" file gives "Question 3.png". The copy does not
                            ' overwrite, so an existing target throws and is skipped.
                            IO.File.Copy(sourceFilePath, Path.Combine(outputDir, "Question " & question.Index + 1 & strExt))
                        Catch ex As Exception

                        End Try
                    Next
                End If
            End If
        End If
        ' The result is True whatever failed above.
        Return True
    End Function
End Class
End Namespace
