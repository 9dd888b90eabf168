Namespace TurningPoint
    Partial Class ResultsManagerPane
        Inherits System.Windows.Forms.UserControl

    End Class
End Namespace
