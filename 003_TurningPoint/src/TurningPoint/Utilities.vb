Imports Lorvonia.Repository
Imports System.Net
Imports Newtonsoft.Json
Imports System.IO
Imports System.Security.Cryptography


Namespace TurningPoint
''' <summary>
''' Stores two authentication cookies as name/value pairs: user.data is encrypted per Windows user,
''' and user-manual.data is written without encryption.
''' </summary>
Module Utilities
    ''' <summary>
    ''' Path of the encrypted store used by StoreAuthentication and RetreiveAuthentication.
    ''' </summary>
    Private userFilename As String = Repository.RepositoryDataDirectory & "user.data"
    ''' <summary>
    ''' Path of the unencrypted store used by the generic store and retrieve methods.
    ''' </summary>
    Private userManualFilename As String = Repository.RepositoryDataDirectory & "user-manual.data"

    Public Sub StoreGenericAuthentication(ByVal authCookie As Net.Cookie, ByVal identCookie As Net.Cookie)
        Try
            ' The initializer adds the keys one by one, so two cookies with the same name raise
            ' ArgumentException, which is caught below, and nothing is written.
            Dim dict As Dictionary(Of String, String) = New Dictionary(Of String, String)() From {{authCookie.Name, authCookie.Value},
                                                                                       {identCookie.Name, identCookie.Value}}
            ' Any failure, including a write error, is swallowed, so the caller cannot tell
            ' whether the file was written.
            WriteGenericDictionary(dict, userManualFilename)
        Catch e As Exception
            'do nothing
        End Try
    End Sub

    Public Function RetreiveGenericAuthentication() As List(Of Net.Cookie)
        Dim localCookies As List(Of Net.Cookie) = Nothing
        Try
            Dim dict As Dictionary(Of String, String) = New Dictionary(Of String, String)()
            dict = ReadGenericDictionary(userManualFilename)
            localCookies = New List(Of Net.Cookie)
            For Each kvp In dict
                localCookies.Add(New Net.Cookie(kvp.Key, kvp.Value))
            Next
        Catch e As Exception
            localCookies = Nothing
        End Try

        ' Returns Nothing when the file is missing or unreadable, an empty list when the stored
        ' count is 0, and otherwise cookies carrying only a name and value.
        Return localCookies
    End Function

    Public Sub StoreAuthentication(ByVal authCookie As Net.Cookie, ByVal identCookie As Net.Cookie)
        Try
            Dim dict As Dictionary(Of String, String) = New Dictionary(Of String, String)() From {{authCookie.Name, authCookie.Value},
                                                                                       {identCookie.Name, identCookie.Value}}
            ' Written in the same layout as the generic file, but encrypted before it reaches the
            ' disk.
            WriteDictionary(dict, userFilename)
        Catch e As Exception
            'do nothing
        End Try
    End Sub

    Public Function RetreiveAuthentication() As List(Of Net.Cookie)
        Dim localCookies As List(Of Cookie) = Nothing
        Try
            Dim dict As Dictionary(Of String, String) = New Dictionary(Of String, String)()
            ' A failed decryption makes ReadDictionary throw, so this path also ends in the Catch
            ' and returns Nothing.
            dict = ReadDictionary(userFilename)
            localCookies = New List(Of Cookie)
            For Each kvp In dict
                localCookies.Add(New Cookie(kvp.Key, kvp.Value))
            Next
        Catch e As Exception
            localCookies = Nothing
        End Try

        Return localCookies
    End Function

    Public Sub ClearAuthentication()
        Try
            ' If the first delete throws, the second file and lastUserId are left as they were,
            ' because the Catch skips the remaining steps.
            DeleteIfExists(userFilename)
            DeleteIfExists(userManualFilename)
            Repository.g_oSettings.lastUserId = Nothing
        Catch e As Exception
            'do nothing.
        End Try
    End Sub

    Private Sub WriteDictionary(ByVal dictionary As Dictionary(Of String, String), ByVal filename As String)
        ' Layout: an Int32 pair count, then each key and value as length-prefixed strings;
        ' {"a","1"} becomes the count 1 followed by the prefix 1 and "a", then the prefix 1 and
        ' "1".
        Using memoryStream = New MemoryStream()
            Using writer = New BinaryWriter(memoryStream)
                writer.Write(dictionary.Count) ' Write the number of key/value pairs in the Dictionary.
                For Each kvp In dictionary
                    writer.Write(kvp.Key) ' Write the Dictionary key.
                    writer.Write(kvp.Value) ' Write the Dictionary value.
                Next
            End Using

            ' The old file is removed first, so a failed write leaves no file rather than the
            ' previous contents.
            If File.Exists(filename) Then File.Delete(filename)
            ' The inner Using has closed the stream, but MemoryStream.ToArray still returns its
            ' contents after closing.
            File.WriteAllBytes(filename, DataProtectionClass.Protect(memoryStream.ToArray))
        End Using
    End Sub

    Private Function ReadDictionary(ByVal filename As String) As Dictionary(Of String, String)
        Dim dictionary = New Dictionary(Of String, String)()
        ' Unprotect returns Nothing when decryption fails, and building a MemoryStream from
        ' Nothing throws, which the caller catches.
        Using memoryStream = New MemoryStream(DataProtectionClass.Unprotect(File.ReadAllBytes(filename)))
            Using reader = New BinaryReader(memoryStream)

                ' The count is read once as the loop bound; truncated data throws
                ' EndOfStreamException partway through.
                For i As Int32 = 0 To reader.ReadInt32 - 1 ' Read the number of key/value pairs.
                    Dim key As String = reader.ReadString ' Read the Dictionary key.
                    Dim value As String = reader.ReadString ' Read the Dictionary value.
                    ' Assigning through the indexer lets a repeated key overwrite the earlier
                    ' value instead of throwing.
                    dictionary(key) = value
                Next
            End Using
        End Using
        Return dictionary
    End Function

    Private Sub WriteGenericDictionary(ByVal dictionary As Dictionary(Of String, String), ByVal filename As String)
        Using memoryStream = New MemoryStream()
            Using writer = New BinaryWriter(memoryStream)
                writer.Write(dictionary.Count) ' Write the number of key/value pairs in the Dictionary.
                For Each kvp In dictionary
                    writer.Write(kvp.Key) ' Write the Dictionary key.
                    writer.Write(kvp.Value) ' Write the Dictionary value.
                Next
            End Using

            If File.Exists(filename) Then File.Delete(filename)
            ' Same layout as WriteDictionary, stored as plain bytes without encryption.
            File.WriteAllBytes(filename, memoryStream.ToArray)
        End Using
    End Sub

    Private Function ReadGenericDictionary(ByVal filename As String) As Dictionary(Of String, String)
        Dim dictionary = New Dictionary(Of String, String)()
        Using memoryStream = New MemoryStream(File.ReadAllBytes(filename))
            Using reader = New BinaryReader(memoryStream)

                For i As Int32 = 0 To reader.ReadInt32 - 1 ' Read the number of key/value pairs.
                    Dim key As String = reader.ReadString ' Read the Dictionary key.
                    Dim value As String = reader.ReadString ' Read the Dictionary value.
                    dictionary(key) = value
                Next
            End Using
        End Using
        Return dictionary
    End Function
End Module

''' <summary>
''' Wraps Windows DPAPI with CurrentUser scope, so only the same Windows account can decrypt what it
''' protected.
''' </summary>
Class DataProtectionClass
    ''' <summary>
    ''' Passed as extra entropy to both Protect and Unprotect; data written with one value cannot be
    ''' read with another.
    ''' </summary>
    Private Shared entropy As Byte() = System.Text.Encoding.UTF8.GetBytes("b15a0868-1cec-4612-8387-c94614ed4dfa")
    ' Create byte array for additional entropy when using Protect method.

    Public Shared Function Protect(ByVal data As Byte()) As Byte()
        ' Encrypt the data using DataProtectionScope.CurrentUser. The result can be decrypted
        '  only by the same current user.
        Try
            ' Returns Nothing instead of throwing when encryption fails.
            Return ProtectedData.Protect(data, entropy, DataProtectionScope.CurrentUser)
        Catch e As CryptographicException
            Return Nothing
        End Try
    End Function

    Public Shared Function Unprotect(ByVal data As Byte()) As Byte()
        ' Decrypt the data using DataProtectionScope.CurrentUser.
        Try
            ' Returns Nothing when the data was protected by another user or with other entropy,
            ' or is corrupted.
            Return ProtectedData.Unprotect(data, entropy, DataProtectionScope.CurrentUser)
        Catch e As CryptographicException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes each byte in decimal after a tab on one console line; {1, 255} prints a tab, 1, a
    ''' tab, 255, then a line break.
    ''' </summary>
    Public Shared Sub PrintValues(ByVal myArr As [Byte]())
        For Each i As [Byte] In myArr
            Console.Write(vbTab + "{0}", i)
        Next i
        Console.WriteLine()
    End Sub 'PrintValues
End Class
End Namespace
