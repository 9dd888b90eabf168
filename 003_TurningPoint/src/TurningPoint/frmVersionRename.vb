' Shows a modal list of a session's version codes, lets the user edit one code at a time in a
' numeric box laid over the selected row, and writes the codes back to the session on OK. Display
' fills the list, runs the dialog and applies the renames. A double-click or Enter on the list
' opens the box, and Enter or leaving the box commits the edit through AfterEdit. AfterEdit strips
' leading zeros, restores the previous code when an entry becomes empty, and disables OK while two
' codes match.
Imports Turning.TTSessionLibrary

Namespace TurningPoint
Partial Public Class frmVersionRename
    Inherits TTUI.TTForm
    Private _questionList As TTSession
    ''' <summary>
    ''' Holds the last factor passed to ScaleControl, or 1x1 before any scaling; New uses it to
    ''' scale a 10-pixel gap.
    ''' </summary>
    Private _scaleFactor As SizeF = New SizeF(1, 1)
    Protected Overrides Sub ScaleControl(factor As SizeF, specified As System.Windows.Forms.BoundsSpecified)
        _scaleFactor = factor
        MyBase.ScaleControl(factor, specified)
    End Sub
    Public Shared Sub Display(ByVal questionList As TTSession)
        Dim frm As New frmVersionRename()
        frm._questionList = questionList
        frm.lstVersions.Items.Clear()

        For Each oVersion As TTVersion In questionList.Versions
            frm.lstVersions.Items.Add(oVersion.Code)
        Next

        Dim result As DialogResult = frm.ShowDialog()
        If result = DialogResult.OK Then
            'pass 1 fill all the names with something not in the list.
            For i As Integer = 0 To questionList.VersionCount - 1
                ' Pass 1 moves every version to a temporary name so that no pass-2 rename targets
                ' a code another version still holds. For example, swapping "1","2" to "2","1"
                ' goes through "$$0","$$1" first.
                questionList.RenameVersion(questionList.Version(i), "$$" & i)
            Next
            'pass 2 rename them with the real name
            For i As Integer = 0 To (frm.lstVersions.Items.Count - 1)
                questionList.RenameVersion(questionList.Version(i), frm.lstVersions.Items(i))
            Next
            questionList.MakeDirty()


        End If
        frm.Dispose()
    End Sub

    Private Sub frmVersionRename_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The box is a child of the list, so its location uses list coordinates, matching
        ' GetItemRectangle; it stays hidden and zero-sized until an edit starts.
        _editBox = New TTUI.TTNumericBox()
        _editBox.Location = New System.Drawing.Point(0, 0)
        _editBox.Size = New System.Drawing.Size(0, 0)
        _editBox.Hide()
        lstVersions.Controls.Add(_editBox)
        _editBox.Text = "1"
        _editBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        _editBox.AllowDecimal = False
        _editBox.MaxLength = 3
        _editBox.Minimum = 0
        _editBox.Maximum = 999
        _editBox.RemoveLeadingZeroes = False
    End Sub

    Private WithEvents _editBox As TTUI.TTNumericBox
    Private Sub AfterEdit()
        Dim iIndex As Integer
        ' The typed text replaces the selected row before any checking.
        lstVersions.Items(lstVersions.SelectedIndex) = _editBox.Text
        _editBox.Hide()
        Dim alreadyUsed As New SortedList(Of String, String)
        For iIndex = 0 To lstVersions.Items.Count - 1
            ' "007" becomes "7", while "000" becomes empty and is replaced by the Tag value, the
            ' code before editing; the method then returns without checking the remaining rows.
            lstVersions.Items(iIndex) = lstVersions.Items(iIndex).ToString.TrimStart("0")
            If (lstVersions.Items(iIndex) = "") Then
                lstVersions.Items(iIndex) = _editBox.Tag.ToString
                Exit Sub
            End If
            For Each item In alreadyUsed
                ' Duplicates are compared without leading zeros; the first match disables OK and
                ' stops, and OK is re-enabled only after a row passes this check.
                If (item.Value.TrimStart("0") = lstVersions.Items(iIndex).TrimStart("0")) Then
                    btnOK.Enabled = False
                    Exit Sub
                End If
            Next
            alreadyUsed.Add(lstVersions.Items(iIndex), lstVersions.Items(iIndex))
            _editBox.Text = lstVersions.Items(iIndex)
            btnOK.Enabled = True
        Next
    End Sub
    Private Sub oEditBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _editBox.KeyDown

    End Sub
    Private Sub oEditBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _editBox.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            AfterEdit()
        End If
    End Sub
    Private Sub oEditBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _editBox.LostFocus
        ' Losing focus also commits, so clicking elsewhere applies the edit just as Enter does.
        AfterEdit()
    End Sub

    Private Sub CreateEditBox(ByVal sender As Object)
        Dim bounds As Rectangle

        ' With no selected row there is nothing to edit.
        If lstVersions.SelectedIndex < 0 Then Exit Sub
        bounds = lstVersions.GetItemRectangle(lstVersions.SelectedIndex)
        _editBox.Location = New System.Drawing.Point(bounds.X, bounds.Y - 2)
        _editBox.Size = New System.Drawing.Size(bounds.Width, bounds.Height)
        _editBox.Show()
        _editBox.Text = lstVersions.SelectedItem
        ' Tag keeps the original code so AfterEdit can restore it when the entry strips to empty.
        _editBox.Tag = lstVersions.SelectedItem
        _editBox.Focus()
        _editBox.SelectAll()

    End Sub

    Private Sub lstVersions_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVersions.DoubleClick
        CreateEditBox(sender)
    End Sub


    Private Sub lstVersions_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstVersions.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            CreateEditBox(sender)

        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Display reads this result after ShowDialog returns and only then applies the renames.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' If the list's bottom comes within 10 scaled pixels of Cancel's top, the form grows by
        ' the overlap; for example, a bottom of 300 and a top of 305 at scale 1 gives 300 > 295,
        ' so the form grows by 5.
        If lstVersions.Top + lstVersions.Height > btnCancel.Top - 10 * _scaleFactor.Height Then
            Me.Height = Me.Height + ((lstVersions.Top + lstVersions.Height) - (btnCancel.Top - 10 * _scaleFactor.Height))
        End If

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
End Namespace
