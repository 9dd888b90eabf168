''' <summary>
''' Base user control for report option panels, drawn double-buffered to reduce flicker.
''' </summary>
Public Class BaseReportOptions
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
        Me.DoubleBuffered = True
    End Sub

End Class
