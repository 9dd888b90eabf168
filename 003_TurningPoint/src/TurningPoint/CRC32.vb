Namespace TurningPoint
Public Class CRC32

    ''' <summary>
    ''' The CRC Lookup Table having 256 32-bit values with Polynomial 0x04c11db7L
    ''' </summary>
    Private table As UInteger()

    ''' <summary>
    ''' Computes the checksum of Byte array
    ''' </summary>
    '''   <param name="bytes">Byte array</param>
    '''   <returns>Result is UInt32 type</returns>
    '''  <example>
    '''  <code>
    ''' Dim checksumCal = crc32.ComputeChecksum(bytes)
    ''' </code>
    ''' </example>
    Public Function ComputeChecksum(bytes As Byte()) As UInteger
        ' Starting at all ones and inverting at the end is standard CRC-32. For example, ASCII
        ' "123456789" gives 0xCBF43926, and an empty array gives 0.
        Dim crc = &HFFFFFFFFUI
        For i = 0 To bytes.Length - 1
            ' The low byte of the running CRC, XORed with the data byte, selects the table entry.
            Dim index = CByte(((crc) And &HFFUL) Xor bytes(i))
            crc = (crc >> 8) Xor table(index)
        Next
        Return Not crc
    End Function

    ''' <summary>
    ''' Computes the checksum of Byte array
    ''' </summary>
    '''   <param name="bytes">Byte array</param>
    '''   <returns>Result is Byte array</returns>
    '''  <example>
    '''  <code>
    ''' Dim sendBytesWithCheckSum As Byte() = crc32.ComputeChecksumBytes(byteVal)
    ''' </code>
    ''' </example>
    Public Function ComputeChecksumBytes(bytes As Byte()) As Byte()
        ' BitConverter uses machine byte order, so on little-endian Windows 0xCBF43926 becomes
        ' bytes 26 39 F4 CB.
        Return BitConverter.GetBytes(ComputeChecksum(bytes))
    End Function

    ''' <summary>
    '''  Use Default Polynomial 0x04c11db7L
    '''  <example>
    ''' <code>
    ''' Ex. Dim crc32 = new CRC32()
    ''' </code>
    ''' </example>
    ''' </summary>
    Public Sub New()
        ' 0xEDB88320 is 0x04C11DB7 with its bits reversed, because this table processes each byte
        ' least significant bit first.
        Dim poly = &HEDB88320UI
        table = New UInteger(255) {}
        Dim temp As UInteger = 0
        For i As UInteger = 0UI To CUInt(table.Length - 1)
            temp = i
            ' Eight shifts, one for each bit of the byte value i.
            For j = 8 To 1 Step -1
                If (temp And 1UL) = 1UL Then
                    temp = (temp >> 1) Xor poly
                Else
                    temp >>= 1
                End If
            Next
            table(CInt(i)) = temp
        Next
    End Sub
End Class
End Namespace
