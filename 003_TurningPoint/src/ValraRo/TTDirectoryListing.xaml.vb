' Shows the question-list repository folder as a WPF tree of SelectionInfo items and lets the user
' browse, sort, pick items and move them by drag and drop. Update rebuilds the shared list
' oRootOverview from disk through PopulateTreeView and DirectoryRecursion. It then sorts that list
' with DirectorySort through CreateActiveSet, can put a None entry on top, and binds the list to
' the tree. Selection changes, the Delete key, context-menu clicks and buttons become events for
' the host, which carries out deletes, edits, shares and imports itself. Drops move files and
' folders on disk directly through MoveFile and MoveDirectory, then call Update to reread the
' disk.
Imports System.IO
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports Lorvonia.Repository.Repository
Imports DraleZa.CustomPaths

Namespace ValraRo
Partial Public Class TTDirectoryListing

    ''' <summary>
    ''' A sorter for the directories.
    ''' </summary>
    Private Class DirectorySort
        Implements IComparer(Of SelectionInfo)

        ''' <summary>
        ''' Sort order chosen when the comparer is built; CreateActiveSet passes the control's
        ''' current _Sort value in.
        ''' </summary>
        Private _Sort As eDirectorySortType = eDirectorySortType.ByName
        Public Sub New(ByVal SortType As eDirectorySortType)
            _Sort = SortType
        End Sub

        ''' <summary>
        ''' By name, a None entry goes after every other item, and two None entries count as equal.
        ''' Folders come before files, and same-kind items are compared by StrComp in text mode, so
        ''' case is ignored: "alpha" against "Beta" gives -1. Date orders are ascending, oldest
        ''' first, and mix folders and files by date alone. Sort values outside the three enum
        ''' members fall to Case Else, which always reports x as greater.
        ''' </summary>
        Public Function Compare(ByVal x As SelectionInfo, ByVal y As SelectionInfo) As Integer Implements IComparer(Of SelectionInfo).Compare
            Select Case _Sort
                Case Is = eDirectorySortType.ByName
                    If x.isNone = True Then Return If(y.isNone = True, 0, 1)
                    If y.isNone = True Then Return -1
                    If x.isDirectory = True AndAlso y.isDirectory = False Then
                        Return -1
                    ElseIf y.isDirectory = True AndAlso x.isDirectory = False Then
                        Return 1
                    Else
                        Return StrComp(x.Name, y.Name, CompareMethod.Text)
                    End If
                Case Is = eDirectorySortType.ByDateCreated
                    If x.DateCreated < y.DateCreated Then
                        Return -1
                    ElseIf x.DateCreated > y.DateCreated Then
                        Return 1
                    Else
                        Return 0
                    End If
                Case Is = eDirectorySortType.ByDateModified
                    If x.DateModified < y.DateModified Then
                        Return -1
                    ElseIf x.DateModified > y.DateModified Then
                        Return 1
                    Else
                        Return 0
                    End If
                Case Else
                    Return 1
            End Select
        End Function
    End Class

    ''' <summary>
    ''' A sorter for the files
    ''' </summary>
    Private Class FileSort
        Implements IComparer(Of SelectionInfo)

        ''' <summary>
        ''' Sort order this comparer applies, given at construction.
        ''' </summary>
        Private _Sort As eDirectorySortType = eDirectorySortType.ByName
        Public Sub New(ByVal SortType As eDirectorySortType)
            _Sort = SortType
        End Sub

        ''' <summary>
        ''' Unlike DirectorySort, ordering by name here compares names only. It has no folders-first
        ''' rule and no special place for None entries. Date orders are ascending, and unknown sort
        ''' values return 1.
        ''' </summary>
        Public Function Compare(ByVal x As SelectionInfo, ByVal y As SelectionInfo) As Integer Implements IComparer(Of SelectionInfo).Compare
            Select Case _Sort
                Case Is = eDirectorySortType.ByName
                    Return StrComp(x.Name, y.Name, CompareMethod.Text)
                Case Is = eDirectorySortType.ByDateCreated
                    If x.DateCreated < y.DateCreated Then
                        Return -1
                    ElseIf x.DateCreated > y.DateCreated Then
                        Return 1
                    Else
                        Return 0
                    End If
                Case Is = eDirectorySortType.ByDateModified
                    If x.DateModified < y.DateModified Then
                        Return -1
                    ElseIf x.DateModified > y.DateModified Then
                        Return 1
                    Else
                        Return 0
                    End If
                Case Else
                    Return 1
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Members start at 1, so a default value of 0 matches none of them and takes the Case Else
    ''' branches of the comparers.
    ''' </summary>
    Public Enum eDirectorySortType
        ByName = 1
        ByDateCreated = 2
        ByDateModified = 3
    End Enum

    ''' <summary>
    ''' The control only raises these events. Deleting, editing, sharing, importing, creating
    ''' folders and refreshing are left to whatever handles them. Path arguments are the
    ''' SelectionInfo.Path of the item involved.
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
    Public Event NewFolderClicked(ByVal oSelectionInfo As SelectionInfo)
    Public Event NewQuestionListClicked()
    Public Event NewPPTClicked()
    Public Event Refresh()

    ''' <summary>
    ''' The list the tree is bound to. It is cleared and refilled in place, so ItemsSource keeps
    ''' pointing at the same instance and needs Items.Refresh to show changes.
    ''' </summary>
    Private oRootOverview As New MySelectionList
    Private oSelectedNode As TreeViewItem = Nothing

    Private oDragItem As System.Windows.Forms.TreeNode = Nothing
    ''' <summary>
    ''' Pointer position from the last left-button press, used by PreviewMouseMove to judge whether
    ''' the pointer has moved far enough to start a drag.
    ''' </summary>
    Private pStartPoint As Point = New Point

    Private _bDisplayControls As Boolean = True
    Private _bDisplayPPTFiles As Boolean = False
    ''' <summary>
    ''' When False, drag starts, drops and right-click context menus are all ignored.
    ''' </summary>
    Private _bCanModify As Boolean = True
    Private _bAllowDeselect As Boolean = False
    ''' <summary>
    ''' When True, Update puts a None entry at the top of the list after sorting.
    ''' </summary>
    Private _bDisplayNone As Boolean = False
    ''' <summary>
    ''' Set to the repository root each time PopulateTreeView runs.
    ''' </summary>
    Private sRootPath As String = ""
    ''' <summary>
    ''' Current order used by CreateActiveSet; the SortBy methods change it before re-sorting.
    ''' </summary>
    Private _Sort As eDirectorySortType = eDirectorySortType.ByName

    ''' <summary>
    ''' Set when a drag gesture is cancelled because a context menu was open. Drop then ignores one
    ''' drop, and the next left-button press clears the flag.
    ''' </summary>
    Private m_PreventDrag As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    <CategoryAttribute("Appearance"), DescriptionAttribute("Display Controls")> _
    Public Property DisplayControls() As Boolean
        Get
            Return _bDisplayControls
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
            Else
                ' Hiding the controls collapses rows 0, 1 and 3 to zero height, with min and max
                ' pinned so nothing can enlarge them. Row 2 is then given all the star space, so
                ' the tree fills the control.
                TTDirectoryListing.grdMain.RowDefinitions(0).Height = New GridLength(0)
                TTDirectoryListing.grdMain.RowDefinitions(0).MaxHeight = 0
                TTDirectoryListing.grdMain.RowDefinitions(0).MinHeight = 0
                TTDirectoryListing.grdMain.RowDefinitions(1).Height = New GridLength(0)
                TTDirectoryListing.grdMain.RowDefinitions(1).MaxHeight = 0
                TTDirectoryListing.grdMain.RowDefinitions(1).MinHeight = 0
                TTDirectoryListing.grdMain.RowDefinitions(2).Height = New GridLength(300, GridUnitType.Star)
                TTDirectoryListing.grdMain.RowDefinitions(3).Height = New GridLength(0)
                TTDirectoryListing.grdMain.RowDefinitions(3).MaxHeight = 0
                TTDirectoryListing.grdMain.RowDefinitions(3).MinHeight = 0

            End If

            ' The value is stored whatever branch ran, so the getter reports the last value set.
            _bDisplayControls = value
        End Set
    End Property

    ''' <summary>
    ''' Read by PreviewMouseMove, DragOver, Drop and MouseDown to decide whether moving items and
    ''' context menus are allowed.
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

    ''' <summary>
    ''' Read only by Update, so a change shows on the next Update.
    ''' </summary>
    Public Property DisplayNone() As Boolean
        Get
            Return _bDisplayNone
        End Get
        Set(ByVal value As Boolean)
            _bDisplayNone = value
        End Set
    End Property

    ''' <summary>
    ''' Read inside DirectoryRecursion, so .ppt and .pptx files appear or disappear only on the next
    ''' Update.
    ''' </summary>
    <CategoryAttribute("Appearance"), DescriptionAttribute("Display PPT Files")> _
    Public Property DisplayPPTFiles() As Boolean
        Get
            Return _bDisplayPPTFiles
        End Get
        Set(ByVal value As Boolean)
            _bDisplayPPTFiles = value
        End Set
    End Property

    ''' <summary>
    ''' Because the tree is bound to oRootOverview, this returns the selected SelectionInfo data
    ''' item rather than a TreeViewItem, or Nothing when nothing is selected.
    ''' </summary>
    Public ReadOnly Property SelectedItem() As Object
        Get
            Return tvwDirectoryListing.SelectedItem
        End Get
    End Property

    ''' <summary>
    ''' Returns the live bound list itself, so changes a caller makes to it affect the tree after
    ''' the next refresh.
    ''' </summary>
    Public ReadOnly Property RootOverview() As MySelectionList
        Get
            Return oRootOverview
        End Get
    End Property

    Private Sub tvwDirectoryListing_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles tvwDirectoryListing.MouseDoubleClick

    End Sub

    Private Sub tvwDirectoryListing_PreviewMouseMove(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs) Handles tvwDirectoryListing.PreviewMouseMove

        ' Distance from the press point recorded in PreviewMouseLeftButtonDown. Both points are
        ' read relative to the same root, so the difference is the pointer's travel.
        Dim oDiff As Vector = Me.pStartPoint - e.GetPosition(Nothing)

        If _bCanModify = False Then Exit Sub

        ' A drag starts only while the left button is held and the pointer has moved past the
        ' system minimum drag distance on either axis, so small jitters during a click do not
        ' start a move.
        If e.LeftButton = Windows.Input.MouseButtonState.Pressed Then
            If (Math.Abs(oDiff.X) > SystemParameters.MinimumHorizontalDragDistance _
                OrElse Math.Abs(oDiff.Y) _
                    > SystemParameters.MinimumVerticalDragDistance) Then
                ' Finds the tree item under the pointer by walking up from the element actually
                ' hit; moves that start outside any item are ignored.
                Dim treeviewitem As TreeViewItem = _
                    FindAchestor(Of TreeViewItem)(e.OriginalSource)

                If (treeviewitem Is Nothing) Then
                    Exit Sub
                End If

                ' If a context menu is showing, the gesture is treated as menu use, not a drag.
                ' The flag is set and the menu is removed, so MouseDown must assign a menu again
                ' on the next right-click.
                If IsNothing(tvwDirectoryListing.ContextMenu) = False AndAlso tvwDirectoryListing.ContextMenu.Visibility = Windows.Visibility.Visible Then
                    m_PreventDrag = True
                    tvwDirectoryListing.ContextMenu = Nothing
                    Exit Sub
                End If


                If tvwDirectoryListing.SelectedItem IsNot Nothing Then
                    ' DoDragDrop blocks until the drag ends. The selected SelectionInfo object is
                    ' the payload, and Drop reads it back under the "ValraRo.SelectionInfo"
                    ' format.
                    DragDrop.DoDragDrop(treeviewitem, tvwDirectoryListing.SelectedItem, DragDropEffects.Move)
                    ' The drag has ended, so a flag its Drop did not use is not left for a later drop.
                    m_PreventDrag = False
                End If
            End If
        End If
    End Sub

    Private Sub tvwDirectoryListing_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.DragEventArgs) Handles tvwDirectoryListing.DragEnter
    End Sub

    Private Sub tvwDirectoryListing_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.DragEventArgs) Handles tvwDirectoryListing.DragOver

        If _bCanModify = False Then Exit Sub

        ' Starts at None so that data in any other format shows a no-drop cursor.
        e.Effects = DragDropEffects.None

        ' Explorer file drops and in-tree SelectionInfo drags are both offered as moves; the Drop
        ' handler decides what really happens.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effects = DragDropEffects.Move


        ElseIf e.Data.GetDataPresent("ValraRo.SelectionInfo") Then
            e.Effects = DragDropEffects.Move

        Else
            e.Effects = DragDropEffects.None
        End If


    End Sub

    Private Sub tvwDirectoryListing_Drop(ByVal sender As System.Object, ByVal e As System.Windows.DragEventArgs) Handles tvwDirectoryListing.Drop


        'If we previously set the PreventDrag flag because the context menu was open then do nothing and exit this function.
        If m_PreventDrag Then
            m_PreventDrag = False
            Exit Sub
        End If

        Dim i As Integer

        Dim oDroppedOnto As SelectionInfo = New SelectionInfo
        Dim oDragging As SelectionInfo = New SelectionInfo

        If _bCanModify = False Then Exit Sub

        ' A drop from Explorer is handled only when it lands on a folder node, and only files
        ' ending in ".tpqx" are taken. The match is case-sensitive. For example, quiz.tpqx dropped
        ' on C:\Q\Sub goes to C:\Q\Sub\quiz.tpqx.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'user drag from explorer window to treeview

            Dim FileNames As TreeViewItem = Me.FindAchestor(Of TreeViewItem)(e.OriginalSource)

            If FileNames IsNot Nothing Then
                If TypeOf FileNames.DataContext Is SelectionInfo Then
                    oDroppedOnto = FileNames.DataContext
                    If oDroppedOnto IsNot Nothing Then

                        ' Drops onto file nodes or empty space are ignored for Explorer data.
                        If oDroppedOnto.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                            Dim sFiles As String() = e.Data.GetData(DataFormats.FileDrop)

                            For i = 0 To sFiles.Length - 1
                                Try
                                    If sFiles(i).EndsWith(".tpqx") Then
                                        MoveFile(sFiles(i), oDroppedOnto.Path & "\" & System.IO.Path.GetFileName(sFiles(i)))
                                    End If
                                Catch ioex As System.IO.IOException
                                    ' Shown once for each file whose move throws an IOException;
                                    ' the loop then carries on with the remaining files.
                                    TTUI.TTMsgBox.ShowForm("Unable to move question list", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
                                End Try

                            Next
                        End If
                    End If
                End If
            End If

        ElseIf e.Data.GetDataPresent("ValraRo.SelectionInfo") Then
            'moving a file within the treeview
            oDragging = e.Data.GetData("ValraRo.SelectionInfo")
            ' The target is decided by what the item is dropped on. On a folder node, the item
            ' moves into that folder. On a file node, it moves into that file's parent folder. Off
            ' any item, it moves to the repository root.
            If oDragging IsNot Nothing Then
                Dim FileNames As TreeViewItem = Me.FindAchestor(Of TreeViewItem)(e.OriginalSource)

                If FileNames IsNot Nothing Then
                    If TypeOf FileNames.DataContext Is SelectionInfo Then
                        oDroppedOnto = FileNames.DataContext
                        If oDroppedOnto IsNot Nothing Then

                            If oDroppedOnto.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                                If oDragging.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse oDragging.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                                    ' Skips the move when the file already sits in the target
                                    ' folder; MoveFile also skips paths that are equal ignoring
                                    ' case.
                                    If oDragging.Path <> oDroppedOnto.Path & "\" & System.IO.Path.GetFileName(oDragging.Path) Then
                                        MoveFile(oDragging.Path, oDroppedOnto.Path & "\" & System.IO.Path.GetFileName(oDragging.Path))
                                    End If
                                ElseIf oDragging.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                                    ' The folder keeps its last path segment as its name under the
                                    ' target: C:\Q\A dropped on C:\Q\B becomes C:\Q\B\A.
                                    MoveDirectory(oDragging.Path, oDroppedOnto.Path & "\" & oDragging.Path.Substring(oDragging.Path.LastIndexOf("\") + 1))
                                End If
                            Else
                                If oDroppedOnto.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse oDroppedOnto.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                                    If oDragging.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse oDragging.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                                        If oDragging.Path <> oDroppedOnto.ParentDirectory & System.IO.Path.GetFileName(oDragging.Path) Then
                                            ' ParentDirectory may or may not end in a backslash,
                                            ' so one is added only when missing, to avoid a
                                            ' doubled or missing separator.
                                            If oDroppedOnto.ParentDirectory.EndsWith("\") Then
                                                MoveFile(oDragging.Path, oDroppedOnto.ParentDirectory & System.IO.Path.GetFileName(oDragging.Path))
                                            Else
                                                MoveFile(oDragging.Path, oDroppedOnto.ParentDirectory & "\" & System.IO.Path.GetFileName(oDragging.Path))
                                            End If
                                        End If
                                    ElseIf oDragging.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                                        If oDragging.Path <> oDroppedOnto.ParentDirectory & System.IO.Path.GetFileName(oDragging.Path) Then
                                            If oDroppedOnto.ParentDirectory.EndsWith("\") Then
                                                MoveDirectory(oDragging.Path, oDroppedOnto.ParentDirectory & oDragging.Path.Substring(oDragging.Path.LastIndexOf("\") + 1))
                                            Else
                                                MoveDirectory(oDragging.Path, oDroppedOnto.ParentDirectory & "\" & oDragging.Path.Substring(oDragging.Path.LastIndexOf("\") + 1))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Paths here are joined straight onto Repository.QuestionListDirectory with no
                    ' separator added between them.
                    If oDragging.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview Then
                        If oDragging.Path <> Repository.QuestionListDirectory & oDragging.Path.Substring(oDragging.Path.LastIndexOf("\") + 1) Then
                            MoveDirectory(oDragging.Path, Repository.QuestionListDirectory & oDragging.Path.Substring(oDragging.Path.LastIndexOf("\") + 1))
                        End If
                    ElseIf oDragging.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview OrElse oDragging.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview Then
                        If oDragging.Path <> Repository.QuestionListDirectory & System.IO.Path.GetFileName(oDragging.Path) Then
                            MoveFile(oDragging.Path, Repository.QuestionListDirectory & System.IO.Path.GetFileName(oDragging.Path))
                        End If
                    End If
                End If
            End If

        End If

        ' Rereads the whole tree from disk after any handled drop, whether or not a move took
        ' place, so the display matches the file system.
        Update()

    End Sub

    ''' <summary>
    ''' Returns True when source and destination are the same path ignoring case, and then does
    ''' nothing. The destination folder is created first if missing; if that fails, no move is
    ''' attempted. An existing destination file is deleted only after the user answers Yes, and the
    ''' move follows. Any failure turns the result False.
    ''' </summary>
    Private Function MoveFile(ByVal sSourcePath As String, ByVal sDestinationPath As String) As Boolean

        MoveFile = True
        If sSourcePath.ToUpper <> sDestinationPath.ToUpper Then
            Dim sDir As String = System.IO.Path.GetDirectoryName(sDestinationPath)
            If Not System.IO.Directory.Exists(sDir) Then
                Try
                    System.IO.Directory.CreateDirectory(sDir)
                Catch ex As Exception
                    MoveFile = False
                End Try
            End If
            If System.IO.File.Exists(sDestinationPath) AndAlso MoveFile = True Then
                ' The prompt blocks the drop until the user answers.
                If TTUI.TTMsgBox.ShowForm("File already exists.  Would you like to replace the file?", MsgBoxStyle.YesNo, "DraleZa", Nothing, "OK") = Windows.Forms.DialogResult.Yes Then
                    Try
                        System.IO.File.Delete(sDestinationPath)
                        MoveFile = True
                    Catch ex As System.Exception
                        MoveFile = False
                    End Try
                End If
            Else
                MoveFile = True
            End If
            If MoveFile = True Then
                Try
                    ' Errors from the move itself are shown to the user here; errors from creating
                    ' the folder or deleting the old file only change the return value.
                    System.IO.File.Move(sSourcePath, sDestinationPath)
                Catch ex As System.Exception
                    MoveFile = False
                    TTUI.TTMsgBox.ShowForm("Unable to move file", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
                End Try
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True only after a folder has really been moved. Paths equal ignoring case leave the
    ''' result False with no action.
    ''' </summary>
    Private Function MoveDirectory(ByVal sSourcePath As String, ByVal sDestinationPath As String) As Boolean
        MoveDirectory = False
        Try
            If sSourcePath.ToUpper <> sDestinationPath.ToUpper Then
                If System.IO.Directory.Exists(sDestinationPath) Then
                    'Show message.
                    If TTUI.TTMsgBox.ShowForm("Folder already exists.  Would you like to replace the directory and it's contents?", MsgBoxStyle.YesNo, "DraleZa", Nothing, "OK") = Forms.DialogResult.Yes Then
                        Try
                            ' To replace an existing folder, the source is first moved aside to
                            ' the target name plus "_TPTEMPDIR". Then the old target is deleted
                            ' with all its contents, and the moved folder is renamed into place.
                            ' If the first move fails, nothing has been deleted yet. Errors in
                            ' these three steps return False without a message.
                            System.IO.Directory.Move(sSourcePath, sDestinationPath & "_TPTEMPDIR")
                            System.IO.Directory.Delete(sDestinationPath, True)
                            System.IO.Directory.Move(sDestinationPath & "_TPTEMPDIR", sDestinationPath)
                            MoveDirectory = True
                        Catch ex As System.Exception
                            MoveDirectory = False
                        End Try
                    End If
                Else
                    ' Errors from a plain move are caught by the outer handler, which shows a
                    ' message and leaves the result False.
                    System.IO.Directory.Move(sSourcePath, sDestinationPath)
                    MoveDirectory = True
                End If
            End If
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm("Unable to move folder", MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End Try
    End Function

    Private Sub tvwDirectoryListing_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles tvwDirectoryListing.KeyDown

        ' The Delete key never removes anything itself. It raises the delete event matching the
        ' selected item's kind and leaves the deletion to the host.
        If e.Key = Windows.Input.Key.Delete Then
            If tvwDirectoryListing.SelectedItem Is Nothing Then Exit Sub
            Dim oDeleteFile As New SelectionInfo
            ' The selected item is a SelectionInfo because the tree is bound to oRootOverview.
            oDeleteFile = tvwDirectoryListing.SelectedItem
            Select Case oDeleteFile.QuestionView
                Case Is = SelectionInfo.eQuestionView.DirectoryOverview
                    RaiseEvent DeleteDirectory(oDeleteFile.Path)
                Case Is = SelectionInfo.eQuestionView.QuestionListOverview
                    RaiseEvent DeleteQuestionList(oDeleteFile.Path)
                Case Is = SelectionInfo.eQuestionView.PPTFileOverview
                    RaiseEvent DeletePPTFile(oDeleteFile.Path)
            End Select
        End If
    End Sub

    Private Sub tvwDirectoryListing_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles tvwDirectoryListing.MouseDown

        If _bCanModify = True Then
            ' A right-click first selects the item under the pointer, then chooses a context menu
            ' from the tree's resources by item kind. Folders get DirectoryContext and other files
            ' get FileContext. PowerPoint files get PPTContext only when RegisterAddIn reports
            ' PowerPoint installed, else PPTContextNoEdit.
            If e.RightButton = MouseButtonState.Pressed Then
                Dim TreeViewItem As TreeViewItem = Me.FindAchestor(Of TreeViewItem)(e.OriginalSource)
                If TreeViewItem IsNot Nothing Then
                    TreeViewItem.IsSelected = True
                    Dim oInfo As SelectionInfo = CType(TreeViewItem.DataContext, SelectionInfo)
                    If oInfo.isDirectory = True Then
                        tvwDirectoryListing.ContextMenu = CType(tvwDirectoryListing.Resources("DirectoryContext"), ContextMenu)
                    ElseIf oInfo.IsPPTFile = True Then
                        Dim RegisterAddIn As New TTRegisterAddIn.RegisterAddIn
                        If RegisterAddIn.IsPPTInstalled = True Then
                            tvwDirectoryListing.ContextMenu = CType(tvwDirectoryListing.Resources("PPTContext"), ContextMenu)
                        Else
                            tvwDirectoryListing.ContextMenu = CType(tvwDirectoryListing.Resources("PPTContextNoEdit"), ContextMenu)
                        End If
                    Else
                        tvwDirectoryListing.ContextMenu = CType(tvwDirectoryListing.Resources("FileContext"), ContextMenu)
                    End If
                Else
                    ' Right-clicking empty space removes any menu, so no item menu opens where
                    ' there is no item.
                    tvwDirectoryListing.ContextMenu = Nothing
                End If
            End If

        End If


        ' With AllowDeselect on, a left press clears the current selection. The item's IsSelected
        ' flag is set on the data object and announced through NotifyPropertyChanged so the bound
        ' view drops its highlight.
        If _bAllowDeselect = True Then
            'allow deselect is primarily used on the admin settings label modification view
            If e.LeftButton = MouseButtonState.Pressed Then
                Dim oselectionInfo As SelectionInfo = tvwDirectoryListing.SelectedItem

                If IsNothing(oselectionInfo) = False Then
                    tvwDirectoryListing.SelectedItem.IsSelected = False
                    oselectionInfo.NotifyPropertyChanged("IsSelected")
                    tvwDirectoryListing.Focus()
                End If
            End If
        End If

    End Sub
    Private Sub tvwDirectoryListing_PreviewMouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles tvwDirectoryListing.PreviewMouseLeftButtonDown
        ' Records where a possible drag begins and clears any leftover drag-cancel flag, so each
        ' new press starts fresh.
        pStartPoint = e.GetPosition(Nothing)
        m_PreventDrag = False

    End Sub

    Private Sub tvwDirectoryListing_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedPropertyChangedEventArgs(Of Object)) Handles tvwDirectoryListing.SelectedItemChanged
        ' Maps the new selection to the event for its kind. Losing the selection raises
        ' DirectorySelected with an empty string, so hosts get deselection as an empty path.
        If e.NewValue IsNot Nothing Then
            Select Case e.NewValue.QuestionView
                Case Is = SelectionInfo.eQuestionView.DirectoryOverview
                    RaiseEvent DirectorySelected(e.NewValue.Path)
                Case Is = SelectionInfo.eQuestionView.QuestionListOverview
                    RaiseEvent QuestionListSelected(e.NewValue.Path)
                Case Is = SelectionInfo.eQuestionView.PPTFileOverview
                    RaiseEvent PPTFileSelected(e.NewValue.Path)
            End Select
        Else
            RaiseEvent DirectorySelected("")
        End If

    End Sub
    Private Sub cboSort_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboSort.SelectionChanged

        ' SelectionChanged can fire while InitializeComponent is still building the control,
        ' before the tree is ready; such calls are ignored.
        If Me.IsInitialized = False Then Exit Sub

        Dim oSortType As eDirectorySortType = eDirectorySortType.ByName
        ' Combo indexes 0, 1 and 2 map to name, date created and date modified. Any other index,
        ' such as -1 with no selection, keeps the name order.
        Select Case cboSort.SelectedIndex
            Case Is = 0
                oSortType = eDirectorySortType.ByName
            Case Is = 1
                oSortType = eDirectorySortType.ByDateCreated
            Case Is = 2
                oSortType = eDirectorySortType.ByDateModified
        End Select

        Me.Sort(oSortType)

    End Sub

    ''' <summary>
    ''' The SortBy methods store the order and re-sort oRootOverview in place. Rebinding and
    ''' Items.Refresh are then needed because the bound list is the same instance, so WPF would not
    ''' otherwise redraw the new order.
    ''' </summary>
    Public Sub Sort(ByVal sortType As eDirectorySortType)

        Select Case sortType
            Case Is = eDirectorySortType.ByName
                SortByName()
            Case Is = eDirectorySortType.ByDateCreated
                SortByDateCreated()
            Case Is = eDirectorySortType.ByDateModified
                SortByDateModified()
        End Select
        tvwDirectoryListing.ItemsSource = oRootOverview
        tvwDirectoryListing.Items.Refresh()

    End Sub

    ''' <summary>
    ''' Rebinds and redraws after the list was rebuilt, then gives the tree keyboard focus so keys
    ''' such as Delete reach it.
    ''' </summary>
    Private Sub UpdateDisplay()
        tvwDirectoryListing.ItemsSource = oRootOverview
        tvwDirectoryListing.Items.Refresh()
        tvwDirectoryListing.Focus()
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnImport.Click

        RaiseEvent ImportClicked()

    End Sub

    Private Sub btnShare_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnShare.Click

        ' Passes the whole root list with the selected item, which is Nothing when nothing is
        ' selected.
        RaiseEvent ShareClicked(oRootOverview, tvwDirectoryListing.SelectedItem)

    End Sub

    Private Sub btnNewFolder_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnNewFolder.Click

        ' Hosts get Nothing when no item is selected.
        Dim oInfo As SelectionInfo = Nothing
        If tvwDirectoryListing.SelectedItem IsNot Nothing Then
            oInfo = tvwDirectoryListing.SelectedItem
        End If
        RaiseEvent NewFolderClicked(oInfo)

    End Sub

    Private Sub btnCreateQuestionList_Click1(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCreateQuestionList.Click

        RaiseEvent NewQuestionListClicked()

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnRefresh.Click

        RaiseEvent Refresh()

    End Sub

    Private Sub PopulateTreeView()

        ' The root is read again on every call, so a change to Repository.QuestionListDirectory
        ' shows on the next Update.
        sRootPath = Repository.QuestionListDirectory

        ' The list is cleared before refilling to avoid duplicates. If the root folder is missing,
        ' the old contents stay as they were.
        If Directory.Exists(sRootPath) Then
            oRootOverview.Clear()
            DirectoryRecursion(sRootPath, oRootOverview)
        End If

    End Sub

    ''' <summary>
    ''' Walks up the visual tree from the hit element until it meets an element of type T. Returns
    ''' Nothing when it reaches the top without one, which callers read as "not over an item".
    ''' </summary>
    Private Shared Function FindAchestor(Of T As DependencyObject)(ByVal current As DependencyObject) As T
        Do
            If TypeOf current Is T Then
                Return CType(current, T)
            End If

            current = VisualTreeHelper.GetParent(current)
        Loop While current IsNot Nothing


        Return Nothing
    End Function
    ''' <summary>
    ''' Depth-first fill of the given list. For each folder, subfolders are added first, each with
    ''' its own Children filled recursively, and files follow. ParentDirectory is the folder exactly
    ''' as passed in, so only the root may end with a backslash.
    ''' </summary>
    Private Sub DirectoryRecursion(ByVal sDirectory As String, ByVal oRootItem As List(Of SelectionInfo))

        Dim sPath As String
        Dim oNewInfo As SelectionInfo
        Dim oNewQuestionListInfo As SelectionInfo
        Dim oNewPPTFileInfo As SelectionInfo

        For Each sPath In System.IO.Directory.GetDirectories(sDirectory)
            oNewInfo = New SelectionInfo
            oNewInfo.Path = sPath
            oNewInfo.ParentDirectory = sDirectory
            oNewInfo.QuestionView = SelectionInfo.eQuestionView.DirectoryOverview
            ' The display name is the last path segment, so C:\Q\Sub gives "Sub".
            oNewInfo.Name = sPath.Substring(sPath.LastIndexOf("\") + 1)
            oNewInfo.DateCreated = System.IO.Directory.GetCreationTime(oNewInfo.Path)
            oNewInfo.DateModified = System.IO.Directory.GetLastWriteTime(oNewInfo.Path)
            oNewInfo.isDirectory = True
            oRootItem.Add(oNewInfo)

            DirectoryRecursion(sPath, oNewInfo.Children)
        Next


        For Each sFilename In System.IO.Directory.GetFiles(sDirectory)
            ' Only names ending in ".tpqx", case-sensitive, become question lists. The shown name
            ' drops the extension: C:\Q\quiz.tpqx becomes "quiz".
            If sFilename.EndsWith(".tpqx") Then
                oNewQuestionListInfo = New SelectionInfo
                oNewQuestionListInfo.Path = sFilename
                oNewQuestionListInfo.ParentDirectory = sDirectory
                oNewQuestionListInfo.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview
                oNewQuestionListInfo.Name = Replace(sFilename.Substring(sFilename.LastIndexOf("\") + 1), ".tpqx", "")
                oNewQuestionListInfo.DateCreated = System.IO.File.GetCreationTime(oNewQuestionListInfo.Path)
                oNewQuestionListInfo.DateModified = System.IO.File.GetLastWriteTime(oNewQuestionListInfo.Path)
                oNewQuestionListInfo.isDirectory = False
                oNewQuestionListInfo.IsPPTFile = False
                oNewQuestionListInfo.isNone = False

                oRootItem.Add(oNewQuestionListInfo)
            End If
            ' PowerPoint files are listed only when DisplayPPTFiles is set. ".pptx" does not end
            ' in ".ppt", so the inner test tells the two apart: deck.pptx becomes "deck" through
            ' the second Replace.
            If DisplayPPTFiles Then
                If sFilename.EndsWith(".ppt") OrElse sFilename.EndsWith(".pptx") Then
                    oNewPPTFileInfo = New SelectionInfo
                    oNewPPTFileInfo.Path = sFilename
                    oNewPPTFileInfo.ParentDirectory = sDirectory
                    oNewPPTFileInfo.QuestionView = SelectionInfo.eQuestionView.PPTFileOverview
                    If sFilename.EndsWith(".ppt") Then
                        oNewPPTFileInfo.Name = Replace(sFilename.Substring(sFilename.LastIndexOf("\") + 1), ".ppt", "")
                    Else
                        oNewPPTFileInfo.Name = Replace(sFilename.Substring(sFilename.LastIndexOf("\") + 1), ".pptx", "")
                    End If
                    oNewPPTFileInfo.DateCreated = System.IO.File.GetCreationTime(oNewPPTFileInfo.Path)
                    oNewPPTFileInfo.DateModified = System.IO.File.GetLastWriteTime(oNewPPTFileInfo.Path)
                    oNewPPTFileInfo.isDirectory = False
                    oNewPPTFileInfo.IsPPTFile = True
                    oNewPPTFileInfo.isNone = False

                    oRootItem.Add(oNewPPTFileInfo)
                End If
            End If
        Next

    End Sub

    Private Sub CreateActiveSet()
        ' DirectorySort is used whatever the order, so folders precede files when sorting by name.
        ' The comparer is handed to the list's SortTree.
        Dim e As New DirectorySort(_Sort)

        oRootOverview.SortTree(e)
    End Sub

    Private Sub mnuExpand_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)


    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        HandleEdit()

    End Sub

    ''' <summary>
    ''' Folders are ignored. Question lists raise EditQListClicked only when RegisterAddIn reports
    ''' PowerPoint installed. PowerPoint files always raise EditPPTClicked, since the context menu
    ''' already limits editing for them.
    ''' </summary>
    Private Sub HandleEdit()
        If tvwDirectoryListing.SelectedItem IsNot Nothing Then
            Dim oInfo As SelectionInfo = tvwDirectoryListing.SelectedItem
            If oInfo.isDirectory = False Then
                If oInfo.IsPPTFile = False Then
                    Dim oRegisterAddln As New TTRegisterAddIn.RegisterAddIn
                    If oRegisterAddln.IsPPTInstalled = True Then
                        RaiseEvent EditQListClicked(oInfo.Path)
                    End If
                Else
                    RaiseEvent EditPPTClicked(oInfo.Path)
                End If
            End If
        End If
    End Sub
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If tvwDirectoryListing.SelectedItem IsNot Nothing Then
            Dim oInfo As SelectionInfo = tvwDirectoryListing.SelectedItem
            ' Any selected item that is not a folder is reported as a question list to delete.
            If oInfo.isDirectory = True Then
                RaiseEvent DeleteDirectory(oInfo.Path)
            Else
                RaiseEvent DeleteQuestionList(oInfo.Path)
            End If
        End If
    End Sub

    Private Sub mnuDeletePPT_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If tvwDirectoryListing.SelectedItem IsNot Nothing Then
            Dim oInfo As SelectionInfo = tvwDirectoryListing.SelectedItem
            ' Any selected item that is not a folder is reported as a PowerPoint file to delete.
            If oInfo.isDirectory = True Then
                RaiseEvent DeleteDirectory(oInfo.Path)
            Else
                RaiseEvent DeletePPTFile(oInfo.Path)
            End If
        End If
    End Sub

    Private Sub mnuShare_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent ShareClicked(oRootOverview, tvwDirectoryListing.SelectedItem)
    End Sub

    Private Sub mnuSharePPT_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent ShareClicked(oRootOverview, tvwDirectoryListing.SelectedItem)
    End Sub


    ''' <summary>
    ''' Searches the top-level items for the first file whose ParentDirectory and Name both equal
    ''' the given item's. It recurses into non-empty folders and stops at the first match.
    ''' </summary>
    Public Sub SetSelectedItem(ByVal oItem As SelectionInfo)
        If oItem Is Nothing Then Exit Sub
        Dim i As Integer
        Dim oExistingItem As SelectionInfo
        For i = 0 To tvwDirectoryListing.Items.Count - 1
            oExistingItem = tvwDirectoryListing.Items(i)
            If oExistingItem.isDirectory Then
                If oExistingItem.Children.Count > 0 Then
                    If SetSelectedItemRecursive(oItem, oExistingItem.Children) Then Exit Sub
                End If
            Else
                ' Top-level matches compare ParentDirectory exactly as stored, with no backslash
                ' added.
                If oExistingItem.ParentDirectory = oItem.ParentDirectory And oExistingItem.Name = oItem.Name Then
                    ' Selection is set on the data item and announced through
                    ' NotifyPropertyChanged, so the bound tree item follows it; focus lets the
                    ' highlight show as active.
                    oExistingItem.IsSelected = True
                    oExistingItem.NotifyPropertyChanged("IsSelected")
                    tvwDirectoryListing.Focus()
                    Exit Sub
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Order matters here. The tree is rebuilt from disk and sorted before the None entry is
    ''' inserted at index 0, so that entry stays on top under every sort order. Only then is the
    ''' list rebound and redrawn.
    ''' </summary>
    Public Sub Update()

        PopulateTreeView()
        CreateActiveSet()
        If _bDisplayNone Then
            Dim oNoneSelected As New SelectionInfo
            oNoneSelected.Path = ""
            oNoneSelected.ParentDirectory = ""
            ' The None entry is typed as a question list with an empty Path, so selecting it
            ' raises QuestionListSelected with an empty string.
            oNoneSelected.QuestionView = SelectionInfo.eQuestionView.QuestionListOverview
            oNoneSelected.Name = "None"
            oNoneSelected.DateCreated = Now()
            oNoneSelected.DateModified = Now()
            oNoneSelected.isDirectory = False
            oNoneSelected.IsPPTFile = False
            oNoneSelected.isNone = True
            ' The None entry starts selected, so a fresh Update shows None as the current choice.
            oNoneSelected.IsSelected = True

            oRootOverview.Insert(0, oNoneSelected)
        End If
        UpdateDisplay()

    End Sub

    Public Sub SortByName()
        ' Re-sorts the list in place without redrawing; Sort rebinds and refreshes the tree
        ' afterwards.
        _Sort = eDirectorySortType.ByName
        CreateActiveSet()
    End Sub

    Public Sub SortByDateCreated()
        _Sort = eDirectorySortType.ByDateCreated
        CreateActiveSet()
    End Sub

    Public Sub SortByDateModified()
        _Sort = eDirectorySortType.ByDateModified
        CreateActiveSet()
    End Sub

    ''' <summary>
    ''' Same matching as SetSelectedItem for items below the top level. It returns True at the first
    ''' match so every level of the recursion stops.
    ''' </summary>
    Private Function SetSelectedItemRecursive(ByVal oItem As SelectionInfo, ByVal oChildren As MySelectionList)
        Dim i As Integer
        Dim oExistingItem As SelectionInfo
        Dim sDirectory As String
        For i = 0 To oChildren.Count - 1
            oExistingItem = oChildren(i)
            If oExistingItem.isDirectory Then
                If oExistingItem.Children.Count > 0 Then
                    If SetSelectedItemRecursive(oItem, oExistingItem.Children) Then Return True
                End If
            Else
                ' A backslash is added to the stored parent when missing, so a file under C:\Q\Sub
                ' matches only if the given item's ParentDirectory is "C:\Q\Sub\".
                sDirectory = oExistingItem.ParentDirectory
                If Not sDirectory.EndsWith("\") Then sDirectory = sDirectory & "\"
                If sDirectory = oItem.ParentDirectory And oExistingItem.Name = oItem.Name Then
                    oExistingItem.IsSelected = True
                    oExistingItem.NotifyPropertyChanged("IsSelected")
                    tvwDirectoryListing.Focus()
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Sub TTDirectoryListing_IsEnabledChanged(ByVal sender As System.Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsEnabledChanged
        ' Enabled shows a white tree with dark grey text; disabled shows a light grey tree with
        ' mid grey text.
        If Me.IsEnabled = True Then
            Me.tvwDirectoryListing.Background = Brushes.White
            Me.TTDirectoryListing.Foreground = New SolidColorBrush(Color.FromRgb(55, 55, 55))
        Else
            Me.tvwDirectoryListing.Background = New SolidColorBrush(Color.FromRgb(223, 223, 223))
            Me.TTDirectoryListing.Foreground = New SolidColorBrush(Color.FromRgb(110, 110, 110))
            ' Disabling the control also clears the current selection and announces the change, so
            ' no highlighted item remains while the control is inactive.
            If Me.tvwDirectoryListing.SelectedItem IsNot Nothing Then
                Me.tvwDirectoryListing.SelectedItem.IsSelected = False
                Me.SelectedItem.NotifyPropertyChanged("IsSelected")
            End If
        End If
    End Sub

    Private Sub TTDirectoryListing_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles Me.MouseDoubleClick
        ' A double-click anywhere on the control acts like the Edit menu item on the current
        ' selection.
        HandleEdit()
    End Sub
End Class
End Namespace
