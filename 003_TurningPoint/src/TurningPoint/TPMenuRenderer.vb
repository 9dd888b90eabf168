Namespace TurningPoint
''' <summary>
''' The renderer of the program's drop-down menus (the chart window's display and toggle menus):
''' the professional look without rounded edges.
''' </summary>
Public Class TPMenuRenderer
    Inherits ToolStripProfessionalRenderer

    Public Sub New()
        RoundedEdges = False
    End Sub
End Class
End Namespace
