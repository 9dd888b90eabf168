''' <summary>
''' A dialog that shows download instructions built from a localized resource string and the
''' signed-in account's first name, and returns OK or Cancel through DialogResult. The link button
''' opens the polling site's courses page in the default browser, after passing that address through
''' the account server's RequestUrl.
''' </summary>
Public Class frmDownloadInstructions

	Public Sub New()

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.Text = System.Windows.Forms.Application.ProductName

	End Sub

	Private Sub frmDownloadInstructions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		lblInstructionsPart1.Text = Common.DisplayString(My.Resources.Localization.TurningWebCourseDownloadInstructionsPart1, Lorvonia.Repository.Repository.UserAccount.FirstName)
	End Sub

	Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
		Me.DialogResult = DialogResult.OK
	End Sub

	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		Me.DialogResult = DialogResult.Cancel
	End Sub

	Private Sub btnLink_Click(sender As Object, e As EventArgs) Handles btnLink.Click
		Process.Start(Lorvonia.Repository.AccountServer.RequestUrl(Lorvonia.Repository.TTConfig.PollingUrl + "#/courses"))
	End Sub
End Class
