' Lets the user renumber the versions of a session in a modal list dialog. Display fills the list
' with each version's code and waits on the dialog. Double-click or Enter puts a numeric edit box
' over the selected row. Enter or leaving the box commits the edit through AfterEdit, which
' normalises every code and turns OK off while two codes clash. On OK, Display writes the list
' back to the session by index.
Namespace ValraRo
Public Class frmVersionRename

    Private WithEvents oEditBox As TTUI.TTNumericBox
    Private QuestionList As Turning.TTSessionLibrary.TTSession

    Public Shared Sub Display(ByVal oQuestionList As Turning.TTSessionLibrary.TTSession)

        Dim oVersionRename As New frmVersionRename
        oVersionRename.QuestionList = oQuestionList
        oVersionRename.lstVersions.Items.Clear()

        Dim oInputModel As Turning.TTSessionLibrary.TTVersion
        ' List row i is later written back to Version(i), so this fill order must match the index
        ' order.
        For Each oInputModel In oQuestionList.Versions
            oVersionRename.lstVersions.Items.Add(oInputModel.Code)
        Next

        If oVersionRename.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim i As Integer
            ' A first pass gives every version a "$$" name. This way the second pass never assigns
            ' a code another version still holds, for example when swapping 1 and 2.
            For i = 0 To oQuestionList.VersionCount - 1
                oQuestionList.RenameVersion(oQuestionList.Version(i), "$$" & CStr(i))
            Next
            For i = 0 To oVersionRename.lstVersions.Items.Count - 1
                oQuestionList.RenameVersion(oQuestionList.Version(i), CStr(oVersionRename.lstVersions.Items(i)))
            Next
            oQuestionList.MakeDirty()
        End If
        oVersionRename.Dispose()

    End Sub

    Private Sub frmVersionRename_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The box is an integer-only child of the list, limited to 0–999 and three characters, and
        ' stays hidden until CreateEditBox places it.
        oEditBox = New TTUI.TTNumericBox
        oEditBox.Location = New Point(0, 0)
        oEditBox.Size = New Size(0, 0)
        oEditBox.Hide()
        lstVersions.Controls.Add(oEditBox)
        oEditBox.Text = "1"
        oEditBox.BorderStyle = BorderStyle.FixedSingle
        oEditBox.AllowDecimal = False
        oEditBox.MaxLength = 3
        oEditBox.Minimum = 0
        oEditBox.Maximum = 999
        oEditBox.RemoveLeadingZeroes = False
    End Sub
    ''' <summary>
    ''' Commits the edited text to the selected row, then strips leading zeros from every row and
    ''' checks for duplicates. OK is enabled only when all rows pass.
    ''' </summary>
    Private Sub AfterEdit()
        lstVersions.Items(lstVersions.SelectedIndex) = oEditBox.Text
        oEditBox.Hide()

        Dim oSortedList As New SortedList(Of String, String)
        Dim oEntry As KeyValuePair(Of String, String)
        Dim i As Integer
        For i = 0 To lstVersions.Items.Count - 1
            lstVersions.Items(i) = lstVersions.Items(i).ToString().TrimStart("0"c)

            ' Entering "000" strips to "", so the row gets back the value CreateEditBox saved in
            ' Tag.
            If lstVersions.Items(i) = "" Then
                lstVersions.Items(i) = oEditBox.Tag.ToString
                Exit Sub
            End If

            For Each oEntry In oSortedList
                ' A clash such as "007" beside "7" disables OK until the codes differ.
                If oEntry.Value.TrimStart("0"c) = lstVersions.Items(i).TrimStart("0") Then
                    btnOK.Enabled = False
                    Exit Sub
                End If
            Next

            oSortedList.Add(CStr(lstVersions.Items(i)), CStr(lstVersions.Items(i)))
            oEditBox.Text = CStr(lstVersions.Items(i))
        Next

        btnOK.Enabled = True

    End Sub
    Private Sub oEditBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles oEditBox.KeyDown

    End Sub
    Private Sub oEditBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles oEditBox.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Me.AfterEdit()
        End If
    End Sub
    Private Sub oEditBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles oEditBox.LostFocus
        ' Focus moving away commits the edit just as Enter does.
        Me.AfterEdit()
    End Sub

    Private Sub CreateEditBox(ByVal sender As Object)

        If lstVersions.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' The box is laid over the selected row's rectangle, two pixels higher.
        Dim oRectangle As Rectangle = lstVersions.GetItemRectangle(lstVersions.SelectedIndex)
        oEditBox.Location = New Point(oRectangle.X, oRectangle.Y - 2)
        oEditBox.Size = New Size(oRectangle.Width, oRectangle.Height)
        oEditBox.Show()
        oEditBox.Text = CStr(lstVersions.SelectedItem)
        ' Tag keeps the row's original value so AfterEdit can restore it.
        oEditBox.Tag = lstVersions.SelectedItem
        oEditBox.Focus()
        oEditBox.SelectAll()
    End Sub
    Private Sub lstVersions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstVersions.DoubleClick
        CreateEditBox(sender)
    End Sub
    Private Sub lstVersions_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstVersions.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            CreateEditBox(sender)
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Display reads this result to decide whether to apply the renames.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
