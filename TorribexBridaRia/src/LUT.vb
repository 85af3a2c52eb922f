''' <summary>Small look-ups for colour encoding.</summary>
Public Module LUT

    ''' <summary>Swaps the two bytes of a value.</summary>
    Public Function Swap16(ByVal v As UInt16) As UInt16
        Return CUShort(((v And &HFF) << 8) Or (v >> 8))
    End Function
End Module
