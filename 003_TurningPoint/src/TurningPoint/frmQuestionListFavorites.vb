Imports Lorvonia
Imports Turning.TTSessionLibrary

Namespace TurningPoint
''' <summary>
''' For allowing users to save and reload templates of Question List custom columns.
''' </summary>
''' <remarks></remarks>
Public Class frmQuestionListFavorites
#Region "Members"
    Private _newTemplate As TTQuestionListTemplate ' Used to get the information for which columns need to be displayed in the list of favorites
    ''' <summary>
    ''' Working copies of the repository templates. LoadTemplates rebuilds this list on every
    ''' opening, so edits stay local until Save.
    ''' </summary>
    Private Shadows _templates As List(Of TTQuestionListTemplate) ' List of templates displayed in the list of favorites
#End Region

#Region "Tracking newly added templates"
    Private _addedTemplates As New List(Of TTQuestionListTemplate) 'List of templates that are added in this form on Save (used to determine which template should be set as the new default to be used).
#End Region

#Region "Properties"
    ''' <summary>
    ''' TTQuestionListTemplate which will be added to the Custom column list of templates
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property QuestionListTemplate() As TTQuestionListTemplate
        Get
            Return _newTemplate
        End Get
        Set(ByVal value As TTQuestionListTemplate)
            _newTemplate = value
        End Set
    End Property


    ''' <summary>
    ''' Compared by reference in LoadTemplates, so a caller must set it to a repository template
    ''' before ShowDialog for it to be moved onto the matching copy.
    ''' </summary>
    Private _selectedTemplate As TTQuestionListTemplate = Nothing ' Holds a pointer to the item of _templates that is currently selected for rename purposes

    ''' <summary>
    ''' Gets and sets the _selectedTemplate.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SelectedTemplate() As TTQuestionListTemplate
        Get
            Return _selectedTemplate
        End Get
        Set(ByVal value As TTQuestionListTemplate)
            _selectedTemplate = value
        End Set
    End Property

#End Region
    'Overriding ScaleControl method to set form's scale factor
    Private _scaleFactor As SizeF = New SizeF(1, 1)
    Protected Overrides Sub ScaleControl(ByVal factor As System.Drawing.SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        ' Recorded so the constructor can scale its 10-pixel gap; it stays at (1, 1) if no scaling
        ' has happened yet.
        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub

#Region "Form Events"
    Public Sub New()
        InitializeComponent()
        'Resolves an issue where the cancel button could be hidden from the user due to issues with the scale factor adjustment.
        If lbxTemplates.Top + lbxTemplates.Height > btnCancel.Top - 10 * _scaleFactor.Height Then
            ' Grows the form by the overlap. For example, with the list bottom at 300, Cancel at
            ' 305 and a scale of 1, the limit is 295, so the height grows by 5.
            Me.Height += (lbxTemplates.Top + lbxTemplates.Height) - (btnCancel.Top - 10 * _scaleFactor.Height)
        End If

    End Sub

    ''' <summary>
    ''' Reloads the templates into the listbox every time the form is opened as well as setting the default selected item.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shadows Function ShowDialog()
        ' Loading here means every opening starts from the repository, and edits left unsaved by
        ' an earlier opening are dropped.
        LoadTemplates()
        Return MyBase.ShowDialog()
    End Function
#End Region

#Region "Button Click Handlers"
    ''' <summary>
    ''' Discards anychanges to the favorites list and closes the form.
    ''' Requires clearing of the _addedTemplates field (the _templates field does not need to be touched because the linked data structure is not changed until a Save is performed---this is good.)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing needs undoing in the repository, because only copies were edited.
        _addedTemplates.Clear()
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Handler for the save button.  The only changes to the favorites list (removing and adding items) which
    ''' are only done temporarily need to be pushed through to the repository when Save is hit.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Update the data structures of the repository
        Repository.Repository.QuestionListTemplates.Clear()
        ' The repository takes the working list's order, so templates added in this dialog come
        ' first, newest at the top.
        Repository.Repository.QuestionListTemplates.AddRange(_templates)

        ' Save the repository
        Repository.Repository.SaveQuestionListTemplates()
        _addedTemplates.Clear()

        ' Close the form
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Click event handler for the add template button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Records the result of AddTemplate in order, so the last entry is the most recent add.
        Dim added As TTQuestionListTemplate = AddTemplate()
        If added IsNot Nothing Then _addedTemplates.Add(added)
    End Sub

    ''' <summary>
    ''' KeyDown Event Handler for the Add a New Template Textbox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTemplateName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTemplateName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim added As TTQuestionListTemplate = AddTemplate()
            If added IsNot Nothing Then _addedTemplates.Add(added)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected template(s) from the list
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RemoveTemplate()
    End Sub

#End Region

#Region "Methods"
    ''' <summary>
    ''' Populates the Question List columns layouts listbox with all the templates which have been saved.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadTemplates()
        lbxTemplates.Items.Clear()
        _templates = New List(Of TTQuestionListTemplate)
        Dim copy As TTQuestionListTemplate
        For Each item As TTQuestionListTemplate In Repository.Repository.QuestionListTemplates
            ' Copies keep renames and removals out of the repository until Save.
            copy = item.CreateCopy
            _templates.Add(copy)

            ' Select the appropriate template
            If item Is _selectedTemplate Then _selectedTemplate = copy
        Next
        lbxTemplates.Items.AddRange(_templates.ToArray)
    End Sub

    ''' <summary>
    ''' Adds the current field to the list of templates and to the _templates container.
    ''' </summary>
    ''' <returns>The added template is returned.  This template is new and does not equal any template within the repository.</returns>
    ''' <remarks>This template is compared by reference to the rest of the items in the list (obviously since they are specific objects
    ''' in memory---are exactly the same object and the items are compared by reference to the other items).
    ''' </remarks>
    Private Function AddTemplate() As TTQuestionListTemplate
        ' First check that the name entered is not blank
        If Trim(txtTemplateName.Text) = "" Then
            ' A blank or whitespace-only name adds nothing and returns Nothing.
            Return Nothing
        End If

        ' Get a copy of the template to be added to the list
        Dim newTemplate As TTQuestionListTemplate = _newTemplate.CreateCopy()

        ' Rename the newTemplate
        newTemplate.Name = HandleDuplicateNames(Trim(txtTemplateName.Text))

        ' Track the temp inside _templates
        _templates.Insert(0, newTemplate)

        ' Add the template to the listbox
        lbxTemplates.Items.Insert(0, newTemplate)

        ' Clear the textbox and set the current _selectedTemplate
        txtTemplateName.Clear()
        ' The new template becomes the current selection.
        _selectedTemplate = newTemplate

        ' Return the added template
        Return newTemplate
    End Function

    ''' <summary>
    ''' Removes the selected item(s) from the Question List column layout favorites list.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveTemplate()
        Dim i As Integer
        ' Walks backwards because each removal from the listbox also removes the item from
        ' SelectedItems.
        For i = lbxTemplates.SelectedItems.Count - 1 To 0 Step -1
            ' Update _addedTemplates and _selectedTemplate to account for deletion
            If _addedTemplates.Contains(lbxTemplates.SelectedItems.Item(i)) Then
                ' Once an added template is removed, selection falls back to the latest remaining
                ' one. If no added template is left, the selection is kept.
                _addedTemplates.Remove(lbxTemplates.SelectedItems.Item(i))
                If _addedTemplates.Count > 0 Then
                    _selectedTemplate = _addedTemplates(_addedTemplates.Count - 1)
                End If
            End If

            ' Remove item from _templates & lbxTemplates
            _templates.Remove(lbxTemplates.SelectedItems.Item(i))
            lbxTemplates.Items.Remove(lbxTemplates.SelectedItems.Item(i))
        Next
    End Sub

    ''' <summary>
    ''' Returns template name with a counter appended to the end of it so that no templates in _templates share a name.
    ''' </summary>
    ''' <param name="name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function HandleDuplicateNames(ByVal name As String) As String
        ' Make the renamed name first just equal to the current name being searched
        Dim renamedName As String = name
        ' Suffixes start at 2. For example, if "Layout" and "Layout (2)" exist, the result is
        ' "Layout (3)".
        Dim counter As Integer = 2
        Dim existingNames As New List(Of String)

        ' Get a list of the current names
        For Each t As TTQuestionListTemplate In _templates
            existingNames.Add(t.Name)
        Next

        ' While existingNames contains the current name, add a number to the end until it is no longer contained.
        While existingNames.Contains(renamedName)
            renamedName = name & " (" & counter & ")"
            counter += 1
        End While

        Return renamedName
    End Function
#End Region

#Region "Renaming of templates"
    ''' <summary>
    ''' Event handler to catch when the user double-clicks on the lbxTemplates listbox.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lbxTemplates_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxTemplates.DoubleClick
        If Not IsNothing(lbxTemplates.SelectedItem) Then
            ShowRenameField()
        End If
    End Sub

    ''' <summary>
    ''' Event handler to catch when the tbRename field loses focus and to rename the selected template.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbRename_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRename.LostFocus
        ' Hiding first re-enables the listbox before the rename rebuilds it.
        HideRenameField()
        RenameTemplate()
    End Sub

    ''' <summary>
    ''' Event handler to capture when the user hits Enter on the tbRename field so focus can be removed and Lost Focus can be restored.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbRename_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRename.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Moving focus raises LostFocus, which commits the rename.
            lbxTemplates.Focus()
        End If
    End Sub

    Private Sub ShowRenameField()
        ' Assume row height is the same so I don't have to worry about specifying which item in the listbox is selected
        Dim itemRect As Rectangle = lbxTemplates.GetItemRectangle(lbxTemplates.SelectedIndex)
        pnlRename.Size = New Size(itemRect.Width + 2, itemRect.Height)
        ' The listbox position is added to the item rectangle, which is relative to the listbox,
        ' so the panel covers the selected row in form coordinates.
        pnlRename.Location = New Point(lbxTemplates.Location.X + itemRect.X + 1, lbxTemplates.Location.Y + itemRect.Y + 2)
        pnlRename.Visible = True
        tbRename.Text = lbxTemplates.SelectedItem.ToString()
        tbRename.Focus()
        tbRename.SelectAll()
    End Sub

    Private Sub HideRenameField()
        pnlRename.Visible = False
        lbxTemplates.Enabled = True
    End Sub

    ''' <summary>
    ''' Renames the selected template (selected by double-clicking on it) in the listbox and the _templates field.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RenameTemplate()
        ' Get the selected item
        Dim currentTemplate As TTQuestionListTemplate = lbxTemplates.SelectedItem
        ' Skipping an unchanged name keeps HandleDuplicateNames from seeing the template's own
        ' name as a clash and adding a suffix.
        If Trim(tbRename.Text) <> currentTemplate.Name Then
            Dim name As String = HandleDuplicateNames(Trim(tbRename.Text))
            ' A blank entry leaves the name as it was.
            If name <> "" Then
                ' Rename the template and update the listbox
                currentTemplate.Name = name
                ' The listbox does not pick up a changed ToString on its own, so the items are
                ' reloaded.
                UpdateTemplateListBox()

                ' Reset the selected item in the listbox
                lbxTemplates.SelectedItem = currentTemplate
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repopulates the lbxTemplates listbox with the items in the _templates field.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateTemplateListBox()
        ' Clearing drops the selection, so callers that need it must select again afterwards.
        lbxTemplates.Items.Clear()
        lbxTemplates.Items.AddRange(_templates.ToArray)
    End Sub
#End Region

End Class
End Namespace
