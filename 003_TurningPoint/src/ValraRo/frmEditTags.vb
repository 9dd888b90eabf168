' Provides a dialog for editing a list of tag strings. The caller assigns Tags before showing the
' form, and Load copies them into the list box. The user can add trimmed text with the Add button
' or Enter, remove selected entries, or double-click an entry to rename it in an overlaid text
' box. OK writes the list box contents back into the same list object and returns OK. Cancel
' leaves that list untouched.
Namespace ValraRo
Public Class frmEditTags

#Region "Properties"

    ''' <summary>
    ''' The setter stores the caller's list reference, so OK changes that caller's list in place.
    ''' </summary>
    Private _Tags As New List(Of String)
    Public Property Tags() As List(Of String)
        Get
            Return _Tags
        End Get
        Set(ByVal value As List(Of String))
            _Tags = value
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        InitializeComponent()
        ' Defaults the result to Cancel, so any close other than OK reports Cancel.
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

#Region "Form/Control Level Events"

    Private Sub frmEditTags_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _Tags.Count > 0 Then
            For i As Integer = 0 To _Tags.Count - 1
                lbxTags.Items.Add(_Tags(i))
            Next
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Rebuilds the list from the list box in display order, including any renames and
        ' duplicates.
        _Tags.Clear()
        For i As Integer = 0 To lbxTags.Items.Count - 1
            _Tags.Add(lbxTags.Items(i).ToString)
        Next
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddTag()
    End Sub

    Private Sub txtTags_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTags.KeyDown
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
            AddTag()
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RemoveTag()
    End Sub

    Private Sub AddTag()
        ' Blank or whitespace-only input is ignored. Duplicate tags are accepted.
        If Trim(txtTags.Text) <> "" Then
            lbxTags.Items.Add(Trim(txtTags.Text))
            txtTags.Text = ""
            txtTags.SelectAll()
        End If
    End Sub

    Private Sub RemoveTag()
        For i As Integer = 0 To lbxTags.SelectedItems.Count - 1
            lbxTags.Items.Remove(lbxTags.SelectedItems(i))
        Next
    End Sub

#End Region

#Region "Private Methods"

    Private Sub lbxTemplates_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxTags.DoubleClick
        If Not IsNothing(lbxTags.SelectedItem) Then
            ShowRenameField()
        End If
    End Sub

    Private Sub tbRename_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRename.LostFocus
        HideRenameField()
        RenameTemplate()
    End Sub

    Private Sub tbRename_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRename.KeyDown
        If e.KeyCode = Keys.Enter Then
            HideRenameField()
            RenameTemplate()
        End If
    End Sub

    Private Sub ShowRenameField()
        Dim textBounds As New Rectangle
        ' Places the panel over the item's row. For example, a row at (0,16) sized 100x16 in a
        ' list box at (10,20) gives a 102x16 panel at (11,38).
        textBounds = lbxTags.GetItemRectangle(lbxTags.SelectedIndex)
        pnlRename.Size = New Size(textBounds.Width + 2, textBounds.Height)
        pnlRename.Location = New Point(lbxTags.Location.X + textBounds.X + 1, lbxTags.Location.Y + textBounds.Y + 2)
        pnlRename.Visible = True
        tbRename.Text = lbxTags.SelectedItem.ToString
        tbRename.Focus()
        ' Puts the caret at the end of the text without selecting it.
        tbRename.Select(tbRename.Text.Length, 0)
    End Sub

    Private Sub HideRenameField()
        pnlRename.Visible = False
    End Sub

    Private Sub RenameTemplate()
        ' Empty or unchanged text leaves the list as it is. Otherwise the new name is inserted at
        ' the selected index, removal goes by the selected index, and the new name is reselected.
        Dim newName As String = Trim(tbRename.Text)
        If newName <> "" Then
            If newName = lbxTags.SelectedItem Then
                Return
            Else
                lbxTags.Items.Insert(lbxTags.SelectedIndex, newName)
                lbxTags.Items.RemoveAt(lbxTags.SelectedIndex)
                lbxTags.SelectedItem = newName
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
