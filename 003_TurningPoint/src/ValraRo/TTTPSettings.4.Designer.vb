Namespace ValraRo
Partial Class TTTPSettings
    Inherits System.Windows.Forms.UserControl

End Class
End Namespace
