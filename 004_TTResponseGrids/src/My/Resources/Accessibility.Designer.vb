Namespace My.Resources
    ''' <summary>Accessible names of Accessibility.resx.</summary>
    Friend Class Accessibility
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Friend Shared Property Culture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TTResponseGrids.Accessibility", GetType(Accessibility).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property CollapseDrawer As String
            Get
                Return ResourceManager.GetString("CollapseDrawer", Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ExpandDrawer As String
            Get
                Return ResourceManager.GetString("ExpandDrawer", Culture)
            End Get
        End Property
    End Class
End Namespace
