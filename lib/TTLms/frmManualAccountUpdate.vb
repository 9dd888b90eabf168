''' <summary>Asks for the address where the course's devices are looked up by hand (an absolute
''' http or https URL); OK only with a valid one.</summary>
Public Class frmManualAccountUpdate
    Inherits TTUI.TTForm

    Friend WithEvents lblPrompt As New Label
    Friend WithEvents txtUrl As New TextBox
    Friend WithEvents btnOk As New TurningControls.StandardButton
    Friend WithEvents btnCancel As New TurningControls.StandardButton

    Public Sub New(course As Lorvonia.Repository.TTCourse)
        Text = course.Name
        DialogLayout.MakeDialog(Me, New Size(420, 130))
        lblPrompt.SetBounds(12, 12, 396, 20)
        lblPrompt.Text = "Address where the participants' devices are looked up:"
        txtUrl.SetBounds(12, 36, 396, 24)
        btnOk.SetBounds(196, 88, 100, 30) : btnOk.Text = "OK" : btnOk.DialogResult = DialogResult.OK
        btnCancel.SetBounds(308, 88, 100, 30) : btnCancel.Text = "Cancel" : btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange({lblPrompt, txtUrl, btnOk, btnCancel})
        AcceptButton = btnOk : CancelButton = btnCancel
        ' OK starts disabled; setting LMSUrl raises TextChanged, so a valid address given in
        ' advance enables it.
        btnOk.Enabled = False
    End Sub

    Public Property LMSUrl As String
        Get
            ' Trimmed, so surrounding spaces neither fail the check nor reach the caller.
            Return txtUrl.Text.Trim
        End Get
        Set(value As String)
            txtUrl.Text = value
        End Set
    End Property

    Private Sub txtUrl_TextChanged(sender As Object, e As EventArgs) Handles txtUrl.TextChanged
        Dim u As Uri = Nothing
        btnOk.Enabled = Uri.TryCreate(LMSUrl, UriKind.Absolute, u) AndAlso (u.Scheme = Uri.UriSchemeHttp OrElse u.Scheme = Uri.UriSchemeHttps)
    End Sub
End Class
