Partial Public Module Repository
    Partial Public NotInheritable Class UserAccount
        ''' <summary>The signed-in account object itself, for callers that ask what kind of account it is.</summary>
        Public Shared ReadOnly Property Account As IUserAccount
            Get
                Return Current
            End Get
        End Property
    End Class
End Module
