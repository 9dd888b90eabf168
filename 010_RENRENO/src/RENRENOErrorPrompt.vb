Public Class RENRENOErrorPrompt
    ''' <summary>
    ''' Init title text and icon.
    ''' </summary>
    Private Sub RENRENOErrorPrompt_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Title comes from the running application's assembly product name, so the dialog matches
        ' its host.
        Me.Text = My.Application.Info.ProductName
        Me.pbIcon.Image = System.Drawing.SystemIcons.Information.ToBitmap
    End Sub
    ''' <summary>
    ''' Launches Adobe's reader url.
    ''' </summary>
    Private Sub llURL_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llURL.LinkClicked
        ' Launches with the shell's default handler, normally the system browser.
        System.Diagnostics.Process.Start("http://get.adobe.com/reader/")
    End Sub

End Class
