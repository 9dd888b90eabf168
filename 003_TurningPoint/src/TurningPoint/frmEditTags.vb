' A modal dialog for editing a list of tag strings: Tags is copied into the list box on load,
' edited there, and written back only when OK is pressed. New tags come from txtTags through the
' Add button or Enter. A double-click lays pnlRename with tbRename over the selected row, and
' Enter or leaving that box commits the rename. Cancel leaves Tags untouched.
Namespace TurningPoint
Public Class frmEditTags

    ''' <summary>
    ''' Starts empty so Load still works when the caller never sets Tags.
    ''' </summary>
    Private _Tags As New List(Of String)

    Public Property Tags As List(Of String)
        Get
            Return _Tags
        End Get
        Set(value As List(Of String))
            ' The caller's list itself is kept, so OK rewrites that same list in place.
            _Tags = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmEditTags_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Add the Tags
        If _Tags.Count > 0 Then
            For x = 0 To _Tags.Count - 1
                lbxTags.Items.Add(_Tags(x))
            Next
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        'Update the properties
        _Tags.Clear()
        For x = 0 To lbxTags.Items.Count - 1
            _Tags.Add(lbxTags.Items(x).ToString)
        Next

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        AddTag()
    End Sub

    Private Sub txtTags_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTags.KeyDown
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Enter Then
            AddTag()
        End If
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        RemoveTag()
    End Sub

    Private Sub AddTag()
        ' Input that is blank or only whitespace is ignored, and duplicates are not checked.
        If Not Trim(txtTags.Text) = "" Then
            lbxTags.Items.Add(Trim(txtTags.Text))
            txtTags.Text = ""
            txtTags.SelectAll()
        End If

    End Sub
    Private Sub RemoveTag()
        For x = 0 To lbxTags.SelectedItems.Count - 1
            lbxTags.Items.Remove(lbxTags.SelectedItems(x))
        Next

    End Sub

    Private Sub lbxTags_DoubleClick(sender As Object, e As EventArgs) Handles lbxTags.DoubleClick

        If IsNothing(lbxTags.SelectedItem) Then
            'List box is empty
            Exit Sub
        Else
            ShowRenameField()
        End If

    End Sub

    Private Sub tbRename_LostFocus(sender As Object, e As EventArgs) Handles tbRename.LostFocus
        HideRenameField()
        RenameTag()
    End Sub

    Private Sub tbRename_KeyDown(sender As Object, e As KeyEventArgs) Handles tbRename.KeyDown
        If e.KeyCode = Keys.Return Then
            HideRenameField()
            RenameTag()

        End If
    End Sub

    Private Sub ShowRenameField()
        'Make the Textbox the proper size
        Dim itemRectangle As New Rectangle
        itemRectangle = lbxTags.GetItemRectangle(lbxTags.SelectedIndex)

        pnlRename.Size = New Size(itemRectangle.Width + 2, itemRectangle.Height)
        ' The item rectangle is in list box coordinates, so the list box location is added, which
        ' assumes pnlRename shares the list box's parent.
        pnlRename.Location = New Point(lbxTags.Location.X + itemRectangle.X + 1, lbxTags.Location.Y + itemRectangle.Y + 2)
        pnlRename.Visible = True

        'Value is copied to the textbox and selected
        tbRename.Text = lbxTags.SelectedItem.ToString
        tbRename.Focus()
        tbRename.Select(tbRename.Text.Length, 0)

    End Sub

    Private Sub HideRenameField()
        pnlRename.Visible = False

    End Sub
    Private Sub RenameTag()
        Dim newName As String = Trim(tbRename.Text)
        If newName = "" Then
            Exit Sub
        ElseIf newName = lbxTags.SelectedItem Then
            Exit Sub
        Else
            ' Renaming "red" at index 2 to "blue" inserts "blue" at 2, removes at the selected
            ' index, and reselects "blue" by value.
            lbxTags.Items.Insert(lbxTags.SelectedIndex, newName)
            lbxTags.Items.RemoveAt(lbxTags.SelectedIndex)
            lbxTags.SelectedItem = newName

        End If
    End Sub

End Class
End Namespace
