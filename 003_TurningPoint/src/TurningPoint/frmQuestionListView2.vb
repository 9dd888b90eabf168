' Shows the question-list directory as a custom-drawn tree of folders, question list files and
' presentation files, with a details panel for the selected item. A nested ContentNode model
' mirrors the directory on disk. BuildContentList reconciles that model with the disk, inserting
' and removing tree nodes in place so existing nodes and their expansion survive a refresh. Tree
' events set currentContent, and UpdateContentDisplay derives _currentDirectory, currentPath and
' currentQuestionList from it; the menu, rename, delete and export handlers then read those
' fields. Dragging moves items on disk or imports dropped files, after which UpdateQuestionList
' rebuilds the tree and reselects the remembered path.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Lorvonia.Repository

Namespace TurningPoint
Public Class frmQuestionListView2
    Inherits frmQuestionListViewBase

    ''' <summary>
    ''' Used with BeginInvoke so that PopulateQuestionPreview runs after the current event handler
    ''' has returned.
    ''' </summary>
    Private Delegate Sub PopulateQuestionPreviewDelegate()

    ''' <summary>
    ''' Tree node under the mouse pointer. DrawNode paints it with the hover style, and MouseMove
    ''' uses it as the drag source.
    ''' </summary>
    Private courseHoverNode As TreeNode = Nothing

    ''' <summary>
    ''' Pixel unit for the row layout in DrawNode, rescaled by ScaleControl; at a factor of 1.5 it
    ''' becomes 12.
    ''' </summary>
    Private BORDER_INDENT As Integer = 8

    ''' <summary>
    ''' One entry of the directory model, linked both ways with a TreeNode through node and
    ''' TreeNode.Tag. Each entry knows the list holding it (parent), so it can remove itself.
    ''' Folders carry a Children list. An entry flagged IsEmpty is the placeholder row for a folder
    ''' that has no listed entries.
    ''' </summary>
    Private Class ContentNode
        Public Name As String
        ''' <summary>
        ''' Full path on disk. It is also the key for FindContentNode's prefix search and for
        ''' BuildContentList's ordered merge.
        ''' </summary>
        Public path As String
        ''' <summary>
        ''' The list that contains this entry, set when BuildContentList inserts it; the Empty
        ''' placeholder never gets one.
        ''' </summary>
        Public parent As List(Of ContentNode)
        Public node As TreeNode

        Public IsFolder As Boolean = False
        ''' <summary>
        ''' Marks the placeholder. Its path equals that of its containing folder, which is why the
        ''' nested search skips it.
        ''' </summary>
        Public IsEmpty As Boolean = False
        ''' <summary>
        ''' BuildContentList reads this field directly when recursing, so a child folder is filled
        ''' further down only if it was itself expanded.
        ''' </summary>
        Private _isExpanded As Boolean = False
        Public IsPowerPoint As Boolean = False
        Public Depth As Integer = 0

        ''' <summary>
        ''' Nothing for files and placeholders; CreateFolder gives each folder an empty list.
        ''' </summary>
        Public Children As List(Of ContentNode) = Nothing

        ''' <summary>
        ''' If the path is gone, the entry unlinks itself from its parent list and from the tree,
        ''' then returns False, so the expand and collapse handlers leave its state untouched.
        ''' </summary>
        Public Function VerifyExistance() As Boolean
            Dim exists As Boolean = False
            If IsFolder Then
                exists = IO.Directory.Exists(path)
            Else
                exists = IO.File.Exists(path)
            End If
            If exists = False Then
                parent?.Remove(Me)
                node?.Remove()
            End If
            Return exists
        End Function

        ''' <summary>
        ''' Setting True re-reads the folder from disk into Children and into the node's tree nodes.
        ''' Setting False only records the state. Setting the current value again does nothing, so a
        ''' folder already marked expanded is not re-read here.
        ''' </summary>
        Public Property IsExpanded() As Boolean
            Get
                Return _isExpanded
            End Get
            Set(ByVal value As Boolean)
                If _isExpanded <> value Then
                    _isExpanded = value
                    If _isExpanded Then
                        ' Passing True makes every subfolder found also list its own entries, one
                        ' level ahead of what is visible.
                        BuildContentList(path, Children, node.Nodes, _isExpanded)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Descends only into children whose path is a prefix of findPath and returns the exact
        ''' match or Nothing. A false prefix, such as "Q\A" when looking for "Q\AB\x", finds nothing
        ''' in its subtree, so the loop moves on to the next sibling.
        ''' </summary>
        Public Function FindContentNode(ByVal findPath As String) As ContentNode
            Dim firstMatch As ContentNode = Nothing
            If Children IsNot Nothing Then
                For Each item In Children
                    ' Placeholders are skipped because they share their folder's path and would
                    ' otherwise match first.
                    If Not item.IsEmpty AndAlso findPath.StartsWith(item.path) Then
                        If findPath = item.path Then
                            firstMatch = item
                        Else
                            firstMatch = item.FindContentNode(findPath)
                        End If
                        If firstMatch IsNot Nothing Then
                            Return firstMatch
                        End If
                    End If
                Next
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Copies the model into a SelectionInfo tree. Each folder is re-listed from disk first,
        ''' which also creates tree nodes, and the recursion reaches every depth, so the whole
        ''' directory ends up loaded. Placeholders are left out.
        ''' </summary>
        Public Shared Sub BuildSelectionInfoList(ByVal source As MySelectionList, ByVal content As List(Of ContentNode))
            For Each item In content
                If item.IsFolder Then
                    Dim si As SelectionInfo = item.BuildSelectionInfo
                    source.Add(si)
                    ' With isExpanded False only this folder's own entries are listed; the
                    ' recursive call on the next line reaches the deeper folders.
                    BuildContentList(item.path, item.Children, item.node.Nodes, False)
                    ContentNode.BuildSelectionInfoList(si.Children, item.Children)
                Else
                    If Not item.IsEmpty Then
                        source.Add(item.BuildSelectionInfo)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Snapshot of path, name, folder flag and parent directory for export; the Children of a
        ''' SelectionInfo are filled by BuildSelectionInfoList.
        ''' </summary>
        Public Function BuildSelectionInfo() As SelectionInfo
            Dim si As New SelectionInfo()
            si.Path = path
            si.isDirectory = IsFolder
            si.ParentDirectory = IO.Path.GetDirectoryName(path)
            si.Name = Name
            Return si
        End Function

        ''' <summary>
        ''' A folder name keeps any extension because GetFileName is used, whereas file names drop
        ''' it.
        ''' </summary>
        Public Shared Function CreateFolder(ByVal path As String, ByVal expand As Boolean) As ContentNode
            Dim cn As New ContentNode
            cn.path = path
            cn.IsFolder = True
            cn.Name = IO.Path.GetFileName(path)
            cn.Children = New List(Of ContentNode)
            Return cn
        End Function

        ''' <summary>
        ''' The extension test lowercases first, so "A.PPTX" also counts as a presentation.
        ''' </summary>
        Public Shared Function CreateFile(ByVal path As String) As ContentNode
            Dim cn As New ContentNode
            cn.path = path
            cn.Name = IO.Path.GetFileNameWithoutExtension(path)
            Dim extension As String = IO.Path.GetExtension(path).ToLower
            If extension = ".ppt" OrElse extension = ".pptm" OrElse extension = ".pptx" Then
                cn.IsPowerPoint = True
            End If
            Return cn
        End Function

        ''' <summary>
        ''' Placeholder named "Empty" that carries the folder's own path; no parent list is set.
        ''' </summary>
        Public Shared Function CreateEmpty(ByVal path As String) As ContentNode
            Dim cn As New ContentNode
            cn.path = path
            cn.IsEmpty = True
            cn.Name = "Empty"
            Return cn
        End Function

        ''' <summary>
        ''' When nodes is Nothing, no TreeNode is made and content.node stays Nothing, which makes
        ''' BuildContentList skip recursing into that folder.
        ''' </summary>
        Private Shared Sub InsertNode(ByVal nodes As TreeNodeCollection, ByVal index As Integer, ByVal content As ContentNode)
            If nodes IsNot Nothing Then
                Dim treeNode As New TreeNode(content.Name)
                treeNode.Tag = content
                content.node = treeNode
                nodes.Insert(index, treeNode)
            End If
        End Sub

        ''' <summary>
        ''' Reconciles items and the matching TreeNodeCollection with the folder on disk. It merges
        ''' two ordered lists, folders first and then files, and removes whatever model entries are
        ''' left over. StrComp decides for each pair whether the disk entry is already present (0),
        ''' the model entry is gone (1) or the disk entry is new (-1). Existing entries keep their
        ''' objects and tree nodes, so expansion and selection survive a refresh. isExpanded
        ''' controls whether subfolders are listed one level further.
        ''' </summary>
        Public Shared Sub BuildContentList(ByVal path As String, ByVal items As List(Of ContentNode), ByVal nodes As TreeNodeCollection, ByVal isExpanded As Boolean)
            Dim folders As String() = IO.Directory.GetDirectories(path)
            ' destIndex walks the model list and folderIndex walks the disk array; folderIndex is
            ' reused later for the file array.
            Dim destIndex As Integer = 0
            Dim folderIndex As Integer = 0
            While folderIndex < folders.Length
                Dim path1 As String = folders(folderIndex)
                ' At the end of the model or past its folder section, every remaining disk folder
                ' is new and goes in at destIndex.
                If destIndex >= items.Count OrElse Not items(destIndex).IsFolder Then
                    Dim cn As ContentNode = CreateFolder(path1, False)
                    items.Insert(destIndex, cn)
                    cn.parent = items
                    InsertNode(nodes, destIndex, cn)
                    If cn.node IsNot Nothing Then
                        If isExpanded Then
                            BuildContentList(cn.path, cn.Children, cn.node.Nodes, cn._isExpanded)
                        End If
                    End If
                    folderIndex += 1
                    destIndex += 1
                Else
                    ' Compared with disk folder "Q\B", a model entry "Q\A" gives 1, so it is
                    ' dropped and the same disk entry is compared with the next model item. A
                    ' model entry "Q\C" gives -1, so "Q\B" is inserted before it.
                    Dim compare As Integer = StrComp(path1, items(destIndex).path)
                    If compare = 0 Then 'folder exists at destination
                        ' An existing entry that has no tree node yet gets one at the same
                        ' position.
                        If items(destIndex).node Is Nothing Then
                            InsertNode(nodes, destIndex, items(destIndex))
                        End If
                        If items(destIndex).node IsNot Nothing Then
                            If isExpanded Then
                                BuildContentList(items(destIndex).path, items(destIndex).Children, items(destIndex).node.Nodes, items(destIndex)._isExpanded)
                            End If
                        End If
                        folderIndex += 1
                        destIndex += 1
                    ElseIf compare = 1 Then 'folder has been deleted
                        If items(destIndex).node IsNot Nothing Then
                            items(destIndex).node.Remove()
                            items.RemoveAt(destIndex)
                        End If
                    ElseIf compare = -1 Then
                        Dim cn As ContentNode = CreateFolder(path1, False)
                        items.Insert(destIndex, cn)
                        cn.parent = items
                        InsertNode(nodes, destIndex, cn)
                        If cn.node IsNot Nothing Then
                            If isExpanded Then
                                BuildContentList(cn.path, cn.Children, cn.node.Nodes, cn._isExpanded)
                            End If
                        End If
                        folderIndex += 1
                        destIndex += 1
                    End If
                End If
            End While
            ' Model folders left over after the disk folders are used up no longer exist on disk.
            While destIndex < items.Count AndAlso items(destIndex).IsFolder
                'folder has been deleted
                If items(destIndex).node IsNot Nothing Then
                    items(destIndex).node.Remove()
                    items.RemoveAt(destIndex)
                End If
            End While

            'List the actual files
            folders = IO.Directory.GetFiles(path, "*.*")
            ' folderIndex restarts for the file array, while destIndex continues after the folder
            ' section.
            folderIndex = 0
            While folderIndex < folders.Length
                Dim path1 As String = folders(folderIndex)
                Dim ext As String = IO.Path.GetExtension(path1).ToLower()
                ' Only .ppt, .pptm, .pptx and .tpqx files are listed. Any other file falls through
                ' to the increment at the bottom of the loop and leaves the model alone.
                If ext = ".ppt" OrElse ext = ".pptm" OrElse ext = ".pptx" OrElse ext = ".tpqx" Then
                    'ignore files we know we don't handle
                    If destIndex >= items.Count Then
                        'file doesn't exists at destination, add it and update the index
                        Dim cn As ContentNode = CreateFile(path1)
                        items.Insert(destIndex, cn)
                        cn.parent = items
                        InsertNode(nodes, destIndex, cn)
                        folderIndex += 1
                        destIndex += 1
                        Continue While
                    Else
                        ' Placeholder example: a model "Empty" entry with path "Q" compared with
                        ' disk file "Q\a.tpqx" gives 1 because the shorter prefix sorts first. The
                        ' placeholder is removed and the file is inserted on the next pass.
                        Dim compare As Integer = StrComp(path1, items(destIndex).path)
                        If compare = 0 Then
                            'file exists at destination
                            If items(destIndex).node Is Nothing Then
                                InsertNode(nodes, destIndex, items(destIndex))
                            End If
                            folderIndex += 1
                            destIndex += 1
                            Continue While
                        ElseIf compare = 1 Then
                            'File has been deleted from questions
                            If items(destIndex).node IsNot Nothing Then
                                items(destIndex).node.Remove()
                            End If
                            items.RemoveAt(destIndex)
                            Continue While
                        ElseIf compare = -1 Then
                            'file doesn't exists at destination, add it and update the index
                            Dim cn As ContentNode = CreateFile(path1)
                            items.Insert(destIndex, cn)
                            cn.parent = items
                            InsertNode(nodes, destIndex, cn)
                            folderIndex += 1
                            destIndex += 1
                            Continue While
                        End If
                    End If
                End If
                folderIndex += 1
            End While

            ' Model entries past the last disk file are gone, including a leftover placeholder
            ' when only folders were added.
            While destIndex < items.Count
                'File has been deleted from questions
                If items(destIndex).node IsNot Nothing Then
                    items(destIndex).node.Remove()
                End If
                items.RemoveAt(destIndex)
            End While

            ' A folder with nothing listed still gets one row, the Empty placeholder, so its node
            ' has a child.
            If items.Count = 0 Then
                Dim cn As ContentNode = CreateEmpty(path)
                items.Insert(destIndex, cn)
                InsertNode(nodes, destIndex, cn)
            End If
        End Sub

        Public Sub New()

        End Sub
    End Class

    ''' <summary>
    ''' Root of the model for Repository.QuestionListDirectory, updated in place by
    ''' UpdateQuestionList.
    ''' </summary>
    Private content As New List(Of ContentNode)
    ''' <summary>
    ''' Path of the item last shown, used to reselect it after a rebuild. The rename paths set it to
    ''' the new name before rebuilding.
    ''' </summary>
    Private currentPath As String = Nothing
    ''' <summary>
    ''' Accepted files of the current external drag. It is built on the first DragOver and cleared
    ''' on DragEnter and DragLeave.
    ''' </summary>
    Private FileDragDropList As List(Of ImportFileInfo) = Nothing
    Private contentMouseDown As Boolean = False
    ''' <summary>
    ''' Where the left button went down; MouseMove measures the drag distance from here.
    ''' </summary>
    Private contentMouseDownLocation As New Point(0, 0)
    ''' <summary>
    ''' Model entry of the selected row; UpdateContentDisplay and the menu handlers read it.
    ''' </summary>
    Private currentContent As ContentNode = Nothing

    Public Sub New()
        InitializeComponent()

        ' add the context menu strips of the tab buttons for the custom controls of this view
        btnContent.ContextMenuStrip = cmnuBaseContent
        btnFolder.ContextMenuStrip = cmnuBaseFolder
    End Sub

    ''' <summary>
    ''' Reconciles the whole tree from the root with expansion on, then reselects the node for the
    ''' currentPath captured before the rebuild. If that path is gone and nothing is selected,
    ''' currentContent is cleared. selectedItem is not read.
    ''' </summary>
    Public Overrides Sub UpdateQuestionList(ByVal selectedItem As SelectionInfo)
        Dim previousPath As String = currentPath
        ContentNode.BuildContentList(Repository.QuestionListDirectory, content, tvContent.Nodes, True)
        If previousPath IsNot Nothing Then
            Dim cn As ContentNode = FindContentNode(previousPath)
            If cn IsNot Nothing Then
                ' Selecting raises AfterSelect, which refreshes currentContent and the details
                ' panel.
                tvContent.SelectedNode = cn.node
                Exit Sub
            ElseIf tvContent.SelectedNode Is Nothing Then
                currentContent = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' This view offers no help link: the help members return False or Nothing, and DisplayHelp
    ''' does nothing.
    ''' </summary>
    Public Overrides ReadOnly Property HasHelpLink() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property HelpLink() As String
        Get
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property HelpLinkText() As String
        Get
            Return Nothing
        End Get
    End Property

    Public Overrides Sub DisplayHelp()
    End Sub

    ''' <summary>
    ''' Applies a question list set in g_NewQuestionList once: its node is selected when found, the
    ''' global is cleared, and the details are refreshed.
    ''' </summary>
    Public Overrides Sub ShowingAgain()
        If g_NewQuestionList IsNot Nothing Then
            currentContent = FindContentNode(g_NewQuestionList.FileName)
            If currentContent IsNot Nothing Then
                tvContent.SelectedNode = currentContent.node
            End If
            g_NewQuestionList = Nothing
        End If
        UpdateContentDisplay()
    End Sub

    Public Overrides Sub StateChange(ByVal StateChange As TTUI.iTTPhoenixChild.eTTStateType)
    End Sub

    ''' <summary>
    ''' The view never blocks closing.
    ''' </summary>
    Public Overrides Function RequestClose() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Stores the factor for the drawing code and scales the splitter limits, row height and
    ''' BORDER_INDENT. A factor of 1.5 gives minimum panes of 432 and 900 pixels, a splitter at 432
    ''' and an indent of 12.
    ''' </summary>
    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
        ScaleFactor = factor
        MyBase.ScaleControl(factor, specified)
        spltMain.Panel1MinSize = CInt(288 * ScaleFactor.Width)
        spltMain.Panel2MinSize = CInt(600 * ScaleFactor.Width)
        spltMain.SplitterDistance = CInt(288 * ScaleFactor.Width)
        tvContent.ItemHeight = CInt(tvContent.ItemHeight * factor.Height)
        BORDER_INDENT = CInt(BORDER_INDENT * factor.Width)
    End Sub

    ''' <summary>
    ''' TreeView with reduced flicker: it sets the native double-buffer extended style and, on OS
    ''' versions below major 6, paints itself through WM_PRINTCLIENT.
    ''' </summary>
    Public Class DbTreeView
        Inherits TreeView

        ''' <summary>
        ''' Base of the TreeView messages; TVM_SETBKCOLOR and TVM_SETEXTENDEDSTYLE are offsets 29
        ''' and 44 from it.
        ''' </summary>
        Private Const TV_FIRST As Integer = &H1100
        Private Const TVM_SETBKCOLOR As Integer = TV_FIRST + 29
        Private Const TVM_SETEXTENDEDSTYLE As Integer = TV_FIRST + 44
        Private Const TVS_EX_DOUBLEBUFFER As Integer = &H4

        Public Sub New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            ' If Not double-buffered, activate user paint
            If Not NativeInterop.IsWinVista Then
                Me.SetStyle(ControlStyles.UserPaint, True)
            End If
        End Sub

        ''' <summary>
        ''' wParam is the mask and lParam the new values, so only the double-buffer bit is changed.
        ''' </summary>
        Private Sub UpdateExtendedStyles()
            Dim extendedStyles As Integer = 0
            ' Set the TVS_EX_DOUBLEBUFFER style if necessary
            If DoubleBuffered Then
                extendedStyles = extendedStyles Or TVS_EX_DOUBLEBUFFER
            End If
            ' Apply extended styles
            If extendedStyles <> 0 Then
                NativeInterop.SendMessage(Me.Handle, TVM_SETEXTENDEDSTYLE, CType(TVS_EX_DOUBLEBUFFER, IntPtr), CType(extendedStyles, IntPtr))
            End If
        End Sub

        ''' <summary>
        ''' These styles need a window handle, so they are applied each time one is created.
        ''' </summary>
        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            ' Set System.Windows.Forms.TreeView-specific extended styles
            UpdateExtendedStyles()
            ' Workaround for .NET Bug that causes TreeView to be shown as disabled
            ' in high contrast themes
            If Not NativeInterop.IsWinXP Then
                NativeInterop.SendMessage(Me.Handle, TVM_SETBKCOLOR, IntPtr.Zero, CType(ColorTranslator.ToWin32(Me.BackColor), IntPtr))
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' Using double-buffering from TreeView seems
            ' to cover the case of manual drawing perfectly
            If Me.GetStyle(ControlStyles.UserPaint) Then
                ' The default window procedure draws the native control into the Graphics' device
                ' context; the HDC is released before the base OnPaint runs.
                Dim m As Message = New Message()
                m.HWnd = Me.Handle
                m.Msg = NativeInterop.WM_PRINTCLIENT
                m.WParam = e.Graphics.GetHdc()
                m.LParam = CType(NativeInterop.PRF_CLIENT, IntPtr)
                Me.DefWndProc(m)
                e.Graphics.ReleaseHdc(m.WParam)
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class

    ''' <summary>
    ''' Win32 helpers: SendMessage from user32 and OS checks based on Environment.OSVersion.
    ''' </summary>
    Friend Class NativeInterop
        Public Const WM_PRINTCLIENT As Integer = &H318
        Public Const PRF_CLIENT As Integer = &H4
        <DllImport("user32.dll")> _
        Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        End Function
        ''' <summary>
        ''' True on the NT platform when the major version is above 5 or the version is exactly 5.1,
        ''' so 6.0 counts while 5.0 and 5.2 do not.
        ''' </summary>
        Public Shared ReadOnly Property IsWinXP() As Boolean
            Get
                Dim osInfo As System.OperatingSystem = System.Environment.OSVersion
                Return osInfo.Platform = PlatformID.Win32NT AndAlso (osInfo.Version.Major > 5 OrElse (osInfo.Version.Major = 5 AndAlso osInfo.Version.Minor = 1))
            End Get
        End Property
        ''' <summary>
        ''' True on the NT platform from major version 6 upwards; DbTreeView turns on UserPaint only
        ''' when this is False.
        ''' </summary>
        Public Shared ReadOnly Property IsWinVista() As Boolean
            Get
                Dim osInfo As System.OperatingSystem = System.Environment.OSVersion
                Return osInfo.Platform = PlatformID.Win32NT AndAlso osInfo.Version.Major >= 6
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Root-level search using the same prefix descent as ContentNode.FindContentNode, except that
    ''' root placeholders are not skipped. Returns Nothing for any path the loaded model does not
    ''' hold yet.
    ''' </summary>
    Private Function FindContentNode(ByVal path As String) As ContentNode
        Dim firstMatch As ContentNode = Nothing
        For Each item In content
            If path.StartsWith(item.path) Then
                If path = item.path Then
                    firstMatch = item
                Else
                    firstMatch = item.FindContentNode(path)
                End If
                If firstMatch IsNot Nothing Then
                    Return firstMatch
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Owner-draws a row: a background chosen by state, an expand glyph for folders, a type icon in
    ''' a square, then the name in the remaining rectangle. At BORDER_INDENT 8 and level 0, the icon
    ''' square is 24 pixels wide starting at X+34, the glyph sits at X+10, and the text starts at
    ''' X+66 with 8-pixel top and bottom margins and 74 pixels less width.
    ''' </summary>
    Private Sub tvContent_DrawNode(ByVal sender As Object, ByVal e As DrawTreeNodeEventArgs) Handles tvContent.DrawNode
        ' Created on the first draw and reused by every later call.
        Static bs As Font
        Dim f As Font = tvContent.Font
        Dim fColor As SolidBrush = New SolidBrush(tvContent.ForeColor)

        ' Left offset of the icon square; each tree level adds tvContent.Indent.
        Dim i As Integer = BORDER_INDENT + 10 + e.Node.Level * tvContent.Indent + BORDER_INDENT * 2
        Dim expander As New Rectangle(e.Bounds.X + i, e.Bounds.Y + (e.Bounds.Height - (BORDER_INDENT * 3)) / 2, BORDER_INDENT * 3, BORDER_INDENT * 3)
        i += BORDER_INDENT + BORDER_INDENT * 3
        Dim r As New Rectangle(e.Bounds.X + i, e.Bounds.Y + BORDER_INDENT, e.Bounds.Width - BORDER_INDENT - i, e.Bounds.Height - BORDER_INDENT * 2)

        If bs Is Nothing Then
            bs = New Font("Segoe UI Semibold", f.Size, FontStyle.Regular)
        End If

        Dim treeNodeContent As ContentNode = CType(e.Node.Tag, ContentNode)
        Dim name As String = treeNodeContent.Name

        ' Picks the icon by kind: a different folder icon when expanded, none for a placeholder,
        ' and separate icons for presentations and question lists, all scaled by
        ' ScaleFactor.Width.
        Dim img As Bitmap = Nothing
        If treeNodeContent.IsFolder Then
            If e.Node.IsExpanded Then
                img = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.FolderAdd, ScaleFactor.Width)
            Else
                img = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.AddFolder, ScaleFactor.Width)
            End If
        ElseIf treeNodeContent.IsEmpty Then
            img = Nothing
        ElseIf treeNodeContent.IsPowerPoint Then
            img = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.PPTfile, ScaleFactor.Width)
        Else
            img = TurningControls.TurningIcon.getIcon(TurningControls.TurningIcon.TurningIconEnum.List, ScaleFactor.Width)
        End If
        fColor.Color = tvContent.ForeColor
        ' Placeholder rows get a fresh italic font and no background fill. Other rows are filled
        ' for the selected, hovered or plain state.
        If treeNodeContent.IsEmpty Then
            f = New Font(Me.Font.FontFamily, f.Size, FontStyle.Italic)
        ElseIf e.Node.IsSelected Then
            Using fillBrush As New SolidBrush(TurningControls.Branding.Primary)
                e.Graphics.FillRectangle(fillBrush, e.Bounds)
            End Using
            fColor.Color = Color.White
            ' Lightened so the icon stays visible on the primary fill.
            img = DirectCast(TurningControls.DrawingCommon.LightenImage(img), Bitmap)
        ElseIf e.Node Is courseHoverNode AndAlso e.State <> TreeNodeStates.Selected Then
            'hover and not selected
            Using fillBrush As New SolidBrush(TurningControls.Branding.LightPrimary)
                e.Graphics.FillRectangle(fillBrush, e.Bounds)
            End Using
        Else
            'not selected, not hover
            Using fillBrush As New SolidBrush(Color.White)
                e.Graphics.FillRectangle(fillBrush, e.Bounds)
            End Using
        End If

        ' Hovered or selected real rows switch to the semibold font and a 10% larger icon.
        If treeNodeContent.IsEmpty = False Then
            If e.Node Is courseHoverNode OrElse e.Node.IsSelected Then
                f = bs
                img = TurningControls.DrawingCommon.ScaleImage(img, New SizeF(1.1, 1.1))
            End If
        End If

        ' The glyph is drawn three BORDER_INDENT units left of the icon square and centred
        ' vertically. Unselected glyphs take the device DPI so that DrawImage draws them at their
        ' pixel size.
        If treeNodeContent.IsFolder Then
            Dim drawnImage As Bitmap
            If e.Node.IsExpanded Then
                drawnImage = DirectCast(TurningControls.DrawingCommon.ScaleImage(My.Resources.Expanded, ScaleFactor), Bitmap)
            Else
                drawnImage = DirectCast(TurningControls.DrawingCommon.ScaleImage(My.Resources.Collapsed, ScaleFactor), Bitmap)
            End If
            If e.Node.IsSelected Then
                drawnImage = DirectCast(TurningControls.DrawingCommon.LightenImage(drawnImage), Bitmap)
            Else
                drawnImage.SetResolution(e.Graphics.DpiX, e.Graphics.DpiY)
            End If
            e.Graphics.DrawImage(drawnImage, expander.Left - BORDER_INDENT * 3, e.Bounds.Top + (e.Bounds.Height - drawnImage.Height) \ 2)
        End If
        If img IsNot Nothing Then
            ' Centres the icon in the square using integer division.
            e.Graphics.DrawImage(img, expander.Left + (BORDER_INDENT * 3 - img.Width) \ 2, expander.Top + (BORDER_INDENT * 3 - img.Height) \ 2)
        End If
        e.Graphics.DrawString(name, f, fColor, r, TurningControls.Branding.ImageButtonStringFormat)
        e.Bounds.Inflate(2, 0)

        ' Sets a tooltip only when the row is hovered and the name is wider than its text
        ' rectangle.
        If e.Graphics.MeasureString(name, f, r.Location, TurningControls.Branding.ImageButtonStringFormat).Width > r.Width Then
            If e.Node Is courseHoverNode Then
                e.Node.ToolTipText = e.Node.Text
            End If
        End If

        'draw the focus rectangle around the selected node
        If tvContent.Focused Then
            ' Dotted rectangle inset 4 pixels, drawn in the text colour, which is white on a
            ' selected row.
            If e.Node.IsSelected Then
                Dim newRect As Rectangle = New Rectangle(e.Bounds.Left + 4, e.Bounds.Top + 4, e.Bounds.Width - 8, e.Bounds.Height - 8)
                Using focusPen As Pen = New Pen(fColor.Color)
                    focusPen.DashStyle = Drawing2D.DashStyle.Dot
                    e.Graphics.DrawRectangle(focusPen, newRect)
                End Using
            End If
        End If
        ' The brush is made per call and disposed. The font is disposed only when this call
        ' created it (placeholders); the shared fonts are kept.
        fColor.Dispose()
        If treeNodeContent.IsEmpty Then
            f.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Clears the hover state when the pointer leaves and repaints the row that had it.
    ''' </summary>
    Private Sub tvContent_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvContent.MouseLeave
        If courseHoverNode IsNot Nothing Then
            Dim node As TreeNode = courseHoverNode
            courseHoverNode = Nothing
            InvalidateNode(node)
        End If
    End Sub

    ''' <summary>
    ''' Widens the area to the full control width so the row's background fill is repainted, not
    ''' just the text bounds.
    ''' </summary>
    Private Sub InvalidateNode(ByVal node As TreeNode)
        If node IsNot Nothing Then
            Dim r As Rectangle = node.Bounds
            r.X = 0
            r.Width = tvContent.Width
            tvContent.Invalidate(r)
        End If
    End Sub

    ''' <summary>
    ''' Only the left button arms a drag.
    ''' </summary>
    Private Sub tvContent_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvContent.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            contentMouseDown = True
            contentMouseDownLocation = e.Location
        End If
    End Sub

    Private Sub tvContent_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvContent.MouseUp
        contentMouseDown = False

    End Sub

    ''' <summary>
    ''' Hit-tests the live cursor position, updates the hover node and repaints the old and new
    ''' rows. A drag begins once the pointer has moved more than 5 pixels from the press: (3,4) away
    ''' is exactly 5 and does not start one, while (4,4), about 5.66, does.
    ''' </summary>
    Private Sub tvContent_MouseMove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvContent.MouseMove
        Dim mPos As Point = tvContent.PointToClient(Cursor.Position)
        Dim hti As TreeViewHitTestInfo = tvContent.HitTest(mPos)
        If hti.Node IsNot Nothing Then
            If courseHoverNode IsNot hti.Node Then
                Dim oldNode As TreeNode = courseHoverNode
                courseHoverNode = hti.Node
                InvalidateNode(oldNode)
                InvalidateNode(courseHoverNode)
            End If
            If contentMouseDown Then
                If courseHoverNode IsNot Nothing Then
                    If Math.Sqrt((contentMouseDownLocation.X - mPos.X) ^ 2 + (contentMouseDownLocation.Y - mPos.Y) ^ 2) > 5 Then
                        tvContent.SelectedNode = courseHoverNode
                        ' The data carries the ContentNode under the custom format "ContentNode"
                        ' that DragOver and DragDrop check. DoDragDrop returns when the drag ends,
                        ' and the flag is then cleared so each drag needs a new press.
                        DoDragDrop(New DataObject("ContentNode", courseHoverNode.Tag), DragDropEffects.Move)
                        contentMouseDown = False
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' With the pointer over no row, hover is cleared; the second call receives Nothing and
            ' does nothing.
            Dim oldNode As TreeNode = courseHoverNode
            courseHoverNode = Nothing
            InvalidateNode(oldNode)
            InvalidateNode(courseHoverNode)
        End If
    End Sub

    ''' <summary>
    ''' Any button selects the row under the cursor; the right button then opens the menu for its
    ''' kind. Placeholder rows get no menu.
    ''' </summary>
    Private Sub tvContent_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvContent.MouseClick
        Dim mPos As Point = tvContent.PointToClient(Cursor.Position)
        Dim hti As TreeViewHitTestInfo = tvContent.HitTest(mPos)
        If hti.Node IsNot Nothing Then
            tvContent.SelectedNode = hti.Node
            currentContent = CType(hti.Node.Tag, ContentNode)
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If currentContent.IsFolder Then
                    cmnuFolder.Show(tvContent, New Point(e.X, e.Y))
                ElseIf currentContent.IsPowerPoint Then
                    cmnuPowerPoint.Show(tvContent, New Point(e.X, e.Y))
                ElseIf currentContent.IsEmpty = False Then
                    cmnuQuestionList.Show(tvContent, New Point(e.X, e.Y))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' If the folder has vanished it is removed instead of collapsed.
    ''' </summary>
    Private Sub tvContent_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvContent.BeforeCollapse
        Dim item As ContentNode = CType(e.Node.Tag, ContentNode)
        If item.VerifyExistance() Then
            item.IsExpanded = False
        End If
    End Sub

    ''' <summary>
    ''' Expanding re-reads the folder from disk unless the folder has vanished, in which case it is
    ''' removed.
    ''' </summary>
    Private Sub tvContent_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvContent.BeforeExpand
        Dim item As ContentNode = CType(e.Node.Tag, ContentNode)
        If item.VerifyExistance() Then
            item.IsExpanded = True
        End If
    End Sub

    ''' <summary>
    ''' Effect is recalculated on every DragOver. For internal moves, a folder may not be dropped on
    ''' itself or below itself; the appended separator keeps "Q\AB" from counting as inside "Q\A". A
    ''' blank area means the root and is allowed. External file drops get Move only when at least
    ''' one file is accepted.
    ''' </summary>
    Private Sub tvContent_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvContent.DragOver
        e.Effect = DragDropEffects.None
        If e.Data.GetDataPresent("ContentNode") Then
            Dim mPos As Point = tvContent.PointToClient(New Point(e.X, e.Y))
            Dim hti As TreeViewHitTestInfo = tvContent.HitTest(mPos)
            If hti.Node IsNot Nothing Then
                Dim dropLocation As ContentNode = CType(hti.Node.Tag, ContentNode)
                Dim movedItem As ContentNode = CType(e.Data.GetData("ContentNode"), ContentNode)
                If movedItem.IsFolder Then
                    If dropLocation.path = movedItem.path OrElse dropLocation.path.StartsWith(movedItem.path & IO.Path.DirectorySeparatorChar) Then
                        Exit Sub
                    Else
                        e.Effect = DragDropEffects.Move
                    End If
                Else
                    e.Effect = DragDropEffects.Move
                End If
            Else
                e.Effect = DragDropEffects.Move
                Exit Sub
            End If
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Built once per drag because DragOver fires repeatedly while the pointer moves.
            If FileDragDropList Is Nothing Then
                FileDragDropList = New List(Of ImportFileInfo)
                Dim droppedFile As ImportFileInfo

                Dim fileList() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
                For Each filePath As String In fileList
                    If IO.Directory.Exists(filePath) Then
                        ' For a dropped folder, every file below it is taken, and
                        ' DestinationFolder is its path relative to the dropped folder's parent.
                        ' Dropping "D:\x\Lists" containing "D:\x\Lists\sub\a.tpqx" gives
                        ' "\Lists\sub".
                        Dim subFiles() As String = IO.Directory.GetFiles(filePath, "*.*", IO.SearchOption.AllDirectories)

                        For i1 As Integer = 0 To subFiles.Length - 1
                            droppedFile = New ImportFileInfo
                            droppedFile.SourcePath = subFiles(i1)
                            droppedFile.DestinationFolder = Replace(IO.Directory.GetParent(subFiles(i1)).FullName, IO.Directory.GetParent(filePath).FullName, "")

                            ' Accepted extensions, compared after ToUpper: .tpqx, .tpq, .tky,
                            ' .ppt, .pptx, .xml and .tqz.
                            If subFiles(i1).ToUpper.EndsWith(".TPQX") OrElse subFiles(i1).ToUpper.EndsWith(".TPQ") OrElse
                                subFiles(i1).ToUpper.EndsWith(".TKY") OrElse subFiles(i1).ToUpper.EndsWith(".PPT") OrElse
                                subFiles(i1).ToUpper.EndsWith(".PPTX") OrElse subFiles(i1).ToUpper.EndsWith(".XML") OrElse subFiles(i1).ToUpper.EndsWith(".TQZ") Then
                                FileDragDropList.Add(droppedFile)
                            End If
                        Next
                    ElseIf IO.File.Exists(filePath) Then   ' copy a single file
                        ' A single dropped file goes straight into the drop folder, hence the
                        ' empty DestinationFolder.
                        droppedFile = New ImportFileInfo
                        droppedFile.SourcePath = filePath
                        droppedFile.DestinationFolder = ""
                        If filePath.ToUpper.EndsWith(".TPQX") OrElse filePath.ToUpper.EndsWith(".TPQ") OrElse
                            filePath.ToUpper.EndsWith(".TKY") OrElse filePath.ToUpper.EndsWith(".PPT") OrElse
                            filePath.ToUpper.EndsWith(".PPTX") OrElse filePath.ToUpper.EndsWith(".XML") OrElse filePath.ToUpper.EndsWith(".TQZ") Then
                            FileDragDropList.Add(droppedFile)
                        End If
                    End If
                Next
            End If
            If FileDragDropList.Count > 0 Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    ''' <summary>
    ''' Carries out the drop. The target folder is the row's own path for a folder or placeholder,
    ''' the containing folder for a file row, and the root for a blank area.
    ''' </summary>
    Private Sub tvContent_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvContent.DragDrop
        Dim mPos As Point = tvContent.PointToClient(New Point(e.X, e.Y))
        Dim hti As TreeViewHitTestInfo = tvContent.HitTest(mPos)
        Dim dest As String

        Dim newPath As String
        If e.Data.GetDataPresent("ContentNode") Then
            Try
                Dim movedItem As ContentNode = CType(e.Data.GetData("ContentNode"), ContentNode)
                If hti.Node IsNot Nothing Then
                    Dim dropLocation As ContentNode = CType(hti.Node.Tag, ContentNode)
                    If dropLocation.IsFolder = False AndAlso dropLocation.IsEmpty = False Then
                        dest = IO.Path.GetDirectoryName(dropLocation.path)
                    Else
                        dest = dropLocation.path
                    End If
                    ' A file keeps its name; a move to the same place does nothing. The new path
                    ' passes through TTDirectory.FreeFileName before File.Move, and then the
                    ' target folder and the old parent folder are looked up so that both can be
                    ' re-listed.
                    If movedItem.IsFolder = False Then
                        newPath = IO.Path.Combine(dest, IO.Path.GetFileName(movedItem.path))
                        If newPath = movedItem.path Then Exit Sub
                        newPath = TTDirectory.FreeFileName(newPath)
                        IO.File.Move(movedItem.path, newPath)
                        dropLocation = FindContentNode(dest)
                        movedItem = FindContentNode(IO.Path.GetDirectoryName(movedItem.path))
                    Else
                        ' A folder keeps its Name and is moved with Directory.Move; any exception
                        ' goes to the catch below.
                        newPath = IO.Path.Combine(dest, movedItem.Name)
                        If newPath = movedItem.path Then Exit Sub
                        IO.Directory.Move(movedItem.path, newPath)
                        dropLocation = FindContentNode(dest)
                        movedItem = FindContentNode(IO.Path.GetDirectoryName(movedItem.path))
                    End If
                    ' Setting IsExpanded to True re-reads the folder only if it was not already
                    ' marked expanded.
                    If dropLocation IsNot Nothing Then
                        dropLocation.IsExpanded = True
                    End If
                Else
                    ' Dropped on a blank area, the item moves to the root under its file name.
                    dest = Repository.QuestionListDirectory
                    newPath = IO.Path.Combine(dest, IO.Path.GetFileName(movedItem.path))
                    If newPath = movedItem.path Then Exit Sub
                    IO.Directory.Move(movedItem.path, newPath)
                    movedItem = FindContentNode(IO.Path.GetDirectoryName(movedItem.path))
                End If
                If movedItem IsNot Nothing Then
                    movedItem.IsExpanded = True
                End If

                ' Rebuilds the tree and selects the moved item by its new path.
                UpdateQuestionList(Nothing)
                tvContent.SelectedNode = FindContentNode(newPath).node
            Catch ex As Exception
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.MoveError)
            End Try
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' External files use the same target rule, and ImportContent receives the list
            ' gathered during DragOver.
            If hti.Node IsNot Nothing Then
                Dim dropLocation As ContentNode = CType(hti.Node.Tag, ContentNode)
                If dropLocation.IsFolder = False AndAlso dropLocation.IsEmpty = False Then
                    dest = IO.Path.GetDirectoryName(dropLocation.path)
                Else
                    dest = dropLocation.path
                End If
            Else
                dest = Repository.QuestionListDirectory
            End If

            ImportContent(FileDragDropList, dest)
            UpdateQuestionList(Nothing)
        End If
    End Sub

    Private Sub tvContent_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvContent.DragLeave
        ' Reset so that a later drag builds its own file list.
        FileDragDropList = Nothing
    End Sub

    Private Sub tvContent_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvContent.DragEnter
        ' Reset so that the first DragOver of this drag rebuilds the list.
        FileDragDropList = Nothing
    End Sub

    Private Sub tvContent_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvContent.AfterExpand
        ' Repaints a strip one row high at the top of the control after each expand.
        tvContent.Invalidate(New Rectangle(0, 0, tvContent.Width, tvContent.ItemHeight))
    End Sub

    Private Sub tvContent_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvContent.AfterSelect
        ' The selection drives the details panel.
        currentContent = CType(e.Node.Tag, ContentNode)
        UpdateContentDisplay()
    End Sub

    ''' <summary>
    ''' Sets Edit and Delete: both off for no selection or a folder. For a presentation, Delete is
    ''' on and Edit is on only when TTRegisterAddIn finds the application at
    ''' g_oSettings.LastPowerPointLaunchPath and g_oPipeServer is not disabled. A read-only list
    ''' turns Edit off and leaves Delete as it was; any other list turns both on.
    ''' </summary>
    Private Sub cmnuBaseContent_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuBaseContent.Opening
        If currentContent Is Nothing OrElse currentContent.IsFolder Then
            mnuDeleteQList.Enabled = False
            mnuEdit.Enabled = False
        ElseIf currentContent.IsPowerPoint Then
            mnuDeleteQList.Enabled = True
            If TTRegisterAddIn.RegisterAddIn.IsPPTInstalled(g_oSettings.LastPowerPointLaunchPath) AndAlso g_oPipeServer.IsDisabled = False Then
                mnuEdit.Enabled = True
            Else
                mnuEdit.Enabled = False
            End If
        ElseIf currentQuestionList IsNot Nothing AndAlso currentQuestionList.IsReadOnly Then
            mnuEdit.Enabled = False
        Else
            mnuDeleteQList.Enabled = True
            mnuEdit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Errors while creating the folder are shown in a message box.
    ''' </summary>
    Private Sub mnuNewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewFolder.Click
        Try
            AddNewFolder()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The wizard starts in _currentDirectory, and the tree is refreshed afterwards to pick up any
    ''' new file.
    ''' </summary>
    Public Sub mnuNewQList_Clicked() Handles mnuNewQList.Click
        Dim wizard = New frmQuestionListWizard
        wizard.QuestionListDirectory = _currentDirectory
        wizard.ShowDialog()

        UpdateQuestionList(Nothing)
    End Sub

    ''' <summary>
    ''' Passes Nothing to LaunchEditPPT instead of a file path.
    ''' </summary>
    Public Sub mnuNewPPT_Clicked() Handles mnuNewPPT.Click
        LaunchEditPPT(Nothing)
    End Sub

    Private Sub mnuExportQList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportQList.Click
    End Sub

#Region " Buttons "

    ''' <summary>
    ''' Asks for a name, trims it, and a blank name cancels. The folder is created under
    ''' _currentDirectory, which is the selected folder or the folder of the selected file. An
    ''' existing name shows FolderExists; for any non-blank name the tree is refreshed.
    ''' </summary>
    Private Sub AddNewFolder()
        Dim folderName As String = TTUI.TTInputBox.ShowForm(My.Resources.Localization.NewFolder, My.Resources.Localization.FolderName, "", False, Nothing, System.IO.Path.GetInvalidFileNameChars, My.Resources.Localization.Save)
        folderName = folderName.Trim
        If (folderName <> "") Then
            If IO.Directory.Exists(_currentDirectory & "\" & folderName) = False Then
                IO.Directory.CreateDirectory(_currentDirectory & "\" & folderName)
            Else
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FolderExists)
            End If
            UpdateQuestionList(Nothing)
        End If
    End Sub

    Private Sub mnuDeleteQList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteQuestionList.Click, mnuDeletePowerPoint.Click, mnuDeleteQList.Click
        ' Errors are reported, and the tree and details are refreshed whether or not anything was
        ' deleted.
        Try
            ' Folders are ignored here. A file is recycled through Repository.RecycleFile after a
            ' confirmation whose wording depends on its kind.
            If currentContent.IsFolder = False Then
                If currentContent.IsPowerPoint Then
                    If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.Presentation_DeleteConfirm, MsgBoxStyle.OkCancel, My.Resources.Localization.DeletePresentation, , My.Resources.Localization._Delete) = DialogResult.OK Then
                        Repository.RecycleFile(currentContent.path)
                    End If
                Else
                    If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.QuestionList_DeleteConfirm, MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteQuestionList, , My.Resources.Localization._Delete) = DialogResult.OK Then
                        Repository.RecycleFile(currentContent.path)
                    End If
                End If
            End If
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(ex.Message)
        End Try

        UpdateQuestionList(Nothing)
        UpdateContentDisplay()
    End Sub

    ''' <summary>
    ''' Recycles _currentDirectory after confirmation. When a file is selected, that is its
    ''' containing folder.
    ''' </summary>
    Private Sub mnuDeleteFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteFolderBase.Click, mnuDeleteFolder.Click
        Try
            If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.Folder_DeleteConfirm, My.Application.Info.ProductName), MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteFolder, , My.Resources.Localization._Delete) = DialogResult.OK Then
                Repository.RecycleDirectory(_currentDirectory)
            End If
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(ex.Message)
        End Try

        UpdateQuestionList(Nothing)
        UpdateContentDisplay()
    End Sub

    ''' <summary>
    ''' Routes to the presentation or question-list editor by the kind of the selected file.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        If currentContent IsNot Nothing AndAlso currentContent.IsFolder = False Then
            If currentContent.IsPowerPoint Then
                mnuEditPowerPoint_Click(sender, e)
            Else
                mnuEditQuestionList_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub mnuEditQuestionList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditQuestionList.Click
        ' A Nothing list means the selected file failed to load, so the corrupted-file message is
        ' shown instead.
        If currentQuestionList Is Nothing Then
            Repository.DisplayCorruptedFileMessage(currentContent.path)
            Exit Sub
        End If
        g_frmMain.ShowQuestionListEditor(currentQuestionList, False)
    End Sub
    Private Sub mnuEditPowerPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditPowerPoint.Click
        LaunchEditPPT(currentContent.path)
    End Sub

    ''' <summary>
    ''' Builds a selection tree of the whole directory, which lists every folder from disk, and
    ''' passes the selected item as the starting selection.
    ''' </summary>
    Private Sub mnuExportFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportFolder.Click, mnuExportQList.Click, mnuExportPowerPoint.Click
        Dim msList As MySelectionList = New MySelectionList()
        ContentNode.BuildSelectionInfoList(msList, content)
        If currentContent IsNot Nothing Then
            Export(msList, currentContent.BuildSelectionInfo)
        Else
            Export(msList, Nothing)
        End If
    End Sub

    Private Sub mnuExportQuestionList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportQuestionList.Click
        Dim msList As MySelectionList = New MySelectionList()
        ContentNode.BuildSelectionInfoList(msList, content)
        If currentContent IsNot Nothing Then
            Export(msList, currentContent.BuildSelectionInfo)
        Else
            Export(msList, Nothing)
        End If
    End Sub

    Private Sub cmnuQuestionList_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuQuestionList.Opening
        ' Read-only lists cannot be edited from this menu.
        If currentQuestionList IsNot Nothing Then
            mnuEditQuestionList.Enabled = Not currentQuestionList.IsReadOnly
        End If
    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        UpdateQuestionList(Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' A non-Nothing result is taken as the new folder path and stored in currentPath so that the
    ''' rebuild reselects it.
    ''' </summary>
    Private Sub mnuRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRename.Click
        Dim result As String = RenameFolder(_currentDirectory)
        If result IsNot Nothing Then
            currentPath = result
            UpdateQuestionList(Nothing)
        End If
    End Sub

    Private Sub cmnuFolder_Opening(ByVal sender As ContextMenuStrip, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuFolder.Opening
        ' Rename is hidden when the strip's OwnerItem is btnFolder.
        mnuRename.Visible = Not sender.OwnerItem Is btnFolder
    End Sub

    ''' <summary>
    ''' Derives the view state from currentContent. A folder sets its own path as the current
    ''' directory, clears the list and hides the panel. A presentation uses its parent folder and
    ''' shows file details. A list file uses its parent folder and is loaded through Repository into
    ''' currentQuestionList, with the corrupted-file message on a failed load. No selection or a
    ''' placeholder clears the list and hides the panel.
    ''' </summary>
    Private Sub UpdateContentDisplay()
        If currentContent IsNot Nothing AndAlso currentContent.IsEmpty = False Then
            If currentContent.IsFolder Then
                _currentDirectory = currentContent.path
                currentPath = currentContent.path
                currentQuestionList = Nothing
                ShowNothing()
            Else
                If currentContent.IsPowerPoint Then
                    _currentDirectory = IO.Path.GetDirectoryName(currentContent.path)
                    currentPath = currentContent.path
                    ShowPowerPoint()
                Else
                    _currentDirectory = IO.Path.GetDirectoryName(currentContent.path)
                    currentPath = currentContent.path
                    If IO.File.Exists(currentContent.path) Then
                        currentQuestionList = Repository.LoadQuestionListFile(currentContent.path, Repository.WorkingQuestionListPath, True)
                        If currentQuestionList Is Nothing Then
                            Repository.DisplayCorruptedFileMessage(Nothing)
                            ShowFileNotFound(True)
                        Else
                            ShowQuestionList()
                        End If
                    Else
                        currentQuestionList = Nothing
                        ShowNothing()
                        ShowFileNotFound()
                    End If
                End If
            End If
        Else
            currentQuestionList = Nothing
            ShowNothing()
        End If
    End Sub

    Private Sub ShowNothing()
        pnlQuestionList.Visible = False
    End Sub

    Private Sub ShowFileNotFound(Optional ByVal blank As Boolean = False)
    End Sub

    ''' <summary>
    ''' Runs through BeginInvoke. It pumps messages until the browser is complete or uninitialized
    ''' so that DocumentText is not set mid-load. An index past the end, for example after switching
    ''' to a shorter list, restarts at 0.
    ''' </summary>
    Private Sub PopulateQuestionPreview()
        While brwQuestionPreview.ReadyState <> WebBrowserReadyState.Complete AndAlso brwQuestionPreview.ReadyState <> WebBrowserReadyState.Uninitialized
            Application.DoEvents()
        End While
        If currentQuestionList IsNot Nothing Then
            If _questionPreviewIndex >= currentQuestionList.QuestionCount Then
                _questionPreviewIndex = 0
            End If
            brwQuestionPreview.DocumentText = currentQuestionList.Question(_questionPreviewIndex).GetPresentationHTML(True)
        End If
    End Sub

    ''' <summary>
    ''' Created and modified times come from the file on disk. Question-specific controls are
    ''' hidden, and editing is always enabled for presentations.
    ''' </summary>
    Private Sub ShowPowerPoint()
        lblName.Text = currentContent.Name
        btnEditName.Visible = False
        lblCreated.Text = DisplayString(My.Resources.Localization.CreatedX, System.IO.File.GetCreationTime(currentContent.path))
        lblModified.Text = DisplayString(My.Resources.Localization.ModifiedX, System.IO.File.GetLastWriteTime(currentContent.path))
        lblQuestions.Visible = False
        lblVersions.Visible = False

        lblDescription.Visible = False
        txtDescription.Visible = False
        pnlPreview.Visible = False
        lblPreview.Visible = False

        btnEditContent.Enabled = True    'Always on
        btnEditContent.Text = My.Resources.Localization.EditPresentation
        lblEditQListDisabled.Visible = False
        pnlQuestionList.Visible = True
    End Sub

    ''' <summary>
    ''' The version count shows at least 1, so a count of 0 or 1 displays 1. The preview appears
    ''' only when there is at least one question. For read-only lists the message names the
    ''' "lmsname" source when QuestionListSource has one and otherwise uses the generic text.
    ''' </summary>
    Private Sub ShowQuestionList()
        lblName.Text = currentQuestionList.PlainFileName
        lblCreated.Text = DisplayString(My.Resources.Localization.CreatedX, currentQuestionList.CreationDate)
        lblModified.Text = DisplayString(My.Resources.Localization.ModifiedX, System.IO.File.GetLastWriteTime(currentQuestionList.FileName))
        lblQuestions.Text = DisplayString(My.Resources.Localization.QuestionsX, currentQuestionList.QuestionCount)
        lblQuestions.Visible = True
        lblVersions.Text = DisplayString(My.Resources.Localization.VersionsX, IIf(currentQuestionList.VersionCount > 1, currentQuestionList.VersionCount, 1))
        lblVersions.Visible = True

        txtDescription.Text = currentQuestionList.Description
        btnEditName.Visible = True
        lblDescription.Visible = True
        txtDescription.Visible = True
        If currentQuestionList.QuestionCount > 0 Then
            Me.BeginInvoke(New PopulateQuestionPreviewDelegate(AddressOf PopulateQuestionPreview))
            pnlPreview.Visible = True
            lblPreview.Visible = True
        Else
            pnlPreview.Visible = False
            lblPreview.Visible = False
        End If

        btnEditContent.Text = My.Resources.Localization.EditQuestionList
        If currentQuestionList.IsReadOnly = False Then
            btnEditContent.Enabled = True
            lblEditQListDisabled.Visible = False
        Else
            btnEditContent.Enabled = False
            If String.IsNullOrEmpty(currentQuestionList.QuestionListSource("lmsname")) Then
                lblEditQListDisabled.Text = My.Resources.Localization.ReadOnlyQuestionListsNotEditable
            Else
                lblEditQListDisabled.Text = DisplayString(My.Resources.Localization.XQuestionListsNotEditable, currentQuestionList.QuestionListSource("lmsname"))
            End If
            lblEditQListDisabled.Visible = True
        End If
        pnlQuestionList.Visible = True
    End Sub

    Private Sub lblName_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.SizeChanged
        ' Keeps the edit button right after the label as the name's width changes.
        btnEditName.Left = lblName.Left + lblName.Width
    End Sub

    ''' <summary>
    ''' The list being renamed, recorded when editing starts. Leave commits only if it is still the
    ''' current list.
    ''' </summary>
    Private nameChangeQuestionList As Turning.TTSessionLibrary.TTSession

    Private Sub btnEditName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditName.Click
        ' Swaps the label for the text box, preselecting the current name.
        If btnEditName.Visible Then
            btnEditName.Visible = False
            lblName.Visible = False
            txtName.Visible = True
            txtName.Text = lblName.Text
            txtName.Focus()
            txtName.SelectAll()
            nameChangeQuestionList = currentQuestionList
        End If
    End Sub

    Private Sub txtName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.LostFocus

    End Sub

    Private Sub CloseCourseNameEdit()
        ' Clearing this first also stops a following Leave from committing.
        nameChangeQuestionList = Nothing
        txtName.Visible = False
        btnEditName.Visible = True
        lblName.Visible = True
    End Sub

    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave
        ' Commits only while the text box is still visible, since Escape hides it first, and while
        ' the same list is selected. The editor is always closed afterwards.
        If txtName.Visible AndAlso nameChangeQuestionList Is currentQuestionList Then
            'new changed name
            ChangeName(Trim(txtName.Text))
        End If
        CloseCourseNameEdit()
    End Sub

    ''' <summary>
    ''' Returns True when there is nothing to do or the rename succeeded, and False for rejected
    ''' input. A case-only change such as "quiz" to "Quiz" counts as unchanged. The new name is
    ''' built from the list's Path, the name and its Extension, passed through FreeFileName, and
    ''' stored in FileName before File.Move. currentPath is then set so the rebuilt tree reselects
    ''' the file.
    ''' </summary>
    Private Function ChangeName(ByVal newQuestionListName As String)
        If String.Equals(newQuestionListName, currentQuestionList.PlainFileName, StringComparison.CurrentCultureIgnoreCase) Then
            Return True
        End If
        If String.IsNullOrEmpty(newQuestionListName) Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NameRequired)
            txtName.Text = lblName.Text
            Return False
        End If
        If FilenameHasInvalidChars(newQuestionListName) Then
            TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.PList_CharactersNotPermitted, GetInvalidCharacters(newQuestionListName, System.IO.Path.GetInvalidFileNameChars)))
            Return False
        End If
        If newQuestionListName <> currentQuestionList.PlainFileName Then
            Dim newQuestionListFileName As String = currentQuestionList.Path & newQuestionListName & currentQuestionList.Extension
            Dim oldQuestionListFileName As String = currentQuestionList.FileName
            newQuestionListFileName = TTDirectory.FreeFileName(newQuestionListFileName)
            currentQuestionList.FileName = newQuestionListFileName
            IO.File.Move(oldQuestionListFileName, newQuestionListFileName)
            currentPath = newQuestionListFileName
            UpdateQuestionList(Nothing)
            Return True
        End If
        Return True
    End Function

    Private Sub txtName_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtName.PreviewKeyDown
        ' Escape cancels the edit. Enter commits, and on success moves focus on from btnEditName,
        ' which raises Leave and closes the editor.
        If e.KeyCode = Keys.Escape Then
            CloseCourseNameEdit()
        ElseIf e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Return Then
            If ChangeName(Trim(txtName.Text)) Then
                Me.GetNextControl(btnEditName, True).Focus()
            End If
        End If
    End Sub

    Private Sub lblName_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblName.MouseDoubleClick
        If btnEditName.Visible Then
            btnEditName_Click(sender, Nothing)
        End If
    End Sub

    Private Sub txtDescription_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.LostFocus
        ' Removes line breaks and vertical tabs so the description stays on one line, and saves
        ' the file only when the text differs.
        Dim newDescription As String = txtDescription.Text
        newDescription = Replace(newDescription, vbCr, "")
        newDescription = Replace(newDescription, vbLf, "")
        newDescription = Replace(newDescription, vbCrLf, "")
        newDescription = Replace(newDescription, vbVerticalTab, "")
        If currentQuestionList.Description <> newDescription Then
            currentQuestionList.Description = newDescription
            Repository.SaveQuestionListFile(currentQuestionList, currentQuestionList.FileName)
        End If
    End Sub

    Private Sub brwQuestionPreview_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles brwQuestionPreview.DocumentCompleted
        ' After each page load, the zoom is applied and then text selection is blocked.
        Zoom()
        DisableQuestionPreviewTextSelection()
    End Sub

    ''' <summary>
    ''' Adds a script to the page head that defines disableSelection, which cancels selectstart and
    ''' dragstart on the body, then calls it.
    ''' </summary>
    Private Sub DisableQuestionPreviewTextSelection()
        Dim head As HtmlElement = brwQuestionPreview.Document.GetElementsByTagName("head")(0)
        Dim scriptEl As HtmlElement = brwQuestionPreview.Document.CreateElement("script")
        Dim element As mshtml.IHTMLScriptElement = CType(scriptEl.DomElement, mshtml.IHTMLScriptElement)
        element.text = " function disableSelection(){document.body.onselectstart=function(){return false;}; document.body.ondragstart=function(){return false}}"
        head.AppendChild(scriptEl)
        brwQuestionPreview.Document.InvokeScript("disableSelection")
    End Sub

    Private Sub brwQuestionPreview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles brwQuestionPreview.Resize
        Zoom()
    End Sub

    ''' <summary>
    ''' The zoom percent is width/4 times the scale: width 400 at 1.0 gives 100, and width 600 at
    ''' 1.5 gives 225. It applies only once the page is complete.
    ''' </summary>
    Private Sub Zoom()
        If brwQuestionPreview.ReadyState = WebBrowserReadyState.Complete Then
            brwQuestionPreview.ActiveXInstance.ExecWB(OLECMDID_OPTICAL_ZOOM, OLECMDEXECOPT_DONTPROMPTUSER, CInt(brwQuestionPreview.Width / 4 * ScaleFactor.Width), IntPtr.Zero)
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Wraps around: going back from index 0 of five questions lands on index 4.
        If currentQuestionList IsNot Nothing Then
            If _questionPreviewIndex > 0 Then
                _questionPreviewIndex -= 1
            Else
                _questionPreviewIndex = currentQuestionList.QuestionCount - 1
            End If
            Me.BeginInvoke(New PopulateQuestionPreviewDelegate(AddressOf PopulateQuestionPreview))
        End If
    End Sub

    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        ' Going forward from the last question wraps to index 0.
        If currentQuestionList IsNot Nothing Then
            If _questionPreviewIndex < currentQuestionList.QuestionCount - 1 Then
                _questionPreviewIndex += 1
            Else
                _questionPreviewIndex = 0
            End If
            Me.BeginInvoke(New PopulateQuestionPreviewDelegate(AddressOf PopulateQuestionPreview))
        End If
    End Sub

    Private Sub btnEditContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditContent.Click
        ' Presentations open for editing; question lists do only when they loaded successfully.
        If currentContent IsNot Nothing AndAlso currentContent.IsFolder = False Then
            If currentContent.IsPowerPoint Then
                mnuEditPowerPoint_Click(Nothing, Nothing)
            Else
                If currentQuestionList IsNot Nothing Then
                    mnuEditQuestionList_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub tvContent_DoubleClick(sender As Object, e As EventArgs) Handles tvContent.DoubleClick
        ' Double-clicking a row acts like the edit button.
        btnEditContent_Click(sender, e)
    End Sub
End Class
End Namespace
