''' <summary>
''' Dialog for defining a named group, its list of options and a flag marking it as a team
''' competition. Callers set HeaderName, Options and IsTeam before showing it, and Load copies them
''' into the controls. On OK, the trimmed name, the list box contents and the checkbox are written
''' back and DialogResult becomes OK, so callers should read the properties only after an OK result.
''' Unless CheckIfExists is off, a name for which ColumnExists returns true is rejected.
''' </summary>
Public Class frmGroups
    Inherits TTUI.TTForm

#Region "Properties"
    Dim _IsTeam As Boolean
    Public Property HeaderName As String
    Public Property Options As New List(Of String)

    Public Property IsTeam As Boolean
        Get
            Return _IsTeam
        End Get
        Set(value As Boolean)
            _IsTeam = value
        End Set
    End Property
#End Region
#Region "Properties"
    Dim _CheckIfExists As Boolean = True

    ''' <summary>
    ''' Accepts any value and stores it through CBool, so a value CBool cannot convert throws here.
    ''' It defaults to True.
    ''' </summary>
    Public Property CheckIfExists As Object
        Get
            Return _CheckIfExists
        End Get
        Set(value As Object)
            _CheckIfExists = CBool(value)
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Starts as Cancel so that closing the dialog in any way other than a successful OK
        ' reports Cancel.
        Me.DialogResult = DialogResult.Cancel

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Form Events"
    Private Sub frmGroups_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not _HeaderName Is Nothing Then txtGroupName.Text = _HeaderName

        If IsTeam Then
            cbxCompetition.Checked = True
        Else
            cbxCompetition.Checked = False
        End If

        'Add options if applicable
        If _Options.Count > 0 Then
            ' Options are appended to whatever the list box already holds, without the duplicate
            ' check that AddOption applies.
            For i As Integer = 0 To _Options.Count - 1
                lbxGroups.Items.Add(_Options.Item(i))
            Next
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Trim(txtGroupName.Text) <> String.Empty Then
            If Not lbxGroups.Items.Count = 0 Then
                'Set the header name 
                _HeaderName = Trim(txtGroupName.Text)

                ' HeaderName already holds the new trimmed text at this point, even when the
                ' existing-name check below rejects it.
                If _CheckIfExists Then
                    If ColumnExists(_HeaderName) Then
                        TTUI.TTMsgBox.ShowForm(My.Resources.Localization.HeaderExists, MsgBoxStyle.OkOnly, My.Resources.Localization.HeaderAlreadyExists, Nothing, "OK")

                        Exit Sub
                    End If
                End If

                'Put the options in a list
                _Options.Clear()
                ' The options are rebuilt from the list box, so the list passed in is replaced by
                ' exactly what the user left in it.
                For i As Integer = 0 To lbxGroups.Items.Count - 1
                    _Options.Add(lbxGroups.Items.Item(i).ToString)
                Next
                If cbxCompetition.Checked = True Then
                    IsTeam = True
                Else
                    IsTeam = False
                End If
                ' For a dialog opened with ShowDialog this also closes it. Every validation
                ' failure above leaves the dialog open.
                Me.DialogResult = DialogResult.OK
            Else
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.AtLeastOneOption, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                txtGroupName.SelectAll()
            End If
        Else
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.EnterGroupName, MsgBoxStyle.OkOnly, "", Nothing, "OK")
            txtGroupName.SelectAll()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        AddOption()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        RemoveOption()
    End Sub

    Private Sub txtGroupOptions_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGroupOptions.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            AddOption()
        End If
    End Sub
#End Region

#Region "Helper Functions"
    Private Sub AddOption()
        If Trim(txtGroupOptions.Text) <> String.Empty Then
            For i As Integer = 0 To lbxGroups.Items.Count - 1
                ' The comparison is case-insensitive and uses the trimmed input. With "Red"
                ' listed, typing " red " gives "RED" = "RED", shows the message and adds nothing.
                If Trim(txtGroupOptions.Text).ToUpper = lbxGroups.Items(i).ToString.ToUpper Then
                    TTUI.TTMsgBox.ShowForm(My.Resources.Localization.OptionExists, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                    Exit Sub
                End If
            Next

            lbxGroups.Items.Add(Trim(txtGroupOptions.Text))
            ' Clearing the box readies it for the next option, which can be typed and added with
            ' Enter.
            txtGroupOptions.Text = String.Empty
            txtGroupOptions.SelectAll()
        End If
    End Sub
    Private Sub RemoveOption()
        For i As Integer = 0 To lbxGroups.SelectedItems.Count - 1
            lbxGroups.Items.Remove(lbxGroups.SelectedItems(i))
        Next
    End Sub
#End Region

End Class
