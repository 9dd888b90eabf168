''' <summary>Tells the user that PDF files need a PDF reader, with a link to get one.</summary>
Public Class frmPDFErrorPrompt
    Inherits TTForm

    ''' <summary>
    ''' Fixed layout: the icon takes the left column and the text, link and button start at x = 56
    ''' to its right.
    ''' </summary>
    Friend WithEvents lblMessage As New Label() With {.Name = "lblMessage", .Text = "A PDF reader is needed to view and print this document. Install one and try again.", .Location = New Point(56, 14), .Size = New Size(300, 40)}
    ''' <summary>
    ''' The click opens the label's own Text, so changing Text also changes where the link leads.
    ''' </summary>
    Friend WithEvents llURL As New LinkLabel() With {.Name = "llURL", .Text = "http://get.adobe.com/reader/", .Location = New Point(56, 58), .AutoSize = True}
    Friend WithEvents pbIcon As New PictureBox() With {.Name = "pbIcon", .Location = New Point(12, 14), .Size = New Size(32, 32)}
    ''' <summary>
    ''' With DialogResult set to OK, pressing the button closes a modal showing; AcceptButton lets
    ''' Enter do the same.
    ''' </summary>
    Friend WithEvents btnOk As New Button() With {.Name = "btnOk", .Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(281, 88), .Size = New Size(75, 26)}

    Public Sub New()
        Text = Application.ProductName
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(370, 126)
        pbIcon.Image = SystemIcons.Information.ToBitmap()
        Controls.AddRange(New Control() {pbIcon, lblMessage, llURL, btnOk})
        AcceptButton = btnOk
    End Sub

    Private Sub llURL_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llURL.LinkClicked
        ' Process.Start hands the address to the shell, which opens it in the default browser; the
        ' dialog stays open.
        Process.Start(llURL.Text)
    End Sub
End Class
