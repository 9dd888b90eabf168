' Builds a tree of directory and file nodes for display, where each SelectionInfo holds its own
' child list and MySelectionList can sort a whole subtree. Expanded state is not stored on the
' node. It lives in a shared lookup keyed by path, so any nodes that share a path also share that
' state. Depth is worked out lazily from the path, relative to the shallowest path seen so far by
' any node. Icon and AccessibilityName build their results from the directory, file-type,
' selection and expanded flags, and the settings object picks between two icon sets.
Imports System.ComponentModel
Imports System.Windows

Namespace TurningPoint
Public Class MySelectionList
    Inherits List(Of SelectionInfo)

    ''' <summary>
    ''' Sorts this level with the comparer, then recurses into each item's Children, so every level
    ''' of the tree ends up ordered by the same comparer. Recursion stops at nodes whose child list
    ''' is empty.
    ''' </summary>
    Public Sub SortTree(Comparer As IComparer(Of SelectionInfo))

        Me.Sort(Comparer)
        For Each item As SelectionInfo In Me
            item.Children.SortTree(Comparer)
        Next

    End Sub

End Class

Public Class SelectionInfo
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances and only ever lowered, starting from 100. It records the smallest
    ''' path segment count seen so far, which Depth uses as its zero level.
    ''' </summary>
    Protected Shared LowestDepth As Integer = 100
    ''' <summary>
    ''' Expanded flags keyed by Path and shared across every instance, so a node rebuilt with the
    ''' same path keeps its previous expanded state.
    ''' </summary>
    Private Shared oExpandedLookup As SortedList(Of String, Boolean) = New SortedList(Of String, Boolean)
    Public Enum eQuestionView
        QuestionListOverview
        DirectoryOverview
        PPTFileOverview
    End Enum
    ''' <summary>
    ''' Created eagerly, so Children is never Nothing. The property is read-only, which means the
    ''' list itself can't be replaced, but its contents can change.
    ''' </summary>
    Private _Children As MySelectionList = New MySelectionList()
    Private _Name As String
    Private _ParentDirectory As String
    Private _Path As String
    Private _QuestionView As eQuestionView
    Private _IsDirectory As Boolean
    Private _DateCreated As DateTime
    Private _DateModified As DateTime
    Private _IsPPTFile As Boolean
    Private _bIsNone As Boolean
    Private _bIsSelected As Boolean
    Private _bIsReadOnly As Boolean

    Public Property IsReadOnly As Boolean
        Get
            Return _bIsReadOnly
        End Get
        Set(value As Boolean)
            _bIsReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Getter reports False for any non-directory, even if a value was stored for its path. The
    ''' setter stores the value for any node. Changes are announced only when NotifyPropertyChanged
    ''' is called.
    ''' </summary>
    Public Property IsExpanded As Boolean
        Get
            If _IsDirectory = False Then
                Return False
            End If
            If oExpandedLookup.ContainsKey(_Path) Then
                Return oExpandedLookup(_Path)
            End If
            Return False
        End Get
        Set(value As Boolean)
            ' Adds the path on first use and overwrites it afterwards.
            If oExpandedLookup.ContainsKey(_Path) = False Then
                oExpandedLookup.Add(_Path, value)
            Else
                oExpandedLookup(_Path) = value
            End If
        End Set
    End Property

    'Selection Information
    Public Property IsSelected As Boolean
        Get
            Return _bIsSelected
        End Get
        Set(value As Boolean)
            _bIsSelected = value
        End Set
    End Property

    'File type information

    Public Property IsPPTFile As Boolean
        Get
            Return _IsPPTFile
        End Get
        Set(value As Boolean)
            _IsPPTFile = value
        End Set
    End Property

    Public Property DateCreated As DateTime
        Get
            Return _DateCreated
        End Get
        Set(value As DateTime)
            _DateCreated = value
        End Set
    End Property

    Public Property DateModified As DateTime
        Get
            Return _DateModified
        End Get
        Set(value As DateTime)
            _DateModified = value
        End Set
    End Property


    Public ReadOnly Property Children As MySelectionList
        Get
            Return _Children
        End Get
    End Property

    'Used to represent the directory name, filename or even
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return AccessibilityName
    End Function

    ''' <summary>
    ''' For example, an expanded directory named Docs yields "Folder Docs Exapanded". Files always
    ''' end in " Collapsed", because IsExpanded is False for non-directories.
    ''' </summary>
    Public ReadOnly Property AccessibilityName As String
        Get
            Dim accName As String = _Name
            If _IsDirectory Then
                accName = "Folder " + accName
            Else
                accName = "File " + accName
            End If
            If IsExpanded Then
                accName += " Exapanded"
            Else
                accName += " Collapsed"
            End If
            Return accName
        End Get
    End Property

    'Used to push down the correct directory program has been on.
    Public Property ParentDirectory As String
        Get
            Return _ParentDirectory
        End Get
        Set(value As String)
            _ParentDirectory = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a relative pack-style resource URI, with the assembly part taken from the product
    ''' name. In the old UI, a directory gets the closed folder icon only when it has no children,
    ''' and the none icon otherwise. In the new UI, the expanded state picks between open and closed
    ''' folder images, and selected nodes use the white variants. The isNone file icon is the same
    ''' whether selected or not.
    ''' </summary>
    Public ReadOnly Property Icon As String
        Get
            If Common.g_oSettings.UseNewUI = False Then
                If Me.isDirectory Then
                    If Children.Count = 0 Then
                        Return "/" + My.Application.Info.ProductName + ";component/Resources/folder_closed16.png"
                    Else : Return "/" + My.Application.Info.ProductName + ";component/Resources/none_icon_28x16.png"
                    End If
                Else
                    If IsPPTFile Then
                        Return "/" + My.Application.Info.ProductName + ";component/Resources/powerpoint.png"
                    ElseIf isNone Then
                        Return "/" + My.Application.Info.ProductName + ";component/Resources/none_icon_28x16.png"
                    End If
                End If
                ' Reached by old-UI files that are neither PPT nor isNone.
                Return "/" + My.Application.Info.ProductName + ";component/Resources/new_document16.png"
            Else
                If Not IsSelected Then
                    If Me.isDirectory Then
                        If IsExpanded Then
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-145-folder-open.png"
                        Else
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-441-folder-closed.png"
                        End If

                    Else
                        If IsPPTFile Then
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-filetypes-19-ppt.png"
                        ElseIf isNone Then
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/none_icon_16x16.png"
                        Else
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-37-file.png"
                        End If
                    End If

                Else

                    If Me.isDirectory Then
                        If IsExpanded Then
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-145-folder-open-white.png"
                        Else
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-441-folder-closed-white.png"
                        End If
                    Else
                        If IsPPTFile Then
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-filetypes-19-ppt-white.png"
                        ElseIf isNone Then
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/none_icon_16x16.png"
                        Else
                            Return "/" + My.Application.Info.ProductName + ";component/Resources/ContentImages/glyphicons-37-file-white.png"
                        End If
                    End If

                End If

            End If


        End Get
    End Property
    ''' <summary>
    ''' -1 marks the depth as not yet computed.
    ''' </summary>
    Private _depth As Integer = -1
    Public ReadOnly Property Depth
        Get
            ' Computed once and cached. If LowestDepth drops later, depths already cached are not
            ' recalculated. For example, "C:\a\b" first gives 3 segments, sets LowestDepth to 3
            ' and caches 0. A later "C:\a" lowers it to 2 and also gets 0, while the first node
            ' keeps 0.
            If _depth = -1 Then
                ' An empty or missing path is depth 0 and leaves LowestDepth unchanged.
                If String.IsNullOrEmpty(_Path) Then
                    _depth = 0
                Else
                    ' Counts backslash-separated segments. A trailing backslash adds an empty
                    ' segment, so "C:\a\" counts as 3.
                    _depth = _Path.Split("\"c).Length
                    If _depth < LowestDepth Then
                        LowestDepth = _depth
                    End If
                    _depth = _depth - LowestDepth

                End If
            End If
            Return _depth
        End Get
    End Property

    Public ReadOnly Property IconMargin As Thickness
        Get
            ' Indents 20 units per depth level, so depth 2 gives a left margin of 40. CDbl
            ' converts Depth's value to Double.
            Return New Thickness(CDbl(Depth * 20), 0, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Returns 30 for directories and files alike.
    ''' </summary>
    Public ReadOnly Property IconWidth As Integer
        Get
            Dim width As Integer
            If isDirectory Then
                width = 30
            Else
                width = 30
            End If
            Return width
        End Get
    End Property

    'Helps to specify the path, used to put together File Paths.
    Public Property Path As String
        Get
            Return _Path
        End Get
        Set(value As String)
            _Path = value
        End Set
    End Property

    'Specifies what question view should be displayed
    Public Property QuestionView As eQuestionView
        Get
            Return _QuestionView
        End Get
        Set(value As eQuestionView)
            _QuestionView = value
        End Set
    End Property

    'Represents if the file selected is a directory or a file.
    Public Property isDirectory As Boolean
        Get
            Return _IsDirectory
        End Get
        Set(value As Boolean)
            _IsDirectory = value
        End Set
    End Property

    Public Property isNone As Boolean
        Get
            Return _bIsNone
        End Get
        Set(value As Boolean)
            _bIsNone = value
        End Set
    End Property

    ''' <summary>
    ''' Raises PropertyChanged with the given property name. None of this class's setters call it,
    ''' so bound views refresh only when some caller invokes it.
    ''' </summary>
    Public Sub NotifyPropertyChanged(info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
End Class
End Namespace
