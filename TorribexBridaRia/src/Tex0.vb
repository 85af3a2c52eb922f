''' <summary>Class that encapsulates a TEX0 texture of a brres file in BridaRia.</summary>
''' <remarks>The header runs up to the data offset at 0x10; the data holds the image levels.</remarks>
<Serializable()> _
Public Class Tex0
    Inherits SZSData

    ''' <summary>Size of level 1, filled when decoded.</summary>
    Public Width, Height As Integer

    <NonSerialized()> Private bmp As Bitmap

    ''' <summary>Reads the whole TEX0 sub-file.</summary>
    Public Sub New(ByVal bytes As Byte())
        header = New Byte(CInt(BigUInt32(bytes, &H10)) - 1) {}
        fullData = bytes
    End Sub

    Public Function GetFormat() As SZSImage.TextureFormat
        Return CType(BigUInt32(header, &H20), SZSImage.TextureFormat)
    End Function

    ''' <summary>The image count of the header.</summary>
    Public Function ZoomLevels() As Integer
        Return CInt(BigUInt32(header, &H24))
    End Function

    ''' <summary>Level 1, decoded once until Clean.</summary>
    Public Function ToBitmap() As Bitmap
        If bmp Is Nothing Then bmp = ToBitmapLayer(1)
        Return bmp
    End Function

    ''' <summary>Level n, each level half the width and height of the one before, but at least 1.</summary>
    Public Function ToBitmapLayer(ByVal n As Integer) As Bitmap
        Width = BigUInt16(header, &H1C)
        Height = BigUInt16(header, &H1E)
        Dim off As Integer = 0
        For i As Integer = 0 To n - 2
            off += SZSImage.GetSize(Math.Max(Width >> i, 1), Math.Max(Height >> i, 1), GetFormat())
        Next
        Return SZSImage.Decode(data, off, Math.Max(Width >> (n - 1), 1), Math.Max(Height >> (n - 1), 1), GetFormat())
    End Function

    ''' <summary>Drops the decoded bitmap, so the next ToBitmap decodes data again.</summary>
    Public Sub Clean()
        bmp = Nothing
    End Sub
End Class
