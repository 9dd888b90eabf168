Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Serialization
Imports Turning.TTSessionLibrary

''' <summary>
''' A class that implements the use of AES encryption
''' </summary>
''' <remarks></remarks>
<ComVisible(False)>
Friend Class AESEncryption
    Implements ITurningEncryption

    Public m_AES As New System.Security.Cryptography.AesCryptoServiceProvider
    Private m_utf8 As New System.Text.UTF8Encoding
    Private m_key() As Byte
    Private m_iv() As Byte

    Private _encryptionType As TurningFileIO.TTEncryptionType
    Private _encryptionIdentifier As String

    ''' <summary>
    ''' Instantiate an AES encryption object
    ''' </summary>
    ''' <param name="encryptionType">Encryption type to associate with this obect</param>
    ''' <param name="identifier">Identifier to associate with this object</param>
    ''' <param name="key">Key to use for AES encryption.  Must be 32 bytes (256 bits)</param>
    ''' <param name="iv">Initialization vector to use for the process.  Must be 16 bytes</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal encryptionType As TurningFileIO.TTEncryptionType, ByVal identifier As String, ByVal key() As Byte, ByVal iv() As Byte)
        ' Key and IV lengths are not checked here. A wrong size shows up only when the first
        ' transform is created.
        m_key = key
        m_iv = iv
        _encryptionIdentifier = identifier
        _encryptionType = encryptionType
    End Sub

    Public ReadOnly Property EncryptionType As TurningFileIO.TTEncryptionType Implements ITurningEncryption.EncryptionType
        Get
            Return _encryptionType
        End Get
    End Property

    Public ReadOnly Property EncryptionIdentifier As String Implements ITurningEncryption.EncryptionIdentifier
        Get
            Return _encryptionIdentifier
        End Get
    End Property

    Public Function Encrypt(input() As Byte) As Byte() Implements ITurningEncryption.Encrypt
        ' Every call builds a new transform from the same key and IV, so equal input always
        ' gives equal output.
        Return Transform(input, m_AES.CreateEncryptor(m_key, m_iv))
    End Function

    Public Function Decrypt(input() As Byte) As Byte() Implements ITurningEncryption.Decrypt
        Return Transform(input, m_AES.CreateDecryptor(m_key, m_iv))
    End Function

    Public Function Encrypt(text As String) As String Implements ITurningEncryption.Encrypt
        Return Convert.ToBase64String(Transform(m_utf8.GetBytes(text), m_AES.CreateEncryptor(m_key, m_iv)))
    End Function

    Function Decrypt(text As String) As String Implements ITurningEncryption.Decrypt
        ' Input must be Base64 as produced by Encrypt(String); other text throws
        ' FormatException.
        Dim dec() As Byte = Transform(Convert.FromBase64String(text), m_AES.CreateDecryptor(m_key, m_iv))
        Return m_utf8.GetString(dec, 0, dec.Length)
    End Function

    Private Function Transform(input() As Byte, CryptoTransform As ICryptoTransform) As Byte()
        ' create stream
        Dim stream As New MemoryStream

        ' set up encrypter
        Dim cryptStream As New CryptoStream(stream, CryptoTransform, CryptoStreamMode.Write)
        Try
            ' perform the encryption
            cryptStream.Write(input, 0, input.Length)
            ' FlushFinalBlock writes the last padded block; without it the output comes up short.
            ' With the default PKCS7 padding, 20 bytes encrypt to 32 and 32 bytes encrypt to 48.
            ' Decrypting with a wrong key or altered data usually throws at this call.
            cryptStream.FlushFinalBlock()

            ' reset stream
            stream.Position = 0

            ' read in encrypted data
            Dim output(CInt(stream.Length - 1)) As Byte
            ' The array above is declared with upper bound Length - 1, which in VB gives exactly
            ' Length elements. So one read on the MemoryStream takes the whole result.
            stream.Read(output, 0, output.Length)

            ' close and release the streams
            stream.Close()
            cryptStream.Close()

            ' return encrypted data
            Return output
        Finally
            Try
                cryptStream.Dispose()
            Catch ex As CryptographicException
                ' the final block already failed; that first error is the one passed on
            End Try
            stream.Dispose()
            CryptoTransform.Dispose()
        End Try
    End Function

End Class
