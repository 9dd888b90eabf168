Namespace My.Resources
    ''' <summary>The strings of Localization.resx.</summary>
    Friend Class Localization
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Friend Shared Property Culture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("RENRENO.Localization", GetType(Localization).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend Shared ReadOnly Property CannotConvertToPDF As String
            Get
                Return ResourceManager.GetString("CannotConvertToPDF", Culture)
            End Get
        End Property
    End Class
End Namespace
