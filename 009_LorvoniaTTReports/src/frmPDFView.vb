''' <summary>
''' Shows a PDF file in an embedded viewer. Setting PDF stores the path and loads the file at once.
''' On Load, the viewer's toolbar is hidden while printing stays enabled.
''' </summary>
Public Class frmPDFView

    Private _pdf As String = Nothing

    Public Sub New()
        InitializeComponent()

        pdfViewerControl.LicenseKey = "YOUR_PDF_VIEWER_LICENSE_KEY"

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property PDF() As String
        Get
            Return Me._pdf
        End Get
        Set(ByVal value As String)
            Me._pdf = value
            Me.pdfViewerControl.LoadFile(Me._pdf)
        End Set
    End Property

    Private Sub frmPDFView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.pdfViewerControl.SetShowToolbar(False)
        Me.pdfViewerControl.CanPrint = True
    End Sub

End Class
