''' <summary>Big-endian reads and writes of the values in course files.</summary>
Public Module BitEndian

    ''' <summary>
    ''' Copies count bytes from offset into a new array and reverses that copy, so the caller's
    ''' array is never changed. The reversal converts between big-endian order and BitConverter's
    ''' order when the host is little-endian.
    ''' </summary>
    Private Function Rev(ByVal b As Byte(), ByVal offset As Integer, ByVal count As Integer) As Byte()
        Dim r(count - 1) As Byte
        Array.Copy(b, offset, r, 0, count)
        Array.Reverse(r)
        Return r
    End Function

    ''' <summary>
    ''' Example: bytes 00 00 01 02 at offset are reversed to 02 01 00 00 and read as 0x00000102 =
    ''' 258.
    ''' </summary>
    Public Function BigUInt32(ByVal b As Byte(), ByVal offset As Integer) As UInt32
        Return BitConverter.ToUInt32(Rev(b, offset, 4), 0)
    End Function

    Public Function BigSInt32(ByVal b As Byte(), ByVal offset As Integer) As Int32
        Return BitConverter.ToInt32(Rev(b, offset, 4), 0)
    End Function

    Public Function BigUInt16(ByVal b As Byte(), ByVal offset As Integer) As UInt16
        Return BitConverter.ToUInt16(Rev(b, offset, 2), 0)
    End Function

    Public Function BigFloat(ByVal b As Byte(), ByVal offset As Integer) As Single
        Return BitConverter.ToSingle(Rev(b, offset, 4), 0)
    End Function

    ''' <summary>
    ''' The BigGetByte overloads go the other way: they return 4 or 2 big-endian bytes, ready for
    ''' CopyTo into a record.
    ''' </summary>
    Public Function BigGetByte(ByVal v As Single) As Byte()
        Return Rev(BitConverter.GetBytes(v), 0, 4)
    End Function

    Public Function BigGetByte(ByVal v As UInt16) As Byte()
        Return Rev(BitConverter.GetBytes(v), 0, 2)
    End Function

    Public Function BigGetByte(ByVal v As UInt32) As Byte()
        Return Rev(BitConverter.GetBytes(v), 0, 4)
    End Function
End Module
