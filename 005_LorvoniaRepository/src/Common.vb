' Provides shared helpers for filling numbered placeholders into messages, turning a sorted
' key/value list into a delimited string and back, joining dictionary values, building readable
' text for an exception and its inner exceptions, and writing bytes as hex. WriteMetadata and
' ReadMetadata are meant to be used as a pair with the same two separators. NoEncryption is an
' ITurningEncryption implementation that hands every input back as it came in.
#Region "INITIALIZATION STATIC FUNCTIONS"

Friend Module Common

    ''' <summary>
    ''' Placeholders are numbered from {1}, and every occurrence is replaced, so DisplayString("{1}
    ''' of {1}", "3") gives "3 of 3"; any placeholder without a matching argument stays in the text.
    ''' </summary>
    Public Function DisplayString(ByVal message As String, ByVal param1 As String) As String
        Return message.Replace("{1}", param1)
    End Function

    Public Function DisplayString(ByVal message As String, ByVal param1 As String, ByVal param2 As String) As String
        Return message.Replace("{1}", param1).Replace("{2}", param2)
    End Function

    Public Function DisplayString(ByVal message As String, ByVal param1 As String, ByVal param2 As String, ByVal param3 As String) As String
        Return message.Replace("{1}", param1).Replace("{2}", param2).Replace("{3}", param3)
    End Function

    ''' <summary>
    ''' Keys come out in the SortedList's sorted order, so {b=2, a=1} with "=" and ";" gives
    ''' "a=1;b=2". Nothing is escaped, so a key or value that contains either separator will not
    ''' read back the same through ReadMetadata.
    ''' </summary>
    Public Function WriteMetadata(source As SortedList(Of String, String), valueSeperator As String, itemSeperator As String) As String
        Dim result As String = String.Empty
        For Each key As String In source.Keys
            If Not String.IsNullOrEmpty(result) Then result &= itemSeperator
            result = result & key & valueSeperator & source(key)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Reverses WriteMetadata. An item with no value separator is dropped, and "a=1=2" keeps only
    ''' "1" as the value of a. A repeated key keeps its last value. An empty source splits into one
    ''' empty item, which is dropped, so the result is an empty list.
    ''' </summary>
    Public Function ReadMetadata(source As String, valueSeperator As String, itemSeperator As String) As SortedList(Of String, String)
        Dim result As New SortedList(Of String, String)
        Dim pairs() As String = Split(source, itemSeperator)
        Dim vals() As String
        For i = 0 To pairs.Length - 1
            vals = Split(pairs(i), valueSeperator)
            If vals.Length > 1 Then
                If result.ContainsKey(vals(0)) Then
                    result(vals(0)) = vals(1)
                Else
                    result.Add(vals(0), vals(1))
                End If
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Only the values are written and the keys are ignored; the delimiter goes between entries in
    ''' the dictionary's own enumeration order, and an empty dictionary gives "".
    ''' </summary>
    Public Function JoinDictionary(ByVal source As IDictionary, delimiter As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each entry As DictionaryEntry In source
            If sb.Length > 0 Then
                sb.Append(delimiter)
            End If
            sb.Append(entry.Value)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Each level adds the message, the HResult in hex when it is not zero, any Data entries as
    ''' "key = value", and the stack trace. Inner exceptions are followed only while depth &lt; 5,
    ''' so a call with depth 0 prints at most six levels.
    ''' </summary>
    Friend Function RecursiveExceptionText(ex As Exception, depth As Integer) As String
        Dim result As String = ex.Message & vbCrLf
        If ex.HResult <> 0 Then
            result &= "HResult = " & Hex(ex.HResult) & vbCrLf
        End If
        If Not ex.Data Is Nothing Then
            If ex.Data.Count > 0 Then
                For Each de As DictionaryEntry In ex.Data
                    result &= de.Key & " = " & de.Value & vbCrLf
                Next
            End If
        End If
        result &= "Occurred at:" & vbCrLf & ex.StackTrace
        If ex.InnerException IsNot Nothing AndAlso depth < 5 Then
            result = result & vbCrLf & "Caused by" & vbCrLf & RecursiveExceptionText(ex.InnerException, depth + 1)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Each byte becomes two lowercase hex digits, so {10, 255} gives "0aff".
    ''' </summary>
    Friend Function HexString(ba() As Byte) As String
        Dim hex As New Text.StringBuilder(ba.Length * 2)
        For Each b As Byte In ba
            hex.AppendFormat("{0:x2}", b)
        Next
        Return hex.ToString
    End Function
End Module

''' <summary>
''' Reports its type as NONE and its identifier as Nothing, and each Encrypt or Decrypt overload
''' returns the same string or array it was given.
''' </summary>
Friend Class NoEncryption
    Implements ITurningEncryption

    Public ReadOnly Property EncryptionIdentifier As String Implements ITurningEncryption.EncryptionIdentifier
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property EncryptionType As TurningFileIO.TTEncryptionType Implements ITurningEncryption.EncryptionType
        Get
            Return TurningFileIO.TTEncryptionType.NONE
        End Get
    End Property

    Public Function Decrypt(text As String) As String Implements ITurningEncryption.Decrypt
        Return text
    End Function

    Public Function Decrypt(input() As Byte) As Byte() Implements ITurningEncryption.Decrypt
        Return input
    End Function

    Public Function Encrypt(text As String) As String Implements ITurningEncryption.Encrypt
        Return text
    End Function

    Public Function Encrypt(input() As Byte) As Byte() Implements ITurningEncryption.Encrypt
        Return input
    End Function
End Class

#End Region
