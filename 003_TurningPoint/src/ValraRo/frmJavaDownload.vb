' Notice that points the user to the Java download page. Display shows it modally and disposes of
' it after it closes, so callers need no instance.
Namespace ValraRo
Public Class frmJavaDownload

    Public Shared Sub Display()
        Dim frm As New frmJavaDownload
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lnkJava_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkJava.LinkClicked
        ' This opens the page with the system's default handler for web addresses.
        System.Diagnostics.Process.Start("http://java.com/en/download/index.jsp")
    End Sub
End Class
End Namespace
