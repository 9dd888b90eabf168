Namespace My.Resources
    ''' <summary>Strings of the chart library, from Localization.resx.</summary>
    Friend Class Localization
        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TTChart.Localization", GetType(Localization).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Shared Property Culture As Global.System.Globalization.CultureInfo

        '''<summary>A percentage: {1} is the number.</summary>
        Friend Shared ReadOnly Property XPercent() As String
            Get
                Return ResourceManager.GetString("XPercent", Culture)
            End Get
        End Property
    End Class
End Namespace
