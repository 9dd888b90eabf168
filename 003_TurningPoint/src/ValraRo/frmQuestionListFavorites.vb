' Lets the user add, rename and remove question list templates in a dialog that works on its own
' list. ShowDialog first calls LoadTemplates, which fills m_Templates with CreateCopy results from
' the repository and moves the selection onto the matching copy. Add copies QuestionListTemplate
' under a unique name and puts it at the top, while double-clicking opens an overlaid rename box
' that commits when it loses focus. Save swaps the repository list for the working list and
' persists it, and Cancel writes nothing. Set QuestionListTemplate before the user can add, and
' set SelectedTemplate before ShowDialog so it gets remapped.
Imports Lorvonia.Repository
Imports Turning.TTSessionLibrary

Namespace ValraRo
Public Class frmQuestionListFavorites

    ''' <summary>
    ''' AddTemplate copies this object for each new entry, so it must be set before Add or Enter is
    ''' used.
    ''' </summary>
    Private m_NewTemplate As TTQuestionListTemplate
    Private m_Templates As List(Of TTQuestionListTemplate)
    ''' <summary>
    ''' Holds the templates created in this session, so RemoveTemplate can pick a fallback
    ''' selection. It is cleared on Save and on Cancel.
    ''' </summary>
    Private m_AddedTemplates As New List(Of TTQuestionListTemplate)
    Private m_SelectedTemplate As TTQuestionListTemplate = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property QuestionListTemplate() As TTQuestionListTemplate
        Get
            Return m_NewTemplate
        End Get
        Set(ByVal value As TTQuestionListTemplate)
            m_NewTemplate = value
        End Set
    End Property

    Public Property SelectedTemplate() As TTQuestionListTemplate
        Get
            Return m_SelectedTemplate
        End Get
        Set(ByVal value As TTQuestionListTemplate)
            m_SelectedTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows only replaces the base method when it is called through this type. Loading here
    ''' means each showing starts from the repository's current list.
    ''' </summary>
    Public Shadows Function ShowDialog() As Object
        LoadTemplates()
        Return MyBase.ShowDialog()
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_AddedTemplates.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The repository list is replaced wholesale, so additions, removals and renames all take
        ' effect at once, and only here.
        Lorvonia.Repository.Repository.QuestionListTemplates.Clear()
        Lorvonia.Repository.Repository.QuestionListTemplates.AddRange(m_Templates)
        Lorvonia.Repository.Repository.SaveQuestionListTemplates()
        m_AddedTemplates.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim t As TTQuestionListTemplate = AddTemplate()
        If t IsNot Nothing Then m_AddedTemplates.Add(t)
    End Sub

    Private Sub txtTemplateName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTemplateName.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Dim t As TTQuestionListTemplate = AddTemplate()
            If t IsNot Nothing Then m_AddedTemplates.Add(t)
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RemoveTemplate()
    End Sub

    Private Sub LoadTemplates()
        lbxTemplates.Items.Clear()
        m_Templates = New List(Of TTQuestionListTemplate)
        For Each t As TTQuestionListTemplate In Lorvonia.Repository.Repository.QuestionListTemplates
            Dim tCopy As TTQuestionListTemplate = t.CreateCopy
            m_Templates.Add(tCopy)
            ' The match is by reference, so only the very object the caller selected gets remapped
            ' to its copy.
            If t Is m_SelectedTemplate Then
                m_SelectedTemplate = tCopy
            End If
        Next
        lbxTemplates.Items.AddRange(m_Templates.ToArray)
    End Sub

    Private Function AddTemplate() As TTQuestionListTemplate
        ' A blank or whitespace-only name does nothing, and the Nothing return tells callers not
        ' to record an addition.
        If Trim(txtTemplateName.Text) = "" Then Return Nothing
        Dim t As TTQuestionListTemplate = m_NewTemplate.CreateCopy
        Dim sTrimmedName As String = Trim(txtTemplateName.Text)
        Dim sName As String = HandleDuplicateNames(sTrimmedName)
        t.Name = sName
        ' Inserting at index 0 in both collections keeps the listbox order the same as
        ' m_Templates.
        m_Templates.Insert(0, t)
        lbxTemplates.Items.Insert(0, t)
        txtTemplateName.Clear()
        m_SelectedTemplate = t
        Return t
    End Function

    Private Sub RemoveTemplate()
        ' The loop runs backwards because removing an item shrinks SelectedItems, and a forward
        ' loop would skip entries.
        For i As Integer = lbxTemplates.SelectedItems.Count - 1 To 0 Step -1
            If m_AddedTemplates.Contains(DirectCast(lbxTemplates.SelectedItems(i), TTQuestionListTemplate)) Then
                m_AddedTemplates.Remove(DirectCast(lbxTemplates.SelectedItems(i), TTQuestionListTemplate))
                ' The selection falls back to the most recently added template that is left. If
                ' none is left, m_SelectedTemplate keeps its earlier value.
                If m_AddedTemplates.Count > 0 Then
                    m_SelectedTemplate = m_AddedTemplates(m_AddedTemplates.Count - 1)
                End If
            End If
            m_Templates.Remove(DirectCast(lbxTemplates.SelectedItems(i), TTQuestionListTemplate))
            lbxTemplates.Items.Remove(lbxTemplates.SelectedItems(i))
        Next
    End Sub

    Private Function HandleDuplicateNames(ByVal name As String) As String
        Dim newName As String = name
        Dim cnt As Integer = 2
        Dim nameList As New List(Of String)
        For Each t As TTQuestionListTemplate In m_Templates
            nameList.Add(t.Name)
        Next
        ' Example: with "Quiz" and "Quiz (2)" already present, "Quiz" tries "Quiz (2)" and then
        ' returns "Quiz (3)". The check is case-sensitive.
        While nameList.Contains(newName)
            newName = name & " " & "(" & cnt & ")"
            cnt += 1
        End While
        Return newName
    End Function

    Private Sub lbxTemplates_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxTemplates.DoubleClick
        If Not IsNothing(lbxTemplates.SelectedItem) Then
            ShowRenameField()
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in tbRename moves focus to the listbox, which ends up here, so Enter and
    ''' clicking away both commit.
    ''' </summary>
    Private Sub tbRename_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRename.LostFocus
        HideRenameField()
        RenameTemplate()
    End Sub

    Private Sub tbRename_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRename.KeyDown
        If e.KeyCode = Keys.Enter Then
            lbxTemplates.Focus()
        End If
    End Sub

    Private Sub ShowRenameField()
        ' Item rectangles are relative to the listbox, so adding its Location places the panel
        ' over the selected row.
        Dim rect As Rectangle = lbxTemplates.GetItemRectangle(lbxTemplates.SelectedIndex)
        pnlRename.Size = New Size(rect.Width + 2, rect.Height)
        pnlRename.Location = New Point(lbxTemplates.Location.X + rect.X + 1, lbxTemplates.Location.Y + rect.Y + 2)
        pnlRename.Visible = True
        tbRename.Text = lbxTemplates.SelectedItem.ToString
        tbRename.Focus()
        tbRename.SelectAll()

    End Sub

    Private Sub HideRenameField()
        pnlRename.Visible = False
        lbxTemplates.Enabled = True

    End Sub

    Private Sub RenameTemplate()
        Dim t As TTQuestionListTemplate = DirectCast(lbxTemplates.SelectedItem, TTQuestionListTemplate)
        ' Because the name list includes this template's own name, skipping an unchanged name
        ' stops it being renamed to "Name (2)".
        If Trim(tbRename.Text) = t.Name Then Exit Sub
        Dim sName As String = HandleDuplicateNames(Trim(tbRename.Text))
        ' Empty input becomes "" unless some template is already named "", so the rename is
        ' usually skipped.
        If sName = "" Then Exit Sub
        t.Name = sName
        ' The listbox is refilled so it shows the new ToString text, and the template is then
        ' selected again.
        UpdateTemplateListBox()
        lbxTemplates.SelectedItem = t
    End Sub

    Private Sub UpdateTemplateListBox()
        lbxTemplates.Items.Clear()
        lbxTemplates.Items.AddRange(m_Templates.ToArray)
    End Sub
End Class
End Namespace
