Imports System.Xml
Imports Ionic.Zip
Imports Turning.TTSessionLibrary
Imports System.IO
Imports System.Security.Cryptography
Imports Lorvonia.Repository
Imports TTUI

Public Class MivoRia

    'This event is fired when the Save button has been clicked.
    Public Event SaveClicked()

    'This event is fired when a standard is added to the question 
    Public Event StandardAdded()

    'This event is fired when the last standard is removed 
    Public Event AllStandardsRemoved(ByVal NoStandards As ArrayList)

#Region "Private Member Variables"

    ''' <summary>
    ''' Built lazily in InitializeForm. Index 0 is the category icon and index 1 is the standard
    ''' icon, and the rest of the code tells categories from standards by a node's ImageIndex.
    ''' </summary>
    Private imgStandards As ImageList = Nothing
    Private m_bFirstActivation As Boolean = True
    ''' <summary>
    ''' Holds TypeLevel objects in the same order as the items of cboTopic.
    ''' cboTopic_SelectedIndexChanged indexes it by cboTopic.SelectedIndex, so the two must be
    ''' filled together.
    ''' </summary>
    Private oStateTypes As ArrayList    'Collection of topic names
    ''' <summary>
    ''' Holds file paths in step with the items of cboSubject. cboSubject_SelectedIndexChanged loads
    ''' the path at the selected index.
    ''' </summary>
    Private sStateFiles As ArrayList    'Collection of files
    ''' <summary>
    ''' Holds GradeLevel objects in step with the items of cboGrade. cboGrade_SelectedIndexChanged
    ''' reads the entry at the selected index to build the tree.
    ''' </summary>
    Private oGrades As ArrayList        'Collection of GradeLevels
    ''' <summary>
    ''' Stays True while cboState_SelectedIndexChanged refills cboTopic, so that cboTopic's own
    ''' handler ignores the index changes caused by clearing and adding items. It is reset before
    ''' the default topic is chosen, so that choice does cascade.
    ''' </summary>
    Private bStartTopic As Boolean = False
    ''' <summary>
    ''' The same guard for cboSubject. Both the topic handler and the subject handler set it while
    ''' they rebuild combos, and the subject handler then ignores any re-entrant change.
    ''' </summary>
    Private bStartSubject As Boolean = False
    ''' <summary>
    ''' Marks unsaved edits to the custom tree. PromptSaveCustomStandard offers a save only when
    ''' this is True and currentFile is not empty.
    ''' </summary>
    Private bModified As Boolean = False
    ''' <summary>
    ''' Name of the custom list shown in the tree, in the same form as the entries of cboFiles. An
    ''' empty value means no list is loaded, and no save is offered.
    ''' </summary>
    Private currentFile As String = ""
    ''' <summary>
    ''' Nothing means no node is under the mouse.
    ''' </summary>
    Private oldNode As TreeNode = Nothing
    ''' <summary>
    ''' Chooses whether additions and removals apply to m_oQuestionList (True) or to m_oQuestion
    ''' (False).
    ''' </summary>
    Private m_bMultipleSelected As Boolean = False
    ''' <summary>
    ''' Single target question set by QuestionSelected. When both it and m_oQuestionList are
    ''' Nothing, the add and remove handlers return without doing anything.
    ''' </summary>
    Private m_oQuestion As TTQuestion
    ''' <summary>
    ''' Target questions set by MultipleQuestionsSelected. QuestionSelected resets it to Nothing.
    ''' </summary>
    Private m_oQuestionList As List(Of TTQuestion)
    ' Encryption key and IV: placeholders, set them to the values the standards files were encrypted with
    Private ReadOnly bKey() As Byte = {0, 0, 0, 0, 0, 0, 0, 0}
    Private ReadOnly bIV() As Byte = {0, 0, 0, 0, 0, 0, 0, 0}
    ''' <summary>
    ''' Used by RecurseStandardTree to decrypt the text and id of topics marked linkable. When
    ''' decryption throws, the raw value is used instead.
    ''' </summary>
    Private DES As New DESEncryption(bKey, bIV)
#End Region

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' One topic title, together with every built-in file of the chosen state whose title text
    ''' equals it. Several files can share one topic.
    ''' </summary>
    Private Class TypeLevel
        Public sName As String
        Public oFiles As ArrayList
    End Class

    ''' <summary>
    ''' A grade's display text in the form "code - text", paired with the enclosing standard element
    ''' rather than the grade element itself. RecurseStandardTree therefore walks the whole standard
    ''' for that grade.
    ''' </summary>
    Public Class GradeLevel
        Public sGL As String
        Public oNode As XmlNode
    End Class

#Region "Control event handlers"

    Private Sub MivoRia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs on every Load, so the combos and the tree reflect the folders' contents at that
        ' time.
        InitializeForm()

    End Sub

    Private Sub btnAddRemoveStandards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRemoveStandards.Click
        ' Shown modally. InitializeForm then runs only after the dialog has closed, rebuilding the
        ' file and state combos from the folders.
        Dim frmStan As frmStandardsSelection = New frmStandardsSelection
        frmStan.ShowDialog(Me)
        frmStan = Nothing

        InitializeForm()
    End Sub

    Private Sub tabStandardType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabStandardType.SelectedIndexChanged


        ' Tab 0 shows built-in standards and tab 1 shows custom lists. Leaving the custom tab
        ' first offers to save its edits, because the tree control is shared and is about to be
        ' replaced.
        If Me.tabStandardType.SelectedIndex = 0 Then
            'built in
            Me.PromptSaveCustomStandard()
            ' The editing buttons are hidden and the context menu is removed, so the built-in tree
            ' cannot be renamed or changed.
            btnAddCategory.Visible = False
            btnEdit.Visible = False
            btnAddStandard.Visible = False
            btnRemove.Visible = False

            treStandards.ContextMenu = Nothing
            lblDisplay.Text = ""

            ' Calls the grade handler directly to rebuild the built-in tree in the shared control,
            ' even though the grade selection has not changed.
            cboGrade_SelectedIndexChanged(Me.cboGrade, New EventArgs)
            ' With no state chosen, the grade handler returns early and would leave the custom
            ' list in the tree, so the tree is cleared here.
            If cboState.SelectedItem = "" Then
                treStandards.Nodes.Clear()
            End If

        Else
            btnAddCategory.Visible = True
            btnEdit.Visible = True
            btnAddStandard.Visible = True
            btnRemove.Visible = True
            treStandards.ContextMenu = cmnuTree
            'custom
            Me.cboFiles_SelectedIndexChanged(Me.cboFiles, New EventArgs)
        End If
    End Sub

    Private Sub cboState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged

        ' When nothing is selected, SelectedItem is Nothing, and VB's string comparison treats
        ' Nothing as equal to "". The handler therefore does nothing without a selection.
        If Not cboState.SelectedItem = "" Then
            Dim bStateError As Boolean = False
            Dim iTopicIndex As Integer
            ' Remembered in a global so that InitializeForm can select the same state again later.
            g_DefaultStandardState = CStr(cboState.SelectedItem)
            Me.bStartTopic = True

            Dim colStandardsFiles() As String
            ' Every file in the standards folder is listed. A file belongs to the chosen state
            ' when the first two characters of its name equal the first two characters of the
            ' combo item. For example, the item "AB - ..." matches a file whose name begins with
            ' "AB".
            colStandardsFiles = System.IO.Directory.GetFiles(g_StandardsPath)
            Dim i As Integer = 0
            Dim oDoc As New XmlDocument
            ' With no resolver, Load does not fetch external DTDs or entities named in the
            ' standards files.
            oDoc.XmlResolver = Nothing
            cboTopic.BeginUpdate()
            cboTopic.Items.Clear()

            Me.oStateTypes = New ArrayList
            ' Each matching file is parsed, and its title text becomes a topic. Files with the
            ' same title are grouped into one TypeLevel, and a new title is added both to
            ' oStateTypes and to cboTopic, which keeps the two lists in the same order.
            For i = 0 To colStandardsFiles.Length - 1
                If cboState.SelectedItem.ToString().Substring(0, 2) = colStandardsFiles(i).Substring(colStandardsFiles(i).LastIndexOfAny("\/".ToCharArray) + 1, 2) Then
                    Try
                        oDoc.Load(colStandardsFiles(i))
                        Dim sTopic As String = ExtractType(oDoc.DocumentElement)
                        Dim j As Integer = 0
                        Dim bFound As Boolean = False
                        Dim oTopic As TypeLevel
                        If sTopic <> "" Then
                            For j = 0 To oStateTypes.Count - 1
                                oTopic = CType(oStateTypes(j), TypeLevel)
                                If sTopic = oTopic.sName Then
                                    oTopic.oFiles.Add(colStandardsFiles(i))
                                    oStateTypes(j) = oTopic
                                    bFound = True
                                    Exit For
                                End If
                            Next
                            If Not bFound Then
                                oTopic = New TypeLevel
                                oTopic.oFiles = New ArrayList
                                oTopic.oFiles.Add(colStandardsFiles(i))
                                oTopic.sName = sTopic
                                oStateTypes.Add(oTopic)
                                cboTopic.Items.Add(sTopic)
                            End If
                        End If

                    Catch ex As Exception
                        ' A file that fails to load or parse does not stop the loop. One message
                        ' is shown after all the files have been tried.
                        bStateError = True
                    End Try
                End If
            Next
            cboTopic.EndUpdate()
            If bStateError Then TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InvalidStandard, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            ' Reset before the default topic is selected, so that the assignment below fires
            ' cboTopic_SelectedIndexChanged and fills the subjects.
            Me.bStartTopic = False
            ' Restores the remembered topic when it is still listed and otherwise falls back to
            ' the first topic. The empty Catch absorbs the error that setting SelectedIndex to 0
            ' raises when no topic was found.
            Try
                If (g_DefaultStandardTopic IsNot Nothing) AndAlso (g_DefaultStandardTopic <> "") Then
                    iTopicIndex = cboTopic.Items.IndexOf(g_DefaultStandardTopic)
                    If iTopicIndex <> -1 Then
                        cboTopic.SelectedIndex = iTopicIndex
                    Else
                        cboTopic.SelectedIndex = 0
                    End If
                Else
                    cboTopic.SelectedIndex = 0
                End If
            Catch ex As Exception

            End Try
            Application.DoEvents()
        End If
    End Sub

    Private Sub cboTopic_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTopic.SelectedIndexChanged

        ' Skipped while the state handler is still refilling cboTopic, and also when nothing is
        ' selected.
        If (Me.bStartTopic = False) AndAlso (Not (cboTopic.SelectedItem = "")) Then
            g_DefaultStandardTopic = CStr(cboTopic.SelectedItem)

            Me.bStartSubject = True
            Dim i As Integer = 0
            Dim oDoc As New XmlDocument
            oDoc.XmlResolver = Nothing


            cboSubject.BeginUpdate()
            cboSubject.Items.Clear()
            Me.sStateFiles = New ArrayList
            ' Relies on oStateTypes and cboTopic being in the same order. The selected index picks
            ' the TypeLevel whose files supply the subjects.
            If Me.oStateTypes.Count > Me.cboTopic.SelectedIndex Then
                Dim oTopic As TypeLevel
                oTopic = CType(oStateTypes(Me.cboTopic.SelectedIndex), TypeLevel)
                For i = 0 To oTopic.oFiles.Count - 1
                    If IO.File.Exists(CStr(oTopic.oFiles(i))) Then
                        oDoc.Load(oTopic.oFiles(i))
                        ' The subject label joins "code - subject text" and the year text with a
                        ' space. For example, a subject code "MA", subject text "Math" and year
                        ' "2010" give "MA - Math 2010".
                        Dim sSubject As String = ExtractSubject(oDoc.DocumentElement) & " " & ExtractYear(oDoc.DocumentElement)
                        If sSubject <> "" Then
                            ' The file path and the label are added together, so sStateFiles stays
                            ' in step with cboSubject.
                            Me.sStateFiles.Add(oTopic.oFiles(i))
                            cboSubject.Items.Add(sSubject)
                        End If
                    End If
                Next
            End If
            cboSubject.EndUpdate()
            Me.bStartSubject = False
            Try

                ' Same fallback as for topics: the remembered subject when it is still listed,
                ' otherwise the first item. Errors from an empty combo are absorbed.
                If (g_DefaultStandardSubject IsNot Nothing) AndAlso (g_DefaultStandardSubject <> "") Then

                    i = cboSubject.Items.IndexOf(g_DefaultStandardSubject)
                    If i <> -1 Then
                        cboSubject.SelectedIndex = i
                    Else
                        cboSubject.SelectedIndex = 0
                    End If
                Else
                    cboSubject.SelectedIndex = 0
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub cboSubject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubject.SelectedIndexChanged

        ' The flag also blocks re-entry while this handler fills cboGrade.
        If (Not Me.bStartSubject) And (Not (cboSubject.SelectedItem = "")) Then
            g_DefaultStandardSubject = CStr(cboSubject.SelectedItem)
            Me.bStartSubject = True
            Dim oDoc As New XmlDocument
            oDoc.XmlResolver = Nothing
            ' The path at the selected subject index is the file this subject came from, because
            ' the two lists were filled together.
            If IO.File.Exists(CStr(Me.sStateFiles(cboSubject.SelectedIndex))) Then
                oDoc.Load(Me.sStateFiles(cboSubject.SelectedIndex))
                Me.oGrades = New ArrayList
                ' ExtractGrades appends to the oGrades field itself. The new list is assigned
                ' first, so the same list is both the field and the argument.
                Me.ExtractGrades(oDoc.DocumentElement, Me.oGrades)
                cboGrade.BeginUpdate()
                cboGrade.Items.Clear()
                Dim oGL As GradeLevel
                Dim i As Integer
                For i = 0 To oGrades.Count - 1
                    oGL = CType(oGrades(i), GradeLevel)
                    cboGrade.Items.Add(oGL.sGL)
                Next
                cboGrade.EndUpdate()
                Try
                    ' Selecting a grade fires cboGrade_SelectedIndexChanged, which builds the
                    ' tree. Restoring the remembered grade therefore finishes the whole
                    ' state-to-tree cascade.
                    If (g_DefaultStandardGrade IsNot Nothing) AndAlso (g_DefaultStandardGrade <> "") Then
                        i = cboGrade.Items.IndexOf(g_DefaultStandardGrade)
                        If i <> -1 Then
                            cboGrade.SelectedIndex = i
                        Else
                            cboGrade.SelectedIndex = 0
                        End If
                    Else
                        cboGrade.SelectedIndex = 0
                    End If
                Catch ex As Exception

                End Try
            End If
            Me.bStartSubject = False
        End If


    End Sub

    Private Sub cboGrade_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGrade.SelectedIndexChanged

        ' Returns early when there is no usable selection or no GradeLevel is stored at the
        ' selected index.
        If cboGrade.SelectedItem = "" Then Return
        If oGrades.Count < cboGrade.SelectedIndex Then Return
        If oGrades(cboGrade.SelectedIndex) Is Nothing Then Return

        ' Remembers the grade before rebuilding, so the cascade can restore it the next time.
        g_DefaultStandardGrade = cboGrade.SelectedItem
        Standards.WriteStandardsXML()
        Application.DoEvents()
        Me.treStandards.BeginUpdate()
        treStandards.Nodes.Clear()
        Application.DoEvents()
        ' The root node is labelled with the grade text. RecurseStandardTree hangs every topic of
        ' the matching standard element beneath it.
        Dim parentNode As TreeNode = treStandards.Nodes.Add(cboGrade.SelectedItem)
        Dim oGL As GradeLevel = CType(Me.oGrades(cboGrade.SelectedIndex), GradeLevel)
        RecurseStandardTree(parentNode, oGL.oNode)
        treStandards.EndUpdate()


    End Sub

    Private Sub treStandards_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treStandards.BeforeSelect, treStandards.BeforeSelect

        ' Nodes with image 0, or with no image (-1), are labelled as categories, and all others as
        ' standards.
        lblDisplay.Text = IIf(e.Node.ImageIndex <= 0, My.Resources.Localization.CategoryColon, My.Resources.Localization.StandardColon) & "  " & e.Node.Text

    End Sub

    ''' <summary>
    ''' Also handles the context menu's Add item, so both actions add the selected node through the
    ''' same path.
    ''' </summary>
    Private Sub treStandards_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treStandards.DoubleClick, menuAdd.Click
        ' Add the selected treeview node to the question's standards list

        If m_oQuestion Is Nothing AndAlso m_oQuestionList Is Nothing Then Return

        AddToStandardsList(treStandards.SelectedNode)

    End Sub

    ''' <summary>
    ''' Dropping list view items onto the tree is the drag form of removing them from the question.
    ''' </summary>
    Private Sub treStandards_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treStandards.DragDrop
        ' A standard dragged from the list back onto the tree is removed from the question.
        If (e.Data.GetDataPresent(GetType(ListViewItem)) AndAlso _
            lstvStandards.SelectedItems.Count > 0) Then
            RemoveSelectedStandards()
        End If

    End Sub

    Private Sub treStandards_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles treStandards.DragEnter
        ' Only list view items are accepted, so tree nodes dragged within the tree get no drop
        ' effect.
        If e.Data.GetDataPresent(GetType(ListViewItem)) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    Private Sub treStandards_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles treStandards.ItemDrag
        ' Starts a drag of the node. The list view's DragEnter decides whether the node may be
        ' dropped there.
        treStandards.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub lstvStandards_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvStandards.DoubleClick
        If lstvStandards.SelectedItems.Count > 0 Then

            RemoveSelectedStandards()
        End If
    End Sub

    Private Sub lstvStandards_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstvStandards.ItemDrag
        lstvStandards.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub lstvStandards_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvStandards.DragEnter
        'Drag drop from the various treeviews that show standards
        If e.Data.GetDataPresent(GetType(TreeNode)) Then
            Dim treNode As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
            ' Accepts only nodes with the standard image whose text is not the localized
            ' "Standards" label. AddToStandardsList applies the same test.
            If treNode.ImageIndex = 1 And treNode.Text <> My.Resources.Localization.Standards Then       'Standard
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub lstvStandards_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstvStandards.DragDrop
        If e.Data.GetDataPresent(GetType(TreeNode)) Then
            Dim treNode As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
            ' AddToStandardsList checks the node again and ignores duplicates, so a dropped
            ' standard already in the list is not added twice.
            AddToStandardsList(treNode)
        End If
    End Sub

    Private Sub lstvStandards_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstvStandards.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' With no target question, the key is ignored and the list is left as it is.
            If m_oQuestion Is Nothing AndAlso m_oQuestionList Is Nothing Then Return
            If lstvStandards.SelectedItems.Count > 0 Then
                RemoveSelectedStandards()
            End If
        End If
    End Sub

    Private Sub treStandards_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treStandards.KeyDown
        ' Deleting from the tree is allowed only on the custom tab. The root node, which has no
        ' parent, is never removed here. A leaf is removed at once, and a node with descendants
        ' needs confirmation. The empty Catch covers the case where no node is selected.
        If Me.tabStandardType.SelectedIndex = 1 Then
            If e.KeyCode = Keys.Delete Then
                Try
                    If (treStandards.SelectedNode.Parent IsNot Nothing) Then
                        If treStandards.SelectedNode.GetNodeCount(True) = 0 Then
                            treStandards.BeginUpdate()
                            treStandards.SelectedNode.Remove()
                            treStandards.EndUpdate()
                            ' Any removal marks the list as unsaved, so the user is asked to save
                            ' it later.
                            bModified = True
                        Else
                            If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeletePrompt, MsgBoxStyle.OkCancel, My.Resources.Localization.Standards, Nothing, My.Resources.Localization.Delete) = DialogResult.OK Then
                                treStandards.BeginUpdate()
                                treStandards.SelectedNode.Remove()
                                treStandards.EndUpdate()
                                bModified = True
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
                lstvStandards.Refresh()
            End If
        End If
    End Sub

    Private Sub treStandards_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treStandards.MouseDown
        ' A right click first selects the node under the cursor, so the menu acts on that node.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            treStandards.SelectedNode = treStandards.GetNodeAt(e.X, e.Y)
            If treStandards.SelectedNode IsNot Nothing Then
                Me.menuEdit.Enabled = True
                Me.menuRemove.Enabled = True
                Me.menuNew.Enabled = True
                ' Category nodes offer New, Category and Standard for adding children. Other nodes
                ' offer Add, which attaches them to the question.
                If treStandards.SelectedNode.Tag = "category" Then
                    Me.menuAdd.Visible = False
                    Me.menuNew.Visible = True
                    Me.menuCategory.Visible = True
                    Me.menuStandard.Visible = True
                Else
                    Me.menuAdd.Visible = True
                    Me.menuNew.Visible = False
                    Me.menuCategory.Visible = False
                    Me.menuStandard.Visible = False
                End If
            Else
                ' These stay disabled until a node is right-clicked or a list is next loaded.
                Me.menuEdit.Enabled = False
                Me.menuRemove.Enabled = False
                Me.menuNew.Enabled = False
            End If
        End If
    End Sub

    Private Sub treStandards_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treStandards.MouseMove

        Dim oTN As TreeNode
        ' The tooltip is reactivated on every move, and is set again only when the hovered node
        ' changes.
        If tipStandards IsNot Nothing Then tipStandards.Active = True
        oTN = treStandards.GetNodeAt(e.X, e.Y)
        If oTN IsNot Nothing Then
            ' The tooltip is reset only when the hovered node differs from the last one, not on
            ' every mouse move.
            If oTN IsNot oldNode Then
                oldNode = oTN
                If tipStandards IsNot Nothing Then
                    If tipStandards.Active Then tipStandards.Active = False
                    If oTN.Text <> Nothing Then
                        ' Texts longer than 75 characters are wrapped into lines by SplitToolTip.
                        If oTN.Text.Length > 75 Then
                            tipStandards.SetToolTip(treStandards, SplitToolTip(oTN.Text))
                        Else
                            tipStandards.SetToolTip(treStandards, oTN.Text)
                        End If
                    End If
                    tipStandards.Active = True
                End If
            End If
        Else
            ' Moving off all nodes clears the text and forgets the last node, so moving back onto
            ' the same node shows its tooltip again.
            tipStandards.SetToolTip(treStandards, "")
            oldNode = Nothing
        End If

    End Sub

    Private Sub cboFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFiles.SelectedIndexChanged

        If cboFiles.SelectedItem IsNot Nothing Then
            ' Offers to save the previous list before the tree is replaced, because the tree holds
            ' the only copy of those edits.
            Me.PromptSaveCustomStandard()

            If cboFiles.SelectedItem IsNot Nothing Then
                treStandards.BeginUpdate()
                treStandards.Nodes.Clear()
                Me.LoadTreeViewFromXmlFile(g_CustomStandardsPath & "\\" & CType(cboFiles.SelectedItem, String), treStandards)
                EnableFormButtonsAndMenuItems(True)
                treStandards.EndUpdate()
                ' A freshly loaded tree has no unsaved edits.
                Me.bModified = False
            End If

            ' The previous name is kept so that a corrupt-file message is not shown again for the
            ' same file.
            Dim sPrevFile As String = Me.currentFile
            Me.currentFile = CType(cboFiles.SelectedItem, String)

            Try
                ' LoadTreeViewFromXmlFile absorbs its own errors. An unreadable file therefore
                ' leaves the tree without nodes, and this line throws, which is how a bad file is
                ' detected. The message is shown only when the combo has a window handle and the
                ' file differs from the one shown before.
                treStandards.SelectedNode = treStandards.Nodes(0)
            Catch ex As Exception
                If cboFiles.IsHandleCreated AndAlso sPrevFile <> CStr(cboFiles.SelectedItem) Then
                    Lorvonia.Repository.Repository.DisplayCorruptedFileMessage(g_CustomStandardsPath & "\\" & CType(cboFiles.SelectedItem, String))
                End If
                EnableFormButtonsAndMenuItems(False)
                Me.lblDisplay.Text = ""
            End Try

        Else
            ' With no list selected, the tree, the editing controls and currentFile are all reset.
            treStandards.Nodes.Clear()
            EnableFormButtonsAndMenuItems(False)
            lblDisplay.Text = ""
            currentFile = ""
        End If
        treStandards.Refresh()

    End Sub

    Private Sub btnNewFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewFile.Click
        ' Unsaved edits to the current list are offered for saving before the new list replaces
        ' the tree.
        If cboFiles.Items.Count > 0 Then Me.PromptSaveCustomStandard()

        Dim newListName As String = TTUI.TTInputBox.ShowForm(My.Resources.Localization.NewStandardsList, My.Resources.Localization.EnterStandardListName, "", False, Me.ParentForm, Nothing, My.Resources.Localization.Save, Nothing, 100)

        ' A blank name, or a cancelled input box, ends the command with no change.
        If Trim(newListName) = "" Then
            Return
        Else
            newListName = Trim(newListName)
        End If
        ' HasInvalidChars shows its own message. The user is asked again until a valid name is
        ' typed or the input is blank.
        While Me.HasInvalidChars(newListName)
            newListName = TTUI.TTInputBox.ShowForm(My.Resources.Localization.NewStandardsList, My.Resources.Localization.EnterStandardListName, "", False, Me.ParentForm, Nothing, My.Resources.Localization.Save, Nothing, 100)
            If Trim(newListName) = "" Then
                Return
            End If
        End While

        If newListName.Equals("") Then Return

        Dim i As Integer
        Dim sFiles() As String

        ' For an existing name, Yes overwrites it with a new empty list. Any other answer leaves
        ' the file and the combo unchanged.
        If File.Exists(g_CustomStandardsPath + "\" + newListName + ".tps") Then
            If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FilenameExists, MsgBoxStyle.YesNoCancel, My.Resources.Localization.Standards, Nothing, "OK") = DialogResult.Yes Then
                bModified = False
                Dim tempNode As TreeNode
                cboFiles.BeginUpdate()
                cboFiles.Items.Clear()
                If System.IO.File.Exists(g_CustomStandardsPath + "\" + newListName + ".tps") Then
                    File.Delete(g_CustomStandardsPath + "\" + newListName + ".tps")
                End If
                ' The folder is listed after the old file is deleted and before WriteToXml creates
                ' the new one, so the new file does not appear twice. It is added separately just
                ' below.
                sFiles = System.IO.Directory.GetFiles(g_CustomStandardsPath)
                treStandards.BeginUpdate()
                treStandards.Nodes.Clear()
                ' A new list holds one root category named after the list. WriteToXml saves only
                ' this first root.
                tempNode = treStandards.Nodes.Add(newListName)
                tempNode.Tag = "category"
                tempNode.ImageIndex = 0
                tempNode.SelectedImageIndex = 0
                treStandards.EndUpdate()
                cboFiles.Items.Add(newListName + ".tps")
                WriteToXml(treStandards, g_CustomStandardsPath, newListName)
                For i = 0 To sFiles.Length - 1
                    If sFiles(i).IndexOf(".tps") >= 0 Then
                        cboFiles.Items.Add(sFiles(i).Substring(g_CustomStandardsPath.Length))
                    End If
                Next
                If cboFiles.Items.Count > 0 Then
                    bModified = False
                    ' Selecting index 0 picks the new list and fires
                    ' cboFiles_SelectedIndexChanged, which reloads it from disk. bModified is
                    ' cleared just before, so no save is offered there.
                    cboFiles.SelectedIndex = 0
                    SetCustomButtons(True)
                Else
                    SetCustomButtons(False)
                End If
                cboFiles.EndUpdate()
                cboFiles.Refresh()
                ' The new list is left marked as modified, so switching away offers to save it
                ' again.
                bModified = True
            End If
        Else

            cboFiles.BeginUpdate()
            cboFiles.Items.Clear()
            Dim sfiles2() As String
            ' As in the overwrite branch, the folder is read before WriteToXml runs, so the new
            ' file is listed once.
            sfiles2 = System.IO.Directory.GetFiles(g_CustomStandardsPath)
            treStandards.BeginUpdate()
            treStandards.Nodes.Clear()
            Dim newTN As TreeNode = treStandards.Nodes.Add(newListName)
            newTN.Tag = "category"
            newTN.ImageIndex = 0
            newTN.SelectedImageIndex = 0
            treStandards.EndUpdate()
            WriteToXml(treStandards, g_CustomStandardsPath, newListName)
            ' WriteToXml takes its file name ByRef and has already appended ".tps" to newListName, so
            ' the last four characters are dropped to show the bare name. For example, "Unit 3"
            ' becomes "Unit 3.tps" and the node shows "Unit 3".
            If Not newTN Is Nothing Then
                newTN.Text = newListName.Substring(0, newListName.Length - 4)
                newTN.ToolTipText = newListName.Substring(0, newListName.Length - 4)
            End If

            ' By this point newListName already ends in ".tps" because WriteToXml changed it.
            cboFiles.Items.Add(newListName)
            For i = 0 To sfiles2.Length - 1
                If sfiles2(i).IndexOf(".tps") >= 0 Then
                    cboFiles.Items.Add(sfiles2(i).Substring(g_CustomStandardsPath.Length))
                End If
            Next
            If cboFiles.Items.Count > 0 Then
                bModified = False
                ' The new list was added first, so index 0 selects it and its tree is loaded from
                ' the file just written.
                cboFiles.SelectedIndex = 0
                SetCustomButtons(True)


            Else
                SetCustomButtons(False)
            End If
            cboFiles.EndUpdate()
            cboFiles.Refresh()
        End If

    End Sub

    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        Dim dlg As New OpenFileDialog

        dlg.Title = My.Resources.Localization.ImportStandard
        dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        dlg.Filter = My.Resources.Localization.StandardsLists & " (*.tps)|*.tps"
        dlg.FilterIndex = 1
        dlg.RestoreDirectory = True
        dlg.CheckFileExists = True

        If dlg.ShowDialog() = DialogResult.OK Then
            Dim sFileName As String = dlg.FileName
            ' Splits the chosen path into the folder, including its trailing separator, and the
            ' bare file name.
            Dim sNewPath As String = sFileName.Substring(0, sFileName.LastIndexOfAny("\/".ToCharArray) + 1)
            sFileName = sFileName.Substring(sFileName.LastIndexOfAny("\/".ToCharArray) + 1)

            ' Only .tps files from outside the custom folder are imported. An existing list of the
            ' same name is overwritten only after Yes.
            If Not sNewPath.Equals(g_CustomStandardsPath) And sFileName.IndexOf(".tps") >= 0 Then
                If File.Exists(g_CustomStandardsPath & "\" & sFileName) Then
                    If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FilenameExists, MsgBoxStyle.YesNoCancel, My.Resources.Localization.Standards, Nothing, "OK") = DialogResult.Yes Then
                        If sNewPath + sFileName <> g_CustomStandardsPath + "\" + sFileName Then
                            File.Copy(sNewPath + sFileName, g_CustomStandardsPath + "\" + sFileName, True)
                        End If
                    End If
                Else
                    File.Copy(sNewPath + sFileName, g_CustomStandardsPath + "\" + sFileName, True)
                End If

                ' The combo is rebuilt from the folder, so it includes the copied file.
                cboFiles.BeginUpdate()
                cboFiles.Items.Clear()
                Dim sFiles() As String
                sFiles = System.IO.Directory.GetFiles(g_CustomStandardsPath)
                Dim i As Integer
                For i = 0 To sFiles.Length - 1
                    If sFiles(i).IndexOf(".tps") >= 0 Then
                        cboFiles.Items.Add(sFiles(i).Substring(g_CustomStandardsPath.Length))
                    End If
                Next
                If cboFiles.Items.Count > 0 Then
                    ' Selects the imported list by its file name, and currentFile follows the
                    ' selection.
                    cboFiles.SelectedIndex = cboFiles.FindStringExact(sFileName)
                    currentFile = CType(cboFiles.SelectedItem, String)
                    SetCustomButtons(True)
                Else
                    SetCustomButtons(False)
                End If
                cboFiles.EndUpdate()
                ' Called explicitly so the tree is reloaded even when the selected index did not
                ' change, for example when the imported file replaced the list already selected.
                cboFiles_SelectedIndexChanged(cboFiles, New EventArgs)
            End If
        End If

    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If cboFiles.Items.Count = 0 Or cboFiles.SelectedItem Is Nothing Then Return
        ' Offering to save first lets the exported copy include the current edits.
        Me.PromptSaveCustomStandard()

        Dim dlg As New SaveFileDialog
        With dlg
            .Title = My.Resources.Localization.ExportStandards
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            .Filter = My.Resources.Localization.StandardsLists & " (*.tps)|*.tps"
            .FilterIndex = 1
            If .ShowDialog = DialogResult.OK Then
                Dim sFileName As String = .FileName

                ' Copies the saved file of the current list and overwrites the target. Nothing is
                ' copied when the target is the list's own file.
                If File.Exists(g_CustomStandardsPath + "\" + currentFile) And sFileName <> g_CustomStandardsPath + "\" + currentFile Then
                    File.Copy(g_CustomStandardsPath + "\" + currentFile, sFileName, True)
                End If
            End If
        End With
    End Sub

    Private Sub btnDeleteFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteFile.Click

        If cboFiles.Items.Count = 0 Then Return
        If Not cboFiles.SelectedItem Is Nothing Then
            If Not cboFiles.SelectedItem.Equals("") Then
                If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeleteListPrompt, MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteStandards, Nothing, My.Resources.Localization.Delete) = DialogResult.OK Then
                    ' Cleared before deleting, so the removed list's edits are never offered for
                    ' saving.
                    bModified = False
                    If File.Exists(g_CustomStandardsPath & "\" & CType(cboFiles.SelectedItem, String)) Then
                        Try
                            File.Delete(g_CustomStandardsPath & "\" & CType(cboFiles.SelectedItem, String))
                        Catch ex As Exception
                            ' When the delete fails, the system message is shown and the combo is
                            ' left unchanged.
                            TTUI.TTMsgBox.ShowForm(ex.Message, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
                            Return
                        End Try

                        cboFiles.Items.Remove(cboFiles.SelectedItem)
                        treStandards.Nodes.Clear()

                        If cboFiles.Items.Count > 0 Then
                            ' Selecting the first remaining list fires
                            ' cboFiles_SelectedIndexChanged, which loads its tree.
                            cboFiles.SelectedIndex = 0
                            currentFile = CType(cboFiles.SelectedItem, String)
                            SetCustomButtons(True)

                        Else
                            SetCustomButtons(False)
                        End If
                    End If
                    bModified = False
                End If
            End If
        Else
            ' Shown when lists exist but none is selected.
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.MustOneListDelete, MsgBoxStyle.Information, My.Resources.Localization.Standards, Nothing, "OK")
        End If

        If treStandards.Nodes.Count = 0 Then lblDisplay.Text = ""
    End Sub

    ''' <summary>
    ''' Serves both the add-category and the add-standard commands. The menu items reach it through
    ''' PerformClick, so sender is one of the two buttons.
    ''' </summary>
    Private Sub btnAddCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddCategory.Click, btnAddStandard.Click

        If treStandards.SelectedNode Is Nothing Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.MustSelectCategory, MsgBoxStyle.Exclamation, My.Resources.Localization.Standards, Nothing, "OK")
            Return
        End If

        ' Standards are leaves, so a new item can only be added beneath a category.
        If treStandards.SelectedNode IsNot Nothing And treStandards.SelectedNode.Tag.Equals("standard") Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.CategoryMustBeSelected, MsgBoxStyle.OkOnly, My.Resources.Localization.Standards, Nothing, "OK")
            Return
        End If

        Try
            Dim sNewName As String
            If sender Is btnAddCategory Or sender Is menuCategory Then
                sNewName = TTUI.TTInputBox.ShowForm(My.Resources.Localization.AddCategory, My.Resources.Localization.EnterTextCategory, "", False, Me.ParentForm, Nothing, My.Resources.Localization.Save, Nothing, 254)
            Else
                sNewName = TTUI.TTInputBox.ShowForm(My.Resources.Localization.AddStandard, My.Resources.Localization.EnterTextStandard, "", False, Me.ParentForm, Nothing, My.Resources.Localization.Save, Nothing, 254)
            End If

            sNewName = sNewName.Trim
            ' Names must be unique across the whole tree, ignoring case, so a duplicate is refused
            ' before anything is added.
            If CheckContains(sNewName) Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NameExists, MsgBoxStyle.Exclamation, My.Resources.Localization.Standards, Nothing, "OK")
                Return
            End If

            ' An empty name is ignored, and "Standards" in any letter case is refused. That
            ' matches the label the list view drag and add checks reject.
            If Not sNewName.Equals("") And sNewName.ToUpper <> "STANDARDS" Then

                If treStandards.SelectedNode Is Nothing Then treStandards.SelectedNode = treStandards.Nodes(0)

                ' Children are added only under nodes showing the category image.
                If treStandards.SelectedNode.ImageIndex = 0 Then

                    treStandards.BeginUpdate()
                    Dim tn As TreeNode = treStandards.SelectedNode.Nodes.Add(sNewName)

                    If sender Is btnAddCategory Or sender Is menuCategory Then
                        tn.Tag = "category"
                        tn.ImageIndex = 0
                        tn.SelectedImageIndex = 0
                    Else
                        tn.Tag = "standard"
                        tn.ImageIndex = 1
                        tn.SelectedImageIndex = 1
                    End If
                    ' Expands the parents so the new item can be seen.
                    tn.EnsureVisible()

                    bModified = True
                    treStandards.EndUpdate()
                End If
            End If

        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(ex.ToString, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End Try


    End Sub
    Private Sub menuStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuStandard.Click
        btnAddStandard.PerformClick()
    End Sub
    Private Sub menuCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuCategory.Click
        btnAddCategory.PerformClick()
    End Sub
    ''' <summary>
    ''' Mirrors the Delete key on the custom tree. Selecting the root instead deletes the whole list
    ''' file through btnDeleteFile_Click, with that handler's own confirmation.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click, menuRemove.Click
        If cboFiles.Items.Count = 0 Then Return
        Try
            If (treStandards.SelectedNode.Parent IsNot Nothing) Then
                If treStandards.SelectedNode.GetNodeCount(True) = 0 Then
                    treStandards.BeginUpdate()
                    treStandards.SelectedNode.Remove()
                    treStandards.EndUpdate()
                    bModified = True
                Else
                    If TTUI.TTMsgBox.ShowForm(My.Resources.Localization.DeleteCategoryPrompt, MsgBoxStyle.OkCancel, My.Resources.Localization.DeleteCategory, Nothing, My.Resources.Localization.Delete) = DialogResult.OK Then
                        treStandards.BeginUpdate()
                        treStandards.SelectedNode.Remove()
                        treStandards.EndUpdate()
                        bModified = True
                    End If
                End If
            Else
                If treStandards.SelectedNode.Text <> "" Then
                    btnDeleteFile_Click(btnDeleteFile, e)
                End If
            End If
        Catch ex As System.Exception

        End Try
        If treStandards.Nodes.Count = 0 Then lblDisplay.Text = ""
        lstvStandards.Refresh()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click, menuEdit.Click

        'Rename the selected file or category
        If cboFiles.Items.Count = 0 Then Return

        If treStandards.SelectedNode IsNot Nothing Then
            Dim sNewName As String
            ' The prompt text depends on the node's tag, and the input box starts with the current
            ' name.
            If treStandards.SelectedNode.Tag = "category" Then
                sNewName = TTUI.TTInputBox.ShowForm(My.Resources.Localization.EditCategory, My.Resources.Localization.EnterNewTextCategory, treStandards.SelectedNode.Text, False, Me.ParentForm, Nothing, My.Resources.Localization.Save, Nothing, 254)
            Else
                sNewName = TTUI.TTInputBox.ShowForm(My.Resources.Localization.EditStandard, My.Resources.Localization.EnterNewTextStandard, treStandards.SelectedNode.Text, False, Me.ParentForm, Nothing, My.Resources.Localization.Save, Nothing, 254)

            End If


            sNewName = sNewName.Trim
            ' Blank entries and unchanged names are ignored, and only a real rename is checked for
            ' duplicates.
            If Not sNewName.Equals("") And Not sNewName.Equals(treStandards.SelectedNode.Text) Then

                If CheckContains(sNewName) Then
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.NameExists, MsgBoxStyle.Exclamation, My.Resources.Localization.Standards, Nothing, "OK")
                    Return
                End If

                treStandards.SelectedNode.Text = sNewName
                bModified = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the standards of the single question or of every selected question, marks their
    ''' parents dirty, and reports the GUIDs of the questions cleared through AllStandardsRemoved.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Dim k As Integer
        Dim standardGUIDs As New ArrayList()
        ' The event is raised whenever a target exists, even if the GUID list turns out empty.
        If (Not m_oQuestion Is Nothing) Or Not (m_oQuestionList Is Nothing) Then
            If Not m_bMultipleSelected Then
                lstvStandards.Items.Clear()
                If Not m_oQuestion Is Nothing Then
                    m_oQuestion.Standards.Clear()
                    m_oQuestion.Parent.MakeDirty()
                    standardGUIDs.Add(m_oQuestion.GUID)
                End If
            Else
                If Not m_oQuestionList Is Nothing Then
                    lstvStandards.Items.Clear()

                    For k = 0 To m_oQuestionList.Count - 1
                        m_oQuestionList(k).Standards.Clear()
                        m_oQuestionList(k).Parent.MakeDirty()
                        standardGUIDs.Add(m_oQuestionList(k).GUID)
                    Next
                End If
            End If
            RaiseEvent AllStandardsRemoved(standardGUIDs)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Called by the host before the control goes away, so unsaved custom edits can be saved.
    ''' </summary>
    Public Sub Close()
        ' Ask the user to save any modifications to the current Custom standards list
        If cboFiles.Items.Count > 0 Then
            PromptSaveCustomStandard()
        End If
    End Sub

#Region "btnSaveAndClose_Click"
    Private Sub btnSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAndClose.Click

        ' Ask the user to save any modifications to the current Custom standards list
        If cboFiles.Items.Count > 0 Then
            PromptSaveCustomStandard()
        End If
        ' Raised after the save prompt, so the custom list file is already written when the host
        ' handles the event.
        RaiseEvent SaveClicked()
    End Sub
#End Region


#Region "Populate state and custom standards comboboxes"
    Public Sub InitializeForm()

        Dim oStream As New System.IO.MemoryStream

        ' Sizes the single column to the list width. lstvStandards_Resize does the same on later
        ' resizes.
        lstvStandards.Columns(0).Width = lstvStandards.Width - 6

        If imgStandards Is Nothing Then
            imgStandards = New ImageList()

            Dim img As Image = My.Resources.category_16
            imgStandards.Images.Add(img)

            img = My.Resources.standard_16
            imgStandards.Images.Add(img)

            treStandards.ImageList = imgStandards

        End If

        Dim i As Integer = 0
        ' Creating both folders first keeps the GetFiles calls below from failing on a missing
        ' folder.
        If Not System.IO.Directory.Exists(g_StandardsPath) Then System.IO.Directory.CreateDirectory(g_StandardsPath)

        If Not System.IO.Directory.Exists(g_CustomStandardsPath) Then
            System.IO.Directory.CreateDirectory(g_CustomStandardsPath)
        End If


        Dim colStandardsFiles() As String
        'Populate the Custom standards combo box with filenames
        cboFiles.BeginUpdate()

        cboFiles.Items.Clear()
        colStandardsFiles = System.IO.Directory.GetFiles(g_CustomStandardsPath)

        For i = 0 To colStandardsFiles.Length - 1
            If colStandardsFiles(i).IndexOf(".tps") >= 0 Then
                ' Cuts the folder path from each entry, so the combo shows names relative to the
                ' custom folder. The tree code joins them back onto that path.
                cboFiles.Items.Add(colStandardsFiles(i).Substring(g_CustomStandardsPath.Length))
            End If
        Next

        If cboFiles.Items.Count > 0 Then
            ' Setting the index fires cboFiles_SelectedIndexChanged, which loads the first custom
            ' list into the shared tree even on the built-in tab. The tree is cleared again just
            ' below in that case.
            cboFiles.SelectedIndex = 0
            currentFile = CType(cboFiles.SelectedItem, String)
            SetCustomButtons(True)
        Else
            SetCustomButtons(False)
        End If
        cboFiles.EndUpdate()


        If Me.tabStandardType.SelectedIndex = 0 Then
            treStandards.Nodes.Clear()
            lblDisplay.Text = ""
        End If

        ' Rebuilds the state combo. It must run after the custom combo is filled and before the
        ' remembered state is restored.
        InitializeStandards()

        If tabStandardType.SelectedIndex = 0 Then

            btnAddCategory.Visible = False
            btnEdit.Visible = False
            btnAddStandard.Visible = False
            btnRemove.Visible = False
            treStandards.ContextMenu = Nothing

            ' Restoring the remembered state cascades through topic, subject and grade to rebuild
            ' the built-in tree.
            If (g_DefaultStandardState IsNot Nothing) AndAlso (g_DefaultStandardState <> "") Then

                i = cboState.Items.IndexOf(g_DefaultStandardState)
                If i <> -1 Then
                    cboState.SelectedIndex = i
                    Application.DoEvents()
                End If

            End If
        Else
            ' On the custom tab, the selected list is loaded into the tree and the editing
            ' controls are shown again.
            If cboFiles.SelectedItem IsNot Nothing Then
                treStandards.BeginUpdate()
                Me.LoadTreeViewFromXmlFile(g_CustomStandardsPath & "\\" & CType(cboFiles.SelectedItem, String), treStandards)
                treStandards.EndUpdate()
            End If
            treStandards.Refresh()
            btnAddCategory.Visible = True
            btnEdit.Visible = True
            btnAddStandard.Visible = True
            btnRemove.Visible = True
            treStandards.ContextMenu = cmnuTree
        End If
    End Sub

    ''' <summary>
    ''' Covers the file-level buttons, Export and Delete, as well as the editing buttons.
    ''' EnableFormButtonsAndMenuItems covers the context menu items instead.
    ''' </summary>
    Private Sub SetCustomButtons(ByVal enabled As Boolean)
        btnAddCategory.Enabled = enabled
        btnAddStandard.Enabled = enabled
        btnRemove.Enabled = enabled
        btnEdit.Enabled = enabled
        btnExport.Enabled = enabled
        btnDeleteFile.Enabled = enabled
    End Sub

#End Region


    ' This is called when one or more questions have been selected.
    Public Sub MultipleQuestionsSelected(ByVal oList As List(Of TTQuestion))
        'assessment originally opened and content or assessment tree with multiple selected items
        ' Show the standards that all selected questions share.
        m_bMultipleSelected = True

        ' The mode is switched before this check, so a Nothing list keeps the previous
        ' m_oQuestionList while multiple mode stays on.
        If oList Is Nothing Then Return

        Dim itemFound As Boolean = False

        m_oQuestionList = oList

        lstvStandards.BeginUpdate()
        lstvStandards.Items.Clear()
        lstvStandards.EndUpdate()

        lstvStandards.BeginUpdate()
        ' Shows only the standards of the first question that every other question also has. For
        ' example, if A has {X, Y} and B has {Y}, only Y is listed. Standards without a real GUID
        ' are matched by text, and all others by ID.
        For ss As Integer = 0 To oList(0).Standards.Count - 1
            itemFound = True
            ' itemFound is reset for each other question and stays False unless a match is found.
            ' With a single question in the list, the inner loop never runs, so all of its
            ' standards are shown.
            For i As Integer = 1 To oList.Count - 1
                itemFound = False
                For j As Integer = 0 To oList(i).Standards.Count - 1
                    If oList(0).Standards(ss).ID = ShowGUID(Guid.Empty) Or ( _
                        oList(0).Standards(ss).ID = "") Then
                        If oList(0).Standards(ss).Text <> oList(i).Standards(j).Text Then
                            Continue For
                        End If
                        itemFound = True
                        Exit For
                    End If
                    If (oList(0).Standards(ss).ID = _
                        oList(i).Standards(j).ID) Then
                        itemFound = True
                        Exit For
                    End If
                Next
                If Not (itemFound) Then
                    Exit For
                End If
            Next
            If (itemFound) Then
                ' The ID is stored in upper case in the tag, because RemoveSelectedStandards
                ' compares upper-case IDs.
                lstvStandards.Items.Add(oList(0).Standards(ss).Text).Tag = oList(0).Standards(ss).ID.ToUpper
            End If
        Next

        lstvStandards.EndUpdate()

    End Sub
    Public Sub QuestionSelected(ByRef oQuestion As TTQuestion)
        '       Assessment originally opened and content or assessment tree with single item selected
        m_bMultipleSelected = False
        ' Leaving single mode drops the earlier multiple selection, so edits apply only to this
        ' question.
        m_oQuestionList = Nothing
        m_oQuestion = oQuestion

        ' Clear the standards listview and repopulate it with the question's standards.
        lstvStandards.BeginUpdate()
        lstvStandards.Items.Clear()
        lstvStandards.EndUpdate()

        ' The list is emptied even for Nothing. With m_oQuestion then Nothing, the add and remove
        ' handlers do nothing.
        If (oQuestion Is Nothing) Then Exit Sub

        lstvStandards.BeginUpdate()
        For k As Integer = 0 To m_oQuestion.Standards.Count - 1

            lstvStandards.Items.Add(oQuestion.Standards(k).Text).Tag = oQuestion.Standards(k).ID.ToString.ToUpper
        Next
        lstvStandards.EndUpdate()

    End Sub


#Region "InitializeStandards"
    Private Sub InitializeStandards()

        Dim sState As String = ""

        If System.IO.Directory.Exists(g_StandardsPath) Then
            ' Done before the folder is listed below.
            LoadStandardsXML()

            Dim oFiles() As String = System.IO.Directory.GetFiles(g_StandardsPath)
            Dim i As Integer = 0
            Dim oStateCodes As New ArrayList
            Dim sStateCode As String
            For i = 0 To oFiles.Length - 1
                ' State codes are the first two characters of each .xml file name. Duplicates are
                ' dropped and the codes are sorted, then each is shown as "code - name".
                If oFiles(i).Substring(oFiles(i).Length - 3).ToLower = "xml" Then
                    sStateCode = oFiles(i).Substring(oFiles(i).LastIndexOfAny("\/".ToCharArray) + 1, 2)
                    If Not oStateCodes.Contains(sStateCode) Then oStateCodes.Add(sStateCode)
                End If
            Next
            ' The current selection is read before the combo is cleared, so it can be restored
            ' when that state is still present.
            sState = cboState.SelectedItem
            oStateCodes.Sort()
            cboState.BeginUpdate()
            cboState.Items.Clear()
            If oStateCodes.Count = 0 Then
                cboState.Items.Add("")
                cboState.Items.RemoveAt(0)
            End If
            For i = 0 To oStateCodes.Count - 1
                cboState.Items.Add(CStr(oStateCodes(i)) & " - " & StateNameFromAbbrev(oStateCodes(i)))
            Next
            cboState.EndUpdate()
            ' When no states exist, or the previous state is gone, the topic, subject and grade
            ' combos are emptied. Otherwise re-selecting the state fires
            ' cboState_SelectedIndexChanged and rebuilds them.
            If cboState.Items.Count = 0 Then
                ClearStandardsComboboxes()
            ElseIf Not sState = "" AndAlso cboState.Items.Contains(sState) Then
                Try
                    cboState.SelectedItem = sState
                Catch ex As Exception

                End Try
            Else
                ClearStandardsComboboxes()
            End If

        Else
            System.IO.Directory.CreateDirectory(g_StandardsPath)
        End If


    End Sub

    ''' <summary>
    ''' Searches depth-first for elements named "title", ignoring case, and joins their texts in
    ''' document order. For example, titles "A" and "B" give "AB". Elements inside a title are not
    ''' searched further.
    ''' </summary>
    Private Function ExtractType(ByVal oNode As XmlNode) As String
        If oNode.Name.ToUpper = "title".ToUpper Then
            Return oNode.InnerText
        Else
            Dim iNode As XmlNode
            If oNode.HasChildNodes Then
                Dim sTitle As String = ""
                For Each iNode In oNode.ChildNodes
                    sTitle = sTitle & ExtractType(iNode)
                Next
                Return sTitle
            Else
                Return ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns "code - text" for each "subject" element, ignoring case, joined in document order. A
    ''' subject element without a code attribute throws, which the callers do not catch.
    ''' </summary>
    Private Function ExtractSubject(ByVal oNode As XmlNode) As String
        If oNode.Name.ToUpper = "subject".ToUpper Then
            Return oNode.Attributes("code").Value & " - " & oNode.InnerText
        Else
            Dim iNode As XmlNode
            If oNode.HasChildNodes Then
                Dim sSubject As String = ""
                For Each iNode In oNode.ChildNodes
                    sSubject = sSubject & ExtractSubject(iNode)
                Next
                Return sSubject
            Else
                Return ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Same depth-first search for "year" elements. Their texts are joined without separators.
    ''' </summary>
    Public Function ExtractYear(ByVal oNode As XmlNode) As String
        If oNode.Name.ToUpper = "year".ToUpper Then
            Return oNode.InnerText
        Else
            Dim iNode As XmlNode
            If oNode.HasChildNodes Then
                Dim sYear As String = ""
                For Each iNode In oNode.ChildNodes
                    sYear = sYear & ExtractYear(iNode)
                Next
                Return sYear
            Else
                Return ""
            End If
        End If
    End Function
    ''' <summary>
    ''' For each "standard" element, the first "grade" child becomes one GradeLevel, and the
    ''' standard's contents are not searched further. Other elements are searched recursively, so
    ''' grades are listed in document order.
    ''' </summary>
    Private Sub ExtractGrades(ByVal oNode As XmlNode, ByRef oGLs As ArrayList)
        Dim iNode As XmlNode
        If oNode.Name.ToUpper = "standard".ToUpper Then
            If oNode.HasChildNodes Then
                For Each iNode In oNode.ChildNodes
                    If iNode.Name.ToUpper = "grade".ToUpper Then
                        Dim oGL As New GradeLevel
                        oGL.sGL = iNode.Attributes("code").Value & " - " & iNode.InnerText
                        oGL.oNode = oNode
                        ' Appends to the oGrades field rather than to oGLs. The only caller passes
                        ' that same list.
                        oGrades.Add(oGL)
                        Exit For
                    End If
                Next
            End If
        Else
            If oNode.HasChildNodes Then
                For Each iNode In oNode.ChildNodes
                    ExtractGrades(iNode, oGLs)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns each "topic" element into a tree node under the given node. Nested topics become
    ''' children, and other elements are walked through without adding a level.
    ''' </summary>
    Private Sub RecurseStandardTree(ByRef oTreeNode As TreeNode, ByVal oNode As XmlNode)

        Dim iNode As XmlNode
        If oNode.Name.ToUpper = "topic".ToUpper Then   'standard
            Try
                If oNode.HasChildNodes Then
                    Dim ii As Integer = 0
                    Dim tN As New TreeNode
                    For ii = 0 To oNode.ChildNodes.Count - 1
                        ' The label comes from the first child whose name contains "CDATA", the
                        ' #cdata-section node. It is prefixed with the state_num attribute and " -
                        ' " when that attribute exists.
                        If oNode.ChildNodes(ii).Name.ToUpper.IndexOf("CDATA") >= 0 Then
                            Dim sStateNumPrefix As String = ""
                            If Not (oNode.Attributes("state_num") Is Nothing) Then
                                sStateNumPrefix = oNode.Attributes("state_num").Value & " - "
                            Else
                                sStateNumPrefix = ""
                            End If
                            If oNode.Attributes("linkable") IsNot Nothing Then
                                ' Only topics with linkable="Y" in any case have encrypted text.
                                ' When decryption throws, the raw text is shown.
                                If oNode.Attributes("linkable").Value.ToUpper = "Y" Then
                                    Try
                                        tN = oTreeNode.Nodes.Add(sStateNumPrefix & DES.Decrypt(oNode.ChildNodes(ii).InnerText))
                                    Catch ex As Exception
                                        tN = oTreeNode.Nodes.Add(sStateNumPrefix & oNode.ChildNodes(ii).InnerText)
                                    End Try
                                Else
                                    tN = oTreeNode.Nodes.Add(sStateNumPrefix & oNode.ChildNodes(ii).InnerText)
                                End If
                            Else
                                tN = oTreeNode.Nodes.Add(sStateNumPrefix & oNode.ChildNodes(ii).InnerText)
                            End If

                            Exit For
                        End If
                    Next
                    Dim oChild As XmlNode = Nothing
                    ' Recurses into every child with the new node as the parent, so topics nested
                    ' inside this one appear beneath it.
                    For Each oChild In oNode.ChildNodes
                        RecurseStandardTree(tN, oChild)
                    Next
                    If oNode.Attributes("linkable") IsNot Nothing AndAlso oNode.Attributes("linkable").Value.ToUpper = "Y" Then
                        Try
                            ' The tag is "standard" followed by the id with its dashes removed.
                            ' AddToStandardsList removes the first 8 characters and parses the
                            ' rest as a Guid. For example, the id
                            ' 0f8fad5b-d9cb-469f-a165-70867728950e becomes
                            ' standard0f8fad5bd9cb469fa16570867728950e.
                            tN.Tag = "standard" & DES.Decrypt(oNode.Attributes("id").Value).ToString.Replace("-", "")
                        Catch ex As Exception
                            tN.Tag = "standard" & oNode.Attributes("id").Value.ToString.Replace("-", "")
                        End Try
                        tN.ImageIndex = 1
                        tN.SelectedImageIndex = 1
                    Else
                        ' Topics that are not linkable become categories, and they can't be added
                        ' to a question.
                        tN.Tag = "category"
                        tN.ImageIndex = 0
                        tN.SelectedImageIndex = 0
                    End If

                    ' Expands every parent as the tree is built. The call is skipped when the
                    ' control is already disposed, and its errors are ignored.
                    If Not Me.IsDisposed Then
                        Try
                            tN.EnsureVisible()
                        Catch ex As Exception

                        End Try

                    End If
                End If
            Catch ex As Exception
                ' An error in one topic is reported, and its siblings continue through the
                ' caller's loop.
                TTUI.TTMsgBox.ShowForm(ex.ToString, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
            End Try
        Else
            If oNode.HasChildNodes Then
                For Each iNode In oNode.ChildNodes
                    RecurseStandardTree(oTreeNode, iNode)
                Next
            End If
        End If
    End Sub

    Private Sub RemoveSelectedStandards()

        Dim lstvSelectedItems As ArrayList = New ArrayList()
        Dim StandardGUIDsAssigned As ArrayList = New ArrayList()
        Dim StandardTextAssigned As ArrayList = New ArrayList()
        Dim standardGUIDs As New ArrayList()
        Dim questionList As New List(Of TTQuestion)

        ' The selected items are copied first, because removing rows below changes SelectedItems.
        lstvSelectedItems.AddRange(lstvStandards.SelectedItems)

        ' Get a list of all Standards IDs and text selected in the listview
        StandardGUIDsAssigned = GetStandardsGUIDs(lstvSelectedItems)
        StandardTextAssigned = GetStandardsTexts(lstvSelectedItems)

        lstvStandards.BeginUpdate()

        ' The rows are removed before the questions are changed, so the Count check at the end
        ' sees the list without them.
        ClearSelectedStandards()
        If Not m_bMultipleSelected Then
            If Not (m_oQuestion Is Nothing) Then
                questionList.Add(m_oQuestion)
            End If
        Else
            If Not m_oQuestionList Is Nothing Then
                questionList.AddRange(m_oQuestionList)
            End If
        End If

        For Each q As TTQuestion In questionList
            Dim i As Integer = 0
            ' The index moves on only when nothing was removed, because Remove shifts the later
            ' standards down.
            Do While (i < q.Standards.Count)
                ' Remove by Standards ID, otherwise by text
                If (ShowGUID(q.Standards(i).ID) <> ShowGUID(Guid.Empty) AndAlso StandardGUIDsAssigned.Contains(q.Standards(i).ID.ToUpper)) Then
                    q.Standards.Remove(q.Standards(i))
                    q.Parent.MakeDirty()

                ElseIf (StandardTextAssigned.Contains(q.Standards(i).Text)) Then
                    ' A text match removes the standard whatever its ID. Custom standards are
                    ' removed this way, because their empty-GUID ID is never matched above.
                    q.Standards.Remove(q.Standards(i))
                    q.Parent.MakeDirty()
                Else
                    i = i + 1
                End If
            Loop
            ' Questions left with no standards are collected. The event below is raised only when
            ' the list view is empty.
            If (q.Standards.Count = 0) Then standardGUIDs.Add(q.GUID)

        Next

        If (lstvStandards.Items.Count = 0) Then RaiseEvent AllStandardsRemoved(standardGUIDs)
        lstvStandards.EndUpdate()
        lstvStandards.Refresh()
    End Sub

    Private Function GetStandardsGUIDs(ByVal StanViewSelectedItems As Object) As ArrayList

        Dim StandardGUIDs As New ArrayList()

        For Each i As ListViewItem In StanViewSelectedItems
            ' Items with empty tags are skipped. Custom items, tagged "NA" or with the empty-GUID
            ' text, still add a value, but it can't match a real GUID in the check above.
            If i.Tag <> "" Then StandardGUIDs.Add(i.Tag.ToString.ToUpper)
        Next

        Return StandardGUIDs

    End Function
    Private Function GetStandardsTexts(ByVal StanViewSelectedItems As Object) As ArrayList

        Dim StandardNameTexts As New ArrayList()

        For Each i As ListViewItem In StanViewSelectedItems
            StandardNameTexts.Add(i.Text)
        Next

        Return StandardNameTexts
    End Function


    ''' <summary>
    ''' The selected indices are removed from highest to lowest, so each removal does not shift the
    ''' ones still to come. For example, with rows 1 and 3 selected, row 3 is removed first and then
    ''' row 1.
    ''' </summary>
    Private Sub ClearSelectedStandards()

        Dim indexSelectedItem As Integer
        Dim SelectedItems As New ArrayList()

        SelectedItems.AddRange(lstvStandards.SelectedIndices)
        SelectedItems.Reverse()
        For Each indexSelectedItem In SelectedItems
            lstvStandards.Items.RemoveAt(indexSelectedItem)
        Next
    End Sub
#End Region

#Region "Custom standards populate treeview from xml file"
    Private Sub LoadTreeViewFromXmlFile(ByVal file_name As String, ByVal trv As System.Windows.Forms.TreeView)
        ' The file is opened for reading only, with reads shared.
        Dim xml_strm As System.IO.FileStream = _
            New System.IO.FileStream(file_name, System.IO.FileMode.OpenOrCreate, _
            System.IO.FileAccess.Read, System.IO.FileShare.Read)

        Dim xml_doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        xml_doc.XmlResolver = Nothing
        ' Parse errors are absorbed. The tree is then not cleared here, so callers clear it first,
        ' and cboFiles_SelectedIndexChanged detects the empty result.
        Try


            xml_doc.Load(xml_strm)

            trv.Nodes.Clear()
            AddTreeViewChildNodes(trv.Nodes, xml_doc.DocumentElement)
            xml_doc = Nothing
        Catch ex As System.Exception
            'prevent an unhandled error from crashing app

        Finally
            ' The stream is closed whether loading worked or not.
            xml_strm.Close()
        End Try
    End Sub

    ' Recursively copy the XML data into the TreeView.
    ' Parse each xml child node and process accordingly
    Private Sub AddTreeViewChildNodes(ByVal parent_nodes As System.Windows.Forms.TreeNodeCollection, ByVal xml_node As System.Xml.XmlNode)

        Dim child_xml_node As System.Xml.XmlNode
        Dim current_tree_node As System.Windows.Forms.TreeNode
        Dim node_attribute As System.Xml.XmlAttribute
        Dim attributes As System.Xml.XmlAttributeCollection

        For Each child_xml_node In xml_node.ChildNodes
            current_tree_node = Nothing
            If child_xml_node.Name.ToLower() = "standard" Then
                current_tree_node = parent_nodes.Add(child_xml_node.InnerText)
                current_tree_node.Tag = "standard"
                current_tree_node.ImageIndex = 1
                current_tree_node.SelectedImageIndex = 1
            ElseIf child_xml_node.Name.ToLower() = "category" Then
                attributes = child_xml_node.Attributes
                If attributes IsNot Nothing Then
                    For Each node_attribute In attributes
                        If node_attribute.Name = "name" Then
                            current_tree_node = parent_nodes.Add(node_attribute.Value)
                            current_tree_node.Tag = "category"
                            current_tree_node.ImageIndex = 0
                            current_tree_node.SelectedImageIndex = 0
                        End If
                    Next
                End If
                If current_tree_node IsNot Nothing Then
                    AddTreeViewChildNodes(current_tree_node.Nodes, child_xml_node)
                End If
            End If
            current_tree_node.EnsureVisible()
        Next
    End Sub
    ' Write the treeView's contents to an xml file
    Private Sub WriteToXml(ByVal trv As System.Windows.Forms.TreeView, ByVal outpath As String, ByRef outfilename As String)
        Dim sFilePath As String
        Dim oDoc As New XmlDocument
        Dim oXDF As XmlDocumentFragment = oDoc.CreateDocumentFragment()
        Dim oElem As XmlElement

        Try
            oElem = oDoc.CreateElement("standardslist")
            oDoc.AppendChild(oElem)
            ' Written to the document as the single child of the "standardslist" element.
            oDoc.DocumentElement.AppendChild(RecurseTree(trv.Nodes(0), oDoc))
            If Not outfilename.EndsWith(".tps") AndAlso outfilename.Length > 100 Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FilenameTooLong, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
                outfilename = outfilename.Substring(0, 100)
            End If
            ' Because outfilename is ByRef, the caller's variable ends up holding the final name
            ' with the extension.
            If Not outfilename.EndsWith(".tps") Then outfilename = outfilename & ".tps"
            sFilePath = outpath & "\" & outfilename
            If IO.File.Exists(sFilePath) Then
                IO.File.Delete(sFilePath)
            End If
            Dim oxtw As XmlTextWriter = New XmlTextWriter(sFilePath, Nothing)


            oxtw.Formatting = Formatting.None

            oDoc.Save(oxtw)

            oxtw.WriteEndDocument()

            oxtw.Close()
            oxtw = Nothing
        Catch ex As System.IO.PathTooLongException
            TTUI.TTMsgBox.ShowForm(ex.ToString, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        Catch ex As Exception
            TTUI.TTMsgBox.ShowForm(ex.ToString, MsgBoxStyle.OkOnly, "DraleZa", Nothing, "OK")
        End Try

        oDoc = Nothing
        oXDF = Nothing
        oElem = Nothing
    End Sub

    ''' <summary>
    ''' Nodes tagged exactly "standard" become standard elements holding their text. Any other node
    ''' becomes a category element with a name attribute and its children serialized recursively.
    ''' For example, root "Unit" with the standard "Adds fractions" becomes &lt;category
    ''' name="Unit"&gt;&lt;standard&gt;Adds fractions&lt;/standard&gt;&lt;/category&gt;.
    ''' </summary>
    Private Function RecurseTree(ByVal parent_node As TreeNode, ByVal oDoc As System.Xml.XmlDocument) As XmlElement

        Dim oNode As TreeNode
        Dim oElem As XmlElement

        If parent_node.Tag = "standard" Then
            oElem = oDoc.CreateElement("standard")
            oElem.InnerText = parent_node.Text
            Return oElem
        Else
            oElem = oDoc.CreateElement("category")
            oElem.SetAttribute("name", parent_node.Text)

            Console.WriteLine(parent_node.Text)

            For Each oNode In parent_node.Nodes
                oElem.AppendChild(RecurseTree(oNode, oDoc))
            Next
            Return oElem
        End If

    End Function

#End Region

#Region "File naming verification"
    ''' <summary>
    ''' Checks the nine characters / \ : * ? &lt; &gt; | and the double quote in turn. The first one
    ''' found shows a message listing them and returns True. A blank name is also reported and
    ''' returns True.
    ''' </summary>
    Private Function HasInvalidChars(ByVal CurString As String) As Boolean
        Dim iCurLoop As Short
        For iCurLoop = 1 To Len("/\:*?<>|""")
            If InStr(CurString, Mid("/\:*?<>|""", iCurLoop, 1)) Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FilenameInvalidCharacters & vbNewLine & vbTab & vbTab & "/\:*?<>|""", MsgBoxStyle.Information, My.Resources.Localization.Standards, Nothing, "OK")
                Return True
            End If

            If Trim(CurString) = "" Then
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.FilenameBlank, MsgBoxStyle.Information, My.Resources.Localization.Standards, Nothing, "OK")
                Return True
            End If
        Next
        Return False

    End Function
#End Region

#Region "Control enable/disable"
    ''' <summary>
    ''' Switches the context menu items and the tree editing buttons together. A list that fails to
    ''' load disables them all.
    ''' </summary>
    Private Sub EnableFormButtonsAndMenuItems(ByVal enable As Boolean)
        menuEdit.Enabled = enable
        menuNew.Enabled = enable
        menuCategory.Enabled = enable
        menuRemove.Enabled = enable
        btnAddCategory.Enabled = enable
        btnEdit.Enabled = enable
        btnAddStandard.Enabled = enable
        btnRemove.Enabled = enable

    End Sub
#End Region

#Region "AddToStandards"
    ' Add a selected standard to the selected question or questions.
    Private Sub AddToStandardsList(ByRef tn As TreeNode)
        Dim itemIsNew As Boolean
        Dim sStandardID As String = ""
        Dim thisObject As System.Windows.Forms.ListViewItem
        Dim standardGUID As System.Guid

        ' With no target question, nothing is added, not even to the list view.
        If (m_oQuestion Is Nothing) AndAlso (m_oQuestionList Is Nothing) Then Return


        ' Only nodes with the standard image are accepted. A node whose text is the localized
        ' "Standards" label is refused.
        If Not tn Is Nothing AndAlso (tn.ImageIndex = 1 And tn.Text <> My.Resources.Localization.Standards) Then       'Standard

            ' Check whether the item already exists in the listview so we don't add duplicate items.

            itemIsNew = True
            ' Duplicates are judged by exact text among the items already listed, not by ID.
            For Each thisObject In lstvStandards.Items
                If (tn.Text.Equals(thisObject.Text)) Then
                    itemIsNew = False
                End If
            Next
            Dim oStandard As TTStandard
            If itemIsNew Then
                Try

                    ' A custom standard's tag is exactly "standard", so it gets the list tag "NA"
                    ' and an empty GUID. A built-in standard's GUID is parsed from the tag after
                    ' its 8-character "standard" prefix.
                    If tn.Tag.ToString = "standard" Then
                        sStandardID = "NA"
                        standardGUID = Nothing
                        standardGUID = System.Guid.Empty
                    Else
                        sStandardID = tn.Tag.ToString.Substring(8)
                        standardGUID = New System.Guid(sStandardID.ToString)
                    End If

                    lstvStandards.BeginUpdate()
                    ' The list tag holds the ID text used for removal, and image 1 is the standard
                    ' icon.
                    lstvStandards.Items.Add(tn.Text, 1).Tag = sStandardID
                    lstvStandards.EndUpdate()
                    lstvStandards.Refresh()

                    ' An empty GUID marks a custom standard with no source. A built-in one is
                    ' created with the source constant from TTStandard.
                    If standardGUID = Guid.Empty Then
                        oStandard = New TTStandard(ShowGUID(standardGUID), tn.Text, "")
                    Else
                        oStandard = New TTStandard(ShowGUID(standardGUID), tn.Text, TTStandard.AcademicBenchmarks)
                    End If
                    If m_bMultipleSelected = False Then
                        If Not m_oQuestion Is Nothing Then
                            m_oQuestion.Standards.Add(oStandard)
                            m_oQuestion.Parent.MakeDirty()
                        End If
                    Else
                        If Not m_oQuestionList Is Nothing Then
                            For i As Integer = 0 To m_oQuestionList.Count - 1
                                itemIsNew = True

                                ' In multiple mode, each question is checked separately. A
                                ' standard with a real ID is skipped when the question already has
                                ' that ID, and otherwise when it has the same text, ignoring case.
                                ' Questions that get it share this one TTStandard instance.
                                If (oStandard.ID.ToUpper <> ShowGUID(Guid.Empty) AndAlso oStandard.ID.ToUpper <> "") Then
                                    For j As Integer = 0 To m_oQuestionList(i).Standards.Count - 1
                                        If (oStandard.ID.ToUpper = _
                                             m_oQuestionList(i).Standards(j).ID.ToUpper) Then
                                            itemIsNew = False
                                            Exit For
                                        End If
                                    Next
                                Else
                                    For j As Integer = 0 To m_oQuestionList(i).Standards.Count - 1
                                        If (oStandard.Text.ToUpper = _
                                             m_oQuestionList(i).Standards(j).Text.ToUpper) Then
                                            itemIsNew = False
                                            Exit For
                                        End If
                                    Next
                                End If


                                If itemIsNew Then
                                    m_oQuestionList(i).Standards.Add(oStandard)
                                    m_oQuestionList(i).Parent.MakeDirty()
                                End If

                            Next
                        End If

                    End If

                Catch ex As Exception

                End Try
            End If
            ' Raised for every accepted standard node, even when its text was already listed and
            ' nothing was added.
            RaiseEvent StandardAdded()

        End If

    End Sub

#End Region
#Region "Other Standards Functions"

    Private Function CheckContains(ByVal sNewName As String) As Boolean
        ' CheckNode returns False on a match, so this returns True when the name is already used
        ' anywhere in the tree. The comparison ignores case.
        For Each oRoot As TreeNode In treStandards.Nodes
            If Not CheckNode(oRoot, sNewName) Then Return True  'return true if name exists
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns False as soon as this node, or any node below it, has the name, ignoring case. The
    ''' non-short-circuit And makes it visit the whole subtree.
    ''' </summary>
    Private Function CheckNode(ByVal node As TreeNode, ByVal sNewName As String) As Boolean
        If sNewName.ToUpper = node.Text.ToUpper Then
            Return False
        Else
            Dim bResult As Boolean = True
            Dim i As Integer = 0
            For i = 0 To node.GetNodeCount(False) - 1
                bResult = bResult And CheckNode(node.Nodes(i), sNewName)
            Next
            Return bResult
        End If

    End Function
    ' Parses the sOrig string into sTip to make a nice square.
    Private Function SplitToolTip(ByVal sOrig As String) As String
        Dim sSeparator As String = " "      ' Split string at white space

        Dim sLineBreak As String = vbCrLf
        Dim sTestTip As String = ""
        Dim sWord As String = ""            ' Each word in sOrig
        Dim sTip As String = ""
        Dim sOneWord As String

        For Each sOneWord In sOrig.Split(sSeparator)
            sWord = sWord & sOneWord & sSeparator
            If Len(sWord) > 70 Then
                sTip = sTip & sWord & sLineBreak
                sWord = ""
            End If
        Next
        ' ToolTip objects don't seem to like Len("")
        If Len(sWord) < 8 Then sTip = sTip.Substring(0, sTip.Length - 2)
        Return sTip & sWord

    End Function
    ' Check to see if the custom standards tree has been modified and ask the user
    '  if they want the standards list saved or not.
    Private Sub PromptSaveCustomStandard()

        ' Only a modified list with a current file name is offered for saving.
        If bModified And Not (currentFile = "") Then
            If TTUI.TTMsgBox.ShowForm(DisplayString(My.Resources.Localization.StandardModified, currentFile), MsgBoxStyle.YesNo, My.Resources.Localization.Standards, Nothing, "OK") = DialogResult.Yes Then
                ' currentFile is passed ByRef, so WriteToXml can change it, either truncating a
                ' name without ".tps" to 100 characters or adding ".tps". Later saves then use
                ' that final name.
                WriteToXml(treStandards, g_CustomStandardsPath, currentFile)
            End If
            ' Cleared whatever the answer, so choosing No discards the edits for prompting
            ' purposes and the user is not asked again.
            bModified = False
        End If

    End Sub
#End Region
#Region "Buttons Actions"
    Private Sub btnAddToStandardList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToStandardList.Click
        ' Add the selected treeview node to the question's standards list
        If m_oQuestion Is Nothing AndAlso m_oQuestionList Is Nothing Then Return

        ' Same action as double-clicking a tree node.
        AddToStandardsList(treStandards.SelectedNode)

    End Sub
    Private Sub btnRemoveFromStandardList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFromStandardList.Click
        If m_oQuestion Is Nothing AndAlso m_oQuestionList Is Nothing Then Return
        ' Errors during removal are absorbed, and the list is redrawn either way.
        Try
            If lstvStandards.SelectedItems.Count > 0 Then
                RemoveSelectedStandards()
            End If
        Catch ex As Exception

        End Try
        lstvStandards.Refresh()
    End Sub

    ''' <summary>
    ''' Affects only the question's standards side. Browsing the tree and editing custom lists are
    ''' left as they are.
    ''' </summary>
    Public Sub ToggleStandardEditing(ByVal enabled As Boolean)
        lstvStandards.Enabled = enabled
        btnAddToStandardList.Enabled = enabled
        btnRemoveFromStandardList.Enabled = enabled
        btnClearAll.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Empties the topic, subject and grade combos. The state combo and the cached lists behind
    ''' them are left unchanged.
    ''' </summary>
    Private Sub ClearStandardsComboboxes()
        cboTopic.Items.Clear()
        cboTopic.Items.Add("")
        cboTopic.Items.RemoveAt(0)
        cboTopic.Refresh()

        cboSubject.Items.Clear()
        cboSubject.Items.Add("")
        cboSubject.Items.RemoveAt(0)
        cboSubject.Refresh()

        cboGrade.Items.Clear()
        cboGrade.Items.Add("")
        cboGrade.Items.RemoveAt(0)
        cboGrade.Refresh()
    End Sub
#End Region

    Private Sub lstvStandards_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvStandards.Resize
        ' Keeps the single column matching the list's width after a resize.
        If lstvStandards.Columns.Count > 0 Then
            lstvStandards.Columns(0).Width = lstvStandards.Width - 6
        End If
    End Sub
End Class
