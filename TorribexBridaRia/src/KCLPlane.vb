Imports Torribex.BridaRia.BitEndian

''' <summary>This structure contains information about the physical shape of a plane from course.kcl.</summary>
<Serializable()> _
Public Class KCLPlane

    ''' <summary>This value determins the size of the triangular prism used for simplifing collision.</summary>
    Public size As Single

    ''' <summary>This ushort is the index of the one point of the three that makes the base of the triangular prism used for simplifing collision.</summary>
    Public point As UInt16

    ''' <summary>This ushort is the index of the normal that points up out of the slope if it has a slope.</summary>
    Public slopeNormal As UInt16

    ''' <summary>This ushort is the index of a normal pointing from which ever point from a the plane isinside the prism to the one in front of it.</summary>
    Public direction1Normal As UInt16

    ''' <summary>This ushort is the index of a normal pointing from which ever point from a the plane isinside the prism to the one in front of it.</summary>
    Public direction2Normal As UInt16

    ''' <summary>This ushort is the index of a normal pointing from which ever point from a the plane isinside the prism to the one in front of it.</summary>
    Public direction3Normal As UInt16

    ''' <summary>This enum type a ushort which encompasses where a plane can be validly stood on, the sounds, particles and properties of the ground.</summary>
    Public terrainType As UInt16

    ''' <summary>
    ''' Writes one 16-byte big-endian record: size in bytes 0-3, then point, slope normal, the
    ''' three direction normals and terrain type as two-byte values at 4 through 15. The array
    ''' must have 16 bytes free from offset.
    ''' </summary>
    Public Sub CopyTo(ByVal array() As Byte, ByVal offset As Integer)
        BigGetByte(size).CopyTo(array, offset)
        ' Offset 4 follows the four bytes of the Single size.
        BigGetByte(point).CopyTo(array, offset + 4)
        BigGetByte(slopeNormal).CopyTo(array, offset + 6)
        BigGetByte(direction1Normal).CopyTo(array, offset + 8)
        BigGetByte(direction2Normal).CopyTo(array, offset + 10)
        BigGetByte(direction3Normal).CopyTo(array, offset + 12)
        BigGetByte(terrainType).CopyTo(array, offset + 14)
    End Sub

    ''' <summary>
    ''' Leaves every field at zero.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reads the same layout CopyTo writes, field for field, so the array must hold 16 bytes
    ''' from offset.
    ''' </summary>
    Public Sub New(ByVal array() As Byte, ByVal offset As Integer)
        size = BigFloat(array, offset)
        point = BigUInt16(array, offset + 4)
        slopeNormal = BigUInt16(array, offset + 6)
        direction1Normal = BigUInt16(array, offset + 8)
        direction2Normal = BigUInt16(array, offset + 10)
        direction3Normal = BigUInt16(array, offset + 12)
        terrainType = BigUInt16(array, offset + 14)
    End Sub
End Class
