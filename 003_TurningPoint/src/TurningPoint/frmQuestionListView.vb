Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Threading
Imports TTMessaging
Imports TTMessaging.Messages
Imports TTImport
Imports TTSessionLibrary
Imports TTSessionLibrary.Objects
Imports TTUI
Imports TTRegisterAddIn
Imports TurningPoint.Interfaces
Imports TurningPoint.UserControls
Imports Lorvonia.Repository
Imports My.Resources
Imports My.Resources.Localization
Imports CefSharp
Imports CefSharp.WinForms
Imports TTUserControls

Namespace TurningPoint
''' <summary>
''' The View tab > Content Editor area can display several different types of information.
'''   1) No information when a directory is selected
'''   2) Overview information when a quesiton list is selected
'''   3) Preview information when zooming into a specific question in the question list.
'''      This is most likely not used anymore.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmQuestionListView
    Inherits frmQuestionListViewBase


    Private _currentSelected As SelectionInfo = Nothing 'Used when the form is activated.

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler oTTDirectoryListing.QuestionListSelected, AddressOf oTTDirectoryListing_QuestionListSelected
        AddHandler oTTDirectoryListing.DirectorySelected, AddressOf oTTDirectoryListing_DirectorySelected
        AddHandler oTTDirectoryListing.PPTFileSelected, AddressOf oTTDirectoryListing_PPTFileSelected
        AddHandler oTTDirectoryListing.ShareClicked, AddressOf oTTDirectoryListing_ShareClicked
        AddHandler oTTDirectoryListing.RenameClicked, AddressOf oTTDirectoryListing_RenameClicked
        AddHandler oTTDirectoryListing.NewFolderClicked, AddressOf oTTDirectoryList_NewFolderClicked
        AddHandler oTTDirectoryListing.NewQuestionListClicked, AddressOf oTTDirectoryList_NewQuestionListClicked
        AddHandler oTTDirectoryListing.NewPPTClicked, AddressOf oTTDirectoryList_NewPPTClicked
        AddHandler oTTDirectoryListing.DeleteQuestionList, AddressOf oTTDirectoryList_DeleteQuestionList
        AddHandler oTTDirectoryListing.DeleteDirectory, AddressOf oTTDirectoryList_DeleteDirectory
        AddHandler oTTDirectoryListing.DeletePPTFile, AddressOf oTTDirectoryList_DeletePPTFile
        AddHandler oTTDirectoryListing.Refresh, AddressOf oTTDirectoryListing_Refresh
        AddHandler oTTDirectoryListing.EditQListClicked, AddressOf oTTDirectoryListing_EditQListClicked
        AddHandler oTTDirectoryListing.EditPPTClicked, AddressOf oTTDirectoryListing_EditPPTClicked
        ' Changing the default save location reloads the tree so it shows the new root.
        AddHandler Repository.DefaultSaveLocationChanged, AddressOf oTTDirectoryListing_Refresh

        btnQuestionList.DropDownContextMenuStrip = cmnuBaseContent
        btnFolder.DropDownContextMenuStrip = cmnuBaseFolder

        'Fix the Buttons top/left margins
        Dim i As Integer = 90
        Dim margin As Integer = 5
        ' Moves the back-button panel 110 px left (90 + 20) and the forward-button panel 105 px
        ' right (90 + 15).
        Panel1.Location = New Point(Panel1.Location.X - i - 20, Panel1.Location.Y)
        Panel2.Location = New Point(Panel2.Location.X + i + 15, Panel2.Location.Y)
        ' Places lblPreview so its right edge sits 15 px left of lblDescription's right edge. E.g.
        ' with description X 20 and width 80 and preview width 60, X = 20 - (60 - 80) - 15 = 25.
        lblPreview.Location = New Point(lblDescription.Location.X - (lblPreview.Width - lblDescription.Width) - 15, lblPreview.Location.Y)
        ' Leaves 90 px on the left and 85 px on the right for the arrow panels, and 5 px top and
        ' bottom.
        pnlPreview.Padding = New Padding(i, margin, i - 5, margin)

        ' Created in code rather than in the designer, so it is added to pnlPreview after the
        ' padding above is set. It shows about:blank until loadChromiumBrowser loads the temp
        ' file.
        _brwQuestionPreviewChromium = New ChromiumWebBrowser("about:blank", Nothing)
        _brwQuestionPreviewChromium.Name = "brwChromium"
        pnlPreview.Controls.Add(_brwQuestionPreviewChromium)
        ' The file name is chosen once per form instance. It is eight characters from
        ' randomNameHTML plus ".html" in the temp folder, e.g. "K3QXZP1A.html".
        url = System.IO.Path.GetTempPath() + Me.randomNameHTML()

    End Sub
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
        ' Stored for Zoom, which multiplies the preview width by ScaleFactor.Width.
        ScaleFactor = factor
        MyBase.ScaleControl(factor, specified)

        SplitContainer1.Panel2MinSize = CInt(0 * ScaleFactor.Width)
        ' At 150% scaling (factor 1.5) the left pane minimum and the initial splitter distance are
        ' both 432 px.
        SplitContainer1.Panel1MinSize = CInt(288 * ScaleFactor.Width)
        SplitContainer1.SplitterDistance = CInt(288 * ScaleFactor.Width)


    End Sub

    Private Sub frmQuestionListView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after scaling, so this unscaled 600 replaces the 0 set in ScaleControl.
        SplitContainer1.Panel2MinSize = 600

        oTTDirectoryListing.DisplayControls = False
        oTTDirectoryListing.AllowDeselect = True
        oTTDirectoryListing.DisplayPPTFiles = True

        oTTDirectoryListing_Refresh()

        ' Creating presentations needs both an installed PowerPoint and an enabled pipe server.
        ' PopulatePPTFileOverview and the menu Opening handler repeat this check.
        If Not RegisterAddIn.IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath) OrElse g_oPipeServer.IsDisabled Then
            mnuNewPPT.Visible = False
        Else
            mnuNewPPT.Visible = True
        End If
    End Sub

#Region "oTTDirectoryListing"
    Public Overrides Sub UpdateQuestionList(selectedItem As SelectionInfo)
        If selectedItem Is Nothing Then
            selectedItem = oTTDirectoryListing.SelectedItem
        End If
        oTTDirectoryListing.Update()
        oTTDirectoryListing.SetSelectedItem(selectedItem)
    End Sub

    Public Sub oTTDirectoryListing_Refresh()
        oTTDirectoryListing.Update()
    End Sub

    Private Sub oTTDirectoryListing_QuestionListSelected(filename As String)
        ' Keeps the trailing backslash, e.g. "C:\Q\Sales\list" gives "C:\Q\Sales\". A name without
        ' a backslash gives "", since LastIndexOf returns -1.
        _currentDirectory = filename.Substring(0, filename.LastIndexOf("\") + 1)
        _currentOverview = QuestionView.QUESTION_LIST_OVERVIEW

        If File.Exists(filename) Then
            'Only way you can get a corrupted file is via drag-and-drop
            currentQuestionList = Repository.LoadQuestionListFile(filename, Repository.WorkingQuestionListPath, True)
            ' A Nothing result means the file could not be loaded. The corrupted-file message is
            ' shown first, and then ShowFileNotFound(True) leaves the panel blank without the
            ' not-found label and refresh button.
            If currentQuestionList Is Nothing Then
                Repository.DisplayCorruptedFileMessage(Nothing)
                ShowFileNotFound(True)
            Else
                ShowOverview(filename)
            End If
        Else
            currentQuestionList = Nothing
            ShowFileNotFound()
        End If

        ' ShowingAgain later re-selects this item. When no list was loaded, its IsReadOnly is left
        ' as it was.
        _currentSelected = oTTDirectoryListing.SelectedItem
        'Before, read-only and non-edit permission qlists weren't even being displayed, there's a customer
        'Now since these qlists are being displayed, this solution greys out content editing features when loaded/expanded
        'if the user doesn't have permission to that specific qlist
        If currentQuestionList IsNot Nothing Then

            If currentQuestionList.IsReadOnly = True Then
                _currentSelected.IsReadOnly = True
            Else
                _currentSelected.IsReadOnly = False
            End If


        End If
    End Sub

    Private Sub oTTDirectoryListing_DirectorySelected(path As String)
        If path <> "" Then
            _currentDirectory = path
            _currentOverview = QuestionView.DIRECTORY_OVERVIEW
            ShowOverview(path)
        Else
            ' An empty path means the selection was cleared. Clearing currentQuestionList makes
            ' Activated, edit and preview navigation do nothing until a list is selected.
            _currentDirectory = Nothing
            _currentOverview = QuestionView.QUESTION_LIST_OVERVIEW
            currentQuestionList = Nothing
            DisplayNothing()
        End If

    End Sub

    Private Sub oTTDirectoryListing_PPTFileSelected(filename As String)
        _currentDirectory = filename.Substring(0, filename.LastIndexOf("\") + 1)
        _currentOverview = QuestionView.PPT_FILE_OVERVIEW
        currentQuestionList = Nothing

        If File.Exists(filename) Then
            ShowOverview(filename)
        Else
            ShowFileNotFound()
        End If

        _currentSelected = oTTDirectoryListing.SelectedItem

    End Sub

    Private Sub oTTDirectoryList_DeleteQuestionList(filename As String)
        Try
            ' Failures are reported. The listing is refreshed whether the user confirmed,
            ' cancelled, or the recycle threw.
            If TTMsgBox.ShowForm(QuestionList_DeleteConfirm, vbOKCancel, DeleteQuestionList, Nothing, _Delete) = DialogResult.OK Then
                Repository.RecycleFile(filename)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        oTTDirectoryListing.Update()
        ' With no items left in the tree, the right pane is cleared so it does not show the
        ' deleted item.
        If oTTDirectoryListing.tvwDirectoryListing.Items.Count = 0 Then
            Me.DisplayNothing()
        End If
    End Sub

    Private Sub oTTDirectoryList_DeleteDirectory(path As String)
        Try
            ' The confirmation text is formatted with the application's product name.
            If TTMsgBox.ShowForm(DisplayString(Folder_DeleteConfirm, My.Application.Info.ProductName), vbOKCancel, DeleteFolder, Nothing, _Delete) = DialogResult.OK Then
                Repository.RecycleDirectory(path)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        oTTDirectoryListing.Update()
        If oTTDirectoryListing.tvwDirectoryListing.Items.Count = 0 Then
            Me.DisplayNothing()
        End If

    End Sub

    Private Sub oTTDirectoryList_DeletePPTFile(filename As String)
        Try
            If TTMsgBox.ShowForm(Presentation_DeleteConfirm, vbOKCancel, DeletePresentation, Nothing, _Delete) = DialogResult.OK Then
                Repository.RecycleFile(filename)
            End If
        Catch ex As Exception

        End Try
        oTTDirectoryListing.Update()
        If oTTDirectoryListing.tvwDirectoryListing.Items.Count = 0 Then
            Me.DisplayNothing()
        End If

    End Sub

    Private Sub oTTDirectoryListing_ShareClicked(selectionList As MySelectionList, selectedItem As SelectionInfo)
        Export(selectionList, selectedItem)
    End Sub

    Private Sub oTTDirectoryListing_RenameClicked(selectionList As MySelectionList, selectedItem As SelectionInfo)
        Dim newpath As String = RenameFolder(selectedItem.Path)

        ' RenameFolder returns Nothing when no rename happened, and the selection is then left
        ' untouched.
        If newpath IsNot Nothing Then
            selectedItem.Path = newpath
            ' Name is taken from the new path's last segment, so SetSelectedItem can find the item
            ' again after the listing reloads.
            selectedItem.Name = Path.GetFileName(newpath)
            UpdateQuestionList(selectedItem)
        End If
    End Sub

    Private Sub oTTDirectoryListing_EditQListClicked(path As String)
        ' Read-only lists never open the editor from the listing.
        If currentQuestionList IsNot Nothing AndAlso Not currentQuestionList.IsReadOnly Then
            EditQuestionList()
        End If
    End Sub

    Private Sub oTTDirectoryListing_EditPPTClicked(path As String)
        LaunchEditPPT(path)
    End Sub

    Private Sub oTTDirectoryList_NewFolderClicked(selectionInfo As SelectionInfo)
        AddNewFolder(selectionInfo)
    End Sub

    Private Sub mnuNewFolder_Click(sender As Object, e As EventArgs) Handles mnuNewFolder.Click
        Try
            Dim selectedItem As SelectionInfo = Nothing

            If oTTDirectoryListing.SelectedItem IsNot Nothing Then
                selectedItem = oTTDirectoryListing.SelectedItem
            End If
            AddNewFolder(selectedItem)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new folder inside the provided folder long path. If no folder provided then its added to the Question Lists root
    ''' </summary>
    ''' <param name="selectionInfo">The folder in which the new folder will be created, can be nothing</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub AddNewFolder(selectionInfo As SelectionInfo)
        Dim name As String = TTInputBox.ShowForm(NewFolder, FolderName, "", False, Nothing, Path.GetInvalidFileNameChars, My.Resources.Localization.Save, Nothing, -1, Nothing)

        name = name.Trim 'The new line was failing because Windows does not allow for a newline character to be the start of a name
        ' A name that is empty after trimming creates nothing and skips the refresh.
        If name <> "" Then
            ' With no selection, the folder goes under the Question Lists root.
            If selectionInfo Is Nothing Then
                If Not Directory.Exists(Repository.QuestionListDirectory & "\" & name) Then
                    Directory.CreateDirectory(Repository.QuestionListDirectory & "\" & name)
                Else
                    TTMsgBox.ShowForm(FolderExists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                End If
            ElseIf selectionInfo.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                If Not Directory.Exists(selectionInfo.Path & "\" & name) Then
                    Directory.CreateDirectory(selectionInfo.Path & "\" & name)
                Else
                    TTMsgBox.ShowForm(FolderExists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                End If
            ElseIf selectionInfo.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse selectionInfo.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                If Not Directory.Exists(selectionInfo.ParentDirectory & "\" & name) Then
                    Directory.CreateDirectory(selectionInfo.ParentDirectory & "\" & name)
                Else
                    TTMsgBox.ShowForm(FolderExists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                End If
            End If

            oTTDirectoryListing.Update()
        End If
    End Sub

    Public Sub oTTDirectoryList_NewQuestionListClicked() Handles mnuNewQList.Click
        Dim newQListForm = New frmQuestionListWizard()
        ' _currentDirectory is Nothing when the selection was cleared.
        newQListForm.QuestionListDirectory = _currentDirectory
        newQListForm.ShowDialog()
        ' ShowDialog returns focus to its owner, so focus is handed back to the main form's
        ' current child explicitly.
        g_frmMain.CurrentChild.Focus()
    End Sub

    Public Sub oTTDirectoryList_NewPPTClicked() Handles mnuNewPPT.Click
        LaunchEditPPT(Nothing)
    End Sub
#End Region

#Region "Right Pane Overview"
    Private Sub ShowOverview(ByVal file As String)
        Select Case _currentOverview
            ' A folder has no overview, so the right pane is emptied.
            Case QuestionView.DIRECTORY_OVERVIEW
                DisplayNothing()
            Case QuestionView.QUESTION_LIST_OVERVIEW
                ' Every newly shown list starts its preview at the first question.
                _questionPreviewIndex = 0
                PopulateQuestionListOverview()
            Case QuestionView.PPT_FILE_OVERVIEW
                PopulatePPTFileOverview(file)
        End Select
    End Sub

    Private Sub ShowFileNotFound(Optional ByVal blank As Boolean = False)
        pnlFileNotFound.Visible = True
        pnlQListOverview.Visible = False
        ' The blank form is used after a corrupted-file message, where a Refresh button would not
        ' help.
        If blank Then
            lblFileNotFound.Visible = False
            btnRefresh.Visible = False
        Else
            lblFileNotFound.Visible = True
            btnRefresh.Visible = True
        End If
    End Sub

    Private Sub PopulatePPTFileOverview(ByRef file As String)
        pnlFileNotFound.Visible = False
        Me.pnlQListOverview.Visible = True

        'Description content
        Me.pnlPreview.Visible = False
        Me.lblDescription.Visible = False
        Me.txtDescription.Visible = False
        Me.btnEdit.Enabled = False

        'Edit options
        Me.gbxQuestionListOverview.Text = PresentationOverview

        'Rebuilding or installing PP7 removes the third-party TT_VIEW menu from PowerPoint, so just using the IsPPTInstalled function is not enough
        If Not RegisterAddIn.IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath) OrElse g_oPipeServer.IsDisabled Then
            btnEditContent.Enabled = False
            btnEditContent.Visible = False

            mnuEdit.Enabled = False
        Else
            btnEditContent.Text = EditPresentation
            btnEditContent.Enabled = True
            btnEditContent.Visible = True

            mnuEdit.Enabled = True

        End If


        lblPreview.Visible = False
        Me.brwQuestionPreview.Visible = False

        btnBack.Visible = False
        btnForward.Visible = False
        lblQuestionNumber.Visible = False
        lblEditQListDisabled.Visible = False

        lblQListName.Text = Path.GetFileName(file)
        lblCreateDate.Text = System.IO.File.GetCreationTime(file)
        lblLastUpdate.Text = System.IO.File.GetLastWriteTime(file)
        ' Presentations have no question or version counts.
        lblNumQuestions.Text = NA
        lblNumVersions.Text = NA

        Me.pnlQListOverview.Visible = True
    End Sub

#Region "Chromium Browser"

    Private _brwQuestionPreviewChromium As ChromiumWebBrowser
    Private _firstTimeRendsChromium As Boolean = True
    Private url As String

    Private Delegate Sub PopulateQuestionPreviewDelegate()
    Private Sub PopulateQuestionPreview()
        _brwQuestionPreviewChromium.Refresh()
        If currentQuestionList IsNot Nothing Then
            ' Shows the question at _questionPreviewIndex. The caller only queues this when
            ' QuestionCount > 0.
            loadChromiumBrowser(currentQuestionList.Question(_questionPreviewIndex).GetPresentationHTML(True))
        End If
    End Sub

    Private Sub PopulateQuestionListOverview()
        Dim returnVal As Boolean = False
        Me.pnlFileNotFound.Visible = False
        Me.pnlQListOverview.Visible = True
        Me.pnlPreview.Visible = True

        If Not IsNothing(currentQuestionList) Then
            Me.gbxQuestionListOverview.Text = QuestionListOverview

            'Description content
            Me.lblDescription.Visible = True
            Me.txtDescription.Visible = True
            Me.btnEdit.Visible = True
            Me.btnEdit.Enabled = True

            'Edit options
            Me.btnEditContent.Text = Localization.EditQuestionList
            Me.btnEditContent.Visible = True

            Me.lblPreview.Visible = True
            Me.brwQuestionPreview.Visible = False
            Me.btnBack.Visible = True
            Me.btnForward.Visible = True
            Me.lblQuestionNumber.Visible = True

            lblQListName.Text = currentQuestionList.PlainFileName
            lblCreateDate.Text = File.GetCreationTime(currentQuestionList.FileName)
            lblLastUpdate.Text = File.GetLastWriteTime(currentQuestionList.FileName)
            lblNumQuestions.Text = currentQuestionList.QuestionCount
            ' A list with no saved versions shows NA instead of 0.
            If currentQuestionList.VersionCount = 0 Then
                lblNumVersions.Text = NA
            Else
                lblNumVersions.Text = currentQuestionList.VersionCount
            End If
            txtDescription.Text = currentQuestionList.Description

            'Use begininvoke so browser can get sized correctly before getting
            'the HTML for the preview.


            If currentQuestionList.QuestionCount > 0 Then
                ' The delegate reads _questionPreviewIndex when it runs, not when it is queued, so
                ' it previews whichever question is current at that moment.
                BeginInvoke(New PopulateQuestionPreviewDelegate(AddressOf PopulateQuestionPreview))
            End If
            returnVal = True


            ' The index is zero-based and the label is one-based, e.g. index 0 of 12 questions
            ' shows "(1 / 12)".
            Me.lblQuestionNumber.Text = "(" & _questionPreviewIndex + 1 & " / " & currentQuestionList.QuestionCount & ")"

            If Not currentQuestionList.IsReadOnly Then
                Me.btnEditContent.Enabled = True
                lblEditQListDisabled.Visible = False
            Else
                Me.btnEditContent.Enabled = False
                ' When no external source name is recorded, the generic read-only message is
                ' shown. Otherwise the message names the source.
                If String.IsNullOrEmpty(currentQuestionList.QuestionListSource("lmsname")) Then
                    lblEditQListDisabled.Text = ReadOnlyQuestionListsNotEditable
                Else
                    'The specific external source now displays in this message if it is available
                    lblEditQListDisabled.Text = DisplayString(XQuestionListsNotEditable, currentQuestionList.QuestionListSource("lmsname"))
                End If
                lblEditQListDisabled.Visible = True
            End If

            Me.pnlQListOverview.Visible = returnVal
        End If
    End Sub

    Private Sub DisplayNothing()
        Me.pnlFileNotFound.Visible = False
        Me.pnlQListOverview.Visible = False
    End Sub
#End Region

#End Region

    Public Overrides Function RequestClose() As Boolean
        'Currently views are just created and destroyed so we can
        'always allow the change
        Return True
    End Function

    Public Overrides Sub StateChange(newState As iTTPhoenixChild.eTTStateType)
        'Leaving nothing in here for now.
        'Later, we might want to do a C.R.U.D. action in order to refresh our basis
        'and ensure that it is up to date.
    End Sub

    ''' <summary>
    ''' Opens an html in the chromon broswer. the html passed
    ''' as string will be save to a temporary file and that file
    ''' will be given as a parameter, this is done in order to prevent
    ''' string length limitations
    ''' </summary>
    ''' <param name="questionList">Html string representing the question list</param>
    Private Sub loadChromiumBrowser(questionList As String)

        'If it is the first time try to open the chromium browser,
        'make it wait a little so the screen can be rendered and show a
        'white background instead of a black background, this wait only happens
        'one time
        If _firstTimeRendsChromium = True Then
            ' This runs on the UI thread, because PopulateQuestionPreview is reached through
            ' BeginInvoke, so the form neither repaints nor takes input during these 500 ms.
            Thread.Sleep(500)
            _firstTimeRendsChromium = False
        End If

        Try
            ' StreamWriter(path) truncates an existing file, so both branches replace the whole
            ' file. The same temp file is reused for every preview this form shows.
            If File.Exists(url) Then

                Using writer As New StreamWriter(url)
                    writer.Flush()
                    writer.WriteLine(questionList)
                    writer.Close()
                End Using

            Else
                Using tempFile As StreamWriter = New StreamWriter(url)
                    tempFile.WriteLine(questionList)
                    tempFile.Close()
                End Using
            End If


            With _brwQuestionPreviewChromium
                ' The browser loads the file path in url, not the HTML string, which is why the
                ' file must be fully written and closed before this call.
                .Load(url)
                .Refresh()
            End With


        Catch ex As Exception
            TTLog.LogMessage(TTLog.LogEventType.Exception, "SetQuestion Exception", ex.StackTrace)
            TTUI.TTExceptionForm.Display(ex, "Unable to load question for preview.")
        End Try

    End Sub

#Region "Content Editing"
    'Handles the initial display of forms/windows that can be used to edit Question Lists/Presentations
    Private Sub btnEditContent_Click(sender As Object, e As EventArgs) Handles btnEditContent.Click
        If oTTDirectoryListing.SelectedItem IsNot Nothing Then
            With CType(oTTDirectoryListing.SelectedItem, SelectionInfo)
                If .IsPPTFile Then
                    LaunchEditPPT(CType(oTTDirectoryListing.SelectedItem, SelectionInfo).Path)
                Else
                    EditQuestionList()
                End If
            End With
        End If
    End Sub

    'Handles the actual shuffling around that should occur after an external edit occurs
    Private Sub EditQuestionList()
        If currentQuestionList Is Nothing Then
            Repository.DisplayCorruptedFileMessage("")
        Else
            ' Reselecting reloads currentQuestionList from its file, so the editor receives a
            ' freshly loaded copy rather than the one loaded at selection.
            oTTDirectoryListing_QuestionListSelected(currentQuestionList.FileName)
            g_frmMain.ShowQuestionListEditor(currentQuestionList, False)
        End If
    End Sub

    'Handles the Back Button being Clicked in the Question Preview
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        If currentQuestionList IsNot Nothing Then
            If _questionPreviewIndex > 0 Then
                _questionPreviewIndex -= 1
            Else
                ' Wraps from the first question to the last, e.g. index 0 of 5 questions becomes
                ' 4.
                _questionPreviewIndex = currentQuestionList.QuestionCount - 1
            End If

            ' Calls PopulateQuestionListOverview directly instead of ShowOverview, because
            ' ShowOverview would reset _questionPreviewIndex to 0 and undo the step.
            PopulateQuestionListOverview()
        End If
    End Sub

    'Handles the Forward Button being Clicked in the Question Preview
    Private Sub btnForward_Click(sender As Object, e As EventArgs) Handles btnForward.Click
        If currentQuestionList IsNot Nothing Then
            If _questionPreviewIndex < currentQuestionList.QuestionCount - 1 Then
                _questionPreviewIndex += 1
            Else
                ' Wraps from the last question to the first, e.g. index 4 of 5 questions becomes
                ' 0.
                _questionPreviewIndex = 0
            End If

            PopulateQuestionListOverview()
        End If
    End Sub

    'Handles the Edit Link under the Description
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim selectionInfo As SelectionInfo
        Dim frmEdit As frmEditQuestionList
        If currentQuestionList IsNot Nothing Then
            frmEdit = New frmEditQuestionList(currentQuestionList)

            If frmEdit.ShowDialog() = DialogResult.OK Then
                'Refresh
                selectionInfo = oTTDirectoryListing.SelectedItem
                If selectionInfo IsNot Nothing Then
                    ' The listing matches the selection by name, so the edited name is copied over
                    ' before Update and SetSelectedItem.
                    selectionInfo.Name = currentQuestionList.Name
                End If
                oTTDirectoryListing.Update()
                oTTDirectoryListing.SetSelectedItem(selectionInfo)
                PopulateQuestionListOverview()
            End If
        End If

    End Sub

    'Handles the detection of the finish of the loading of questions into the EditListener
    Private Sub brwQuestionPreview_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles brwQuestionPreview.DocumentCompleted
        Zoom()
        DisableQuestionPreviewTextSelection()
    End Sub

    Private Sub DisableQuestionPreviewTextSelection()
        Dim head As HtmlElement = Me.brwQuestionPreview.Document.GetElementsByTagName("head")(0)
        Dim scriptEl As HtmlElement = Me.brwQuestionPreview.Document.CreateElement("script")
        Dim element As mshtml.IHTMLScriptElement = scriptEl.DomElement
        element.text = " function disableSelection(){document.body.onselectstart=function(){return false;}; document.body.ondragstart=function(){return false}}"
        head.AppendChild(scriptEl)
        Me.brwQuestionPreview.Document.InvokeScript("disableSelection")
    End Sub

    'Handles the resizing of the window and calls the zoom function
    Private Sub brwQuestionPreview_Resize(sender As Object, e As EventArgs) Handles brwQuestionPreview.Resize
        Zoom()
    End Sub

    'Handles the zooming in/out, anywhere from 4 - 1 times depending on Window Size of the Preview Pane
    Private Sub Zoom()
        If brwQuestionPreview.ReadyState = WebBrowserReadyState.Complete Then
            ' The zoom argument is a quarter of the browser width times the scale, e.g. 800 px at
            ' factor 1.0 gives 200.
            brwQuestionPreview.ActiveXInstance.ExecWB(OLECMDID_OPTICAL_ZOOM, OLECMDEXECOPT_DONTPROMPTUSER, CInt(brwQuestionPreview.Width / 4 * ScaleFactor.Width), IntPtr.Zero)
        End If
    End Sub

    'Handles activation of the Form -- occurs at the start (load?) and when the form is returned to from a child window
    Private Sub frmQuestionListView_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If currentQuestionList IsNot Nothing Then
            If currentQuestionList.IsDirty Then
                ' Only a list flagged IsDirty is reloaded, and it is read from its
                ' WorkingDirectory, not from the repository path it was first loaded from.
                currentQuestionList = Repository.LoadQuestionListFile(currentQuestionList.FileName, currentQuestionList.WorkingDirectory, True) 'Reload QuestionList from Working Directory
            End If
            ' ShowOverview resets the preview to the first question, so every activation, such as
            ' relorvonia from the editor, starts the preview again at question 1.
            ShowOverview(currentQuestionList.FileName)
        End If
    End Sub
#End Region

    Public Overrides Sub ShowingAgain()

        TTLog.LogTrace(TTLog.LogEventType.Information)
        oTTDirectoryListing.Update()
        If IsNothing(g_NewQuestionList) Then
            ' Restores the item stored by the last QuestionListSelected or PPTFileSelected.
            oTTDirectoryListing.SetSelectedItem(_currentSelected)
        Else
            Dim selectedItem As New SelectionInfo()
            selectedItem.Name = g_NewQuestionList.PlainFileName
            selectedItem.ParentDirectory = g_NewQuestionList.Path

            oTTDirectoryListing_Refresh()
            oTTDirectoryListing.SetSelectedItem(selectedItem)
            ' Cleared so the new list is selected only on the first showing after it was created.
            g_NewQuestionList = Nothing
        End If

    End Sub

    Private Sub mnuExportQList_Click(sender As Object, e As EventArgs) Handles mnuExportQList.Click
        Export(oTTDirectoryListing.RootOverview, oTTDirectoryListing.SelectedItem)
    End Sub

    Private Sub mnuDeleteQList_Click(sender As Object, e As EventArgs) Handles mnuDeleteQList.Click
        ' cmnuBaseContent's Opening handler disables this item when nothing or a folder is
        ' selected, so SelectedItem is expected to be set here.
        If CType(oTTDirectoryListing.SelectedItem, SelectionInfo).IsPPTFile Then
            Me.oTTDirectoryList_DeletePPTFile(CType(oTTDirectoryListing.SelectedItem, SelectionInfo).Path)
        ElseIf currentQuestionList Is Nothing Then
            ' Without a loaded list, for example when the file is missing, the path comes from the
            ' selection itself.
            oTTDirectoryList_DeleteQuestionList(CType(oTTDirectoryListing.SelectedItem, SelectionInfo).Path)
        Else
            oTTDirectoryList_DeleteQuestionList(currentQuestionList.FileName)
        End If
    End Sub

    Private Sub cmnuQuestionList_Opening(sender As Object, e As CancelEventArgs) Handles cmnuBaseContent.Opening
        ' The Edit menu item and btnEditContent follow the same PowerPoint and pipe-server check
        ' as the presentation overview.
        If IsNothing(oTTDirectoryListing.SelectedItem) OrElse CType(oTTDirectoryListing.SelectedItem, SelectionInfo).isDirectory Then
            mnuDeleteQList.Enabled = False
            mnuEdit.Enabled = False
        ElseIf CType(oTTDirectoryListing.SelectedItem, SelectionInfo).IsPPTFile Then
            mnuDeleteQList.Enabled = True
            If RegisterAddIn.IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath) AndAlso Not g_oPipeServer.IsDisabled Then
                mnuEdit.Enabled = True
                btnEditContent.Enabled = True
            Else
                mnuEdit.Enabled = False
                btnEditContent.Enabled = False
            End If
        ElseIf currentQuestionList IsNot Nothing AndAlso currentQuestionList.IsReadOnly Then
            'Don't need to check if Directory is empty here because currentQuestionList and QList child nodes  won't ever be part of the same selection
            mnuEdit.Enabled = False
        Else
            mnuDeleteQList.Enabled = True
            mnuEdit.Enabled = True
        End If
    End Sub

    Private Sub mnuDeleteFolder_Click(sender As Object, e As EventArgs) Handles mnuDeleteFolderBase.Click
        ' For a folder selection _currentDirectory is the folder itself. btnFolder_Click enables
        ' this item only when a folder is selected.
        oTTDirectoryList_DeleteDirectory(_currentDirectory)
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        If IsNothing(oTTDirectoryListing.SelectedItem) OrElse Not CType(oTTDirectoryListing.SelectedItem, SelectionInfo).isDirectory Then
            mnuDeleteFolderBase.Enabled = False
        Else
            mnuDeleteFolderBase.Enabled = True
        End If
    End Sub

    Public Overrides Sub DisplayHelp()
        frmHelp.DisplayHelp(frmHelp.eHelpType.QuestionListsTab)
    End Sub

    Private Sub frmQuestionListView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' While Panel2 is exactly at its minimum width, each resize moves the splitter one pixel
        ' left, shrinking Panel1.
        If SplitContainer1.Panel2.Width = SplitContainer1.Panel2MinSize Then
            SplitContainer1.SplitterDistance -= 1
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click, mnuRefresh.Click
        oTTDirectoryListing_Refresh()
    End Sub

    Private Sub brwQuestionPreview_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles brwQuestionPreview.PreviewKeyDown
        ' PageDown and PageUp step the preview the same way as the arrow buttons, including
        ' wrap-around.
        If e.KeyCode = Keys.PageDown Then
            btnForward_Click(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.PageUp Then
            btnBack_Click(Nothing, Nothing)
        End If
    End Sub

    'Creates a random name composed of ABCDEFGHIJKLMNOPQRSTUVWXYZ and 0-9, with .html extension
    Private Function randomNameHTML() As String
        Dim _chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim Random As New Random
        Dim HTMLName As New StringBuilder
        Dim pos As Integer

        For i = 1 To 8
            pos = Random.Next(0, _chars.Length)
            HTMLName.Append(_chars.Substring(pos, 1))
        Next i

        Return HTMLName.ToString + ".html"
    End Function

#Region "Properties"

    Public Overrides ReadOnly Property HasHelpLink As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property HelpLink As String
        Get
            Return "http://help.example/Product8/PC/#Content/Content.htm"
        End Get
    End Property

    Public Overrides ReadOnly Property HelpLinkText As String
        Get
            Return ContentHelp
        End Get
    End Property

#End Region

End Class
End Namespace
