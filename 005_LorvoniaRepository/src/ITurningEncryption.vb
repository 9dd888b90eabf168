''' <summary>
''' Declares a cipher that encrypts and decrypts both byte arrays and text, and reports its type and
''' identifier.
''' </summary>
Friend Interface ITurningEncryption
    ReadOnly Property EncryptionType As TurningFileIO.TTEncryptionType
    ReadOnly Property EncryptionIdentifier As String
    Function Encrypt(input As Byte()) As Byte()
    Function Decrypt(input As Byte()) As Byte()
    Function Encrypt(text As String) As String
    Function Decrypt(text As String) As String
End Interface
