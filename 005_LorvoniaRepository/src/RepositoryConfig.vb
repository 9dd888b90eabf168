''' <summary>
''' Holds a single encryption identifier, which starts as Nothing.
''' </summary>
Friend Class RepositoryConfig
    Public encryptionIdentifier As String = Nothing
End Class
