Imports System.Security.Cryptography
Imports System.Text

''' <summary>DES (CBC, PKCS7) over Base64 text, with the key and IV it is made with.</summary>
Public Class DESEncryption
    Private ReadOnly m_Key() As Byte
    Private ReadOnly m_IV() As Byte

    Public Sub New(ByVal key() As Byte, ByVal iv() As Byte)
        m_Key = key
        m_IV = iv
    End Sub

    ''' <summary>Throws when the text is no Base64 or the key cannot decrypt it (a weak key included).</summary>
    Public Function Decrypt(ByVal encrypted As String) As String
        Using des As New DESCryptoServiceProvider(), transform As ICryptoTransform = des.CreateDecryptor(m_Key, m_IV)
            Dim data() As Byte = Convert.FromBase64String(encrypted)
            Return Encoding.UTF8.GetString(transform.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function
End Class
