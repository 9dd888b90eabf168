<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportPrinter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportPrinter))
        Me.pdfViewer = New RENRENO.RENRENOViewer()
        Me.SuspendLayout()
        '
        'pdfViewer
        '
        resources.ApplyResources(Me.pdfViewer, "pdfViewer")
        Me.pdfViewer.ConversionTimeoutSeconds = 120
        Me.pdfViewer.CurrentPage = -1
        Me.pdfViewer.Name = "pdfViewer"
        Me.pdfViewer.PageLayout = PdfViewer4WinNet.PageLayoutMode.SinglePage
        Me.pdfViewer.ShowBookmarkPane = True
        Me.pdfViewer.ShowToolbar = True
        Me.pdfViewer.ZoomPercentage = -1!
        '
        'frmReportPrinter
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.pdfViewer)
        Me.Name = "frmReportPrinter"
        Me.ShowIcon = False
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pdfViewer As RENRENO.RENRENOViewer
End Class
