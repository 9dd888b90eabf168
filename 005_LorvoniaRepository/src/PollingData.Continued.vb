Partial Public Class PollingData
    ''' <summary>The polling session continues an earlier one (same as continued).</summary>
    Public Property wasContinued As Boolean
        Get
            Return continued
        End Get
        Set(value As Boolean)
            continued = value
        End Set
    End Property
End Class
