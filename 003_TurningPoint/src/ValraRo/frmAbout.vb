Namespace ValraRo
Public Class frmAbout

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = "About " & Me.ProductName

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appends to the designer's label text rather than replacing it, so the label's own
        ' caption stays in front of the version.
        lblVersion.Text &= " " & Me.ProductVersion
        lblLanguage.Text &= " English"
        lblCopyright.Text = "Copyright " & Chr(169) & " 2002-2012 AlvaTra, LLC. All rights reserved. TurningPoint and the TurningPoint logo are registered trademarks of AlvaTra, LLC in the U.S. and/or other countries."
        lblAcknowledgments.Text = ""
    End Sub

    Private Sub btnCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckForUpdates.Click
        ' The update check runs only when its file is present; otherwise the user sees a message
        ' naming the missing file.
        If frmUpdates.HasFile() Then
            frmUpdates.CheckForUpdates()
        Else
            TTUI.TTMsgBox.ShowForm("Unable to check for updates. Missing 'client.wyc' file.", MsgBoxStyle.OkOnly, "TurningPoint", Nothing, "OK")
        End If
    End Sub

    Private Sub btnLicenseAgreement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicenseAgreement.Click
        Dim eula As New TTUI.frmEULA(False)
        eula.ShowDialog()
    End Sub

    Private Sub llAlvaTra_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAlvaTra.LinkClicked
        Try
            ' Any failure to open the address is caught and ignored.
            System.Diagnostics.Process.Start("http://www.alvatra.com")
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
