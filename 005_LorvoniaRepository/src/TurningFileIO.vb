Imports System.Security.Cryptography
Imports Newtonsoft.Json

''' <summary>
''' Reading and writing of the repository's files, with their encryption: the account's
''' (_turningEncryption) for repository data, a password's for exported files.
''' </summary>
Partial Public Module TurningFileIO

    Public Enum TTEncryptionType
        NONE = 0
        ACCOUNT = 1
        PASSWORD = 2
    End Enum

    ''' <summary>The encryption of the signed-in account's repository data.</summary>
    Friend _turningEncryption As ITurningEncryption = New NoEncryption

    Private Class EncryptionInfo
        Public encryptionType As TTEncryptionType
        Public encryptionIdentifier As String
    End Class

    Private ReadOnly PASSWORD_SALT As Byte() = Text.Encoding.UTF8.GetBytes("TTPasswordEncryption")

    ''' <summary>AES with a key and vector derived from the password; equal passwords give equal keys.</summary>
    Friend Function GenerateEncryptionFromPassword(password As String) As AESEncryption
        Using derive As New Rfc2898DeriveBytes(If(password, ""), PASSWORD_SALT, 10000)
            Dim key = derive.GetBytes(32)
            Dim iv = derive.GetBytes(16)
            Dim id As String
            Using sha As SHA256 = SHA256.Create
                id = HexString(sha.ComputeHash(key)).Substring(0, 32)
            End Using
            Return New AESEncryption(TTEncryptionType.PASSWORD, id, key, iv)
        End Using
    End Function

    ''' <summary>AES from an account key set (Base64 key and vector).</summary>
    Friend Function EncryptionFromKeySet(keySet As TurningAccountLib.EncryptionKeySet) As ITurningEncryption
        If keySet Is Nothing Then Return New NoEncryption
        Return New AESEncryption(TTEncryptionType.ACCOUNT, keySet.id.ToString, Convert.FromBase64String(keySet.key), Convert.FromBase64String(keySet.vector))
    End Function

    Friend Function EncryptData(data As Byte(), encryption As ITurningEncryption) As Byte()
        If encryption Is Nothing OrElse data Is Nothing Then Return data
        Return encryption.Encrypt(data)
    End Function

    ''' <summary>Throws CryptographicException when the data was encrypted with another key.</summary>
    Friend Function DecryptData(data As Byte(), encryption As ITurningEncryption) As Byte()
        If encryption Is Nothing OrElse data Is Nothing Then Return data
        Return encryption.Decrypt(data)
    End Function

    ''' <summary>The Info.json of an archive: which encryption its .dat entries use.</summary>
    Friend Function GenerateInfo(encryption As ITurningEncryption) As String
        Dim info As New EncryptionInfo With {.encryptionType = TTEncryptionType.NONE}
        If encryption IsNot Nothing Then
            info.encryptionType = encryption.EncryptionType
            info.encryptionIdentifier = encryption.EncryptionIdentifier
        End If
        Return JsonConvert.SerializeObject(info)
    End Function

    Friend Function ReadInfo(json As String, ByRef encryptionType As TTEncryptionType) As String
        Dim info = JsonConvert.DeserializeObject(Of EncryptionInfo)(json)
        encryptionType = info.encryptionType
        Return info.encryptionIdentifier
    End Function
End Module
