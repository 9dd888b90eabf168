' A modal dialog for choosing a column header name: either the localized voting-weight label or a
' custom typed name. The caller sets OriginalHeaderName before showing it, and Load picks the
' matching radio button. OK trims and normalizes the name and checks it against
' Common.ColumnExists. It sets DialogResult to OK only when the name passes, and the caller then
' reads HeaderName.
Option Strict Off

Public Class frmHeaderName

    Private _HeaderName As String
    Private _OriginalName As String

    Public ReadOnly Property HeaderName As String
        Get
            Return _HeaderName
        End Get
    End Property

    Public Property OriginalHeaderName As String
        Get
            Return _OriginalName
        End Get
        Set(value As String)
            _OriginalName = value
            _HeaderName = value
        End Set
    End Property

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmHeaderName_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If _HeaderName IsNot Nothing Then
            If _HeaderName = My.Resources.Localization.VotingWeight Then
                rdoVotingWeight.Checked = True
            ElseIf _HeaderName = String.Empty Then
                rdoCustom.Checked = True
            Else
                txtName.Text = _HeaderName
                rdoCustom.Checked = True
            End If
        End If
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If rdoVotingWeight.Checked Then
            _HeaderName = My.Resources.Localization.VotingWeight
        ElseIf rdoCustom.Checked Then
            If Trim(txtName.Text) <> String.Empty Then
                _HeaderName = Trim(txtName.Text)

                ' Any casing of "Email" or "E-mail" is stored as "email"; for example, "E-MAIL"
                ' becomes "email".
                If String.Compare(_HeaderName, "Email", True) = 0 OrElse String.Compare(_HeaderName, "E-mail", True) = 0 Then
                    _HeaderName = "email"
                End If
            Else
                TTUI.TTMsgBox.ShowForm(My.Resources.Localization.EnterName, MsgBoxStyle.OkOnly, "", Nothing, "OK")
                Exit Sub
            End If
        End If
        ' The original-name check ignores case, so "Name" can become "name". A name that another
        ' existing column uses keeps the dialog open.
        If Common.ColumnExists(_HeaderName) AndAlso String.Compare(_HeaderName, _OriginalName, True) <> 0 Then
            TTUI.TTMsgBox.ShowForm(My.Resources.Localization.HeaderExists, MsgBoxStyle.OkOnly, My.Resources.Localization.HeaderAlreadyExists, Nothing, "OK")
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Enter Then
            ' Enter runs the same validation as the OK button.
            btnOK_Click(Me, New EventArgs)
        End If
    End Sub

    Private Sub rdoVotingWeight_CheckedChanged(sender As Object, e As EventArgs) Handles rdoVotingWeight.CheckedChanged
        If rdoVotingWeight.Checked Then
            ' The radio buttons are kept mutually exclusive here in code.
            rdoCustom.Checked = False
            txtName.Enabled = False
        End If
    End Sub

    Private Sub rdoCustom_CheckedChanged(sender As Object, e As EventArgs) Handles rdoCustom.CheckedChanged
        If rdoCustom.Checked Then
            rdoVotingWeight.Checked = False
            txtName.Enabled = True
            ' Focusing and selecting the text lets typing replace the existing name.
            txtName.Focus()
            txtName.SelectAll()
        End If
    End Sub
End Class
