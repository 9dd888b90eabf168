<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPDFView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPDFView))
        Me.pdfViewerControl = New PdfViewer4WinNet.PdfViewer()
        Me.SuspendLayout()
        '
        'pdfViewerControl
        '
        resources.ApplyResources(Me.pdfViewerControl, "pdfViewerControl")
        Me.pdfViewerControl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pdfViewerControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pdfViewerControl.LicenseKey = Nothing
        Me.pdfViewerControl.Name = "pdfViewerControl"
        Me.pdfViewerControl.OpenPassword = ""
        Me.pdfViewerControl.ShowToolbarMode = PdfViewer4WinNet.ShowToolbarMode.Visible
        Me.pdfViewerControl.ZoomPercentage = -1!
        '
        'frmPDFView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pdfViewerControl)
        Me.Name = "frmPDFView"
        Me.ShowIcon = False
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents pdfViewerControl As PdfViewer4WinNet.PdfViewer
End Class
