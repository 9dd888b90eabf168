''' <summary>
''' Yes/No dialog asking whether to open a report export. Each button sets the matching DialogResult
''' and closes the form. When the remember box is ticked, it also records in g_oSettings that a
''' choice was saved and what that choice was.
''' </summary>
Public Class frmOpenReportExport
    Inherits TTUI.TTForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        Me.AccessibleRole = Windows.Forms.AccessibleRole.Alert
        ' The label is read after InitializeComponent so its text exists, and the form is
        ' announced as an alert under that text.
        Me.AccessibleName = Me.lblOpenExport.Text
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        If Me.chkRemember.Checked = True Then
            g_oSettings.OpenReportExportChecked = True
            g_oSettings.OpenReportExportValue = True
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        If Me.chkRemember.Checked = True Then
            g_oSettings.OpenReportExportChecked = True
            g_oSettings.OpenReportExportValue = False
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

End Class
