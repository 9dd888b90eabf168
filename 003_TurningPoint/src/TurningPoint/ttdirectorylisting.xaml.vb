' Shows the question-list folder as a WPF tree of SelectionInfo nodes and turns user actions on
' that tree into events or file moves. Update rebuilds the tree from disk: PopulateTreeView walks
' the folder through DirectoryRecursion, which prunes vanished entries and reuses existing nodes
' keyed by path. CreateActiveSet then sorts the tree, and UpdateDisplay rebinds the view.
' Selection, double-click, the Delete key and context-menu commands never touch files; they raise
' events for the host to act on. Drag and drop does act directly: files dropped from outside are
' passed to Common.ImportContent, and dragged nodes are moved on disk by MoveFile or MoveDirectory
' before Update rescans. CanModify gates dragging, dropping and context menus, while
' DisplayPPTFiles and DisplayNone only take effect on the next Update.
Imports System.Windows
Imports System
Imports System.IO
Imports Lorvonia.Repository
Imports TurningPoint.Common
Imports TTRegisterAddIn.RegisterAddIn
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Controls


Namespace TurningPoint
Partial Public Class TTDirectoryListing
    Inherits UserControl
    ''' <summary>
    ''' Root list of top-level nodes. The same instance is kept across every Update, so
    ''' DirectoryRecursion can reuse node objects and their state. It is also the tree's ItemsSource
    ''' and is handed to ShareClicked and RenameClicked handlers.
    ''' </summary>
    Private oRootOverview As MySelectionList = New MySelectionList
    Private oSelectedNode As TreeViewItem = Nothing
    Private oDragItem As System.Windows.Forms.TreeNode = Nothing
    ''' <summary>
    ''' Position of the last left-button press, relative to the root (GetPosition(Nothing)).
    ''' PreviewMouseMove measures against it to decide when a drag has started.
    ''' </summary>
    Private pStartPoint As Point = New Point
    Private _bDisplayControls As Boolean = True
    Private _bDisplayPPTFiles As Boolean = False
    ''' <summary>
    ''' When False, no drag starts, DragOver and Drop do nothing, and right-click assigns no context
    ''' menu.
    ''' </summary>
    Private _bCanModify As Boolean = True
    ''' <summary>
    ''' When True, a left mouse press in the tree clears the current selection (see MouseDown).
    ''' </summary>
    Private _bAllowDeselect As Boolean = False
    ''' <summary>
    ''' When True, Update inserts a "None" pseudo-item at the top of the root list after sorting.
    ''' </summary>
    Private _bDisplayNone As Boolean = False

    ''' <summary>
    ''' UpdateUI must follow InitializeComponent because it styles tvwDirectoryListing, which exists
    ''' only once the XAML is loaded. The tree stays empty until the host calls Update.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Me.UpdateUI()
    End Sub

    ''' <summary>
    ''' Reset to Repository.QuestionListDirectory on each PopulateTreeView.
    ''' </summary>
    Private sRootPath As String = ""
    ''' <summary>
    ''' Files collected from an outside drop. The list is rebuilt on every DragOver event, so Drop
    ''' imports whatever the last DragOver over the tree gathered.
    ''' </summary>
    Private FileDragDropList As List(Of ImportFileInfo) = New List(Of ImportFileInfo)

    ''' <summary>
    ''' Comparer used to order the whole tree. In ByName mode, isNone items go after everything
    ''' else, then folders before files, then a case-insensitive name compare. For example, folder
    ''' "b" against file "a" gives -1, and "apple" against "Banana" also gives -1. The two date
    ''' modes compare only the dates, ascending, so folders and files are mixed.
    ''' </summary>
    Private Class DirectorySort
        Implements IComparer(Of SelectionInfo)
        Private _Sort As eDirectorySortType = eDirectorySortType.ByName

        Public Sub New(ByVal SortType As eDirectorySortType)
            _Sort = SortType
        End Sub

        Function Compare(ByVal x As SelectionInfo, ByVal y As SelectionInfo) As Integer Implements IComparer(Of SelectionInfo).Compare
            Select Case _Sort
                Case eDirectorySortType.ByName
                    ' An isNone item is greater than any other item, which pushes it to the end of
                    ' a ByName sort.
                    If x.isNone = True AndAlso y.isNone = True Then Return 0
                    If x.isNone = True Then Return 1
                    If y.isNone = True Then Return -1
                    If x.isDirectory = True AndAlso y.isDirectory = False Then
                        Return -1
                    ElseIf y.isDirectory = True AndAlso x.isDirectory = False Then
                        Return 1
                    Else
                        ' CompareMethod.Text makes the compare ignore case, so "Quiz" and "quiz"
                        ' compare equal and keep no fixed order between them.
                        Return StrComp(x.Name, y.Name, CompareMethod.Text)
                    End If
                Case eDirectorySortType.ByDateCreated
                    If x.DateCreated < y.DateCreated Then
                        Return -1
                    ElseIf x.DateCreated > y.DateCreated Then
                        Return 1
                    End If

                    Return 0
                Case eDirectorySortType.ByDateModified
                    If x.DateModified < y.DateModified Then
                        Return -1
                    ElseIf x.DateModified > y.DateModified Then
                        Return 1
                    End If

                    Return 0
                Case Else
                    Return 1
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Same date orderings as DirectorySort, but ByName is a plain case-insensitive name compare
    ''' with no folder-first or None handling.
    ''' </summary>
    Private Class FileSort
        Implements IComparer(Of SelectionInfo)
        Private _Sort As eDirectorySortType = eDirectorySortType.ByName

        Public Sub New(ByVal SortType As eDirectorySortType)
            _Sort = SortType
        End Sub

        Function Compare(ByVal x As SelectionInfo, ByVal y As SelectionInfo) As Integer Implements IComparer(Of SelectionInfo).Compare
            Select Case _Sort
                Case eDirectorySortType.ByName
                    Return StrComp(x.Name, y.Name, CompareMethod.Text)
                Case eDirectorySortType.ByDateCreated
                    If x.DateCreated < y.DateCreated Then
                        Return -1
                    ElseIf x.DateCreated > y.DateCreated Then
                        Return 1
                    End If

                    Return 0
                Case eDirectorySortType.ByDateModified
                    If x.DateModified < y.DateModified Then
                        Return -1
                    ElseIf x.DateModified > y.DateModified Then
                        Return 1
                    End If

                    Return 0
                Case Else
                    Return 1
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Values start at 1. The comparers' Case Else branches cover any other value.
    ''' </summary>
    Public Enum eDirectorySortType
        ByName = 1
        ByDateCreated
        ByDateModified
    End Enum

    ''' <summary>
    ''' Current sort mode. It persists across Update, so a rebuild re-applies the last sort chosen
    ''' through the SortBy methods.
    ''' </summary>
    Private _Sort As eDirectorySortType = eDirectorySortType.ByName
    ''' <summary>
    ''' Set when a drag gesture begins while the context menu is visible. The next Drop sees it,
    ''' clears it and does nothing. It is also cleared on every left-button press and after each
    ''' DoDragDrop returns.
    ''' </summary>
    Private m_PreventDrag As Boolean = False

#Region "Events"
    ''' <summary>
    ''' These events are how the control hands work to its host; none of the delete, edit, share or
    ''' rename actions are performed here.
    ''' </summary>
    Public Event QuestionListSelected(ByVal sFilename As String)
    Public Event DirectorySelected(ByVal sPath As String)
    Public Event PPTFileSelected(ByVal sFilename As String)
    Public Event DeleteQuestionList(ByVal sFilename As String)
    Public Event DeleteDirectory(ByVal sPath As String)
    Public Event DeletePPTFile(ByVal sFilename As String)
    Public Event EditQListClicked(ByVal sPath As String)
    Public Event EditPPTClicked(ByVal sPath As String)
    Public Event ImportClicked()
    Public Event ShareClicked(ByVal oMySelectionList As MySelectionList, ByVal oSelectedItem As SelectionInfo)
    Public Event RenameClicked(ByVal oMySelectionList As MySelectionList, ByVal oSelectedItem As SelectionInfo)
    Public Event NewFolderClicked(ByVal oSelectionInfo As SelectionInfo)
    Public Event NewQuestionListClicked()
    Public Event NewPPTClicked()
    Public Event Refresh()
#End Region

#Region "Public Properties"
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Display Controls")> _
    Public Property DisplayControls() As Boolean
        Get
            Return _bDisplayControls
        End Get
        Set(ByVal value As Boolean)
            _bDisplayControls = value
        End Set
    End Property

    ''' <summary>
    ''' Read at event time by the mouse and drag handlers, so changing it takes effect at once
    ''' without an Update.
    ''' </summary>
    Public Property CanModify() As Boolean
        Get
            Return _bCanModify
        End Get
        Set(ByVal value As Boolean)
            _bCanModify = value
        End Set
    End Property

    Public Property AllowDeselect() As Boolean
        Get
            Return _bAllowDeselect
        End Get
        Set(ByVal value As Boolean)
            _bAllowDeselect = value
        End Set
    End Property

    Public Property DisplayNone() As Boolean
        Get
            Return _bDisplayNone
        End Get
        Set(ByVal value As Boolean)
            _bDisplayNone = value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Display PPT Files")> _
    Public Property DisplayPPTFiles() As Boolean
        Get
            Return _bDisplayPPTFiles
        End Get
        Set(ByVal value As Boolean)
            _bDisplayPPTFiles = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the bound data item (a SelectionInfo), not the TreeViewItem container, or Nothing
    ''' when nothing is selected.
    ''' </summary>
    Public ReadOnly Property SelectedItem() As Object
        Get
            Return Me.tvwDirectoryListing.SelectedItem
        End Get
    End Property


    Public ReadOnly Property RootOverview() As MySelectionList
        Get
            Return oRootOverview
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Picks one of two TreeView styles from the control's resources. UI1 is also the fallback when
    ''' g_oSettings is not yet loaded (Nothing). It can be called again after the setting changes.
    ''' </summary>
    Public Sub UpdateUI()
        If g_oSettings IsNot Nothing AndAlso g_oSettings.UseNewUI = True Then
            tvwDirectoryListing.Style = TTDirectoryListing.Resources("UI2")
        Else
            tvwDirectoryListing.Style = TTDirectoryListing.Resources("UI1")
        End If
    End Sub


#Region "Event Handlers - Mouse"
    Private Sub tvwDirectoryListing_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles tvwDirectoryListing.MouseDoubleClick
        Dim parent As System.Windows.Controls.TreeViewItem

        If e.LeftButton = MouseButtonState.Pressed AndAlso Not e.OriginalSource Is Nothing Then
            ' FindAchestor walks up from the clicked visual, so a double-click on an item's text
            ' or icon still finds its TreeViewItem. Only the item that is currently selected
            ' triggers HandleEdit.
            parent = FindAchestor(Of TreeViewItem)(e.OriginalSource)
            If Not parent Is Nothing AndAlso parent.IsSelected = True Then
                HandleEdit()
            End If
        End If
    End Sub

    Private Sub tvwDirectoryListing_PreviewMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseEventArgs) Handles tvwDirectoryListing.PreviewMouseMove
        ' Vector from the press point to the current point. For example, a press at (100,50) and a
        ' pointer at (103,58) give (-3,-8); if the minimum vertical drag distance is 4, 8 exceeds
        ' it and a drag starts.
        Dim mousePos As Vector = pStartPoint - e.GetPosition(Nothing)
        Dim treeViewItem As TreeViewItem

        If _bCanModify AndAlso e.LeftButton = MouseButtonState.Pressed AndAlso (Math.Abs(mousePos.X) > SystemParameters.MinimumHorizontalDragDistance OrElse Math.Abs(mousePos.Y) > SystemParameters.MinimumVerticalDragDistance) Then
            treeViewItem = FindAchestor(Of TreeViewItem)(e.OriginalSource)
            If Not treeViewItem Is Nothing AndAlso treeViewItem.IsSelected Then
                ' With a context menu showing, the gesture does not drag. The menu is removed and
                ' the next Drop is suppressed; MouseDown assigns a fresh menu on the next
                ' right-click.
                If Not IsNothing(tvwDirectoryListing.ContextMenu) AndAlso tvwDirectoryListing.ContextMenu.Visibility = Windows.Visibility.Visible Then
                    m_PreventDrag = True
                    tvwDirectoryListing.ContextMenu = Nothing
                Else
                    If Not tvwDirectoryListing.SelectedItem Is Nothing Then
                        Try
                            ' DoDragDrop blocks until the drop completes. The payload is the
                            ' selected SelectionInfo, which DragOver and Drop look up under the
                            ' format name "TurningPoint.SelectionInfo". Exceptions from the drag
                            ' are swallowed so a failed drag does not escape the mouse handler.
                            System.Windows.DragDrop.DoDragDrop(treeViewItem, tvwDirectoryListing.SelectedItem, System.Windows.DragDropEffects.Move)
                        Catch ex As Exception
                        End Try
                        ' The drag has ended, so a flag its Drop did not use is not left for a later drop.
                        m_PreventDrag = False
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub tvwDirectoryListing_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.DragEventArgs) Handles tvwDirectoryListing.DragEnter
    End Sub

    ''' <summary>
    ''' Decides the drag cursor. For outside files, it rebuilds FileDragDropList on every DragOver
    ''' and allows Move only when at least one file has an importable extension. Every file found is
    ''' still listed, including those that do not match. Node drags are always allowed here; whether
    ''' the target fits is decided in Drop.
    ''' </summary>
    Private Sub tvwDirectoryListing_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.DragEventArgs) Handles tvwDirectoryListing.DragOver
        Dim treeViewItem As TreeViewItem
        Dim bIsValid As Boolean = False
        Dim iDirectoryIndex As Integer

        If _bCanModify = True Then
            ' Start from None so any path that does not set Move shows the no-drop cursor.
            e.Effects = DragDropEffects.None
            treeViewItem = FindAchestor(Of TreeViewItem)(e.OriginalSource)

            If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
                Dim oFileInfo As ImportFileInfo

                Call FileDragDropList.Clear()

                For Each filename As String In CType(e.Data.GetData(DataFormats.FileDrop), String())
                    If Directory.Exists(filename) Then
                        ' A dropped folder contributes every file in its whole subtree.
                        Dim sFiles As String() = Directory.GetFiles(filename, "*.*", SearchOption.AllDirectories)

                        For iDirectoryIndex = 0 To sFiles.Length - 1
                            oFileInfo = New ImportFileInfo
                            oFileInfo.SourcePath = sFiles(iDirectoryIndex)
                            ' Keeps the file's folder path relative to the dropped folder's
                            ' parent. For example, dropping C:\Data\Quiz that holds
                            ' C:\Data\Quiz\Sub\a.tpq: the file's parent is C:\Data\Quiz\Sub and
                            ' the dropped folder's parent is C:\Data, so Replace leaves
                            ' "\Quiz\Sub".
                            oFileInfo.DestinationFolder = Replace(Directory.GetParent(sFiles(iDirectoryIndex)).FullName, Directory.GetParent(filename).FullName, "")
                            FileDragDropList.Add(oFileInfo)

                            ' ToUpper makes the extension test case-insensitive. A single matching
                            ' file anywhere in the drop makes the whole drop acceptable.
                            If sFiles(iDirectoryIndex).ToUpper.EndsWith(".TPQX") OrElse _
                                sFiles(iDirectoryIndex).ToUpper.EndsWith(".TPQ") OrElse _
                                sFiles(iDirectoryIndex).ToUpper.EndsWith(".TKY") OrElse _
                                sFiles(iDirectoryIndex).ToUpper.EndsWith(".PPT") OrElse _
                                sFiles(iDirectoryIndex).ToUpper.EndsWith(".PPTX") OrElse _
                                sFiles(iDirectoryIndex).ToUpper.EndsWith(".XML") OrElse _
                                sFiles(iDirectoryIndex).ToUpper.EndsWith(".TQZ") Then
                                bIsValid = True
                            End If
                        Next
                    ElseIf System.IO.File.Exists(filename) Then
                        oFileInfo = New ImportFileInfo
                        oFileInfo.SourcePath = filename
                        ' A single dropped file has no subfolder to recreate, so it lands directly
                        ' in the target folder.
                        oFileInfo.DestinationFolder = ""
                        FileDragDropList.Add(oFileInfo)

                        If filename.ToUpper.EndsWith(".TPQX") OrElse filename.ToUpper.EndsWith(".TPQ") OrElse filename.ToUpper.EndsWith(".TKY") OrElse _
                            filename.ToUpper.EndsWith(".PPT") OrElse _
                            filename.ToUpper.EndsWith(".PPTX") OrElse _
                            filename.ToUpper.EndsWith(".XML") OrElse _
                            filename.ToUpper.EndsWith(".TQZ") Then
                            bIsValid = True
                        End If
                    End If
                Next

                If bIsValid = True Then
                    e.Effects = DragDropEffects.Move
                Else
                    e.Effects = DragDropEffects.None
                    e.Handled = True
                End If
            ElseIf e.Data.GetDataPresent("TurningPoint.SelectionInfo") Then
                e.Effects = DragDropEffects.Move
            Else
                e.Effects = DragDropEffects.None
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both kinds of drop. Outside files are imported into the folder under the pointer, or
    ''' into the folder holding the file under the pointer. Dragged nodes are moved on disk to the
    ''' matching folder, or to the repository root when dropped outside any item. Update then
    ''' rescans the disk.
    ''' </summary>
    Private Sub tvwDirectoryListing_Drop(ByVal sender As System.Object, ByVal e As System.Windows.DragEventArgs) Handles tvwDirectoryListing.Drop
        Dim treeViewItem As TreeViewItem

        ' The gesture began while a context menu was open, so the drop is discarded and the flag
        ' reset.
        If m_PreventDrag = True Then
            m_PreventDrag = False
            Exit Sub
        End If

        Dim oDestinationItem As SelectionInfo = New SelectionInfo
        Dim oSourceItem As SelectionInfo = New SelectionInfo

        If _bCanModify = True Then
            If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
                treeViewItem = FindAchestor(Of TreeViewItem)(e.OriginalSource)
                If Not treeViewItem Is Nothing Then
                    If TypeOf treeViewItem.DataContext Is SelectionInfo Then
                        oDestinationItem = CType(treeViewItem.DataContext, SelectionInfo)
                        If Not oDestinationItem Is Nothing Then
                            ' Dropped onto a folder: import there and expand the folder so the new
                            ' content shows after the rescan.
                            If oDestinationItem.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                                If FileDragDropList.Count > 0 Then
                                    If FileDragDropList.Count > 0 Then
                                        Common.ImportContent(FileDragDropList, oDestinationItem.Path)
                                    End If
                                End If

                                oDestinationItem.IsExpanded = True
                            ElseIf oDestinationItem.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse _
                                   oDestinationItem.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then

                                ' Dropped onto a question list or PPT file: import into the folder
                                ' that contains it.
                                Common.ImportContent(FileDragDropList, oDestinationItem.ParentDirectory)
                            End If
                        End If
                    End If
                Else
                    If Not oDestinationItem Is Nothing AndAlso oDestinationItem.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview Then
                        If FileDragDropList.Count > 0 Then
                            If FileDragDropList.Count > 0 Then
                                Common.ImportContent(FileDragDropList, Repository.QuestionListDirectory)
                            End If
                        End If
                    End If
                End If
            ElseIf e.Data.GetDataPresent("TurningPoint.SelectionInfo") Then
                oSourceItem = CType(e.Data.GetData("TurningPoint.SelectionInfo"), SelectionInfo)

                If Not oSourceItem Is Nothing Then
                    treeViewItem = FindAchestor(Of TreeViewItem)(e.OriginalSource)

                    If Not treeViewItem Is Nothing Then
                        If TypeOf treeViewItem.DataContext Is SelectionInfo Then
                            oDestinationItem = CType(treeViewItem.DataContext, SelectionInfo)

                            If Not oDestinationItem Is Nothing Then
                                If oDestinationItem.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                                    If oSourceItem.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse _
                                           oSourceItem.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                                        ' Skips the move when the file already sits in that
                                        ' folder. For example, C:\Q\A\x.tpqx dropped on folder
                                        ' C:\Q\B gives the target C:\Q\B\x.tpqx.
                                        If oSourceItem.Path <> oDestinationItem.Path & "\" & System.IO.Path.GetFileName(oSourceItem.Path) Then
                                            MoveFile(oSourceItem.Path, oDestinationItem.Path & "\" & System.IO.Path.GetFileName(oSourceItem.Path))
                                        End If
                                    ElseIf oSourceItem.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                                        ' The target is the destination folder plus the source
                                        ' folder's last path segment. For example, C:\Q\A dropped
                                        ' on C:\Q\B becomes C:\Q\B\A. A move into the folder's own
                                        ' subtree makes Directory.Move throw, which MoveDirectory
                                        ' turns into False.
                                        MoveDirectory(oSourceItem.Path, oDestinationItem.Path & "\" & oSourceItem.Path.Substring(oSourceItem.Path.LastIndexOf("\") + 1))
                                    End If

                                    oDestinationItem.IsExpanded = True
                                ElseIf oDestinationItem.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse _
                                       oDestinationItem.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                                    If oSourceItem.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse _
                                       oSourceItem.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                                        If oSourceItem.Path <> oDestinationItem.ParentDirectory & System.IO.Path.GetFileName(oSourceItem.Path) Then
                                            ' Joins the parent folder and file name with a
                                            ' backslash only when ParentDirectory does not already
                                            ' end with one.
                                            If oDestinationItem.ParentDirectory.EndsWith("\") Then
                                                MoveFile(oSourceItem.Path, oDestinationItem.ParentDirectory & System.IO.Path.GetFileName(oSourceItem.Path))
                                            Else
                                                MoveFile(oSourceItem.Path, oDestinationItem.ParentDirectory & "\" & System.IO.Path.GetFileName(oSourceItem.Path))
                                            End If
                                        End If
                                    ElseIf oSourceItem.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                                        If oSourceItem.Path <> oDestinationItem.ParentDirectory & System.IO.Path.GetFileName(oSourceItem.Path) Then
                                            ' Same separator handling as the file case, applied to
                                            ' the source folder's last path segment.
                                            If oDestinationItem.ParentDirectory.EndsWith("\") Then
                                                MoveDirectory(oSourceItem.Path, oDestinationItem.ParentDirectory & oSourceItem.Path.Substring(oSourceItem.Path.LastIndexOf("\") + 1))
                                            Else
                                                MoveDirectory(oSourceItem.Path, oDestinationItem.ParentDirectory & "\" & oSourceItem.Path.Substring(oSourceItem.Path.LastIndexOf("\") + 1))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ElseIf oSourceItem.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                        ' Dropped outside any item: the node moves to the repository root.
                        ' QuestionListDirectory is concatenated without a separator, so this
                        ' relies on it ending with one; for example, "C:\Q\" plus "A" gives
                        ' C:\Q\A.
                        If oSourceItem.Path <> Repository.QuestionListDirectory & oSourceItem.Path.Substring(oSourceItem.Path.LastIndexOf("\") + 1) Then
                            MoveDirectory(oSourceItem.Path, Repository.QuestionListDirectory & oSourceItem.Path.Substring(oSourceItem.Path.LastIndexOf("\") + 1))
                        End If
                    ElseIf oSourceItem.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse _
                           oSourceItem.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                        If oSourceItem.Path <> Repository.QuestionListDirectory & IO.Path.GetFileName(oSourceItem.Path) Then
                            MoveFile(oSourceItem.Path, Repository.QuestionListDirectory & IO.Path.GetFileName(oSourceItem.Path))
                        End If
                    End If
                End If
            End If

            ' Rescans after every accepted drop. Reused node objects keep their IsExpanded state,
            ' which keeps a folder expanded here once its listing is rebuilt.
            Update()
        End If
    End Sub
#End Region

#Region "Drag and Drop to move a file or folder to another location"
    ''' <summary>
    ''' Moves one file and reports success. Paths equal except for case count as the same file, and
    ''' the result is True with nothing done. A missing destination folder is created first. An
    ''' existing destination file is deleted only after the user answers Yes. Exceptions from each
    ''' step become False instead of propagating; Drop does not read the result.
    ''' </summary>
    Private Function MoveFile(sSourcePath As String, sDestinationPath As String) As Boolean
        Dim bResult As Boolean = True
        Dim dir As String

        If sSourcePath.ToUpper <> sDestinationPath.ToUpper Then
            dir = IO.Path.GetDirectoryName(sDestinationPath)
            If Not System.IO.Directory.Exists(dir) Then
                Try
                    System.IO.Directory.CreateDirectory(dir)
                Catch ex As Exception
                    bResult = False
                End Try
            End If

            If IO.File.Exists(sDestinationPath) AndAlso bResult <> False Then
                If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.FileExists_OverwritePrompt, sDestinationPath), MsgBoxStyle.YesNo, "", Nothing, "OK") = System.Windows.Forms.DialogResult.Yes Then
                    Try
                        System.IO.File.Delete(sDestinationPath)
                        bResult = True
                    Catch ex As Exception
                        bResult = False
                    End Try
                End If
            Else
                bResult = True
            End If

            If bResult Then
                Try
                    IO.File.Move(sSourcePath, sDestinationPath)
                Catch ex As Exception
                    bResult = False
                End Try
            End If
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Moves a folder, returning False on any exception. When the destination exists and the user
    ''' agrees, the source is first renamed to a sibling "_TPTEMPDIR" name, then the old destination
    ''' is deleted recursively, then the temp folder takes its name. This is done because
    ''' Directory.Move cannot overwrite a folder. For example, C:\Q\A to an existing C:\Q\B\A goes
    ''' through C:\Q\B\A_TPTEMPDIR.
    ''' </summary>
    Private Function MoveDirectory(ByVal sSourcePath As String, ByVal sDestinationPath As String) As Boolean
        Dim bResult As Boolean = False

        Try
            If sSourcePath.ToUpper <> sDestinationPath.ToUpper Then
                If IO.Directory.Exists(sDestinationPath) Then
                    If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FolderExists_OverwritePrompt, MsgBoxStyle.YesNo, "", Nothing, "OK") = System.Windows.Forms.DialogResult.Yes Then
                        Try
                            IO.Directory.Move(sSourcePath, sDestinationPath & "_TPTEMPDIR")
                            IO.Directory.Delete(sDestinationPath, True)
                            IO.Directory.Move(sDestinationPath & "_TPTEMPDIR", sDestinationPath)
                            bResult = True
                        Catch ex As Exception
                            bResult = False
                        End Try
                    End If
                Else
                    IO.Directory.Move(sSourcePath, sDestinationPath)
                    bResult = True
                End If
            End If
        Catch ex As Exception
        End Try

        Return bResult
    End Function
#End Region

    ''' <summary>
    ''' The Delete key raises the delete event that matches the selected item's kind; the host
    ''' performs the actual deletion. The cast requires the selected item to be a SelectionInfo.
    ''' </summary>
    Private Sub tvwDirectoryListing_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tvwDirectoryListing.KeyDown
        If e.Key = Key.Delete Then
            If Not tvwDirectoryListing.SelectedItem Is Nothing Then
                Dim oSelectionInfo As SelectionInfo = New SelectionInfo

                oSelectionInfo = CType(tvwDirectoryListing.SelectedItem, SelectionInfo)

                Select Case oSelectionInfo.QuestionView
                    Case SelectionInfo.eQuestionView.DirectoryOverview
                        RaiseEvent DeleteDirectory(oSelectionInfo.Path)
                    Case SelectionInfo.eQuestionView.QuestionListOverview
                        RaiseEvent DeleteQuestionList(oSelectionInfo.Path)
                    Case SelectionInfo.eQuestionView.PPTFileOverview
                        RaiseEvent DeletePPTFile(oSelectionInfo.Path)
                End Select
            End If
        End If
    End Sub

    Private Sub tvwDirectoryListing_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles tvwDirectoryListing.MouseDown
        Dim treeViewItem As TreeViewItem
        Dim oSelectionInfo As SelectionInfo

        If _bCanModify = True AndAlso e.RightButton = MouseButtonState.Pressed Then
            treeViewItem = FindAchestor(Of TreeViewItem)(e.OriginalSource)
            If Not treeViewItem Is Nothing Then
                ' Right-click selects the item under the pointer by setting IsSelected on its data
                ' item and raising the change notification. This means the menu's commands, which
                ' read SelectedItem, act on that item.
                oSelectionInfo = CType(treeViewItem.DataContext, SelectionInfo)

                oSelectionInfo.IsSelected = True
                oSelectionInfo.NotifyPropertyChanged("IsSelected")
                tvwDirectoryListing.Focus()

                If oSelectionInfo.isDirectory = True Then
                    ' Menus are chosen per kind from the tree's resources. PPT files get the
                    ' edit-capable menu only when IsPPTInstalled passes and the pipe server is
                    ' enabled. Question lists get it only when they are not read-only.
                    tvwDirectoryListing.ContextMenu = tvwDirectoryListing.Resources("DirectoryContext")
                ElseIf oSelectionInfo.IsPPTFile = True Then
                    If IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath) AndAlso g_oPipeServer.IsDisabled = False Then
                        tvwDirectoryListing.ContextMenu = tvwDirectoryListing.Resources("PPTContext")
                    Else
                        tvwDirectoryListing.ContextMenu = tvwDirectoryListing.Resources("PPTContextNoEdit")
                    End If
                Else
                    If oSelectionInfo.IsReadOnly = True Then
                        tvwDirectoryListing.ContextMenu = tvwDirectoryListing.Resources("FileContextNoEdit")
                    Else
                        tvwDirectoryListing.ContextMenu = tvwDirectoryListing.Resources("FileContext")
                    End If
                End If
            Else
                ' Right-click on empty space removes the menu, so no stale item menu opens.
                tvwDirectoryListing.ContextMenu = Nothing
            End If
        End If

        If _bAllowDeselect = True AndAlso e.LeftButton = MouseButtonState.Pressed Then
            Dim oSelectedItem As SelectionInfo

            ' AllowDeselect mode: a left press clears the current selection, which raises
            ' SelectedItemChanged with Nothing.
            oSelectedItem = tvwDirectoryListing.SelectedItem
            If Not IsNothing(oSelectedItem) Then
                tvwDirectoryListing.SelectedItem.IsSelected = False
                oSelectedItem.NotifyPropertyChanged("IsSelected")
                tvwDirectoryListing.Focus()
            End If
        End If
    End Sub

    Private Sub tvwDirectoryListing_PreviewMouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles tvwDirectoryListing.PreviewMouseLeftButtonDown
        ' Records where a possible drag starts and re-enables drops for the new gesture.
        pStartPoint = e.GetPosition(Nothing)
        m_PreventDrag = False
    End Sub

    ''' <summary>
    ''' Maps the new selection to the event for its kind. Losing the selection raises
    ''' DirectorySelected(""). The "None" pseudo-item has kind QuestionListOverview and Path "", so
    ''' selecting it raises QuestionListSelected("").
    ''' </summary>
    Private Sub tvwDirectoryListing_SelectedItemChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedPropertyChangedEventArgs(Of Object)) Handles tvwDirectoryListing.SelectedItemChanged
        If Not e.NewValue Is Nothing Then
            Select Case e.NewValue.QuestionView
                Case SelectionInfo.eQuestionView.DirectoryOverview
                    RaiseEvent DirectorySelected(e.NewValue.Path)
                Case SelectionInfo.eQuestionView.QuestionListOverview
                    RaiseEvent QuestionListSelected(e.NewValue.Path)
                Case SelectionInfo.eQuestionView.PPTFileOverview
                    RaiseEvent PPTFileSelected(e.NewValue.Path)
            End Select
        Else
            RaiseEvent DirectorySelected("")
        End If
    End Sub

#Region "Private Methods"
    ''' <summary>
    ''' The root list is changed in place by Update and by sorting, so Items.Refresh forces the view
    ''' to read it again.
    ''' </summary>
    Private Sub UpdateDisplay()
        tvwDirectoryListing.ItemsSource = oRootOverview

        tvwDirectoryListing.Items.Refresh()

        tvwDirectoryListing.Focus()
    End Sub

    ''' <summary>
    ''' When the repository folder does not exist, the existing tree is left as it is rather than
    ''' cleared.
    ''' </summary>
    Private Sub PopulateTreeView()
        sRootPath = Repository.QuestionListDirectory

        If Directory.Exists(sRootPath) Then
            DirectoryRecursion(sRootPath, oRootOverview)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first element of type T, starting with the element itself and walking visual
    ''' parents upward, or Nothing when the root is passed without a match.
    ''' </summary>
    Private Shared Function FindAchestor(Of T As DependencyObject)(ByVal current As DependencyObject) As T
        Do
            If TypeOf current Is T Then
                Return CType(current, T)
            End If
            current = VisualTreeHelper.GetParent(current)
        Loop While Not current Is Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes stale nodes in place. The index advances only when nothing was removed, so the
    ''' element that slides into a removed slot is checked too. Removed nodes are folders or files
    ''' no longer on disk, a file whose Path equals the previous entry's, and PPT items while
    ''' DisplayPPTFiles is off. For example, [x, x, y] removes the second x at index 1, then checks
    ''' y at index 1.
    ''' </summary>
    Private Sub Prune(ByVal sDirectory As String, ByVal oRootitem As List(Of SelectionInfo))
        Dim iIndex As Integer = 0
        Dim bRemoved As Boolean = False

        While iIndex < oRootitem.Count
            bRemoved = False
            'Remove deleted references
            If oRootitem(iIndex).isDirectory Then
                If Not Directory.Exists(oRootitem(iIndex).Path) Then
                    oRootitem.RemoveAt(iIndex)
                    bRemoved = True
                End If
            Else
                ' Duplicates are detected only against the immediately preceding entry, so only
                ' adjacent repeats are removed.
                If iIndex > 0 AndAlso oRootitem(iIndex).Path = oRootitem(iIndex - 1).Path Then
                    'Remove duplicate
                    oRootitem.RemoveAt(iIndex)
                    bRemoved = True
                ElseIf Not IO.File.Exists(oRootitem(iIndex).Path) Then
                    oRootitem.RemoveAt(iIndex)
                    bRemoved = True
                ElseIf Not DisplayPPTFiles AndAlso oRootitem(iIndex).IsPPTFile = True Then
                    oRootitem.RemoveAt(iIndex)
                    bRemoved = True
                End If
            End If

            If bRemoved = False Then
                iIndex += 1
            End If
        End While
    End Sub

    ''' <summary>
    ''' Merges the folder's current contents into an existing node list rather than rebuilding it.
    ''' This keeps node objects, and their expansion and selection state, stable across rescans. The
    ''' numbered comments below give the steps.
    ''' </summary>
    Private Sub DirectoryRecursion(ByVal sDirectory As String, ByVal oRootItem As List(Of SelectionInfo))
        Dim sSubDirectory As String
        Dim sFileName As String
        Dim oSortedList As SortedList(Of String, SelectionInfo) = New SortedList(Of String, SelectionInfo)
        Dim oLocalItem As SelectionInfo

        '1. Prune deleted references
        '2. Collect current list
        '3. Add new child directories
        '4. Iterate thru child directories
        '5. Add new question lists

        Prune(sDirectory, oRootItem)

        ' Index the surviving nodes by full path so folders and files still on disk map back to
        ' their existing node.
        For Each oItem As SelectionInfo In oRootItem
            oSortedList.Add(oItem.Path, oItem)
        Next

        For Each sSubDirectory In Directory.GetDirectories(sDirectory)
            oLocalItem = Nothing

            If oSortedList.ContainsKey(sSubDirectory) Then
                oLocalItem = oSortedList.Item(sSubDirectory)
            Else
                oLocalItem = New SelectionInfo
                oLocalItem.Path = sSubDirectory
                oLocalItem.ParentDirectory = sDirectory
                oLocalItem.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview
                oLocalItem.Name = sSubDirectory.Substring(sSubDirectory.LastIndexOf("\") + 1)
                oRootItem.Add(oLocalItem)
            End If

            ' Dates and the folder flag are refreshed on every pass, for reused nodes as well as
            ' new ones.
            oLocalItem.DateCreated = Directory.GetCreationTime(oLocalItem.Path)
            oLocalItem.DateModified = Directory.GetLastWriteTime(oLocalItem.Path)
            oLocalItem.isDirectory = True

            'Recurse
            DirectoryRecursion(sSubDirectory, oLocalItem.Children)
        Next

        ' Only .tpqx files, plus .ppt and .pptx files when DisplayPPTFiles is on, become nodes;
        ' other files are ignored.
        For Each sFileName In Directory.GetFiles(sDirectory)
            oLocalItem = Nothing

            If oSortedList.ContainsKey(sFileName) Then
                oLocalItem = oSortedList.Item(sFileName)
            Else
                If sFileName.EndsWith(".tpqx", StringComparison.CurrentCultureIgnoreCase) = True Then
                    oLocalItem = New SelectionInfo
                    oLocalItem.Path = sFileName
                    oLocalItem.ParentDirectory = sDirectory
                    oLocalItem.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview
                    ' Display name is the file name with ".tpqx" removed by a case-sensitive
                    ' Replace. For example, "Quiz.tpqx" becomes "Quiz".
                    oLocalItem.Name = Replace(sFileName.Substring(sFileName.LastIndexOf("\") + 1), ".tpqx", "")
                    oLocalItem.isDirectory = False
                    oLocalItem.IsPPTFile = False
                    oLocalItem.isNone = False
                End If
                If DisplayPPTFiles = True Then
                    If sFileName.EndsWith(".ppt", StringComparison.CurrentCultureIgnoreCase) = True OrElse _
                       sFileName.EndsWith(".pptx", StringComparison.CurrentCultureIgnoreCase) = True Then

                        oLocalItem = New SelectionInfo
                        oLocalItem.Path = sFileName
                        oLocalItem.ParentDirectory = sDirectory
                        oLocalItem.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview
                        ' ".ppt" is tested first, but "Deck.pptx" does not end with ".ppt", so it
                        ' takes the else branch and becomes "Deck".
                        If sFileName.EndsWith(".ppt", StringComparison.CurrentCultureIgnoreCase) = True Then
                            oLocalItem.Name = Replace(sFileName.Substring(sFileName.LastIndexOf("\") + 1), ".ppt", "")
                        Else
                            oLocalItem.Name = Replace(sFileName.Substring(sFileName.LastIndexOf("\") + 1), ".pptx", "")
                        End If
                        oLocalItem.isDirectory = False
                        oLocalItem.IsPPTFile = True
                        oLocalItem.isNone = False
                    End If
                End If

                If Not oLocalItem Is Nothing Then
                    oRootItem.Add(oLocalItem)
                End If
            End If

            ' Refreshes the dates of both reused and newly added file nodes.
            If Not oLocalItem Is Nothing Then
                oLocalItem.DateCreated = File.GetCreationTime(oLocalItem.Path)
                oLocalItem.DateModified = File.GetLastWriteTime(oLocalItem.Path)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sorts the whole tree in the current mode by passing a DirectorySort to
    ''' MySelectionList.SortTree.
    ''' </summary>
    Private Sub CreateActiveSet()
        Dim oSort As DirectorySort = New DirectorySort(_Sort)

        oRootOverview.SortTree(oSort)
    End Sub

#End Region

#Region "Menu Handlers"
    Private Sub mnuExpand_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        HandleEdit()
    End Sub

    ''' <summary>
    ''' Folders never raise an edit. Question lists raise EditQListClicked only when IsPPTInstalled
    ''' passes and the pipe server is enabled. PPT files raise EditPPTClicked with no such check.
    ''' </summary>
    Private Sub HandleEdit()
        Dim oSelectionInfo As SelectionInfo

        If Not tvwDirectoryListing.SelectedItem Is Nothing Then
            oSelectionInfo = CType(tvwDirectoryListing.SelectedItem, SelectionInfo)

            If oSelectionInfo.isDirectory = False Then
                If oSelectionInfo.IsPPTFile = False Then
                    If IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath) AndAlso g_oPipeServer.IsDisabled = False Then
                        RaiseEvent EditQListClicked(oSelectionInfo.Path)
                    End If
                Else
                    RaiseEvent EditPPTClicked(oSelectionInfo.Path)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any non-folder item is reported through DeleteQuestionList; the PPT menu uses
    ''' mnuDeletePPT_Click instead.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim oSelectionInfo As SelectionInfo

        If Not tvwDirectoryListing.SelectedItem Is Nothing Then
            oSelectionInfo = CType(tvwDirectoryListing.SelectedItem, SelectionInfo)
            If oSelectionInfo.isDirectory = True Then
                RaiseEvent DeleteDirectory(oSelectionInfo.Path)
            Else
                RaiseEvent DeleteQuestionList(oSelectionInfo.Path)
            End If
        End If
    End Sub
    Private Sub mnuDeletePPT_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim oSelectionInfo As SelectionInfo

        If Not tvwDirectoryListing.SelectedItem Is Nothing Then
            oSelectionInfo = CType(tvwDirectoryListing.SelectedItem, SelectionInfo)
            If oSelectionInfo.isDirectory = True Then
                RaiseEvent DeleteDirectory(oSelectionInfo.Path)
            Else
                RaiseEvent DeletePPTFile(oSelectionInfo.Path)
            End If
        End If
    End Sub

    Private Sub mnuShare_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Handlers receive the whole root list along with the selected item.
        RaiseEvent ShareClicked(oRootOverview, tvwDirectoryListing.SelectedItem)
    End Sub

    Private Sub mnuRename_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        RaiseEvent RenameClicked(oRootOverview, tvwDirectoryListing.SelectedItem)
    End Sub

    Private Sub mnuSharePPT_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent ShareClicked(oRootOverview, tvwDirectoryListing.SelectedItem)
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Selects the node matching oItem. Top-level files match on ParentDirectory and Name; nested
    ''' files match on Path in SetSelectedItemRecursive. The search stops at the first match. Parent
    ''' folders are not expanded here.
    ''' </summary>
    Public Sub SetSelectedItem(ByVal oItem As SelectionInfo)
        Dim oNode As SelectionInfo = Nothing

        If Not oItem Is Nothing Then
            For iIndex As Integer = 0 To tvwDirectoryListing.Items.Count - 1
                oNode = CType(tvwDirectoryListing.Items.Item(iIndex), SelectionInfo)
                If oNode.isDirectory = True Then
                    If oNode.Children.Count > 0 Then
                        If SetSelectedItemRecursive(oItem, oNode.Children) Then
                            Exit For
                        End If
                    End If
                ElseIf oNode.ParentDirectory = oItem.ParentDirectory And oNode.Name = oItem.Name Then
                    oNode.IsSelected = True
                    oNode.NotifyPropertyChanged("IsSelected")
                    tvwDirectoryListing.Focus()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The order matters: rescan, then sort, then insert the None item at index 0 so the sort
    ''' cannot move it off the top, then rebind. When the root folder exists, a None item from an
    ''' earlier Update has Path "", which fails File.Exists in Prune, so it is dropped before the
    ''' new one is added.
    ''' </summary>
    Public Sub Update()
        PopulateTreeView()
        CreateActiveSet()

        If _bDisplayNone = True Then
            Dim oSelectionInfo As SelectionInfo = New SelectionInfo

            oSelectionInfo.Path = ""
            oSelectionInfo.ParentDirectory = ""
            oSelectionInfo.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview
            oSelectionInfo.Name = My.Resources.Localization.None
            oSelectionInfo.DateCreated = Now
            oSelectionInfo.DateModified = Now
            oSelectionInfo.isDirectory = False
            oSelectionInfo.IsPPTFile = False
            oSelectionInfo.isNone = True
            oSelectionInfo.IsSelected = True

            Call oRootOverview.Insert(0, oSelectionInfo)
        End If

        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' The SortBy methods re-sort the existing nodes without rescanning the disk. A None item
    ''' already present then sorts with the rest; in ByName mode it goes last.
    ''' </summary>
    Public Sub SortByName()
        _Sort = eDirectorySortType.ByName

        CreateActiveSet()
        UpdateDisplay()
    End Sub

    Public Sub SortByDateCreated()
        _Sort = eDirectorySortType.ByDateCreated

        CreateActiveSet()
        UpdateDisplay()
    End Sub

    Public Sub SortByDateModified()
        _Sort = eDirectorySortType.ByDateModified

        CreateActiveSet()
        UpdateDisplay()
    End Sub
#End Region

    ''' <summary>
    ''' Depth-first search of a subtree by Path. It selects and focuses the first matching file and
    ''' returns True, or returns False when nothing matches.
    ''' </summary>
    Private Function SetSelectedItemRecursive(ByVal oItem As SelectionInfo, ByVal oChildren As MySelectionList)
        Dim oNode As SelectionInfo

        For iIndex As Integer = 0 To oChildren.Count - 1
            oNode = oChildren.Item(iIndex)
            If oNode.isDirectory = True Then
                If oNode.Children.Count > 0 Then
                    If SetSelectedItemRecursive(oItem, oNode.Children) Then
                        Return True
                    End If
                End If
            Else
                If oItem.Path = oNode.Path Then
                    oNode.IsSelected = True
                    oNode.NotifyPropertyChanged("IsSelected")
                    tvwDirectoryListing.Focus()
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Greys the tree's background and text while the control is disabled, and restores white and
    ''' dark grey when it is enabled again.
    ''' </summary>
    Private Sub TTDirectoryListing_IsEnabledChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.IsEnabledChanged
        If Me.IsEnabled Then
            tvwDirectoryListing.Background = Brushes.White
            TTDirectoryListing.Foreground = New SolidColorBrush(Color.FromRgb(55, 55, 55))
        Else
            ' grey area
            tvwDirectoryListing.Background = New SolidColorBrush(Color.FromRgb(223, 223, 223))
            TTDirectoryListing.Foreground = New SolidColorBrush(Color.FromRgb(110, 110, 110))
        End If
    End Sub

End Class
End Namespace
