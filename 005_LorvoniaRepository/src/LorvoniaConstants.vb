Namespace Global.Lorvonia.LorvoniaConstants
    ''' <summary>Encryption of stored data: the same values as TurningFileIO.TTEncryptionType.</summary>
    Public Enum EncryptionTypes
        None = 0
    End Enum
End Namespace
