Imports TTUI

Namespace ValraRo
Partial Public Class TTTPSettings
    Inherits System.Windows.Forms.UserControl


End Class
End Namespace
